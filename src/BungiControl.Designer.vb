<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BungiControl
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
        Me.StackPanel1 = New DevExpress.Utils.Layout.StackPanel()
        Me.seYear = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.seBungi = New DevExpress.XtraEditors.SpinEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.StackPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StackPanel1.SuspendLayout()
        CType(Me.seYear.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.seBungi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StackPanel1
        '
        Me.StackPanel1.Controls.Add(Me.seYear)
        Me.StackPanel1.Controls.Add(Me.LabelControl1)
        Me.StackPanel1.Controls.Add(Me.seBungi)
        Me.StackPanel1.Controls.Add(Me.LabelControl2)
        Me.StackPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StackPanel1.Location = New System.Drawing.Point(0, 0)
        Me.StackPanel1.Name = "StackPanel1"
        Me.StackPanel1.Size = New System.Drawing.Size(214, 31)
        Me.StackPanel1.TabIndex = 0
        '
        'seYear
        '
        Me.seYear.EditValue = New Decimal(New Integer() {2023, 0, 0, 0})
        Me.seYear.Location = New System.Drawing.Point(3, 5)
        Me.seYear.Name = "seYear"
        Me.seYear.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.seYear.Properties.EditValueChangedDelay = 1
        Me.seYear.Properties.IsFloatValue = False
        Me.seYear.Properties.MaskSettings.Set("mask", "N00")
        Me.seYear.Properties.MaxValue = New Decimal(New Integer() {2099, 0, 0, 0})
        Me.seYear.Properties.MinValue = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.seYear.Size = New System.Drawing.Size(100, 20)
        Me.seYear.TabIndex = 0
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(109, 9)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(12, 12)
        Me.LabelControl1.TabIndex = 1
        Me.LabelControl1.Text = "년"
        '
        'seBungi
        '
        Me.seBungi.EditValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.seBungi.Location = New System.Drawing.Point(127, 5)
        Me.seBungi.Name = "seBungi"
        Me.seBungi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.seBungi.Properties.EditValueChangedDelay = 1
        Me.seBungi.Properties.IsFloatValue = False
        Me.seBungi.Properties.MaskSettings.Set("mask", "N00")
        Me.seBungi.Properties.MaxValue = New Decimal(New Integer() {4, 0, 0, 0})
        Me.seBungi.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.seBungi.Size = New System.Drawing.Size(47, 20)
        Me.seBungi.TabIndex = 2
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(180, 9)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(24, 12)
        Me.LabelControl2.TabIndex = 3
        Me.LabelControl2.Text = "분기"
        '
        'BungiControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.StackPanel1)
        Me.Name = "BungiControl"
        Me.Size = New System.Drawing.Size(214, 31)
        CType(Me.StackPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StackPanel1.ResumeLayout(False)
        Me.StackPanel1.PerformLayout()
        CType(Me.seYear.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.seBungi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents StackPanel1 As DevExpress.Utils.Layout.StackPanel
    Friend WithEvents seYear As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents seBungi As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl

End Class
