' Draws a clickable two-state indicator as a Windows Forms control, filled with ColorOFF or
' ColorON depending on Value, in one of many outlines picked by Shape. Each paint goes OnPaint,
' then paintControl, which first sets the window Region (the outline itself when
' BackgroundTransparent, otherwise the full rectangle) and then hands over to paintControlOFF or
' paintControlON. Both ask getControlPathGraphics for the outline and fill it flat, or with a
' path-gradient brush whose center point comes from Shape and GradientStyle. A mouse press, or the
' chosen Key when KeyInput is on, flips Value, which repaints and raises ValueChanged. Designer
' descriptions come from the nested DescriptionAttribute, which reads resources for the language
' that Language writes into the shared Varie module.
#Region "Imports"

Imports System
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports DraleVik
Imports System.Drawing.Design
#End Region

Namespace DraleVik
''' <summary>
''' In the designer, Shape is the property selected first and ValueChanged the default event.
''' LicenseManager.Validate in the constructor consults the provider named here. The control draws
''' entirely by itself and takes every coordinate from its current Width and Height.
''' </summary>
<LicenseProviderAttribute(GetType(LicWindowsFileLicenseProvider)), DefaultEvent("ValueChanged"), DesignerAttribute(GetType(LedControlDesigner)), DefaultProperty("Shape"), ToolboxItem(True), ToolboxBitmapAttribute(GetType(Bitmap), "Led.bmp")> _
Public Class Led

#Region "General"


#Region "Imports"
#End Region

#Region "Declarations"

#Region "Events"
    ''' <summary>
    ''' Raised by the Value setter on every assignment, even when the new value equals the old one.
    ''' A mouse press or a matching key therefore always raises it once. Handlers run synchronously
    ''' inside the setter, after the new value is stored.
    ''' </summary>
    Public Event ValueChanged As LedEventHandler
#End Region

#Region "Private Declarations"
    ''' <summary>
    ''' Holds what LicenseManager.Validate returned in the constructor. If validation throws, On
    ''' Error Resume Next skips the assignment and this stays Nothing.
    ''' </summary>
    Private ledLicense As License
    ''' <summary>
    ''' Arguments passed with ValueChanged. The mouse and key handlers replace it just before they
    ''' toggle Value. The Value setter creates ControlEventArgs(0, 0) only while it is still
    ''' Nothing. A later assignment to Value from code reuses whatever the last input left here.
    ''' </summary>
    Private myMouseEvent As ControlEventArgs
    ''' <summary>
    ''' When True, paintControl cuts the window Region to the shape's outline. When False, the
    ''' Region is the full rectangle, so the BackColor corners stay part of the control.
    ''' </summary>
    Private _backgroundTransparent As Boolean
    ''' <summary>
    ''' Chooses both the outline built in getControlPathGraphics and the row of gradient center
    ''' points in the two paint routines.
    ''' </summary>
    Private _shape As Shapes
    ''' <summary>
    ''' True fills with a PathGradientBrush. False fills with one SolidBrush.
    ''' </summary>
    Private _style3D As Boolean
    ''' <summary>
    ''' Only read when _style3D is True. It replaces the gradient path with a circle around the
    ''' whole control, while the Region still follows the outline.
    ''' </summary>
    Private _smooth As Boolean
    ''' <summary>
    ''' False paints with _colorOFF and True with _colorON. LoadDefaults writes it directly so that
    ''' construction raises no ValueChanged.
    ''' </summary>
    Private _value As Boolean
    ''' <summary>
    ''' Stored as Byte, the underlying type of LocalLanguage. The Language property converts in both
    ''' directions.
    ''' </summary>
    Private _language As Byte
    ''' <summary>
    ''' Outline color of the gradient, or the flat fill, while Value is False.
    ''' </summary>
    Private _colorOFF As Color
    ''' <summary>
    ''' Outline color of the gradient, or the flat fill, while Value is True.
    ''' </summary>
    Private _colorON As Color
    ''' <summary>
    ''' Typed as the LinearGradientMode nested at the end of this class, which wins over the
    ''' imported Drawing2D type inside Led. It only selects where the gradient's center point sits.
    ''' </summary>
    Private _gradientStyle As LinearGradientMode
    ''' <summary>
    ''' KeyDownEvent toggles Value only while this is True. It has no effect on mouse presses.
    ''' </summary>
    Private _keyInput As Boolean
    ''' <summary>
    ''' Typed as the nested Keys enum. KeyDownEvent compares it by numeric value with the KeyCode of
    ''' the pressed key.
    ''' </summary>
    Private _key As Keys
#End Region

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Steps run in a fixed order: record the control name in Varie, validate the license, set the
    ''' paint styles, build components, and then load defaults. Because LoadDefaults sets Language,
    ''' every new Led writes English into the shared Varie.Lingua. That changes the description
    ''' language for all Led instances.
    ''' </summary>
    Public Sub New()

        ' Il presente controllo è utilizzabile con licenza, grazie a :
        '-> Lic.WindowsFileLicenseProvider() 

        Varie.NomeControllo = "Led"

        'Licenze
        On Error Resume Next
        ' Since On Error Resume Next, any runtime error from here to End Sub jumps to the next
        ' statement instead of failing construction. A rejected license therefore still yields a
        ' usable control with ledLicense left as Nothing.
        ledLicense = LicenseManager.Validate(GetType(Led), Me)
        'Disattivo la clear degli sfondi durante il dbufferRipintura
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        ' Background erasing happens inside the same paint pass instead of a separate message, so
        ' there is no blank flash between the erase and the fill.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        ' Every vertex is computed from Width and Height, so a resize must repaint the whole
        ' control rather than only the newly exposed strip.
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        ' Without this style, assigning Color.Transparent to BackColor, as LoadDefaults does, is
        ' rejected by Control. It must be set before LoadDefaults runs.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' OnPaint below does all drawing itself instead of the system drawing the control.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)

        InitializeComponent()
        ' Runs last, so its values override anything set earlier in construction.
        LoadDefaults()

    End Sub
#End Region

#Region "Control Interface"

#Region "Appearance"
    ''' <summary>
    ''' The setter invalidates. The next paint then picks between the outline Region and the
    ''' rectangular Region. DefaultValue(True) matches LoadDefaults, so the designer writes this
    ''' property to code only when it is False.
    ''' </summary>
    <Category("Appearance"), _
     Description("BackgroundTransparent"), _
     Browsable(True), _
     DefaultValue(True)> _
    Public Property BackgroundTransparent() As Boolean
        Get
            Return _backgroundTransparent
        End Get
        Set(ByVal Value As Boolean)
            _backgroundTransparent = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Changing the outline invalidates, which makes paintControl rebuild the Region and refill.
    ''' LedTypeEditor supplies the drop-down shown in the property grid.
    ''' </summary>
    <Category("Appearance"), _
         Description("LedShape"), _
         Browsable(True), _
         DefaultValue(0), _
         Editor(GetType(LedTypeEditor), GetType(UITypeEditor))> _
    Public Shadows Property Shape() As Shapes
        Get
            Return _shape
        End Get
        Set(ByVal Value As Shapes)
            _shape = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Switching between gradient and flat fill only needs a repaint, so the setter invalidates and
    ''' nothing else.
    ''' </summary>
    <Category("Appearance"), _
         Description("LedStyle3D"), _
         Browsable(True)> _
    Public Property Style3D() As Boolean
        Get
            Return _style3D
        End Get
        Set(ByVal Value As Boolean)
            _style3D = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Smooth changes only the gradient path, not the Region. With Style3D off, setting it repaints
    ''' without any visible change.
    ''' </summary>
    <Category("Appearance"), _
         Description("LedSmooth"), _
         Browsable(True)> _
    Public Property Smooth() As Boolean
        Get
            Return _smooth
        End Get
        Set(ByVal Value As Boolean)
            _smooth = Value
            Invalidate()
        End Set
    End Property

#End Region

#Region "Behavior"

    ''' <summary>
    ''' The setter stores the value, queues a repaint, makes sure event arguments exist, and raises
    ''' ValueChanged, in that order. Handlers that read Value see the new state, but the screen
    ''' updates only when the queued paint runs afterwards.
    ''' </summary>
    <Category("Behavior"), _
         Description("LedValue"), _
         Browsable(True)> _
    Public Shadows Property Value() As Boolean
        Get
            Return _value
        End Get
        Set(ByVal Value As Boolean)
            _value = Value
            Invalidate()
            ' Covers the case where Value is set from code before any mouse or key input has
            ' stored arguments.
            If IsNothing(myMouseEvent) Then myMouseEvent = New ControlEventArgs(0, 0)
            RaiseEvent ValueChanged(Me, myMouseEvent)
        End Set
    End Property
#End Region

#Region "Design"

    ''' <summary>
    ''' RefreshProperties.All makes the property grid re-read every property after a change. That
    ''' makes the descriptions reload in the newly chosen language. The setter does not invalidate,
    ''' since nothing drawn depends on the language.
    ''' </summary>
    <Description("Language"), _
         RefreshProperties(System.ComponentModel.RefreshProperties.All), _
         MergableProperty(True), _
         Browsable(True), _
         EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> _
    Public Shadows Property Language() As LocalLanguage
        Get
            ' The Byte field converts implicitly back to LocalLanguage. 1 reads as Italian, 2 as
            ' Chinese and 0 as English.
            Return _language
        End Get
        Set(ByVal Value As LocalLanguage)
            _language = Value
            ' Varie.Lingua is shared by every Led and is read by DescriptionAttribute.Description.
            ' Setting it on one control changes the text shown for all of them.
            Varie.Lingua = Value
        End Set
    End Property

