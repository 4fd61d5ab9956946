Imports cspModCommon

''' <summary>
''' Lookups that the export controllers share: doctors, bed history and the admission of a day.
''' </summary>
Public MustInherit Class ControllerBase

    Protected Function GetDoctorNameFind() As DoctorData.Find
        Dim find As New DoctorData.Find
        find.SetData()
        Return find
    End Function

    ''' <summary>
    ''' Bed history of the given charts; Nothing loads every chart.
    ''' </summary>
    Protected Function GetBshFind(charts As IEnumerable(Of String)) As BshData.Find
        Dim find As New BshData.Find
        If charts IsNot Nothing Then find.SetCodeArray(charts.ToArray())
        find.SetData()
        Return find
    End Function

    ''' <summary>
    ''' The admission of chart and care type on ymd: insurance class and its name, admission date,
    ''' start of the current care period, and the ward and room from the bed code of that day.
    ''' </summary>
    Protected Function GetIbData(chart As String, ymd As String, yuhyung As String, bshFind As BshData.Find) _
        As (jongbl As String, jongblname As String, ibymd As String, jaewonymd As String, dong As String, sil As String)

        Dim itch = clsIt.GetIbwonData(chart, ymd, "*", "AND ch_yuhyung = @yuhyung", New With {yuhyung})
        Dim bscode As String = bshFind.GetModel(chart, ymd).bscode
        Return (itch.jongbl, modCommon.yuhyungCategorySeek(itch.yuhyung, itch.jongbl, itch.gongsang),
                itch.ibymd, itch.startymd, Left(bscode, 3), Mid(bscode, 4, 4))
    End Function
End Class
