' Hosts an upload button and a countdown progress bar that a timer drives toward the next
' scheduled export. The button and the timer only raise events, and whoever handles them does the
' upload. ExportDate, set from outside, anchors the schedule that decides when Tick fires again.
' Term chooses an hourly, daily or no schedule.
Imports DevExpress.XtraEditors.Controls

<System.ComponentModel.DefaultEvent("UploadButtonClick")>
Public Class UploadControl
    Inherits UserControl
    Implements IUploadControl

    Public Event Tick() Implements IUploadControl.Tick
    Public Event UploadButtonClick() Implements IUploadControl.UploadButtonClick

    Public Sub New()
        InitializeComponent()
        ' Routes the bar's displayed text to its Tag, which each timer tick fills with the
        ' countdown text.
        AddHandler pBar.CustomDisplayText, AddressOf ProgressBar_CustomDisplayText
    End Sub

    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        RaiseEvent UploadButtonClick()
    End Sub

    Private _lastUpdate As Date
    Private _term As TimerTerm = TimerTerm.OneHour

    <System.ComponentModel.DefaultValue(TimerTerm.OneHour)>
    Public Property Term As TimerTerm
        Get
            Return _term
        End Get
        Set(value As TimerTerm)
            _term = value
            ' With no schedule the next-upload panel is hidden, and Start will not run the timer.
            stpnlNextUpload.Visible = Not _term = TimerTerm.None
        End Set
    End Property

    Public Property ExportDate As Date Implements IUploadControl.ExportDate
    Public Property LastUpdate As Date Implements IUploadControl.LastUpdate
        Get
            Return _lastUpdate
        End Get
        Set(value As Date)
            _lastUpdate = value
            ' The unset Date value (#00:00#, year one at midnight) shows as an empty box.
            txtLastUpdate.Text = If(_lastUpdate = #00:00#, "", _lastUpdate.ToString("yyyy-MM-dd HH:mm:ss"))
        End Set
    End Property

    ''' <summary>
    ''' Seconds in one schedule period, used both as the bar maximum and to turn the remaining time
    ''' into a bar position.
    ''' </summary>
    Private ReadOnly Property MaxSec As Integer
        Get
            Select Case Term
                Case TimerTerm.OneHour
                    Return 3600
                Case TimerTerm.OneDay
                    Return 3600 * 24
                Case Else
                    Return Integer.MaxValue
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Next scheduled run. Hourly is one hour after the last export. Daily is 01:00 today if the
    ''' clock is still at or before 01:00, otherwise 01:00 tomorrow; at 02:15 the string "0215" is
    ''' greater than "0100", so tomorrow is chosen.
    ''' </summary>
    Private Function GetRunDate() As Date
        Dim nd = Date.Now
        Select Case Term
            Case TimerTerm.OneHour
                Return ExportDate.AddHours(1)
            Case TimerTerm.OneDay
                Dim nTimeNum = nd.ToString("HHmm")
                Dim time1 = If(nTimeNum > "0100", nd.AddDays(1), nd)
                Return CDate(time1.ToString("yyyy-MM-dd 01:00:00"))
            Case Else
                Return Nothing
        End Select
    End Function

    Public Sub Start() Implements IUploadControl.Start
        If Not Term = TimerTerm.None Then
            Timer1.Start()
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim nd = GetRunDate()
        Dim sp = nd - Now
        ' With no export recorded yet, Tick fires at once so the first upload is not delayed.
        If ExportDate = #00:00# Then
            RaiseEvent Tick()
            Exit Sub
        End If
        Select Case Term
            Case TimerTerm.OneHour
                ' Hourly fires when the last export was on an earlier calendar day or its one-hour
                ' mark has passed; for example, an export at 10:00 and a clock at 11:05 give nd
                ' 11:00, so it fires.
                If ExportDate.ToString("yyyyMMdd") <> Date.Now.ToString("yyyyMMdd") OrElse nd <= Now Then
                    RaiseEvent Tick()
                End If
            Case TimerTerm.OneDay
                ' Daily fires at most once per calendar day, and only after the clock passes
                ' 01:00; comparing "HHmm" strings works because both are zero padded.
                If ExportDate.ToString("yyyyMMdd") = Now.ToString("yyyyMMdd") Then Exit Select
                If Now.ToString("HHmm") > nd.ToString("HHmm") Then
                    RaiseEvent Tick()
                End If

        End Select

        pBar.Tag = GetRunText(sp)
        ' The bar fills as the deadline nears: hourly with 45 minutes left gives 3600 - 2700 =
        ' 900.
        pBar.Position = CInt(MaxSec - sp.TotalSeconds)
    End Sub


    Private Sub ProgressBar_CustomDisplayText(sender As Object, e As CustomDisplayTextEventArgs)
        e.DisplayText = sender.Tag
    End Sub

    Private Sub UploadControl_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The maximum is read once at load, from whatever Term is set by then.
        pBar.Properties.Maximum = MaxSec
    End Sub
End Class
