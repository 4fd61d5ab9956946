<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.PatientExport1 = New miveBex.PatientExport()
        Me.PrescriptionExport1 = New miveBex.PrescriptionExport()
        Me.ByungsilExport1 = New miveBex.ByungsilExport()
        Me.SpecificPatientExport1 = New miveBex.SpecificPatientExport()
        Me.InpatientYCountExport1 = New miveBex.InpatientYCountExport()
        Me.InpatientListExport1 = New miveBex.InpatientListExport()
        Me.LDrgAnalysisExport1 = New miveBex.LDrgAnalysisExport()
        Me.BaseInfoExport1 = New miveBex.BaseInfoExport()
        Me.PtScheduleExport1 = New miveBex.PtScheduleExport()
        Me.WeJinListExport1 = New miveBex.WeJinListExport()
        Me.ChungActExport1 = New miveBex.ChungActExport()
        Me.InOutListExport1 = New miveBex.InOutListExport()
        Me.SnbExport1 = New miveBex.SnbExport()
        Me.YsStatExport1 = New miveBex.YsStatExport()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Controls.Add(Me.PatientExport1)
        Me.FlowLayoutPanel1.Controls.Add(Me.PrescriptionExport1)
        Me.FlowLayoutPanel1.Controls.Add(Me.ByungsilExport1)
        Me.FlowLayoutPanel1.Controls.Add(Me.SpecificPatientExport1)
        Me.FlowLayoutPanel1.Controls.Add(Me.InpatientYCountExport1)
        Me.FlowLayoutPanel1.Controls.Add(Me.InpatientListExport1)
        Me.FlowLayoutPanel1.Controls.Add(Me.LDrgAnalysisExport1)
        Me.FlowLayoutPanel1.Controls.Add(Me.BaseInfoExport1)
        Me.FlowLayoutPanel1.Controls.Add(Me.PtScheduleExport1)
        Me.FlowLayoutPanel1.Controls.Add(Me.WeJinListExport1)
        Me.FlowLayoutPanel1.Controls.Add(Me.ChungActExport1)
        Me.FlowLayoutPanel1.Controls.Add(Me.InOutListExport1)
        Me.FlowLayoutPanel1.Controls.Add(Me.SnbExport1)
        Me.FlowLayoutPanel1.Controls.Add(Me.YsStatExport1)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(720, 800)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Name = "FrmMain"
        Me.Text = "상담 데이터 업로드"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PatientExport1 As miveBex.PatientExport
    Friend WithEvents PrescriptionExport1 As miveBex.PrescriptionExport
    Friend WithEvents ByungsilExport1 As miveBex.ByungsilExport
    Friend WithEvents SpecificPatientExport1 As miveBex.SpecificPatientExport
    Friend WithEvents InpatientYCountExport1 As miveBex.InpatientYCountExport
    Friend WithEvents InpatientListExport1 As miveBex.InpatientListExport
    Friend WithEvents LDrgAnalysisExport1 As miveBex.LDrgAnalysisExport
    Friend WithEvents BaseInfoExport1 As miveBex.BaseInfoExport
    Friend WithEvents PtScheduleExport1 As miveBex.PtScheduleExport
    Friend WithEvents WeJinListExport1 As miveBex.WeJinListExport
    Friend WithEvents ChungActExport1 As miveBex.ChungActExport
    Friend WithEvents InOutListExport1 As miveBex.InOutListExport
    Friend WithEvents SnbExport1 As miveBex.SnbExport
    Friend WithEvents YsStatExport1 As miveBex.YsStatExport
End Class
