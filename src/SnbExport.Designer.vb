<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SnbExport
    Inherits System.Windows.Forms.UserControl

    'UserControl은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.UploadControl1 = New miveBex.UploadControl()
        Me.dateRange = New miveBex.DateRangeControl()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Appearance.Options.UseFont = True
        Me.GroupControl1.AppearanceCaption.Options.UseFont = True
        Me.GroupControl1.Controls.Add(Me.UploadControl1)
        Me.GroupControl1.Controls.Add(Me.dateRange)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(654, 103)
        Me.GroupControl1.TabIndex = 13
        Me.GroupControl1.Text = "입원환자일괄계산"
        '
        'UploadControl1
        '
        Me.UploadControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UploadControl1.ExportDate = New Date(CType(0, Long))
        Me.UploadControl1.LastUpdate = New Date(CType(0, Long))
        Me.UploadControl1.Location = New System.Drawing.Point(2, 55)
        Me.UploadControl1.Name = "UploadControl1"
        Me.UploadControl1.Size = New System.Drawing.Size(650, 46)
        Me.UploadControl1.TabIndex = 10
        Me.UploadControl1.Term = miveBex.TimerTerm.OneDay
        '
        'dateRange
        '
        Me.dateRange.CustomFormat = "yyyy-MM"
        Me.dateRange.Dock = System.Windows.Forms.DockStyle.Top
        Me.dateRange.EndDate = New Date(2023, 7, 18, 13, 50, 29, 618)
        Me.dateRange.Location = New System.Drawing.Point(2, 23)
        Me.dateRange.Name = "dateRange"
        Me.dateRange.Size = New System.Drawing.Size(650, 32)
        Me.dateRange.StartDate = New Date(2023, 7, 18, 13, 50, 29, 617)
        Me.dateRange.TabIndex = 11
        '
        'SnbExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "SnbExport"
        Me.Size = New System.Drawing.Size(654, 103)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents UploadControl1 As UploadControl
    Friend WithEvents dateRange As DateRangeControl
End Class
