Imports Dapper
Imports pelnodexModCommon
Imports pelnodexModCommon.modCommon

Partial Public Class PrescriptionExportController

    ''' <summary>
    ''' Lookup data is loaded once for all charts, and then each model is completed. PrescriptionModel
    ''' is a structure, so pr is a copy and must be written back into the list.
    ''' </summary>
    Private Sub UpdateModelList()
        If prList.Count = 0 Then Return
        Dim codeArr = prList.Select(Function(x) x.chart).Distinct().ToArray()
        Dim pBsh As New BshData.Find
        pBsh.SetFromQuery("bsh_chart, bsh_ibymd, bsh_ymd, bsh_jinchal, bsh_bscode")
        pBsh.SetCodeArray(codeArr)
        pBsh.SetData()
        Dim pDoctor As New DoctorData.Find
        pDoctor.SetData()
        Dim pBed As New BsBaseData.Find
        Dim pKt As New KtData.Find

        ' The drug master row of each code as of the day: insurance code, kind and the flags.
        myCon.ChangeDatabase(WSREC.DBDir)
        Dim drugs = myCon.Query("
SELECT sg_code, sg_ycode, sg_drugkind, sg_behavior, sg_dementia FROM suga
WHERE sg_code IN @codes AND sg_symd <= @ymd
ORDER BY sg_symd DESC", New With {.codes = prList.Select(Function(x) x.ysCode).Distinct().ToList(), ymd}).ToList()

        For index = 0 To prList.Count - 1
            Dim pr = prList(index)
            Dim bsh = pBsh.GetModel(pr.chart, ymd)
            Dim doctor = pDoctor.GetDoctorModel(pr.jinchal, ymd)
            pKt.SetData(pr.hanbang)
            Dim ysCode = pr.ysCode
            Dim drug = drugs.FirstOrDefault(Function(d) d.sg_code = ysCode)

            pr.dong = pBed.GetDongName(bsh.bscode)
            pr.sil = pBed.GetSilName(bsh.bscode)
            pr.bed = pBed.GetBed(bsh.bscode)
            pr.doctorName = doctor.name
            pr.kwamok = doctor.kwamok
            pr.kwamokName = pKt.GetKwamokName(doctor.kwamok)
            pr.hCodeName = CodeMyungSeek("hcode", pr.hCode)
            pr.mCodeName = CodeMyungSeek("mcode", pr.mCode)
            pr.sutakName = If(pr.sutakCode Is Nothing, Nothing, CodeMyungSeek("sutak", pr.sutakCode))
            pr.danga = pelnodexEMRJiwon.ModPublic.GetDanga(pr.saup, ymd, pr.chart, pr.yuhyung, pr.jinchal, "1", pr.ysCode)
            If drug IsNot Nothing Then
                pr.yCode = drug.sg_ycode
                pr.drugKind = drug.sg_drugkind
                pr.behavior = drug.sg_behavior
                pr.dementia = drug.sg_dementia
            End If

            ' Without this write-back the changes made to the copy are lost.
            prList(index) = pr
        Next
        pBsh.Dispose()
        pDoctor.Dispose()
        pBed.Dispose()
        pKt.Dispose()
    End Sub
End Class
