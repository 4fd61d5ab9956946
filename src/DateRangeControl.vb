' Wraps a start-date editor and an end-date editor as one control. Both dates pass straight
' through to the editors. One shared display format is pushed to both editors.
Imports System.ComponentModel

Public Class DateRangeControl
    Public Sub New()
        InitializeComponent()
        Me.StartDate = Now
        Me.EndDate = Now
    End Sub

    Public Property StartDate() As DateTime
        Get
            Return deStart.Value
        End Get
        Set(ByVal value As DateTime)
            deStart.Value = value
        End Set
    End Property

    Public Property EndDate() As DateTime
        Get
            Return deEnd.Value
        End Get
        Set(ByVal value As DateTime)
            deEnd.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Backing value. The setter copies each new value to both editors so they show the same
    ''' format.
    ''' </summary>
    Dim _customFormat As String = "yyyy-MM-dd"
    <DefaultValue("yyyy-MM-dd")>
    Public Property CustomFormat() As String
        Get
            Return _customFormat
        End Get
        Set(ByVal value As String)
            _customFormat = value
            deStart.CustomFormat = value
            deEnd.CustomFormat = value
        End Set
    End Property
End Class
