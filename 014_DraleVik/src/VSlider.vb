' Implements a vertical slider control for Windows Forms. It paints a bar whose lower part fills
' up to the current value, optional tick scales with value labels on either side, an optional
' coloured band beside the bar, a cursor at the value and a tooltip, and it turns mouse drags and
' two configurable keys into new values. Settings live in four sub-objects (Appearance, KeyInput,
' Values, ScaleProperties), and their change events are handled here to repaint and, for "Value",
' to rebuild the display text and raise ValueChanged. Each paint recomputes the bar geometry
' fields first, and the mouse handlers read them, so a drag maps the pointer with the geometry of
' the last paint or Max/Min change. With BackgroundTransparent on and a positive scale offset, the
' window Region is rebuilt each paint from the drawn shapes, so only those shapes stay visible.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Drawing.Drawing2D
Imports System.Resources

Namespace DraleVik
'''<include file='Documentazione.xml' path='Members/member[@name="CLASS:VSlider"]/*'/>
<Drawing.ToolboxBitmap(GetType(Bitmap), "VSlider.bmp"), DefaultProperty("Appearance"), ToolboxItem(True), LicenseProvider(GetType(LicWindowsFileLicenseProvider)), DefaultEvent("ValueChanged"), Designer(GetType(VSliderControlDesigner))> _
Partial Public Class VSlider

    ''' <summary>
    ''' Builds the control in a fixed order: record its name in Varie, validate the license, set the
    ''' paint styles, run the designer's InitializeComponent, and only then call LoadDefaults, so
    ''' the defaults are the last values applied during construction.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Varie.NomeControllo = "VSlider"

        ' On Error Resume Next stays active until the constructor ends. An exception from
        ' LicenseManager.Validate, SetStyle, InitializeComponent or LoadDefaults therefore moves
        ' execution to the next statement, and construction completes; after a failed validation
        ' licenseObject keeps its Nothing value.
        On Error Resume Next
        licenseObject = LicenseManager.Validate(GetType(VSlider), Me)
        ' ResizeRedraw matters because every size in DrawSlider comes from Width and Height, so a
        ' resize must repaint the whole control. UserPaint, AllPaintingInWmPaint and DoubleBuffer
        ' send all drawing through OnPaint into an off-screen buffer, so bars, ticks and cursor
        ' appear together without flicker while dragging. SupportsTransparentBackColor allows a
        ' BackColor with alpha below 255.
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.UserMouse, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        LoadDefaults()

    End Sub

#Region " Declares "

    ''' <summary>
    ''' Both events pass a ControlEventArgs from this project, built from a number and a
    ''' MouseButtons value: mouse input creates it with 0 and the pressed button, and key input
    ''' creates it with 1 and MouseButtons.None.
    ''' </summary>
    Public Delegate Sub VSliderEventHandler(ByVal sender As Object, ByVal e As ControlEventArgs)

    ''' <summary>
    ''' In this class Scroll is raised from user input only, by mouse moves during a drag and by the
    ''' increment and decrement keys, and always after Values.Value has been updated.
    ''' </summary>
    Public Event Scroll As VSliderEventHandler
    ''' <summary>
    ''' Raised from the Values change handler whenever the Values object reports a "Value" change,
    ''' whatever set the value, carrying the arguments of the latest mouse or key input.
    ''' </summary>
    Public Event ValueChanged As VSliderEventHandler
    Private licenseObject As System.ComponentModel.License
    Private textFont As Drawing.Font
    ''' <summary>
    ''' Tooltip text position in client pixels. The mouse handlers place it 10 pixels right of the
    ''' pointer and 23 below it, or 15 above it when the pointer is within 30 pixels of the bottom
    ''' edge. Key input doesn't move it, so a key tooltip appears where the last mouse tooltip was.
    ''' </summary>
    Private tooltipX, tooltipY As Single
    Private textBrush As Brush
    ''' <summary>
    ''' Bar geometry written by DrawSlider at the start of each paint and read by the drawing
    ''' helpers and the mouse handlers. valueRange is also refreshed when Max or Min changes, so a
    ''' click before the next paint already uses the new range.
    ''' </summary>
    Private valueRange, valueSpan, barLeft, barWidth, barHeight As Single
    ''' <summary>
    ''' dragging is true from MouseDown until MouseUp, for any button. keyPressed is true from a
    ''' KeyDown of the increment or decrement key until the next KeyUp of any key. Either flag shows
    ''' the tooltip, and dragging also switches the cursor's shading and LED colour.
    ''' </summary>
    Private dragging As Boolean = False
    Private keyPressed As Boolean = False
    ''' <summary>
    ''' Arguments of the most recent mouse or key input. They are kept so that ValueChanged, which
    ''' is raised later from the Values handler, reports which input caused the change.
    ''' </summary>
    Private lastEventArgs As ControlEventArgs
    Private m_BackgroundTransparent As Boolean
    ''' <summary>
    ''' Stored as a Byte but read and written through the LocalLanguage enum, whose underlying type
    ''' is also Byte.
    ''' </summary>
    Private m_Language As Byte
#End Region

#Region " Properties "

    <Category("Design"), Browsable(True), VSlider.Description("BackgroundTransparent")> _
    Public Property BackgroundTransparent() As Boolean
        Get
            Return m_BackgroundTransparent
        End Get
        Set(ByVal Value As Boolean)
            ' Only the repaint happens here. DrawSlider reads the flag at the end of each paint to
            ' choose between a shaped Region and the full rectangle.
            m_BackgroundTransparent = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The positional arguments are interpreted by the VSliderAppearance constructor. Because the
    ''' field is WithEvents, assigning another instance through the Appearance property detaches
    ''' AppearancePropertyChanged from the old object and attaches it to the new one.
    ''' </summary>
    Private WithEvents m_Appearance As DraleVik.VSliderAppearance = New DraleVik.VSliderAppearance(10, 10, _
        VSliderAppearance.EndRound.Nessuno, Color.Gray, Color.Red, True, False, 20, Color.Yellow, 33.0F, Color.Blue, _
        Color.Red, 33.0F, Color.Black, True, 15, Color.Black, Color.Black, Color.Black, 1, 10, Color.Lime, Color.Gray, _
        20.0F, Nothing, Varie.SliderCursors.Rectangular, 20.0F, Color.Green)
    ''' <summary>
    ''' DesignerSerializationVisibility.Content makes the designer write out the sub-object's own
    ''' properties instead of replacing the object, so the instance created with the field is kept
    ''' and its properties are set in generated code.
    ''' </summary>
    <RefreshProperties(RefreshProperties.Repaint), Browsable(True), Category("Appearance"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Bindable(False), VSlider.Description("Appearance")> _
    Public Property Appearance() As DraleVik.VSliderAppearance
        Get
            Return Me.m_Appearance
        End Get
        Set(ByVal Value As DraleVik.VSliderAppearance)
            Me.m_Appearance = Value
            ' The call is made after the assignment, so it runs on the new instance while that
            ' instance is already bound to AppearancePropertyChanged. Any change event it raises
            ' therefore reaches this control.
            Me.m_Appearance.VSliderBackgroundScale_VSliderBackgroundScalePropertyChanged()
        End Set
    End Property

    ''' <summary>
    ''' Every appearance change, whatever its property name, triggers a full repaint, and DrawSlider
    ''' then recomputes the geometry from the new values.
    ''' </summary>
    Private Sub AppearancePropertyChanged(ByVal s As String) Handles m_Appearance.VSliderAppearancePropertyChanged
        Me.Invalidate()
    End Sub

    Private WithEvents m_KeyInput As DraleVik.VSliderKeyInput = New DraleVik.VSliderKeyInput(1.0F, _
        VSliderKeyInput.Keys.PageDown, VSliderKeyInput.Keys.PageUp, False)
    <Category("Behavior"), VSlider.Description("TankKeyInput"), Bindable(False), RefreshProperties(RefreshProperties.Repaint), Browsable(True) _
        , DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property KeyInput() As DraleVik.VSliderKeyInput
        Get
            Return Me.m_KeyInput
        End Get
        Set(ByVal Value As DraleVik.VSliderKeyInput)
            ' No repaint happens here. The WithEvents field rebinds m_KeyInput_PropertyChanged to
            ' the new instance, and VSlider_KeyDown reads the new settings on the next key press.
            Me.m_KeyInput = Value
        End Set
    End Property

    Private Sub m_KeyInput_PropertyChanged(ByVal s As String) Handles m_KeyInput.KeyInputPropertyChanged
        Me.Invalidate()
    End Sub

    Private WithEvents m_VSliderValues As DraleVik.VSliderValues = New DraleVik.VSliderValues(100.0F, 0.0F, True, 0.0F)
    <Category("Design"), VSlider.Description("TankValues"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content) _
        , Browsable(True)> _
    Public Property Values() As DraleVik.VSliderValues
        Get
            Return Me.m_VSliderValues
        End Get
        Set(ByVal Value As DraleVik.VSliderValues)
            ' WithEvents binds the new instance to VSliderValuesPropertyChanged, but valueRange
            ' and ValueInString are not recomputed here. valueRange is refreshed by the next
            ' DrawSlider, and ValueInString only when the new object reports a "Value" change or
            ' the scale settings change.
            Me.m_VSliderValues = Value
        End Set
    End Property

    ''' <summary>
    ''' Dispatches on the property name sent by the Values object. "Max" or "Min" refresh the cached
    ''' valueRange, "Value" rebuilds the display text and raises ValueChanged, and every name ends
    ''' with a repaint.
    ''' </summary>
    Private Sub VSliderValuesPropertyChanged(ByVal e As String) Handles m_VSliderValues.VSliderValuesPropertyChanged
        If e = "Max" Or e = "Min" Then
            valueRange = Me.Values.Max - Me.Values.Min
        ElseIf e = "Value" Then
            ' ValueInString is the text shown by the tooltip and by the Circolare cursor. It is
            ' formatted with the scale's unit and format, so it matches the scale labels.
            Me.Values.ValueInString = Varie.FormatOutput(Me.Values.Value, ScaleProperties.Unit, _
                            ScaleProperties.Format)
            ' lastEventArgs is still Nothing when Value is set from code before any mouse or key
            ' input, so a (0, MouseButtons.None) instance is created and ValueChanged handlers
            ' never receive Nothing. After the first input, later programmatic changes report the
            ' arguments of that last input.
            If IsNothing(lastEventArgs) Then
                lastEventArgs = New ControlEventArgs(0, MouseButtons.None)
            End If
            RaiseEvent ValueChanged(Me, lastEventArgs)
        End If
        Me.Invalidate()
    End Sub

    Private WithEvents m_VSliderScaleMeasurement As DraleVik.VSliderScaleMeasurement = _
        New DraleVik.VSliderScaleMeasurement("Default", 7, VSliderScaleMeasurement.ScalePositions.Both, "")
    <Category("Design"), VSlider.Description("ScaleProperties"), Bindable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Content) _
        , Browsable(True)> _
    Public Property ScaleProperties() As DraleVik.VSliderScaleMeasurement
        Get
            Return Me.m_VSliderScaleMeasurement
        End Get
        Set(ByVal Value As DraleVik.VSliderScaleMeasurement)
            ' The new instance is rebound to ScaleMeasurementPropertyChanged through WithEvents,
            ' but the value text keeps its old unit and format until that instance raises a change
            ' or Value changes.
            Me.m_VSliderScaleMeasurement = Value
        End Set
    End Property

    Private Sub ScaleMeasurementPropertyChanged(ByVal e As String) _
    Handles m_VSliderScaleMeasurement.VSliderScaleMeasurementPropertyChanged
        ' Unit and format feed FormatOutput, so any scale change, including position or offset,
        ' rebuilds the value text before the repaint. This keeps the tooltip and cursor text
        ' consistent with the labels.
        Me.Values.ValueInString = Varie.FormatOutput(Me.Values.Value, ScaleProperties.Unit, ScaleProperties.Format)
        Me.Invalidate()
    End Sub

    '*********************************************PROREIT PER LA LINGUA*****************************************************
    Public Enum LocalLanguage As Byte
        ''' <summary>
        ''' These numbers are the ones tested against Varie.Lingua in DrawCursor and
        ''' DescriptionAttribute: 1 selects the Italian resources, 2 the Chinese ones, and any other
        ''' value, including 0, the English ones.
        ''' </summary>
        English = 0
        Italian = 1
        Chinese = 2
        ''' <summary>
        ''' English_US is an alias with the same value 0, so choosing it behaves exactly like
        ''' English, and the designer may show either name for 0.
        ''' </summary>
        English_US = English
    End Enum

    ''' <summary>
    ''' RefreshProperties.All makes the property grid re-query every property after Language
    ''' changes, so the descriptions are read again in the newly selected language.
    ''' </summary>
    <Category("Design"), VSlider.Description("Language"), RefreshProperties(RefreshProperties.All), MergableProperty(True), Browsable(True), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property Language() As LocalLanguage
        Get
            Return m_Language
        End Get
        Set(ByVal Value As LocalLanguage)
            m_Language = Value
            ' The setter writes both the instance field and Varie.Lingua. The resource lookups in
            ' DrawCursor and DescriptionAttribute read Varie.Lingua, not this field, so they
            ' follow whatever was last written there.
            Varie.Lingua = Value
        End Set
    End Property
    '******************************************FINE PROREIT PER LA LINGUA***************************************************

#End Region

#Region " Private "

#Region " OnPaint "

    ''' <summary>
    ''' Painting is skipped entirely while Varie.cl equals -1. MyBase.OnPaint is not called, so
    ''' handlers attached to the Paint event are not raised by this override.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Varie.cl <> -1 Then
            ' Anti-aliasing smooths the arcs of rounded bar ends and the edges of the gradients,
            ' ticks and text drawn afterwards.
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            DrawSlider(e.Graphics)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Public, so callers can reset the control; the constructor calls it after
    ''' InitializeComponent. Calling it later also resets Language, and with it Varie.Lingua, to
    ''' English, and it replaces the Font and the transparency setting.
    ''' </summary>
    Public Sub LoadDefaults()
        With Me
            .Language = LocalLanguage.English
            ' A pixel-unit font keeps the scale label size independent of the display DPI.
            ' DrawLeftScale, DrawRightScale and the region builders take their label font from
            ' Me.Font.
            .Font = New Drawing.Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Pixel)
            .Enabled = True
            .BackgroundTransparent = False
            ' Values.Min is a number converted implicitly to text here. Until the first "Value"
            ' change, the display text is that plain number, without the unit or format that
            ' FormatOutput would apply.
            .Values.ValueInString = Values.Min

        End With
    End Sub

    ''' <summary>
    ''' Recomputes the shared geometry, then draws in layers: inactive bar, active fill over it,
    ''' optional background band, scales, cursor over the bar, and tooltip over everything. The
    ''' window Region comes last because it needs the geometry set at the start.
    ''' </summary>
    Private Sub DrawSlider(ByRef e As Graphics)
        ' Centres the bar horizontally and leaves OffsetFromExtremes pixels above and below it.
        ' Example: Width 60 and BarWidth 10 give barLeft 25, and Height 211 with
        ' OffsetFromExtremes 10 gives barHeight 191, so the bar runs from y 10 to y 201.
        Me.barLeft = (Me.Width - Me.Appearance.BarWidth) / 2
        Me.barWidth = Me.Appearance.BarWidth
        Me.barHeight = Me.Height - (2 * Me.Appearance.OffsetFromExtremes)
        ' Recomputed on every paint, so a Values object replaced through the Values property gets
        ' a correct range here even though no "Max" or "Min" event was handled for it.
        Me.valueRange = Me.Values.Max - Me.Values.Min


        Me.DrawInactiveBar(e)
        Me.DrawActiveBar(e)


        ' The band sits beside the bar rather than under it, so drawing it after the bars doesn't
        ' hide them. Its position depends on ScalePosition even when the tick scales are switched
        ' off.
        If Me.Appearance.BackgroundProperties.BackgroundScale = True Then
            Me.DrawBackgroundScale(e)
        End If

        ' Ticks and labels are drawn only when the Divisions flag is on. ScalePosition then picks
        ' the left side, the right side or both.
        If Me.Appearance.Divisions.Divisions Then
            If Me.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Both Then
                Me.DrawLeftScale(e)
                Me.DrawRightScale(e)
            ElseIf Me.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Left Then
                Me.DrawLeftScale(e)
            ElseIf Me.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Right Then
                Me.DrawRightScale(e)
            End If
        End If

        ' Drawn after the bars and scales so the cursor covers the bar fill and any tick beneath
        ' it.
        Me.DrawCursor(e)

        ' The tooltip appears only when Values.Tooltip is on and DrawTooltip also finds a drag or
        ' a key press in progress.
        If Me.Values.Tooltip = True Then
            DrawTooltip(e)
        End If

        ' The shaped Region is used only with BackgroundTransparent on and OffsetFromBar greater
        ' than 0. In every other case the Region is reset to the full client rectangle, which also
        ' undoes an earlier shaped Region.
        If Me.BackgroundTransparent = True And Me.ScaleProperties.OffsetFromBar > 0 Then
            SetTransparentRegion(e)
        Else
            Dim full As New Region(New Rectangle(0, 0, Me.Width, Me.Height))
            ' Region.Equals with the paint Graphics compares the two shapes, so the Region is
            ' assigned only when it changed. Assigning a Region reshapes the window, and doing so
            ' on every paint would reapply it even when nothing moved.
            If IsNothing(Me.Region) OrElse Not Me.Region.Equals(full, e) Then Me.Region = full
        End If

    End Sub

    ''' <summary>
    ''' Draws the whole bar from top to bottom in InactiveBarColor, in one of four outlines chosen
    ''' by EndsRound. With Style3D the fill is a horizontal gradient from a much lighter tint on the
    ''' left to the colour itself on the right. An EndsRound value outside the four cases draws
    ''' nothing.
    ''' </summary>
    Private Sub DrawInactiveBar(ByVal e As Graphics)

        ' Any exception in the drawing jumps to err_, and the bar is skipped for this paint. For
        ' example, a Height of at most 2 × OffsetFromExtremes gives a barHeight of 0 or less, and
        ' building a LinearGradientBrush on a rectangle with no height throws.
        On Error GoTo err_

        If Me.Appearance.Style3D = True Then

            If Me.Appearance.EndsRound = VSliderAppearance.EndRound.Nessuno Then

                Dim qqq As GraphicsPath = New GraphicsPath()
                qqq.StartFigure()
                ' Rectangle takes Integer arguments, so the Single geometry is rounded here with
                ' banker's rounding: a barLeft of 25.5 becomes 26, and 24.5 becomes 24.
                qqq.AddRectangle(New Rectangle(barLeft, Me.Appearance.OffsetFromExtremes, barWidth, barHeight))
                qqq.CloseFigure()
                ' The gradient rectangle is 2 pixels wider than the bar on each side, so the pure
                ' start and end colours fall just outside the bar and its visible edges show
                ' intermediate shades.
                Dim eg As New LinearGradientBrush(New Rectangle(barLeft - 2, Me.Appearance.OffsetFromExtremes, _
                barWidth + 4, barHeight), ControlPaint.Light(Me.Appearance.InactiveBarColor, 1.9!), _
                Me.Appearance.InactiveBarColor, LinearGradientMode.Horizontal)

                e.FillPath(eg, qqq)
                qqq.Dispose()
                eg.Dispose()

            ElseIf Me.Appearance.EndsRound = VSliderAppearance.EndRound.UnSemicerchio Then

                Dim qqq As GraphicsPath = New GraphicsPath()
                qqq.StartFigure()

                qqq.AddLine(barLeft, Me.Appearance.OffsetFromExtremes, barLeft, Me.Height - Me.Appearance.OffsetFromExtremes)
                ' The arc's ellipse is barWidth wide and 2 × OffsetFromExtremes tall, with its top
                ' at barHeight, so its centre sits at Height − OffsetFromExtremes, on the bar's
                ' bottom edge. Starting at 180° and sweeping −180° passes through 270°, which
                ' traces the ellipse's upper half from the left edge to the right edge.
                qqq.AddArc(New Rectangle(barLeft, barHeight, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 180.0F, -180.0F)
                qqq.AddLine(barLeft + barWidth, Me.Height - Me.Appearance.OffsetFromExtremes, _
                 barLeft + barWidth, Me.Appearance.OffsetFromExtremes)
                qqq.AddLine(barLeft + barWidth, Me.Appearance.OffsetFromExtremes, barLeft, Me.Appearance.OffsetFromExtremes)


                qqq.CloseFigure()
                Dim eg As New LinearGradientBrush(New Rectangle(barLeft - 2, Me.Appearance.OffsetFromExtremes, _
                barWidth + 4, barHeight), ControlPaint.Light(Me.Appearance.InactiveBarColor, 1.9!), _
                Me.Appearance.InactiveBarColor, LinearGradientMode.Horizontal)

                e.FillPath(eg, qqq)
                qqq.Dispose()
                eg.Dispose()

            ElseIf Me.Appearance.EndsRound = VSliderAppearance.EndRound.UnSemicerchio1 Then

                Dim qqq As GraphicsPath = New GraphicsPath()
                qqq.StartFigure()

                qqq.AddLine(barLeft, Me.Appearance.OffsetFromExtremes, barLeft, Me.Height - Me.Appearance.OffsetFromExtremes)
                qqq.AddLine(barLeft, Me.Height - Me.Appearance.OffsetFromExtremes, barLeft + barWidth, _
                Me.Height - Me.Appearance.OffsetFromExtremes)
                qqq.AddLine(barLeft + barWidth, Me.Height - Me.Appearance.OffsetFromExtremes, barLeft + barWidth, _
                Me.Appearance.OffsetFromExtremes)
                ' Here the ellipse's top is at y 0, so its centre sits at y OffsetFromExtremes, on
                ' the bar's top edge. Sweeping −180° from 0° traces the upper half from right to
                ' left, inside the margin above the bar, and CloseFigure joins it back to the
                ' start of the left edge.
                qqq.AddArc(New Rectangle(barLeft, 0, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 0.0F, -180.0F)

                qqq.CloseFigure()
                Dim eg As New LinearGradientBrush(New Rectangle(barLeft - 2, Me.Appearance.OffsetFromExtremes, _
                barWidth + 4, barHeight), ControlPaint.Light(Me.Appearance.InactiveBarColor, 1.9!), _
                Me.Appearance.InactiveBarColor, LinearGradientMode.Horizontal)

                e.FillPath(eg, qqq)
                qqq.Dispose()
                eg.Dispose()

            ElseIf Me.Appearance.EndsRound = VSliderAppearance.EndRound.UnRettangolo Then

                ' UnRettangolo combines both ends: the bottom arc of UnSemicerchio and the top arc
                ' of UnSemicerchio1 in one figure.
                Dim qqq As GraphicsPath = New GraphicsPath()
                qqq.StartFigure()
                qqq.AddLine(barLeft, Me.Appearance.OffsetFromExtremes, barLeft, Me.Height - Me.Appearance.OffsetFromExtremes)
                qqq.AddArc(New Rectangle(barLeft, barHeight, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 180.0F, -180.0F)
                qqq.AddLine(barLeft + barWidth, Me.Height - Me.Appearance.OffsetFromExtremes, _
                barLeft + barWidth, Me.Appearance.OffsetFromExtremes)
                qqq.AddArc(New Rectangle(barLeft, 0, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 0.0F, -180.0F)
                qqq.CloseFigure()
                Dim eg As New LinearGradientBrush(New Rectangle(barLeft - 2, Me.Appearance.OffsetFromExtremes, _
                barWidth + 4, barHeight), ControlPaint.Light(Me.Appearance.InactiveBarColor, 1.9!), _
                Me.Appearance.InactiveBarColor, LinearGradientMode.Horizontal)

                e.FillPath(eg, qqq)
                qqq.Dispose()
                eg.Dispose()

            End If

        Else

            ' Without Style3D the same four outlines are filled with solid InactiveBarColor; the
            ' Nessuno case fills the rectangle directly without building a path.
            If Me.Appearance.EndsRound = VSliderAppearance.EndRound.Nessuno Then
                Dim b As New SolidBrush(Me.Appearance.InactiveBarColor)
                e.FillRectangle(b, New Rectangle(barLeft, Me.Appearance.OffsetFromExtremes, barWidth, barHeight))
                b.Dispose()
            ElseIf Me.Appearance.EndsRound = VSliderAppearance.EndRound.UnSemicerchio Then
                Dim qqq As GraphicsPath = New GraphicsPath()
                qqq.StartFigure()

                qqq.AddLine(barLeft, Me.Appearance.OffsetFromExtremes, barLeft, Me.Height - Me.Appearance.OffsetFromExtremes)
                qqq.AddArc(New Rectangle(barLeft, barHeight, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 180.0F, -180.0F)
                qqq.AddLine(barLeft + barWidth, Me.Height - Me.Appearance.OffsetFromExtremes, _
                 barLeft + barWidth, Me.Appearance.OffsetFromExtremes)
                qqq.AddLine(barLeft + barWidth, Me.Appearance.OffsetFromExtremes, barLeft, Me.Appearance.OffsetFromExtremes)


                qqq.CloseFigure()
                Dim B2 As New SolidBrush(Me.Appearance.InactiveBarColor)
                e.FillPath(B2, qqq)
                qqq.Dispose()
                B2.Dispose()
            ElseIf Me.Appearance.EndsRound = VSliderAppearance.EndRound.UnSemicerchio1 Then
                Dim qqq As GraphicsPath = New GraphicsPath()
                qqq.StartFigure()
                qqq.AddLine(barLeft, Me.Appearance.OffsetFromExtremes, barLeft, Me.Height - Me.Appearance.OffsetFromExtremes)
                qqq.AddLine(barLeft, Me.Height - Me.Appearance.OffsetFromExtremes, barLeft + barWidth, _
                Me.Height - Me.Appearance.OffsetFromExtremes)
                qqq.AddLine(barLeft + barWidth, Me.Height - Me.Appearance.OffsetFromExtremes, barLeft + barWidth, _
                Me.Appearance.OffsetFromExtremes)
                qqq.AddArc(New Rectangle(barLeft, 0, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 0.0F, -180.0F)

                qqq.CloseFigure()
                Dim B2 As New SolidBrush(Me.Appearance.InactiveBarColor)
                e.FillPath(B2, qqq)
                qqq.Dispose()
                B2.Dispose()
            ElseIf Me.Appearance.EndsRound = VSliderAppearance.EndRound.UnRettangolo Then
                Dim qqq As GraphicsPath = New GraphicsPath()
                qqq.StartFigure()
                qqq.AddLine(barLeft, Me.Appearance.OffsetFromExtremes, barLeft, Me.Height - Me.Appearance.OffsetFromExtremes)
                qqq.AddArc(New Rectangle(barLeft, barHeight, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 180.0F, -180.0F)
                qqq.AddLine(barLeft + barWidth, Me.Height - Me.Appearance.OffsetFromExtremes, _
                barLeft + barWidth, Me.Appearance.OffsetFromExtremes)
                qqq.AddArc(New Rectangle(barLeft, 0, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 0.0F, -180.0F)
                qqq.CloseFigure()
                Dim B4 As New SolidBrush(Me.Appearance.InactiveBarColor)
                e.FillPath(B4, qqq)
                qqq.Dispose()
                B4.Dispose()
            End If
        End If
err_:
    End Sub

    ''' <summary>
    ''' Paints the part of the bar from the bottom up to the current value, over the inactive bar,
    ''' and reuses the inactive bar's outlines for its lower end. With Style3D the gradient runs
    ''' from the lightened InactiveBarColor to ActiveBarColor.
    ''' </summary>
    Private Sub DrawActiveBar(ByVal e As Graphics)

        On Error GoTo err_
        Dim ff1, xx As Single
        ff1 = Me.barHeight
        ' xx is the unfilled height measured down from the bar top. Example: barHeight 191, Min 0,
        ' Max 100 and Value 25 give xx = 191 × 75 / 100 = 143.25, so the fill starts at y 10 +
        ' 143.25 and is 47.75 tall; these round to 153 and 48 when the Integer Rectangle is built.
        xx = ff1 * ((Me.Values.Max - Me.Values.Value) / (Me.Values.Max - Me.Values.Min))

        ' When Value equals Max the fill height is 0. In the Style3D branches the gradient brush
        ' then throws and err_ is reached, and in the solid branches nothing visible is drawn, so
        ' both cases leave the bar unfilled.
        If Me.Appearance.Style3D = True Then

            If Me.Appearance.EndsRound = VSliderAppearance.EndRound.Nessuno Then

                Dim qqq As GraphicsPath = New GraphicsPath()
                qqq.StartFigure()
                qqq.AddRectangle(New Rectangle(barLeft, xx + Me.Appearance.OffsetFromExtremes, barWidth, ff1 - xx))
                qqq.CloseFigure()
                Dim B3 As New LinearGradientBrush(New Rectangle(barLeft - 2, xx + _
                Me.Appearance.OffsetFromExtremes, barWidth + 4, ff1 - xx), ControlPaint.Light(Me.Appearance.InactiveBarColor, _
                1.9!), Me.Appearance.ActiveBarColor, LinearGradientMode.Horizontal)

                e.FillPath(B3, qqq)
                qqq.Dispose()
                B3.Dispose()

            ElseIf Me.Appearance.EndsRound = VSliderAppearance.EndRound.UnSemicerchio Then

                Dim qqq As GraphicsPath = New GraphicsPath()
                qqq.StartFigure()
                qqq.AddLine(barLeft, xx + Me.Appearance.OffsetFromExtremes, barLeft, _
                    Me.Height - Me.Appearance.OffsetFromExtremes)
                ' Same bottom ellipse as in DrawInactiveBar, since ff1 equals barHeight, so the
                ' lower end of the fill matches the lower end of the inactive bar.
                qqq.AddArc(New Rectangle(barLeft, ff1, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 180.0F, -180.0F)
                qqq.AddLine(barLeft + barWidth, Me.Height - Me.Appearance.OffsetFromExtremes, _
                 barLeft + barWidth, xx + Me.Appearance.OffsetFromExtremes)
                qqq.AddLine(barLeft + barWidth, xx + Me.Appearance.OffsetFromExtremes, _
               barLeft, xx + Me.Appearance.OffsetFromExtremes)
                qqq.CloseFigure()

                Dim B3 As New LinearGradientBrush(New Rectangle(barLeft - 2, xx + _
                Me.Appearance.OffsetFromExtremes, barWidth + 4, ff1 - xx), ControlPaint.Light(Me.Appearance.InactiveBarColor, _
                1.9!), Me.Appearance.ActiveBarColor, LinearGradientMode.Horizontal)

                e.FillPath(B3, qqq)
                qqq.Dispose()
                B3.Dispose()

            ElseIf Me.Appearance.EndsRound = VSliderAppearance.EndRound.UnSemicerchio1 Then

                ' The UnSemicerchio1 rounding belongs to the top of the bar, so the fill itself is
                ' drawn as a plain rectangle.
                Dim qqq As GraphicsPath = New GraphicsPath()
                qqq.StartFigure()
                qqq.AddRectangle(New Rectangle(barLeft, xx + Me.Appearance.OffsetFromExtremes, _
                barWidth, ff1 - xx))
                qqq.CloseFigure()

                Dim B3 As New LinearGradientBrush(New Rectangle(barLeft - 2, xx + _
                Me.Appearance.OffsetFromExtremes, barWidth + 4, ff1 - xx), ControlPaint.Light(Me.Appearance.InactiveBarColor, _
                1.9!), Me.Appearance.ActiveBarColor, LinearGradientMode.Horizontal)

                e.FillPath(B3, qqq)
                qqq.Dispose()
                B3.Dispose()

            ElseIf Me.Appearance.EndsRound = VSliderAppearance.EndRound.UnRettangolo Then
                ' UnRettangolo uses the same path as UnSemicerchio here: only the bottom end of
                ' the fill is shaped, because the top of the fill follows the value.
                Dim qqq As GraphicsPath = New GraphicsPath()
                qqq.StartFigure()
                qqq.AddLine(barLeft, xx + Me.Appearance.OffsetFromExtremes, barLeft, _
                    Me.Height - Me.Appearance.OffsetFromExtremes)
                qqq.AddArc(New Rectangle(barLeft, ff1, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 180.0F, -180.0F)
                qqq.AddLine(barLeft + barWidth, Me.Height - Me.Appearance.OffsetFromExtremes, _
                 barLeft + barWidth, xx + Me.Appearance.OffsetFromExtremes)
                qqq.AddLine(barLeft + barWidth, xx + Me.Appearance.OffsetFromExtremes, _
               barLeft, xx + Me.Appearance.OffsetFromExtremes)
                qqq.CloseFigure()

                Dim B3 As New LinearGradientBrush(New Rectangle(barLeft - 2, xx + _
                Me.Appearance.OffsetFromExtremes, barWidth + 4, ff1 - xx), ControlPaint.Light(Me.Appearance.InactiveBarColor, _
                1.9!), Me.Appearance.ActiveBarColor, LinearGradientMode.Horizontal)

                e.FillPath(B3, qqq)
                qqq.Dispose()
                B3.Dispose()
            End If

        Else

            If Me.Appearance.EndsRound = VSliderAppearance.EndRound.Nessuno Then
                Dim B3 As New SolidBrush(Me.Appearance.ActiveBarColor)
                e.FillRectangle(B3, New Rectangle(barLeft, xx + Me.Appearance.OffsetFromExtremes, _
                barWidth, ff1 - xx))
                B3.Dispose()
            ElseIf Me.Appearance.EndsRound = VSliderAppearance.EndRound.UnSemicerchio Then
                Dim qqq As GraphicsPath = New GraphicsPath()
                qqq.StartFigure()
                qqq.AddLine(barLeft, xx + Me.Appearance.OffsetFromExtremes, barLeft, _
                Me.Height - Me.Appearance.OffsetFromExtremes)
                qqq.AddArc(New Rectangle(barLeft, ff1, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 180.0F, -180.0F)
                qqq.AddLine(barLeft + barWidth, Me.Height - Me.Appearance.OffsetFromExtremes, _
                barLeft + barWidth, xx + Me.Appearance.OffsetFromExtremes)
                qqq.AddLine(barLeft + barWidth, xx + Me.Appearance.OffsetFromExtremes, barLeft, xx + _
                Me.Appearance.OffsetFromExtremes)
                qqq.CloseFigure()
                Dim B5 As New SolidBrush(Me.Appearance.ActiveBarColor)
                e.FillPath(B5, qqq)
                qqq.Dispose()
                B5.Dispose()
            ElseIf Me.Appearance.EndsRound = VSliderAppearance.EndRound.UnSemicerchio1 Then
                Dim B5 As New SolidBrush(Me.Appearance.ActiveBarColor)
                e.FillRectangle(B5, New Rectangle(barLeft, xx + Me.Appearance.OffsetFromExtremes, barWidth, ff1 - xx))
                B5.Dispose()
            ElseIf Me.Appearance.EndsRound = VSliderAppearance.EndRound.UnRettangolo Then
                Dim ytp As GraphicsPath = New GraphicsPath()
                ytp.StartFigure()
                ytp.AddLine(barLeft, xx + Me.Appearance.OffsetFromExtremes, barLeft, Me.Height - Me.Appearance.OffsetFromExtremes)
                ytp.AddArc(New Rectangle(barLeft, ff1, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 180.0F, -180.0F)
                ytp.AddLine(barLeft + barWidth, Me.Height - Me.Appearance.OffsetFromExtremes, barLeft + _
                barWidth, xx + Me.Appearance.OffsetFromExtremes)
                ytp.AddLine(barLeft + barWidth, xx + Me.Appearance.OffsetFromExtremes, barLeft, xx + Me.Appearance.OffsetFromExtremes)
                ytp.CloseFigure()
                Dim B5 As New SolidBrush(Me.Appearance.ActiveBarColor)
                e.FillPath(B5, ytp)
                ytp.Dispose()
                B5.Dispose()
            End If
        End If

err_:
    End Sub

    ''' <summary>
    ''' Draws ValueInString as 10-pixel black text at tooltipX and tooltipY while a drag or key
    ''' press is active. After MouseUp or KeyUp, the next paint omits it, which is what hides the
    ''' tooltip.
    ''' </summary>
    Private Sub DrawTooltip(ByVal e As Graphics)

        If dragging = True Or keyPressed = True Then
            Dim B3 As New SolidBrush(Color.Black)
            Dim cp As New Drawing.Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Pixel)
            e.DrawString(Me.Values.ValueInString, cp, B3, tooltipX, tooltipY)
            B3.Dispose()
            cp.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Draws a vertical base line OffsetFromBar pixels left of the bar, three sizes of tick
    ''' extending to its left, and a value label beside each major tick. Minor ticks are drawn first
    ''' and the medium and major ones over them, so where positions coincide the longest tick and
    ''' its colour stay visible.
    ''' </summary>
    Private Sub DrawLeftScale(ByVal e As Graphics)

        Dim majorStep, valueStep, mediumStep, minorStep As Single
        Dim font_ As System.Drawing.Font
        Dim X2, Y2 As Single
        Dim ll As Short

        ' These are Short locals. An OffsetFromBar outside the Short range throws on this
        ' conversion, and the tick loops below need 8 × NumberOfDivisions to fit in a Short, which
        ' allows up to 4095 divisions.
        ll = Me.ScaleProperties.OffsetFromBar
        ' Example: barHeight 191 and 10 divisions give majorStep 19.1, minorStep 2.3875 and
        ' mediumStep 9.55. The loops then draw 81 minor, 21 medium and 11 major ticks, with the
        ' first and last of each on the bar's top and bottom edges.
        majorStep = barHeight / Me.Appearance.Divisions.NumberOfDivisions
        Dim B As New Drawing.Pen(Me.Appearance.Divisions.ArcBaseColor, 1)
        e.DrawLine(B, barLeft - ll, Me.Appearance.OffsetFromExtremes, barLeft - ll, Me.Height - Me.Appearance.OffsetFromExtremes)
        B.Dispose()
        Dim B1 As New Drawing.Pen(Me.Appearance.Divisions.MinorColor, Me.Appearance.Divisions.DivisionWidth)
        minorStep = majorStep / 8
        X2 = Me.Appearance.Divisions.DivisionLength / 4
        ' The loops start at 0 and include their upper bound, giving one tick more than the number
        ' of intervals, so both ends of the bar get a tick.
        For gg As Short = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
            e.DrawLine(B1, barLeft - ll - 1, Me.Appearance.OffsetFromExtremes + gg * minorStep, barLeft - ll - 1 - X2, Me.Appearance.OffsetFromExtremes + gg * minorStep)
        Next
        B1.Dispose()
        Dim B2 As New Drawing.Pen(Me.Appearance.Divisions.MediumColor, Me.Appearance.Divisions.DivisionWidth)
        mediumStep = majorStep / 2
        Y2 = Me.Appearance.Divisions.DivisionLength / 2
        For gg As Short = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
            e.DrawLine(B2, barLeft - ll - 1, Me.Appearance.OffsetFromExtremes + gg * mediumStep, barLeft - ll - 1 - Y2, Me.Appearance.OffsetFromExtremes + gg * mediumStep)
        Next
        B2.Dispose()
        Dim B3 As New Drawing.Pen(Me.Appearance.Divisions.MayorColor, Me.Appearance.Divisions.DivisionWidth)
        For gg As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            e.DrawLine(B3, barLeft - ll - 1, Me.Appearance.OffsetFromExtremes + gg * majorStep, barLeft - ll - 1 - Me.Appearance.Divisions.DivisionLength, Me.Appearance.OffsetFromExtremes + gg * majorStep)
        Next
        B3.Dispose()
        font_ = Me.Font
        Dim b4 As New SolidBrush(Me.ForeColor)
        ' Labels run from Max at the top down by valueStep to Min at the bottom, matching the
        ' inverted y axis of the bars and the mouse mapping. With Min 0, Max 100 and 10 divisions
        ' they read 100, 90, and so on down to 0.
        valueStep = (Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions
        For gg As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            Dim aa4 As String = Varie.FormatOutput(Me.Values.Max - gg * valueStep, _
                ScaleProperties.Unit, ScaleProperties.Format)
            Dim mt, kd As Single
            ' Right-aligns each label so its right edge is at barLeft − DivisionLength −
            ' OffsetFromBar − 3, which is 2 pixels beyond the major tick's end at barLeft −
            ' OffsetFromBar − 1 − DivisionLength. The vertical position subtracts half the
            ' measured text height, which centres the text on its tick.
            mt = barLeft - Me.Appearance.Divisions.DivisionLength - e.MeasureString(aa4, font_).Width - ll - 3
            kd = Me.Appearance.OffsetFromExtremes + gg * majorStep - e.MeasureString(aa4, font_).Height / 2
            e.DrawString(aa4, font_, b4, mt, kd)
        Next
        b4.Dispose()

    End Sub

    ''' <summary>
    ''' Mirror image of DrawLeftScale on the right of the bar: the base line sits OffsetFromBar
    ''' pixels past the bar's right edge, and the ticks extend rightwards from one pixel beyond it.
    ''' </summary>
    Private Sub DrawRightScale(ByVal e As Graphics)

        Dim majorStep, mediumStep, minorStep, valueStep As Single
        Dim font_ As System.Drawing.Font
        Dim X2, Y2 As Single
        Dim ll As Short

        ll = Me.ScaleProperties.OffsetFromBar
        majorStep = barHeight / Me.Appearance.Divisions.NumberOfDivisions
        Dim B As New Drawing.Pen(Me.Appearance.Divisions.ArcBaseColor, 1)
        e.DrawLine(B, barLeft + barWidth + ll, Me.Appearance.OffsetFromExtremes, barLeft + barWidth + ll, Me.Height - Me.Appearance.OffsetFromExtremes)
        B.Dispose()
        Dim B1 As New Drawing.Pen(Me.Appearance.Divisions.MinorColor, Me.Appearance.Divisions.DivisionWidth)
        minorStep = majorStep / 8
        X2 = Me.Appearance.Divisions.DivisionLength / 4
        For gg As Short = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
            e.DrawLine(B1, barLeft + barWidth + ll + 1, Me.Appearance.OffsetFromExtremes + gg * minorStep, barLeft + barWidth + ll + 1 + X2, Me.Appearance.OffsetFromExtremes + gg * minorStep)
        Next
        B1.Dispose()
        Dim B2 As New Drawing.Pen(Me.Appearance.Divisions.MediumColor, Me.Appearance.Divisions.DivisionWidth)
        mediumStep = majorStep / 2
        Y2 = Me.Appearance.Divisions.DivisionLength / 2
        For gg As Short = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
            e.DrawLine(B2, barLeft + barWidth + ll + 1, Me.Appearance.OffsetFromExtremes + gg * mediumStep, barLeft + barWidth + ll + 1 + Y2, Me.Appearance.OffsetFromExtremes + gg * mediumStep)
        Next
        B2.Dispose()
        Dim B3 As New Drawing.Pen(Me.Appearance.Divisions.MayorColor, Me.Appearance.Divisions.DivisionWidth)
        For gg As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            e.DrawLine(B3, barLeft + barWidth + ll + 1, Me.Appearance.OffsetFromExtremes + gg * majorStep, barLeft + barWidth + ll + 1 + Me.Appearance.Divisions.DivisionLength, Me.Appearance.OffsetFromExtremes + gg * majorStep)
        Next
        B3.Dispose()
        font_ = Me.Font
        Dim b4 As New SolidBrush(Me.ForeColor)
        Dim aaa3 As Single
        ' Labels are left-aligned at a fixed x, 2 pixels past the end of the major ticks at
        ' barLeft + barWidth + OffsetFromBar + 1 + DivisionLength, so unlike the left scale no
        ' text width has to be measured.
        aaa3 = barLeft + barWidth + Me.Appearance.Divisions.DivisionLength + ll + 3
        valueStep = (Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions
        For gg As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            Dim aa4 As String = Varie.FormatOutput(Me.Values.Max - gg * valueStep, _
                ScaleProperties.Unit, ScaleProperties.Format)
            Dim kd As Single
            kd = Me.Appearance.OffsetFromExtremes + gg * majorStep - e.MeasureString(aa4, font_).Height / 2

            e.DrawString(aa4, font_, b4, aaa3, kd)

        Next
        b4.Dispose()
    End Sub

    ''' <summary>
    ''' Paints a fixed coloured band beside the bar, independent of the current value. It is split
    ''' from top to bottom into EndColor, MiddleColor and StartColor segments sized by the two
    ''' percentages, and ScalePosition picks the side or both sides.
    ''' </summary>
    Private Sub DrawBackgroundScale(ByVal e As Graphics)
        Dim cf As Short
        ' The band's inner edge is placed 2 pixels toward the bar from the scale base line. On the
        ' left its right edge is at barLeft − OffsetFromBar + 2; on the right its left edge is at
        ' barLeft + barWidth + OffsetFromBar − 2.
        cf = ScaleProperties.OffsetFromBar

        If ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Left Then
            Dim h As Single = barHeight
            Dim a1, a2, a3 As Single
            a1 = h * (Me.Appearance.BackgroundProperties.EndColorPercent / 100)
            a2 = h * (Me.Appearance.BackgroundProperties.MiddleColorPercent / 100)
            ' The StartColor segment takes the remainder plus 4 pixels. Example: barHeight 191,
            ' EndColorPercent 20 and MiddleColorPercent 30 give a1 38.2, a2 57.3 and a3 99.5. With
            ' the −2, −1, +1 and +3 adjustments, neighbouring segments overlap by about a pixel
            ' and the band runs from OffsetFromExtremes − 2 to 3 pixels below the bar bottom.
            a3 = h - a1 - a2 + 4
            Dim pznx As New SolidBrush(Me.Appearance.BackgroundProperties.EndColor)
            e.FillRectangle(pznx, New Rectangle(barLeft - (cf - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, Me.Appearance.OffsetFromExtremes - 2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, a1 + 3))
            pznx.Dispose()
            Dim pznx2 As New SolidBrush(Me.Appearance.BackgroundProperties.MiddleColor)
            e.FillRectangle(pznx2, New Rectangle(barLeft - (cf - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, Me.Appearance.OffsetFromExtremes + a1, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, a2 + 1))
            pznx2.Dispose()
            Dim pznx1 As New SolidBrush(Me.Appearance.BackgroundProperties.StartColor)
            e.FillRectangle(pznx1, New Rectangle(barLeft - (cf - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, Me.Appearance.OffsetFromExtremes - 1 + a1 + a2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, a3))
            pznx1.Dispose()
        ElseIf ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Right Then
            Dim h As Single = barHeight
            Dim a1, a2, a3 As Single
            a1 = h * (Me.Appearance.BackgroundProperties.EndColorPercent / 100)
            a2 = h * (Me.Appearance.BackgroundProperties.MiddleColorPercent / 100)
            a3 = h - a1 - a2 + 4
            Dim pznx As New SolidBrush(Me.Appearance.BackgroundProperties.EndColor)

            e.FillRectangle(pznx, New Rectangle(barLeft + barWidth + (cf - 2), Me.Appearance.OffsetFromExtremes - 2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, a1 + 3))
            pznx.Dispose()
            Dim pznx2 As New SolidBrush(Me.Appearance.BackgroundProperties.MiddleColor)

            e.FillRectangle(pznx2, New Rectangle(barLeft + barWidth + (cf - 2), Me.Appearance.OffsetFromExtremes + a1, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, a2 + 1))

            pznx2.Dispose()
            Dim pznx1 As New SolidBrush(Me.Appearance.BackgroundProperties.StartColor)

            e.FillRectangle(pznx1, New Rectangle(barLeft + barWidth + (cf - 2), Me.Appearance.OffsetFromExtremes - 1 + a1 + a2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, a3))
            pznx1.Dispose()
        ElseIf ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Both Then
            Dim h As Single = barHeight
            Dim a1, a2, a3 As Single
            a1 = h * (Me.Appearance.BackgroundProperties.EndColorPercent / 100)
            a2 = h * (Me.Appearance.BackgroundProperties.MiddleColorPercent / 100)
            a3 = h - a1 - a2 + 4
            Dim pznx As New SolidBrush(Me.Appearance.BackgroundProperties.EndColor)
            e.FillRectangle(pznx, New Rectangle(barLeft - (cf - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, Me.Appearance.OffsetFromExtremes - 2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, a1 + 3))
            e.FillRectangle(pznx, New Rectangle(barLeft + barWidth + (cf - 2), Me.Appearance.OffsetFromExtremes - 2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, a1 + 3))
            pznx.Dispose()
            Dim pznx2 As New SolidBrush(Me.Appearance.BackgroundProperties.MiddleColor)
            e.FillRectangle(pznx2, New Rectangle(barLeft - (cf - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, Me.Appearance.OffsetFromExtremes + a1, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, a2 + 1))
            e.FillRectangle(pznx2, New Rectangle(barLeft + barWidth + (cf - 2), Me.Appearance.OffsetFromExtremes + a1, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, a2 + 1))
            pznx2.Dispose()
            Dim pznx1 As New SolidBrush(Me.Appearance.BackgroundProperties.StartColor)
            e.FillRectangle(pznx1, New Rectangle(barLeft - (cf - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, Me.Appearance.OffsetFromExtremes - 1 + a1 + a2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, a3))
            e.FillRectangle(pznx1, New Rectangle(barLeft + barWidth + (cf - 2), Me.Appearance.OffsetFromExtremes - 1 + a1 + a2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, a3))
            pznx1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Draws the cursor centred on the value line in one of three styles chosen by CursorType, with
    ''' a different look while dragging. A CursorType outside the three cases draws nothing.
    ''' </summary>
    Private Sub DrawCursor(ByVal e As Graphics)
        Dim h1 As Single

        h1 = Me.barHeight
        Dim xx As Single

        ' Same mapping as the active bar plus the top margin: with the example geometry and Value
        ' 25, xx is 153.25. The cursor is centred at Width / 2, which is also the bar centre
        ' because barLeft is (Width − BarWidth) / 2.
        xx = ((Me.Values.Max - Me.Values.Value) * h1 / (Me.Values.Max - Me.Values.Min)) + Me.Appearance.OffsetFromExtremes

        ' The rectangular cursor has three layers: the body fill, a 1-pixel line in ActiveBarColor
        ' across the body at the value, and an inner rectangle inset 3 pixels on each side,
        ' coloured with the inactive or active LED colour depending on dragging.
        If Me.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Rectangular Then

            Dim BC As New Pen(Me.Appearance.ActiveBarColor, 1.0!)
            Dim F1, F2 As Single
            F1 = (Me.Width / 2) - (Me.Appearance.CursorProperties.CursorWidth / 2)
            F2 = (Me.Width / 2) + (Me.Appearance.CursorProperties.CursorWidth / 2)

            If Me.Appearance.Style3D = True Then

                ' With Style3D the body gradient runs from white to CursorColor along the forward
                ' diagonal when idle and along the backward diagonal during a drag, so the shading
                ' flips when the cursor is grabbed.
                If dragging = False Then
                    Dim xcxcx As New LinearGradientBrush(New RectangleF(((Me.Width - _
                            Me.Appearance.CursorProperties.CursorWidth) / 2), xx - _
                            (Me.Appearance.CursorProperties.CursorHeight / 2), Me.Appearance.CursorProperties.CursorWidth _
                            , Me.Appearance.CursorProperties.CursorHeight), Color.White, Me.Appearance.CursorProperties.CursorColor, LinearGradientMode.ForwardDiagonal)
                    e.FillRectangle(xcxcx, ((Me.Width - Me.Appearance.CursorProperties.CursorWidth) / 2), _
                                     xx - (Me.Appearance.CursorProperties.CursorHeight / 2), Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    xcxcx.Dispose()
                    e.DrawLine(BC, F1, xx, F2, xx)

                    Dim pjx As New SolidBrush(Me.Appearance.CursorProperties.InactiveLedColor)
                    ' The inset rectangle is drawn after the value line and covers its middle, so
                    ' only 3 pixels of the line stay visible at each side. With CursorWidth 20 the
                    ' line spans 20 pixels and the inset covers the middle 14.
                    e.FillRectangle(pjx, New RectangleF(((Me.Width - Me.Appearance.CursorProperties.CursorWidth) / 2) + 3, xx - (Me.Appearance.CursorProperties.CursorHeight / 2) + 3, Me.Appearance.CursorProperties.CursorWidth - 6, Me.Appearance.CursorProperties.CursorHeight - 6))
                    pjx.Dispose()
                ElseIf dragging = True Then
                    Dim xcxcx As New LinearGradientBrush(New RectangleF(((Me.Width - _
                            Me.Appearance.CursorProperties.CursorWidth) / 2), xx - _
                            (Me.Appearance.CursorProperties.CursorHeight / 2), Me.Appearance.CursorProperties.CursorWidth _
                            , Me.Appearance.CursorProperties.CursorHeight), Color.White, Me.Appearance.CursorProperties.CursorColor, LinearGradientMode.BackwardDiagonal)
                    e.FillRectangle(xcxcx, ((Me.Width - Me.Appearance.CursorProperties.CursorWidth) / 2), _
                                     xx - (Me.Appearance.CursorProperties.CursorHeight / 2), Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    xcxcx.Dispose()
                    e.DrawLine(BC, F1, xx, F2, xx)

                    Dim pjx As New SolidBrush(Me.Appearance.CursorProperties.ActiveLedColor)
                    e.FillRectangle(pjx, New RectangleF(((Me.Width - Me.Appearance.CursorProperties.CursorWidth) / 2) + 3, xx - (Me.Appearance.CursorProperties.CursorHeight / 2) + 3, Me.Appearance.CursorProperties.CursorWidth - 6, Me.Appearance.CursorProperties.CursorHeight - 6))
                    pjx.Dispose()
                End If

            ElseIf Me.Appearance.Style3D = False Then

                If dragging = False Then
                    Dim xcxcx As New SolidBrush(Me.Appearance.CursorProperties.CursorColor)
                    e.FillRectangle(xcxcx, New RectangleF((Me.Width - _
                            Me.Appearance.CursorProperties.CursorWidth) / 2, _
                                xx - (Me.Appearance.CursorProperties.CursorHeight / 2), Me.Appearance.CursorProperties.CursorWidth _
                           , Me.Appearance.CursorProperties.CursorHeight))
                    xcxcx.Dispose()
                    e.DrawLine(BC, F1, xx, F2, xx)

                    Dim pjx As New SolidBrush(Me.Appearance.CursorProperties.InactiveLedColor)
                    e.FillRectangle(pjx, New RectangleF(((Me.Width - Me.Appearance.CursorProperties.CursorWidth) / 2) + 3, xx - (Me.Appearance.CursorProperties.CursorHeight / 2) + 3, Me.Appearance.CursorProperties.CursorWidth - 6, Me.Appearance.CursorProperties.CursorHeight - 6))
                    pjx.Dispose()
                Else
                    Dim xcxcx As New SolidBrush(Me.Appearance.CursorProperties.CursorColor)
                    e.FillRectangle(xcxcx, New RectangleF((Me.Width - _
                            Me.Appearance.CursorProperties.CursorWidth) / 2, xx - _
                            (Me.Appearance.CursorProperties.CursorHeight / 2), Me.Appearance.CursorProperties.CursorWidth _
                           , Me.Appearance.CursorProperties.CursorHeight))
                    xcxcx.Dispose()
                    e.DrawLine(BC, F1, xx, F2, xx)

                    Dim pjx As New SolidBrush(Me.Appearance.CursorProperties.ActiveLedColor)
                    e.FillRectangle(pjx, New RectangleF(((Me.Width - Me.Appearance.CursorProperties.CursorWidth) / 2) + 3, xx - (Me.Appearance.CursorProperties.CursorHeight / 2) + 3, Me.Appearance.CursorProperties.CursorWidth - 6, Me.Appearance.CursorProperties.CursorHeight - 6))
                    pjx.Dispose()
                End If
            End If
            BC.Dispose()
        ElseIf Me.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Circolare Then

            ' The Circolare branch fills the same rectangle as the rectangular cursor and writes
            ' ValueInString inside it, with no line or inset. The text's layout rectangle starts
            ' half a text height above the value line, so a single line of text is centred on it.
            If Me.Appearance.Style3D = True Then
                If dragging = False Then
                    Dim eee As New RectangleF(((Me.Width - Me.Appearance.CursorProperties.CursorWidth) / 2), _
                                            xx - (Me.Appearance.CursorProperties.CursorHeight / 2), Me.Appearance.CursorProperties.CursorWidth _
                                           , Me.Appearance.CursorProperties.CursorHeight)
                    Dim xcxcx As New LinearGradientBrush(eee, Color.White, _
                                                         Me.Appearance.CursorProperties.CursorColor, LinearGradientMode.ForwardDiagonal)
                    e.FillRectangle(xcxcx, eee)
                    xcxcx.Dispose()
                    Dim q As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Pixel)
                    Dim f As Single = e.MeasureString(Me.Values.ValueInString, q).Height
                    Dim rq As New RectangleF(((Me.Width - Me.Appearance.CursorProperties.CursorWidth) / 2), xx - f / 2, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    Dim SFCentra As New StringFormat
                    ' NoWrap keeps the value on one line. Because the text is drawn into a layout
                    ' rectangle as wide as the cursor, characters beyond that width are clipped.
                    SFCentra.FormatFlags = StringFormatFlags.NoWrap
                    Dim B13 As New SolidBrush(Color.Black)
                    e.DrawString(Me.Values.ValueInString, q, B13, rq, SFCentra)
                    B13.Dispose()
                    q.Dispose()
                    SFCentra.Dispose()
                ElseIf dragging = True Then
                    Dim eee As New RectangleF(((Me.Width - Me.Appearance.CursorProperties.CursorWidth) / 2), _
                                            xx - (Me.Appearance.CursorProperties.CursorHeight / 2), Me.Appearance.CursorProperties.CursorWidth _
                                           , Me.Appearance.CursorProperties.CursorHeight)
                    Dim xcxcx As New LinearGradientBrush(eee, Color.White, _
                                                         Me.Appearance.CursorProperties.CursorColor, LinearGradientMode.BackwardDiagonal)
                    e.FillRectangle(xcxcx, eee)
                    xcxcx.Dispose()
                    ' During a Style3D drag the text uses an 8-pixel font, instead of the 10-pixel
                    ' font used in the other Circolare cases.
                    Dim q As New Font(FontFamily.GenericSansSerif, 8, FontStyle.Regular, GraphicsUnit.Pixel)
                    Dim kkj As Single = ((Me.Width - Me.Appearance.CursorProperties.CursorWidth) / 2)
                    Dim f As Single = e.MeasureString(Me.Values.ValueInString, q).Height
                    Dim rq As New RectangleF(kkj, xx - f / 2, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    Dim SFCentra As New StringFormat
                    SFCentra.FormatFlags = StringFormatFlags.NoWrap
                    Dim B13 As New SolidBrush(Color.Black)
                    e.DrawString(Me.Values.ValueInString, q, B13, rq, SFCentra)
                    B13.Dispose()
                    q.Dispose()
                    SFCentra.Dispose()
                End If
            ElseIf Me.Appearance.Style3D = False Then
                If dragging = False Then

                    Dim eee As New RectangleF(((Me.Width - Me.Appearance.CursorProperties.CursorWidth) / 2), _
                                            xx - (Me.Appearance.CursorProperties.CursorHeight / 2), Me.Appearance.CursorProperties.CursorWidth _
                                           , Me.Appearance.CursorProperties.CursorHeight)
                    Dim sfvf As New SolidBrush(Me.Appearance.CursorProperties.CursorColor)
                    e.FillRectangle(sfvf, eee)
                    sfvf.Dispose()
                    Dim q As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Pixel)
                    Dim f As Single = e.MeasureString(Me.Values.ValueInString, q).Height
                    Dim kkj As Single = ((Me.Width - Me.Appearance.CursorProperties.CursorWidth) / 2)
                    Dim rq As New RectangleF(kkj, xx - f / 2, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    Dim SFCentra As New StringFormat
                    SFCentra.FormatFlags = StringFormatFlags.NoWrap
                    Dim B13 As New SolidBrush(Color.Black)
                    e.DrawString(Me.Values.ValueInString, q, B13, rq, SFCentra)
                    B13.Dispose()
                    q.Dispose()
                    SFCentra.Dispose()

                Else

                    Dim eee As New RectangleF(((Me.Width - Me.Appearance.CursorProperties.CursorWidth) / 2), _
                                            xx - (Me.Appearance.CursorProperties.CursorHeight / 2), Me.Appearance.CursorProperties.CursorWidth _
                                           , Me.Appearance.CursorProperties.CursorHeight)
                    Dim sfvf As New SolidBrush(Me.Appearance.CursorProperties.CursorColor)
                    e.FillRectangle(sfvf, eee)
                    sfvf.Dispose()
                    Dim q As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Pixel)
                    Dim f As Single = e.MeasureString(Me.Values.ValueInString, q).Height
                    Dim kkj As Single = ((Me.Width - Me.Appearance.CursorProperties.CursorWidth) / 2)
                    Dim rq As New RectangleF(kkj, xx - f / 2, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    Dim SFCentra As New StringFormat
                    SFCentra.FormatFlags = StringFormatFlags.NoWrap
                    Dim B13 As New SolidBrush(Color.Black)
                    e.DrawString(Me.Values.ValueInString, q, B13, rq, SFCentra)
                    B13.Dispose()
                    q.Dispose()
                    SFCentra.Dispose()
                End If

            End If
        ElseIf Me.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Immagine Then
            ' The image cursor is drawn at the bitmap's own pixel size, centred horizontally on
            ' the control and vertically on the value line; CursorWidth and CursorHeight play no
            ' part in it.
            If Not IsNothing(Me.Appearance.CursorProperties.CursorImage) Then
                Dim ggg, hhh As Single
                ggg = Me.Appearance.CursorProperties.CursorImage.Width
                hhh = Me.Appearance.CursorProperties.CursorImage.Height
                e.DrawImage(Me.Appearance.CursorProperties.CursorImage, ((Me.Width - ggg) + 0.5!) / 2, xx - (hhh / 2))


            Else

                ' Without a CursorImage, a localized message is drawn at the top left instead.
                ' Lingua 1 picks the Italian resources, 2 the Chinese ones, and any other value
                ' English.
                Dim aaaa As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
                Dim resourceNamespace As String = ""
                If Varie.Lingua = 1 Then
                    resourceNamespace = aaaa.GetName().Name & ".Knob_it"
                ElseIf Varie.Lingua = 2 Then
                    resourceNamespace = aaaa.GetName().Name & ".Knob_zh-CHS"
                Else : resourceNamespace = aaaa.GetName().Name & ".Knob_en-GB"
                End If
                ' The base name is the assembly name plus the suffix chosen above, and it is
                ' resolved against the executing assembly's manifest resources. A new
                ' ResourceManager is built on every paint that reaches this branch.
                Dim resourceManager As New ResourceManager(resourceNamespace, aaaa)
                Dim QuestoProblema As String = resourceManager.GetString("CursorImage_Error")
                Dim pennello As New SolidBrush(Me.ForeColor)
                e.DrawString(QuestoProblema, Me.Font, pennello, 0, 0)
                pennello.Dispose()


            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the window Region for transparent mode from the bar outline, the background band, the
    ''' scales and the cursor, so only those shapes stay visible and the rest of the client area
    ''' lets clicks through to what lies beneath. The bar outline repeats the paths of
    ''' DrawInactiveBar. The scale and cursor helpers also paint onto e while they add their shapes.
    ''' </summary>
    Private Sub SetTransparentRegion(ByVal e As Graphics)

        Dim abc As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath()
        abc.StartFigure()
        If Me.Appearance.EndsRound = VSliderAppearance.EndRound.Nessuno Then
            ' The values stay Single here, so this outline is not rounded the way the Integer
            ' Rectangle of the painted bar is, and the two edges can differ by that rounding.
            abc.AddRectangle(New RectangleF(System.Convert.ToSingle(barLeft), System.Convert.ToSingle(Me.Appearance.OffsetFromExtremes), System.Convert.ToSingle(barWidth), System.Convert.ToSingle(barHeight)))
        ElseIf Me.Appearance.EndsRound = VSliderAppearance.EndRound.UnSemicerchio Then
            abc.AddLine(barLeft, Me.Appearance.OffsetFromExtremes, barLeft, Me.Height - Me.Appearance.OffsetFromExtremes)
            abc.AddArc(New Rectangle(barLeft, barHeight, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 180.0F, -180.0F)
            abc.AddLine(barLeft + barWidth, Me.Height - Me.Appearance.OffsetFromExtremes, _
             barLeft + barWidth, Me.Appearance.OffsetFromExtremes)
            abc.AddLine(barLeft + barWidth, Me.Appearance.OffsetFromExtremes, barLeft, Me.Appearance.OffsetFromExtremes)
        ElseIf Me.Appearance.EndsRound = VSliderAppearance.EndRound.UnSemicerchio1 Then
            abc.AddLine(barLeft, Me.Appearance.OffsetFromExtremes, barLeft, Me.Height - Me.Appearance.OffsetFromExtremes)
            abc.AddLine(barLeft, Me.Height - Me.Appearance.OffsetFromExtremes, barLeft + barWidth, _
            Me.Height - Me.Appearance.OffsetFromExtremes)
            abc.AddLine(barLeft + barWidth, Me.Height - Me.Appearance.OffsetFromExtremes, barLeft + barWidth, _
            Me.Appearance.OffsetFromExtremes)
            abc.AddArc(New Rectangle(barLeft, 0, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 0.0F, -180.0F)
        ElseIf Me.Appearance.EndsRound = VSliderAppearance.EndRound.UnRettangolo Then
            abc.AddLine(barLeft, Me.Appearance.OffsetFromExtremes, barLeft, Me.Height - Me.Appearance.OffsetFromExtremes)
            abc.AddArc(New Rectangle(barLeft, barHeight, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 180.0F, -180.0F)
            abc.AddLine(barLeft + barWidth, Me.Height - Me.Appearance.OffsetFromExtremes, _
            barLeft + barWidth, Me.Appearance.OffsetFromExtremes)
            abc.AddArc(New Rectangle(barLeft, 0, barWidth, 2 * Me.Appearance.OffsetFromExtremes), 0.0F, -180.0F)
        End If


        abc.CloseFigure()

        Dim ret As Region = New Region(abc)
        abc.Dispose()
        If Me.Appearance.BackgroundProperties.BackgroundScale = True Then

            Dim fgf As Short
            fgf = Me.ScaleProperties.OffsetFromBar

            Dim abcx As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath()
            ' The band's part of the region starts at OffsetFromExtremes − 1 and is barHeight + 3
            ' tall, at the same x and width as the painted band segments.
            Dim pznx As Single = barHeight + 3
            If Me.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Left Then
                abcx.AddRectangle(New Rectangle(barLeft - (fgf - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, Me.Appearance.OffsetFromExtremes - 1, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, pznx))
            ElseIf Me.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Right Then
                abcx.AddRectangle(New Rectangle(barLeft + barWidth + (fgf - 2), Me.Appearance.OffsetFromExtremes - 1, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, pznx))
            ElseIf Me.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Both Then
                abcx.AddRectangle(New Rectangle(barLeft - (fgf - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, Me.Appearance.OffsetFromExtremes - 1, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, pznx))
                abcx.AddRectangle(New Rectangle(barLeft + barWidth + (fgf - 2), Me.Appearance.OffsetFromExtremes - 1, Me.Appearance.BackgroundProperties.BackgroundScaleWidth, pznx))
            End If

            Dim abcxx As Region = New Region(abcx)
            ret.Union(abcxx)
            abcxx.Dispose()
            abcx.Dispose()
        End If

        ' Scale shapes are added under the same Divisions and ScalePosition rules that DrawSlider
        ' uses for DrawLeftScale and DrawRightScale.
        If Me.Appearance.Divisions.Divisions Then
            If Me.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Left Then
                Me.AddLeftScaleRegion(ret, e)
            ElseIf Me.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Right Then
                Me.AddRightScaleRegion(ret, e)
            ElseIf Me.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Both Then
                AddLeftScaleRegion(ret, e)
                Me.AddRightScaleRegion(ret, e)
            End If
        End If

        ' The cursor is added last, after the bar, band and scales.
        Me.AddCursorRegion(ret, e)
        If IsNothing(Me.Region) OrElse Not Me.Region.Equals(ret, e) Then Me.Region = ret
    End Sub

    ''' <summary>
    ''' Adds the left scale to the region passed in as e, which Union updates in place, and paints
    ''' each shape on g along the way. The base line becomes a 1-pixel-wide rectangle, and each tick
    ''' a filled rectangle DivisionWidth tall centred on its y, so ticks in the region have the same
    ''' thickness as the pen lines of DrawLeftScale.
    ''' </summary>
    Private Sub AddLeftScaleRegion(ByVal e As Region, ByVal g As Graphics)

        Dim majorStep, valueStep, mediumStep, minorStep, tickWidth As Single
        Dim font_ As System.Drawing.Font
        Dim X2, Y2 As Single
        Dim ll As Short

        ll = Me.ScaleProperties.OffsetFromBar
        majorStep = barHeight / Me.Appearance.Divisions.NumberOfDivisions
        tickWidth = Me.Appearance.Divisions.DivisionWidth
        ' A single four-point array is refilled for every tick. AddPolygon copies the points into
        ' the path, so refilling the array doesn't change polygons already added.
        Dim points() As PointF = New PointF(3) {}
        Dim sas As GraphicsPath = New GraphicsPath
        Dim sas1 As Single = Me.Appearance.OffsetFromExtremes
        sas.StartFigure()
        sas.AddRectangle(New RectangleF(barLeft - ll, sas1, 1, barHeight))
        sas.CloseFigure()

        Dim Ab As SolidBrush = New SolidBrush(Me.Appearance.Divisions.ArcBaseColor)
        Dim xax As Region = New Region(sas)
        g.FillRegion(Ab, xax)
        e.Union(xax)
        sas.Dispose()
        Ab.Dispose()
        xax.Dispose()

        minorStep = majorStep / 8
        Dim xta As New GraphicsPath
        X2 = Me.Appearance.Divisions.DivisionLength / 4
        xta.StartFigure()
        ' Each AddPolygon adds its own closed figure to xta. The path uses the default Alternate
        ' fill mode, so if DivisionWidth exceeds minorStep, neighbouring ticks overlap and the
        ' overlapping strip drops out of the region.
        For gg As Short = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
            points(0) = New PointF(barLeft - ll - 1, sas1 + gg * minorStep - (tickWidth / 2))
            points(1) = New PointF(barLeft - ll - 1 - X2, sas1 + gg * minorStep - (tickWidth / 2))
            points(2) = New PointF(barLeft - ll - 1 - X2, sas1 + gg * minorStep + (tickWidth / 2))
            points(3) = New PointF(barLeft - ll - 1, sas1 + gg * minorStep + (tickWidth / 2))
            xta.AddPolygon(points)
        Next
        xta.CloseFigure()
        Dim wq As New SolidBrush(Me.Appearance.Divisions.MinorColor)
        Dim xaxt As Region = New Region(xta)
        g.FillRegion(wq, xaxt)
        e.Union(xaxt)
        xta.Dispose()
        wq.Dispose()
        xaxt.Dispose()

        mediumStep = majorStep / 2
        Dim xta1 As New GraphicsPath
        Y2 = Me.Appearance.Divisions.DivisionLength / 2
        xta1.StartFigure()
        For gg As Short = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
            points(0) = New PointF(barLeft - ll - 1, sas1 + gg * mediumStep - (tickWidth / 2))
            points(1) = New PointF(barLeft - ll - 1 - Y2, sas1 + gg * mediumStep - (tickWidth / 2))
            points(2) = New PointF(barLeft - ll - 1 - Y2, sas1 + gg * mediumStep + (tickWidth / 2))
            points(3) = New PointF(barLeft - ll - 1, sas1 + gg * mediumStep + (tickWidth / 2))
            xta1.AddPolygon(points)
        Next
        xta1.CloseFigure()
        Dim p1 As New SolidBrush(Me.Appearance.Divisions.MediumColor)
        Dim xaxt1 As Region = New Region(xta1)
        g.FillRegion(p1, xaxt1)
        e.Union(xaxt1)
        xta1.Dispose()
        p1.Dispose()
        xaxt1.Dispose()

        Dim xta2 As New GraphicsPath
        xta2.StartFigure()
        For gg As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            ' The major ticks here start at barLeft − OffsetFromBar, one pixel closer to the bar
            ' than the minor and medium ticks and than the major lines drawn by DrawLeftScale.
            points(0) = New PointF(barLeft - ll, sas1 + gg * majorStep - (tickWidth / 2))
            points(1) = New PointF(barLeft - ll - Me.Appearance.Divisions.DivisionLength, sas1 + gg * majorStep - (tickWidth / 2))
            points(2) = New PointF(barLeft - ll - Me.Appearance.Divisions.DivisionLength, sas1 + gg * majorStep + (tickWidth / 2))
            points(3) = New PointF(barLeft - ll, sas1 + gg * majorStep + (tickWidth / 2))
            xta2.AddPolygon(points)
        Next
        xta2.CloseFigure()
        Dim p2 As New SolidBrush(Me.Appearance.Divisions.MayorColor)
        Dim xaxt2 As Region = New Region(xta2)
        g.FillRegion(p2, xaxt2)
        e.Union(xaxt2)
        xta2.Dispose()
        p2.Dispose()
        xaxt2.Dispose()

        font_ = Me.Font
        Dim b4 As New SolidBrush(Me.ForeColor)
        valueStep = (Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions
        Dim agff As New Drawing.Drawing2D.GraphicsPath
        For gg As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            Dim aa4 As String = Varie.FormatOutput(Me.Values.Max - gg * valueStep, _
                ScaleProperties.Unit, ScaleProperties.Format)
            Dim mt, kd As Single
            mt = barLeft - Me.Appearance.Divisions.DivisionLength - g.MeasureString(aa4, font_).Width - ll - 3
            kd = sas1 + gg * majorStep - g.MeasureString(aa4, font_).Height / 2
            ' Labels become glyph outlines in agff at the same positions as DrawLeftScale's text.
            ' The em size passed to AddString is the label's measured height, with style 0
            ' (regular), and the outlines are filled in ForeColor and joined to the region, so the
            ' text stays visible in transparent mode.
            agff.AddString(aa4, Me.Font.FontFamily, 0, g.MeasureString(aa4, font_).Height, New PointF(mt, kd), StringFormat.GenericTypographic)
        Next

        Dim p21 As New SolidBrush(Me.ForeColor)
        Dim xaxt21 As Region = New Region(agff)
        g.FillRegion(p21, xaxt21)
        e.Union(xaxt21)
        agff.Dispose()
        p21.Dispose()
        xaxt21.Dispose()

    End Sub

    ''' <summary>
    ''' Mirror of AddLeftScaleRegion on the right side. Here every tick group, major ticks included,
    ''' starts one pixel past the base line, matching DrawRightScale.
    ''' </summary>
    Private Sub AddRightScaleRegion(ByVal e As Region, ByVal g As Graphics)

        Dim majorStep, valueStep, mediumStep, minorStep, tickWidth As Single
        Dim font_ As System.Drawing.Font
        Dim X2, Y2 As Single
        Dim ll As Short

        ll = Me.ScaleProperties.OffsetFromBar
        majorStep = barHeight / Me.Appearance.Divisions.NumberOfDivisions
        tickWidth = Me.Appearance.Divisions.DivisionWidth
        Dim points() As PointF = New PointF(3) {}
        Dim sas As GraphicsPath = New GraphicsPath
        Dim sas1 As Single = Me.Appearance.OffsetFromExtremes
        sas.StartFigure()
        sas.AddRectangle(New RectangleF(barLeft + barWidth + ll, sas1, 1, barHeight))
        sas.CloseFigure()
        Dim Ab As SolidBrush = New SolidBrush(Me.Appearance.Divisions.ArcBaseColor)
        Dim xax As Region = New Region(sas)
        g.FillRegion(Ab, xax)
        e.Union(xax)
        sas.Dispose()
        Ab.Dispose()
        xax.Dispose()

        minorStep = majorStep / 8
        Dim xta As New GraphicsPath
        X2 = Me.Appearance.Divisions.DivisionLength / 4
        For gg As Short = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
            points(0) = New PointF(barLeft + barWidth + ll + 1, sas1 + gg * minorStep - (tickWidth / 2))
            points(1) = New PointF(barLeft + barWidth + ll + 1 + X2, sas1 + gg * minorStep - (tickWidth / 2))
            points(2) = New PointF(barLeft + barWidth + ll + 1 + X2, sas1 + gg * minorStep + (tickWidth / 2))
            points(3) = New PointF(barLeft + barWidth + ll + 1, sas1 + gg * minorStep + (tickWidth / 2))
            xta.AddPolygon(points)
        Next
        Dim wq As New SolidBrush(Me.Appearance.Divisions.MinorColor)
        Dim xaxt As Region = New Region(xta)
        g.FillRegion(wq, xaxt)
        e.Union(xaxt)
        xta.Dispose()
        wq.Dispose()
        xaxt.Dispose()

        mediumStep = majorStep / 2
        Dim xta1 As New GraphicsPath
        Y2 = Me.Appearance.Divisions.DivisionLength / 2
        For gg As Short = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
            points(0) = New PointF(barLeft + barWidth + ll + 1, sas1 + gg * mediumStep - (tickWidth / 2))
            points(1) = New PointF(barLeft + barWidth + ll + 1 + Y2, sas1 + gg * mediumStep - (tickWidth / 2))
            points(2) = New PointF(barLeft + barWidth + ll + 1 + Y2, sas1 + gg * mediumStep + (tickWidth / 2))
            points(3) = New PointF(barLeft + barWidth + ll + 1, sas1 + gg * mediumStep + (tickWidth / 2))
            xta1.AddPolygon(points)
        Next
        Dim p1 As New SolidBrush(Me.Appearance.Divisions.MediumColor)
        Dim xaxt1 As Region = New Region(xta1)
        g.FillRegion(p1, xaxt1)
        e.Union(xaxt1)
        xta1.Dispose()
        p1.Dispose()
        xaxt1.Dispose()

        Dim xta2 As New GraphicsPath
        For gg As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            points(0) = New PointF(barLeft + barWidth + ll + 1, sas1 + gg * majorStep - (tickWidth / 2))
            points(1) = New PointF(barLeft + barWidth + ll + 1 + Me.Appearance.Divisions.DivisionLength, sas1 + gg * majorStep - (tickWidth / 2))
            points(2) = New PointF(barLeft + barWidth + ll + 1 + Me.Appearance.Divisions.DivisionLength, sas1 + gg * majorStep + (tickWidth / 2))
            points(3) = New PointF(barLeft + barWidth + ll + 1, sas1 + gg * majorStep + (tickWidth / 2))
            xta2.AddPolygon(points)
        Next
        Dim p2 As New SolidBrush(Me.Appearance.Divisions.MayorColor)
        Dim xaxt2 As Region = New Region(xta2)
        g.FillRegion(p2, xaxt2)
        e.Union(xaxt2)
        xta2.Dispose()
        p2.Dispose()
        xaxt2.Dispose()

        font_ = Me.Font
        Dim b4 As New SolidBrush(Me.ForeColor)
        valueStep = (Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions

        Dim agff As New Drawing.Drawing2D.GraphicsPath
        ' The same fixed left edge as the labels drawn by DrawRightScale.
        Dim Asq As Single = barLeft + barWidth + Me.Appearance.Divisions.DivisionLength + ll + 3
        For gg As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            Dim aa4 As String = Varie.FormatOutput(Me.Values.Max - gg * valueStep, _
                ScaleProperties.Unit, ScaleProperties.Format)
            Dim kd As Single
            kd = sas1 + gg * majorStep - g.MeasureString(aa4, font_).Height / 2
            agff.AddString(aa4, Me.Font.FontFamily, 0, g.MeasureString(aa4, font_).Height, New PointF(Asq, kd), StringFormat.GenericTypographic)
        Next
        Dim p21 As New SolidBrush(Me.ForeColor)
        Dim xaxt21 As Region = New Region(agff)
        g.FillRegion(p21, xaxt21)
        e.Union(xaxt21)
        agff.Dispose()
        p21.Dispose()
        xaxt21.Dispose()
    End Sub

    ''' <summary>
    ''' Adds the cursor's shape to the region passed in. Rectangular and Circolare cursors add their
    ''' full rectangle; an image cursor adds the bitmap's non-key pixels at the position DrawCursor
    ''' uses. Nothing is added for an image cursor with no image.
    ''' </summary>
    Private Sub AddCursorRegion(ByVal xxdz As Region, ByVal g As Graphics)

        Dim xx As Single

        Dim h1 As Single

        h1 = Me.barHeight
        xx = ((Me.Values.Max - Me.Values.Value) * h1 / (Me.Values.Max - Me.Values.Min)) + Me.Appearance.OffsetFromExtremes

        If Me.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Rectangular Or Me.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Circolare Then
            Dim sas2 As GraphicsPath = New GraphicsPath
            sas2.StartFigure()
            sas2.AddRectangle(New RectangleF(((Me.Width - _
                    Me.Appearance.CursorProperties.CursorWidth) / 2), xx - _
                    (Me.Appearance.CursorProperties.CursorHeight / 2), Me.Appearance.CursorProperties.CursorWidth _
                    , Me.Appearance.CursorProperties.CursorHeight))
            sas2.CloseFigure()

            Dim zrz As Region = New Region(sas2)
            ' Exclude followed by Union with the same shape leaves the region holding the whole
            ' cursor shape, whether or not part of it was already covered.
            xxdz.Exclude(zrz)
            xxdz.Union(zrz)
            sas2.Dispose()
            zrz.Dispose()
        ElseIf Me.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Immagine AndAlso Not IsNothing(Me.Appearance.CursorProperties.CursorImage) Then
            Dim kiki As Region = New Region
            ' The bitmap's top-left pixel sets the key colour: every pixel of exactly that colour,
            ' the corner included, is left out of the cursor's region.
            kiki = GetRegionFromBitmap(Me.Appearance.CursorProperties.CursorImage, Me.Appearance.CursorProperties.CursorImage.GetPixel(0, 0))
            Dim hhh, ggg As Single
            ggg = Me.Appearance.CursorProperties.CursorImage.Width
            hhh = Me.Appearance.CursorProperties.CursorImage.Height

            ' The region is built in bitmap coordinates starting at 0,0, so it is moved to where
            ' the image is drawn; the image is then drawn on g again, over the earlier DrawCursor
            ' output.
            kiki.Translate(((Me.Width - ggg) + 0.5!) / 2, xx - hhh / 2)
            g.DrawImage(Me.Appearance.CursorProperties.CursorImage, ((Me.Width - ggg) + 0.5!) / 2, xx - hhh / 2)
            xxdz.Exclude(kiki)
            xxdz.Union(kiki)
            kiki.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Converts a bitmap into a Region by scanning each row left to right and adding a 1-pixel-high
    ''' rectangle for every run of pixels whose colour differs from clipColor. Example: in row 3, if
    ''' pixels 2 to 5 differ from the key and pixel 6 matches it, the rectangle (2, 3, 4, 1) is
    ''' added. A bitmap made only of the key colour gives an empty region. GetPixel runs once per
    ''' pixel on every paint that needs the cursor region.
    ''' </summary>
    Private Function GetRegionFromBitmap(ByVal bitmap As Bitmap, ByVal clipColor As Color) As Region
        Dim inRegion As Boolean = False
        Dim clipRegion As Region = New Region
        ' A new Region covers the whole infinite plane. MakeEmpty turns it into an empty one;
        ' without it, the unions below would change nothing.
        clipRegion.MakeEmpty()

        Dim rectClip As Rectangle, row, col As Integer
        rectClip = New Rectangle()

        For row = 0 To bitmap.Height - 1
            For col = 0 To bitmap.Width - 1
                If Not inRegion Then
                    ' Look for the start of a new clip rectangle
                    Dim pixelColor As Color = bitmap.GetPixel(col, row)

                    If Not pixelColor.Equals(clipColor) Then
                        inRegion = True
                        rectClip.X = col
                        rectClip.Y = row
                        rectClip.Height = 1
                    End If
                Else
                    ' Look for the end of a clip rectangle
                    Dim pixelColor As Color = bitmap.GetPixel(col, row)

                    If pixelColor.Equals(clipColor) Then
                        inRegion = False
                        ' The matching pixel at col ends the run and is not part of it, so the
                        ' width is col − X.
                        rectClip.Width = col - rectClip.X

                        clipRegion.Union(rectClip)
                    End If
                End If
            Next col

            ' A run still open at the end of a row is closed at the right edge and inRegion is
            ' reset, so no run continues onto the next row.
            If inRegion Then
                inRegion = False
                rectClip.Width = bitmap.Width - rectClip.X
                clipRegion.Union(rectClip)
            End If
        Next row
        Return clipRegion
    End Function

    ''' <summary>
    ''' Any mouse button starts a drag and moves the value straight to the pointer. lastEventArgs is
    ''' set before Values.Value so that the ValueChanged raised through the Values handler reports
    ''' this button. Scroll is not raised for the press itself, only for later moves.
    ''' </summary>
    Private Sub VSlider_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        dragging = True
        Dim hhh As Single
        hhh = Me.barHeight
        lastEventArgs = New ControlEventArgs(0, e.Button)
        ' Maps mouse y linearly to a value: the bar top gives Max and the bar bottom gives Min.
        ' Example: OffsetFromExtremes 10, barHeight 191, Min 0, Max 100 and y 105.5 give 100 -
        ' (95.5 / 191) × 100 = 50. A click in the margin above or below the bar gives Max or Min,
        ' as the Value setter holds it between them. valueRange and barHeight come from the last
        ' paint or the last Max/Min change.
        Me.Values.Value = Me.Values.Max - ((CType(e.Y, Double) - Me.Appearance.OffsetFromExtremes) / hhh) * valueRange
        ' The tooltip is drawn straight onto the control through CreateGraphics, so it appears on
        ' the press; later paints redraw it through DrawTooltip while dragging stays true. Example
        ' with Height 211: a press at y 190, which is at least 181, puts the text at y 175, above
        ' the pointer, while a press at y 100 puts it at y 123.
        If Me.Values.Tooltip Then
            tooltipX = CType(e.X, Double) + 10
            If e.Y >= Me.Height - 30 Then
                tooltipY = CType(e.Y, Double) - 15
            Else : tooltipY = CType(e.Y, Double) + 23
            End If

            Dim g As Graphics = Me.CreateGraphics()
            Dim font As Drawing.Font
            font = New Drawing.Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Pixel)
            Dim tipBrush As SolidBrush
            tipBrush = New SolidBrush(Color.Black)
            g.DrawString(Me.Values.ValueInString, font, tipBrush, tooltipX, tooltipY)
            tipBrush.Dispose()
            font.Dispose()
            g.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Moves with no drag in progress do nothing. During a drag the value follows the pointer with
    ''' the same mapping as VSlider_MouseDown, Scroll is raised after the new value is set, and the
    ''' tooltip position moves along; the tooltip text itself is drawn by the next paint.
    ''' </summary>
    Private Sub VSlider_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        If dragging = True Then
            Dim hhh As Single
            hhh = Me.barHeight
            lastEventArgs = New ControlEventArgs(0, e.Button)
            Me.Values.Value = Me.Values.Max - ((CType(e.Y, Double) - Me.Appearance.OffsetFromExtremes) / hhh) * valueRange
            ' Scroll passes the sender received by this handler, which for a Handles Me event is
            ' the control itself; ValueChanged passes Me.
            RaiseEvent Scroll(sender, lastEventArgs)
            tooltipX = CType(e.X, Double) + 10
            If e.Y >= Me.Height - 30 Then
                tooltipY = CType(e.Y, Double) - 15
            Else : tooltipY = CType(e.Y, Double) + 23
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ends the drag for any button and repaints, which restores the idle cursor shading and LED
    ''' colour and drops the tooltip. sender.invalidate is a late-bound call on the control that
    ''' raised MouseUp.
    ''' </summary>
    Private Sub VSlider_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        dragging = False
        sender.invalidate()
    End Sub

    ''' <summary>
    ''' Active only while KeyInput.KeyInput is true, and only for the two configured keys. Each
    ''' press moves the value by Increment, clamped to the limits: with Increment 1, Max 100 and
    ''' Value 99.5, the sum 100.5 exceeds Max, so Value becomes 100. A held key repeats KeyDown, so
    ''' the value keeps stepping.
    ''' </summary>
    Private Sub VSlider_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Me.KeyInput.KeyInput Then
            If e.KeyCode = Me.KeyInput.KeyIncrement Then
                keyPressed = True
                ' Set before the value changes, so ValueChanged reports 1 with MouseButtons.None,
                ' which tells key input apart from mouse input.
                lastEventArgs = New ControlEventArgs(1, MouseButtons.None)
                If Me.Values.Value + Me.KeyInput.Increment <= Me.Values.Max Then
                    Me.Values.Value = Me.Values.Value + Me.KeyInput.Increment
                Else : Me.Values.Value = Me.Values.Max
                End If
                ' Scroll is raised even when the value was already at the limit and didn't change.
                RaiseEvent Scroll(sender, lastEventArgs)
            ElseIf e.KeyCode = Me.KeyInput.KeyDecrement Then
                keyPressed = True
                lastEventArgs = New ControlEventArgs(1, MouseButtons.None)
                If Me.Values.Value - Me.KeyInput.Increment >= Me.Values.Min Then
                    Me.Values.Value = Me.Values.Value - Me.KeyInput.Increment
                Else
                    Me.Values.Value = Me.Values.Min
                End If
                RaiseEvent Scroll(sender, lastEventArgs)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any key release clears keyPressed, not only the configured keys, and the repaint removes the
    ''' tooltip.
    ''' </summary>
    Private Sub VSlider_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        keyPressed = False
        sender.invalidate()
    End Sub

    ''' <summary>
    ''' Nested so that the VSlider.Description(...) attributes on this control's properties resolve
    ''' to it. Its text is fetched from the assembly's resources each time Description is read,
    ''' keyed by the property name given to the constructor, in the language currently held in
    ''' Varie.Lingua.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)> _
    Public Class DescriptionAttribute
        Inherits System.ComponentModel.DescriptionAttribute
        ''' <summary>
        ''' Used unchanged both as the resource key and for the Language test in Description.
        ''' </summary>
        Dim propertyName As String
        Public Sub New(Proprieta As String)
            propertyName = Proprieta
        End Sub
        ''' <summary>
        ''' The resource base name is chosen exactly as in DrawCursor. A property name with no entry
        ''' in the selected resources makes GetString return Nothing.
        ''' </summary>
        Public Overrides ReadOnly Property Description() As String
            Get
                Dim aaaa As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
                Dim resourceNamespace As String = ""
                If Varie.Lingua = 1 Then
                    resourceNamespace = aaaa.GetName().Name & ".Knob_it"
                ElseIf Varie.Lingua = 2 Then
                    resourceNamespace = aaaa.GetName().Name & ".Knob_zh-CHS"
                Else : resourceNamespace = aaaa.GetName().Name & ".Knob_en-GB"
                End If
                Dim resourceManager As New ResourceManager(resourceNamespace, aaaa)
                ' Only the Language property gets a second paragraph after a CR LF: a fixed note
                ' in the selected language, which in the English branch says the project must be
                ' rebuilt before the change shows up in open designers.
                If propertyName = "Language" Then
                    If Varie.Lingua = 1 Then
                        Return resourceManager.GetString(propertyName) & ControlChars.Cr & ControlChars.Lf & "N.B.: Affinché le modifiche apportate al controllo vengano visualizzate in tutte le finestre di progettazione aperte, è necessario ricompilare il progetto."
                    ElseIf Varie.Lingua = 2 Then
                        Return resourceManager.GetString(propertyName) & ControlChars.Cr & ControlChars.Lf & "注： 您在其中任一必须重建您的项目为对控制的变动出现开放设计师。"
                    Else
                        Return resourceManager.GetString(propertyName) & ControlChars.Cr & ControlChars.Lf & "Note: You must rebuild your project for the changes to control to show up in any open designers."
                    End If
                Else : Return resourceManager.GetString(propertyName)
                End If

            End Get
        End Property
    End Class
#End Region

End Class

End Namespace
