' Stand-ins for the DevExpress and FarPoint Spread controls and for DevExpressLib.Controls.DateEditEx,
' as used by the miveBex designer files. These are NOT the real products: each one is a thin control
' built on a standard WinForms control, written only from what the callers in src/ use.

Imports System.ComponentModel

Namespace DevExpress.Utils
    Public Class AppearanceOptions
        Public Property UseFont As Boolean
    End Class

    ''' <summary>Font plus options, kept for the designers; the controls draw with their own Font.</summary>
    Public Class AppearanceObject
        Public ReadOnly Property Options As New AppearanceOptions()
        Public Property Font As Font
    End Class
End Namespace

Namespace DevExpress.Utils.Svg
    ''' <summary>Placeholder: SVG images are not drawn.</summary>
    Public Class SvgImage
    End Class
End Namespace

Namespace DevExpress.Utils.Layout
    ''' <summary>A FlowLayoutPanel that lays its children out in one row.</summary>
    Public Class StackPanel
        Inherits FlowLayoutPanel
        Implements ISupportInitialize
        Public Sub New()
            WrapContents = False
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Combo
    End Enum

    Public Class EditorButton
        ''' <summary>
        ''' The kind argument is dropped, while a DevExpress EditorButton keeps it as its Kind.
        ''' </summary>
        Public Sub New(kind As ButtonPredefines)
        End Sub
    End Class

    Public Class CustomDisplayTextEventArgs
        Inherits EventArgs
        Public Sub New(displayText As String)
            Me.DisplayText = displayText
        End Sub
        Public Property DisplayText As String
    End Class

    Public Delegate Sub CustomDisplayTextEventHandler(sender As Object, e As CustomDisplayTextEventArgs)
End Namespace

