<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChungActExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChungActExport))
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.UploadControl1 = New miveBex.UploadControl()
        Me.dateRange = New miveBex.DateRangeControl()
        Me.StackPanel1 = New DevExpress.Utils.Layout.StackPanel()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtChasu = New DevExpress.XtraEditors.TextEdit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.StackPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StackPanel1.SuspendLayout()
        CType(Me.txtChasu.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Appearance.Options.UseFont = True
        Me.GroupControl1.AppearanceCaption.Options.UseFont = True
        Me.GroupControl1.Controls.Add(Me.StackPanel1)
        Me.GroupControl1.Controls.Add(Me.UploadControl1)
        Me.GroupControl1.Controls.Add(Me.dateRange)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(683, 99)
        Me.GroupControl1.TabIndex = 13
        Me.GroupControl1.Text = "청구행위별 통계"
        '
        'UploadControl1
        '
        Me.UploadControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UploadControl1.ExportDate = New Date(CType(0, Long))
        Me.UploadControl1.LastUpdate = New Date(CType(0, Long))
        Me.UploadControl1.Location = New System.Drawing.Point(2, 55)
        Me.UploadControl1.Name = "UploadControl1"
        Me.UploadControl1.Size = New System.Drawing.Size(679, 42)
        Me.UploadControl1.TabIndex = 10
        Me.UploadControl1.Term = miveBex.TimerTerm.None
        '
        'dateRange
        '
        Me.dateRange.CustomFormat = "yyyy-MM"
        Me.dateRange.Dock = System.Windows.Forms.DockStyle.Top
        Me.dateRange.EndDate = New Date(2023, 7, 18, 13, 50, 29, 618)
        Me.dateRange.Location = New System.Drawing.Point(2, 23)
        Me.dateRange.Name = "dateRange"
        Me.dateRange.Size = New System.Drawing.Size(679, 32)
        Me.dateRange.StartDate = New Date(2023, 7, 18, 13, 50, 29, 617)
        Me.dateRange.TabIndex = 11
        '
        'StackPanel1
        '
        Me.StackPanel1.Controls.Add(Me.LabelControl1)
        Me.StackPanel1.Controls.Add(Me.txtChasu)
        Me.StackPanel1.Location = New System.Drawing.Point(368, 25)
        Me.StackPanel1.Name = "StackPanel1"
        Me.StackPanel1.Size = New System.Drawing.Size(107, 28)
        Me.StackPanel1.TabIndex = 12
        '
        'LabelControl1
        '
        Me.LabelControl1.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.LabelControl1.ImageOptions.SvgImage = CType(resources.GetObject("LabelControl1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.LabelControl1.ImageOptions.SvgImageSize = New System.Drawing.Size(8, 8)
        Me.LabelControl1.Location = New System.Drawing.Point(3, 8)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(37, 12)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "차수"
        '
        'txtChasu
        '
        Me.txtChasu.EditValue = "0"
        Me.txtChasu.Location = New System.Drawing.Point(46, 5)
        Me.txtChasu.Name = "txtChasu"
        Me.txtChasu.Size = New System.Drawing.Size(29, 18)
        Me.txtChasu.TabIndex = 1
        '
        'ChungActExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "ChungActExport"
        Me.Size = New System.Drawing.Size(683, 99)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        CType(Me.StackPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StackPanel1.ResumeLayout(False)
        Me.StackPanel1.PerformLayout()
        CType(Me.txtChasu.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents UploadControl1 As miveBex.UploadControl
    Friend WithEvents dateRange As DateRangeControl
    Friend WithEvents StackPanel1 As DevExpress.Utils.Layout.StackPanel
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtChasu As DevExpress.XtraEditors.TextEdit
End Class
