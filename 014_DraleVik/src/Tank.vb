' A Windows Forms control that paints a vertical tank whose liquid level shows a value between a
' minimum and a maximum. It can add tick scales, coloured bands and a value tip, and the user sets
' the value by dragging the mouse or pressing configured keys. Four settings objects (appearance,
' key input, values, scale) sit in WithEvents fields; their change events repaint the control, and
' a value change also reformats the display text and raises ValueChanged. Each paint recomputes
' the tank geometry from the client size into fields that the mouse handlers later read to turn a
' pixel row back into a value, so input mapping follows the last painted layout. With a
' transparent background and a positive scale offset, painting also reshapes the control's Region
' to the tank, its bands, its ticks and its label outlines. Designer property descriptions come
' from resources chosen by a language code held in shared state.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Resources
Imports System.Reflection

Namespace DraleVik
''' <summary>
''' Designer metadata: ValueChanged is the event and Appearance the property that designers select
''' by default. The license provider named here is the one LicenseManager.Validate consults in the
''' constructor.
''' </summary>
<LicenseProvider(GetType(LicWindowsFileLicenseProvider))> _
<Designer(GetType(DraleVik.TankControlDesigner))> _
<DefaultProperty("Appearance")> _
<ToolboxBitmap(GetType(System.Drawing.Bitmap), "Tank.bmp")> _
<DefaultEvent("ValueChanged")> _
<ToolboxItem(True)> _
Public Class Tank
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Raised on each mouse move while dragging and on each handled key step, after Values.Value
    ''' has been assigned, so handlers read the new value. Mouse moves pass the held button in the
    ''' arguments; key steps pass (1, 0).
    ''' </summary>
    Public Event Scroll As TankEventHandler

    ''' <summary>
    ''' Raised from the Values change handler when the reported property is Value. Its arguments are
    ''' whatever m_TankEventArgs last held: the mouse button during a drag, (1, 0) after a key step,
    ''' or (0, 0) if the value changes before any input.
    ''' </summary>
    Public Event ValueChanged As TankEventHandler

    Private m_License As License
    Private Value_font As System.Drawing.Font
    ''' <summary>
    ''' Xs and Ys hold where the value tip is drawn. Xs is the cursor's X, and Ys is a row 23 pixels
    ''' below the cursor, or 15 above it near the bottom edge. The mouse handlers set them and
    ''' ValueToolTip reads them; they keep their last values after a drag, so key steps show the tip
    ''' at the last mouse spot.
    ''' </summary>
    Private Xs As Single
    Private Ys As Single
    Private Liq_Brush As System.Drawing.Brush
    ''' <summary>
    ''' Max - Min, cached for the pixel-to-value mapping in the mouse handlers.
    ''' </summary>
    Private RangeTank As Single
    ''' <summary>
    ''' WidthTank, OffsetTank and HCilinder are written by DrawTank on each paint as half the client
    ''' width, a quarter of it, and the client height. Every drawing helper and both mouse handlers
    ''' read them, so input that arrives before the first paint finds them at their default of zero.
    ''' </summary>
    Private WidthTank As Single
    Private OffsetTank As Single
    Private HCilinder As Single
    Private WCilinder As Single
    ''' <summary>
    ''' True from mouse press to mouse release. While it is set, MouseMove updates the value and
    ''' ValueToolTip draws during paints.
    ''' </summary>
    Private Dragging As Boolean = False
    ''' <summary>
    ''' True from a handled key press until any key is released. Like Dragging, it keeps the value
    ''' tip showing during paints.
    ''' </summary>
    Private KeyIncrement As Boolean = False
    ''' <summary>
    ''' Event arguments shared by Scroll and ValueChanged. Input handlers replace them before they
    ''' change the value, so the ValueChanged raised by that change carries the same arguments as
    ''' the Scroll that follows.
    ''' </summary>
    Private m_TankEventArgs As DraleVik.ControlEventArgs
    Private m_BackgroundTransparent As Boolean
    ''' <summary>
    ''' Language code kept as a Byte; the Language property converts it to and from LocalLanguage.
    ''' </summary>
    Private _eLanguage As Byte

    ''' <summary>
    ''' Steps run in a fixed order: the settings objects first, then the license check, then the
    ''' control styles, then the designer components, and finally the defaults.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' The four settings objects are created before anything else, so every property getter
        ' returns a live object by the time InitializeComponent and LoadDefaults run, and the
        ' WithEvents handlers below are already attached to them.
        m_Appearance = New TankAppearance(Color.Gray, Color.Red, True, 20, 90, 22, True, False, 20, _
            Color.Yellow, 33, Color.Blue, Color.Red, 33, Color.Black, True, _
            15, Color.Black, Color.Black, Color.Black, 1, 10)

        m_KeyInput = New TankKeyInput(1, TankKeyInput.Keys.Up, TankKeyInput.Keys.Down, False)

        m_TankValues = New TankValues(100, 0, True, 0)

        m_TankScaleMeasurement = New TankScaleMeasurement("Default", 5, TankScaleMeasurement.ScalePositions.Both, "")

        ' Records the control name in the shared state of DraleVik.Varie; every new Tank writes
        ' the same text there.
        DraleVik.Varie.NomeControllo = "Tank"

        ' From here to the end of the constructor, a runtime error moves on to the next statement
        ' instead of propagating. An exception from the validation below therefore leaves
        ' m_License unset, and construction continues with the styles and components.
        On Error Resume Next

        m_License = LicenseManager.Validate(GetType(Tank), Me)

        ' ResizeRedraw repaints on every resize, which matters because all geometry is derived
        ' from the client size at paint time. UserPaint with AllPaintingInWmPaint routes all
        ' drawing through OnPaint, DoubleBuffer draws off-screen before showing the result, and
        ' SupportsTransparentBackColor lets BackColor carry an alpha below 255.
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserMouse, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Runs after InitializeComponent, so its language, font, enabled state and transparency
        ' settings replace any set there.
        LoadDefaults()

    End Sub

#Region "Methods"

    ''' <summary>
    ''' This flag alone does not reshape the control: DrawTank also requires
    ''' ScaleProperties.OffsetFromGlass to be above zero before it builds the tank-shaped Region.
    ''' </summary>
    <Category("Design")> _
<Browsable(True)> _
<Description("BackgroundTransparent")> _
Public Property BackgroundTransparent() As Boolean
        Get
            Return m_BackgroundTransparent
        End Get
        Set(ByVal Value As Boolean)
            m_BackgroundTransparent = Value
            ' Repaints at once, so DrawTank can switch between the shaped Region and the full
            ' rectangle.
            Me.Invalidate()
        End Set
    End Property

#End Region

#Region "Properties"

    ''' <summary>
    ''' Because the field is WithEvents, the TankAppearancePropertyChanged handler below runs for
    ''' whichever object the field currently holds.
    ''' </summary>
    Private WithEvents m_Appearance As DraleVik.TankAppearance
    <Category("Appearance")> _
<Description("Appearance")> _
<Browsable(True)> _
<DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
<RefreshProperties(RefreshProperties.Repaint)> _
<Bindable(False)> _
Public Property Appearance() As DraleVik.TankAppearance
        Get
            Return m_Appearance
        End Get
        Set(ByVal Value As DraleVik.TankAppearance)
            ' The setter itself does not call Invalidate. RefreshProperties.Repaint on this
            ' property refreshes the designer's property grid, not the control's image.
            m_Appearance = Value
            m_Appearance.TankBackgroundScale_TankBackgroundScalePropertyChanged()
        End Set
    End Property

    ''' <summary>
    ''' Every appearance change, whatever property name it reports, only triggers a repaint; the
    ''' geometry is recomputed during that paint.
    ''' </summary>
    Private Sub m_Appearance_TankAppearancePropertyChanged(ByVal newvalue As String) Handles m_Appearance.TankAppearancePropertyChanged
        Me.Invalidate()
    End Sub

    Private WithEvents m_KeyInput As DraleVik.TankKeyInput
    <Bindable(False)> _