Namespace DevExpress.XtraEditors
    Public Enum ImageAlignToText
        None
        LeftCenter
    End Enum

    ''' <summary>Image options; Image is passed on to the owning Label or Button.</summary>
    Public Class ImageOptions
        Private ReadOnly _apply As Action(Of Image)
        Private _image As Image
        Public Sub New(apply As Action(Of Image))
            _apply = apply
        End Sub
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property SvgImageSize As Size
        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                _apply(value)
            End Set
        End Property
    End Class

    ''' <summary>Base of the editors' Properties objects; counts BeginInit/EndInit nesting.</summary>
    Public Class EditorProperties
        Implements ISupportInitialize
        Protected Friend InitCount As Integer
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            InitCount += 1
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If InitCount > 0 Then InitCount -= 1
        End Sub
    End Class

    Public Class XtraUserControl
        Inherits UserControl
        Public Sub New()
            Appearance = New DevExpress.Utils.AppearanceObject()
        End Sub
        Public ReadOnly Property Appearance As DevExpress.Utils.AppearanceObject
    End Class

    ''' <summary>A GroupBox whose Text is the caption.</summary>
    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize
        Public Sub New()
            Appearance = New DevExpress.Utils.AppearanceObject()
            AppearanceCaption = New DevExpress.Utils.AppearanceObject()
        End Sub
        Public ReadOnly Property Appearance As DevExpress.Utils.AppearanceObject
        Public ReadOnly Property AppearanceCaption As DevExpress.Utils.AppearanceObject
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelControl
        Inherits Label
        Private _align As ImageAlignToText
        Public Sub New()
            Appearance = New DevExpress.Utils.AppearanceObject()
            ImageOptions = New ImageOptions(Sub(img) Me.Image = img)
        End Sub
        Public ReadOnly Property Appearance As DevExpress.Utils.AppearanceObject
        Public ReadOnly Property ImageOptions As ImageOptions
        Public Property ImageAlignToText As ImageAlignToText
            Get
                Return _align
            End Get
            Set(value As ImageAlignToText)
                _align = value
                If value = ImageAlignToText.LeftCenter Then
                    ImageAlign = ContentAlignment.MiddleLeft
                    TextAlign = ContentAlignment.MiddleRight
                End If
            End Set
        End Property
    End Class

    Public Class SimpleButton
        Inherits Button
        Public Sub New()
            ImageOptions = New ImageOptions(Sub(img) Me.Image = img)
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub
        Public ReadOnly Property ImageOptions As ImageOptions
    End Class

    Public Class TextEditProperties
        Inherits EditorProperties
        Private ReadOnly _owner As TextBox
        Public Sub New(owner As TextBox)
            _owner = owner
        End Sub
        Public Property [ReadOnly] As Boolean
            Get
                Return _owner.ReadOnly
            End Get
            Set(value As Boolean)
                _owner.ReadOnly = value
            End Set
        End Property
    End Class

    ''' <summary>A TextBox; EditValue is its Text.</summary>
    Public Class TextEdit
        Inherits TextBox
        Public Sub New()
            Properties = New TextEditProperties(Me)
        End Sub
        Public ReadOnly Property Properties As TextEditProperties
        Public Property EditValue As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing, "", value.ToString())
            End Set
        End Property
    End Class

    Public Class MaskSettings
        Private ReadOnly _values As New Dictionary(Of String, Object)
        ''' <summary>
        ''' Values are only stored and no mask is applied to input, unlike DevExpress, where
        ''' MaskSettings shape what the editor accepts.
        ''' </summary>
        Public Sub [Set](name As String, value As Object)
            _values(name) = value
        End Sub
    End Class

    Public Class SpinEditProperties
        Inherits EditorProperties
        Private ReadOnly _owner As NumericUpDown
        Private _isFloat As Boolean
        Public Sub New(owner As NumericUpDown)
            _owner = owner
        End Sub
        Public ReadOnly Property Buttons As New List(Of DevExpress.XtraEditors.Controls.EditorButton)
        Public ReadOnly Property MaskSettings As New MaskSettings()
        ''' <summary>
        ''' Nothing reads EditValueChangedDelay, so EditValueChanged is raised at once, whereas
        ''' DevExpress can use this delay to buffer the event.
        ''' </summary>
        Public Property EditValueChangedDelay As Integer
        ''' <summary>Both 0 means no limit.</summary>
        Public Property MinValue As Decimal
        Public Property MaxValue As Decimal
        Public Property IsFloatValue As Boolean
            Get
                Return _isFloat
            End Get
            Set(value As Boolean)
                _isFloat = value
                _owner.DecimalPlaces = If(value, 2, 0)
            End Set
        End Property
        Friend Function Limit(v As Decimal) As Decimal
            If MinValue = 0D AndAlso MaxValue = 0D Then Return v
            Return Math.Min(Math.Max(v, MinValue), MaxValue)
        End Function
    End Class

    ''' <summary>
    ''' A NumericUpDown. Value set in code is kept as given; MinValue/MaxValue bound the spin buttons
    ''' and typed input. EditValueChanged is raised on each change, except inside Properties.BeginInit/EndInit.
    ''' </summary>
    Public Class SpinEdit
        Inherits NumericUpDown
        Public Event EditValueChanged As EventHandler
        Public Sub New()
            Properties = New SpinEditProperties(Me)
            Properties.IsFloatValue = True
            Minimum = Decimal.MinValue
            Maximum = Decimal.MaxValue
        End Sub
        Public ReadOnly Property Properties As SpinEditProperties
        Public Shadows Property Value As Decimal
            Get
                Return MyBase.Value
            End Get
            Set(v As Decimal)
                MyBase.Value = v
            End Set
        End Property
        Public Property EditValue As Object
            Get
                Return Value
            End Get
            Set(v As Object)
                Value = If(v Is Nothing OrElse TypeOf v Is DBNull, 0D, CDec(v))
            End Set
        End Property
        Public Overrides Sub UpButton()
            Value = Limit(Value + Increment)
        End Sub
        Public Overrides Sub DownButton()
            Value = Limit(Value - Increment)
        End Sub
        Protected Overrides Sub ValidateEditText()
            Dim d As Decimal
            If Decimal.TryParse(Text, d) Then Value = Limit(d)
            UpdateEditText()
        End Sub
        ' The overrides below can run from NumericUpDown's constructor, before Properties exists.
        Private Function Limit(v As Decimal) As Decimal
            Return If(Properties Is Nothing, v, Properties.Limit(v))
        End Function
        Protected Overrides Sub OnValueChanged(e As EventArgs)
            MyBase.OnValueChanged(e)
            If Properties IsNot Nothing AndAlso Properties.InitCount = 0 Then RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ProgressBarProperties
        Inherits EditorProperties
        Private ReadOnly _owner As ProgressBarControl
        Private _maximum As Integer = 100
        Public Sub New(owner As ProgressBarControl)
            _owner = owner
        End Sub
        Public Property MaxHeight As Integer
        Public Property PercentView As Boolean = True
        Public Property ShowTitle As Boolean
        Public Property Maximum As Integer
            Get
                Return _maximum
            End Get
            Set(value As Integer)
                _maximum = Math.Max(0, value)
                _owner.Position = _owner.Position ' re-clamp and repaint
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A painted progress bar. Position is clamped to 0..Properties.Maximum. The shown text is the
    ''' DisplayText left by CustomDisplayText handlers (raised on each Position change and each paint).
    ''' </summary>
    Public Class ProgressBarControl
        Inherits Control
        Private _position As Integer
        Public Event CustomDisplayText As DevExpress.XtraEditors.Controls.CustomDisplayTextEventHandler
        Public Sub New()
            Properties = New ProgressBarProperties(Me)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub
        Public ReadOnly Property Properties As ProgressBarProperties
        Public Property Position As Integer
            Get
                Return _position
            End Get
            Set(value As Integer)
                _position = Math.Min(Math.Max(value, 0), Properties.Maximum)
                Text = GetDisplayText()
                Invalidate()
            End Set
        End Property
        Private Function GetDisplayText() As String
            Dim max = Properties.Maximum
            Dim s = If(Properties.PercentView,
                       CInt(If(max = 0, 0, _position * 100.0 / max)).ToString() & "%",
                       _position.ToString())
            Dim e As New DevExpress.XtraEditors.Controls.CustomDisplayTextEventArgs(s)
            RaiseEvent CustomDisplayText(Me, e)
            Return If(e.DisplayText, "")
        End Function
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim r = ClientRectangle
            e.Graphics.Clear(SystemColors.Window)
            Dim max = Properties.Maximum
            Dim w = If(max = 0, 0, CInt((r.Width - 2) * CDbl(_position) / max))
            e.Graphics.FillRectangle(SystemBrushes.Highlight, 1, 1, w, r.Height - 2)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, r.Width - 1, r.Height - 1)
            If Properties.ShowTitle Then
                TextRenderer.DrawText(e.Graphics, GetDisplayText(), Font, r, ForeColor,
                    TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
            End If
        End Sub
    End Class
End Namespace

Namespace DevExpressLib.Controls
    ''' <summary>
    ''' A DateTimePicker that keeps its own Value, so dates the picker cannot show (such as New Date(0))
    ''' are stored as given and only clamped for display.
    ''' </summary>
    Public Class DateEditEx
        Inherits DateTimePicker
        Private _value As Date
        Private _setting As Boolean
        Public Sub New()
            Format = DateTimePickerFormat.Custom
            MyBase.CustomFormat = "yyyy-MM-dd"
            _value = MyBase.Value
        End Sub
        Public Property ShowTodayButton As Boolean
        Public Shadows Property Value As Date
            Get
                Return _value
            End Get
            Set(v As Date)
                _value = v
                _setting = True
                Try
                    MyBase.Value = If(v < MinDate, MinDate, If(v > MaxDate, MaxDate, v))
                Finally
                    _setting = False
                End Try
            End Set
        End Property
        Public Property DateTime As Date
            Get
                Return Value
            End Get
            Set(v As Date)
                Value = v
            End Set
        End Property
        Public Shadows Property CustomFormat As String
            Get
                Return MyBase.CustomFormat
            End Get
            Set(v As String)
                MyBase.CustomFormat = v
                Format = DateTimePickerFormat.Custom
            End Set
        End Property
        Protected Overrides Sub OnValueChanged(e As EventArgs)
            If Not _setting Then _value = MyBase.Value
            MyBase.OnValueChanged(e)
        End Sub
    End Class
End Namespace

Namespace FarPoint.Win.Spread
    Public Enum LegacyBehaviors
        None = 0
    End Enum

    ''' <summary>
    ''' SheetView has no members here, unlike the FarPoint sheet with its rows, columns and cells.
    ''' </summary>
    Public Class SheetView
    End Class

    ''' <summary>A read-only DataGridView that shows its DataSource; it has one sheet.</summary>
    Public Class FpSpread
        Inherits DataGridView
        Private ReadOnly _sheet As New SheetView()
        ''' <summary>
        ''' Both constructor arguments are ignored and the grid is made read-only, while a FarPoint
        ''' Spread lets users edit cells unless they are locked.
        ''' </summary>
        Public Sub New(legacyBehaviors As LegacyBehaviors, resourceObject As Object)
            [ReadOnly] = True
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
        End Sub
        Public Function GetSheet(index As Integer) As SheetView
            Return If(index = 0, _sheet, Nothing)
        End Function
    End Class
End Namespace