#End Region

#Region "Led"
    ''' <summary>
    ''' Storage stays in the base control. The override only files the property under the Led
    ''' category and attaches LedColorEditor. The color shows only where the Region leaves the
    ''' rectangle visible.
    ''' </summary>
    <Category("Led"), _
         Description("BackColor"), _
         Browsable(True), _
         Editor(GetType(LedColorEditor), GetType(UITypeEditor))> _
   Public Overrides Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            MyBase.BackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Changing it invalidates the control, so an unlit control repaints in the new color at once.
    ''' </summary>
    <Description("LedColorOFF"), _
         Browsable(True), _
         NotifyParentProperty(True), _
         EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always), _
         Editor(GetType(LedColorEditor), GetType(UITypeEditor))> _
    Public Property ColorOFF() As Color
        Get
            Return _colorOFF
        End Get
        Set(ByVal Value As Color)
            _colorOFF = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Changing it invalidates the control, so a lit control repaints in the new color at once.
    ''' </summary>
    <Description("LedColorON"), _
         Browsable(True), _
         NotifyParentProperty(True), _
         EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always), _
         Editor(GetType(LedColorEditor), GetType(UITypeEditor))> _
   Public Property ColorON() As Color
        Get
            Return _colorON
        End Get
        Set(ByVal Value As Color)
            _colorON = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Only consulted when Style3D is True. Each of the five members maps, per Shape, to a fixed
    ''' center point in the paint routines. Any other value leaves that center at (0, 0).
    ''' </summary>
    <Description("LedGradientStyle"), _
     Browsable(True), _
     NotifyParentProperty(True), _
     DefaultValue(0)> _
   Public Property GradientStyle() As LinearGradientMode
        Get
            Return _gradientStyle
        End Get
        Set(ByVal Value As LinearGradientMode)
            _gradientStyle = Value
            Invalidate()
        End Set
    End Property
#End Region

#Region "Input"
    ''' <summary>
    ''' Nothing drawn depends on this flag, so the setter does not invalidate.
    ''' </summary>
    <Category("Behavior"), _
          Description("LedKeyInput"), _
          Browsable(True), _
          NotifyParentProperty(True)> _
    Public Property KeyInput() As Boolean
        Get
            Return _keyInput
        End Get
        Set(ByVal Value As Boolean)
            _keyInput = Value
        End Set
    End Property

    ''' <summary>
    ''' The nested enum gives the designer a drop-down of named keys. Only the number behind the
    ''' chosen name matters when it is compared in KeyDownEvent.
    ''' </summary>
    <Category("Behavior"), _
          Description("LedKey"), _
          Browsable(True), _
          NotifyParentProperty(True)> _
    Public Property Key() As Keys
        Get
            Return _key
        End Get
        Set(ByVal Value As Keys)
            _key = Value
        End Set
    End Property
#End Region

#End Region

#Region "Hide"

#Region "Disabled properties"

    ''' <summary>
    ''' Hidden from the property grid because no drawing uses a fore color. The getter returns
    ''' Nothing, which for the Color structure is Color.Empty, and the setter throws the value away.
    ''' </summary>
    <Browsable(False)> _
      Public Overrides Property ForeColor() As Color
        Get
            Return Nothing
        End Get
        Set(ByVal Value As Color)
            ' Do nothing
        End Set
    End Property

#End Region


#End Region

#End Region

#Region "Process Control"

#Region "Procedure"

    ''' <summary>
    ''' Draws only while Varie.cl is not -1; otherwise the paint leaves the control undrawn.
    ''' Anti-aliasing is turned on before paintControl, so the edges of the filled outline are
    ''' smoothed.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Varie.cl <> -1 Then
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

            Me.paintControl(e.Graphics)

        End If
    End Sub

    ''' <summary>
    ''' Public, so callers can restore the initial look at any time. Language, BackColor and
    ''' BackgroundTransparent go through their properties, which update Varie.Lingua, the base color
    ''' and the Region choice. The remaining fields are written directly, so no ValueChanged is
    ''' raised and Value stays False without notification.
    ''' </summary>
    Public Sub LoadDefaults()
        With Me
            .Language = LocalLanguage.English
            ' This needs the SupportsTransparentBackColor style, which the constructor sets before
            ' calling this method.
            .BackColor = Color.Transparent
            .BackgroundTransparent = True
            ' Setting the field skips the Shape setter's Invalidate. BackgroundTransparent above
            ' has already queued a repaint.
            ._shape = Shapes.Ellipse
            ._value = False
            ._gradientStyle = LinearGradientMode.ForwardDiagonal
            ' The two default colors are opaque, since the alpha argument is 255. The OFF color is
            ' the darker of the pair.
            ._colorOFF = Color.FromArgb(255, 62, 117, 45)
            ._colorON = Color.FromArgb(255, 142, 255, 86)
            ._keyInput = False
            ' The field is the nested Keys type. The WinForms Enter value converts by number, and
            ' the nested enum's Enter member has the same number, 13.
            ._key = System.Windows.Forms.Keys.Enter
            ._smooth = False
            ._style3D = True
        End With
    End Sub

#End Region

