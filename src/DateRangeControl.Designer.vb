<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DateRangeControl
    Inherits System.Windows.Forms.UserControl

    'UserControl은 구성 요소 목록을 정리하는 Dispose를 재정의합니다.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DateRangeControl))
        Me.StackPanel1 = New DevExpress.Utils.Layout.StackPanel()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.deStart = New DevExpressLib.Controls.DateEditEx()
        Me.deEnd = New DevExpressLib.Controls.DateEditEx()
        CType(Me.StackPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StackPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StackPanel1
        '
        Me.StackPanel1.Controls.Add(Me.LabelControl1)
        Me.StackPanel1.Controls.Add(Me.deStart)
        Me.StackPanel1.Controls.Add(Me.deEnd)
        Me.StackPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StackPanel1.Location = New System.Drawing.Point(0, 0)
        Me.StackPanel1.Name = "StackPanel1"
        Me.StackPanel1.Size = New System.Drawing.Size(550, 32)
        Me.StackPanel1.TabIndex = 9
        '
        'LabelControl1
        '
        Me.LabelControl1.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
        Me.LabelControl1.ImageOptions.Image = CType(resources.GetObject("LabelControl1.ImageOptions.Image"), System.Drawing.Image)
        Me.LabelControl1.Location = New System.Drawing.Point(3, 6)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(113, 20)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "수동 업로드 기간"
        '
        'deStart
        '
        Me.deStart.DateTime = New Date(CType(0, Long))
        Me.deStart.Location = New System.Drawing.Point(120, 5)
        Me.deStart.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.deStart.Name = "deStart"
        Me.deStart.ShowTodayButton = True
        Me.deStart.Size = New System.Drawing.Size(118, 22)
        Me.deStart.TabIndex = 9
        Me.deStart.Value = New Date(CType(0, Long))
        '
        'deEnd
        '
        Me.deEnd.DateTime = New Date(CType(0, Long))
        Me.deEnd.Location = New System.Drawing.Point(240, 5)
        Me.deEnd.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.deEnd.Name = "deEnd"
        Me.deEnd.ShowTodayButton = True
        Me.deEnd.Size = New System.Drawing.Size(118, 22)
        Me.deEnd.TabIndex = 10
        Me.deEnd.Value = New Date(CType(0, Long))
        '
        'ManualUploadControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.StackPanel1)
        Me.Name = "ManualUploadControl"
        Me.Size = New System.Drawing.Size(550, 32)
        CType(Me.StackPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StackPanel1.ResumeLayout(False)
        Me.StackPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents StackPanel1 As DevExpress.Utils.Layout.StackPanel
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents deStart As DevExpressLib.Controls.DateEditEx
    Friend WithEvents deEnd As DevExpressLib.Controls.DateEditEx
End Class
