''' <summary>
''' A user control where two spin editors pick a year and a period numbered 1 to 4, and the matching
''' date range is reported through BungiChanged. GetRange maps a year and period to a three-month
''' window running from the 15th to the 14th, and GetBungi searches those windows to find the period
''' for a date. On load the control selects the period holding today's date. After that, any edit to
''' either editor raises BungiChanged only when the year and period pair differs from the last one
''' reported.
''' </summary>
<System.ComponentModel.DefaultEvent("BungiChanged")>
Public Class BungiControl

    Private Property Year As Integer
        Get
            Return CInt(seYear.Value)
        End Get
        Set(value As Integer)
            seYear.Value = value
        End Set
    End Property
    Private Property Bungi As Integer
        Get
            Return CInt(seBungi.Value)
        End Get
        Set(value As Integer)
            seBungi.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Each window starts on the 15th, so period 1 of year Y runs from 15 December of Y−1 to 14
    ''' March of Y. Any period other than 1–3 falls through to the fourth window.
    ''' </summary>
    Private Function GetRange(year As Integer, bungi As Integer) As (Date, Date)
        Select Case bungi
            Case 1
                Return (New Date(year - 1, 12, 15), New Date(year, 3, 14))
            Case 2
                Return (New Date(year, 3, 15), New Date(year, 6, 14))
            Case 3
                Return (New Date(year, 6, 15), New Date(year, 9, 14))
            Case Else
                Return (New Date(year, 9, 15), New Date(year, 12, 14))
        End Select
    End Function

    Private Function GetBungi(dte As Date) As Integer
        ' Time of day is dropped because each end bound is midnight of the 14th, and that day must
        ' still count.
        dte = New Date(dte.Year, dte.Month, dte.Day)

        For i As Integer = 1 To 4
            Dim range = GetRange(dte.Year, i)
            Dim startDt = range.Item1
            Dim endDt = range.Item2
            If startDt <= dte AndAlso endDt >= dte Then
                Return i
            End If
        Next

        ' Zero is returned only for days after the fourth window ends, since period 1 of the same
        ' year began the previous December.
        Return 0
    End Function

    Private _selectedYearBungi As String
    Public Event BungiChanged(startDate As Date, endDate As Date)
    Private Sub seYear_EditValueChanged(sender As Object, e As EventArgs) Handles seYear.EditValueChanged, seBungi.EditValueChanged
        ' A zero period has no range, so it never raises the event.
        If Bungi = 0 Then Return

        ' Year and period are joined as text to form the change key, so re-entering the same pair
        ' raises nothing.
        Dim newVal = CStr(Year) + CStr(Bungi)
        If newVal <> _selectedYearBungi Then
            _selectedYearBungi = newVal
            Dim range = GetRange(Year, Bungi)
            Dim startDt = range.Item1
            Dim endDt = range.Item2
            RaiseEvent BungiChanged(startDt, endDt)
        End If
    End Sub

    Private Sub BungiControl_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' 15–31 December find no quarter of this year: they open quarter 1 of the next year.
        Dim bungiNow = GetBungi(Now)
        Year = If(bungiNow = 0, Now.Year + 1, Now.Year)
        Bungi = If(bungiNow = 0, 1, bungiNow)
    End Sub

    Public Sub New()

        ' 이 호출은 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

    Public Property CurrentBungi As String
        Get
            Return _selectedYearBungi
        End Get
        Set(value As String)
            ' The setter only stores the key and raises nothing, but a matching key suppresses the
            ' next event for that pair.
            If _selectedYearBungi <> value Then
                _selectedYearBungi = value
            End If
        End Set
    End Property
End Class