#Region "Private Functions"

    ''' <summary>
    ''' Appends one outline figure to the path the caller passes in and returns that same path.
    ''' Every coordinate comes from the current Width and Height, so the shape scales with the
    ''' control. Width / 2 is a Double; for Point it is converted to Integer by rounding half to
    ''' even, so Width 41 gives 20 and Width 43 gives 22. setControlRegion closes the result before
    ''' making a Region, while the paint routines fill it as built.
    ''' </summary>
    Private Function getControlPathGraphics(ByVal bufferediGPath As GraphicsPath) As GraphicsPath

        Try

            ' There is no Case Else. A Shape value that matches no case adds nothing, and the path
            ' returns unchanged.
            Select Case Shape
                Case Shapes.Hexagon
                    ' The six vertices are the top and bottom midpoints plus two points on each
                    ' side edge, W/4 above and below mid-height. For Width 40 and Height 40 they
                    ' are (20,0), (40,10), (40,30), (20,40), (0,30) and (0,10).
                    bufferediGPath.AddPolygon(New Point() {New Point(Width / 2, 0), _
                                                                            New Point(Width, (Height - Width / 2) / 2), _
                                                                            New Point(Width, (Height + Width / 2) / 2), _
                                                                            New Point(Width / 2, Height), _
                                                                            New Point(0, (Height + Width / 2) / 2), _
                                                                            New Point(0, (Height - Width / 2) / 2)})
                Case Shapes.Rectangle
                    ' Fills the whole bounding box, so with BackgroundTransparent the Region
                    ' matches the full rectangle.
                    bufferediGPath.AddRectangle(New Rectangle(0, 0, Width, Height))
                Case Shapes.Ellipse
                    ' The ellipse touches all four edges of the control. A square control gives a
                    ' circle.
                    bufferediGPath.AddEllipse(New Rectangle(0, 0, Width, Height))
                Case Shapes.TriangleUp
                    ' Apex at the top middle and base along the bottom edge. Width 40 and Height
                    ' 30 give (20,0), (40,30) and (0,30).
                    bufferediGPath.AddPolygon(New Point() {New Point(Width / 2, 0), _
                                                          New Point(Width, Height), _
                                                          New Point(0, Height)})
                Case Shapes.TriangleDown
                    ' Base along the top edge and apex at the bottom middle. Width 40 and Height
                    ' 30 give (0,0), (40,0) and (20,30).
                    bufferediGPath.AddPolygon(New Point() {New Point(0, 0), _
                                                          New Point(Width, 0), _
                                                          New Point(Width / 2, Height)})
                Case Shapes.TriangleLeft
                    ' Base along the right edge and apex at the middle of the left edge. Width 40
                    ' and Height 30 give (40,0), (0,15) and (40,30).
                    bufferediGPath.AddPolygon(New Point() {New Point(Width, 0), _
                                                           New Point(0, Height / 2), _
                                                           New Point(Width, Height)})
                Case Shapes.TriangleRight
                    ' Base along the left edge and apex at the middle of the right edge. Width 40
                    ' and Height 30 give (0,0), (40,15) and (0,30).
                    bufferediGPath.AddPolygon(New Point() {New Point(0, 0), _
                                                           New Point(Width, Height / 2), _
                                                           New Point(0, Height)})
                Case Shapes.Diamond
                    ' Vertices at the midpoints of the left, top, right and bottom edges, listed
                    ' clockwise from the left.
                    bufferediGPath.AddPolygon(New Point() {New Point(0, Height / 2), _
                                                           New Point(Width / 2, 0), _
                                                           New Point(Width, Height / 2), _
                                                           New Point(Width / 2, Height)})
                ' Four corner arcs of diameter Width/4 are joined by straight edges inset Width/8
                ' from each corner. The radius follows Width alone, even on a tall control. For
                ' Width 80 and Height 40: the top arc spans x 0–20 and the top edge runs 10–70.
                ' The right edge runs from y 10 to 30, and the bottom arcs sit at y 20–40.
                Case Shapes.RoundedRectangle
                    ' Scratch values. w and h change meaning from one step to the next, so each
                    ' pair of lines computes fresh coordinates for a single call.
                    Dim y, h, w As Single

                    w = Width / 4
                    ' Quarter arc from 180° to 270° in a Width/4 square at the origin: the
                    ' top-left corner.
                    bufferediGPath.AddArc(0, 0, w, w, 180, 90)              'Sopra Sinistra

                    w = Width
                    h = Width / 8
                    w = w - h
                    ' Top edge from x = W/8 to W − W/8, where the two top arcs end and begin.
                    bufferediGPath.AddLine(h, 0, w, 0)

                    w = Width
                    h = Width / 4
                    w = w - h
                    ' The top-right arc starts at 270° in a square whose left side is at W − W/4.
                    bufferediGPath.AddArc(w, 0, h, h, 270, 90)              'sopra Destra

                    w = Width
                    h = Width / 8
                    y = Height
                    y = y - h
                    ' The right edge runs from y = W/8 down to Height − W/8.
                    bufferediGPath.AddLine(w, h, w, y)

                    w = Width - (Width / 4)
                    h = Width / 4
                    y = Height - (Width / 4)
                    ' The bottom-right arc's square starts W/4 above the bottom and W/4 left of
                    ' the right edge.
                    bufferediGPath.AddArc(w, y, h, h, 0, 90)              'BasSso Destra

                    w = Width - (Width / 8)
                    h = Width / 8
                    y = Height
                    ' The bottom edge runs right to left, from W − W/8 to W/8.
                    bufferediGPath.AddLine(w, y, h, y)

                    w = Height - (Width / 4)
                    h = Width / 4
                    ' The bottom-left arc's square starts W/4 above the bottom. Here w holds a
                    ' vertical coordinate.
                    bufferediGPath.AddArc(0, w, h, h, 90, 90)             'BasSso Sinistra

                    w = Height - (Width / 8)
                    h = Width / 8
                    ' The left edge runs up to y = W/8, where the first arc began. The figure
                    ' stays open until setControlRegion closes it.
                    bufferediGPath.AddLine(0, w, 0, h)

                ' Rounded body in the top 75% of the height, with a tail at the bottom left that
                ' points straight down. For Width 80 and Height 80 the body ends at y 60. The tail
                ' goes from (30,60) to the tip (20,80) and back up to (20,60).
                Case Shapes.BalloonSW

                    Dim x, y, z As Single

                    x = Width / 4
                    ' Top-left corner arc of diameter Width/4, as in RoundedRectangle.
                    bufferediGPath.AddArc(0, 0, x, x, 180, 90)               'Sopra Sinistra

                    x = Width / 8
                    y = Width - (Width / 8)
                    ' Top edge between the two corner arcs, inset Width/8 from each side.
                    bufferediGPath.AddLine(x, 0, y, 0)

                    x = Width / 4
                    y = Width - (Width / 4)
                    ' Top-right arc. Here y holds the horizontal position W − W/4.
                    bufferediGPath.AddArc(y, 0, x, x, 270, 90)               'Sopra Destra

                    x = Width - (Width / 4)
                    y = (Height * 0.75) - (Width / 4)
                    z = Width / 4
                    ' The bottom-right arc sits above y = 0.75·Height. No right edge is added:
                    ' GraphicsPath joins the end of the previous arc to the start of this one with
                    ' a straight line.
                    bufferediGPath.AddArc(x, y, z, z, 0, 90)  'Sotto Destra

                    x = Width - (Width / 8)
                    y = Height * 0.75
                    z = Width / 8 + Width / 4
                    ' Bottom edge of the body from W − W/8 leftward to 3W/8, where the tail
                    ' begins.
                    bufferediGPath.AddLine(x, y, z, y)

                    x = Width / 8 + (Width / 4)
                    y = Height * 0.75
                    z = Width / 8 + (Width / 8)
                    ' Slanted side of the tail, from (3W/8, 0.75H) down to the tip (W/4, Height).
                    bufferediGPath.AddLine(x, y, z, Height)



                    x = Width / 8 + Width / 8
                    y = Height * 0.75
                    ' Vertical side of the tail, from the tip back up to the body at x = W/4.
                    bufferediGPath.AddLine(x, Height, x, y)


                    x = Width / 8 + (Width / 8)
                    y = Height * 0.75
                    z = Width / 8
                    ' The last piece of the body's bottom edge runs to x = W/8, where the
                    ' bottom-left arc starts.
                    bufferediGPath.AddLine(x, y, z, y)          'Sotto Sinistra

                    x = Height * 0.75 - (Width / 4)
                    y = Width / 4
                    ' Bottom-left arc, whose square ends at 0.75·Height.
                    bufferediGPath.AddArc(0, x, y, y, 90, 90)

                    x = Height * 0.75 - (Width / 8)
                    y = Width / 8
                    ' Left edge up to y = W/8. It meets the start of the top-left arc once
                    ' setControlRegion closes the figure.
                    bufferediGPath.AddLine(0, x, 0, y)

                ' Same body as BalloonSW, with the tail mirrored to the right. Its vertical side
                ' is at x = 3W/4 and its slant runs back to 5W/8. For Width 80 and Height 80 the
                ' tail is (60,60) down to (60,80), then to (50,60).
                Case Shapes.BalloonSE

                    Dim x, y, z As Single

                    x = Width / 4
                    ' Top-left corner arc of diameter Width/4.
                    bufferediGPath.AddArc(0, 0, x, x, 180, 90)                'Sopra Sinistra

                    x = Width / 8
                    y = Width - Width / 8
                    bufferediGPath.AddLine(x, 0, y, 0)

                    x = Width - Width / 4
                    y = Width / 4
                    bufferediGPath.AddArc(x, 0, y, y, 270, 90)                'Sopra Destra

                    x = Width / 8
                    y = Height * 0.75 - (Width / 8)
                    ' Unlike BalloonSW, the right edge is added explicitly here, from W/8 down to
                    ' 0.75·Height − W/8.
                    bufferediGPath.AddLine(Width, x, Width, y)

                    x = Width - (Width / 4)
                    y = (Height * 0.75) - (Width / 4)
                    z = Width / 4
                    ' Bottom-right arc, with its square ending at 0.75·Height.
                    bufferediGPath.AddArc(x, y, z, z, 0, 90)                   'Sotto Destra

                    x = Width - Width / 8
                    y = Height * 0.75
                    z = Width - Width / 4
                    ' A short piece of the bottom edge, from the arc to the tail's vertical side
                    ' at 3W/4.
                    bufferediGPath.AddLine(x, y, z, y)


                    x = Width - Width / 4
                    y = Height * 0.75
                    ' Vertical side of the tail, straight down to the bottom edge.
                    bufferediGPath.AddLine(x, y, x, Height)

                    x = Width - Width / 4
                    y = Width - (3 * Width) / 8
                    z = Height * 0.75
                    ' Slanted side back up from the tip (3W/4, Height) to (5W/8, 0.75H).
                    bufferediGPath.AddLine(x, Height, y, z)

                    x = Width - (3 * (Width / 8))
                    y = Height * 0.75
                    z = Width / 8
                    ' The rest of the bottom edge runs to W/8, where the bottom-left arc starts.
                    bufferediGPath.AddLine(x, y, z, y)                  'Sotto Sinistra

                    x = (Height * 0.75) - Width / 4
                    y = Width / 4
                    bufferediGPath.AddArc(0, x, y, y, 90, 90)

                    x = (Height * 0.75) - Width / 8
                    y = Width / 8
                    ' Left edge up to y = W/8, ready for closing.
                    bufferediGPath.AddLine(0, x, 0, y)

                ' The body fills the lower 75% of the height, from 0.25·Height to Height, with a
                ' tail rising to the top edge at the left. The figure starts at the bottom-right
                ' arc. For Width 80 and Height 80 the top edge is at y 20, and the tail runs
                ' (20,20) up to (20,0), then down to (30,20).
                Case Shapes.BalloonNW

                    Dim x, y, z As Single

                    x = Width - Width / 4
                    y = Height - Width / 4
                    z = Width / 4
                    ' Bottom-right corner arc in a Width/4 square at the lower-right corner.
                    bufferediGPath.AddArc(x, y, z, z, 0, 90)                  'Sotto Destra

                    x = Width - Width / 8
                    y = Width - Width / 4
                    ' Bottom edge right to left. Here y holds W − W/4 as a horizontal coordinate.
                    bufferediGPath.AddLine(x, Height, y, Height)

                    x = Height - Width / 4
                    y = Width / 4
                    ' Bottom-left corner arc.
                    bufferediGPath.AddArc(0, x, y, y, 90, 90)                   'Sotto Sinistra

                    x = Height - Width / 8
                    y = (Height * 0.25) + Width / 8
                    ' Left edge up to where the top-left arc starts, W/8 below the body's top at
                    ' 0.25·Height.
                    bufferediGPath.AddLine(0, x, 0, y)

                    x = Height * 0.25
                    y = Width / 4
                    ' The top-left arc's square starts at 0.25·Height, not at 0, because the tail
                    ' occupies the strip above.
                    bufferediGPath.AddArc(0, x, y, y, 180, 90)                   'Sopra Sinistra

                    x = Width / 8
                    y = Height * 0.25
                    z = Width / 4
                    ' The top edge runs from W/8 to the tail's vertical side at W/4.
                    bufferediGPath.AddLine(x, y, z, y)

                    x = Width / 4
                    y = Height * 0.25
                    ' Vertical side of the tail, up to the tip on the top edge of the control.
                    bufferediGPath.AddLine(x, y, x, 0)

                    x = Width / 4
                    y = 3 * (Width / 8)
                    z = Height * 0.25
                    ' Slanted side of the tail, down from the tip (W/4, 0) to (3W/8, 0.25H).
                    bufferediGPath.AddLine(x, 0, y, z)

                    x = 3 * (Width / 8)
                    y = Height * 0.25
                    z = Width - Width / 8
                    ' The rest of the top edge runs to W − W/8, where the top-right arc begins.
                    bufferediGPath.AddLine(x, y, z, y)

                    x = Width - Width / 4
                    y = Height * 0.25
                    z = Width / 4
                    bufferediGPath.AddArc(x, y, z, z, 270, 90)         'Sopra Destra

                    ' Right edge from W/8 below the body's top down to Height − W/8, meeting the
                    ' first arc.
                    x = Width / 8 + (Height * 0.25)
                    y = Height - Width / 8
                    bufferediGPath.AddLine(Width, x, Width, y)


                ' Same body as BalloonNW, but the tail rises near the right. The slant goes up
                ' from 5W/8 to the tip at 3W/4, and the vertical side drops back at 3W/4. For
                ' Width 80 and Height 80 the tail is (50,20) up to (60,0), then down to (60,20).
                Case Shapes.BalloonNE

                    Dim x, y, z As Single


                    x = Width - Width / 4
                    y = Height - Width / 4
                    z = Width / 4
                    ' Bottom-right corner arc, where the figure starts.
                    bufferediGPath.AddArc(x, y, z, z, 0, 90)                  'Sotto Destra

                    x = Width - Width / 8
                    y = Width - Width / 4
                    bufferediGPath.AddLine(x, Height, y, Height)

                    x = Height - Width / 4
                    y = Width / 4
                    bufferediGPath.AddArc(0, x, y, y, 90, 90)                   'Sotto Sinistra

                    x = Height - Width / 8
                    y = (Height * 0.25) + Width / 8
                    ' Left edge up to the top-left arc. The body's top is at 0.25·Height.
                    bufferediGPath.AddLine(0, x, 0, y)

                    x = Height * 0.25
                    y = Width / 4
                    bufferediGPath.AddArc(0, x, y, y, 180, 90)                   'Sopra Sinistra

                    x = Width / 8
                    y = Height * 0.25
                    z = 5 * (Width / 8)
                    ' The top edge runs from W/8 to the tail's start at 5W/8.
                    bufferediGPath.AddLine(x, y, z, y)

                    x = 5 * (Width / 8)
                    y = Height * 0.25
                    z = 3 * (Width / 4)
                    ' Slanted side of the tail, up to the tip (3W/4, 0).
                    bufferediGPath.AddLine(x, y, z, 0)

                    x = 3 * (Width / 4)
                    y = Height * 0.25
                    ' Vertical side of the tail, back down to the body at x = 3W/4.
                    bufferediGPath.AddLine(x, 0, x, y)


                    x = 3 * (Width / 4)
                    y = Height * 0.25
                    z = Width - Width / 8
                    ' The rest of the top edge runs to W − W/8.
                    bufferediGPath.AddLine(x, y, z, y)

                    x = Width - Width / 4
                    y = Height * 0.25
                    z = Width / 4
                    bufferediGPath.AddArc(x, y, z, z, 270, 90)         'Sopra Destra

                    x = Width / 8 + Height * 0.25
                    y = Height - Width / 8
                    ' Right edge, from W/8 below the body's top down to Height − W/8.
                    bufferediGPath.AddLine(Width, x, Width, y)


                ' Eight vertices alternate between tips at the edge midpoints and inner points at
                ' 3/8 and 5/8 of each dimension. For Width 80 and Height 80 they are (40,0),
                ' (50,30), (80,40), (50,50), (40,80), (30,50), (0,40) and (30,30).
                Case Shapes.Star4Points
                    bufferediGPath.AddPolygon(New Point() {New Point(Width / 2, 0), _
                                                          New Point(5 * Width / 8, 3 * Height / 8), _
                                                          New Point(Width, Height / 2), _
                                                          New Point(5 * Width / 8, 5 * Height / 8), _
                                                          New Point(Width / 2, Height), _
                                                          New Point(3 * Width / 8, 5 * Height / 8), _
                                                          New Point(0, Height / 2), _
                                                          New Point(3 * Width / 8, 3 * Height / 8)})

                Case Shapes.Star4PointsDiagonal


                    ' The tips sit at the four corners, and the inner points at a quarter of the
                    ' way in along each edge's midline. For Width 80 and Height 80 they are (0,0),
                    ' (40,20), (80,0), (60,40), (80,80), (40,60), (0,80) and (20,40).
                    bufferediGPath.AddPolygon(New Point() {New Point(0, 0), _
                                                          New Point(Width / 2, Height / 4), _
                                                          New Point(Width, 0), _
                                                          New Point(Width * 3 / 4, Height / 2), _
                                                          New Point(Width, Height), _
                                                          New Point(Width / 2, Height * 3 / 4), _
                                                          New Point(0, Height), _
                                                          New Point(Width / 4, Height / 2)})
                Case Shapes.Pentagon
                    ' Five vertices: the top midpoint, two side points at the same height on the
                    ' left and right edges, and two bottom points on the bottom edge, placed
                    ' symmetrically about W/2. The side height and the bottom spread come from the
                    ' fixed radian angles passed to Math.Cos and Math.Sin.
                    bufferediGPath.AddPolygon(New Point() {New Point(Width / 2, 0), _
                                                          New Point(Width, (Height / 2) - 0.3 * (Height / 2) * Math.Cos(1.2566370614359172)), _
                                                          New Point(Width / 2 + ((Width / 2) * Math.Sin(2.5132741228718345)), Height), _
                                                          New Point(Width / 2 - ((Width / 2) * Math.Sin(2.5132741228718345)), Height), _
                                                          New Point(0, ((Height / 2) - 0.3 * (Height / 2) * Math.Cos(1.2566370614359172)))})

                Case Shapes.Octagon
                    ' The outline has six vertices. Two lie on the top edge and two on the bottom
                    ' edge, each pair symmetric about W/2 with the same spread. The other two are
                    ' the midpoints of the right and left edges.
                    bufferediGPath.AddPolygon(New Point() {New Point(Width / 2 - 1.6 * (Width / 2) * Math.Sin(0.39269908169872414), 0), _
                                                          New Point(Width / 2 + 1.6 * (Width / 2) * Math.Sin(0.39269908169872414), 0), _
                                                          New Point(Width, Height / 2), _
                                                          New Point(Width / 2 + 1.6 * (Width / 2) * Math.Sin(0.39269908169872414), Height), _
                                                          New Point(Width / 2 - 1.6 * (Width / 2) * Math.Sin(0.39269908169872414), Height), _
                                                          New Point(0, Height / 2)})
                Case Shapes.Star5Points

                    ' p3 and p4 are the Single angles used for the inner points. (x, y) is the
                    ' inner center, placed slightly below mid-height because y = Height/1.8. r2 =
                    ' Width/5 is the inner radius. For Width 90 and Height 90 that center is (45,
                    ' 50) and r2 is 18.
                    Dim p4 As Single = 1.256637062 : Dim p3 As Single = 0.628318548
                    Dim x As Single = Width / 2 : Dim y As Single = Height / 1.8 : Dim r As Single = 0.5 * Width : Dim r2 As Single = Width / 5
                    ' Ten vertices alternate between the five outer points, which are the same as
                    ' Pentagon's, and five inner points at distance r2 from (x, y). The inner
                    ' point straight below the center is (x, y + r2).
                    bufferediGPath.AddPolygon(New Point() {New Point(Width / 2, 0), _
                                                          New Point((x + r2 * Math.Sin(p3)), y - r2 * Math.Cos(p3)), _
                                                          New Point(Width, (Height / 2) - 0.3 * (Height / 2) * Math.Cos(1.2566370614359172)), _
                                                          New Point((x + r2 * Math.Sin(p4)), y + r2 * Math.Cos(p4)), _
                                                          New Point(Width / 2 + ((Width / 2) * Math.Sin(2.5132741228718345)), Height), _
                                                          New Point(x, y + r2), _
                                                          New Point(Width / 2 - ((Width / 2) * Math.Sin(2.5132741228718345)), Height), _
                                                          New Point(x - r2 * Math.Sin(p4), y + r2 * Math.Cos(p4)), _
                                                          New Point(0, ((Height / 2) - 0.3 * (Height / 2) * Math.Cos(1.2566370614359172))), _
                                                          New Point(x - r2 * Math.Sin(p3), y - r2 * Math.Cos(p3))})

                Case Shapes.Star6Points



                    ' Twelve vertices: the six Hexagon vertices as tips, alternating with inner
                    ' points at heights H/5, H/2 and 4H/5. For Width 60 and Height 60 the first
                    ' inner point is (40,12). The last one, 3·60/9.5 ≈ 18.95, rounds to (19,12).
                    bufferediGPath.AddPolygon(New Point() {New Point(Width / 2, 0), _
                                                          New Point(7 * Width / 10.5, Height / 5), _
                                                          New Point(Width, (Height - Width / 2) / 2), _
                                                          New Point(5 * Width / 6, Height / 2), _
                                                          New Point(Width, (Height + Width / 2) / 2), _
                                                          New Point(2 * Width / 3, 4 * Height / 5), _
                                                          New Point(Width / 2, Height), _
                                                          New Point(Width / 3, 4 * Height / 5), _
                                                          New Point(0, (Height + Width / 2) / 2), _
                                                          New Point(Width / 6, Height / 2), _
                                                          New Point(0, (Height - Width / 2) / 2), _
                                                          New Point(3 * Width / 9.5, Height / 5)})

                ' A rectangle whose corners are cut inward by quarter-ellipses centered on the
                ' control's own corners, with radii W/4 and H/4. For Width 80 and Height 80 the
                ' top-left arc runs from (20,0) to (0,20). The left edge then runs from y 20 to
                ' 60, and so on around to the top edge from (60,0) back to (20,0).
                Case Shapes.Plate
                    Dim x, y As Single


                    bufferediGPath.StartFigure()
                    ' The bounding box is centered on the corner (0,0). Sweeping 0° to 90° draws
                    ' the concave quarter from (W/4, 0) to (0, H/4).
                    bufferediGPath.AddArc(New Rectangle((-Width) / 4, (-Height) / 4, Width / 2, Height / 2), 0, 90)               'In Alto Sinistra

                    x = Height / 4
                    y = 3 * Height / 4
                    bufferediGPath.AddLine(0, x, 0, y)


                    ' Centered on the bottom-left corner. Starting at 270° begins at (0, 3H/4) and
                    ' ends at (W/4, Height).
                    bufferediGPath.AddArc(New Rectangle((-Width) / 4, 3 * Height / 4, Width / 2, Height / 2), 270, 90)              'In Basso Sinistra

                    x = Width / 4
                    y = 3 * Width / 4
                    bufferediGPath.AddLine(x, Height, y, Height)

                    ' Centered on the bottom-right corner. It runs from (3W/4, Height) to (Width,
                    ' 3H/4).
                    bufferediGPath.AddArc(New Rectangle(3 * Width / 4, 3 * Height / 4, Width / 2, Height / 2), 180, 90)             'in basso destra

                    x = 3 * Height / 4
                    y = Height / 4
                    bufferediGPath.AddLine(Width, x, Width, y)

                    ' Centered on the top-right corner. It runs from (Width, H/4) to (3W/4, 0).
                    ' The line below finishes the top edge.
                    bufferediGPath.AddArc(New Rectangle(3 * Width / 4, -Height / 4, Width / 2, Height / 2), 90, 90)                  ' In alto dstra

                    x = 3 * Width / 4
                    y = Width / 4
                    bufferediGPath.AddLine(x, 0, y, 0)
                    ' This figure is closed here already, so the CloseAllFigures in
                    ' setControlRegion leaves it as it is.
                    bufferediGPath.CloseFigure()

                ' Two half-ellipse lobes across the top half and two curved sides that meet at the
                ' bottom tip (W/2, Height). The figure is traced from the middle of the top, round
                ' the right lobe, down, up the left side and over the left lobe.
                Case Shapes.Heart


                    bufferediGPath.StartFigure()
                    ' Right lobe. Starting at 180° and sweeping 180° over the top goes from (W/2,
                    ' H/4) to (Width, H/4).
                    bufferediGPath.AddArc(New Rectangle(Width / 2, 0, Width / 2, Height / 2), 180, 180)
                    ' AddCurve draws a smooth curve through the three points. It bulges out toward
                    ' 13W/14 before reaching the tip.
                    bufferediGPath.AddCurve(New PointF() {New PointF(Width, Height / 4), _
                             New PointF(13 * Width / 14, Height / 2), _
                             New PointF(Width / 2, Height)})
                    ' Mirror of the right side, back up from the tip through W/14 to the left edge
                    ' at H/4.
                    bufferediGPath.AddCurve(New PointF() {New PointF(Width / 2, Height), _
                             New PointF(Width / 14, Height / 2), _
                             New PointF(0, Height / 4)})
                    ' Left lobe, from (0, H/4) over the top back to (W/2, H/4), where the right
                    ' lobe began.
                    bufferediGPath.AddArc(New Rectangle(0, 0, Width / 2, Height / 2), 180, 180)
                    bufferediGPath.CloseFigure()

            End Select

        Catch ex As Exception
            ' An exception from building the path reaches the caller. For the paint routines, that
            ' means inside the paint.
            Throw ex
        Finally
        End Try
        ' Returns the same object that was passed in, so callers may use either reference.
        Return bufferediGPath
    End Function

    ''' <summary>
    ''' Disegna il ritaglio della figura all interno della finestra e sul controllo con disegna il controllo stesso
    ''' </summary>
   
    Private Sub paintControl(ByRef e As Graphics)
        ' With a transparent background the window is cut to the shape, so pixels and mouse
        ' presses outside the outline do not belong to the control. Otherwise the Region is reset
        ' to the full rectangle, so an earlier cut does not linger.
        If BackgroundTransparent Then
            Me.setControlRegion(e)
        Else
            ' Define the region of the control.
            Dim full As New Region(New Rectangle(0, 0, Me.Width, Me.Height))
            ' Region.Equals compares on this Graphics surface. The Region is replaced only when it
            ' differs, so a repaint with an unchanged size and shape keeps the current Region.
            If IsNothing(Me.Region) OrElse Not Me.Region.Equals(full, e) Then Me.Region = full
        End If
        ' Under Mono this paint stays clipped to the Region it began with (Windows repaints after a
        ' new window region): clip it to the new one, so a changed outline shows at once.
        e.Clip = Me.Region

        ' The state picks the fill routine. Both routines redo the outline with the current Shape,
        ' Width and Height.
        If Not Me.Value Then
            paintControlOFF(e)
        Else
            paintControlON(e)
        End If
    End Sub

    ''' <summary>
    ''' Builds the window Region from the shape's outline and installs it only if it differs from
    ''' the current one. The path is disposed here after the Region has been made from it.
    ''' </summary>
    Private Sub setControlRegion(ByVal e As Graphics)
        Dim regionControl As Region
        Dim path As GraphicsPath = New GraphicsPath()
        ' Closed as Windows closes it for a Region: under Mono a Region made from an open outline
        ' (RoundedRectangle, the balloons) leaves every later paint of the control an empty clip.
        Me.getControlPathGraphics(path).CloseAllFigures()
        ' Built from the closed outline. A Shape value with no case leaves the path empty.
        regionControl = New Region(path)
        ' The control keeps this Region, so it is not disposed here.
        If IsNothing(Me.Region) OrElse Not Me.Region.Equals(regionControl, e) Then Me.Region = regionControl
        ' Only the path is released. The new Region may have become the control's Region above.
        path.Dispose()
    End Sub

    ''' <summary>
    ''' Disegna sulla finestra le seguenti proprieta : 
    ''' -Sfumatura 
    ''' -Forma
    ''' -Colore in OFF
    ''' </summary>
  
    Private Sub paintControlOFF(ByVal e As Graphics)
        ' Path-gradient brush for the 3D look. It blends from the brush's center color at a chosen
        ' point out to ColorOFF along the outline.
        Dim stringe As System.Drawing.Drawing2D.PathGradientBrush

        Dim halfWidth, halfHeight, offsetX, offsetY, range As Single
        Dim surroundColors() As Color

        halfWidth = Me.Width / 2
        halfHeight = Me.Height / 2
        ' This range is replaced in the Smooth branch before it is used.
        range = Math.Sqrt((halfWidth ^ 2 + halfHeight ^ 2))

        ' The gradient branch first picks the center (x, y) from Shape and GradientStyle, then
        ' builds the path and fills. The flat branch just fills the outline.
        If Style3D Then

            Dim x, y As Single
            ' x and y start at 0. A Shape or GradientStyle not listed here leaves the gradient
            ' centered at the top-left corner (0,0). This table must stay identical to the one in
            ' paintControlON, or the highlight would jump when Value changes.
            Select Case Shape
                Case Shapes.Ellipse
                    ' For Width 100 and Height 60, ForwardDiagonal gives (25,15) and
                    ' BackwardDiagonal gives (50+25, 30−15) = (75,15). Horizontal gives (12.5,30),
                    ' Vertical gives (50,7.5) and Center gives (50,30).
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                           'Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     'BackwardDiagonal  
                        x = halfWidth + Me.Width / 4
                        y = halfHeight - Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           'Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             'Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                ' Triangle centers are pulled toward the shape's mass. For Width 100 and Height
                ' 60, Center puts the point at (50, 0.64·60 = 38.4), in the lower part where the
                ' base is.
                Case Shapes.TriangleUp
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          'Forward Diagonal
                        x = halfWidth - Me.Width / 11
                        y = halfHeight - Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     'BackwardDiagonal  
                        x = halfWidth + Me.Width / 11
                        y = halfHeight - Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           'Horizontal
                        x = halfWidth - Me.Width / 6
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             'Vertical
                        x = Me.Width / 2
                        y = Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = 0.64 * Me.Height
                    End If
                ' The apex is at the bottom, so the points sit higher. Vertical uses Height/11,
                ' and Center uses 0.3·Height.
                Case Shapes.TriangleDown
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          'Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     'BackwardDiagonal  
                        x = halfWidth + Me.Width / 4
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           'Horizontal
                        x = halfWidth - Me.Width / 6
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             'Vertical
                        x = Me.Width / 2
                        y = Me.Height / 11
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = 0.3 * Me.Height
                    End If
                ' The base is on the right, so Center uses x = 0.68·Width. For Width 100 and
                ' Height 60 that is (68,30).
                Case Shapes.TriangleLeft
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 4.5
                        y = halfHeight - Me.Height / 22
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = halfWidth + Me.Width / 3.5
                        y = halfHeight - Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 4
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 2.8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = 0.68 * Me.Width
                        y = halfHeight
                    End If
                ' The base is on the left, so Center uses x = 0.32·Width, mirroring TriangleLeft.
                Case Shapes.TriangleRight
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 6
                        y = Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = halfWidth + Me.Width / 4
                        y = halfHeight - Me.Height / 18
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 2.8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = 0.32 * Me.Width
                        y = halfHeight
                    End If
                Case Shapes.Rectangle
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 'Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            'BackwardDiagonal  
                        x = halfWidth + Me.Width / 4
                        y = halfHeight - Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  'Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    'Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8

                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.RoundedRectangle
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = halfWidth + Me.Width / 4
                        y = halfHeight - Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                ' Plate, Diamond and Pentagon move the diagonal points a tenth of each dimension
                ' inward from the quarter points. For Width 100 and Height 60, ForwardDiagonal
                ' gives (35,21).
                Case Shapes.Plate
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 4 + Me.Width / 10
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = (3 * Me.Width) / 4 - Me.Width / 10
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.Diamond
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 4 + Me.Width / 10
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = (3 * Me.Width) / 4 - Me.Width / 10
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.Pentagon
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 4 + Me.Width / 10
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = (3 * Me.Width) / 4 - Me.Width / 10
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                ' Hexagon and Octagon keep x at the quarter points but lower y by a tenth of the
                ' height.
                Case Shapes.Hexagon
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          'Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     'BackwardDiagonal  
                        x = (3 * Me.Width) / 4
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           'Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             'Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.Octagon
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = (3 * Me.Width) / 4
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.Star4Points
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 2 - Me.Width / 15
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = Me.Width / 2 + Me.Width / 15
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 2 - Me.Width / 10
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 2 - Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.Star4PointsDiagonal
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 4 + Me.Width / 6
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = (3 * Me.Width) / 4 - Me.Width / 6
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 4 + Me.Width / 10
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.Star5Points
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 2 - Me.Width / 13
                        y = Me.Height / 2 - Me.Height / 13
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = Me.Width / 2 + Me.Width / 13
                        y = Me.Height / 2 - Me.Height / 13
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 2 - Me.Width / 10
                        y = Me.Height / 2 - Me.Height / 25
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 2 - Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.Star6Points
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 4 + Me.Width / 8
                        y = Me.Height / 4 + Me.Height / 15
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = (3 * Me.Width) / 4 - Me.Width / 8
                        y = Me.Height / 4 + Me.Height / 15
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 4 + Me.Width / 12
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 4 + Me.Height / 12
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.Heart
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 5
                        y = Me.Height / 5
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = (4 * Me.Width) / 5
                        y = Me.Height / 5
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 5
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 3
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                ' The balloons with a bottom tail keep the highlight in the upper body. Horizontal
                ' and Center use 3H/8, since the body only reaches 0.75·Height.
                Case Shapes.BalloonSW
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 ' Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            ' BackwardDiagonal  
                        x = halfWidth + Me.Width / 4
                        y = halfHeight - Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  ' Horizontal
                        x = Me.Width / 8
                        y = 3 * Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = 3 * Me.Height / 8
                    End If
                Case Shapes.BalloonSE
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 ' Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            ' BackwardDiagonal  
                        x = halfWidth + Me.Width / 4
                        y = halfHeight - Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  ' Horizontal
                        x = Me.Width / 8
                        y = 3 * Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = 3 * Me.Height / 8
                    End If
                ' The balloons with a top tail move the highlight down into the body. Center uses
                ' 5H/8, halfway between the body's top at H/4 and the bottom.
                Case Shapes.BalloonNE
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 ' Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            ' BackwardDiagonal  
                        x = halfWidth + Me.Width / 4
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2 + Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    ' Vertical
                        x = Me.Width / 2
                        y = 3 * Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2 + Me.Height / 8
                    End If
                Case Shapes.BalloonNW
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 ' Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            ' BackwardDiagonal  
                        x = halfWidth + Me.Width / 4
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2 + Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    ' Vertical
                        x = Me.Width / 2
                        y = 3 * Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2 + Me.Height / 8
                    End If
            End Select

            ' A new path for this fill. It is disposed after filling, alongside the brush.
            Dim path As New GraphicsPath()
            If Smooth = False Then
                getControlPathGraphics(path)
            Else
                ' Smooth uses a circle of diameter equal to the control's diagonal, centered on
                ' the control, so the whole rectangle lies inside it. For Width 40 and Height 40:
                ' range = √3200 ≈ 56.6, offset = (40 − 56.6)/2 ≈ −8.3. The circle spans about −8.3
                ' to 48.3 on both axes, and the Region clips it to the shape.
                range = Math.Sqrt((Me.Width ^ 2 + Me.Height ^ 2))
                offsetX = (Me.Width - range) / 2
                offsetY = (Me.Height - range) / 2

                path.AddEllipse(offsetX, offsetY, range, range)

            End If


            ' The brush takes its boundary from the path, so the color blend follows either the
            ' outline or the smoothing circle.
            stringe = New PathGradientBrush(path)
            ' Moves the brightest point of the blend to the (x, y) chosen above.
            stringe.CenterPoint = New System.Drawing.PointF(x, y)
            ' A single surround color shades the whole boundary evenly with ColorOFF.
            surroundColors = New Color() {Me.ColorOFF}
            stringe.SurroundColors = surroundColors
            ' The fill is clipped by the Region set in paintControl. The Smooth circle's overhang
            ' therefore never shows outside the shape.
            e.FillPath((stringe), path)
            stringe.Dispose()
            path.Dispose()
        Else
            ' Flat branch: the outline is filled in one solid ColorOFF, and GradientStyle and
            ' Smooth are ignored.
            Dim path As New GraphicsPath()
            getControlPathGraphics(path)
            Dim g1 As New System.Drawing.SolidBrush(Me.ColorOFF)
            e.FillPath(g1, path)
            g1.Dispose()
            path.Dispose()
        End If
        
    End Sub

    ''' <summary>
    ''' Disegna sulla finestra le seguenti proprieta
    ''' -Sfumatura 
    ''' -Forma
    ''' -Colore in ON
    ''' </summary>

    Private Sub paintControlON(ByVal e As Graphics)
        ' Matches paintControlOFF step for step, with ColorON in place of ColorOFF. A change to
        ' center points or smoothing must be made in both.
        Dim stringe As System.Drawing.Drawing2D.PathGradientBrush
        Dim halfWidth, halfHeight, range, offsetX, offsetY As Single
        Dim surroundColors() As Color

        ' halfWidth, halfHeight and range are computed only inside the gradient branch here, since
        ' the flat branch does not use them.
        If Style3D Then

            Dim x, y As Single
            halfWidth = Me.Width / 2
            halfHeight = Me.Height / 2
            range = Math.Sqrt((halfWidth ^ 2 + halfHeight ^ 2))
            ' Same per-shape table of center points as paintControlOFF. Unmatched values leave x
            ' and y at 0.
            Select Case Shape

                ' For Width 100 and Height 60, ForwardDiagonal gives (25,15), the same point as in
                ' the unlit state.
                Case Shapes.Ellipse
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 'Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            'BackwardDiagonal
                        x = halfWidth + Me.Width / 4
                        y = halfHeight - Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  'Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    'Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.TriangleUp
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 'Forward Diagonal
                        x = halfWidth - Me.Width / 11
                        y = halfHeight - Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            'BackwardDiagonal
                        x = halfWidth + Me.Width / 11
                        y = halfHeight - Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  'Horizontal
                        x = halfWidth - Me.Width / 6
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    'Vertical
                        x = Me.Width / 2
                        y = Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = 0.64 * Me.Height
                    End If
                Case Shapes.TriangleDown
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 'Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            'BackwardDiagonal
                        x = halfWidth + Me.Width / 4
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  'Horizontal
                        x = halfWidth - Me.Width / 6
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    'Vertical
                        x = Me.Width / 2
                        y = Me.Height / 11
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = 0.3 * Me.Height
                    End If
                Case Shapes.TriangleLeft
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 ' Forward Diagonal
                        x = Me.Width / 4.5
                        y = halfHeight - Me.Height / 22
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            ' BackwardDiagonal  
                        x = halfWidth + Me.Width / 3.5
                        y = halfHeight - Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  ' Horizontal
                        x = Me.Width / 4
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 2.8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = 0.68 * Me.Width
                        y = halfHeight
                    End If
                Case Shapes.TriangleRight
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 ' Forward Diagonal
                        x = Me.Width / 6
                        y = Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            ' BackwardDiagonal  
                        x = halfWidth + Me.Width / 4
                        y = halfHeight - Me.Height / 18
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 2.8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = 0.32 * Me.Width
                        y = halfHeight
                    End If
                Case Shapes.Rectangle
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 'Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            'BackwardDiagonal
                        x = halfWidth + Me.Width / 4
                        y = halfHeight - Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  'Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    'Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.RoundedRectangle
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 ' Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            ' BackwardDiagonal  
                        x = halfWidth + Me.Width / 4
                        y = halfHeight - Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.Plate
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 ' Forward Diagonal
                        x = Me.Width / 4 + Me.Width / 10
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            ' BackwardDiagonal  
                        x = (3 * Me.Width) / 4 - Me.Width / 10
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.Diamond
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                        ' Forward Diagonal
                        x = Me.Width / 4 + Me.Width / 10
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                    ' BackwardDiagonal  
                        x = (3 * Me.Width) / 4 - Me.Width / 10
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                            ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                     ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If

                Case Shapes.Pentagon
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                        ' Forward Diagonal
                        x = Me.Width / 4 + Me.Width / 10
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                    ' BackwardDiagonal  
                        x = (3 * Me.Width) / 4 - Me.Width / 10
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                            ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If

                Case Shapes.Hexagon
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = (3 * Me.Width) / 4
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If

                Case Shapes.Octagon
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 ' Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            ' BackwardDiagonal  
                        x = (3 * Me.Width) / 4
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.Star4Points
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 2 - Me.Width / 15
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = Me.Width / 2 + Me.Width / 15
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 2 - Me.Width / 10
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 2 - Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.Star4PointsDiagonal
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 4 + Me.Width / 6
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = (3 * Me.Width) / 4 - Me.Width / 6
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 4 + Me.Width / 10
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 4 + Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.Star5Points
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 2 - Me.Width / 13
                        y = Me.Height / 2 - Me.Height / 13
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = Me.Width / 2 + Me.Width / 13
                        y = Me.Height / 2 - Me.Height / 13
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 2 - Me.Width / 10
                        y = Me.Height / 2 - Me.Height / 25
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 2 - Me.Height / 10
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.Star6Points
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                          ' Forward Diagonal
                        x = Me.Width / 4 + Me.Width / 8
                        y = Me.Height / 4 + Me.Height / 15
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                     ' BackwardDiagonal  
                        x = (3 * Me.Width) / 4 - Me.Width / 8
                        y = Me.Height / 4 + Me.Height / 15
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                           ' Horizontal
                        x = Me.Width / 4 + Me.Width / 12
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                             ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 4 + Me.Height / 12
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.Heart
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                            ' Forward Diagonal
                        x = Me.Width / 5
                        y = Me.Height / 5
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                       ' BackwardDiagonal  
                        x = (4 * Me.Width) / 5
                        y = Me.Height / 5
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                             ' Horizontal
                        x = Me.Width / 5
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                               ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 3
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2
                    End If
                Case Shapes.BalloonSW
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 ' Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            ' BackwardDiagonal  
                        x = halfWidth + Me.Width / 4
                        y = halfHeight - Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  ' Horizontal
                        x = Me.Width / 8
                        y = 3 * Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = 3 * Me.Height / 8
                    End If
                Case Shapes.BalloonSE
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 ' Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            ' BackwardDiagonal  
                        x = halfWidth + Me.Width / 4
                        y = halfHeight - Me.Height / 4
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  ' Horizontal
                        x = Me.Width / 8
                        y = 3 * Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    ' Vertical
                        x = Me.Width / 2
                        y = Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = 3 * Me.Height / 8
                    End If
                Case Shapes.BalloonNE
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 ' Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            ' BackwardDiagonal  
                        x = halfWidth + Me.Width / 4
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2 + Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    ' Vertical
                        x = Me.Width / 2
                        y = 3 * Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2 + Me.Height / 8
                    End If
                Case Shapes.BalloonNW
                    If GradientStyle = LinearGradientMode.ForwardDiagonal Then                                 ' Forward Diagonal
                        x = Me.Width / 4
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.BackwardDiagonal Then                            ' BackwardDiagonal  
                        x = halfWidth + Me.Width / 4
                        y = Me.Height / 2
                    ElseIf GradientStyle = LinearGradientMode.Horizontal Then                                  ' Horizontal
                        x = Me.Width / 8
                        y = Me.Height / 2 + Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Vertical Then                                    ' Vertical
                        x = Me.Width / 2
                        y = 3 * Me.Height / 8
                    ElseIf GradientStyle = LinearGradientMode.Center Then
                        x = Me.Width / 2
                        y = Me.Height / 2 + Me.Height / 8
                    End If
            End Select
            ' Either the outline or, with Smooth, the circle around the control's diagonal. The
            ' Region still clips to the outline.
            Dim path As New GraphicsPath()
            If Smooth = False Then
                getControlPathGraphics(path)
            Else
                ' Diameter is the diagonal, √(W² + H²), offset so the circle is centered on the
                ' control.
                range = Math.Sqrt((Me.Width ^ 2 + Me.Height ^ 2))
                offsetX = (Me.Width - range) / 2
                offsetY = (Me.Height - range) / 2

                path.AddEllipse(offsetX, offsetY, range, range)
            End If


            ' The gradient runs from the brush's center color at (x, y) out to ColorON on the
            ' boundary.
            stringe = New PathGradientBrush(path)
            stringe.CenterPoint = New System.Drawing.PointF(x, y)
            surroundColors = New Color() {Me.ColorON}
            stringe.SurroundColors = surroundColors
            e.FillPath(stringe, path)
            stringe.Dispose()
            path.Dispose()
        Else
            ' Flat branch: a single solid ColorON fill of the outline.
            Dim path As New GraphicsPath()
            getControlPathGraphics(path)
            Dim g1 As New System.Drawing.SolidBrush(Me.ColorON)
            e.FillPath(g1, path)
            g1.Dispose()
            path.Dispose()

        End If

    End Sub

