' Draws a horizontal slider for Windows Forms: a track, a filled part that grows with the value,
' optional tick scales with labels and coloured background bands, and a cursor drawn as a LED, a
' value box or an image. Its settings live in four nested objects (Appearance, KeyInput, Values,
' ScaleProperties), and their property-changed events are handled here to refresh the formatted
' value text and repaint. OnPaint calls OnPaintMethod. That method first recomputes the shared
' geometry fields that every drawing helper and both mouse handlers read, then draws the layers in
' a fixed order. Mouse and key handlers turn input into Values.Value. The Values handler raises
' ValueChanged, while Scroll is raised directly by drag moves and key presses. When the background
' is transparent and the scale sits away from the bar, the control's Region is rebuilt from the
' drawn shapes, so only those shapes stay visible.
Imports System.ComponentModel

Namespace DraleVik
<ToolboxBitmap(GetType(Bitmap), "HSlider.bmp"), DefaultEvent("ValueChanged"), DefaultProperty("Appearance"), _
 LicenseProvider(GetType(LicWindowsFileLicenseProvider)), ToolboxItem(True), Designer(GetType(HSliderControlDesigner))> _
Partial Public Class HSlider

Inherits System.Windows.Forms.UserControl

#Region "Deklarationen"

    ''' <summary>
    ''' Raised from HSlider_MouseMove while a drag is in progress and from HSlider_KeyDown for each
    ''' handled key. It is not raised on the first mouse press, even though that press already moves
    ''' the value.
    ''' </summary>
    Public Event Scroll As HSliderEventHandler
    ''' <summary>
    ''' Raised only from the Values change handler when it receives a "Value" notification, so it
    ''' fires for changes made in code as well as for input, provided HSliderValues reports them.
    ''' </summary>
    Public Event ValueChanged As HSliderEventHandler
    ' Lizenzierung
    Dim u As System.ComponentModel.License
    Private f As Font
    ''' <summary>
    ''' Tooltip anchor in client pixels. The mouse handlers set it and toolTipMethod reads it on the
    ''' next paint.
    ''' </summary>
    Private ts_X As Single
    ''' <summary>
    ''' Vertical tooltip anchor. It is placed 23 px below the pointer, or 15 px above it when the
    ''' pointer is within 30 px of the bottom edge.
    ''' </summary>
    Private ts_Y As Single
    Private ts_Pen As Brush
    ''' <summary>
    ''' Value span Max - Min. It is refreshed on every paint and whenever Max or Min changes, and
    ''' the mouse handlers multiply by it to turn a pixel offset into a value.
    ''' </summary>
    Private ScaleWidth_unit As Single
    Private bar_w As Single
    ''' <summary>
    ''' Top edge of the track. OnPaintMethod centres the track vertically, and the division, band,
    ''' region and transparency helpers all measure from this line.
    ''' </summary>
    Private bar_y As Single
    ''' <summary>
    ''' Holds Appearance.BarWidth and is used everywhere as the track's height in pixels, so bar_y +
    ''' bar_x is the track's bottom edge.
    ''' </summary>
    Private bar_x As Single
    ''' <summary>
    ''' Pixel length of the usable scale: the control width minus OffsetFromExtremes on each side.
    ''' Value 0 % maps to x = OffsetFromExtremes and 100 % maps to x = Width - OffsetFromExtremes.
    ''' </summary>
    Private ScaleWidth_unit_pix As Single
    ''' <summary>
    ''' True from MouseDown until MouseUp. While it is set the cursor is drawn in its "pressed"
    ''' look, MouseMove changes the value, and toolTipMethod shows the value text.
    ''' </summary>
    Dim drag As Boolean = False
    ''' <summary>
    ''' True after a handled increment or decrement key until any key is released. It keeps the
    ''' tooltip visible during keyboard changes.
    ''' </summary>
    Dim KIDown As Boolean = False
    ''' <summary>
    ''' Event arguments handed to Scroll and ValueChanged. Mouse and key handlers replace them, so a
    ''' ValueChanged raised by code reuses whatever the most recent input left here.
    ''' </summary>
    Private myee As ControlEventArgs

    ''' <summary>
    ''' Signature shared by Scroll and ValueChanged. The second argument is the slider's own
    ''' ControlEventArgs type, not a Control-carrying argument.
    ''' </summary>
    Public Delegate Sub HSliderEventHandler(ByVal sender As Object, ByVal e As ControlEventArgs)

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Sets control styles for owner-drawn, double-buffered painting, then loads the designer parts
    ''' and the runtime defaults. The order matters: LoadDefaults sees fully built sub-objects, and
    ''' the values it assigns can still be overridden later by the hosting form's designer code.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Varie.NomeControllo = "HSlider"
        ' On Error Resume Next stays in force to the end of the constructor, so an error from
        ' Validate or from any later statement skips to the next statement instead of leaving the
        ' constructor.
        On Error Resume Next
        u = System.ComponentModel.LicenseManager.Validate(GetType(HSlider), Me)
        ' ResizeRedraw is needed because all geometry is derived from Width and Height at paint
        ' time. Without it, a resize would leave stale drawing until something else invalidated
        ' the control.
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        ' Lets BackColor be Color.Transparent. This is separate from BackgroundTransparent, which
        ' works by shrinking the control's Region instead.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' DoubleBuffer together with UserPaint and AllPaintingInWmPaint makes every layer draw
        ' into one buffer per paint, so the many overlapping fills do not flicker.
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserMouse, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)


        InitializeComponent()
        ' Runs after InitializeComponent so it can set Language, Font and the initial value text
        ' on objects that already exist.
        LoadDefaults()
    End Sub

#End Region

#Region "Background Properties"
    ''' <summary>
    ''' Backing flag for BackgroundTransparent. OnPaintMethod reads it on every paint to choose
    ''' between the shaped Region and the full rectangle.
    ''' </summary>
    Dim myBackgroundTransparent As Boolean

    ''' <summary>
    ''' Turning this on only has an effect when ScaleProperties.OffsetFromBar is above 0. Otherwise
    ''' OnPaintMethod keeps the full rectangular Region.
    ''' </summary>
    <Category("Design"), Browsable(True), _
  Description("BackgroundTransparent")> Public Property BackgroundTransparent() As Boolean
        Get
            Return myBackgroundTransparent
        End Get
        Set(ByVal Value As Boolean)
            myBackgroundTransparent = Value
            ' A repaint is needed because the Region is only rebuilt inside OnPaintMethod.
            Me.Invalidate()
        End Set
    End Property
#End Region

#Region "Appearance"


    ''' <summary>
    ''' Declared WithEvents so its HSliderAppearancePropertyChanged event reaches the handler below.
    ''' Assigning a new object through the Appearance setter moves the subscription to that new
    ''' object.
    ''' </summary>
    Private WithEvents m_Appearance As HSliderAppearance = New HSliderAppearance(10, 10, HSliderAppearance.EndRound.NONE, Color.Gray, Color.Red, True, False, 20, Color.Yellow, 33.0F, Color.Blue, Color.Red, 33.0F, Color.Black, True, 15, Color.Black, Color.Black, Color.Black, 1, 10, Color.Lime, Color.Gray, 20.0F, Nothing, Varie.SliderCursors.Led, 20.0F, Color.Green)

    ''' <summary>
    ''' Content serialization makes the designer write the nested properties of the existing object
    ''' instead of replacing the object, so the WithEvents subscription made here survives form
    ''' loading.
    ''' </summary>
    <Category("Appearance"), Browsable(True), _
    Description("Appearance"), RefreshProperties(ComponentModel.RefreshProperties.Repaint), _
    DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Content), Bindable(False)> _
    Public Property Appearance() As HSliderAppearance
        Get
            Return m_Appearance
        End Get
        Set(ByVal Value As HSliderAppearance)
            m_Appearance = Value
            ' The setter does not call Invalidate itself. Whether the new appearance is painted
            ' right away depends on this call to the new object.
            m_Appearance.HSliderBackgroundScale_HSliderBackgroundScalePropertyChanged()
        End Set
    End Property
#End Region

#Region "Appearance Changes"
    ''' <summary>
    ''' Every appearance change repaints the whole control. The name of the modified property is not
    ''' inspected.
    ''' </summary>
    Private Sub m_Appearance_HSliderAppearancePropertyChanged(ByVal propertyModified As String) Handles m_Appearance.HSliderAppearancePropertyChanged
        Me.Invalidate()

    End Sub
#End Region

#Region "keyinput"
    ''' <summary>
    ''' Keyboard settings default object. HSlider_KeyDown reads KeyInput, KeyIncrement, KeyDecrement
    ''' and Increment from it on every key press.
    ''' </summary>
    Private WithEvents m_KeyInput As HSliderKeyInput = New HSliderKeyInput(1.0F, HSliderKeyInput.Keys.PageDown, HSliderKeyInput.Keys.PageUp, False)

    <Category("Behavior"), Browsable(True), _
    Description("TankKeyInput"), DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Content), _
    Bindable(False), RefreshProperties(ComponentModel.RefreshProperties.Repaint)> _
    Public Property KeyInput() As HSliderKeyInput
        Get
            Return m_KeyInput
        End Get
        Set(ByVal Value As HSliderKeyInput)
            ' WithEvents moves the KeyInputPropertyChanged subscription to the assigned object. No
            ' repaint happens here.
            m_KeyInput = Value
        End Set
    End Property
    ''' <summary>
    ''' Any key-setting change triggers a repaint. The modified property name is ignored.
    ''' </summary>
    Private Sub m_KeyInput_KeyInputPropertyChanged(ByVal propertyModified As String) Handles m_KeyInput.KeyInputPropertyChanged
        Me.Invalidate()
    End Sub
#End Region

#Region "Scale Values"


    ''' <summary>
    ''' Range and value holder. Its change events drive ScaleWidth_unit, ValueInString and
    ''' ValueChanged through the handler below.
    ''' </summary>
    Private WithEvents m_HSliderValues As HSliderValues = New HSliderValues(100.0F, 0.0F, True, 0.0F)

  
    <Category("Design"), Browsable(True), _
        Description("TankValues"), DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Content)> _
    Public Property Values() As HSliderValues
        Get
            Return m_HSliderValues
        End Get
        Set(ByVal Value As HSliderValues)
            ' Replacing the object does not recompute ScaleWidth_unit or raise ValueChanged.
            ' ScaleWidth_unit is only corrected on the next paint or the next Max/Min
            ' notification.
            m_HSliderValues = Value
        End Set
    End Property
#End Region

#Region "HSliderValues Changes"
    ''' <summary>
    ''' Central reaction to range and value changes. It keeps the cached span and the formatted
    ''' value text in step with Values, and it is the only place ValueChanged is raised.
    ''' </summary>
    Private Sub m_HSliderValues_Tank_Values_PropertyChanged(ByVal propertyModified As String) Handles m_HSliderValues.HSliderValuesPropertyChanged

        ' A Max or Min change only refreshes the span. ValueInString is not reformatted here, so
        ' the label keeps its old text until the value or a scale property changes.
        If propertyModified = "Max" Or propertyModified = "Min" Then
            ' Updating the span right away means a mouse event arriving before the next paint
            ' already converts pixels with the new range.
            ScaleWidth_unit = Me.Values.Max - Me.Values.Min
        ElseIf propertyModified = "Value" Then
            ' The text is refreshed before ValueChanged is raised, so subscribers that read
            ' ValueInString in their handler see the new value.
            Me.Values.ValueInString = Varie.FormatOutput(Me.Values.Value, Me.ScaleProperties.Unit, Me.ScaleProperties.Format)
            ' Lazy creation covers a value set in code before any mouse or key input. Otherwise
            ' the arguments from the last input are reused as they are.
            If IsNothing(myee) Then myee = New ControlEventArgs(0, MouseButtons.None)
            RaiseEvent ValueChanged(Me, myee)
        End If
        ' Repaints for every notification, including property names not matched above.
        Me.Invalidate()
    End Sub
#End Region

#Region "ScaleProperties"

    ''' <summary>
    ''' Scale label settings (unit, format, position, offset from bar). They feed Varie.FormatOutput
    ''' for both the cursor text and the tick labels.
    ''' </summary>
    Private WithEvents m_HSliderScaleMeasurement As HSliderScaleMeasurement = New HSliderScaleMeasurement("Default", 7, HSliderScaleMeasurement.ScalePositions.TwoSides, "")

    <Category("Design"), Browsable(True),
    Description("ScaleProperties"), _
    DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Content), Bindable(False)> Public Property ScaleProperties() As HSliderScaleMeasurement
        Get
                Return m_HSliderScaleMeasurement
        End Get
            Set(ByVal Value As HSliderScaleMeasurement)
                m_HSliderScaleMeasurement = Value
        End Set
    End Property
#End Region

