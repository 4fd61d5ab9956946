<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PatientExport
    Inherits DevExpress.XtraEditors.XtraUserControl

    'XtraUserControl은 구성 요소 목록을 정리하는 Dispose를 재정의합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 절차는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.UploadControl1 = New miveBex.UploadControl()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.UploadControl1)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(553, 71)
        Me.GroupControl1.TabIndex = 10
        Me.GroupControl1.Text = "인적사항 데이터"
        '
        'UploadControl1
        '
        Me.UploadControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UploadControl1.ExportDate = New Date(CType(0, Long))
        Me.UploadControl1.LastUpdate = New Date(CType(0, Long))
        Me.UploadControl1.Location = New System.Drawing.Point(2, 23)
        Me.UploadControl1.Margin = New System.Windows.Forms.Padding(3, 19, 3, 19)
        Me.UploadControl1.Name = "UploadControl1"
        Me.UploadControl1.Size = New System.Drawing.Size(549, 46)
        Me.UploadControl1.TabIndex = 7
        Me.UploadControl1.Term = miveBex.TimerTerm.OneHour
        '
        'PatientExport
        '
        Me.Appearance.Font = New System.Drawing.Font("맑은 고딕", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.GroupControl1)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "PatientExport"
        Me.Size = New System.Drawing.Size(553, 71)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UploadControl1 As UploadControl
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
End Class
