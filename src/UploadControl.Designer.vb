<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UploadControl
    Inherits System.Windows.Forms.UserControl

    'UserControl은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오. 
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UploadControl))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.pBar = New DevExpress.XtraEditors.ProgressBarControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtLastUpdate = New DevExpress.XtraEditors.TextEdit()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.stpnlNextUpload = New DevExpress.Utils.Layout.StackPanel()
        Me.StackPanel2 = New DevExpress.Utils.Layout.StackPanel()
        Me.btnUpload = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.pBar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLastUpdate.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.stpnlNextUpload, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stpnlNextUpload.SuspendLayout()
        CType(Me.StackPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StackPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.LabelControl1.ImageOptions.SvgImage = CType(resources.GetObject("LabelControl1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.LabelControl1.ImageOptions.SvgImageSize = New System.Drawing.Size(8, 8)
        Me.LabelControl1.Location = New System.Drawing.Point(3, 11)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(77, 12)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "다음 업로드"
        '
        'pBar
        '
        Me.pBar.Location = New System.Drawing.Point(86, 7)
        Me.pBar.Name = "pBar"
        Me.pBar.Properties.MaxHeight = 20
        Me.pBar.Properties.PercentView = False
        Me.pBar.Properties.ShowTitle = True
        Me.pBar.Size = New System.Drawing.Size(107, 19)
        Me.pBar.TabIndex = 5
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.LabelControl2.ImageOptions.SvgImage = CType(resources.GetObject("LabelControl2.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.LabelControl2.ImageOptions.SvgImageSize = New System.Drawing.Size(8, 8)
        Me.LabelControl2.Location = New System.Drawing.Point(3, 11)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(89, 12)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "마지막 업로드"
        '
        'txtLastUpdate
        '
        Me.txtLastUpdate.Location = New System.Drawing.Point(98, 8)
        Me.txtLastUpdate.Name = "txtLastUpdate"
        Me.txtLastUpdate.Properties.ReadOnly = True
        Me.txtLastUpdate.Size = New System.Drawing.Size(146, 18)
        Me.txtLastUpdate.TabIndex = 3
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.stpnlNextUpload)
        Me.FlowLayoutPanel1.Controls.Add(Me.StackPanel2)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(548, 41)
        Me.FlowLayoutPanel1.TabIndex = 6
        '
        'stpnlNextUpload
        '
        Me.stpnlNextUpload.Controls.Add(Me.LabelControl1)
        Me.stpnlNextUpload.Controls.Add(Me.pBar)
        Me.stpnlNextUpload.Location = New System.Drawing.Point(3, 3)
        Me.stpnlNextUpload.Name = "stpnlNextUpload"
        Me.stpnlNextUpload.Size = New System.Drawing.Size(201, 34)
        Me.stpnlNextUpload.TabIndex = 7
        '
        'StackPanel2
        '
        Me.StackPanel2.Controls.Add(Me.LabelControl2)
        Me.StackPanel2.Controls.Add(Me.txtLastUpdate)
        Me.StackPanel2.Controls.Add(Me.btnUpload)
        Me.StackPanel2.Location = New System.Drawing.Point(210, 3)
        Me.StackPanel2.Name = "StackPanel2"
        Me.StackPanel2.Size = New System.Drawing.Size(329, 34)
        Me.StackPanel2.TabIndex = 8
        '
        'btnUpload
        '
        Me.btnUpload.ImageOptions.Image = CType(resources.GetObject("btnUpload.ImageOptions.Image"), System.Drawing.Image)
        Me.btnUpload.Location = New System.Drawing.Point(250, 2)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(75, 29)
        Me.btnUpload.TabIndex = 9
        Me.btnUpload.Text = "업로드"
        '
        'UploadControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Name = "UploadControl"
        Me.Size = New System.Drawing.Size(548, 41)
        CType(Me.pBar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLastUpdate.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        CType(Me.stpnlNextUpload, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stpnlNextUpload.ResumeLayout(False)
        Me.stpnlNextUpload.PerformLayout()
        CType(Me.StackPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StackPanel2.ResumeLayout(False)
        Me.StackPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As Timer
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtLastUpdate As DevExpress.XtraEditors.TextEdit
    Friend WithEvents pBar As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents stpnlNextUpload As DevExpress.Utils.Layout.StackPanel
    Friend WithEvents StackPanel2 As DevExpress.Utils.Layout.StackPanel
    Friend WithEvents btnUpload As DevExpress.XtraEditors.SimpleButton
End Class