<Description("TankKeyInput")> _
<Browsable(True)> _
<DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
<Category("Behavior")> _
<RefreshProperties(RefreshProperties.Repaint)> _
Public Property KeyInput() As DraleVik.TankKeyInput
        Get
            Return m_KeyInput
        End Get
        Set(ByVal Value As DraleVik.TankKeyInput)
            ' Only the reference is swapped, with no repaint; the key settings govern input and
            ' are not read while drawing.
            m_KeyInput = Value
        End Set
    End Property

    ''' <summary>
    ''' Drawing does not read the key settings, so this repaint only refreshes the current image.
    ''' </summary>
    Private Sub m_KeyInput_KeyInputPropertyChanged(ByVal newvalue As String) Handles m_KeyInput.KeyInputPropertyChanged
        Me.Invalidate()
    End Sub

    Private WithEvents m_TankValues As DraleVik.TankValues
    <Description("TankValues"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    Category("Design"), Browsable(True)> _
    Public Property Values() As DraleVik.TankValues
        Get
            Return m_TankValues
        End Get
        Set(ByVal Value As DraleVik.TankValues)
            ' Assigning a WithEvents field moves the subscription to the new object. RangeTank is
            ' not recomputed here; the next mouse press takes it afresh.
            m_TankValues = Value
        End Set
    End Property

    ''' <summary>
    ''' Dispatches on the property name that Values reports, and every name ends in a repaint. Max
    ''' and Min changes refresh the cached range but leave the current value's text as it was.
    ''' </summary>
    Private Sub m_TankValues_TankValuesPropertyChanged(ByVal newvalue As String) Handles m_TankValues.TankValuesPropertyChanged
        If newvalue = "Max" Or newvalue = "Min" Then
            ' RangeTank is cached here for the mouse mapping; each mouse press takes it afresh
            ' too.
            RangeTank = Me.Values.Max - Me.Values.Min
        ElseIf newvalue = "Value" Then
            ' ValueInString is rebuilt before ValueChanged fires, so listeners and the value tip
            ' read the text for the new value, formatted with the scale's Unit and Format.
            Me.Values.ValueInString = DraleVik.Varie.FormatOutput(Me.Values.Value, ScaleProperties.Unit, ScaleProperties.Format)
            ' Arguments are created here with (0, 0) only when no input has run yet; otherwise the
            ' arguments stored by the last mouse or key handler are reused.
            If IsNothing(m_TankEventArgs) Then m_TankEventArgs = New DraleVik.ControlEventArgs(0, 0)
            RaiseEvent ValueChanged(Me, m_TankEventArgs)
        End If
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Scale settings read by this class: which side the ticks go on, their offset from the glass,
    ''' and the Unit and Format used for every value text.
    ''' </summary>
    Private WithEvents m_TankScaleMeasurement As DraleVik.TankScaleMeasurement
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    Bindable(False), Description("ScaleProperties"), _
    Category("Design"), Browsable(True)> _
    Public Property ScaleProperties() As DraleVik.TankScaleMeasurement
        Get
            Return m_TankScaleMeasurement
        End Get
        Set(ByVal Value As DraleVik.TankScaleMeasurement)
            ' Replacing the whole scale object does not reformat the value text; it catches up on
            ' the next Value change or scale property change.
            m_TankScaleMeasurement = Value
        End Set
    End Property

    ''' <summary>
    ''' Any scale setting may change Unit or Format, so the displayed value text is rebuilt from
    ''' Values.Value before repainting, whichever property was reported.
    ''' </summary>
    Private Sub m_TankScaleMeasurement_TankScaleMeasurementPropertyChanged(ByVal newvalue As String) Handles m_TankScaleMeasurement.TankScaleMeasurementPropertyChanged
        Me.Values.ValueInString = DraleVik.Varie.FormatOutput(Me.Values.Value, ScaleProperties.Unit, ScaleProperties.Format)
        Me.Invalidate()
    End Sub

    <Description("Language"), _
   RefreshProperties(RefreshProperties.All), Browsable(True), EditorBrowsable(EditorBrowsableState.Always), _
   MergableProperty(True)> _
    Public Property Language() As LocalLanguage
        Get
            ' CType from Byte yields a LocalLanguage even for codes outside English, Italian and
            ' Chinese.
            Return CType(_eLanguage, LocalLanguage)
        End Get
        Set(ByVal Value As LocalLanguage)
            ' The language is kept both here and in DraleVik.Varie.Lingua. DescriptionAttribute
            ' reads Lingua through the type name, so the last control to set it decides the
            ' language of every property description.
            _eLanguage = CByte(Value)
            DraleVik.Varie.Lingua = CByte(Value)
        End Set
    End Property

#End Region

#Region "Overrides"

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Painting is skipped entirely while DraleVik.Varie.cl is -1. Nothing is drawn, and the
        ' Region stays as it was.
        If DraleVik.Varie.cl = -1 Then Exit Sub
        ' Anti-aliasing applies to everything DrawTank paints, including the filled regions used
        ' for the shaped control.
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        DrawTank(e.Graphics)
    End Sub

#End Region

#Region "Methods2"

    ''' <summary>
    ''' Public, so callers can run it again to restore these settings. Setting Language through the
    ''' property rather than the field also updates the shared language code.
    ''' </summary>
    Public Sub LoadDefaults()
        With Me
            Me.Language = LocalLanguage.English
            ' A new Font object is created on each call and becomes the control's Font, which the
            ' scale labels later draw with.
            .Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 10.0!, FontStyle.Regular, GraphicsUnit.Point)
            .Enabled = True
            .BackgroundTransparent = False
            ' The Integer 0 is converted implicitly to the text 0 when assigned to this String
            ' property. The formatted text replaces it on the first Value change or scale change.
            .Values.ValueInString = 0
        End With
    End Sub

    ''' <summary>
    ''' Paint order decides what lies on top: the glass first, then the liquid inside it, then the
    ''' coloured bands and ticks beside it, then the value tip, and last the window Region. Gr is
    ''' passed ByRef but is never reassigned.
    ''' </summary>
    Private Sub DrawTank(ByRef Gr As Graphics)

        ' The tank takes the middle half of the width and leaves a quarter on each side for scales
        ' and bands. Example: a 144-pixel-wide client gives OffsetTank 36 and WidthTank 72, so the
        ' glass spans x 36 to 108.
        OffsetTank = Me.ClientRectangle.Width / 4
        WidthTank = Me.ClientRectangle.Width / 2
        HCilinder = Me.ClientRectangle.Height

        DrawGlass(Gr)

        DrawLiquid(Gr)

        ' Bands are painted after the liquid and before the ticks, so the ticks and labels lie on
        ' top of them.
        If Me.Appearance.BackgroundProperties.BackgroundScale = True Then
            DrawBackground(Gr)
        End If

        ' Ticks go on the chosen side or sides; a ScalePosition other than the three listed draws
        ' none.
        If Me.Appearance.Divisions.Divisions = True Then
            If ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Both Then
                MeasureDivisionsLeft(Gr)
                MeasureDivisionsRight(Gr)
            ElseIf ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Left Then
                MeasureDivisionsLeft(Gr)
            ElseIf ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Right Then
                MeasureDivisionsRight(Gr)
            End If
        End If

        ' The tip is drawn after the scales so it lies above them; ValueToolTip itself checks
        ' whether a drag or key step is in progress.
        If Me.Values.Tooltip = True Then
            ValueToolTip(Gr)
        End If

        ' The shaped Region is built only when the background is transparent and the scale stands
        ' off from the glass. With an offset of zero or less, the control keeps the full
        ' rectangle.
        If BackgroundTransparent = True And ScaleProperties.OffsetFromGlass > 0 Then
            MakeGlass(Gr)
        Else
            ' Region.Equals needs a Graphics to compare regions. Comparing first means a paint
            ' does not assign a new Region when the shape is already the full rectangle.
            Dim full As New Region(New Rectangle(0, 0, Me.Width, Me.Height))
            If IsNothing(Me.Region) OrElse Not Me.Region.Equals(full, Gr) Then Me.Region = full
        End If

    End Sub

    ''' <summary>
    ''' Draws the empty glass in one of four shapes, chosen from Style3D and RoundBottom. In every
    ''' shape the top edge of the outline is at ValCil, half the surface depth plus one, which is
    ''' near the middle of the top ellipse drawn at row 2 in 3D style.
    ''' </summary>
    Private Sub DrawGlass(ByVal e As System.Drawing.Graphics)

        ' Any drawing error jumps to Uscita, ending the method with whatever part of the glass has
        ' been painted; DrawTank then goes on with the liquid.
        On Error GoTo Uscita

        Dim GlassLightBrush As System.Drawing.Drawing2D.LinearGradientBrush
        Dim GlassPen As System.Drawing.Pen
        Dim Cilinder As System.Drawing.Drawing2D.GraphicsPath
        Dim ValCil As Single

        If Me.Appearance.Style3D = True Then
            If Me.Appearance.RoundBottom = True Then
                'Draw The Glass Cylinder
                Cilinder = New System.Drawing.Drawing2D.GraphicsPath
                Cilinder.StartFigure()
                ValCil = Me.Appearance.SurfaceDepth / 2 + 1
                ' Round bottom: the left wall runs down to one tank width above the bottom. The
                ' arc's rectangle is a WidthTank square ending at HCilinder; starting at 180
                ' degrees with a sweep of -180, it passes through the bottom point. Its start lies
                ' half a width below the wall's end, and the path joins the two with a straight
                ' segment. Example: HCilinder 256 and WidthTank 72 end the wall at 184 and run the
                ' arc from 220 down to 256.
                Cilinder.AddLine(OffsetTank, ValCil, OffsetTank, HCilinder - WidthTank)
                Cilinder.AddArc(New Rectangle(OffsetTank, HCilinder - WidthTank, WidthTank, WidthTank), 180, -180)
                Cilinder.AddLine(OffsetTank + WidthTank, HCilinder - WidthTank, OffsetTank + WidthTank, ValCil)
                Cilinder.AddLine(OffsetTank + WidthTank, ValCil, OffsetTank, ValCil)
                Cilinder.CloseFigure()
                ' Horizontal gradient from a lightened glass colour to the glass colour itself.
                ' The rectangle is HCilinder wide and starts at OffsetTank, so the colour change
                ' across the glass depends on the client height as well as on the width.
                GlassLightBrush = New LinearGradientBrush(New Rectangle(OffsetTank, 3, HCilinder, WidthTank), ControlPaint.Light(Me.Appearance.GlassColor, 1.9), Me.Appearance.GlassColor, LinearGradientMode.Horizontal)
                ' SigmaFocus and SigmaScale are percents. In Visual Basic, / yields a floating
                ' result even for integer operands, so 50 becomes 0.5 rather than 0. The focus
                ' sets where across the band the ending colour, here the plain glass colour,
                ' peaks.
                GlassLightBrush.SetSigmaBellShape(Me.Appearance.SigmaFocus / 100, Me.Appearance.SigmaScale / 100)
                e.FillPath(GlassLightBrush, Cilinder)
                ' The path is disposed before the brush is reused for the top ellipse; each GDI+
                ' object here is disposed once its last drawing call is done.
                Cilinder.Dispose()
                ' The filled ellipse at row 2, SurfaceDepth high, is the open top of the glass;
                ' its rim is then stroked with a 3-pixel pen centred on the outline.
                e.FillEllipse(GlassLightBrush, New Rectangle(OffsetTank + 1, 2, WidthTank - 1, Me.Appearance.SurfaceDepth))
                GlassPen = New Pen(ControlPaint.Light(Me.Appearance.GlassColor, 0.8), 3)
                GlassPen.Alignment = Drawing2D.PenAlignment.Center
                e.DrawEllipse(GlassPen, New Rectangle(OffsetTank + 1, 2, WidthTank - 2, Me.Appearance.SurfaceDepth))
                GlassPen.Dispose()
                GlassLightBrush.Dispose()
            Else
                'draw the glass cylinder
                Cilinder = New Drawing2D.GraphicsPath
                Cilinder.StartFigure()
                ValCil = Me.Appearance.SurfaceDepth / 2 + 1
                ' Flat bottom: RagCil is the corner radius, half the surface depth. It is used for
                ' two quarter arcs at the bottom corners, joined by a straight floor at HCilinder.
                ' Example: SurfaceDepth 20 gives 10-pixel corners, so the floor runs from
                ' OffsetTank + 10 to OffsetTank + WidthTank - 10.
                Dim RagCil As Single = Me.Appearance.SurfaceDepth / 2
                Cilinder.AddLine(OffsetTank, ValCil, OffsetTank, HCilinder - RagCil)
                ' Quarter arcs: from 180 degrees sweeping -90 goes from left to bottom on the left
                ' corner; from 90 sweeping -90 goes from bottom to right on the right corner.
                Cilinder.AddArc(New Rectangle(OffsetTank, CInt(HCilinder - (2 * RagCil)), CInt(2 * RagCil), CInt(2 * RagCil)), 180, -90)
                Cilinder.AddLine(OffsetTank + RagCil, HCilinder, OffsetTank + WidthTank - RagCil, HCilinder)
                Cilinder.AddArc(New Rectangle(CInt(OffsetTank + WidthTank - (2 * RagCil)), CInt(HCilinder - (2 * RagCil)), CInt(2 * RagCil), CInt(2 * RagCil)), 90, -90)
                Cilinder.AddLine(OffsetTank + WidthTank, HCilinder - RagCil, OffsetTank + WidthTank, ValCil)
                Cilinder.AddLine(OffsetTank + WidthTank, ValCil, OffsetTank, ValCil)
                Cilinder.CloseFigure()
                GlassLightBrush = New LinearGradientBrush(New Rectangle(OffsetTank, 3, HCilinder, WidthTank), ControlPaint.Light(Me.Appearance.GlassColor, 1.9), Me.Appearance.GlassColor, LinearGradientMode.Horizontal)
                GlassLightBrush.SetSigmaBellShape(Me.Appearance.SigmaFocus / 100, Me.Appearance.SigmaScale / 100)
                e.FillPath(GlassLightBrush, Cilinder)
                Cilinder.Dispose()
                e.FillEllipse(GlassLightBrush, New Rectangle(OffsetTank + 1, 2, WidthTank - 1, Me.Appearance.SurfaceDepth))
                GlassPen = New Pen(ControlPaint.Light(Me.Appearance.GlassColor, 0.8), 3)
                GlassPen.Alignment = Drawing2D.PenAlignment.Center
                e.DrawEllipse(GlassPen, New Rectangle(OffsetTank + 1, 2, WidthTank - 2, Me.Appearance.SurfaceDepth))
                GlassPen.Dispose()
                GlassLightBrush.Dispose()
            End If
        Else
            'draw the glass cylinder
            If Me.Appearance.RoundBottom = True Then
                ' Flat style: the same two outlines are filled with a solid glass colour, with no
                ' gradient and no top ellipse or rim.
                Cilinder = New Drawing2D.GraphicsPath
                Cilinder.StartFigure()
                ValCil = Me.Appearance.SurfaceDepth / 2 + 1
                Cilinder.AddLine(OffsetTank, ValCil, OffsetTank, HCilinder - WidthTank)
                Cilinder.AddArc(New Rectangle(OffsetTank, HCilinder - WidthTank, WidthTank, WidthTank), 180, -180)
                Cilinder.AddLine(OffsetTank + WidthTank, HCilinder - WidthTank, OffsetTank + WidthTank, ValCil)
                Cilinder.AddLine(OffsetTank + WidthTank, ValCil, OffsetTank, ValCil)
                Cilinder.CloseFigure()
                Dim glsbr As New System.Drawing.SolidBrush(Me.Appearance.GlassColor)
                e.FillPath(glsbr, Cilinder)
                Cilinder.Dispose()
                glsbr.Dispose()
            Else
                Cilinder = New Drawing2D.GraphicsPath
                Cilinder.StartFigure()
                ValCil = Me.Appearance.SurfaceDepth / 2 + 1
                Dim RagCil As Single = Me.Appearance.SurfaceDepth / 2
                Cilinder.AddLine(OffsetTank, ValCil, OffsetTank, HCilinder - RagCil)
                Cilinder.AddArc(New Rectangle(OffsetTank, CInt(HCilinder - (2 * RagCil)), CInt(2 * RagCil), CInt(2 * RagCil)), 180, -90)
                Cilinder.AddLine(OffsetTank + RagCil, HCilinder, OffsetTank + WidthTank - RagCil, HCilinder)
                Cilinder.AddArc(New Rectangle(CInt(OffsetTank + WidthTank - (2 * RagCil)), CInt(HCilinder - (2 * RagCil)), CInt(2 * RagCil), CInt(2 * RagCil)), 90, -90)
                Cilinder.AddLine(OffsetTank + WidthTank, HCilinder - RagCil, OffsetTank + WidthTank, ValCil)
                Cilinder.AddLine(OffsetTank + WidthTank, ValCil, OffsetTank, ValCil)
                Cilinder.CloseFigure()
                Dim glsbr As New System.Drawing.SolidBrush(Me.Appearance.GlassColor)
                e.FillPath(glsbr, Cilinder)
                Cilinder.Dispose()
                glsbr.Dispose()
            End If
        End If

' Target of On Error GoTo; reaching it ends the method quietly.
Uscita:
    End Sub

    ''' <summary>
    ''' Fills the liquid from the bottom up to the level for Values.Value. The four shape variants
    ''' are reached by GoTo to labels 150, 100, 50 and 25, and each ends with Exit Sub or the end of
    ''' the method, so control never runs into the next label. Locals declared under one label, such
    ''' as PerCil and RaggC, have method scope and are reused under later labels.
    ''' </summary>
    Private Sub DrawLiquid(ByVal e As System.Drawing.Graphics)
        ' Any error jumps to Uscita and ends the method with whatever liquid has been drawn so
        ' far.
        On Error GoTo Uscita

        Dim Liquido As System.Drawing.Drawing2D.GraphicsPath
        Dim Valpos As Single
        Dim ValCil As Single
        Dim LiquidPen As System.Drawing.Pen
        Dim LiquidBrush As System.Drawing.Brush
        Dim LiquidSurf As System.Drawing.Drawing2D.LinearGradientBrush
        Dim LiquidLight As System.Drawing.Drawing2D.LinearGradientBrush

        ' At the minimum no liquid is drawn. In 3D style only the rim of the top opening is
        ' stroked, the same rim the other 3D branches draw last.
        If Me.Values.Value = Me.Values.Min Then
            If Me.Appearance.Style3D = True Then
                LiquidPen = New Pen(ControlPaint.Light(Me.Appearance.GlassColor, 0.5), 3)
                LiquidPen.Alignment = Drawing2D.PenAlignment.Center
                e.DrawEllipse(LiquidPen, New Rectangle(OffsetTank + 1, 2, WidthTank - 3, Me.Appearance.SurfaceDepth))
                LiquidPen.Dispose()
            End If
            Exit Sub
        End If

        If Me.Appearance.Style3D = True Then
            If Me.Appearance.RoundBottom = True Then
                GoTo 150
            Else
                GoTo 100
            End If
        Else
            If Me.Appearance.RoundBottom = True Then
                GoTo 50
            Else
                GoTo 25
            End If
        End If

        'round bottom and 3d effect is activated
150:
        ValCil = HCilinder - WidthTank / 2
        ' Valpos is the row of the liquid surface: the empty fraction of the range times the
        ' fillable height, plus the top offset. Example: round bottom, HCilinder 256, WidthTank
        ' 72, SurfaceDepth 20, Min 0, Max 100 and Value 75 give ValCil 220 and Valpos = 220 * 0.25
        ' + 10 + 2 = 67. A value equal to Max puts the surface at row 12.
        Valpos = ValCil * ((Me.Values.Max - Me.Values.Value) / (Me.Values.Max - Me.Values.Min)) + (Me.Appearance.SurfaceDepth / 2) + 2
        Dim PerCil As Single
        ' Above Min + 4, in value units, the liquid has straight sides down to PerCil and then a
        ' half-circle base. At or below that threshold PerCil equals Valpos, so the sides have no
        ' length and only a shortened arc is drawn, leaving a sliver inside the round bottom.
        If Me.Values.Value > Me.Values.Min + 4 Then
            PerCil = ValCil + (Me.Appearance.SurfaceDepth / 2)
        Else
            PerCil = Valpos
        End If
        Liquido = New Drawing2D.GraphicsPath
        Liquido.StartFigure()
        Liquido.AddLine(OffsetTank + 3, Valpos, OffsetTank + 3, PerCil)
        If Me.Values.Value > Me.Values.Min + 4 Then
            ' The arc rectangle is inset 3 pixels from each glass wall, so the liquid sits inside
            ' the glass outline.
            Liquido.AddArc(New Rectangle(CInt(OffsetTank + 3), CInt(HCilinder - WidthTank), CInt(WidthTank - 6), CInt(WidthTank - 3)), 180, -180)
        Else
            Liquido.AddArc(New Rectangle(CInt(OffsetTank + 3), CInt(HCilinder - WidthTank), CInt(WidthTank - 6), CInt(WidthTank - 3)), 160, -140)
        End If
        Liquido.AddLine(OffsetTank + WidthTank - 3, PerCil, OffsetTank + WidthTank - 3, Valpos)
        Liquido.AddLine(OffsetTank + WidthTank - 3, Valpos, OffsetTank + 3, Valpos)
        Liquido.CloseFigure()
        ' Liquid body: the same sigma-bell gradient as the glass, from a lightened liquid colour
        ' to the liquid colour.
        LiquidSurf = New LinearGradientBrush(New RectangleF(OffsetTank, 3, HCilinder, WidthTank), ControlPaint.Light(Me.Appearance.LiquidColor, 1.3), Me.Appearance.LiquidColor, LinearGradientMode.Horizontal)
        LiquidSurf.SetSigmaBellShape(Me.Appearance.SigmaFocus / 100, Me.Appearance.SigmaScale / 100)
        e.FillPath(LiquidSurf, Liquido)
        Liquido.Dispose()
        LiquidSurf.Dispose()
        ' Surface ellipse: centred on Valpos and SurfaceDepth high, filled with a second gradient
        ' between a lighter and a darker tone of the liquid colour. Fractional offsets such as 2.7
        ' are rounded to whole pixels when converted for the Rectangle.
        LiquidLight = New LinearGradientBrush(New System.Drawing.Rectangle(OffsetTank, 3, HCilinder, WidthTank), ControlPaint.Light(Me.Appearance.LiquidColor, 1.5), ControlPaint.Light(Me.Appearance.LiquidColor, 0.4), LinearGradientMode.Horizontal)
        LiquidLight.SetSigmaBellShape(Me.Appearance.SigmaFocus / 100, Me.Appearance.SigmaScale / 100)
        e.FillEllipse(LiquidLight, New Rectangle(OffsetTank + 2.7, CInt(Valpos - Me.Appearance.SurfaceDepth / 2), CInt(WidthTank - 5.7), CInt(Me.Appearance.SurfaceDepth)))
        LiquidLight.Dispose()
        ' The rim of the top opening is stroked last, so it stays visible above liquid filled up
        ' to the top.
        LiquidPen = New Pen(ControlPaint.Light(Me.Appearance.GlassColor, 0.5), 3)
        LiquidPen.Alignment = Drawing2D.PenAlignment.Center
        e.DrawEllipse(LiquidPen, New Rectangle(OffsetTank + 1, 2, WidthTank - 3, Me.Appearance.SurfaceDepth))
        LiquidPen.Dispose()

        Exit Sub

        '3d effect is activated and round darw bottom not activated
100:
        ' Flat bottom: the fillable height is the client height minus one surface depth. Example:
        ' HCilinder 256, SurfaceDepth 20, Min 0, Max 100 and Value 25 give ValCil 236 and Valpos =
        ' 236 * 0.75 + 12 = 189.
        ValCil = HCilinder - Me.Appearance.SurfaceDepth
        Valpos = ValCil * ((Me.Values.Max - Me.Values.Value) / (Me.Values.Max - Me.Values.Min)) + (Me.Appearance.SurfaceDepth / 2) + 2
        Liquido = New Drawing2D.GraphicsPath
        Liquido.StartFigure()
        Dim RaggC As Single = Me.Appearance.SurfaceDepth / 2
        ' The liquid outline follows the glass 3 pixels inside on the sides and floor, with corner
        ' arcs of radius SurfaceDepth / 2.
        Liquido.AddLine(OffsetTank + 3, Valpos, OffsetTank + 3, HCilinder - RaggC - 3)
        Liquido.AddArc(New Rectangle(CInt(OffsetTank + 3), CInt(HCilinder - (2 * RaggC) - 3), CInt(2 * RaggC), CInt(2 * RaggC)), 180, -90)
        Liquido.AddLine(OffsetTank + RaggC + 3, HCilinder - 3, OffsetTank + WidthTank - RaggC - 3, HCilinder - 3)
        Liquido.AddArc(New Rectangle(CInt(OffsetTank + WidthTank - (2 * RaggC) - 3), CInt(HCilinder - (2 * RaggC) - 3), CInt(2 * RaggC), CInt(2 * RaggC)), 90, -90)
        Liquido.AddLine(OffsetTank + WidthTank - 3, HCilinder - RaggC - 3, OffsetTank + WidthTank - 3, Valpos)
        Liquido.AddLine(OffsetTank + WidthTank - 3, Valpos, OffsetTank - 3, Valpos)
        Liquido.CloseFigure()
        LiquidSurf = New LinearGradientBrush(New RectangleF(OffsetTank, 3, HCilinder, WidthTank), ControlPaint.Light(Me.Appearance.LiquidColor, 1.3), Me.Appearance.LiquidColor, LinearGradientMode.Horizontal)
        LiquidSurf.SetSigmaBellShape(Me.Appearance.SigmaFocus / 100, Me.Appearance.SigmaScale / 100)
        e.FillPath(LiquidSurf, Liquido)
        Liquido.Dispose()
        LiquidSurf.Dispose()
        LiquidLight = New LinearGradientBrush(New System.Drawing.Rectangle(OffsetTank, 3, HCilinder, WidthTank), ControlPaint.Light(Me.Appearance.LiquidColor, 1.5), ControlPaint.Light(Me.Appearance.LiquidColor, 0.4), LinearGradientMode.Horizontal)
        LiquidLight.SetSigmaBellShape(Me.Appearance.SigmaFocus / 100, Me.Appearance.SigmaScale / 100)
        e.FillEllipse(LiquidLight, New Rectangle(OffsetTank + 2.7, CInt(Valpos - Me.Appearance.SurfaceDepth / 2), CInt(WidthTank - 5.7), CInt(Me.Appearance.SurfaceDepth)))
        LiquidLight.Dispose()
        LiquidPen = New Pen(ControlPaint.Light(Me.Appearance.GlassColor, 0.5), 3)
        LiquidPen.Alignment = Drawing2D.PenAlignment.Center
        e.DrawEllipse(LiquidPen, New Rectangle(OffsetTank + 1, 2, WidthTank - 3, Me.Appearance.SurfaceDepth))
        LiquidPen.Dispose()

        Exit Sub

        'round bottom is activated and 3d effect not activated
50:
        ' Round bottom without 3D: the same level and shape as label 150, filled with a solid
        ' liquid colour and drawn with no surface ellipse and no rim.
        ValCil = HCilinder - WidthTank / 2
        Valpos = ValCil * ((Me.Values.Max - Me.Values.Value) / (Me.Values.Max - Me.Values.Min)) + (Me.Appearance.SurfaceDepth / 2) + 2
        If Me.Values.Value > Me.Values.Min + 4 Then
            PerCil = ValCil + (Me.Appearance.SurfaceDepth / 2)
        Else
            PerCil = Valpos
        End If
        Liquido = New Drawing2D.GraphicsPath
        Liquido.StartFigure()
        Liquido.AddLine(OffsetTank + 3, Valpos, OffsetTank + 3, PerCil)
        If Me.Values.Value > Me.Values.Min + 4 Then
            Liquido.AddArc(New Rectangle(CInt(OffsetTank + 3), CInt(HCilinder - WidthTank), CInt(WidthTank - 6), CInt(WidthTank - 3)), 180, -180)
        Else
            ' Near the minimum the arc here runs from 150 to 30 degrees, narrower than the 160 to
            ' 20 used by the 3D branch.
            Liquido.AddArc(New Rectangle(CInt(OffsetTank + 3), CInt(HCilinder - WidthTank), CInt(WidthTank - 6), CInt(WidthTank - 3)), 150, -120)
        End If
        Liquido.AddLine(OffsetTank + WidthTank - 3, PerCil, OffsetTank + WidthTank - 3, Valpos)
        Liquido.AddLine(OffsetTank + WidthTank - 3, Valpos, OffsetTank + 3, Valpos)
        Liquido.CloseFigure()
        Dim lsbr As New System.Drawing.SolidBrush(Me.Appearance.LiquidColor)
        e.FillPath(lsbr, Liquido)
        Liquido.Dispose()
        lsbr.Dispose()

        Exit Sub

        'round bottom and 3d effects are not activated
25:
        ' Flat bottom without 3D: the level formula of label 100 with a solid fill and no surface
        ' ellipse.
        ValCil = HCilinder - Me.Appearance.SurfaceDepth
        Valpos = ValCil * ((Me.Values.Max - Me.Values.Value) / (Me.Values.Max - Me.Values.Min)) + (Me.Appearance.SurfaceDepth / 2) + 2
        Liquido = New Drawing2D.GraphicsPath
        Liquido.StartFigure()
        RaggC = Me.Appearance.SurfaceDepth / 2
        Liquido.AddLine(OffsetTank + 3, Valpos, OffsetTank + 3, HCilinder - RaggC - 3)
        Liquido.AddArc(New Rectangle(CInt(OffsetTank + 3), CInt(HCilinder - (2 * RaggC) - 3), CInt(2 * RaggC), CInt(2 * RaggC)), 180, -90)
        Liquido.AddLine(OffsetTank + RaggC + 3, HCilinder - 3, OffsetTank + WidthTank - RaggC - 3, HCilinder - 3)
        Liquido.AddArc(New Rectangle(CInt(OffsetTank + WidthTank - (2 * RaggC) - 3), CInt(HCilinder - (2 * RaggC) - 3), CInt(2 * RaggC), CInt(2 * RaggC)), 90, -90)
        Liquido.AddLine(OffsetTank + WidthTank - 3, HCilinder - RaggC - 3, OffsetTank + WidthTank - 3, Valpos)
        Liquido.AddLine(OffsetTank + WidthTank - 3, Valpos, OffsetTank - 3, Valpos)
        Liquido.CloseFigure()
        lsbr = New System.Drawing.SolidBrush(Me.Appearance.LiquidColor)
        e.FillPath(lsbr, Liquido)
        Liquido.Dispose()
        lsbr.Dispose()

Uscita:
    End Sub

    ''' <summary>
    ''' Draws Values.ValueInString at (Xs, Ys) in a fixed black 10-point sans-serif font, and only
    ''' while a drag or key step is in progress. Once MouseUp or KeyUp clears the flags and
    ''' repaints, the tip is gone.
    ''' </summary>
    Private Sub ValueToolTip(ByVal e As System.Drawing.Graphics)

        If Dragging = True Or KeyIncrement = True Then
            Dim TipBrush As System.Drawing.SolidBrush
            Dim FiguresFont As System.Drawing.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 10.0!, FontStyle.Regular, GraphicsUnit.Point)
            TipBrush = New System.Drawing.SolidBrush(Color.Black)
            e.DrawString(Me.Values.ValueInString, FiguresFont, TipBrush, Xs, Ys)
            TipBrush.Dispose()
            FiguresFont.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Draws the left scale with pens: a vertical base line OffsetFromGlass pixels left of the
    ''' glass, tick marks to its left, and labels further left. Ticks come in three sets: eight
    ''' minor steps per division at a quarter of DivisionLength, two medium steps at half, and one
    ''' major step at full length. Minor ticks are drawn first, then medium, then major, so a longer
    ''' tick covers a shorter one on the same row.
    ''' </summary>
    Private Sub MeasureDivisionsLeft(ByVal e As System.Drawing.Graphics)

        Dim ValDiv As Integer = ScaleProperties.OffsetFromGlass

        If Me.Appearance.RoundBottom = True Then
            ' The scale spans the height the liquid maps to, starting at RagDiv at the top.
            ' Example: HCilinder 256, WidthTank 72, SurfaceDepth 20 and 10 divisions give
            ' Decdivision = (256 - 36 - 2) / 10 = 21.8, a first tick at row 12, a last at 12 + 218
            ' = 230, and minor spacing 2.725.
            Dim Decdivision As Single = CSng((HCilinder - WidthTank / 2 - 2) / Me.Appearance.Divisions.NumberOfDivisions)
            Dim RagDiv As Single = Me.Appearance.SurfaceDepth / 2 + 2
            Dim ValDiv1 As Single = CSng(HCilinder - WidthTank / 2 + Me.Appearance.SurfaceDepth / 2)

            'Arc base divisions
            Dim ArcPen As New System.Drawing.Pen(Me.Appearance.Divisions.ArcBaseColor, 1)
            e.DrawLine(ArcPen, OffsetTank - ValDiv, RagDiv, OffsetTank - ValDiv, ValDiv1)
            ArcPen.Dispose()

            'minor divisions
            Dim MinorPen As New System.Drawing.Pen(Me.Appearance.Divisions.MinorColor, Me.Appearance.Divisions.DivisionWidth)
            Dim Minor_Dec As Single = Decdivision / 8
            Dim RaggioDiv2 As Single = CSng(Me.Appearance.Divisions.DivisionLength / 4)
            ' Loop bounds are inclusive, so N divisions give 8N + 1 minor, 2N + 1 medium and N + 1
            ' major ticks, and each set reaches both ends of the scale.
            For i As Int16 = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
                e.DrawLine(MinorPen, OffsetTank - ValDiv - 1, RagDiv + i * Minor_Dec, OffsetTank - ValDiv - 1 - RaggioDiv2, RagDiv + i * Minor_Dec)
            Next
            MinorPen.Dispose()

            'medium divisions
            Dim MediumPen As New System.Drawing.Pen(Me.Appearance.Divisions.MediumColor, Me.Appearance.Divisions.DivisionWidth)
            Dim Medium_Dec As Single = Decdivision / 2
            Dim RaggioMedium As Single = CSng(Me.Appearance.Divisions.DivisionLength / 2)
            For i As Int16 = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
                e.DrawLine(MediumPen, OffsetTank - ValDiv - 1, RagDiv + i * Medium_Dec, OffsetTank - ValDiv - 1 - RaggioMedium, RagDiv + i * Medium_Dec)
            Next
            MediumPen.Dispose()

            'big divisions
            Dim MayorPen As New System.Drawing.Pen(Me.Appearance.Divisions.MayorColor, Me.Appearance.Divisions.DivisionWidth)
            For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
                e.DrawLine(MayorPen, OffsetTank - ValDiv - 1, RagDiv + i * Decdivision, OffsetTank - ValDiv - 1 - Me.Appearance.Divisions.DivisionLength, RagDiv + i * Decdivision)
            Next
            MayorPen.Dispose()

            'draw string measurement
            Dim FiguresFont As System.Drawing.Font = Me.Font
            ' Labels use the control's own Font, so it is not disposed here; only the brush is.
            Dim myBrush As New System.Drawing.SolidBrush(Me.ForeColor)
            ' Labels run from Max at the top down to Min at the bottom in equal steps. Example:
            ' Min 0, Max 100 and 10 divisions give IncVal 10 and labels 100, 90, and so on down to
            ' 0, each formatted with the scale's Unit and Format.
            Dim IncVal As Single = CSng((Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions)
            For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
                Dim cStampa As String = DraleVik.Varie.FormatOutput(Me.Values.Max - i * IncVal, ScaleProperties.Unit, ScaleProperties.Format)
                Dim SX As Single = CSng(OffsetTank - Me.Appearance.Divisions.DivisionLength)
                ' Labels are right-aligned against the ticks. The measured text width is
                ' subtracted so the text ends just left of the major tick ends, and half the
                ' measured height is subtracted so the text centres on its tick row.
                Dim X As Single = SX - e.MeasureString(cStampa, FiguresFont).Width - ValDiv - 3
                Dim SY As Single = RagDiv + i * Decdivision
                Dim Y As Single = SY - e.MeasureString(cStampa, FiguresFont).Height / 2
                e.DrawString(cStampa, FiguresFont, myBrush, X, Y)
            Next
            myBrush.Dispose()
        Else
            ' Flat bottom: the scale spans the client height less one surface depth, matching the
            ' flat-bottom liquid mapping. Example: HCilinder 256, SurfaceDepth 20 and 10 divisions
            ' give Decdivision 23.4, with ticks from row 12 to row 246.
            Dim Decdivision As Single = CSng((HCilinder - Me.Appearance.SurfaceDepth - 2) / Me.Appearance.Divisions.NumberOfDivisions)
            Dim RagDiv As Single = Me.Appearance.SurfaceDepth / 2 + 2
            Dim ValDiv1 As Single = CSng(HCilinder - Me.Appearance.SurfaceDepth / 2)

            'Arc base divisions
            Dim ArcPen As New System.Drawing.Pen(Me.Appearance.Divisions.ArcBaseColor, 1)
            e.DrawLine(ArcPen, OffsetTank - ValDiv, RagDiv, OffsetTank - ValDiv, ValDiv1)
            ArcPen.Dispose()

            'minor divisions
            Dim MinorPen As New System.Drawing.Pen(Me.Appearance.Divisions.MinorColor, Me.Appearance.Divisions.DivisionWidth)
            Dim Minor_Dec As Single = Decdivision / 8
            Dim RaggioDiv2 As Single = CSng(Me.Appearance.Divisions.DivisionLength / 4)
            For i As Int16 = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
                e.DrawLine(MinorPen, OffsetTank - ValDiv - 1, RagDiv + i * Minor_Dec, OffsetTank - ValDiv - 1 - RaggioDiv2, RagDiv + i * Minor_Dec)
            Next
            MinorPen.Dispose()

            'medium divisions
            Dim MediumPen As New System.Drawing.Pen(Me.Appearance.Divisions.MediumColor, Me.Appearance.Divisions.DivisionWidth)
            Dim Medium_Dec As Single = Decdivision / 2
            Dim RaggioMedium As Single = CSng(Me.Appearance.Divisions.DivisionLength / 2)
            For i As Int16 = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
                e.DrawLine(MediumPen, OffsetTank - ValDiv - 1, RagDiv + i * Medium_Dec, OffsetTank - ValDiv - 1 - RaggioMedium, RagDiv + i * Medium_Dec)
            Next
            MediumPen.Dispose()

            'big divisions
            Dim MayorPen As New System.Drawing.Pen(Me.Appearance.Divisions.MayorColor, Me.Appearance.Divisions.DivisionWidth)
            For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
                e.DrawLine(MayorPen, OffsetTank - ValDiv - 1, RagDiv + i * Decdivision, OffsetTank - ValDiv - 1 - Me.Appearance.Divisions.DivisionLength, RagDiv + i * Decdivision)
            Next
            MayorPen.Dispose()

            'draw string measurement
            Dim FiguresFont As System.Drawing.Font = Me.Font
            Dim myBrush As New System.Drawing.SolidBrush(Me.ForeColor)
            Dim IncVal As Single = CSng((Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions)
            For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
                Dim cStampa As String = DraleVik.Varie.FormatOutput(Me.Values.Max - i * IncVal, ScaleProperties.Unit, ScaleProperties.Format)
                Dim SX As Single = CSng(OffsetTank - Me.Appearance.Divisions.DivisionLength)
                Dim X As Single = SX - e.MeasureString(cStampa, FiguresFont).Width - ValDiv - 3
                Dim SY As Single = RagDiv + i * Decdivision
                Dim Y As Single = SY - e.MeasureString(cStampa, FiguresFont).Height / 2
                e.DrawString(cStampa, FiguresFont, myBrush, X, Y)
            Next
            myBrush.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Mirror of MeasureDivisionsLeft on the right side: the base line sits OffsetFromGlass pixels
    ''' right of the glass and the ticks grow rightwards. The labels start at one fixed X, so they
    ''' are left-aligned and only their height is measured.
    ''' </summary>
    Private Sub MeasureDivisionsRight(ByVal e As System.Drawing.Graphics)

        Dim ValDiv As Integer = ScaleProperties.OffsetFromGlass

        If Me.Appearance.RoundBottom = True Then
            Dim Decdivision As Single = CSng((HCilinder - WidthTank / 2 - 2) / Me.Appearance.Divisions.NumberOfDivisions)
            Dim RagDiv As Single = Me.Appearance.SurfaceDepth / 2 + 2
            Dim ValDiv1 As Single = CSng(HCilinder - WidthTank / 2 + Me.Appearance.SurfaceDepth / 2)

            'Arc base divisions
            Dim ArcPen As New System.Drawing.Pen(Me.Appearance.Divisions.ArcBaseColor, 1)
            e.DrawLine(ArcPen, OffsetTank + WidthTank + ValDiv, RagDiv, OffsetTank + WidthTank + ValDiv, ValDiv1)
            ArcPen.Dispose()

            'minor divisions
            Dim MinorPen As New System.Drawing.Pen(Me.Appearance.Divisions.MinorColor, Me.Appearance.Divisions.DivisionWidth)
            Dim Minor_Dec As Single = Decdivision / 8
            Dim RaggioDiv2 As Single = CSng(Me.Appearance.Divisions.DivisionLength / 4)
            For i As Int16 = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
                e.DrawLine(MinorPen, OffsetTank + WidthTank + ValDiv + 1, RagDiv + i * Minor_Dec, OffsetTank + WidthTank + ValDiv + 1 + RaggioDiv2, RagDiv + i * Minor_Dec)
            Next
            MinorPen.Dispose()

            'medium divisions
            Dim MediumPen As New System.Drawing.Pen(Me.Appearance.Divisions.MediumColor, Me.Appearance.Divisions.DivisionWidth)
            Dim Medium_Dec As Single = Decdivision / 2
            Dim RaggioMedium As Single = CSng(Me.Appearance.Divisions.DivisionLength / 2)
            For i As Int16 = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
                e.DrawLine(MediumPen, OffsetTank + WidthTank + ValDiv + 1, RagDiv + i * Medium_Dec, OffsetTank + WidthTank + ValDiv + 1 + RaggioMedium, RagDiv + i * Medium_Dec)
            Next
            MediumPen.Dispose()

            'big divisions
            Dim MayorPen As New System.Drawing.Pen(Me.Appearance.Divisions.MayorColor, Me.Appearance.Divisions.DivisionWidth)
            For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
                e.DrawLine(MayorPen, OffsetTank + WidthTank + ValDiv + 1, RagDiv + i * Decdivision, OffsetTank + WidthTank + ValDiv + 1 + Me.Appearance.Divisions.DivisionLength, RagDiv + i * Decdivision)
            Next
            MayorPen.Dispose()

            'draw string measurement
            Dim FiguresFont As System.Drawing.Font = Me.Font
            Dim myBrush As New System.Drawing.SolidBrush(Me.ForeColor)
            ' Label X lies past the glass, the offset and a full major tick, plus 3 pixels.
            ' Example: OffsetTank 36, WidthTank 72, OffsetFromGlass 10 and DivisionLength 12 give
            ' X = 133.
            Dim X As Single = CSng(OffsetTank + WidthTank + Me.Appearance.Divisions.DivisionLength + ValDiv + 3)
            Dim IncVal As Single = CSng((Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions)
            For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
                Dim cStampa As String = DraleVik.Varie.FormatOutput(Me.Values.Max - i * IncVal, ScaleProperties.Unit, ScaleProperties.Format)
                Dim SY As Single = RagDiv + i * Decdivision
                Dim Y As Single = SY - e.MeasureString(cStampa, FiguresFont).Height / 2
                e.DrawString(cStampa, FiguresFont, myBrush, X, Y)
            Next
            myBrush.Dispose()
        Else
            Dim Decdivision As Single = CSng((HCilinder - Me.Appearance.SurfaceDepth - 2) / Me.Appearance.Divisions.NumberOfDivisions)
            Dim RagDiv As Single = Me.Appearance.SurfaceDepth / 2 + 2
            Dim ValDiv1 As Single = CSng(HCilinder - Me.Appearance.SurfaceDepth / 2)

            'Arc base divisions
            Dim ArcPen As New System.Drawing.Pen(Me.Appearance.Divisions.ArcBaseColor, 1)
            e.DrawLine(ArcPen, OffsetTank + WidthTank + ValDiv, RagDiv, OffsetTank + WidthTank + ValDiv, ValDiv1)
            ArcPen.Dispose()

            'minor divisions
            Dim MinorPen As New System.Drawing.Pen(Me.Appearance.Divisions.MinorColor, Me.Appearance.Divisions.DivisionWidth)
            Dim Minor_Dec As Single = Decdivision / 8
            Dim RaggioDiv2 As Single = CSng(Me.Appearance.Divisions.DivisionLength / 4)
            For i As Int16 = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
                e.DrawLine(MinorPen, OffsetTank + WidthTank + ValDiv + 1, RagDiv + i * Minor_Dec, OffsetTank + WidthTank + ValDiv + 1 + RaggioDiv2, RagDiv + i * Minor_Dec)
            Next
            MinorPen.Dispose()

            'medium divisions
            Dim MediumPen As New System.Drawing.Pen(Me.Appearance.Divisions.MediumColor, Me.Appearance.Divisions.DivisionWidth)
            Dim Medium_Dec As Single = Decdivision / 2
            Dim RaggioMedium As Single = CSng(Me.Appearance.Divisions.DivisionLength / 2)
            For i As Int16 = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
                e.DrawLine(MediumPen, OffsetTank + WidthTank + ValDiv + 1, RagDiv + i * Medium_Dec, OffsetTank + WidthTank + ValDiv + 1 + RaggioMedium, RagDiv + i * Medium_Dec)
            Next
            MediumPen.Dispose()

            'big divisions
            Dim MayorPen As New System.Drawing.Pen(Me.Appearance.Divisions.MayorColor, Me.Appearance.Divisions.DivisionWidth)
            For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
                e.DrawLine(MayorPen, OffsetTank + WidthTank + ValDiv + 1, RagDiv + i * Decdivision, OffsetTank + WidthTank + ValDiv + 1 + Me.Appearance.Divisions.DivisionLength, RagDiv + i * Decdivision)
            Next
            MayorPen.Dispose()

            'draw string measurement
            Dim FiguresFont As System.Drawing.Font = Me.Font
            Dim myBrush As New System.Drawing.SolidBrush(Me.ForeColor)
            Dim X As Single = CSng(OffsetTank + WidthTank + Me.Appearance.Divisions.DivisionLength + ValDiv + 3)
            Dim IncVal As Single = CSng((Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions)
            For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
                Dim cStampa As String = DraleVik.Varie.FormatOutput(Me.Values.Max - i * IncVal, ScaleProperties.Unit, ScaleProperties.Format)
                Dim SY As Single = RagDiv + i * Decdivision
                Dim Y As Single = SY - e.MeasureString(cStampa, FiguresFont).Height / 2
                e.DrawString(cStampa, FiguresFont, myBrush, X, Y)
            Next
            myBrush.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Paints the coloured band beside each scale as three stacked segments: EndColor at the top,
    ''' MiddleColor below it and StartColor at the bottom. The top two take EndColorPercent and
    ''' MiddleColorPercent of the fillable height, and the bottom one takes the rest. Each band sits
    ''' OffsetFromGlass - 2 pixels from the glass and is BackgroundScaleWidth wide.
    ''' </summary>
    Private Sub DrawBackground(ByVal e As System.Drawing.Graphics)
        Dim ValDiv As Integer = ScaleProperties.OffsetFromGlass

        If Me.Appearance.RoundBottom = True Then
            Dim HCil As Single = Me.ClientRectangle.Height - (WidthTank / 2)
            Dim EndPercent As Single = (HCil * (Me.Appearance.BackgroundProperties.EndColorPercent / 100))
            Dim MidPercent As Single = (HCil * (Me.Appearance.BackgroundProperties.MiddleColorPercent / 100))
            ' Example: client height 256, WidthTank 72, SurfaceDepth 20, and 20 and 30 percent
            ' give HCil 220, EndPercent 44, MidPercent 66 and StartPersent 220 - 44 - 66 + 4 =
            ' 114. The top segment starts at row 9 and is 45 high, so it ends at row 54, exactly
            ' where the middle segment begins.
            Dim StartPersent As Single = HCil - (EndPercent) - (MidPercent) + 4

            If ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Left Then
                'end line part
                Dim End_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.EndColor)
                ' Left band: its right edge is OffsetFromGlass - 2 pixels left of the glass, so
                ' the base line falls inside it, and the ticks drawn afterwards paint over it.
                e.FillRectangle(End_Br, New Rectangle(CInt(OffsetTank - (ValDiv - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt((Me.Appearance.SurfaceDepth / 2) - 1), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(EndPercent + 1)))
                End_Br.Dispose()
                'middle line part
                Dim Middle_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.MiddleColor)
                e.FillRectangle(Middle_Br, New Rectangle(CInt(OffsetTank - (ValDiv - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(MidPercent + 1)))
                Middle_Br.Dispose()
                'start line part
                Dim Start_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.StartColor)
                e.FillRectangle(Start_Br, New Rectangle(CInt(OffsetTank - (ValDiv - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent + MidPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(StartPersent)))
                Start_Br.Dispose()
            ElseIf ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Right Then
                'end line part
                Dim End_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.EndColor)
                ' Right band: it starts OffsetFromGlass - 2 pixels right of the glass and extends
                ' BackgroundScaleWidth outward.
                e.FillRectangle(End_Br, New Rectangle(CInt(OffsetTank + WidthTank + (ValDiv - 2)), CInt((Me.Appearance.SurfaceDepth / 2) - 1), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(EndPercent + 1)))
                End_Br.Dispose()
                'middle line part
                Dim Middle_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.MiddleColor)
                e.FillRectangle(Middle_Br, New Rectangle(CInt(OffsetTank + WidthTank + (ValDiv - 2)), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(MidPercent + 1)))
                Middle_Br.Dispose()
                'start line part
                Dim Start_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.StartColor)
                e.FillRectangle(Start_Br, New Rectangle(CInt(OffsetTank + WidthTank + (ValDiv - 2)), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent + MidPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(StartPersent)))
                Start_Br.Dispose()
            ElseIf ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Both Then
                'end line part
                Dim End_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.EndColor)
                ' With scales on both sides, each segment's brush fills one rectangle per side
                ' before it is disposed.
                e.FillRectangle(End_Br, New Rectangle(CInt(OffsetTank - (ValDiv - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt((Me.Appearance.SurfaceDepth / 2) - 1), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(EndPercent + 1)))
                e.FillRectangle(End_Br, New Rectangle(CInt(OffsetTank + WidthTank + (ValDiv - 2)), CInt((Me.Appearance.SurfaceDepth / 2) - 1), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(EndPercent + 1)))
                End_Br.Dispose()
                'middle line part
                Dim Middle_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.MiddleColor)
                e.FillRectangle(Middle_Br, New Rectangle(CInt(OffsetTank - (ValDiv - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(MidPercent + 1)))
                e.FillRectangle(Middle_Br, New Rectangle(CInt(OffsetTank + WidthTank + (ValDiv - 2)), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(MidPercent + 1)))
                Middle_Br.Dispose()
                'start line part
                Dim Start_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.StartColor)
                e.FillRectangle(Start_Br, New Rectangle(CInt(OffsetTank - (ValDiv - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent + MidPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(StartPersent)))
                e.FillRectangle(Start_Br, New Rectangle(CInt(OffsetTank + WidthTank + (ValDiv - 2)), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent + MidPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(StartPersent)))
                Start_Br.Dispose()
            End If
        Else
            ' Flat bottom: the height base is the client height less one surface depth, and the
            ' rectangles add a few fixed pixels to their heights. Example: client height 256,
            ' SurfaceDepth 20, and 20 and 30 percent give segments of 47.2, 70.8 and 118 before
            ' those additions.
            Dim HCil As Single = Me.ClientRectangle.Height - Me.Appearance.SurfaceDepth
            Dim EndPercent As Single = (HCil * (Me.Appearance.BackgroundProperties.EndColorPercent / 100))
            Dim MidPercent As Single = (HCil * (Me.Appearance.BackgroundProperties.MiddleColorPercent / 100))
            Dim StartPersent As Single = HCil - (EndPercent) - (MidPercent)

            If ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Left Then
                'end line part
                Dim End_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.EndColor)
                e.FillRectangle(End_Br, New Rectangle(CInt(OffsetTank - (ValDiv - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt((Me.Appearance.SurfaceDepth / 2) - 1), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(EndPercent + 2)))
                End_Br.Dispose()
                'middle line part
                Dim Middle_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.MiddleColor)
                e.FillRectangle(Middle_Br, New Rectangle(CInt(OffsetTank - (ValDiv - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(MidPercent + 2)))
                Middle_Br.Dispose()
                'start line part
                Dim Start_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.StartColor)
                e.FillRectangle(Start_Br, New Rectangle(CInt(OffsetTank - (ValDiv - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent + MidPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(StartPersent + 3)))
                Start_Br.Dispose()
            ElseIf ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Right Then
                'end line part
                Dim End_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.EndColor)
                e.FillRectangle(End_Br, New Rectangle(CInt(OffsetTank + WidthTank + (ValDiv - 2)), CInt((Me.Appearance.SurfaceDepth / 2) - 1), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(EndPercent + 1)))
                End_Br.Dispose()
                'middle line part
                Dim Middle_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.MiddleColor)
                e.FillRectangle(Middle_Br, New Rectangle(CInt(OffsetTank + WidthTank + (ValDiv - 2)), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(MidPercent + 1)))
                Middle_Br.Dispose()
                'start line part
                Dim Start_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.StartColor)
                e.FillRectangle(Start_Br, New Rectangle(CInt(OffsetTank + WidthTank + (ValDiv - 2)), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent + MidPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(StartPersent + 3)))
                Start_Br.Dispose()
            ElseIf ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Both Then
                'end line part
                Dim End_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.EndColor)
                e.FillRectangle(End_Br, New Rectangle(CInt(OffsetTank - (ValDiv - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt((Me.Appearance.SurfaceDepth / 2) - 1), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(EndPercent + 1)))
                e.FillRectangle(End_Br, New Rectangle(CInt(OffsetTank + WidthTank + (ValDiv - 2)), CInt((Me.Appearance.SurfaceDepth / 2) - 1), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(EndPercent + 1)))
                End_Br.Dispose()
                'middle line part
                Dim Middle_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.MiddleColor)
                e.FillRectangle(Middle_Br, New Rectangle(CInt(OffsetTank - (ValDiv - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(MidPercent + 1)))
                e.FillRectangle(Middle_Br, New Rectangle(CInt(OffsetTank + WidthTank + (ValDiv - 2)), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(MidPercent + 1)))
                Middle_Br.Dispose()
                'start line part
                Dim Start_Br As New System.Drawing.SolidBrush(Me.Appearance.BackgroundProperties.StartColor)
                e.FillRectangle(Start_Br, New Rectangle(CInt(OffsetTank - (ValDiv - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent + MidPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(StartPersent + 3)))
                e.FillRectangle(Start_Br, New Rectangle(CInt(OffsetTank + WidthTank + (ValDiv - 2)), CInt((Me.Appearance.SurfaceDepth / 2) + EndPercent + MidPercent), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(StartPersent + 3)))
                Start_Br.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the Region that shapes the control from the glass outline, the top ellipse in 3D
    ''' style, the band rectangles and, through the Division helpers, every tick and label outline.
    ''' Pixels outside a control's Region are neither shown nor given mouse input, which lets
    ''' whatever lies behind the control show through around the tank.
    ''' </summary>
    Private Sub MakeGlass(ByVal e As System.Drawing.Graphics)

        Dim path As New System.Drawing.Drawing2D.GraphicsPath

        If Me.Appearance.RoundBottom = True Then
            path.StartFigure()
            Dim ValCil As Single = Me.Appearance.SurfaceDepth / 2 + 1
            path.AddLine(OffsetTank, ValCil, OffsetTank, HCilinder - WidthTank)
            path.AddArc(New Rectangle(OffsetTank, HCilinder - WidthTank, WidthTank, WidthTank), 180, -180)
            path.AddLine(OffsetTank + WidthTank, HCilinder, OffsetTank + WidthTank, ValCil)
            path.AddLine(OffsetTank + WidthTank, ValCil, OffsetTank, ValCil)
            path.AddLine(OffsetTank + WidthTank, ValCil, OffsetTank, ValCil)
            path.CloseFigure()
        Else
            path.StartFigure()
            Dim ValCil As Single = Me.Appearance.SurfaceDepth / 2 + 1
            Dim RagCil As Single = Me.Appearance.SurfaceDepth / 2
            path.AddLine(OffsetTank, ValCil, OffsetTank, HCilinder - RagCil)
            path.AddArc(New Rectangle(OffsetTank, CInt(HCilinder - (2 * RagCil)), CInt(2 * RagCil), CInt(2 * RagCil)), 180, -90)
            path.AddLine(OffsetTank + RagCil, HCilinder, OffsetTank + WidthTank - RagCil, HCilinder)
            path.AddArc(New Rectangle(CInt(OffsetTank + WidthTank - (2 * RagCil)), CInt(HCilinder - (2 * RagCil)), CInt(2 * RagCil), CInt(2 * RagCil)), 90, -90)
            path.AddLine(OffsetTank + WidthTank, HCilinder - RagCil, OffsetTank + WidthTank, ValCil)
            path.AddLine(OffsetTank + WidthTank, ValCil, OffsetTank, ValCil)
            path.CloseFigure()
        End If

        ' The Region takes its shape from the path when it is created, so the path can be disposed
        ' straight away.
        Dim glassRegion As New Region(path)

        path.Dispose()

        ' In 3D style the top ellipse rises above the outline's top edge at ValCil, so it is added
        ' here; without it the upper half of the opening would fall outside the Region.
        If Me.Appearance.Style3D = True Then
            Dim padon As New System.Drawing.Drawing2D.GraphicsPath
            padon.StartFigure()
            padon.AddEllipse(New Rectangle(CInt(OffsetTank + 1), 2, CInt(WidthTank - 2), CInt(Me.Appearance.SurfaceDepth)))
            padon.CloseFigure()
            Dim regionpadon As New Region(padon)
            glassRegion.Union(regionpadon)
            padon.Dispose()
            regionpadon.Dispose()
        End If

        ' Band rectangles start at SurfaceDepth / 2 - 1 and run down ValBack pixels, the fillable
        ' height plus 3, at the same x positions DrawBackground uses.
        If Me.Appearance.BackgroundProperties.BackgroundScale = True Then
            Dim ValDiv As Integer = ScaleProperties.OffsetFromGlass
            Dim ValBack As Single
            Dim path2 As New System.Drawing.Drawing2D.GraphicsPath
            If Me.Appearance.RoundBottom = True Then
                ValBack = HCilinder - (WidthTank / 2) + 3
            Else
                ValBack = HCilinder - Me.Appearance.SurfaceDepth + 3
            End If
            If ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Left Then
                path2.AddRectangle(New Rectangle(CInt(OffsetTank - (ValDiv - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt((Me.Appearance.SurfaceDepth / 2) - 1), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(ValBack)))
            ElseIf ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Right Then
                path2.AddRectangle(New Rectangle(CInt(OffsetTank + WidthTank + (ValDiv - 2)), CInt((Me.Appearance.SurfaceDepth / 2) - 1), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(ValBack)))
            ElseIf ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Both Then
                path2.AddRectangle(New Rectangle(CInt(OffsetTank - (ValDiv - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt((Me.Appearance.SurfaceDepth / 2) - 1), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(ValBack)))
                path2.AddRectangle(New Rectangle(CInt(OffsetTank + WidthTank + (ValDiv - 2)), CInt((Me.Appearance.SurfaceDepth / 2) - 1), CInt(Me.Appearance.BackgroundProperties.BackgroundScaleWidth), CInt(ValBack)))
            End If
            Dim regionbackscale As New Region(path2)
            glassRegion.Union(regionbackscale)
            regionbackscale.Dispose()
            path2.Dispose()
        End If

        ' The tick helpers paint the scale again as filled regions and widen glassRegion with each
        ' shape. A round bottom uses the Lt/Rt pair and a flat bottom the Ls/Rs pair, which differ
        ' in the scale height.
        If Me.Appearance.Divisions.Divisions = True Then
            If Me.Appearance.RoundBottom = True Then
                If ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Left Then
                    DivisionLt(glassRegion, e)
                ElseIf ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Right Then
                    DivisionRt(glassRegion, e)
                ElseIf ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Both Then
                    DivisionLt(glassRegion, e)
                    DivisionRt(glassRegion, e)
                End If
            Else
                If ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Left Then
                    DivisionLs(glassRegion, e)
                ElseIf ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Right Then
                    DivisionRs(glassRegion, e)
                ElseIf ScaleProperties.ScalePosition = TankScaleMeasurement.ScalePositions.Both Then
                    DivisionLs(glassRegion, e)
                    DivisionRs(glassRegion, e)
                End If
            End If
        End If

        ' The Region is assigned only after every union has been made.
        ' The control keeps this Region, so it is not disposed here.
        If IsNothing(Me.Region) OrElse Not Me.Region.Equals(glassRegion, e) Then Me.Region = glassRegion

    End Sub

    ''' <summary>
    ''' Left scale for a round bottom, built from shapes instead of pen strokes so each can join the
    ''' Region. Every tick is a four-point rectangle DivisionWidth tall centred on its row, and the
    ''' labels become text outlines. Each set is gathered into one path, turned into a Region,
    ''' filled with its colour and united into RegH, which the caller owns and later assigns.
    ''' </summary>
    Private Sub DivisionLt(ByVal RegH As Region, ByVal Gr As Graphics)

        Dim ValDiv As Integer = ScaleProperties.OffsetFromGlass
        ' Same spacing as the round-bottom branch of MeasureDivisionsLeft, read from
        ' ClientRectangle.Height instead of HCilinder; both hold the client height of the same
        ' paint.
        Dim Decdivision As Single = CSng(((Me.ClientRectangle.Height - (WidthTank / 2)) - 2) / Me.Appearance.Divisions.NumberOfDivisions)
        Dim widthline As Single = Me.Appearance.Divisions.DivisionWidth
        Dim PolyPoints(3) As PointF

        'Arc base divisions
        Dim RagDiv As Single = Me.Appearance.SurfaceDepth / 2 + 2
        Dim ValDiv1 As Single = CSng((Me.ClientRectangle.Height - (WidthTank / 2)) + (Me.Appearance.SurfaceDepth / 2))
        Dim Pn1 As New Drawing2D.GraphicsPath
        Pn1.StartFigure()
        Dim toRegion As Region
        Dim Br1 As New System.Drawing.SolidBrush(Me.Appearance.Divisions.ArcBaseColor)
        ' The base line is a one-pixel-wide rectangle running from one pixel above the first tick
        ' row to one pixel below ValDiv1.
        PolyPoints(0) = New PointF(CSng(OffsetTank - ValDiv), CSng(RagDiv - 1))
        PolyPoints(1) = New PointF(CSng(OffsetTank - ValDiv + 1), CSng(RagDiv - 1))
        PolyPoints(2) = New PointF(CSng(OffsetTank - ValDiv + 1), CSng(ValDiv1 + 1))
        PolyPoints(3) = New PointF(CSng(OffsetTank - ValDiv), CSng(ValDiv1 + 1))
        Pn1.AddPolygon(PolyPoints)
        Pn1.CloseFigure()
        toRegion = New Region(Pn1)
        Gr.FillRegion(Br1, toRegion)
        RegH.Union(toRegion)
        Pn1.Dispose()
        Br1.Dispose()
        toRegion.Dispose()

        'minor divisions
        Dim Minor_Dec As Single = Decdivision / 8
        Dim Pn2 As New Drawing2D.GraphicsPath
        Dim RaggioDiv2 As Single = CSng(Me.Appearance.Divisions.DivisionLength / 4)
        ' Each pass overwrites the same PolyPoints array; AddPolygon copies the points into the
        ' path, so every tick keeps its own figure.
        For i As Int16 = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
            PolyPoints(0) = New PointF(CSng(OffsetTank - ValDiv - 1), CSng(RagDiv + i * Minor_Dec - widthline / 2))
            PolyPoints(1) = New PointF(CSng(OffsetTank - ValDiv - 1 - RaggioDiv2), CSng(RagDiv + i * Minor_Dec - widthline / 2))
            PolyPoints(2) = New PointF(CSng(OffsetTank - ValDiv - 1 - RaggioDiv2), CSng(RagDiv + i * Minor_Dec + widthline / 2))
            PolyPoints(3) = New PointF(CSng(OffsetTank - ValDiv - 1), CSng(RagDiv + i * Minor_Dec + widthline / 2))
            Pn2.AddPolygon(PolyPoints)
        Next
        Dim Br2 As New System.Drawing.SolidBrush(Me.Appearance.Divisions.MinorColor)
        Dim toRegion2 As New Region(Pn2)
        Gr.FillRegion(Br2, toRegion2)
        RegH.Union(toRegion2)
        Pn2.Dispose()
        Br2.Dispose()
        toRegion2.Dispose()

        'medium divisions
        Dim Medium_Dec As Single = Decdivision / 2
        Dim PnM As New Drawing2D.GraphicsPath
        Dim RaggioMedium As Single = CSng(Me.Appearance.Divisions.DivisionLength / 2)
        For i As Int16 = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
            PolyPoints(0) = New PointF(CSng(OffsetTank - ValDiv - 1), CSng(RagDiv + i * Medium_Dec - widthline / 2))
            PolyPoints(1) = New PointF(CSng(OffsetTank - ValDiv - 1 - RaggioMedium), CSng(RagDiv + i * Medium_Dec - widthline / 2))
            PolyPoints(2) = New PointF(CSng(OffsetTank - ValDiv - 1 - RaggioMedium), CSng(RagDiv + i * Medium_Dec + widthline / 2))
            PolyPoints(3) = New PointF(CSng(OffsetTank - ValDiv - 1), CSng(RagDiv + i * Medium_Dec + widthline / 2))
            PnM.AddPolygon(PolyPoints)
        Next
        Dim BrM As New System.Drawing.SolidBrush(Me.Appearance.Divisions.MediumColor)
        Dim ToRegionM As New Region(PnM)
        Gr.FillRegion(BrM, ToRegionM)
        RegH.Union(ToRegionM)
        PnM.Dispose()
        BrM.Dispose()
        ToRegionM.Dispose()

        'big divisions
        Dim PnB As New Drawing2D.GraphicsPath
        For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
            PolyPoints(0) = New PointF(CSng(OffsetTank - ValDiv), CSng(RagDiv + i * Decdivision - widthline / 2))
            PolyPoints(1) = New PointF(CSng(OffsetTank - ValDiv - Me.Appearance.Divisions.DivisionLength), CSng(RagDiv + i * Decdivision - widthline / 2))
            PolyPoints(2) = New PointF(CSng(OffsetTank - ValDiv - Me.Appearance.Divisions.DivisionLength), CSng(RagDiv + i * Decdivision + widthline / 2))
            PolyPoints(3) = New PointF(CSng(OffsetTank - ValDiv), CSng(RagDiv + i * Decdivision + widthline / 2))
            PnB.AddPolygon(PolyPoints)
        Next
        Dim BrB As New System.Drawing.SolidBrush(Me.Appearance.Divisions.MayorColor)
        Dim ToRegionB As New Region(PnB)
        Gr.FillRegion(BrB, ToRegionB)
        RegH.Union(ToRegionB)
        PnB.Dispose()
        BrB.Dispose()
        ToRegionB.Dispose()

        'draw string measurement
        Dim FiguresFont As System.Drawing.Font = Me.Font
        Dim myBrush As New System.Drawing.SolidBrush(Me.ForeColor)
        Dim IncVal As Single = CSng((Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions)
        Dim myPath As New System.Drawing.Drawing2D.GraphicsPath
        For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
            Dim cStampa As String = DraleVik.Varie.FormatOutput(Me.Values.Max - i * IncVal, ScaleProperties.Unit, ScaleProperties.Format)
            Dim SX As Single = CSng(OffsetTank - Me.Appearance.Divisions.DivisionLength)
            Dim SY As Single = CSng(RagDiv + i * Decdivision)
            ' The measured width right-aligns each label, as in MeasureDivisionsLeft.
            Dim Lun_String As Single = CType(Gr.MeasureString(cStampa, FiguresFont), System.Drawing.SizeF).Width
            Dim X As Single = SX - Lun_String - ValDiv - 3
            Dim ValH As Single = CType(Gr.MeasureString(cStampa, FiguresFont), System.Drawing.SizeF).Height
            Dim Y As Single = SY - ValH / 2
            ' AddString takes the em size in path units, and here that is the measured line height
            ' of the control font. FontStyle 0 is Regular, and GenericTypographic avoids the extra
            ' padding of the default string format.
            myPath.AddString(cStampa, Me.Font.FontFamily, 0, CType(Gr.MeasureString(cStampa, FiguresFont), System.Drawing.SizeF).Height, New PointF(X, Y), StringFormat.GenericTypographic)
        Next
        Dim BrC As New System.Drawing.SolidBrush(Me.ForeColor)
        ' Filling this region paints the label outlines over the labels MeasureDivisionsLeft drew
        ' earlier in the same paint. Uniting it into RegH makes the glyph shapes themselves, not
        ' their boxes, part of the control.
        Dim ToRegionC As New Region(myPath)
        Gr.FillRegion(BrC, ToRegionC)
        RegH.Union(ToRegionC)
        myPath.Dispose()
        BrC.Dispose()
        ToRegionC.Dispose()

    End Sub

    ''' <summary>
    ''' Right-side counterpart of DivisionLt: the ticks start one pixel right of the base line and
    ''' grow rightwards, and the labels share one left X.
    ''' </summary>
    Private Sub DivisionRt(ByVal RegH As Region, ByVal Gr As Graphics)

        Dim ValDiv As Integer = ScaleProperties.OffsetFromGlass
        Dim Decdivision As Single = CSng(((Me.ClientRectangle.Height - (WidthTank / 2)) - 2) / Me.Appearance.Divisions.NumberOfDivisions)
        Dim widthline As Single = Me.Appearance.Divisions.DivisionWidth
        Dim PolyPoints(3) As PointF

        'Arc base divisions
        Dim RagDiv As Single = Me.Appearance.SurfaceDepth / 2 + 2
        Dim ValDiv1 As Single = CSng((Me.ClientRectangle.Height - (WidthTank / 2)) + (Me.Appearance.SurfaceDepth / 2))
        Dim Pn1 As New Drawing2D.GraphicsPath
        Pn1.StartFigure()
        Dim toRegion As Region
        Dim Br1 As New System.Drawing.SolidBrush(Me.Appearance.Divisions.ArcBaseColor)
        PolyPoints(0) = New PointF(CSng(OffsetTank + WidthTank + ValDiv), CSng(RagDiv - 1))
        PolyPoints(1) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(RagDiv - 1))
        PolyPoints(2) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(ValDiv1 + 1))
        PolyPoints(3) = New PointF(CSng(OffsetTank + WidthTank + ValDiv), CSng(ValDiv1 + 1))
        Pn1.AddPolygon(PolyPoints)
        Pn1.CloseFigure()
        toRegion = New Region(Pn1)
        Gr.FillRegion(Br1, toRegion)
        RegH.Union(toRegion)
        Pn1.Dispose()
        Br1.Dispose()
        toRegion.Dispose()

        'minor divisions
        Dim Minor_Dec As Single = Decdivision / 8
        Dim Pn2 As New Drawing2D.GraphicsPath
        Dim RaggioDiv2 As Single = CSng(Me.Appearance.Divisions.DivisionLength / 4)
        For i As Int16 = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
            PolyPoints(0) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(RagDiv + i * Minor_Dec - widthline / 2))
            PolyPoints(1) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1 + RaggioDiv2), CSng(RagDiv + i * Minor_Dec - widthline / 2))
            PolyPoints(2) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1 + RaggioDiv2), CSng(RagDiv + i * Minor_Dec + widthline / 2))
            PolyPoints(3) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(RagDiv + i * Minor_Dec + widthline / 2))
            Pn2.AddPolygon(PolyPoints)
        Next
        Dim Br2 As New System.Drawing.SolidBrush(Me.Appearance.Divisions.MinorColor)
        Dim toRegion2 As New Region(Pn2)
        Gr.FillRegion(Br2, toRegion2)
        RegH.Union(toRegion2)
        Pn2.Dispose()
        Br2.Dispose()
        toRegion2.Dispose()

        'medium divisions
        Dim Medium_Dec As Single = Decdivision / 2
        Dim PnM As New Drawing2D.GraphicsPath
        Dim RaggioMedium As Single = CSng(Me.Appearance.Divisions.DivisionLength / 2)
        For i As Int16 = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
            PolyPoints(0) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(RagDiv + i * Medium_Dec - widthline / 2))
            PolyPoints(1) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1 + RaggioMedium), CSng(RagDiv + i * Medium_Dec - widthline / 2))
            PolyPoints(2) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1 + RaggioMedium), CSng(RagDiv + i * Medium_Dec + widthline / 2))
            PolyPoints(3) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(RagDiv + i * Medium_Dec + widthline / 2))
            PnM.AddPolygon(PolyPoints)
        Next
        Dim BrM As New System.Drawing.SolidBrush(Me.Appearance.Divisions.MediumColor)
        Dim ToRegionM As New Region(PnM)
        Gr.FillRegion(BrM, ToRegionM)
        RegH.Union(ToRegionM)
        PnM.Dispose()
        BrM.Dispose()
        ToRegionM.Dispose()

        'big divisions
        Dim PnB As New Drawing2D.GraphicsPath
        For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
            PolyPoints(0) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(RagDiv + i * Decdivision - widthline / 2))
            PolyPoints(1) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1 + Me.Appearance.Divisions.DivisionLength), CSng(RagDiv + i * Decdivision - widthline / 2))
            PolyPoints(2) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1 + Me.Appearance.Divisions.DivisionLength), CSng(RagDiv + i * Decdivision + widthline / 2))
            PolyPoints(3) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(RagDiv + i * Decdivision + widthline / 2))
            PnB.AddPolygon(PolyPoints)
        Next
        Dim BrB As New System.Drawing.SolidBrush(Me.Appearance.Divisions.MayorColor)
        Dim ToRegionB As New Region(PnB)
        Gr.FillRegion(BrB, ToRegionB)
        RegH.Union(ToRegionB)
        PnB.Dispose()
        BrB.Dispose()
        ToRegionB.Dispose()

        'draw string measurement
        Dim FiguresFont As System.Drawing.Font = Me.Font
        Dim myBrush As New System.Drawing.SolidBrush(Me.ForeColor)
        Dim IncVal As Single = CSng((Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions)
        Dim myPath As New System.Drawing.Drawing2D.GraphicsPath
        Dim X As Single = CSng(OffsetTank + WidthTank + Me.Appearance.Divisions.DivisionLength + ValDiv + 3)
        For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
            Dim cStampa As String = DraleVik.Varie.FormatOutput(Me.Values.Max - i * IncVal, ScaleProperties.Unit, ScaleProperties.Format)
            Dim SX As Single = CSng(OffsetTank + WidthTank + Me.Appearance.Divisions.DivisionLength)
            Dim SY As Single = CSng(RagDiv + i * Decdivision)
            Dim ValH As Single = CType(Gr.MeasureString(cStampa, FiguresFont), System.Drawing.SizeF).Height
            Dim Y As Single = SY - ValH / 2
            myPath.AddString(cStampa, Me.Font.FontFamily, 0, CType(Gr.MeasureString(cStampa, FiguresFont), System.Drawing.SizeF).Height, New PointF(X, Y), StringFormat.GenericTypographic)
        Next
        Dim BrC As New System.Drawing.SolidBrush(Me.ForeColor)
        Dim ToRegionC As New Region(myPath)
        Gr.FillRegion(BrC, ToRegionC)
        RegH.Union(ToRegionC)
        myPath.Dispose()
        BrC.Dispose()
        ToRegionC.Dispose()

    End Sub

    ''' <summary>
    ''' Left scale for a flat bottom: the same steps as DivisionLt, except that the scale height is
    ''' the client height less one surface depth and the base line ends at ValDiv1 = Height -
    ''' SurfaceDepth / 2.
    ''' </summary>
    Private Sub DivisionLs(ByVal RegH As Region, ByVal Gr As Graphics)

        Dim ValDiv As Integer = ScaleProperties.OffsetFromGlass
        Dim Decdivision As Single = CSng(((Me.ClientRectangle.Height - Me.Appearance.SurfaceDepth) - 2) / Me.Appearance.Divisions.NumberOfDivisions)
        Dim widthline As Single = Me.Appearance.Divisions.DivisionWidth
        Dim PolyPoints(3) As PointF

        'Arc base divisions
        Dim RagDiv As Single = Me.Appearance.SurfaceDepth / 2 + 2
        Dim ValDiv1 As Single = CSng((Me.ClientRectangle.Height - Me.Appearance.SurfaceDepth / 2))
        Dim Pn1 As New Drawing2D.GraphicsPath
        Pn1.StartFigure()
        Dim toRegion As Region
        Dim Br1 As New System.Drawing.SolidBrush(Me.Appearance.Divisions.ArcBaseColor)
        PolyPoints(0) = New PointF(CSng(OffsetTank - ValDiv), CSng(RagDiv - 1))
        PolyPoints(1) = New PointF(CSng(OffsetTank - ValDiv + 1), CSng(RagDiv - 1))
        PolyPoints(2) = New PointF(CSng(OffsetTank - ValDiv + 1), CSng(ValDiv1 + 1))
        PolyPoints(3) = New PointF(CSng(OffsetTank - ValDiv), CSng(ValDiv1 + 1))
        Pn1.AddPolygon(PolyPoints)
        Pn1.CloseFigure()
        toRegion = New Region(Pn1)
        Gr.FillRegion(Br1, toRegion)
        RegH.Union(toRegion)
        Pn1.Dispose()
        Br1.Dispose()
        toRegion.Dispose()

        'minor divisions
        Dim Minor_Dec As Single = Decdivision / 8
        Dim Pn2 As New Drawing2D.GraphicsPath
        Dim RaggioDiv2 As Single = CSng(Me.Appearance.Divisions.DivisionLength / 4)
        For i As Int16 = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
            PolyPoints(0) = New PointF(CSng(OffsetTank - ValDiv - 1), CSng(RagDiv + i * Minor_Dec - widthline / 2))
            PolyPoints(1) = New PointF(CSng(OffsetTank - ValDiv - 1 - RaggioDiv2), CSng(RagDiv + i * Minor_Dec - widthline / 2))
            PolyPoints(2) = New PointF(CSng(OffsetTank - ValDiv - 1 - RaggioDiv2), CSng(RagDiv + i * Minor_Dec + widthline / 2))
            PolyPoints(3) = New PointF(CSng(OffsetTank - ValDiv - 1), CSng(RagDiv + i * Minor_Dec + widthline / 2))
            Pn2.AddPolygon(PolyPoints)
        Next
        Dim Br2 As New System.Drawing.SolidBrush(Me.Appearance.Divisions.MinorColor)
        Dim toRegion2 As New Region(Pn2)
        Gr.FillRegion(Br2, toRegion2)
        RegH.Union(toRegion2)
        Pn2.Dispose()
        Br2.Dispose()
        toRegion2.Dispose()

        'medium divisions
        Dim Medium_Dec As Single = Decdivision / 2
        Dim PnM As New Drawing2D.GraphicsPath
        Dim RaggioMedium As Single = CSng(Me.Appearance.Divisions.DivisionLength / 2)
        For i As Int16 = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
            PolyPoints(0) = New PointF(CSng(OffsetTank - ValDiv - 1), CSng(RagDiv + i * Medium_Dec - widthline / 2))
            PolyPoints(1) = New PointF(CSng(OffsetTank - ValDiv - 1 - RaggioMedium), CSng(RagDiv + i * Medium_Dec - widthline / 2))
            PolyPoints(2) = New PointF(CSng(OffsetTank - ValDiv - 1 - RaggioMedium), CSng(RagDiv + i * Medium_Dec + widthline / 2))
            PolyPoints(3) = New PointF(CSng(OffsetTank - ValDiv - 1), CSng(RagDiv + i * Medium_Dec + widthline / 2))
            PnM.AddPolygon(PolyPoints)
        Next
        Dim BrM As New System.Drawing.SolidBrush(Me.Appearance.Divisions.MediumColor)
        Dim ToRegionM As New Region(PnM)
        Gr.FillRegion(BrM, ToRegionM)
        RegH.Union(ToRegionM)
        PnM.Dispose()
        BrM.Dispose()
        ToRegionM.Dispose()

        'big divisions
        Dim PnB As New Drawing2D.GraphicsPath
        For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
            PolyPoints(0) = New PointF(CSng(OffsetTank - ValDiv), CSng(RagDiv + i * Decdivision - widthline / 2))
            PolyPoints(1) = New PointF(CSng(OffsetTank - ValDiv - Me.Appearance.Divisions.DivisionLength), CSng(RagDiv + i * Decdivision - widthline / 2))
            PolyPoints(2) = New PointF(CSng(OffsetTank - ValDiv - Me.Appearance.Divisions.DivisionLength), CSng(RagDiv + i * Decdivision + widthline / 2))
            PolyPoints(3) = New PointF(CSng(OffsetTank - ValDiv), CSng(RagDiv + i * Decdivision + widthline / 2))
            PnB.AddPolygon(PolyPoints)
        Next
        Dim BrB As New System.Drawing.SolidBrush(Me.Appearance.Divisions.MayorColor)
        Dim ToRegionB As New Region(PnB)
        Gr.FillRegion(BrB, ToRegionB)
        RegH.Union(ToRegionB)
        PnB.Dispose()
        BrB.Dispose()
        ToRegionB.Dispose()

        'draw string measurement
        Dim FiguresFont As System.Drawing.Font = Me.Font
        Dim myBrush As New System.Drawing.SolidBrush(Me.ForeColor)
        Dim IncVal As Single = CSng((Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions)
        Dim myPath As New System.Drawing.Drawing2D.GraphicsPath
        For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
            Dim cStampa As String = DraleVik.Varie.FormatOutput(Me.Values.Max - i * IncVal, ScaleProperties.Unit, ScaleProperties.Format)
            Dim SX As Single = CSng(OffsetTank - Me.Appearance.Divisions.DivisionLength)
            Dim SY As Single = CSng(RagDiv + i * Decdivision)
            Dim Lun_String As Single = CType(Gr.MeasureString(cStampa, FiguresFont), System.Drawing.SizeF).Width
            Dim X As Single = SX - Lun_String - ValDiv - 3
            Dim ValH As Single = CType(Gr.MeasureString(cStampa, FiguresFont), System.Drawing.SizeF).Height
            Dim Y As Single = SY - ValH / 2
            myPath.AddString(cStampa, Me.Font.FontFamily, 0, CType(Gr.MeasureString(cStampa, FiguresFont), System.Drawing.SizeF).Height, New PointF(X, Y), StringFormat.GenericTypographic)
        Next
        Dim BrC As New System.Drawing.SolidBrush(Me.ForeColor)
        Dim ToRegionC As New Region(myPath)
        Gr.FillRegion(BrC, ToRegionC)
        RegH.Union(ToRegionC)
        myPath.Dispose()
        BrC.Dispose()
        ToRegionC.Dispose()

    End Sub

    ''' <summary>
    ''' Right scale for a flat bottom: DivisionRt with the flat-bottom height used by DivisionLs.
    ''' </summary>
    Private Sub DivisionRs(ByVal RegH As Region, ByVal Gr As Graphics)

        Dim ValDiv As Integer = ScaleProperties.OffsetFromGlass
        Dim Decdivision As Single = CSng(((Me.ClientRectangle.Height - Me.Appearance.SurfaceDepth) - 2) / Me.Appearance.Divisions.NumberOfDivisions)
        Dim widthline As Single = Me.Appearance.Divisions.DivisionWidth
        Dim PolyPoints(3) As PointF

        'Arc base divisions
        Dim RagDiv As Single = Me.Appearance.SurfaceDepth / 2 + 2
        Dim ValDiv1 As Single = CSng((Me.ClientRectangle.Height - Me.Appearance.SurfaceDepth / 2))
        Dim Pn1 As New Drawing2D.GraphicsPath
        Pn1.StartFigure()
        Dim toRegion As Region
        Dim Br1 As New System.Drawing.SolidBrush(Me.Appearance.Divisions.ArcBaseColor)
        PolyPoints(0) = New PointF(CSng(OffsetTank + WidthTank + ValDiv), CSng(RagDiv - 1))
        PolyPoints(1) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(RagDiv - 1))
        PolyPoints(2) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(ValDiv1 + 1))
        PolyPoints(3) = New PointF(CSng(OffsetTank + WidthTank + ValDiv), CSng(ValDiv1 + 1))
        Pn1.AddPolygon(PolyPoints)
        Pn1.CloseFigure()
        toRegion = New Region(Pn1)
        Gr.FillRegion(Br1, toRegion)
        RegH.Union(toRegion)
        Pn1.Dispose()
        Br1.Dispose()
        toRegion.Dispose()

        'minor divisions
        Dim Minor_Dec As Single = Decdivision / 8
        Dim Pn2 As New Drawing2D.GraphicsPath
        Dim RaggioDiv2 As Single = CSng(Me.Appearance.Divisions.DivisionLength / 4)
        For i As Int16 = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
            PolyPoints(0) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(RagDiv + i * Minor_Dec - widthline / 2))
            PolyPoints(1) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1 + RaggioDiv2), CSng(RagDiv + i * Minor_Dec - widthline / 2))
            PolyPoints(2) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1 + RaggioDiv2), CSng(RagDiv + i * Minor_Dec + widthline / 2))
            PolyPoints(3) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(RagDiv + i * Minor_Dec + widthline / 2))
            Pn2.AddPolygon(PolyPoints)
        Next
        Dim Br2 As New System.Drawing.SolidBrush(Me.Appearance.Divisions.MinorColor)
        Dim toRegion2 As New Region(Pn2)
        Gr.FillRegion(Br2, toRegion2)
        RegH.Union(toRegion2)
        Pn2.Dispose()
        Br2.Dispose()
        toRegion2.Dispose()

        'medium divisions
        Dim Medium_Dec As Single = Decdivision / 2
        Dim PnM As New Drawing2D.GraphicsPath
        Dim RaggioMedium As Single = CSng(Me.Appearance.Divisions.DivisionLength / 2)
        For i As Int16 = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
            PolyPoints(0) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(RagDiv + i * Medium_Dec - widthline / 2))
            PolyPoints(1) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1 + RaggioMedium), CSng(RagDiv + i * Medium_Dec - widthline / 2))
            PolyPoints(2) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1 + RaggioMedium), CSng(RagDiv + i * Medium_Dec + widthline / 2))
            PolyPoints(3) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(RagDiv + i * Medium_Dec + widthline / 2))
            PnM.AddPolygon(PolyPoints)
        Next
        Dim BrM As New System.Drawing.SolidBrush(Me.Appearance.Divisions.MediumColor)
        Dim ToRegionM As New Region(PnM)
        Gr.FillRegion(BrM, ToRegionM)
        RegH.Union(ToRegionM)
        PnM.Dispose()
        BrM.Dispose()
        ToRegionM.Dispose()

        'big divisions
        Dim PnB As New Drawing2D.GraphicsPath
        For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
            PolyPoints(0) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(RagDiv + i * Decdivision - widthline / 2))
            PolyPoints(1) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1 + Me.Appearance.Divisions.DivisionLength), CSng(RagDiv + i * Decdivision - widthline / 2))
            PolyPoints(2) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1 + Me.Appearance.Divisions.DivisionLength), CSng(RagDiv + i * Decdivision + widthline / 2))
            PolyPoints(3) = New PointF(CSng(OffsetTank + WidthTank + ValDiv + 1), CSng(RagDiv + i * Decdivision + widthline / 2))
            PnB.AddPolygon(PolyPoints)
        Next
        Dim BrB As New System.Drawing.SolidBrush(Me.Appearance.Divisions.MayorColor)
        Dim ToRegionB As New Region(PnB)
        Gr.FillRegion(BrB, ToRegionB)
        RegH.Union(ToRegionB)
        PnB.Dispose()
        BrB.Dispose()
        ToRegionB.Dispose()

        'draw string measurement
        Dim FiguresFont As System.Drawing.Font = Me.Font
        Dim myBrush As New System.Drawing.SolidBrush(Me.ForeColor)
        Dim IncVal As Single = CSng((Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions)
        Dim myPath As New System.Drawing.Drawing2D.GraphicsPath
        Dim X As Single = CSng(OffsetTank + WidthTank + Me.Appearance.Divisions.DivisionLength + ValDiv + 3)
        For i As Int16 = 0 To Me.Appearance.Divisions.NumberOfDivisions
            Dim cStampa As String = DraleVik.Varie.FormatOutput(Me.Values.Max - i * IncVal, ScaleProperties.Unit, ScaleProperties.Format)
            Dim SX As Single = CSng(OffsetTank + WidthTank + Me.Appearance.Divisions.DivisionLength)
            Dim SY As Single = CSng(RagDiv + i * Decdivision)
            Dim ValH As Single = CType(Gr.MeasureString(cStampa, FiguresFont), System.Drawing.SizeF).Height
            Dim Y As Single = SY - ValH / 2
            myPath.AddString(cStampa, Me.Font.FontFamily, 0, CType(Gr.MeasureString(cStampa, FiguresFont), System.Drawing.SizeF).Height, New PointF(X, Y), StringFormat.GenericTypographic)
        Next
        Dim BrC As New System.Drawing.SolidBrush(Me.ForeColor)
        Dim ToRegionC As New Region(myPath)
        Gr.FillRegion(BrC, ToRegionC)
        RegH.Union(ToRegionC)
        myPath.Dispose()
        BrC.Dispose()
        ToRegionC.Dispose()

    End Sub

    ''' <summary>
    ''' A press starts a drag and sets the value straight away, so a click without movement also
    ''' moves the level.
    ''' </summary>
    Private Sub Tank_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Dragging = True
        ' The new arguments carry the pressed button and are stored before the value changes, so
        ' the ValueChanged raised by this press reports them.
        m_TankEventArgs = New DraleVik.ControlEventArgs(0, e.Button)
        RangeTank = Me.Values.Max - Me.Values.Min
        If Me.Appearance.RoundBottom = True Then
            Dim ValCil As Single = HCilinder - WidthTank / 2
            ' This is the inverse of the Valpos formula in DrawLiquid: a pixel row is turned back
            ' into a value. Example for a round bottom, a 144 x 256 client area, SurfaceDepth 20,
            ' Min 0 and Max 100: ValCil = 256 - 36 = 220, so a press at Y = 122 gives 100 - ((122
            ' - 10 - 2) / 220) * 100 = 50. RangeTank holds Max - Min as of this press.
            ' HCilinder and WidthTank come from the last paint.
            Me.Values.Value = CSng(Me.Values.Max - (((e.Y - (Me.Appearance.SurfaceDepth / 2)) - 2) / ValCil) * RangeTank)
        Else
            ' Flat bottom: the same inverse with the flat fillable height. Example: HCilinder 256,
            ' SurfaceDepth 20 and a range of 0 to 100 turn a press at Y = 130 into 100 - (118 /
            ' 236) * 100 = 50. This handler does not clamp the result, so a press above row 12
            ' asks for more than Max.
            Dim ValCil As Single = HCilinder - Me.Appearance.SurfaceDepth
            Me.Values.Value = CSng(Me.Values.Max - (((e.Y - (Me.Appearance.SurfaceDepth / 2)) - 2) / ValCil) * RangeTank)
        End If
        ' The tip is painted at once through CreateGraphics, because a repaint requested by
        ' Invalidate runs only after this handler returns. That later paint draws the tip again
        ' through ValueToolTip while Dragging stays true.
        If Me.Values.Tooltip = True Then
            Xs = e.X
            ' Near the bottom edge the tip goes above the cursor. Example: Height 256 and Y = 240,
            ' which is at least 226, give Ys 225; Y = 100 gives Ys 123.
            If e.Y >= (Me.Height - 30) Then
                Ys = e.Y - 15
            Else
                Ys = e.Y + 23
            End If

            Dim FiguresFont As System.Drawing.Font
            Dim e1 As System.Drawing.Graphics
            Dim TipBrush As System.Drawing.SolidBrush
            e1 = Me.CreateGraphics()
            FiguresFont = New System.Drawing.Font(FontFamily.GenericSansSerif, 10.0!, FontStyle.Regular, GraphicsUnit.Point)
            TipBrush = New System.Drawing.SolidBrush(Color.Black)

            e1.DrawString(Me.Values.ValueInString, FiguresFont, TipBrush, Xs, Ys)
            TipBrush.Dispose()
            FiguresFont.Dispose()
            e1.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Acts only while the button is held. Each move maps Y to a value as MouseDown does, then
    ''' raises Scroll with the current button, then moves the tip. The tip spot is updated after the
    ''' value, and the queued paint runs later and reads the new spot.
    ''' </summary>
    Private Sub Tank_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If Dragging = True Then
            m_TankEventArgs = New DraleVik.ControlEventArgs(0, e.Button)
            If Me.Appearance.RoundBottom = True Then
                Dim ValCil As Single = HCilinder - WidthTank / 2
                Me.Values.Value = CSng(Me.Values.Max - (((e.Y - (Me.Appearance.SurfaceDepth / 2)) - 2) / ValCil) * RangeTank)
            Else
                Dim ValCil As Single = HCilinder - Me.Appearance.SurfaceDepth
                Me.Values.Value = CSng(Me.Values.Max - (((e.Y - (Me.Appearance.SurfaceDepth / 2)) - 2) / ValCil) * RangeTank)
            End If
            ' Scroll passes on the sender received by this MyBase handler, which is this control.
            RaiseEvent Scroll(sender, m_TankEventArgs)
            Xs = e.X
            If e.Y >= (Me.Height - 30) Then
                Ys = e.Y - 15
            Else
                Ys = e.Y + 23
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ends the drag, and the repaint that follows no longer draws the value tip. sender is typed
    ''' Object, so invalidate is resolved at run time.
    ''' </summary>
    Private Sub Tank_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        Dragging = False
        sender.invalidate()
    End Sub

    ''' <summary>
    ''' Keys are handled only when KeyInput.KeyInput is on. Each step moves the value by Increment
    ''' and clamps it at Max or Min. Example: Increment 1, Max 100 and Value 99.5 give 100.5, which
    ''' exceeds Max, so Value becomes 100.
    ''' </summary>
    Private Sub Tank_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Me.KeyInput.KeyInput = True Then
            If e.KeyCode = Me.KeyInput.KeyIncrement Then
                KeyIncrement = True
                ' Arguments (1, 0) mark a key step; they are stored before the value changes, so
                ' ValueChanged reports them too.
                m_TankEventArgs = New DraleVik.ControlEventArgs(1, 0)
                If Me.Values.Value + Me.KeyInput.Increment <= Me.Values.Max Then
                    Me.Values.Value = Me.Values.Value + Me.KeyInput.Increment
                Else
                    Me.Values.Value = Me.Values.Max
                End If
                RaiseEvent Scroll(sender, m_TankEventArgs)
            ElseIf e.KeyCode = Me.KeyInput.KeyDecrement Then
                KeyIncrement = True
                m_TankEventArgs = New DraleVik.ControlEventArgs(1, 0)
                If Me.Values.Value - Me.KeyInput.Increment >= Me.Values.Min Then
                    Me.Values.Value = Me.Values.Value - Me.KeyInput.Increment
                Else
                    Me.Values.Value = Me.Values.Min
                End If
                RaiseEvent Scroll(sender, m_TankEventArgs)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any key release, not only the two configured keys, clears the key flag and repaints without
    ''' the tip.
    ''' </summary>
    Private Sub Tank_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        KeyIncrement = False
        sender.invalidate()
    End Sub

#End Region

    ''' <summary>
    ''' Byte codes used by Language and stored in DraleVik.Varie.Lingua. The description attribute
    ''' below treats 1 as Italian, 2 as Chinese and any other value as English.
    ''' </summary>
    Public Enum LocalLanguage As Byte
        English = 0
        Italian = 1
        Chinese = 2
    End Enum

    ''' <summary>
    ''' Nested in Tank, so the unqualified Description attributes on this class's properties bind to
    ''' this type rather than to the System.ComponentModel one brought in by Imports. It stores a
    ''' resource key instead of text and looks the text up each time Description is read.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)> _
    Public Class DescriptionAttribute
        Inherits System.ComponentModel.DescriptionAttribute

        Private m_Property As String

        Sub New(ByVal Proprieta As String)
            m_Property = Proprieta
        End Sub

        ''' <summary>
        ''' Resolved on every read: it picks the resource set by the shared language code, builds a
        ''' new ResourceManager over this assembly and returns the entry for the stored key.
        ''' Assigning to Description inside its own getter sets the value the getter returns. A key
        ''' missing from the set leaves the description as Nothing.
        ''' </summary>
        Public Overrides ReadOnly Property Description() As String
            Get
                Dim thisAssembly As Assembly = System.Reflection.Assembly.GetExecutingAssembly()
                Dim CurrentLine As String = ""
                If DraleVik.Varie.Lingua = 1 Then
                    CurrentLine = thisAssembly.GetName.Name + ".Knob_it"
                ElseIf DraleVik.Varie.Lingua = 2 Then
                    CurrentLine = thisAssembly.GetName.Name + ".Knob_zh-CHS"
                Else
                    CurrentLine = thisAssembly.GetName.Name + ".Knob_en-GB"
                End If
                Dim testRM As ResourceManager = New ResourceManager(CurrentLine, thisAssembly)
                ' The Language property's text gets a note in the matching language, on a new line
                ' after CR LF.
                If m_Property = "Language" Then
                    If DraleVik.Varie.Lingua = 1 Then
                        Description = testRM.GetString(m_Property) + Chr(13) + Chr(10) & "N.B.: Affinché le modifiche apportate al controllo vengano visualizzate in tutte le finestre di progettazione aperte, è necessario ricompilare il progetto."
                    ElseIf DraleVik.Varie.Lingua = 2 Then
                        Description = testRM.GetString(m_Property) + Chr(13) + Chr(10) & "注： 您在其中任一必须重建您的项目为对控制的变动出现开放设计师。"
                    Else
                        Description = testRM.GetString(m_Property) + Chr(13) + Chr(10) & "Note: You must rebuild your project for the changes to control to show up in any open designers."
                    End If
                Else
                    Description = testRM.GetString(m_Property)
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Signature shared by Scroll and ValueChanged.
    ''' </summary>
    Public Delegate Sub TankEventHandler(ByVal sender As Object, ByVal e As DraleVik.ControlEventArgs)

End Class
End Namespace
