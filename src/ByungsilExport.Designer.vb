<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ByungsilExport
    Inherits DevExpress.XtraEditors.XtraUserControl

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
        Me.GroupControl1.Size = New System.Drawing.Size(657, 97)
        Me.GroupControl1.TabIndex = 11
        Me.GroupControl1.Text = "병실현황판(실시간 재원 현황)"
        '
        'UploadControl1
        '
        Me.UploadControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UploadControl1.ExportDate = New Date(CType(0, Long))
        Me.UploadControl1.LastUpdate = New Date(CType(0, Long))
        Me.UploadControl1.Location = New System.Drawing.Point(2, 23)
        Me.UploadControl1.Margin = New System.Windows.Forms.Padding(3, 19, 3, 19)
        Me.UploadControl1.Name = "UploadControl1"
        Me.UploadControl1.Size = New System.Drawing.Size(653, 72)
        Me.UploadControl1.TabIndex = 7
        Me.UploadControl1.Term = miveBex.TimerTerm.OneHour

        '
        'ByungsilExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl1)

        Me.Name = "ByungsilExport"
        Me.Size = New System.Drawing.Size(657, 97)


        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)

        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents UploadControl1 As miveBex.UploadControl

End Class