#Region "ScaleProperties Changes"
    ''' <summary>
    ''' Unit or Format may have changed, so the current value is reformatted before repainting.
    ''' Without this, the value cursor and tooltip would show the old unit until the next value
    ''' change.
    ''' </summary>
    Private Sub m_HSliderScaleMeasurement_ScalePropertyChanged(ByVal propertyModified As String) Handles m_HSliderScaleMeasurement.HSliderScaleMeasurementPropertyChanged
        Me.Values.ValueInString = Varie.FormatOutput(Me.Values.Value, Me.ScaleProperties.Unit, Me.ScaleProperties.Format)
        Me.Invalidate()
    End Sub
#End Region

#Region "Localization"

    ''' <summary>
    ''' Byte-backed language choice. Its numeric value is written to Varie.Lingua, and the resource
    ''' lookups compare against 1 and 2.
    ''' </summary>
    Public Enum LocalLanguage As Byte
        English = 0
        Italian = 1
        Chinese = 2
        ''' <summary>
        ''' Alias with the same value as English, so both select the en-GB resource set.
        ''' </summary>
        English_US = English
    End Enum

    ''' <summary>
    ''' Stores the Language value as a Byte. The getter widens it back to LocalLanguage.
    ''' </summary>
    Dim mylinguaX As Byte

    <Description("Language"), RefreshProperties(ComponentModel.RefreshProperties.All), _
    MergableProperty(True), Browsable(True), EditorBrowsable(ComponentModel.EditorBrowsableState.Always)> _
    Public Property Language() As LocalLanguage
        Get
            Return mylinguaX
        End Get
        Set(ByVal Value As LocalLanguage)
            mylinguaX = Value
            ' Varie.Lingua is what cursorMethod and DescriptionAttribute actually read, so the
            ' last value set here decides which resource set they open.
            Varie.Lingua = Value
        End Set
    End Property

#End Region

#Region "Public Methods"
    ' Method: OnPaint
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Painting is skipped entirely when this check fails, which also leaves the Region
        ' untouched.
        If Varie.cl <> -1 Then
            ' Anti-aliasing is set once here so every shape drawn by the helpers is smoothed,
            ' including the region-building fills in transparent mode.
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            OnPaintMethod(e.Graphics)
        End If
    End Sub

#End Region

#Region "Load Defaults"

    ''' <summary>
    ''' Public, so calling it later resets Language, Font, Enabled and BackgroundTransparent to
    ''' their initial values and replaces ValueInString.
    ''' </summary>
    Public Sub LoadDefaults()
        With Me
            ' Setting Language here also writes Varie.Lingua. The 10 px font becomes Me.Font,
            ' which the tick labels use for measuring and drawing.
            .Language = LocalLanguage.English : .Font = New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Pixel)
            .Enabled = True
            .BackgroundTransparent = False
            ' Min is converted implicitly to text, without unit or format. The formatted form only
            ' appears after the first Value or scale-property notification.
            .Values.ValueInString = Me.Values.Min
        End With
    End Sub

#End Region

#Region "Paint"

    ''' <summary>
    ''' Single paint pipeline. It refreshes the shared geometry fields, then draws layers back to
    ''' front: inactive track, active fill, background bands, ticks, cursor, tooltip. Finally it
    ''' sets the Region. Later layers overwrite earlier ones where they overlap, so this order
    ''' decides what is visible.
    ''' </summary>
    Private Sub OnPaintMethod(ByRef g As Graphics)

        ' Centres the track vertically. Example: Height 60 and BarWidth 10 give bar_y = 30 - 5 =
        ' 25, so the track spans y 25 to 35.
        bar_y = Me.Height / 2.0 - Me.Appearance.BarWidth / 2.0
        bar_x = Me.Appearance.BarWidth
        ' Example: Width 200 and OffsetFromExtremes 10 give 180 px of scale, from x = 10 to x =
        ' 190.
        ScaleWidth_unit_pix = Me.Width - 2 * Me.Appearance.OffsetFromExtremes
        ' Recomputed on every paint so ScaleWidth_unit is correct even when Values was replaced
        ' without a Max/Min notification.
        ScaleWidth_unit = Me.Values.Max - Me.Values.Min
        DimensionalBarMethod(g)
        ' The active fill is drawn after the inactive track so it covers the left part of it.
        valueMethod(g)
        If Me.Appearance.BackgroundProperties.BackgroundScale = True Then
            BackScaleMethod(g)
        End If
        If Me.Appearance.Divisions.Divisions = True Then
            ' Each position draws ticks only on its own side. A ScalePosition outside these three
            ' values draws no ticks.
            If Me.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.TwoSides Then
                DivisionUpMethod(g)
                DivisionDownMethod(g)
            ElseIf Me.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.AbovePosition Then
                DivisionUpMethod(g)
            ElseIf Me.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.BelowPosition Then
                DivisionDownMethod(g)
            End If
        End If
        ' The cursor is drawn after the ticks and bands so it sits on top of them.
        cursorMethod(g)
        ' toolTipMethod also checks drag and KIDown, so the value text only appears during mouse
        ' or key interaction.
        If Me.Values.Tooltip = True Then
            toolTipMethod(g)
        End If
        ' The shaped Region is only used when there is a gap between bar and scale. With
        ' OffsetFromBar at 0 or below, the control keeps its full rectangle even if
        ' BackgroundTransparent is set.
        If myBackgroundTransparent And Me.ScaleProperties.OffsetFromBar() > 0 Then

            TransparencyRegionMethod(g)
        Else
            Dim full As New Region(New Rectangle(0, 0, Me.Width, Me.Height))
            ' Region is compared before it is assigned, so a Region that already matches is not
            ' replaced on every paint. Equals uses g to compare in that surface's coordinates.
            If IsNothing(Me.Region) OrElse Not Me.Region.Equals(full, g) Then Me.Region = full
        End If

    End Sub

#End Region

#Region "DimensionalBarMethod"
    ''' <summary>
    ''' Draws the full-length inactive track in one of four end styles. The 3D style fills with a
    ''' vertical gradient from a strongly lightened InactiveBarColor at the top to InactiveBarColor
    ''' at the bottom. The rounded caps sit in the OffsetFromExtremes margins, so OffsetFromExtremes
    ''' also sets the cap radius horizontally.
    ''' </summary>
    Private Sub DimensionalBarMethod(ByVal e As System.Drawing.Graphics)
        ' Any error in this method jumps to the label at its end, so the rest of the track is not
        ' drawn for this paint while the other layers still draw.
        On Error GoTo error_avoidance
        '1)
        If Me.Appearance.Style3D = True Then
            '3d stile
            If Me.Appearance.EndsRound = HSliderAppearance.EndRound.NONE Then
                Dim ScaleBar As New Drawing2D.GraphicsPath()
                ScaleBar.StartFigure()
                ' Rectangle takes integers, so the Single geometry is rounded here. Paths built
                ' with AddLine keep fractional coordinates.
                ScaleBar.AddRectangle(New Rectangle(Me.Appearance.OffsetFromExtremes, bar_y, ScaleWidth_unit_pix, bar_x))
                ScaleBar.CloseFigure()
                'effetto 3d :
                Dim ScaleBar3D As New Drawing2D.LinearGradientBrush(New Rectangle(Me.Appearance.OffsetFromExtremes, bar_y - 2.0F, ScaleWidth_unit_pix, bar_x + 4.0F), ControlPaint.Light(Me.Appearance.InactiveBarColor, 1.9), Me.Appearance.InactiveBarColor, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
                e.FillPath(ScaleBar3D, ScaleBar)
                ScaleBar.Dispose()
                ScaleBar3D.Dispose()
            ElseIf Me.Appearance.EndsRound = HSliderAppearance.EndRound.EXTERNAL Then
                Dim ScaleBar As New Drawing2D.GraphicsPath
                ScaleBar.StartFigure()
                ' EXTERNAL rounds only the left end. The path runs right-to-left along the top,
                ' sweeps a half-ellipse counter-clockwise (-180°) inside the box from x = 0 to 2 ×
                ' OffsetFromExtremes, then returns along the bottom and closes with a straight
                ' right edge.
                ScaleBar.AddLine(Me.Width - Me.Appearance.OffsetFromExtremes, bar_y, Me.Appearance.OffsetFromExtremes, bar_y)
                ScaleBar.AddArc(New Rectangle(0, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 270, -180)
                ScaleBar.AddLine(Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Width - Me.Appearance.OffsetFromExtremes, bar_y + bar_x)
                ScaleBar.AddLine(Me.Width - Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Width - Me.Appearance.OffsetFromExtremes, bar_y)
                ScaleBar.CloseFigure()
                Dim ScaleBar3D As New Drawing2D.LinearGradientBrush(New Rectangle(Me.Appearance.OffsetFromExtremes, bar_y - 2.0F, ScaleWidth_unit_pix, bar_x + 4.0F), ControlPaint.Light(Me.Appearance.InactiveBarColor, 1.9), Me.Appearance.InactiveBarColor, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
                e.FillPath(ScaleBar3D, ScaleBar)
                ScaleBar.Dispose()
                ScaleBar3D.Dispose()
            ElseIf Me.Appearance.EndsRound = HSliderAppearance.EndRound.INTERNAL Then
                Dim ScaleBar As New Drawing2D.GraphicsPath
                ScaleBar.StartFigure()
                ScaleBar.AddLine(Me.Appearance.OffsetFromExtremes, bar_y, Me.Width - Me.Appearance.OffsetFromExtremes, bar_y)
                ' INTERNAL rounds only the right end. The half-ellipse sits in the box from Width
                ' - 2 × OffsetFromExtremes to Width, so the cap reaches the control's right edge.
                ScaleBar.AddArc(New Rectangle(Me.Width - 2 * Me.Appearance.OffsetFromExtremes, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 270, 180)
                ScaleBar.AddLine(Me.Width - Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Appearance.OffsetFromExtremes, bar_y + bar_x)
                ScaleBar.AddLine(Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Appearance.OffsetFromExtremes, bar_y)
                ScaleBar.CloseFigure()
                Dim ScaleBar3D As New Drawing2D.LinearGradientBrush(New Rectangle(Me.Appearance.OffsetFromExtremes, bar_y - 2.0F, ScaleWidth_unit_pix, bar_x + 4.0F), ControlPaint.Light(Me.Appearance.InactiveBarColor, 1.9), Me.Appearance.InactiveBarColor, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
                e.FillPath(ScaleBar3D, ScaleBar)
                ScaleBar.Dispose()
                ScaleBar3D.Dispose()
            ElseIf Me.Appearance.EndsRound = HSliderAppearance.EndRound.TOTAL Then
                Dim ScaleBar As New Drawing2D.GraphicsPath
                ScaleBar.StartFigure()
                ScaleBar.AddLine(Me.Appearance.OffsetFromExtremes, bar_y, Me.Width - Me.Appearance.OffsetFromExtremes, bar_y)
                ' TOTAL combines both caps: the right arc runs from 270° through 180°, then the
                ' left arc runs from 90° through 180° back to the top edge.
                ScaleBar.AddArc(New Rectangle(Me.Width - 2 * Me.Appearance.OffsetFromExtremes, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 270, 180)
                ScaleBar.AddLine(Me.Width - Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Appearance.OffsetFromExtremes, bar_y + bar_x)
                ScaleBar.AddArc(New Rectangle(0, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 90, 180)
                ScaleBar.CloseFigure()
                Dim ScaleBar3D As New Drawing2D.LinearGradientBrush(New Rectangle(Me.Appearance.OffsetFromExtremes, bar_y - 2.0F, ScaleWidth_unit_pix, bar_x + 4.0F), ControlPaint.Light(Me.Appearance.InactiveBarColor, 1.9), Me.Appearance.InactiveBarColor, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
                e.FillPath(ScaleBar3D, ScaleBar)
                ScaleBar.Dispose()
                ScaleBar3D.Dispose()
            End If
        Else
            '2d style
            If Me.Appearance.EndsRound = HSliderAppearance.EndRound.NONE Then
                ' The flat 2D styles use the same path shapes as the 3D ones, filled with a solid
                ' InactiveBarColor instead of a gradient.
                Dim ScaleBar As New SolidBrush(Me.Appearance.InactiveBarColor)
                e.FillRectangle(ScaleBar, New Rectangle(Me.Appearance.OffsetFromExtremes, bar_y, ScaleWidth_unit_pix, bar_x))
                ScaleBar.Dispose()
    
            ElseIf Me.Appearance.EndsRound = HSliderAppearance.EndRound.EXTERNAL Then
                Dim ScaleBar As New Drawing2D.GraphicsPath
                ScaleBar.StartFigure()
                ScaleBar.AddLine(Me.Width - Me.Appearance.OffsetFromExtremes, bar_y, Me.Appearance.OffsetFromExtremes, bar_y)
                ScaleBar.AddArc(New Rectangle(0, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 270, -180)
                ScaleBar.AddLine(Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Width - Me.Appearance.OffsetFromExtremes, bar_y + bar_x)
                ScaleBar.AddLine(Me.Width - Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Width - Me.Appearance.OffsetFromExtremes, bar_y)
                ScaleBar.CloseFigure()
                Dim ScaleBar3D As New SolidBrush(Me.Appearance.InactiveBarColor)
                e.FillPath(ScaleBar3D, ScaleBar)
                ScaleBar.Dispose()
                ScaleBar3D.Dispose()
            ElseIf Me.Appearance.EndsRound = HSliderAppearance.EndRound.INTERNAL Then
                Dim ScaleBar As New Drawing2D.GraphicsPath
                ScaleBar.StartFigure()
                ScaleBar.AddLine(Me.Appearance.OffsetFromExtremes, bar_y, Me.Width - Me.Appearance.OffsetFromExtremes, bar_y)
                ScaleBar.AddArc(New Rectangle(Me.Width - 2 * Me.Appearance.OffsetFromExtremes, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 270, 180)
                ScaleBar.AddLine(Me.Width - Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Appearance.OffsetFromExtremes, bar_y + bar_x)
                ScaleBar.AddLine(Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Appearance.OffsetFromExtremes, bar_y)
                ScaleBar.CloseFigure()
                Dim ScaleBar3D As New SolidBrush(Me.Appearance.InactiveBarColor)
                e.FillPath(ScaleBar3D, ScaleBar)
                ScaleBar.Dispose()
                ScaleBar3D.Dispose()
            ElseIf Me.Appearance.EndsRound = HSliderAppearance.EndRound.TOTAL Then
                Dim ScaleBar As New Drawing2D.GraphicsPath
                ScaleBar.StartFigure()
                ScaleBar.AddLine(Me.Appearance.OffsetFromExtremes, bar_y, Me.Width - Me.Appearance.OffsetFromExtremes, bar_y)
                ScaleBar.AddArc(New Rectangle(Me.Width - 2 * Me.Appearance.OffsetFromExtremes, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 270, 180)
                ScaleBar.AddLine(Me.Width - Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Appearance.OffsetFromExtremes, bar_y + bar_x)
                ScaleBar.AddArc(New Rectangle(0, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 90, 180)
                ScaleBar.CloseFigure()
                Dim ScaleBar3D As New SolidBrush(Me.Appearance.InactiveBarColor)
                e.FillPath(ScaleBar3D, ScaleBar)
                ScaleBar.Dispose()
                ScaleBar3D.Dispose()
            End If
        End If

error_avoidance:


    End Sub
#End Region

#Region "ValueMethod"
    ''' <summary>
    ''' Draws the active part of the track from the left end up to the current value. Its shapes
    ''' mirror DimensionalBarMethod, but the right edge stops at the value position. The fill's
    ''' right end is always square, because rounding there is shown by the inactive track
    ''' underneath.
    ''' </summary>
    Private Sub valueMethod(ByVal e As System.Drawing.Graphics)
        ' Any drawing error jumps to the label, so the fill is dropped for this paint while the
        ' cursor and ticks still draw.
        On Error GoTo error_avoidance
        Dim ts_len As Single = ScaleWidth_unit_pix
        ' ts_w is the pixel length to the right of the value, so ts_len - ts_w is the filled
        ' width. Example: 180 px with Min 0, Max 100 and Value 25 gives ts_w = 180 × 75 / 100 =
        ' 135 and a fill 45 px wide, ending at x = 10 + 45 = 55.
        Dim ts_w As Single = ts_len * ((Me.Values.Max - Me.Values.Value) / (Me.Values.Max - Me.Values.Min))
        '3)
        'style:
        If Me.Appearance.Style3D = True Then
            '3d
            If Me.Appearance.EndsRound = HSliderAppearance.EndRound.NONE Then
                Dim ScaleBar2 As New Drawing2D.GraphicsPath()
                ScaleBar2.StartFigure()
                ' The plain rectangle starts at the left offset. A value at Min gives width 0 and
                ' nothing visible.
                ScaleBar2.AddRectangle(New Rectangle(Me.Appearance.OffsetFromExtremes, bar_y, ts_len - ts_w, bar_x))
                ScaleBar2.CloseFigure()
                'effetto 3d :
                Dim ScaleBar3D As New Drawing2D.LinearGradientBrush(New Rectangle(Me.Appearance.OffsetFromExtremes, bar_y - 2.0F, ts_len - ts_w, bar_x + 4.0F), ControlPaint.Light(Me.Appearance.InactiveBarColor, 1.9), Me.Appearance.ActiveBarColor, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
                e.FillPath(ScaleBar3D, ScaleBar2)
                ScaleBar2.Dispose()
                ScaleBar3D.Dispose()
            ElseIf Me.Appearance.EndsRound = HSliderAppearance.EndRound.EXTERNAL Then
                Dim ScaleBar2 As New Drawing2D.GraphicsPath
                ScaleBar2.StartFigure()
                ' EXTERNAL adds the same left cap as the inactive track, then runs to the value
                ' position at OffsetFromExtremes + ts_len - ts_w.
                ScaleBar2.AddLine(Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y, Me.Appearance.OffsetFromExtremes, bar_y)
                ScaleBar2.AddArc(New Rectangle(0, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 270, -180)
                ScaleBar2.AddLine(Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y + bar_x)
                ScaleBar2.AddLine(Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y + bar_x, Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y)
                ScaleBar2.CloseFigure()
                Dim ScaleBar3D2 As New Drawing2D.LinearGradientBrush(New Rectangle(ts_w + Me.Appearance.OffsetFromExtremes, bar_y - 2.0F, ts_len - ts_w, bar_x + 4.0F), ControlPaint.Light(Me.Appearance.InactiveBarColor, 1.9), Me.Appearance.ActiveBarColor, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
                e.FillPath(ScaleBar3D2, ScaleBar2)
                ScaleBar2.Dispose()
                ScaleBar3D2.Dispose()
            ElseIf Me.Appearance.EndsRound = HSliderAppearance.EndRound.INTERNAL Then
                ' INTERNAL only rounds the track's right end, which belongs to the inactive part,
                ' so the fill is a plain rectangle.
                Dim ScaleBar2 As New Drawing2D.GraphicsPath()
                ScaleBar2.StartFigure()
                ScaleBar2.AddRectangle(New Rectangle(Me.Appearance.OffsetFromExtremes, bar_y, ts_len - ts_w, bar_x))
                ScaleBar2.CloseFigure()
                'effetto 3d :
                Dim ScaleBar3D As New Drawing2D.LinearGradientBrush(New Rectangle(Me.Appearance.OffsetFromExtremes, bar_y - 2.0F, ts_len - ts_w, bar_x + 4.0F), ControlPaint.Light(Me.Appearance.InactiveBarColor, 1.9), Me.Appearance.ActiveBarColor, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
                e.FillPath(ScaleBar3D, ScaleBar2)
                ScaleBar2.Dispose()
                ScaleBar3D.Dispose()
            ElseIf Me.Appearance.EndsRound = HSliderAppearance.EndRound.TOTAL Then
                Dim ScaleBar2 As New Drawing2D.GraphicsPath
                ScaleBar2.StartFigure()
                ' TOTAL uses only the left cap here. The right cap stays visible from the inactive
                ' track once the fill ends before it.
                ScaleBar2.AddLine(Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y, Me.Appearance.OffsetFromExtremes, bar_y)
                ScaleBar2.AddArc(New Rectangle(0, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 270, -180)
                ScaleBar2.AddLine(Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y + bar_x)
                ScaleBar2.AddLine(Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y + bar_x, Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y)
                ScaleBar2.CloseFigure()
                Dim ScaleBar3D2 As New Drawing2D.LinearGradientBrush(New Rectangle(Me.Appearance.OffsetFromExtremes, bar_y - 2.0F, ts_len - ts_w, bar_x + 4.0F), ControlPaint.Light(Me.Appearance.InactiveBarColor, 1.9), Me.Appearance.ActiveBarColor, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
                e.FillPath(ScaleBar3D2, ScaleBar2)
                ScaleBar2.Dispose()
                ScaleBar3D2.Dispose()
            End If
        Else
            '2d :
            If Me.Appearance.EndsRound = HSliderAppearance.EndRound.NONE Then
                ' 2D variants fill solid ActiveBarColor with the same shape choice per end style
                ' as the 3D branch.
                Dim ScaleBar As New SolidBrush(Me.Appearance.ActiveBarColor)
                e.FillRectangle(ScaleBar, New Rectangle(Me.Appearance.OffsetFromExtremes, bar_y, ts_len - ts_w, bar_x))
                ScaleBar.Dispose()

            ElseIf Me.Appearance.EndsRound = HSliderAppearance.EndRound.EXTERNAL Then
                Dim ScaleBar2 As New Drawing2D.GraphicsPath
                ScaleBar2.StartFigure()
                ScaleBar2.AddLine(Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y, Me.Appearance.OffsetFromExtremes, bar_y)
                ScaleBar2.AddArc(New Rectangle(0, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 270, -180)
                ScaleBar2.AddLine(Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y + bar_x)
                ScaleBar2.AddLine(Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y + bar_x, Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y)
                ScaleBar2.CloseFigure()
                Dim ScaleBar3D2 As New SolidBrush(Me.Appearance.ActiveBarColor)
                e.FillPath(ScaleBar3D2, ScaleBar2)
                ScaleBar2.Dispose()
                ScaleBar3D2.Dispose()
            ElseIf Me.Appearance.EndsRound = HSliderAppearance.EndRound.INTERNAL Then
                Dim ScaleBar As New SolidBrush(Me.Appearance.ActiveBarColor)
                e.FillRectangle(ScaleBar, New Rectangle(Me.Appearance.OffsetFromExtremes, bar_y, ts_len - ts_w, bar_x))
                ScaleBar.Dispose()
            ElseIf Me.Appearance.EndsRound = HSliderAppearance.EndRound.TOTAL Then
                Dim ScaleBar2 As New Drawing2D.GraphicsPath
                ScaleBar2.StartFigure()
                ScaleBar2.AddLine(Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y, Me.Appearance.OffsetFromExtremes, bar_y)
                ScaleBar2.AddArc(New Rectangle(0, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 270, -180)
                ScaleBar2.AddLine(Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y + bar_x)
                ScaleBar2.AddLine(Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y + bar_x, Me.Appearance.OffsetFromExtremes + ts_len - ts_w, bar_y)
                ScaleBar2.CloseFigure()
                Dim ScaleBar3D2 As New SolidBrush(Me.Appearance.ActiveBarColor)
                e.FillPath(ScaleBar3D2, ScaleBar2)
                ScaleBar2.Dispose()
                ScaleBar3D2.Dispose()
            End If
        End If

error_avoidance:

    End Sub
#End Region

#Region "ToolTipMethod"
    ''' <summary>
    ''' Draws the formatted value at the anchor the mouse handlers last stored. Outside a drag or
    ''' held key it draws nothing, so releasing the mouse or key and repainting removes the text.
    ''' </summary>
    Private Sub toolTipMethod(ByVal e As System.Drawing.Graphics)
        If drag = True Or KIDown = True Then
            ' A local 10 px font, created and disposed on each call. It shadows the unused field
            ' of the same name.
            Dim f As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Pixel)
            'TOOLTIPS
            Dim ts_P As New SolidBrush(Color.Black)
            e.DrawString(Me.Values.ValueInString, f, ts_P, ts_X, ts_Y)
            ts_P.Dispose()
            f.Dispose()
        End If
    End Sub
#End Region

#Region "DivisionUp"
    ''' <summary>
    ''' Draws the tick scale above the track: a 1 px baseline OffsetFromBar above bar_y, then minor,
    ''' medium and major ticks growing upward, then centred value labels above them. The three tick
    ''' sets overlap at shared positions, and majors are drawn last so they cover the shorter ticks.
    ''' </summary>
    Private Sub DivisionUpMethod(ByVal e As System.Drawing.Graphics)
        Dim ts_Y_div As Single
        Dim ts_Y_div2 As Single
        Dim ts_Y_div3 As Single
        Dim ts_Y_unit As Single
        Dim ts_Y_unit_pix As Single
        ' The gap between the track top and the baseline. It is narrowed to Short, so a fractional
        ' OffsetFromBar is rounded here.
        Dim ts_Unit As Short = Me.ScaleProperties.OffsetFromBar
        ' Pixels per major division. Example: 180 px and 10 divisions give 18 px. A
        ' NumberOfDivisions of 0 makes this Single division infinite.
        ts_Y_div = (ScaleWidth_unit_pix) / Me.Appearance.Divisions.NumberOfDivisions
        ' 4)
        '1) divisions:
        'arc base
        Dim pen1 As New Pen(Me.Appearance.Divisions.ArcBaseColor, 1)
        e.DrawLine(pen1, Me.Appearance.OffsetFromExtremes, bar_y - ts_Unit, Me.Width - Me.Appearance.OffsetFromExtremes, bar_y - ts_Unit)
        pen1.Dispose()
        'minor:
        Dim pen1_1 As New Pen(Me.Appearance.Divisions.MinorColor, Me.Appearance.Divisions.DivisionWidth)
        ' Minor ticks every eighth of a division, a quarter of DivisionLength tall. Example: 18 /
        ' 8 = 2.25 px apart. The loop includes both ends, so 10 divisions draw 81 minor ticks.
        ts_Y_div3 = ts_Y_div / 8.0F
        ts_Y_unit_pix = Me.Appearance.Divisions.DivisionLength / 4
        For cu As Short = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
            ' Ticks start 1 px above the baseline and grow upward by the tick length.
            e.DrawLine(pen1_1, Me.Appearance.OffsetFromExtremes + (cu * (ts_Y_div3)), bar_y - ts_Unit - 1, Me.Appearance.OffsetFromExtremes + (cu * (ts_Y_div3)), bar_y - ts_Unit - 1 - ts_Y_unit_pix)
        Next
        pen1_1.Dispose()
        'medium:
        Dim pen1_2 As New Pen(Me.Appearance.Divisions.MediumColor, Me.Appearance.Divisions.DivisionWidth)
        ' Medium ticks every half division and half DivisionLength tall. For 10 divisions that
        ' gives 21 ticks, including both ends.
        ts_Y_div2 = ts_Y_div / 2.0F
        ts_Y_unit_pix = Me.Appearance.Divisions.DivisionLength / 2
        For cu As Short = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
            e.DrawLine(pen1_2, Me.Appearance.OffsetFromExtremes + (cu * (ts_Y_div2)), bar_y - ts_Unit - 1, Me.Appearance.OffsetFromExtremes + (cu * (ts_Y_div2)), bar_y - ts_Unit - 1 - ts_Y_unit_pix)
        Next
        pen1_2.Dispose()
        'mayor:
        Dim pen1_3 As New Pen(Me.Appearance.Divisions.MayorColor, Me.Appearance.Divisions.DivisionWidth)
        ' Major ticks at every division boundary, full DivisionLength tall, N + 1 of them for N
        ' divisions.
        For cu As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            e.DrawLine(pen1_3, Me.Appearance.OffsetFromExtremes + (cu * (ts_Y_div)), bar_y - ts_Unit - 1, Me.Appearance.OffsetFromExtremes + (cu * (ts_Y_div)), bar_y - ts_Unit - 1 - Me.Appearance.Divisions.DivisionLength)
        Next
        pen1_3.Dispose()
        '2) caratteri divisions:
        Dim lf_Font As Font = Me.Font
        Dim ts_p2 As New SolidBrush(Me.ForeColor)
        ' Value step between labels. Example: (100 - 0) / 10 = 10, so the labels read Min, Min +
        ' 10, … up to Max, each formatted with the scale's Unit and Format.
        ts_Y_unit = (Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions
        Dim value As String
        Dim ts_Y_div4 As Single
        Dim ts_Y_div5 As Single
        Dim lbl_x As Single
        Dim lbl_left As Single
        Dim sizeRitornato As SizeF

        For cu As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            value = Varie.FormatOutput(Me.Values.Min + (cu * ts_Y_unit), Me.ScaleProperties.Unit, Me.ScaleProperties.Format)
            ts_Y_div4 = bar_y - Me.Appearance.Divisions.DivisionLength
            sizeRitornato = e.MeasureString(value, lf_Font)
            ' Label top = bar_y - DivisionLength - text height - OffsetFromBar - 3. The label
            ' bottom therefore ends 3 px above a line DivisionLength + OffsetFromBar above the
            ' track.
            ts_Y_div5 = ts_Y_div4 - sizeRitornato.Height - ts_Unit - 3.0F
            lbl_x = Me.Appearance.OffsetFromExtremes + (cu * ts_Y_div)

            sizeRitornato = e.MeasureString(value, lf_Font)
            ' Centres each label on its major tick by shifting left by half the measured text
            ' width, so labels at the ends can overhang into the margins or past the control
            ' edges.
            lbl_left = lbl_x - (sizeRitornato.Width / 2.0F)

            e.DrawString(value, lf_Font, ts_p2, lbl_left, ts_Y_div5)
        Next
        ts_p2.Dispose()


    End Sub
#End Region

#Region "DivisionDown"
    ''' <summary>
    ''' Mirror of DivisionUpMethod below the track. The baseline sits OffsetFromBar under the
    ''' track's bottom edge, ticks grow downward from 1 px below it, and the labels share one row
    ''' whose top is 3 px below the longest ticks.
    ''' </summary>
    Private Sub DivisionDownMethod(ByVal e As System.Drawing.Graphics)
        Dim ts_Y_div As Single
        Dim ts_Y_div2 As Single
        Dim ts_Y_div3 As Single
        Dim ts_Y_unit As Single
        Dim ts_Y_unit_pix As Single
        Dim ts_Unit As Short = Me.ScaleProperties.OffsetFromBar
        Dim value As String
        Dim ts_Y_div5 As Single
        Dim lbl_x As Single
        Dim lbl_left As Single
        Dim sizeRitornato As SizeF
        Dim lf_Font As Font
        ' Same per-division spacing as the upper scale, so ticks above and below line up at the
        ' same x positions.
        ts_Y_div = (ScaleWidth_unit_pix) / Me.Appearance.Divisions.NumberOfDivisions
        ' 4)
        '1) divisions:
        'arc base
        Dim pen1 As New Pen(Me.Appearance.Divisions.ArcBaseColor, 1)
        e.DrawLine(pen1, Me.Appearance.OffsetFromExtremes, bar_y + bar_x + ts_Unit, Me.Width - Me.Appearance.OffsetFromExtremes, bar_y + bar_x + ts_Unit)
        pen1.Dispose()
        'minor:
        Dim pen1_1 As New Pen(Me.Appearance.Divisions.MinorColor, Me.Appearance.Divisions.DivisionWidth)
        ts_Y_div3 = ts_Y_div / 8.0F
        ts_Y_unit_pix = Me.Appearance.Divisions.DivisionLength / 4
        For cu As Short = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
            ' Tick tops start at bar_y + bar_x + OffsetFromBar + 1, one pixel under the baseline.
            e.DrawLine(pen1_1, Me.Appearance.OffsetFromExtremes + (cu * (ts_Y_div3)), bar_y + bar_x + ts_Unit + 1, Me.Appearance.OffsetFromExtremes + (cu * (ts_Y_div3)), bar_y + bar_x + ts_Unit + 1 + ts_Y_unit_pix)
        Next
        pen1_1.Dispose()
        'medium:
        Dim pen1_2 As New Pen(Me.Appearance.Divisions.MediumColor, Me.Appearance.Divisions.DivisionWidth)
        ts_Y_div2 = ts_Y_div / 2.0F
        ts_Y_unit_pix = Me.Appearance.Divisions.DivisionLength / 2
        For cu As Short = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
            e.DrawLine(pen1_2, Me.Appearance.OffsetFromExtremes + (cu * (ts_Y_div2)), bar_y + bar_x + ts_Unit + 1, Me.Appearance.OffsetFromExtremes + (cu * (ts_Y_div2)), bar_y + bar_x + ts_Unit + 1 + ts_Y_unit_pix)
        Next
        pen1_2.Dispose()
        'mayor:
        Dim pen1_3 As New Pen(Me.Appearance.Divisions.MayorColor, Me.Appearance.Divisions.DivisionWidth)
        For cu As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            e.DrawLine(pen1_3, Me.Appearance.OffsetFromExtremes + (cu * (ts_Y_div)), bar_y + bar_x + ts_Unit + 1, Me.Appearance.OffsetFromExtremes + (cu * (ts_Y_div)), bar_y + bar_x + ts_Unit + 1 + Me.Appearance.Divisions.DivisionLength)
        Next
        pen1_3.Dispose()
        '2) caratteri divisions:
        lf_Font = Me.Font
        Dim ts_p2 As New SolidBrush(Me.ForeColor)
        ' One label row for all labels. Its y does not depend on the measured text height, unlike
        ' the upper scale, which subtracts the height to keep labels above.
        ts_Y_div5 = bar_y + bar_x + Me.Appearance.Divisions.DivisionLength + ts_Unit + 3.0F
        ts_Y_unit = (Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions
        For cu As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            value = Varie.FormatOutput(Me.Values.Min + (cu * ts_Y_unit), Me.ScaleProperties.Unit, Me.ScaleProperties.Format)
            lbl_x = Me.Appearance.OffsetFromExtremes + (cu * ts_Y_div)
            sizeRitornato = e.MeasureString(value, lf_Font)
            lbl_left = lbl_x - (sizeRitornato.Width / 2.0F)
            ' Labels are centred horizontally on each major tick, as on the upper scale.
            e.DrawString(value, lf_Font, ts_p2, lbl_left, ts_Y_div5)
        Next
        ts_p2.Dispose()

    End Sub
#End Region

#Region "BackScale"
    ''' <summary>
    ''' Draws coloured bands beside the scale in three consecutive runs: start colour, middle
    ''' colour, end colour. MiddleColorPercent and EndColorPercent are percentages of the scale
    ''' width, and the start run takes the rest. Each band is BackgroundScaleWidth thick and
    ''' overlaps the tick baseline by 2 px on its side.
    ''' </summary>
    Private Sub BackScaleMethod(ByVal e As System.Drawing.Graphics)
        Dim ts_Unit As Short = Me.ScaleProperties.OffsetFromBar
        'style:
        If Me.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.AbovePosition Then
            'lato superiore:
            Dim ScaleWidth As Single = ScaleWidth_unit_pix
            ' Example: 180 px with 33 % middle and 33 % end gives 59.4 px each, and the start run
            ' gets 180 - 59.4 - 59.4 + 4 = 65.2 px. Starting at OffsetFromExtremes - 2, the three
            ' runs end 2 px past the scale's right end.
            Dim ScaleWidth_0 As Single = ScaleWidth * (Me.Appearance.BackgroundProperties.MiddleColorPercent / 100.0F)
            Dim ScaleWidth_1 As Single = ScaleWidth * (Me.Appearance.BackgroundProperties.EndColorPercent / 100.0F)
            Dim ScaleWidth_2 As Single = ScaleWidth - ScaleWidth_1 - ScaleWidth_0 + 4.0F

            Dim Scale_0 As New SolidBrush(Me.Appearance.BackgroundProperties.StartColor)
            ' The band's bottom edge is at bar_y - OffsetFromBar + 2, two pixels below the upper
            ' baseline, so the baseline is drawn over the band.
            e.FillRectangle(Scale_0, New Rectangle(Me.Appearance.OffsetFromExtremes - 2, bar_y - (ts_Unit - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, ScaleWidth_2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
            Scale_0.Dispose()

            Dim Scale_1 As New SolidBrush(Me.Appearance.BackgroundProperties.MiddleColor)
            ' The middle run is 1 px wider than its share, so it overlaps the end run by one
            ' pixel. The Rectangle's integer rounding can then leave no visible seam.
            e.FillRectangle(Scale_1, New Rectangle(Me.Appearance.OffsetFromExtremes - 2 + ScaleWidth_2, bar_y - (ts_Unit - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, ScaleWidth_0 + 1, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
            Scale_1.Dispose()

            Dim Scale_2 As New SolidBrush(Me.Appearance.BackgroundProperties.EndColor)
            e.FillRectangle(Scale_2, New Rectangle(Me.Appearance.OffsetFromExtremes - 2 + ScaleWidth_2 + ScaleWidth_0, bar_y - (ts_Unit - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, ScaleWidth_1, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
            Scale_2.Dispose()
            'fine scala sup
        ElseIf Me.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.BelowPosition Then
            'lato inferiore (intero):
            Dim ScaleWidth As Single = ScaleWidth_unit_pix
            ' In this branch and the TwoSides branch the two temporaries swap names (ScaleWidth_0
            ' is the end share), but each colour still gets its own percentage.
            Dim ScaleWidth_0 As Single = ScaleWidth * (Me.Appearance.BackgroundProperties.EndColorPercent / 100.0F)
            Dim ScaleWidth_1 As Single = ScaleWidth * (Me.Appearance.BackgroundProperties.MiddleColorPercent / 100.0F)
            Dim ScaleWidth_2 As Single = ScaleWidth - ScaleWidth_1 - ScaleWidth_0 + 4.0F

            Dim Scale_0 As New SolidBrush(Me.Appearance.BackgroundProperties.StartColor)
            ' The lower band's top edge is at bar_y + bar_x + OffsetFromBar - 2, two pixels above
            ' the lower baseline.
            e.FillRectangle(Scale_0, New Rectangle(Me.Appearance.OffsetFromExtremes - 2, bar_y + bar_x + (ts_Unit - 2), ScaleWidth_2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
            Scale_0.Dispose()

            Dim Scale_1 As New SolidBrush(Me.Appearance.BackgroundProperties.MiddleColor)
            e.FillRectangle(Scale_1, New Rectangle(Me.Appearance.OffsetFromExtremes - 2 + ScaleWidth_2, bar_y + bar_x + (ts_Unit - 2), ScaleWidth_1 + 1, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
            Scale_1.Dispose()

            Dim Scale_2 As New SolidBrush(Me.Appearance.BackgroundProperties.EndColor)
            e.FillRectangle(Scale_2, New Rectangle(Me.Appearance.OffsetFromExtremes - 2 + ScaleWidth_2 + ScaleWidth_1, bar_y + bar_x + (ts_Unit - 2), ScaleWidth_0, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
            Scale_2.Dispose()

        ElseIf Me.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.TwoSides Then
            'uno a testa:
            Dim ScaleWidth As Single = ScaleWidth_unit_pix
            Dim ScaleWidth_0 As Single = ScaleWidth * (Me.Appearance.BackgroundProperties.EndColorPercent / 100.0F)
            Dim ScaleWidth_1 As Single = ScaleWidth * (Me.Appearance.BackgroundProperties.MiddleColorPercent / 100.0F)
            Dim ScaleWidth_2 As Single = ScaleWidth - ScaleWidth_1 - ScaleWidth_0 + 4.0F

            Dim Scale_0 As New SolidBrush(Me.Appearance.BackgroundProperties.StartColor)
            ' TwoSides paints identical bands above and below with one brush per colour, using the
            ' same y formulas as the single-side branches.
            e.FillRectangle(Scale_0, New Rectangle(Me.Appearance.OffsetFromExtremes - 2, bar_y - (ts_Unit - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, ScaleWidth_2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
            e.FillRectangle(Scale_0, New Rectangle(Me.Appearance.OffsetFromExtremes - 2, bar_y + bar_x + (ts_Unit - 2), ScaleWidth_2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
            Scale_0.Dispose()

            Dim Scale_1 As New SolidBrush(Me.Appearance.BackgroundProperties.MiddleColor)
            e.FillRectangle(Scale_1, New Rectangle(Me.Appearance.OffsetFromExtremes - 2 + ScaleWidth_2, bar_y - (ts_Unit - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, ScaleWidth_1 + 1, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
            e.FillRectangle(Scale_1, New Rectangle(Me.Appearance.OffsetFromExtremes - 2 + ScaleWidth_2, bar_y + bar_x + (ts_Unit - 2), ScaleWidth_1 + 1, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
            Scale_1.Dispose()

            Dim Scale_2 As New SolidBrush(Me.Appearance.BackgroundProperties.EndColor)
            e.FillRectangle(Scale_2, New Rectangle(Me.Appearance.OffsetFromExtremes - 2 + ScaleWidth_2 + ScaleWidth_1, bar_y - (ts_Unit - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, ScaleWidth_0, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
            e.FillRectangle(Scale_2, New Rectangle(Me.Appearance.OffsetFromExtremes - 2 + ScaleWidth_2 + ScaleWidth_1, bar_y + bar_x + (ts_Unit - 2), ScaleWidth_0, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
            Scale_2.Dispose()

        End If

    End Sub
#End Region

#Region "Cursor"
    ''' <summary>
    ''' Draws the cursor centred on the value position, in one of three types. The LED and value
    ''' types draw a box CursorWidth × CursorHeight, centred vertically, whose look changes while
    ''' drag is true. The image type draws the bitmap at its own size.
    ''' </summary>
    Private Sub cursorMethod(ByVal e As System.Drawing.Graphics)
        ' Same mapping as valueMethod. Example: offset 10, 180 px, Min 0, Max 100, Value 25 give
        ' 10 + 180 - 75 × 180 / 100 = 55, exactly where the active fill ends.
        Dim ts_w As Single = Me.Appearance.OffsetFromExtremes + ScaleWidth_unit_pix - (Me.Values.Max - Me.Values.Value) * ScaleWidth_unit_pix / (Me.Values.Max - Me.Values.Min)
        '4) cursor:
        If Me.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Led Then
            Dim pen3 As New Pen(Me.Appearance.ActiveBarColor, 1.0)
            ' pen_x and pen_x2 are the top and bottom y of the cursor box. The centre line in
            ' ActiveBarColor is drawn between them at the value position.
            Dim pen_x As Single = Me.Height / 2.0 - Me.Appearance.CursorProperties.CursorHeight / 2.0
            Dim pen_x2 As Single = Me.Height / 2.0 + Me.Appearance.CursorProperties.CursorHeight / 2.0

            'styles:
            If Me.Appearance.Style3D = True Then
                'con 3d
                If drag = False Then
                    'in posizione off
                    Dim rect0 As New RectangleF(ts_w - Me.Appearance.CursorProperties.CursorWidth / 2.0, (Me.Height - Me.Appearance.CursorProperties.CursorHeight) / 2.0, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    ' While idle, the 3D box uses a forward-diagonal white-to-CursorColor
                    ' gradient. While dragging it switches to backward-diagonal, which flips the
                    ' shading.
                    Dim Scale_bar1 As New System.Drawing.Drawing2D.LinearGradientBrush(rect0, Color.White, Me.Appearance.CursorProperties.CursorColor, Drawing2D.LinearGradientMode.ForwardDiagonal)
                    e.FillRectangle(Scale_bar1, rect0)
                    Scale_bar1.Dispose()
                    e.DrawLine(pen3, ts_w, pen_x, ts_w, pen_x2)
                    ' The LED face is inset 3 px on every side, so a cursor narrower or shorter
                    ' than 6 px gives a negative size for the inner rectangle.
                    Dim rect1 As New RectangleF(ts_w - Me.Appearance.CursorProperties.CursorWidth / 2.0 + 3.0F, (Me.Height - Me.Appearance.CursorProperties.CursorHeight) / 2.0 + 3.0F, Me.Appearance.CursorProperties.CursorWidth - 6.0F, Me.Appearance.CursorProperties.CursorHeight - 6.0F)
                    ' The idle LED shows InactiveLedColor. The dragging branch below shows
                    ' ActiveLedColor.
                    Dim Scale_bar1_1 As New SolidBrush(Me.Appearance.CursorProperties.InactiveLedColor)
                    e.FillRectangle(Scale_bar1_1, rect1)
                    Scale_bar1_1.Dispose()
                Else
                    'in posizione on(drag=true)
                    Dim rect2 As New RectangleF(ts_w - Me.Appearance.CursorProperties.CursorWidth / 2.0, (Me.Height - Me.Appearance.CursorProperties.CursorHeight) / 2.0, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    Dim Scale_bar2 As New System.Drawing.Drawing2D.LinearGradientBrush(rect2, Color.White, Me.Appearance.CursorProperties.CursorColor, Drawing2D.LinearGradientMode.BackwardDiagonal)
                    e.FillRectangle(Scale_bar2, rect2)
                    Scale_bar2.Dispose()
                    e.DrawLine(pen3, ts_w, pen_x, ts_w, pen_x2)
                    Dim rect2_1 As New RectangleF(ts_w - Me.Appearance.CursorProperties.CursorWidth / 2.0 + 3.0F, (Me.Height - Me.Appearance.CursorProperties.CursorHeight) / 2.0 + 3.0F, Me.Appearance.CursorProperties.CursorWidth - 6.0F, Me.Appearance.CursorProperties.CursorHeight - 6.0F)
                    Dim Scale_bar2_1 As New SolidBrush(Me.Appearance.CursorProperties.ActiveLedColor)
                    e.FillRectangle(Scale_bar2_1, rect2_1)
                    Scale_bar2_1.Dispose()
                End If
            Else
                'in 2d
                If drag = False Then
                    'off
                    Dim rect0 As New RectangleF(ts_w - Me.Appearance.CursorProperties.CursorWidth / 2.0, (Me.Height - Me.Appearance.CursorProperties.CursorHeight) / 2.0, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    ' 2D cursors use solid CursorColor in both states. Only the LED colour tells
                    ' idle and dragging apart.
                    Dim Scale_bar1 As New SolidBrush(Me.Appearance.CursorProperties.CursorColor)
                    e.FillRectangle(Scale_bar1, rect0)
                    Scale_bar1.Dispose()
                    e.DrawLine(pen3, ts_w, pen_x, ts_w, pen_x2)
                    Dim rect1 As New RectangleF(ts_w - Me.Appearance.CursorProperties.CursorWidth / 2.0 + 3.0, (Me.Height - Me.Appearance.CursorProperties.CursorHeight) / 2.0 + 3.0, Me.Appearance.CursorProperties.CursorWidth - 6.0, Me.Appearance.CursorProperties.CursorHeight - 6.0F)
                    Dim Scale_bar1_1 As New SolidBrush(Me.Appearance.CursorProperties.InactiveLedColor)
                    e.FillRectangle(Scale_bar1_1, rect1)
                    Scale_bar1_1.Dispose()
                Else
                    ' on
                    Dim rect2 As New RectangleF(ts_w - Me.Appearance.CursorProperties.CursorWidth / 2.0, (Me.Height - Me.Appearance.CursorProperties.CursorHeight) / 2.0, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    Dim Scale_bar2 As New SolidBrush(Me.Appearance.CursorProperties.CursorColor)
                    e.FillRectangle(Scale_bar2, rect2)
                    Scale_bar2.Dispose()
                    e.DrawLine(pen3, ts_w, pen_x, ts_w, pen_x2)
                    Dim rect2_1 As New RectangleF(ts_w - Me.Appearance.CursorProperties.CursorWidth / 2.0 + 3.0F, (Me.Height - Me.Appearance.CursorProperties.CursorHeight) / 2.0 + 3.0F, Me.Appearance.CursorProperties.CursorWidth - 6.0F, Me.Appearance.CursorProperties.CursorHeight - 6.0F)
                    Dim Scale_bar2_1 As New SolidBrush(Me.Appearance.CursorProperties.ActiveLedColor)
                    e.FillRectangle(Scale_bar2_1, rect2_1)
                    Scale_bar2_1.Dispose()
                End If
            End If

            pen3.Dispose()
        ElseIf Me.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Value Then
            'value:
            If Me.Appearance.Style3D = True Then
                'con 3d
                If drag = False Then
                    'off
                    'contenitore
                    Dim rect0 As New RectangleF(ts_w - Me.Appearance.CursorProperties.CursorWidth / 2.0, (Me.Height - Me.Appearance.CursorProperties.CursorHeight) / 2.0, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    Dim Scale_bar As New System.Drawing.Drawing2D.LinearGradientBrush(rect0, Color.White, Me.Appearance.CursorProperties.CursorColor, Drawing2D.LinearGradientMode.ForwardDiagonal)
                    e.FillRectangle(Scale_bar, rect0)
                    Scale_bar.Dispose()
                    'carattere
                    Dim f As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Pixel)
                    'da Scale_bar.y alla fine della barra (prendendo y dallo stacco iniziale e l'altezza dello stacco)
                    Dim scale_x As Single = (Me.Height - e.MeasureString(Me.Values.ValueInString, f).Height) / 2.0
                    'step equivalente a spazio di ||||
                    Dim fontXStep As Single = e.MeasureString("|||", f).Width
                    ' The text rectangle starts one "|||" width left of the value position and is
                    ' only CursorWidth wide. NoWrap keeps the value on one line, so long text is
                    ' clipped instead of wrapped.
                    Dim rectStringa As New RectangleF(ts_w - fontXStep, scale_x, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    Dim sFormat As New StringFormat
                    sFormat.FormatFlags = StringFormatFlags.NoWrap
                    Dim ts_Pen As New SolidBrush(Color.Black)
                    e.DrawString(Me.Values.ValueInString, f, ts_Pen, rectStringa, sFormat)
                    ts_Pen.Dispose()
                    f.Dispose()
                    sFormat.Dispose()
                Else
                    'on
                    'contenitore
                    Dim rect1 As New RectangleF(ts_w - Me.Appearance.CursorProperties.CursorWidth / 2.0, (Me.Height - Me.Appearance.CursorProperties.CursorHeight) / 2.0, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    Dim Scale_bar1 As New System.Drawing.Drawing2D.LinearGradientBrush(rect1, Color.White, Me.Appearance.CursorProperties.CursorColor, Drawing2D.LinearGradientMode.BackwardDiagonal)
                    e.FillRectangle(Scale_bar1, rect1)
                    Scale_bar1.Dispose()
                    'carattere
                    Dim f As New Font(FontFamily.GenericSansSerif, 8, FontStyle.Regular, GraphicsUnit.Pixel)
                    'da Scale_bar.y alla fine della barra (prendendo y dallo stacco iniziale e l'altezza dello stacco)
                    Dim scale_x As Single = (Me.Height - e.MeasureString(Me.Values.ValueInString, f).Height) / 2.0
                    'step equivalente a spazio di ||||
                    Dim fontXStep As Single = e.MeasureString("|||", f).Width
                    Dim rectStringa As New RectangleF(ts_w - fontXStep, scale_x, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    Dim sFormat As New StringFormat
                    sFormat.FormatFlags = StringFormatFlags.NoWrap
                    Dim ts_Pen As New SolidBrush(Color.Black)
                    e.DrawString(Me.Values.ValueInString, f, ts_Pen, rectStringa, sFormat)
                    ts_Pen.Dispose()
                    f.Dispose()
                    sFormat.Dispose()

                End If
            Else
                '2d
                If drag = False Then
                    'off
                    'contenitore
                    Dim rect0 As New RectangleF(ts_w - Me.Appearance.CursorProperties.CursorWidth / 2.0, (Me.Height - Me.Appearance.CursorProperties.CursorHeight) / 2.0, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    Dim Scale_bar As New SolidBrush(Me.Appearance.CursorProperties.CursorColor)
                    e.FillRectangle(Scale_bar, rect0)
                    Scale_bar.Dispose()
                    'carattere
                    Dim f As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Pixel)
                    'da Scale_bar.y alla fine della barra (prendendo y dallo stacco iniziale e l'altezza dello stacco)
                    Dim scale_x As Single = (Me.Height - e.MeasureString(Me.Values.ValueInString, f).Height) / 2.0
                    'step equivalente a spazio di ||||
                    Dim fontXStep As Single = e.MeasureString("|||", f).Width
                    Dim rectStringa As New RectangleF(ts_w - fontXStep, scale_x, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    Dim sFormat As New StringFormat
                    sFormat.FormatFlags = StringFormatFlags.NoWrap
                    Dim ts_Pen As New SolidBrush(Color.Black)
                    e.DrawString(Me.Values.ValueInString, f, ts_Pen, rectStringa, sFormat)
                    ts_Pen.Dispose()
                    f.Dispose()
                    sFormat.Dispose()
                Else
                    'on
                    'contenitore
                    Dim rect1 As New RectangleF(ts_w - Me.Appearance.CursorProperties.CursorWidth / 2.0, (Me.Height - Me.Appearance.CursorProperties.CursorHeight) / 2.0, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    Dim Scale_bar1 As New SolidBrush(Me.Appearance.CursorProperties.CursorColor)
                    e.FillRectangle(Scale_bar1, rect1)
                    Scale_bar1.Dispose()
                    'carattere
                    Dim f As New Font(FontFamily.GenericSansSerif, 8, FontStyle.Regular, GraphicsUnit.Pixel)
                    'da Scale_bar.y alla fine della barra (prendendo y dallo stacco iniziale e l'altezza dello stacco)
                    Dim scale_x As Single = (Me.Height - e.MeasureString(Me.Values.ValueInString, f).Height) / 2.0
                    'step equivalente a spazio di ||||
                    Dim fontXStep As Single = e.MeasureString("|||", f).Width
                    Dim rectStringa As New RectangleF(ts_w - fontXStep, scale_x, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight)
                    Dim sFormat As New StringFormat
                    sFormat.FormatFlags = StringFormatFlags.NoWrap
                    Dim ts_Pen As New SolidBrush(Color.Black)
                    e.DrawString(Me.Values.ValueInString, f, ts_Pen, rectStringa, sFormat)
                    ts_Pen.Dispose()
                    f.Dispose()
                    sFormat.Dispose()
                End If
            End If
        ElseIf Me.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Image Then
            'immagine:
            Dim imgWidth As Single
            Dim imgHeight As Single
            If Not IsNothing(Me.Appearance.CursorProperties.CursorImage) Then
                imgWidth = Me.Appearance.CursorProperties.CursorImage.Width
                imgHeight = Me.Appearance.CursorProperties.CursorImage.Height
                e.DrawImage(Me.Appearance.CursorProperties.CursorImage, ts_w - imgWidth / 2.0F, (Me.Height - imgHeight) / 2.0F)
            Else
                'immagine non associata:
                Dim assembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly
                Dim baseName As String = ""
                If Varie.Lingua = 1 Then
                    baseName = assembly.GetName().Name & ".Knob_it"
                ElseIf Varie.Lingua = 2 Then
                    baseName = assembly.GetName().Name & ".Knob_zh-CHS"
                Else
                    baseName = assembly.GetName().Name & ".Knob_en-GB"
                End If
                ' A new ResourceManager is built on every paint in this state. GetString returns
                ' Nothing when the key is absent, and DrawString then draws no text.
                Dim rm As Resources.ResourceManager = New Resources.ResourceManager(baseName, assembly)
                ' to read from the resources:
                Dim cursorImage_Error As String = rm.GetString("CursorImage_Error")
                Dim ts_err As New SolidBrush(Me.ForeColor)
                e.DrawString(cursorImage_Error, Me.Font, ts_err, 0, 0)
                ts_err.Dispose()

            End If

        End If

    End Sub
#End Region

#Region "Transparency"
    ''' <summary>
    ''' Builds the visible area for transparent mode from the track shape, the background bands, the
    ''' tick and label shapes, and the cursor, then assigns it as the control's Region so everything
    ''' outside it shows what lies behind the control. The track path copies the four end shapes of
    ''' DimensionalBarMethod, so a change to one needs the same change in the other for the visible
    ''' area to match the painting.
    ''' </summary>
    Private Sub TransparencyRegionMethod(ByVal e As System.Drawing.Graphics)
        'struttura e bar:
        Dim ctrPath1 As New Drawing2D.GraphicsPath()
        ctrPath1.StartFigure()

        If Me.Appearance.EndsRound = HSliderAppearance.EndRound.NONE Then
            ctrPath1.AddRectangle(New Rectangle(Me.Appearance.OffsetFromExtremes, bar_y, ScaleWidth_unit_pix, bar_x))
        ElseIf Me.Appearance.EndsRound = HSliderAppearance.EndRound.EXTERNAL Then
            ctrPath1.AddLine(Me.Width - Me.Appearance.OffsetFromExtremes, bar_y, Me.Appearance.OffsetFromExtremes, bar_y)
            ctrPath1.AddArc(New Rectangle(0, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 270, -180)
            ctrPath1.AddLine(Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Width - Me.Appearance.OffsetFromExtremes, bar_y + bar_x)
            ctrPath1.AddLine(Me.Width - Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Width - Me.Appearance.OffsetFromExtremes, bar_y)
        ElseIf Me.Appearance.EndsRound = HSliderAppearance.EndRound.INTERNAL Then
            ctrPath1.AddLine(Me.Appearance.OffsetFromExtremes, bar_y, Me.Width - Me.Appearance.OffsetFromExtremes, bar_y)
            ctrPath1.AddArc(New Rectangle(Me.Width - 2 * Me.Appearance.OffsetFromExtremes, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 270, 180)
            ctrPath1.AddLine(Me.Width - Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Appearance.OffsetFromExtremes, bar_y + bar_x)
            ctrPath1.AddLine(Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Appearance.OffsetFromExtremes, bar_y)
        ElseIf Me.Appearance.EndsRound = HSliderAppearance.EndRound.TOTAL Then
            ctrPath1.AddLine(Me.Appearance.OffsetFromExtremes, bar_y, Me.Width - Me.Appearance.OffsetFromExtremes, bar_y)
            ctrPath1.AddArc(New Rectangle(Me.Width - 2 * Me.Appearance.OffsetFromExtremes, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 270, 180)
            ctrPath1.AddLine(Me.Width - Me.Appearance.OffsetFromExtremes, bar_y + bar_x, Me.Appearance.OffsetFromExtremes, bar_y + bar_x)
            ctrPath1.AddArc(New Rectangle(0, bar_y, 2 * Me.Appearance.OffsetFromExtremes, bar_x), 90, 180)
        End If
        ctrPath1.CloseFigure()
        'definisce la regione trasparente:
        Dim ScaleRegionRet As New Region(ctrPath1)
        ctrPath1.Dispose()
        'background scale:
        If Me.Appearance.BackgroundProperties.BackgroundScale = True Then
            Dim TS_unit As Short = Me.ScaleProperties.OffsetFromBar
            Dim ctrPath2 As New Drawing2D.GraphicsPath()
            ' Despite its name, this is the width of the band rectangles: the scale width + 3.
            ' They run from OffsetFromExtremes - 1 to OffsetFromExtremes + scale width + 2.
            Dim bar_y_2 As Single = ScaleWidth_unit_pix + 3.0F
            If Me.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.AbovePosition Then
                ' Uses the same y and thickness as BackScaleMethod's upper bands, so the region
                ' covers the painted bands vertically.
                ctrPath2.AddRectangle(New Rectangle(Me.Appearance.OffsetFromExtremes - 1, bar_y - (TS_unit - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, bar_y_2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
            ElseIf Me.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.BelowPosition Then
                ctrPath2.AddRectangle(New Rectangle(Me.Appearance.OffsetFromExtremes - 1, bar_y + bar_x + (TS_unit - 2), bar_y_2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
            ElseIf Me.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.TwoSides Then
                ctrPath2.AddRectangle(New Rectangle(Me.Appearance.OffsetFromExtremes - 1, bar_y - (TS_unit - 2) - Me.Appearance.BackgroundProperties.BackgroundScaleWidth, bar_y_2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
                ctrPath2.AddRectangle(New Rectangle(Me.Appearance.OffsetFromExtremes - 1, bar_y + bar_x + (TS_unit - 2), bar_y_2, Me.Appearance.BackgroundProperties.BackgroundScaleWidth))
            End If
            'definisce la regione trasparente:
            Dim ScaleRegionRet2 As New Region(ctrPath2)
            ' Region.Union changes ScaleRegionRet in place, so the temporary region can be
            ' disposed right after.
            ScaleRegionRet.Union(ScaleRegionRet2)
            ScaleRegionRet2.Dispose()
            ctrPath2.Dispose()
        End If

        'div:
        If Me.Appearance.Divisions.Divisions = True Then
            If Me.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.AbovePosition Then
                DivisionUp2Method(ScaleRegionRet, e)
            ElseIf Me.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.BelowPosition Then
                DivisionDown2Method(ScaleRegionRet, e)
            ElseIf Me.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.TwoSides Then
                Me.DivisionUp2Method(ScaleRegionRet, e)
                Me.DivisionDown2Method(ScaleRegionRet, e)
            End If
        End If

        ' The cursor is added last so its full rectangle or image mask is inside the region even
        ' where it extends past the track and scales.
        cursor2Method(ScaleRegionRet, e)
        ' Region is assigned only when it changed, as in OnPaintMethod's full-rectangle branch.
        ' ScaleRegionRet becomes the control's Region and is not disposed here.
        If IsNothing(Me.Region) OrElse Not Me.Region.Equals(ScaleRegionRet, e) Then Me.Region = ScaleRegionRet
    End Sub
#End Region

#Region "DivisionUp2"
    ''' <summary>
    ''' Region-building twin of DivisionUpMethod. Each tick becomes a filled rectangle DivisionWidth
    ''' wide, centred on the tick x, and the labels become glyph outlines, so every mark has an area
    ''' that can be unioned into the control's Region. Each set is filled on screen and then added
    ''' to myRegion. myRegion is passed ByVal, but Region is a reference type, so the Union calls
    ''' change the caller's region.
    ''' </summary>
    Private Sub DivisionUp2Method(ByVal myRegion As System.Drawing.Region, ByVal e As System.Drawing.Graphics)

        Dim ts_Y_div As Single
        Dim ts_Y_div2 As Single
        Dim ts_Y_div3 As Single
        Dim ts_Y_unit As Single
        Dim ts_Y_unit_pix As Single
        Dim ts_Unit As Short = Me.ScaleProperties.OffsetFromBar
        Dim RegionCollection(3) As System.Drawing.Drawing2D.GraphicsPath
        Dim Scaleregion As Region
        Dim value As String
        Dim ts_Y_div4 As Single
        Dim ts_Y_div5 As Single
        Dim lbl_left As Single
        Dim ts_Left As Single = Me.Appearance.OffsetFromExtremes
        Dim ts_eccesso As Single
        ' Same division spacing as DivisionUpMethod, so these shapes land on the ticks already
        ' drawn there.
        ts_Y_div = (ScaleWidth_unit_pix) / Me.Appearance.Divisions.NumberOfDivisions
        ' 4)
        '1) divisions:
        'arc base
        ts_eccesso = Me.Appearance.Divisions.DivisionWidth
        Dim PointCollection(3) As PointF
        Dim pen1 As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath()
        pen1.StartFigure()
        ' The baseline becomes a 1 px tall rectangle, because a pen line has no area to add to a
        ' Region.
        pen1.AddRectangle(New RectangleF(ts_Left, bar_y - ts_Unit, ScaleWidth_unit_pix, 1))
        pen1.CloseFigure()
        Dim PenBrush1 As New SolidBrush(Me.Appearance.Divisions.ArcBaseColor)
        Dim tmpRegion As New Region(pen1)
        e.FillRegion(PenBrush1, tmpRegion)
        myRegion.Union(tmpRegion)
        pen1.Dispose()
        PenBrush1.Dispose()
        tmpRegion.Dispose()
        'minor:
        ts_Y_div3 = ts_Y_div / 8.0F
        RegionCollection(0) = New Drawing2D.GraphicsPath
        ts_Y_unit_pix = Me.Appearance.Divisions.DivisionLength / 4

        RegionCollection(0).StartFigure()
        For cu As Short = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
            ' Each tick is a four-point polygon from the baseline upward, half of DivisionWidth on
            ' each side of the tick x. Unlike DivisionUpMethod, it starts at the baseline itself,
            ' with no 1 px gap.
            PointCollection(0) = New PointF(ts_Left + (cu * (ts_Y_div3)) - (ts_eccesso / 2), bar_y - ts_Unit)
            PointCollection(1) = New PointF(ts_Left + (cu * (ts_Y_div3)) - (ts_eccesso / 2), bar_y - ts_Unit - ts_Y_unit_pix)
            PointCollection(2) = New PointF(ts_Left + (cu * (ts_Y_div3)) + (ts_eccesso / 2), bar_y - ts_Unit - ts_Y_unit_pix)
            PointCollection(3) = New PointF(ts_Left + (cu * (ts_Y_div3)) + (ts_eccesso / 2), bar_y - ts_Unit)
            ' Every tick of a set is added to one path as separate polygons, so one Region and one
            ' fill cover the whole set.
            RegionCollection(0).AddPolygon(PointCollection)
        Next
        RegionCollection(0).CloseFigure()
        Dim PenBrush1_1 As New SolidBrush(Me.Appearance.Divisions.MinorColor)
        Scaleregion = New Region(RegionCollection(0))
        e.FillRegion(PenBrush1_1, Scaleregion)
        myRegion.Union(Scaleregion)
        RegionCollection(0).Dispose()
        PenBrush1_1.Dispose()
        Scaleregion.Dispose()
        'medium:
        ts_Y_div2 = ts_Y_div / 2.0F
        RegionCollection(1) = New Drawing2D.GraphicsPath
        ts_Y_unit_pix = Me.Appearance.Divisions.DivisionLength / 2
        RegionCollection(1).StartFigure()
        ' Medium ticks: half-division spacing and half DivisionLength tall, matching
        ' DivisionUpMethod.
        For cu As Short = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
            PointCollection(0) = New PointF(ts_Left + (cu * (ts_Y_div2)) - (ts_eccesso / 2), bar_y - ts_Unit)
            PointCollection(1) = New PointF(ts_Left + (cu * (ts_Y_div2)) - (ts_eccesso / 2), bar_y - ts_Unit - ts_Y_unit_pix)
            PointCollection(2) = New PointF(ts_Left + (cu * (ts_Y_div2)) + (ts_eccesso / 2), bar_y - ts_Unit - ts_Y_unit_pix)
            PointCollection(3) = New PointF(ts_Left + (cu * (ts_Y_div2)) + (ts_eccesso / 2), bar_y - ts_Unit)
            RegionCollection(1).AddPolygon(PointCollection)
        Next
        RegionCollection(1).CloseFigure()
        Dim PenBrush1_2 As New SolidBrush(Me.Appearance.Divisions.MediumColor)
        Dim Scaleregion1 As New Region(RegionCollection(1))
        e.FillRegion(PenBrush1_2, Scaleregion1)
        myRegion.Union(Scaleregion1)
        RegionCollection(1).Dispose()
        PenBrush1_2.Dispose()
        Scaleregion1.Dispose()
        'mayor:
        RegionCollection(2) = New Drawing2D.GraphicsPath
        RegionCollection(2).StartFigure()
        ' Major ticks: full DivisionLength tall, one per division boundary including both ends.
        For cu As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            PointCollection(0) = New PointF(ts_Left + (cu * (ts_Y_div)) - (ts_eccesso / 2), bar_y - ts_Unit)
            PointCollection(1) = New PointF(ts_Left + (cu * (ts_Y_div)) - (ts_eccesso / 2), bar_y - ts_Unit - Me.Appearance.Divisions.DivisionLength)
            PointCollection(2) = New PointF(ts_Left + (cu * (ts_Y_div)) + (ts_eccesso / 2), bar_y - ts_Unit - Me.Appearance.Divisions.DivisionLength)
            PointCollection(3) = New PointF(ts_Left + (cu * (ts_Y_div)) + (ts_eccesso / 2), bar_y - ts_Unit)
            RegionCollection(2).AddPolygon(PointCollection)
        Next
        RegionCollection(2).CloseFigure()
        Dim PenBrush1_3 As New SolidBrush(Me.Appearance.Divisions.MayorColor)
        Dim ScaleRegion2 As New Region(RegionCollection(2))
        e.FillRegion(PenBrush1_3, ScaleRegion2)
        myRegion.Union(ScaleRegion2)
        RegionCollection(2).Dispose()
        PenBrush1_3.Dispose()
        ScaleRegion2.Dispose()
        '2) caratteri divisions:
        Dim lf_Font As Font = Me.Font
        Dim ts_p2 As New SolidBrush(Me.ForeColor)
        ts_Y_unit = (Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions
        Dim Scale_font_region As New Drawing2D.GraphicsPath
        Dim sizeRitornato As SizeF

        For cu As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            value = Varie.FormatOutput(Me.Values.Min + (cu * ts_Y_unit), Me.ScaleProperties.Unit, Me.ScaleProperties.Format)
            ts_Y_div4 = bar_y - Me.Appearance.Divisions.DivisionLength
            sizeRitornato = e.MeasureString(value, lf_Font)
            ' Same label row formula as DivisionUpMethod: the label bottom ends 3 px above
            ' DivisionLength + OffsetFromBar above the track.
            ts_Y_div5 = ts_Y_div4 - sizeRitornato.Height - ts_Unit - 3.0F
            sizeRitornato = e.MeasureString(value, lf_Font)
            lbl_left = ts_Left + (cu * ts_Y_div) - (sizeRitornato.Width / 2.0F)
            ' The label is added to the path as glyph outlines in Me.Font's family, regular style
            ' (0), with the measured line height as em size. The filled outlines can therefore
            ' differ slightly in size from DrawString text of the same font.
            Scale_font_region.AddString(value, Me.Font.FontFamily, 0, sizeRitornato.Height, New PointF(lbl_left, ts_Y_div5), StringFormat.GenericTypographic)
        Next
        Dim ts_p3 As New SolidBrush(Me.ForeColor)
        ' All labels share one path, so one Region covers every label and is unioned in a single
        ' step.
        Scaleregion = New Region(Scale_font_region)
        e.FillRegion(ts_p3, Scaleregion)
        myRegion.Union(Scaleregion)
        Scale_font_region.Dispose()
        ts_p3.Dispose()
        ts_p2.Dispose()
        Scaleregion.Dispose()

    End Sub
#End Region

#Region "DivisionDown2"
    ''' <summary>
    ''' Region-building twin of DivisionDownMethod. It mirrors DivisionUp2Method below the track: a
    ''' 1 px baseline rectangle, tick polygons growing downward from 1 px under it, and label
    ''' outlines in one row. Each set is filled and unioned into myRegion, which is the caller's
    ''' object.
    ''' </summary>
    Private Sub DivisionDown2Method(ByVal myRegion As System.Drawing.Region, ByVal e As System.Drawing.Graphics)
        Dim ts_Y_div As Single
        Dim ts_Y_div2 As Single
        Dim ts_Y_div3 As Single
        Dim ts_Y_unit As Single
        Dim ts_Y_unit_pix As Single
        Dim ts_Unit As Short = Me.ScaleProperties.OffsetFromBar
        Dim RegionCollection(3) As System.Drawing.Drawing2D.GraphicsPath
        Dim Scaleregion As Region
        Dim value As String
        Dim ts_Y_div5 As Single
        Dim lbl_left As Single
        Dim ts_Left As Single = Me.Appearance.OffsetFromExtremes
        Dim ts_eccesso As Single
        ts_Y_div = (ScaleWidth_unit_pix) / Me.Appearance.Divisions.NumberOfDivisions
        ' 4)
        '1) divisions:
        'arc base
        ts_eccesso = Me.Appearance.Divisions.DivisionWidth
        Dim PointCollection(3) As PointF
        Dim pen1 As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath()
        pen1.StartFigure()
        ' The lower baseline sits OffsetFromBar below the track's bottom edge, the same line
        ' DivisionDownMethod draws.
        pen1.AddRectangle(New RectangleF(ts_Left, bar_y + bar_x + ts_Unit, ScaleWidth_unit_pix, 1))
        pen1.CloseFigure()
        Dim PenBrush1 As New SolidBrush(Me.Appearance.Divisions.ArcBaseColor)
        Dim tmpRegion As New Region(pen1)
        e.FillRegion(PenBrush1, tmpRegion)
        myRegion.Union(tmpRegion)
        pen1.Dispose()
        PenBrush1.Dispose()
        tmpRegion.Dispose()
        'minor:
        ts_Y_div3 = ts_Y_div / 8.0F
        RegionCollection(0) = New Drawing2D.GraphicsPath
        ts_Y_unit_pix = Me.Appearance.Divisions.DivisionLength / 4

        For cu As Short = 0 To 8 * Me.Appearance.Divisions.NumberOfDivisions
            ' Tick polygons begin 1 px under the baseline, matching DivisionDownMethod's tick
            ' positions.
            PointCollection(0) = New PointF(ts_Left + (cu * (ts_Y_div3)) - (ts_eccesso / 2), bar_y + bar_x + ts_Unit + 1)
            PointCollection(1) = New PointF(ts_Left + (cu * (ts_Y_div3)) - (ts_eccesso / 2), bar_y + bar_x + ts_Unit + 1 + ts_Y_unit_pix)
            PointCollection(2) = New PointF(ts_Left + (cu * (ts_Y_div3)) + (ts_eccesso / 2), bar_y + bar_x + ts_Unit + 1 + ts_Y_unit_pix)
            PointCollection(3) = New PointF(ts_Left + (cu * (ts_Y_div3)) + (ts_eccesso / 2), bar_y + bar_x + ts_Unit + 1)
            RegionCollection(0).AddPolygon(PointCollection)
        Next
        Dim PenBrush1_1 As New SolidBrush(Me.Appearance.Divisions.MinorColor)
        Scaleregion = New Region(RegionCollection(0))
        e.FillRegion(PenBrush1_1, Scaleregion)
        myRegion.Union(Scaleregion)
        RegionCollection(0).Dispose()
        PenBrush1_1.Dispose()
        Scaleregion.Dispose()
        'medium:
        ts_Y_div2 = ts_Y_div / 2.0F
        RegionCollection(1) = New Drawing2D.GraphicsPath
        ts_Y_unit_pix = Me.Appearance.Divisions.DivisionLength / 2
        For cu As Short = 0 To 2 * Me.Appearance.Divisions.NumberOfDivisions
            PointCollection(0) = New PointF(ts_Left + (cu * (ts_Y_div2)) - (ts_eccesso / 2), bar_y + bar_x + ts_Unit + 1)
            PointCollection(1) = New PointF(ts_Left + (cu * (ts_Y_div2)) - (ts_eccesso / 2), bar_y + bar_x + ts_Unit + 1 + ts_Y_unit_pix)
            PointCollection(2) = New PointF(ts_Left + (cu * (ts_Y_div2)) + (ts_eccesso / 2), bar_y + bar_x + ts_Unit + 1 + ts_Y_unit_pix)
            PointCollection(3) = New PointF(ts_Left + (cu * (ts_Y_div2)) + (ts_eccesso / 2), bar_y + bar_x + ts_Unit + 1)
            RegionCollection(1).AddPolygon(PointCollection)
        Next
        Dim PenBrush1_2 As New SolidBrush(Me.Appearance.Divisions.MediumColor)
        Dim Scaleregion1 As New Region(RegionCollection(1))
        e.FillRegion(PenBrush1_2, Scaleregion1)
        myRegion.Union(Scaleregion1)
        RegionCollection(1).Dispose()
        PenBrush1_2.Dispose()
        Scaleregion1.Dispose()
        'mayor:
        RegionCollection(2) = New Drawing2D.GraphicsPath
        For cu As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            PointCollection(0) = New PointF(ts_Left + (cu * (ts_Y_div)) - (ts_eccesso / 2), bar_y + bar_x + ts_Unit + 1)
            PointCollection(1) = New PointF(ts_Left + (cu * (ts_Y_div)) - (ts_eccesso / 2), bar_y + bar_x + ts_Unit + 1 + Me.Appearance.Divisions.DivisionLength)
            PointCollection(2) = New PointF(ts_Left + (cu * (ts_Y_div)) + (ts_eccesso / 2), bar_y + bar_x + ts_Unit + 1 + Me.Appearance.Divisions.DivisionLength)
            PointCollection(3) = New PointF(ts_Left + (cu * (ts_Y_div)) + (ts_eccesso / 2), bar_y + bar_x + ts_Unit + 1)
            RegionCollection(2).AddPolygon(PointCollection)
        Next
        Dim PenBrush1_3 As New SolidBrush(Me.Appearance.Divisions.MayorColor)
        Dim ScaleRegion2 As New Region(RegionCollection(2))
        e.FillRegion(PenBrush1_3, ScaleRegion2)
        myRegion.Union(ScaleRegion2)
        RegionCollection(2).Dispose()
        PenBrush1_3.Dispose()
        ScaleRegion2.Dispose()
        '2) caratteri divisions:
        Dim lf_Font As Font = Me.Font
        Dim ts_p2 As New SolidBrush(Me.ForeColor)
        Dim Scale_font_region As New Drawing2D.GraphicsPath
        Dim sizeRitornato As SizeF
        ' One fixed label row, as in DivisionDownMethod: 3 px below the ends of the major ticks.
        ts_Y_div5 = bar_y + bar_x + Me.Appearance.Divisions.DivisionLength + ts_Unit + 3.0F
        ts_Y_unit = (Me.Values.Max - Me.Values.Min) / Me.Appearance.Divisions.NumberOfDivisions
        For cu As Short = 0 To Me.Appearance.Divisions.NumberOfDivisions
            value = Varie.FormatOutput(Me.Values.Min + (cu * ts_Y_unit), Me.ScaleProperties.Unit, Me.ScaleProperties.Format)
            sizeRitornato = e.MeasureString(value, lf_Font)
            lbl_left = ts_Left + (cu * ts_Y_div) - (sizeRitornato.Width / 2.0F)
            ' Labels are centred on each major tick, using the same em-size choice as the upper
            ' scale's outlines.
            Scale_font_region.AddString(value, Me.Font.FontFamily, 0, sizeRitornato.Height, New PointF(lbl_left, ts_Y_div5), StringFormat.GenericTypographic)
        Next
        Dim ts_p3 As New SolidBrush(Me.ForeColor)
        Scaleregion = New Region(Scale_font_region)
        e.FillRegion(ts_p3, Scaleregion)
        myRegion.Union(Scaleregion)
        Scale_font_region.Dispose()
        ts_p3.Dispose()
        ts_p2.Dispose()
        Scaleregion.Dispose()
    End Sub
#End Region

#Region "Cursor2"
    ''' <summary>
    ''' Adds the cursor's area to the transparent-mode region. LED and value cursors add their box
    ''' rectangle. Image cursors add the image's non-background pixels, moved to where the image is
    ''' drawn. Exclude followed by Union leaves the same result as a plain Union with the cursor
    ''' area.
    ''' </summary>
    Private Sub cursor2Method(ByVal myRegion As System.Drawing.Region, ByVal e As System.Drawing.Graphics)

        ' Same value-to-x mapping as cursorMethod, so the region lines up with the drawn cursor.
        Dim ts_w As Single = Me.Appearance.OffsetFromExtremes + ScaleWidth_unit_pix - (Me.Values.Max - Me.Values.Value) * ScaleWidth_unit_pix / (Me.Values.Max - Me.Values.Min)
        '4) cursor:
        Dim ScaleRegion2 As System.Drawing.Region
        If Me.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Led Or Me.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Value Then
            'led o value
            Dim CursorPath As New Drawing2D.GraphicsPath
            CursorPath.StartFigure()
            ' The same box size and vertical centring as cursorMethod, in Single precision.
            CursorPath.AddRectangle(New RectangleF(ts_w - Me.Appearance.CursorProperties.CursorWidth / 2.0F, (Me.Height - Me.Appearance.CursorProperties.CursorHeight) / 2.0F, Me.Appearance.CursorProperties.CursorWidth, Me.Appearance.CursorProperties.CursorHeight))
            CursorPath.CloseFigure()
            ScaleRegion2 = New Region(CursorPath)
            myRegion.Exclude(ScaleRegion2)
            myRegion.Union(ScaleRegion2)
            CursorPath.Dispose()
            ScaleRegion2.Dispose()
        ElseIf Me.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Image Then
            Dim pattern As Region = Nothing
            Dim ScaleWidth_1 As Single
            Dim scaleHeight As Single
            If Not IsNothing(Me.Appearance.CursorProperties.CursorImage) Then
                'immagine associata:
                pattern = cursor3Method(Me.Appearance.CursorProperties.CursorImage, Me.Appearance.CursorProperties.CursorImage.GetPixel(0, 0))
                ScaleWidth_1 = Me.Appearance.CursorProperties.CursorImage.Width
                scaleHeight = Me.Appearance.CursorProperties.CursorImage.Height
                ' The mask is built in image coordinates starting at (0, 0), so it is shifted to
                ' the same top-left point used by DrawImage.
                pattern.Translate(ts_w - ScaleWidth_1 / 2.0F, (Me.Height - scaleHeight) / 2.0F)
                ' Drawing the image again here places it above the tick shapes that
                ' DivisionUp2Method and DivisionDown2Method filled after cursorMethod ran.
                e.DrawImage(Me.Appearance.CursorProperties.CursorImage, ts_w - ScaleWidth_1 / 2.0F, (Me.Height - scaleHeight) / 2.0F)
            Else
                ' With no image, no cursor area is added to the region.
                Exit Sub
            End If
            myRegion.Exclude(pattern)
            myRegion.Union(pattern)
            pattern.Dispose()
        End If

    End Sub
#End Region

#Region "CursorImage"
    ''' <summary>
    ''' Turns a bitmap into a Region. It scans each row left to right and adds one 1 px tall
    ''' rectangle for every run of pixels whose colour differs from valoreStrip. Example: in a
    ''' 5-pixel row K A A K A, where K is the key colour, it adds x = 1 width 2 when it meets the K
    ''' at x = 3, and x = 4 width 1 when the row ends.
    ''' </summary>
    Private Function cursor3Method(ByVal Pattern As Bitmap, ByVal valoreStrip As Color) As Region

        ' Create an empty region
        Dim ctrRegion2 As New Region
        ' Reused for every run. Height is set to 1 when a run starts, and Width is set when the
        ' run ends.
        Dim ctrRect2 As Rectangle
        Dim flagRectangolo As Boolean
        Dim valoreColore As Color
        ' A new Region() covers infinite space, so it has to be emptied first. Without this,
        ' unions would add nothing and the mask would cover everything.
        ctrRegion2.MakeEmpty()
        flagRectangolo = False
        ' GetPixel is called once per pixel, so the time grows with image area, and this runs on
        ' every transparent-mode paint with an image cursor.
        For y As Integer = 0 To Pattern.Height - 1
            For x As Integer = 0 To Pattern.Width - 1
                If Not flagRectangolo Then
                    'non sto disegnando rettangolo
                    valoreColore = Pattern.GetPixel(x, y)
                    'disegna rettangolo:
                    If Not valoreColore.Equals(valoreStrip) Then
                        'se non è del colore trasparente:
                        flagRectangolo = True
                        ctrRect2.X = x
                        ctrRect2.Y = y
                        ctrRect2.Height = 1
                    End If
                Else
                    'disegnando un rettangolo
                    valoreColore = Pattern.GetPixel(x, y)
                    'disegna rettangolo:
                    If valoreColore.Equals(valoreStrip) Then
                        'se trovo trasparenza:
                        flagRectangolo = False
                        ' The run ends just before the key-colour pixel at x, so its width is x
                        ' minus the run's start.
                        ctrRect2.Width = x - ctrRect2.X
                        ctrRegion2.Union(ctrRect2)
                    End If
                End If
            Next
            ' A run still open at the end of a row reaches the last column. It is closed here, and
            ' the flag is reset so runs never continue across rows.
            If flagRectangolo Then
                'compatibilitià con immagini con colore nell'ultimo punto di una riga:
                flagRectangolo = False
                ctrRect2.Width = Pattern.Width - ctrRect2.X
                ctrRegion2.Union(ctrRect2)
            End If
        Next
        Return ctrRegion2

    End Function
#End Region

#Region "OnMouseDown"
    ''' <summary>
    ''' Starts a drag. It jumps the value to the clicked x, then draws the value text at once with a
    ''' temporary Graphics, so the tooltip appears before the invalidation from the value change is
    ''' painted.
    ''' </summary>
    Private Sub HSlider_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        drag = True
        Dim ts_pix As Single = ScaleWidth_unit_pix
        ' The new arguments carry the pressed button, and they are what the ValueChanged raised by
        ' the next line receives.
        myee = New ControlEventArgs(0, e.Button)
        ' Converts pixels to a value: Min + (x - offset) / scale width × span. Example: x = 55,
        ' offset 10, 180 px, span 100 → 25. Nothing is clamped here, so clicking at x = 0 asks for
        ' Min - 5.56 and x = 200 asks for Min + 105.56.
        Me.Values.Value = Me.Values.Min + (e.X - Me.Appearance.OffsetFromExtremes) / ts_pix * ScaleWidth_unit
        If Me.Values.Tooltip = True Then
            'movimentazione del tooltip:
            ts_X = e.X + 10
            ' Puts the text above the pointer when it is within 30 px of the bottom edge,
            ' otherwise 23 px below it, so the text stays inside the control.
            If e.Y >= Me.Height - 30 Then
                ts_Y = e.Y - 15
            Else
                ts_Y = e.Y + 23
            End If
            ' Near the right edge (within 30 px) the text is moved to 20 px left of the pointer,
            ' otherwise it sits 10 px to the right.
            If e.X >= Me.Width - 30 Then
                ts_X = e.X - 20
            Else
                ts_X = e.X + 10
            End If
            'PAINT:
            Dim OnPaintGraph As Graphics = Me.CreateGraphics()
            Dim cs_Font As Font
            Dim cs_Pen As SolidBrush
            cs_Font = New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Pixel)
            cs_Pen = New SolidBrush(Color.Black)
            OnPaintGraph.DrawString(Me.Values.ValueInString, cs_Font, cs_Pen, ts_X, ts_Y)
            cs_Pen.Dispose()
            cs_Font.Dispose()
            OnPaintGraph.Dispose()
        End If
    End Sub
#End Region

#Region "OnMouseMove"
    ''' <summary>
    ''' While the button is held, each move maps the pointer x to a value with the same formula as
    ''' MouseDown and then raises Scroll. Moves without a prior MouseDown do nothing.
    ''' </summary>
    Private Sub HSlider_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If drag = True Then
            Dim ts_pix As Single = ScaleWidth_unit_pix
            myee = New ControlEventArgs(0, e.Button)
            ' Same unclamped mapping as in MouseDown, so dragging past either end of the scale
            ' asks for values outside Min to Max.
            Me.Values.Value = Me.Values.Min + (e.X - Me.Appearance.OffsetFromExtremes) / ts_pix * ScaleWidth_unit
            RaiseEvent Scroll(sender, myee)
            ' The tooltip anchor is updated on every drag move, even when Values.Tooltip is off.
            ' It only matters when toolTipMethod draws.
            If e.Y >= Me.Height - 30 Then
                ts_Y = e.Y - 15
            Else
                ts_Y = e.Y + 23
            End If
            If e.X >= Me.Width - 30 Then
                ts_X = e.X - 20
            Else
                ts_X = e.X + 10
            End If
        End If

    End Sub
#End Region

#Region "OnMouseUp"
    ''' <summary>
    ''' Ends the drag and repaints, so the cursor returns to its idle look and toolTipMethod stops
    ''' drawing the value.
    ''' </summary>
    Private Sub HSlider_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        drag = False
        ' sender is the control itself, and the call is late bound on Object.
        sender.invalidate()
    End Sub
#End Region

#Region "onKeydown Event"
    ''' <summary>
    ''' Keyboard stepping. When KeyInput is enabled, KeyIncrement and KeyDecrement move the value by
    ''' Increment, clamped to the range, and Scroll is raised after the change. Other keys are
    ''' ignored, and the control only receives keys while it has focus.
    ''' </summary>
    Private Sub HSlider_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Me.KeyInput.KeyInput = True Then
            If e.KeyCode = Me.KeyInput.KeyIncrement Then
                KIDown = True
                myee = New ControlEventArgs(1, MouseButtons.None)
                ' Clamps at Max. Example: Value 99.5, Increment 1, Max 100 → 100.5 is too high, so
                ' Value becomes exactly 100.
                If Not (Me.Values.Value + Me.KeyInput.Increment > Me.Values.Max) Then
                    Me.Values.Value = Me.Values.Value + Me.KeyInput.Increment
                Else
                    Me.Values.Value = Me.Values.Max
                End If
                RaiseEvent Scroll(sender, myee)

            ElseIf e.KeyCode = Me.KeyInput.KeyDecrement Then
                KIDown = True
                myee = New ControlEventArgs(1, MouseButtons.None)
                ' Clamps at Min the same way. Example: Value 0.4, Increment 1, Min 0 → Value
                ' becomes 0.
                If Not (Me.Values.Value - Me.KeyInput.Increment < Me.Values.Min) Then
                    Me.Values.Value = Me.Values.Value - Me.KeyInput.Increment
                Else
                    Me.Values.Value = Me.Values.Min
                End If
                RaiseEvent Scroll(sender, myee)

            End If

        End If

    End Sub
#End Region

#Region "onKeyup Event"
    ''' <summary>
    ''' Any key release clears KIDown, not only the stepping keys, and repaints so the tooltip
    ''' disappears unless a drag is still active.
    ''' </summary>
    Private Sub HSlider_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        KIDown = False
        sender.invalidate()

    End Sub
#End Region

#Region "Description Attributes"
    ''' <summary>
    ''' Nested inside HSlider, so the Description(...) attributes on this class's properties resolve
    ''' to this type instead of the ComponentModel one. The constructor's argument is a resource
    ''' key, and the text is looked up each time a designer asks for it.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)> _
    Public Class DescriptionAttribute
        Inherits System.ComponentModel.DescriptionAttribute

        Dim MyProperty As String
        Public Sub New(ByVal Proprieta As String)
            MyProperty = Proprieta

        End Sub

        ''' <summary>
        ''' Rebuilds the ResourceManager on every read and picks the resource set from Varie.Lingua:
        ''' 1 and 2 select their own sets, and anything else uses en-GB. That way the property grid
        ''' follows the current Language setting.
        ''' </summary>
        Public Overrides ReadOnly Property Description() As String
            Get
                Dim assembly As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly
                Dim baseName As String = ""
                If Varie.Lingua = 1 Then
                    baseName = assembly.GetName().Name & ".Knob_it"
                ElseIf Varie.Lingua = 2 Then
                    baseName = assembly.GetName().Name & ".Knob_zh-CHS"
                Else
                    baseName = assembly.GetName().Name & ".Knob_en-GB"
                End If

                Dim rm As Resources.ResourceManager = New Resources.ResourceManager(baseName, assembly)
                ' to read from the resources:

                If MyProperty = "Language" Then
                    If Varie.Lingua = 1 Then
                        Dim val As String = rm.GetString(MyProperty) & vbCrLf & "N.B.: Affinché le modifiche apportate al controllo vengano visualizzate in tutte le finestre di progettazione aperte, è necessario ricompilare il progetto."

                        Return val
                    ElseIf Varie.Lingua = 2 Then
                        Dim val As String = rm.GetString(MyProperty) & vbCrLf & "注： 您在其中任一必须重建您的项目为对控制的变动出现开放设计师。"

                        Return val
                    Else
                        Dim val As String = rm.GetString(MyProperty) & vbCrLf & "Note: You must rebuild your project for the changes to control to show up in any open designers."

                        Return val

                    End If
                Else
                    ' Any other key returns the resource string directly. A missing key gives
                    ' Nothing, so the property grid shows no description.
                    Return rm.GetString(MyProperty)

                End If
            End Get
        End Property
    End Class

#End Region



End Class


' A bare second copy of HSliderControlDesigner: the full one is in HSliderControlDesigner.vb.
#If False Then
''' <summary>
''' #If False keeps this class out of compilation, so nothing in this block affects the build.
''' </summary>
Public Class HSliderControlDesigner
    Inherits System.Windows.Forms.Design.ControlDesigner
    Public Overrides Sub Initialize(ByVal Component As System.ComponentModel.IComponent)
        MyBase.Initialize(Component)

        ' Turns off drag-and-drop on the designed control, so other controls cannot be dropped
        ' onto the slider at design time.
        Me.EnableDragDrop(False)
    End Sub

    ''' <summary>
    ''' Passes every property through unchanged. The base call is what keeps the standard property
    ''' list.
    ''' </summary>
    Protected Overloads Overrides Sub PreFilterProperties(ByVal properties As System.Collections.IDictionary)
        MyBase.PreFilterProperties(properties)

    End Sub


End Class
#End If

End Namespace