#End Region

#Region "Events"


    ''' <summary>
    ''' Any mouse button pressed inside the Region toggles Value. The arguments record 0 and the
    ''' pressed button, and are stored before the toggle so that ValueChanged carries them.
    ''' </summary>
    Private Sub AddEventKey(ByVal sender As Object, ByVal y As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Replaces the stored arguments, so the event that follows reports this press and not an
        ' earlier one.
        myMouseEvent = New ControlEventArgs(0, y.Button)
        ' Goes through the Value property so that the repaint and ValueChanged both happen.
        Me.Value = Not (Me.Value)
    End Sub

    ''' <summary>
    ''' Toggles only when KeyInput is on and the key code equals Key. The nested Keys value and
    ''' KeyEventArgs.KeyCode are compared by their numbers.
    ''' </summary>
    Private Sub KeyDownEvent(ByVal sender As Object, ByVal y As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' And evaluates both sides. The comparison runs on every key press even with KeyInput off,
        ' but only toggles when both sides are True.
        If y.KeyCode = Me.Key And Me.KeyInput Then
            ' Key presses are marked with 1 and Nothing, where mouse presses use 0 and the button.
            myMouseEvent = New ControlEventArgs(1, Nothing)
            Me.Value = Not (Me.Value)
        End If
    End Sub

#End Region

#Region "Nested Types"


    ''' <summary>
    ''' Used by every Description(...) attribute on Led's properties, because the nested name wins
    ''' over the imported ComponentModel one. It stores a resource key and looks up the text only
    ''' when the designer asks for it.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)> _
    Public Class DescriptionAttribute
        Inherits System.ComponentModel.DescriptionAttribute

        ''' <summary>
        ''' Resource key such as "LedShape". The base class gets no text, so the Description
        ''' override below is the only source.
        ''' </summary>
        Private desc As String

        ''' <summary>
        ''' The argument is a key, not display text. MyBase.New() leaves the base description empty.
        ''' </summary>
        Public Sub New(ByVal Proprieta As String)
            MyBase.New()
            desc = Proprieta
        End Sub

        ''' <summary>
        ''' Builds a new ResourceManager on every read, so the text always follows the current
        ''' Varie.Lingua. The resource base name is the assembly name plus a suffix chosen by the
        ''' language number.
        ''' </summary>
        Public Overrides ReadOnly Property Description() As String
            Get
                Dim assembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
                Dim stringManager As System.Resources.ResourceManager
                Dim objectName As String = ""
                ' 1 and 2 match LocalLanguage.Italian and LocalLanguage.Chinese. Every other
                ' value, including English's 0, falls back to the en-GB set.
                If Varie.Lingua = 1 Then
                    objectName = CStr(assembly.GetName().Name) + ".Knob_it"
                ElseIf Varie.Lingua = 2 Then
                    objectName = CStr(assembly.GetName().Name) + ".Knob_zh-CHS"
                Else
                    objectName = CStr(assembly.GetName().Name) + ".Knob_en-GB"
                End If
                ' The resources are looked up in this executing assembly under the base name built
                ' above.
                stringManager = New System.Resources.ResourceManager(objectName, assembly)

                ' Only the Language property's description gets an extra line, a fixed note in the
                ' same language, separated by a carriage return and a line feed.
                If Me.desc = "Language" Then
                    If Varie.Lingua = 1 Then
                        Return stringManager.GetString(Me.desc) + vbCr + vbLf + _
                        "N.B.: Affinché le modifiche apportate al controllo vengano visualizzate in tutte le finestre di progettazione aperte, è necessario ricompilare il progetto."
                    ElseIf Varie.Lingua = 2 Then
                        Return stringManager.GetString(Me.desc) + vbCr + vbLf + _
                     "注： 您在其中任一必须重建您的项目为对控制的变动出现开放设计师。"

                    Else
                        Return stringManager.GetString(Me.desc) + vbCr + vbLf + _
                        "Note: You must rebuild your project for the changes to control to show up in any open designers."
                    End If
                Else
                    ' Every other key returns only the resource text for that key.
                    Return stringManager.GetString(Me.desc)
                End If

            End Get
        End Property
    End Class

    ''' <summary>
    ''' Signature of ValueChanged. The sender is the Led whose Value changed, and e is the stored
    ''' ControlEventArgs.
    ''' </summary>
    Public Delegate Sub LedEventHandler(ByVal sender As Object, ByVal e As ControlEventArgs)

    ''' <summary>
    ''' Choices for the Key property. Names with a trailing underscore (Decimal_, End_, Return_,
    ''' Select_) avoid Visual Basic keywords. Several names share a number, for example BlocMaiusc
    ''' and CapsLock (20), Enter and Return_ (13), Oem8 and OemBackslash (226), and PrintScreen and
    ''' Snapshot (44). Either name of a pair matches the same key press.
    ''' </summary>
    Public Enum Keys
        A = 65
        Add = 107
        ''' <summary>
        ''' Alt, Control and Shift have much larger numbers than the single keys Alt_ (18), Ctrl
        ''' (17) and ShiftKey (16). Choosing one or the other changes which number is compared with
        ''' KeyCode.
        ''' </summary>
        Alt = 262144
        ArrowUp = 38
        ArrowDown = 40
        ArrowLeft = 37
        ArrowRight = 39
        B = 66
        Back = 8
        BrowserBack = 166
        BrowserFavorites = 171
        BrowserForward = 167
        BrowserHome = 172
        BrowserRefresh = 168
        BrowserSearch = 170
        BrowserStop = 169
        C = 67
        Cancel = 3
        BlocMaiusc = 20
        CapsLock = 20
        Ctrl = 17
        Control = 131072
        Crsel = 247
        D = 68
        D0 = 48
        D1 = 49
        D2 = 50
        D3 = 51
        D4 = 52
        D5 = 53
        D6 = 54
        D7 = 55
        D8 = 56
        D9 = 57
        Decimal_ = 110
        Delete = 46
        Divide = 111
        E = 69
        End_ = 35
        Enter = 13
        EraseEof = 249
        Escape = 27
        Execute = 43
        Exsel = 248
        F = 70
        F1 = 112
        F10 = 121
        F11 = 122
        F12 = 123
        F13 = 124
        F14 = 125
        F15 = 126
        F16 = 127
        F17 = 128
        F18 = 129
        F19 = 130
        F2 = 113
        F20 = 131
        F21 = 132
        F22 = 133
        F23 = 134
        F24 = 135
        F3 = 114
        F4 = 115
        F5 = 116
        F6 = 117
        F7 = 118
        F8 = 119
        F9 = 120
        FinalMode = 24
        G = 71
        H = 72
        Help = 47
        Home = 36
        I = 73
        Insert = 45
        J = 74
        K = 75
        L = 76
        LeftCTRL = 162
        LeftShiftKey = 160
        M = 77
        MediaNextTrack = 176
        MediaPlayPause = 179
        MediaPreviousTrack = 177
        MediaStop = 178
        Alt_ = 18
        Multiply = 106
        N = 78
        ''' <summary>
        ''' The zero member.
        ''' </summary>
        None = 0
        NumLock = 144
        NumPad0 = 96
        NumPad1 = 97
        NumPad2 = 98
        NumPad3 = 99
        NumPad4 = 100
        NumPad5 = 101
        NumPad6 = 102
        NumPad7 = 103
        NumPad8 = 104
        NumPad9 = 105
        O = 79
        Oem8 = 226
        OemBackslash = 226
        OemClear = 254
        OemCloseBrackets = 221
        Oemcomma = 188
        OemMinus = 189
        OemOpenBrackets = 219
        OemPeriod = 190
        OemPipe = 220
        Oemplus = 187
        OemQuestion = 191
        OemQuotes = 222
        OemSemicolon = 186
        Oemtilde = 192
        P = 80
        Pa1 = 253
        PageDown = 34
        PageUp = 33
        Pause = 19
        Play = 250
        Print = 42
        PrintScreen = 44
        ProcessKey = 229
        Q = 81
        R = 82
        RightCTRL = 163
        Return_ = 13
        RughtALT = 165
        RightShiftKey = 161
        S = 83
        Scroll = 145
        Select_ = 41
        SelectMedia = 181
        Separator = 108
        Shift = 65536
        ShiftKey = 16
        Snapshot = 44
        Space = 32
        Subtract = 109
        T = 84
        Tab = 9
        U = 85
        V = 86
        VolumeDown = 174
        VolumeMute = 173
        VolumeUp = 175
        W = 87
        X = 88
        Y = 89
        Z = 90
        Zoom = 251
    End Enum

    ''' <summary>
    ''' Used only to pick the gradient's center point per shape. Center has no counterpart in
    ''' Drawing2D's type of the same name. A value outside 1–5 matches no branch, so the center
    ''' stays at (0,0).
    ''' </summary>
    Public Enum LinearGradientMode
        BackwardDiagonal = 1
        ForwardDiagonal = 2
        Horizontal = 3
        Vertical = 4
        Center = 5

    End Enum

    ''' <summary>
    ''' Byte-based so it converts directly to and from the _language field. Its values 1 and 2 are
    ''' the numbers the DescriptionAttribute tests in Varie.Lingua.
    ''' </summary>
    Public Enum LocalLanguage As Byte
        English = 0
        Italian = 1
        Chinese = 2
    End Enum

#End Region

#End Region

End Class
End Namespace
