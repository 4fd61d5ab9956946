' A form for manual runs. Its constructor sets modCommon.BasePath and then loads the database
' connections. The button builds the prescription list for a fixed date, shows it in the spread
' grid, and then turns the setup table into an XML string.
Imports cspModCommon
Imports cspModCommon.modCommon

Public Class TestForm
    Public Sub New()

        ' 이 호출은 디자이너에 필요합니다.
        InitializeComponent()

        ' InitializeComponent() 호출 뒤에 초기화 코드를 추가하세요.
        modCommon.BasePath = Application.StartupPath
        modCommon.DbConLoad(True)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim controller As New PrescriptionExportController
        controller.SetDate(#1/1/2019#)
        controller.SetModelList()
        ' prList is converted to a DataTable so the spread control can bind to it.
        FpSpread1.DataSource = CsConvert.StructToDataTable(Of PrescriptionModel)(controller.prList)
        Dim sql As String = "SELECT * FROM setup"
        CsXML.DataTableToXmlString(My_SELECT(myCon, sql, WSREC.DBDir), "123", XmlWriteMode.WriteSchema)
    End Sub
End Class
