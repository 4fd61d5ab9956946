' Stand-in for the host program, not the host itself: it does the host's part only. It loads the
' settings (see stubs/ModCommon.vb), opens the connection, turns the consult flag on, calls the
' plug-in's Main.Initialize and runs until the window is closed. Any argument opens TestForm instead.
Imports pelnodexModCommon

Module Launcher
    <STAThread>
    Sub Main(args As String())
        Application.EnableVisualStyles()
        If args.Length > 0 Then
            Application.Run(New miveBex.TestForm())
            Return
        End If

        modCommon.DbConLoad(True)
        modCommon.BaseListR.consultDB.사용 = True
        Dim plugIn As New miveBex.Main()
        plugIn.Initialize()

        Dim opened = Application.OpenForms.Cast(Of Form)().FirstOrDefault()
        If opened IsNot Nothing Then Application.Run(opened)
    End Sub
End Module
