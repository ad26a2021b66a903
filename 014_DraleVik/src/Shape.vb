' A Windows Forms control that draws one outline chosen from a set of shapes, scaled to its
' current width and height, and can make the window itself take that outline. Option objects for
' border, text, gradient, hatch and texture raise change events that are handled here to repaint,
' and the hatch and texture handlers switch each other off. On each paint, DrawControl first sets
' the control's Region and then paints layers over one another: fill, gradient, texture, hatch,
' border and text. Each layer asks DrawShape to add the outline to a new path of its own. The
' nested DescriptionAttribute picks property-grid text from a resource set chosen by Varie.Lingua,
' which the Language property writes.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.ComponentModel.Design.Serialization
Imports System.Drawing.Drawing2D

Namespace DraleVik
''' <summary>
''' Designer, toolbox and license metadata for the control. Click is the event the designer opens by
''' default, and Shape is the property it selects first.
''' </summary>
<DefaultProperty("Shape"),
ToolboxItem(True),
ToolboxBitmap(GetType(Bitmap), "Shape.bmp"),
LicenseProvider(GetType(LicWindowsFileLicenseProvider)),
Designer(GetType(ShapeControlDesigner)),
DefaultEvent("Click")> _
Public Class Shape

    ' class level variable representing the component license
    Private lic As License

    ' the smooth mode
    Private m_SmoothMode As SmoothingMode

    ' background transparent property
    Private m_BackgroundTransparent As Boolean

    ''' <summary>
    ''' The order matters here. The control styles must be set before LoadDefaults assigns
    ''' Color.Transparent to BackColor, because Windows Forms rejects a transparent back colour
    ''' unless SupportsTransparentBackColor is already on.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' This runs before the license check and before any other state is set up, so
        ' Varie.NomeControllo holds "Shape" as soon as an instance starts being built.
        Varie.NomeControllo = "Shape"
        ' On Error Resume Next stays in force for the rest of the constructor. An exception in
        ' validation, in InitializeComponent or in LoadDefaults skips that statement, and
        ' construction goes on with the next one.
        On Error Resume Next
        lic = LicenseManager.Validate(GetType(Shape), Me)
        ' ResizeRedraw makes every resize repaint the control, so the outline is rebuilt from the
        ' new Width and Height.
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' Double buffering, UserPaint and AllPaintingInWmPaint together let OnPaint draw every
        ' layer off-screen, so the stacked layers do not flicker on screen.
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserMouse, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' LoadDefaults runs after InitializeComponent, so its values replace anything set during
        ' initialization.
        LoadDefaults()
    End Sub

    ' border properties
    <DescriptionAttribute("ShapeBorderProperties"), _
    Category("Appearance"), _
    Browsable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    RefreshProperties(RefreshProperties.All), _
    Bindable(False)> _
    Public Property BorderProperties() As BorderOptions
        Get
            ' The getter hands back the live object, so the property grid edits it in place.
            ' Content serialization then writes out its members rather than a new instance.
            Return m_BorderProperties
        End Get
        Set(ByVal Value As BorderOptions)
            ' Assigning to a WithEvents field moves the BorderOptionsPropertyChanged handler from
            ' the old object to the new one. The setter does not repaint by itself.
            m_BorderProperties = Value
        End Set
    End Property
    ''' <summary>
    ''' Default border: shown, width 2, solid red. The gradient colours red to green along the
    ''' forward diagonal are used only when BorderGradient is on.
    ''' </summary>
    Private WithEvents m_BorderProperties As New BorderOptions(True, 2, Color.Red, False, DashStyle.Solid, Color.Red, Color.Green, LinearGradientMode.ForwardDiagonal)

    ''' <summary>
    ''' Any change to any border option, whatever name arrives in Propriety, simply repaints the
    ''' control.
    ''' </summary>
    Private Sub m_BorderProperties_PropertyChanged(ByVal Propriety As System.String) Handles m_BorderProperties.BorderOptionsPropertyChanged
        Me.Invalidate()
    End Sub

    ' Text Properties
    <DescriptionAttribute("ShapeTextProperties"), _
    Category("Appearance"), _
    Browsable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    RefreshProperties(RefreshProperties.All), _
Bindable(False)> _
    Public Property TextProperties() As TextOptions
        Get
            Return m_TextProperties
        End Get
        Set(ByVal Value As TextOptions)
            m_TextProperties = Value
        End Set
    End Property
    ''' <summary>
    ''' VB runs field initializers after MyBase.New, so Me.Font already holds the base control's
    ''' font here. Text drawing is off by default and the text is empty.
    ''' </summary>
    Private WithEvents m_TextProperties As New TextOptions(False, "", Me.Font, Color.Black, ContentAlignment.MiddleCenter)

    ''' <summary>
    ''' Text option changes only trigger a repaint, and TextNow reads the current values on the next
    ''' paint.
    ''' </summary>
    Private Sub m_TextProperties_TextOptionsPropertyChanged(ByVal Propriety As System.String) Handles m_TextProperties.TextOptionsPropertyChanged
        Me.Invalidate()
    End Sub

    ' Gradient Properties
    <DescriptionAttribute("ShapeGradientProperties"), _
    Category("Appearance"), _
    Browsable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    RefreshProperties(RefreshProperties.All), _
    Bindable(False)> _
    Public Property GradientProperties() As GradientOptions
        Get
            Return m_GradientProperties
        End Get
        Set(ByVal Value As GradientOptions)
            m_GradientProperties = Value
        End Set
    End Property
    ''' <summary>
    ''' The gradient is off by default. When it is turned on, it is painted over FillColor using a
    ''' brush that spans the whole control rectangle.
    ''' </summary>
    Private WithEvents m_GradientProperties As New GradientOptions(False, Color.Green, Color.Red, LinearGradientMode.ForwardDiagonal)

    Private Sub m_GradientProperties_GradientOptionsPropertyChanged(ByVal Propriety As String) Handles m_GradientProperties.GradientOptionsPropertyChanged
        Me.Invalidate()
    End Sub

    ' Hatch Properties
    <DescriptionAttribute("ShapeHatchProperties"), _
    Category("Appearance"), _
    Browsable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    RefreshProperties(RefreshProperties.All), _
    Bindable(False)> _
    Public Property HatchProperties() As HatchOptions
        Get
            Return m_HatchProperties
        End Get
        Set(ByVal Value As HatchOptions)
            m_HatchProperties = Value
        End Set
    End Property
    ''' <summary>
    ''' The hatch is off by default. Its red lines on a green background use the BackwardDiagonal
    ''' pattern.
    ''' </summary>
    Private WithEvents m_HatchProperties As New HatchOptions(False, Color.Red, Color.Green, HatchStyle.BackwardDiagonal)

    ''' <summary>
    ''' Hatch and texture are kept mutually exclusive. Turning Hatch on clears Texture, and the
    ''' texture handler below does the reverse.
    ''' </summary>
    Private Sub m_HatchProperties_HatchOptionsPropertyChanged(ByVal Propriety As String) Handles m_HatchProperties.HatchOptionsPropertyChanged
        ' Only the "Hatch" switch itself is checked. Changes to colours or style just fall through
        ' to the repaint.
        If Propriety = "Hatch" Then
            If HatchProperties.Hatch = True Then
                ' If this assignment raises the texture change event, that handler sees Texture as
                ' False and leaves Hatch alone, so the two handlers cannot ping-pong.
                TextureProperties.Texture = False
            End If
        End If
        Me.Invalidate()
    End Sub

    ' Shape Proprieties
    <EditorAttribute(GetType(LedTypeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    DescriptionAttribute("ShapeShape"), _
    Category("Appearance"), _
    Browsable(True), _
    DefaultValue(Shapes.Ellipse), _
    Bindable(False)> _
    Public Property Shape() As Shapes
        Get
            Return m_Shape
        End Get
        Set(ByVal Shape As Shapes)
            ' Every read of Shape during painting goes through this value. Changing it invalidates
            ' the control, and on the next paint both the Region and every layer are rebuilt for
            ' the new outline.
            m_Shape = Shape
            Me.Invalidate()
        End Set
    End Property
    Private m_Shape As Shapes

    ' Fill color
    <EditorAttribute(GetType(SetColorEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    DescriptionAttribute("ShapeFillColor"), _
    Category("Appearance"), _
    Browsable(True), _
    Bindable(False)> _
    Public Property FillColor() As Color
        Get
            ' FillColor is painted first by FillNow, underneath the other layers. Its default of
            ' Color.Transparent leaves the inside unpainted.
            Return m_FillColor
        End Get
        Set(ByVal FillColor As Color)
            m_FillColor = FillColor
            Me.Invalidate()
        End Set
    End Property
    Private m_FillColor As Color

    ' Texture Properties
    <DescriptionAttribute("ShapeTextureProperties"), _
    Category("Appearance"), _
    Browsable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    RefreshProperties(RefreshProperties.All), _
    Bindable(False)> _
    Public Property TextureProperties() As TextureOptions
        Get
            Return m_TextureProperties
        End Get
        Set(ByVal Value As TextureOptions)
            m_TextureProperties = Value
        End Set
    End Property
    ''' <summary>
    ''' Texture is off and there is no image. TextureNow skips drawing while BackgroundTexture is
    ''' Nothing, even if Texture is True.
    ''' </summary>
    Private WithEvents m_TextureProperties As New TextureOptions(False, Nothing)

    ''' <summary>
    ''' This mirrors the hatch handler: enabling the texture disables the hatch, and then the
    ''' control repaints.
    ''' </summary>
    Private Sub m_TexturesProperties_TextureOptionsPropertyChanged(ByVal Propriety As String) Handles m_TextureProperties.TextureOptionsPropertyChanged
        If Propriety = "Texture" Then
            If TextureProperties.Texture = True Then
                HatchProperties.Hatch = False
            End If
        End If
        Me.Invalidate()
    End Sub

    ' Language Property
    Public Enum LocalLanguage As Byte
        English = 0
        Italian
        Chinese
        ' The name the demo forms were saved with.
        VisualBasic = English
    End Enum
    <DescriptionAttribute("Language"), _
    Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    RefreshProperties(RefreshProperties.Repaint), _
    MergableProperty(True)> _
    Public Property Language() As LocalLanguage
        Get
            Return m_Language
        End Get
        Set(ByVal Value As LocalLanguage)
            m_Language = Value
            ' The value is also copied into Varie.Lingua. That shared value is what
            ' DescriptionAttribute.Description reads each time the property grid asks for a
            ' description, so the grid language follows the last Language set on any instance.
            Varie.Lingua = Value
        End Set
    End Property
    ''' <summary>
    ''' Held as a Byte to match the Byte-based enum. The getter widens it back to LocalLanguage.
    ''' </summary>
    Private m_Language As Byte

    ' Back Color
    <EditorAttribute(GetType(SetColorEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    DescriptionAttribute("BackColor"), _
    Browsable(True), _
    Category("Shape")> _
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            ' BackColor only passes through to the base control. It is redeclared here to attach
            ' the colour editor and the "Shape" category.
            Return MyBase.BackColor
        End Get
        Set(ByVal Value As Color)
            MyBase.BackColor = Value
        End Set
    End Property

    ' Fore Color
    <Browsable(False)> _
    Public Overrides Property ForeColor() As System.Drawing.Color
        Get

        End Get
        Set(ByVal Value As Color)

        End Set
    End Property

    ' Smooth mode determines antialiasing of the shape
    <DescriptionAttribute("ShapeSmoothMode"), _
 Category("Appearance"), _
 Browsable(True), _
DefaultValue(SmoothingMode.Default)> _
    Public Property SmoothMode() As SmoothingMode
        Get
            Return m_SmoothMode
        End Get
        Set(ByVal SmoothVal As SmoothingMode)
            ' SmoothMode is applied only by BorderNow, TextNow and HatchNow. OnPaint sets
            ' AntiAlias first, so the fill, gradient and texture layers, which paint before any of
            ' those three, are always antialiased.
            m_SmoothMode = SmoothVal
            Me.Invalidate()
        End Set
    End Property

    ' Background Transparent property
    <Category("Appearance"), _
Browsable(True), _
DefaultValue(True), _
DescriptionAttribute("BackgroundTransparent")> _
    Public Property BackgroundTransparent() As Boolean
        Get
            Return m_BackgroundTransparent
        End Get
        Set(ByVal BackgroundTransparent As Boolean)
            ' When this is True, DrawControl shrinks the window Region to the outline. When it is
            ' False, the Region is reset to the full rectangle and the corners around the shape
            ' show BackColor.
            m_BackgroundTransparent = BackgroundTransparent
            Me.Invalidate()
        End Set
    End Property


    ' Custom Description Atribute...
    <AttributeUsage(AttributeTargets.Property)> _
    Public Class DescriptionAttribute
        Inherits System.ComponentModel.DescriptionAttribute

        ' private variable for Description
        Private mDescription As String

        ' pass in the resource string
        Public Sub New(ByVal Proprieta As String)
            ' store locally
            mDescription = Proprieta
        End Sub

        ' get property
        Public Overrides ReadOnly Property Description() As String
            Get
                ' get the assembly object
                Dim currentAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
                ' The resource base name is built from the executing assembly's own name plus a
                ' per-language suffix. Lingua 1 picks the Italian set, 2 the simplified Chinese
                ' set, and any other value the English set.
                Dim delimitedName As String = ""

                ' Now let's work out in which language we are showing Shape on the container....
                If Varie.Lingua = 1 Then
                    delimitedName = currentAssembly.GetName().Name & ".Knob_it"
                ElseIf Varie.Lingua = 2 Then
                    delimitedName = currentAssembly.GetName().Name & ".Knob_zh-CHS"
                Else
                    delimitedName = currentAssembly.GetName().Name & ".Knob_en-GB"
                End If


                ' read resource string from embedded resource stream
                Dim ResourceBase As New System.Resources.ResourceManager(delimitedName, currentAssembly)

                ' create resource reader for enumeration
                If mDescription = "Language" Then
                    ' Only the "Language" description gets an extra line. It is a note, in the
                    ' same language, that open designers show changes only after a rebuild.
                    If (Varie.Lingua = 1) Then
                        Return ResourceBase.GetString(mDescription) & vbCr & vbLf & "N.B.: Affinché le modifiche apportate al controllo vengano visualizzate in tutte le finestre di progettazione aperte, è necessario ricompilare il progetto."
                    ElseIf (Varie.Lingua = 2) Then
                        Return ResourceBase.GetString(mDescription) & vbCr & vbLf & "注： 您在其中任一必须重建您的项目为对控制的变动出现开放设计师。"
                    Else
                        Return ResourceBase.GetString(mDescription) & vbCr & vbLf & "Note: You must rebuild your project for the changes to control to show up in any open designers."
                    End If
                Else
                    ' For every other key the plain resource string is returned.
                    ' ResourceManager.GetString gives Nothing when the key is not in the chosen
                    ' set.
                    Return ResourceBase.GetString(mDescription)
                End If

            End Get

        End Property

    End Class

    ' OnPaint function, here drawing begins
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Nothing is painted while cl equals -1. Otherwise antialiasing is switched on before
        ' DrawControl, and stays in effect for every layer that does not set SmoothMode itself.
        If cl <> -1 Then
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            DrawControl(e.Graphics)
        End If
    End Sub

    ''' <summary>
    ''' LoadDefaults is public and goes through the property setters. Calling it later resets
    ''' language, background, fill colour and shape, and invalidates the control.
    ''' </summary>
    Public Sub LoadDefaults()
        ' This also resets the shared Varie.Lingua to English for every instance.
        Language = LocalLanguage.English

        ' A transparent BackColor is accepted only because the constructor enabled
        ' SupportsTransparentBackColor before this runs.
        Me.BackColor = Color.Transparent
        Me.BackgroundTransparent = True

        Me.FillColor = Color.Transparent

        Me.ForeColor = Color.Black
        Me.Shape = Shapes.Ellipse
    End Sub

    ' Function that draws a certain shape
    Private Function DrawShape(ByVal gP As System.Drawing.Drawing2D.GraphicsPath) As Drawing2D.GraphicsPath
        ' DrawShape appends the outline for the current Shape to the caller's path and returns
        ' that same path object. Callers pass a new, empty path each time so that figures do not
        ' pile up between layers. A Shape value that matches no Case leaves the path unchanged.
        Try

            Select Case (Shape)

                ' In most cases the vertices come from Width / 2 and similar divisions. These give
                ' Doubles that are narrowed to Integer when passed to New Point, using VB's
                ' round-half-to-even rule, so a Width of 101 gives 50 for Width / 2.
                Case Shapes.Hexagon

                    ' Hexagon with points at top and bottom. The slanted edges rise by Width/4
                    ' from the vertical middle. For Width 100 and Height 200 the points are
                    ' (50,0), (100,75), (100,125), (50,200), (0,125), (0,75).
                    Dim ptList(5) As Point
                    ptList(0) = New Point(Width / 2, 0)
                    ptList(1) = New Point(Width, (Height - Width / 2) / 2)
                    ptList(2) = New Point(Width, (Height + Width / 2) / 2)
                    ptList(3) = New Point(Width / 2, Height)
                    ptList(4) = New Point(0, (Height + Width / 2) / 2)
                    ptList(5) = New Point(0, (Height - Width / 2) / 2)

                    gP.AddPolygon(ptList)

                Case Shapes.Rectangle
                    ' Rectangle and Ellipse both use the full client box. A border with Inset
                    ' alignment therefore stays inside the window Region.
                    gP.AddRectangle(New Rectangle(0, 0, Width, Height))

                Case Shapes.Ellipse
                    gP.AddEllipse(New Rectangle(0, 0, Width, Height))

                ' The four triangles put one vertex at the middle of one edge and the other two at
                ' the ends of the opposite edge. For example, TriangleUp with Width 80 and Height
                ' 60 gives (40,0), (80,60), (0,60).
                Case Shapes.TriangleUp

                    Dim ptList(2) As Point
                    ptList(0) = New Point(Width / 2, 0)
                    ptList(1) = New Point(Width, Height)
                    ptList(2) = New Point(0, Height)

                    gP.AddPolygon(ptList)

                Case Shapes.TriangleDown

                    Dim ptList(2) As Point
                    ptList(0) = New Point(0, 0)
                    ptList(1) = New Point(Width, 0)
                    ptList(2) = New Point(Width / 2, Height)

                    gP.AddPolygon(ptList)

                Case Shapes.TriangleLeft

                    Dim ptList(2) As Point
                    ptList(0) = New Point(Width, 0)
                    ptList(1) = New Point(0, Height / 2)
                    ptList(2) = New Point(Width, Height)

                    gP.AddPolygon(ptList)

                Case Shapes.TriangleRight

                    Dim ptList(2) As Point
                    ptList(0) = New Point(0, 0)
                    ptList(1) = New Point(Width, Height / 2)
                    ptList(2) = New Point(0, Height)

                    gP.AddPolygon(ptList)

                ' Diamond vertices sit at the midpoints of the four edges, going left, top, right,
                ' bottom.
                Case Shapes.Diamond

                    Dim ptList(3) As Point
                    ptList(0) = New Point(0, Height / 2)
                    ptList(1) = New Point(Width / 2, 0)
                    ptList(2) = New Point(Width, Height / 2)
                    ptList(3) = New Point(Width / 2, Height)

                    gP.AddPolygon(ptList)

                ' AddArc takes a bounding box, so a box of Width/4 gives corners of radius
                ' Width/8. Corner size depends on Width only. For Width 80 and Height 60 the top
                ' edge runs from x 10 to 70 and the right edge from y 10 to 50. The last left-side
                ' line leaves the figure open, which Make_Region closes with CloseAllFigures.
                Case Shapes.RoundedRectangle

                    Dim radius, x1, y1, x2, y2 As Single

                    ' square top left
                    radius = CSng(Width / 4)
                    gP.AddArc(0, 0, radius, radius, 180, 90)

                    ' top side
                    x1 = Width
                    ' Each straight side starts and ends Width/8 in from the corners, where the
                    ' neighbouring corner arcs begin and end.
                    x2 = CSng(Width / 8)
                    x1 -= x2
                    gP.AddLine(x2, 0, x1, 0)

                    'square top right
                    x1 = Width
                    x2 = CSng(Width / 4)
                    x1 -= x2
                    gP.AddArc(x1, 0, x2, x2, 270, 90)

                    ' right side
                    x1 = Width
                    x2 = CSng(Width / 8)
                    y1 = Height
                    y1 -= x2
                    gP.AddLine(x1, x2, x1, y1)

                    ' square bottom right
                    x1 = CSng(Width - Width / 4)
                    x2 = CSng(Width / 4)
                    y1 = CSng(Height - Width / 4)
                    ' The bottom-right arc box is placed at Height - Width/4, so its lower edge
                    ' touches Height and the corner sits flush with the bottom.
                    gP.AddArc(x1, y1, x2, x2, 0, 90)

                    ' bottom side
                    x1 = CSng(Width - Width / 8)
                    x2 = CSng(Width / 8)
                    y1 = Height
                    gP.AddLine(x1, y1, x2, y1)

                    ' square bottom left
                    x1 = CSng(Height - Width / 4)
                    x2 = CSng(Width / 4)
                    gP.AddArc(0, x1, x2, x2, 90, 90)

                    x1 = CSng(Height - Width / 8)
                    x2 = CSng(Width / 8)
                    gP.AddLine(0, x1, 0, x2)

                ' Speech balloon whose body fills the top three quarters of the control, with a
                ' tail at the lower left. For Width 80 and Height 100 the body's bottom edge is at
                ' y 75, and the tail goes from (30,75) down to its tip (20,100) and back up to
                ' (20,75). Where two arcs follow each other, GraphicsPath joins them with a
                ' straight segment, which forms the right side.
                Case Shapes.BalloonSW

                    Dim radius, x1, y1, x2, y2 As Single

                    ' square top left
                    radius = CSng(Width / 4)

                    gP.AddArc(0, 0, radius, radius, 180, 90)

                    ' top side
                    x1 = CSng(Width / 8)
                    x2 = CSng(Width - (Width / 8))
                    gP.AddLine(x1, 0, x2, 0)

                    'square top right
                    x1 = CSng(Width - Width / 4)
                    x2 = CSng(Width / 4)
                    gP.AddArc(x1, 0, x2, x2, 270, 90)

                    ' arc top right
                    x1 = CSng(Width - Width / 4)
                    ' This is the body's bottom-right corner. Its arc box ends at Height*3/4, the
                    ' bottom of the body, not at Height.
                    y1 = CSng((Height * 3 / 4) - Width / 4)
                    x2 = CSng(Width / 4)
                    gP.AddArc(x1, y1, x2, x2, 0, 90)

                    ' line right
                    x1 = CSng(Width - (Width / 8))
                    y1 = CSng(Height * 3 / 4)
                    x2 = CSng((Width / 8) + Width / 4)
                    gP.AddLine(x1, y1, x2, y1)

                    ' line right small
                    x1 = CSng((Width / 8) + Width / 4)
                    y1 = CSng(Height * 3 / 4)
                    x2 = CSng((Width / 8) + Width / 8)
                    ' The tail's slanted edge runs from 3W/8 on the body line down to the tip at
                    ' (W/4, Height).
                    gP.AddLine(x1, y1, x2, Height)

                    ' line right small
                    x1 = CSng((Width / 8) + Width / 8)
                    y1 = CSng(Height * 3 / 4)
                    ' The tail's vertical back edge goes from the tip straight up to the body line
                    ' at x = W/4.
                    gP.AddLine(x1, Height, x1, y1)

                    x1 = CSng((Width / 8) + Width / 8)
                    y1 = CSng(Height * 3 / 4)
                    x2 = CSng(Width / 8)
                    gP.AddLine(x1, y1, x2, y1)

                    x1 = Height * 3 / 4 - Width / 4
                    x2 = CSng(Width / 4)
                    gP.AddArc(0, x1, x2, x2, 90, 90)

                    x1 = Height * 3 / 4 - Width / 8
                    x2 = CSng(Width / 8)
                    gP.AddLine(0, x1, 0, x2)

                ' The same body as BalloonSW, but with the tail at the lower right. The explicit
                ' right side stops at 3H/4 - W/8. For Width 80 and Height 100 the tail drops from
                ' (60,75) to the tip (60,100) and slants back to (50,75).
                Case Shapes.BalloonSE

                    Dim radius, x1, y1, x2, y2 As Single

                    ' square top left
                    radius = CSng(Width / 4)
                    gP.AddArc(0, 0, radius, radius, 180, 90)

                    ' top side
                    x1 = CSng(Width / 8)
                    x2 = CSng(Width - Width / 8)
                    gP.AddLine(x1, 0, x2, 0)

                    ' Square top right
                    x1 = CSng(Width - Width / 4)
                    x2 = CSng(Width / 4)
                    gP.AddArc(x1, 0, x2, x2, 270, 90)

                    x1 = CSng(Width / 8)
                    y1 = CSng(Height * 3 / 4 - Width / 8)
                    gP.AddLine(Width, x1, Width, y1)

                    ' arc top right
                    x1 = CSng(Width - Width / 4)
                    y1 = CSng((Height * 3 / 4) - Width / 4)
                    x2 = CSng(Width / 4)
                    gP.AddArc(x1, y1, x2, x2, 0, 90)

                    ' line right
                    x1 = CSng(Width - Width / 8)
                    y1 = CSng(Height * 3 / 4)
                    x2 = CSng(Width - Width / 4)
                    gP.AddLine(x1, y1, x2, y1)

                    x1 = CSng(Width - Width / 4)
                    y1 = CSng(Height * 3 / 4)
                    gP.AddLine(x1, y1, x1, Height)

                    x1 = CSng(Width - Width / 4)
                    y1 = CSng(Width - (3 * Width) / 8)
                    x2 = CSng(Height * 3 / 4)
                    ' Here y1 holds an x coordinate (5W/8) and x2 holds a y coordinate (3H/4).
                    ' This segment is the tail's slanted edge, running from the tip back up to the
                    ' body line.
                    gP.AddLine(x1, Height, y1, x2)

                    x1 = CSng(Width - (3 * (Width / 8)))
                    y1 = CSng(Height * 3 / 4)
                    x2 = CSng(Width / 8)
                    gP.AddLine(x1, y1, x2, y1)

                    x1 = CSng(Height * 3 / 4 - Width / 4)
                    y1 = CSng(Width / 4)
                    gP.AddArc(0, x1, y1, y1, 90, 90)

                    x1 = CSng(Height * 3 / 4 - Width / 8)
                    y1 = CSng(Width / 8)
                    gP.AddLine(0, x1, 0, y1)

                ' The body fills the bottom three quarters, from H/4 down to Height, with the tail
                ' rising to the top edge at the left. Drawing starts at the bottom-right corner
                ' and goes clockwise through the bottom and left. For Width 80 the tail runs up x
                ' = 20 to (20,0) and slants back to (30, H/4).
                Case Shapes.BalloonNW

                    Dim radius, x1, y1, x2, y2 As Single

                    ' square bottom right
                    x1 = CSng(Width - Width / 4)
                    y1 = CSng(Height - Width / 4)
                    x2 = CSng(Width / 4)
                    gP.AddArc(x1, y1, x2, x2, 0, 90)

                    ' bottom line small
                    x1 = CSng(Width - Width / 8)
                    y1 = CSng(Width - Width / 4)
                    ' This short bottom segment goes from W - W/8 to W - W/4. The gap to the
                    ' bottom-left arc is filled by the straight segment GraphicsPath inserts
                    ' before that arc.
                    gP.AddLine(x1, Height, y1, Height)

                    ' square bottom left
                    x1 = CSng(Height - Width / 4)
                    y1 = CSng(Width / 4)
                    gP.AddArc(0, x1, y1, y1, 90, 90)

                    x1 = CSng(Height - Width / 8)
                    y1 = CSng((Height * 1 / 4) + Width / 8)
                    ' The left side stops Width/8 below H/4, which is where the upper-left body
                    ' corner arc ends.
                    gP.AddLine(0, x1, 0, y1)

                    ' square left (top)
                    x1 = CSng(Height * 1 / 4)
                    y1 = CSng(Width / 4)
                    gP.AddArc(0, x1, y1, y1, 180, 90)

                    ' line left
                    x1 = CSng(Width / 8)
                    y1 = CSng(Height * 1 / 4)
                    x2 = CSng(Width / 4)
                    gP.AddLine(x1, y1, x2, y1)

                    ' line left
                    x1 = CSng(Width / 4)
                    y1 = CSng(Height * 1 / 4)
                    ' The tail's vertical edge at x = W/4, from the body's top line up to y 0.
                    gP.AddLine(x1, y1, x1, 0)

                    ' line right
                    x1 = CSng(Width / 4)
                    y1 = CSng(3 * (Width / 8))
                    x2 = CSng(Height * 1 / 4)
                    ' The tail's slanted edge, from (W/4, 0) back down to (3W/8, H/4).
                    gP.AddLine(x1, 0, y1, x2)

                    ' line right
                    x1 = CSng(3 * (Width / 8))
                    y1 = CSng(Height * 1 / 4)
                    x2 = CSng(Width - Width / 8)
                    gP.AddLine(x1, y1, x2, y1)

                    ' square right (top)
                    x1 = CSng(Width - Width / 4)
                    y1 = CSng(Height * 1 / 4)
                    x2 = CSng(Width / 4)
                    gP.AddArc(x1, y1, x2, x2, 270, 90)

                    ' line right
                    x1 = CSng(Width / 8 + Height * 1 / 4)
                    y1 = CSng(Height - Width / 8)
                    ' The right side closes the body from just under the top-right corner down to
                    ' just above the bottom-right arc where the figure began. The figure is left
                    ' open for Make_Region to close.
                    gP.AddLine(Width, x1, Width, y1)

                ' Mirrors BalloonNW with the tail near the right. The tail slants up from (5W/8,
                ' H/4) to (3W/4, 0) and drops straight back to the body line. For Width 80 that is
                ' (50,25) to (60,0) for Height 100.
                Case Shapes.BalloonNE

                    Dim radius, x1, y1, x2, y2 As Single

                    ' square bottom right
                    x1 = CSng(Width - Width / 4)
                    y1 = CSng(Height - Width / 4)
                    x2 = CSng(Width / 4)
                    gP.AddArc(x1, y1, x2, x2, 0, 90)

                    ' bottom line small
                    x1 = CSng(Width - Width / 8)
                    y1 = CSng(Width - Width / 4)
                    gP.AddLine(x1, Height, y1, Height)

                    ' square bottom left
                    x1 = CSng(Height - Width / 4)
                    y1 = CSng(Width / 4)
                    gP.AddArc(0, x1, y1, y1, 90, 90)

                    x1 = CSng(Height - Width / 8)
                    y1 = CSng((Height * 1 / 4) + Width / 8)
                    gP.AddLine(0, x1, 0, y1)

                    ' square left (top)
                    x1 = CSng(Height * 1 / 4)
                    y1 = CSng(Width / 4)
                    gP.AddArc(0, x1, y1, y1, 180, 90)

                    ' line left
                    x1 = CSng(Width / 8)
                    y1 = CSng(Height * 1 / 4)
                    x2 = CSng(5 * (Width / 8))
                    gP.AddLine(x1, y1, x2, y1)

                    ' line right
                    x1 = CSng(5 * (Width / 8))
                    y1 = CSng(Height * 1 / 4)
                    x2 = CSng(3 * (Width / 4))
                    ' The tail's slanted edge rises to its tip on the top edge at x = 3W/4.
                    gP.AddLine(x1, y1, x2, 0)

                    ' line right
                    x1 = CSng(3 * (Width / 4))
                    y1 = CSng(Height * 1 / 4)
                    gP.AddLine(x1, 0, x1, y1)

                    ' line top right
                    x1 = CSng(3 * (Width / 4))
                    y1 = CSng(Height * 1 / 4)
                    x2 = CSng(Width - Width / 8)
                    gP.AddLine(x1, y1, x2, y1)

                    ' square right (top)
                    x1 = CSng(Width - Width / 4)
                    y1 = CSng(Height * 1 / 4)
                    x2 = CSng(Width / 4)
                    gP.AddArc(x1, y1, x2, x2, 270, 90)

                    ' line right
                    x1 = CSng(Width / 8 + Height * 1 / 4)
                    y1 = CSng(Height - Width / 8)
                    gP.AddLine(Width, x1, Width, y1)
                ' The points alternate between the four tips at edge midpoints and four inner
                ' points at 3/8 and 5/8 of each dimension. For an 80 by 80 control the tips are
                ' (40,0), (80,40), (40,80), (0,40) and the inner points are (50,30), (50,50),
                ' (30,50), (30,30).
                Case Shapes.Star4Points
                    Dim ptList(7) As Point
                    ptList(0) = New Point(Width / 2, 0)
                    ptList(1) = New Point((5 * Width / 8), (3 * Height / 8))
                    ptList(2) = New Point(Width, Height / 2)
                    ptList(3) = New Point((5 * Width / 8), (5 * Height / 8))
                    ptList(4) = New Point(Width / 2, Height)
                    ptList(5) = New Point((3 * Width / 8), (Height * 5 / 8))
                    ptList(6) = New Point(0, Height / 2)
                    ptList(7) = New Point((3 * Width / 8), (3 * Height / 8))
                    gP.AddPolygon(ptList)
                ' Star whose tips are the four corners. The inner points are a quarter of the size
                ' in from the edge midpoints; for 80 by 80 they are (40,20), (60,40), (40,60),
                ' (20,40).
                Case Shapes.Star4PointsDiagonal
                    Dim ptList(7) As Point
                    ptList(0) = New Point(CInt(0), CInt(0))     '' punta alto sinistra 
                    ptList(1) = New Point(CInt(Width / 2), CInt(Height / (4))) 'punta centrale in alto 
                    ptList(2) = New Point(CInt(Width), CInt(0)) '' punta alto destra 
                    ptList(3) = New Point(CInt(Width * 3 / 4), CInt(Height / 2))            ''punta destra 
                    ptList(4) = New Point(CInt(Width), CInt(Height))      ''' punta basso destra
                    ptList(5) = New Point(CInt(Width / 2), CInt(Height * 3 / 4))       ''punta centrale in basso 
                    ptList(6) = New Point(CInt(0), CInt(Height))      ''' punta basso sinistra 
                    ptList(7) = New Point(CInt(Width / 4), CInt(Height / 2))         ''' punta sinistra
                    gP.AddPolygon(ptList)
                ' The side vertices are raised from mid-height by 0.3 * (H/2) * cos(72°), and the
                ' bottom vertices are pulled in using sin(144°). For 100 by 100 the points are
                ' (50,0), (100,45), (79,100), (21,100), (0,45).
                Case Shapes.Pentagon

                    ' draw a pentagon
                    Dim ptList(4) As Point
                    ptList(0) = New Point(Width / 2, 0)
                    ptList(1) = New Point(Width, (Height / 2 - (0.3 * (Height / 2) * System.Math.Cos(2 * Math.PI / 5))))
                    ptList(2) = New Point((Width / 2 + (Width / 2 * System.Math.Sin(2 * (2 * Math.PI / 5)))), Height)
                    ptList(3) = New Point((Width / 2 - (Width / 2 * System.Math.Sin(2 * (2 * Math.PI / 5)))), Height)
                    ptList(4) = New Point(0, (Height / 2 - (0.3 * (Height / 2) * System.Math.Cos(2 * Math.PI / 5))))
                    gP.AddPolygon(ptList)

                ' The top and bottom corners are offset from the centre by 1.6 * (W/2) *
                ' sin(22.5°), which is about 30.6 for Width 100. This gives the six points (19,0),
                ' (81,0), (100,50), (81,100), (19,100), (0,50) for a 100 by 100 control.
                Case Shapes.Octagon
                    ' draw an octagon
                    Dim ptList(5) As Point
                    ptList(0) = New Point(Width / 2 - 1.6 * (Width / 2) * System.Math.Sin(Math.PI / 8), 0)
                    ptList(1) = New Point(Width / 2 + 1.6 * (Width / 2) * System.Math.Sin(Math.PI / 8), 0)
                    ptList(2) = New Point(Width, Height / 2)
                    ptList(3) = New Point(Width / 2 + 1.6 * (Width / 2) * System.Math.Sin(Math.PI / 8), Height)
                    ptList(4) = New Point(Width / 2 - 1.6 * (Width / 2) * System.Math.Sin(Math.PI / 8), Height)
                    ptList(5) = New Point(0, Height / 2)

                    gP.AddPolygon(ptList)

                ' Star5Points reuses the pentagon formulas for its five tips and puts five inner
                ' points on a circle of radius W/5. That circle is centred at (W/2, H/1.8),
                ' slightly below the middle. For 100 by 100 the centre is (50, 55.6), and the
                ' inner point after the top tip lands at (62,39).
                Case Shapes.Star5Points

                    ' draw a 5 pointed star
                    Dim tAngle As Single = CSng(2 * Math.PI / 5)
                    Dim hAngle As Single = CSng(Math.PI / 5)
                    Dim cX As Single = CSng(Width / 2)
                    Dim cY As Single = CSng(Height / 1.8)
                    Dim bigRadius As Single = CSng(Width / 2)
                    Dim smallRadius As Single = CSng(Width / 5)

                    Dim ptList(9) As Point
                    ptList(0) = New Point(Width / 2, 0)
                    ptList(1) = New Point(cX + (smallRadius * System.Math.Sin(hAngle)), cY - (smallRadius * (System.Math.Cos(hAngle))))
                    ptList(2) = New Point(Width, (Height / 2 - (0.3 * (Height / 2) * System.Math.Cos(2 * Math.PI / 5))))
                    ptList(3) = New Point(cX + (smallRadius * (System.Math.Sin(tAngle))), cY + (smallRadius * (System.Math.Cos(tAngle))))
                    ptList(4) = New Point((Width / 2 + (Width / 2 * System.Math.Sin(2 * (2 * Math.PI / 5)))), Height)
                    ' The lowest inner point lies straight below the centre at cY + smallRadius,
                    ' which is (50,76) for a 100 by 100 control.
                    ptList(5) = New Point(cX, cY + (smallRadius))
                    ptList(6) = New Point((Width / 2 - (Width / 2 * System.Math.Sin(2 * (2 * Math.PI / 5)))), Height)
                    ptList(7) = New Point(cX - (smallRadius * System.Math.Sin(tAngle)), cY + (smallRadius * (System.Math.Cos(tAngle))))
                    ptList(8) = New Point(0, (Height / 2 - (0.3 * (Height / 2) * System.Math.Cos((2 * Math.PI / 5)))))
                    ptList(9) = New Point(cX - (smallRadius * System.Math.Sin(hAngle)), cY - (smallRadius * System.Math.Cos(hAngle)))
                    gP.AddPolygon(ptList)
                ' Twelve points alternate between tips and notches. The side tips reuse the
                ' hexagon heights and the notches use fixed fractions. For 120 by 120 the first
                ' points are (60,0), (80,24), (120,30), (100,60), (120,90), (80,96).
                Case Shapes.Star6Points
                    Dim ptList(11) As Point
                    ptList(0) = New Point(Width / 2, 0)
                    ptList(1) = New Point((7 * Width / 10.5), (Height / 5))
                    ptList(2) = New Point(Width, (Height - Width / 2) / 2)
                    ptList(3) = New Point((5 * Width / 6), Height / 2)
                    ptList(4) = New Point(Width, ((Height + Width / 2) / 2))
                    ptList(5) = New Point((2 * Width / 3), (4 * Height / 5))
                    ptList(6) = New Point((Width / 2), Height)
                    ptList(7) = New Point(((Width / 3)), (4 * Height / 5))
                    ptList(8) = New Point(0, (Height + Width / 2) / 2)
                    ptList(9) = New Point((Width / 6), (Height / 2))
                    ptList(10) = New Point(0, (Height - Width / 2) / 2)
                    ptList(11) = New Point((3 * Width / 9.5), (Height / 5))
                    gP.AddPolygon(ptList)
                ' Rectangle with each corner cut by a concave quarter-ellipse of semi-axes W/4 and
                ' H/4, centred on that corner. For 80 by 60 the first arc box is (-20,-15,40,30).
                ' Sweeping it from 0° to 90° runs from (20,0) to (0,15), and the path goes on
                ' clockwise with straight edges between the notches.
                Case Shapes.Plate
                    Dim x1, x2, y1, y2 As Single

                    ''quadrant Nord-Ovest
                    gP.StartFigure()

                    ' The Rectangle arguments are Doubles narrowed to Integer, so for odd sizes
                    ' the arc boxes can be off by a pixel from the straight edges. GraphicsPath
                    ' bridges any such gap with a short segment.
                    gP.AddArc(New Rectangle((0 - Width) / 4, (0 - Height) / 4, (Width / 2), (Height / 2)), 0, 90)
                    ''quadrant alto sinistra 
                    y1 = CSng((Height) / 4)
                    y2 = CSng(3 * (Height) / 4)

                    gP.AddLine(0, y1, 0, y2)

                    ''quadrant Sud-Ovest 
                    gP.AddArc(New Rectangle((0 - Width) / 4, 3 * Height / 4, Width / 2, Height / 2), 270, 90)
                    ''quadrant basso sinistra 
                    x1 = CSng(Width / 4)
                    x2 = CSng(3 * Width / 4)
                    ' The bottom edge runs between the two lower notches, from W/4 to 3W/4.
                    gP.AddLine(x1, Height, x2, Height)
                    ''quadrant Sud-Est
                    gP.AddArc(New Rectangle(3 * Width / 4, 3 * Height / 4, Width / 2, Height / 2), 180, 90)
                    'quadrant basso destro 
                    y1 = CSng(3 * Height / 4)
                    y2 = CSng((Height) / 4)

                    gP.AddLine(Width, y1, Width, y2)

                    'quadrant Nord-Est 
                    gP.AddArc(New Rectangle(3 * Width / 4, (0 - Height) / 4, Width / 2, Height / 2), 90, 90)

                    'quadrant alto destro
                    x1 = CSng(3 * Width / 4)
                    x2 = CSng(Width / 4)
                    gP.AddLine(x1, 0, x2, 0)
                    ' The figure is closed explicitly, so the last top edge meets the first arc.
                    gP.CloseFigure()


                ' Two top semicircles of width W/2 and height H/2.1, and two cardinal curves
                ' meeting at the tip (W/2, Height). For 100 by 84 the right curve passes (100,21),
                ' (93,42), (50,84) and the left curve passes (50,84), (7,42), (0,21).
                Case Shapes.Heart

                    Dim x1, x2, y1, y2 As Single

                    x1 = CSng((Width) / 2)
                    y1 = CSng((Height) / 4)

                    gP.StartFigure()

                    'Right upper arc
                    gP.AddArc(New Rectangle(CInt((Width) / 2 - 1), 0, CInt((Width) / 2), CInt(Height / 2.1)), 180, 180)


                    Dim myPoints(2) As PointF
                    myPoints(0) = New PointF(CSng(Width), CSng(Height / 4))
                    myPoints(1) = New PointF(CSng((13 * (Width) / 14)), CSng((Height) / 2))
                    myPoints(2) = New PointF(CSng((Width) / 2), CSng(Height))
                    ' The left arc, added after the curves, starts at its 180° point on the left
                    ' edge, and GraphicsPath joins it to the curve's end at (0, H/4). CloseFigure
                    ' then joins the arc's right end back to the start of the right arc.
                    gP.AddCurve(myPoints)

                    Dim myPointsb(2) As PointF
                    myPointsb(0) = New PointF(CSng((Width) / 2), CSng(Height))
                    myPointsb(1) = New PointF(CSng((Width) / 14), CSng((Height) / 2))
                    myPointsb(2) = New PointF(0, CSng(Height / 4))
                    gP.AddCurve(myPointsb)

                    'Left upper arc
                    gP.AddArc(New Rectangle(0, 0, CInt((Width) / 2), CInt(Height / 2.1)), 180, 180)

                    gP.CloseFigure()

            End Select

            ' The path passed in is returned, so callers can use the call's result directly in
            ' FillPath or DrawPath.
            Return gP

        Catch ex As Exception
            Throw ex
        Finally
        End Try
    End Function

    ' function that calls all the other functions
    Private Sub DrawControl(ByRef e As Graphics)
        ' Backtransparent?
        If Me.BackgroundTransparent = True Then
            ' With a transparent background the window Region becomes the outline itself, so
            ' clicks and painting outside the shape do not belong to the control.
            Make_Region(e)
        ElseIf Me.BackgroundTransparent = False Then
            ' Without a transparent background the Region is the whole client rectangle. Comparing
            ' it first means an unchanged Region is not replaced on every paint.
            Dim full As New Region(New Rectangle(0, 0, Me.Width, Me.Height))
            If IsNothing(Me.Region) OrElse Not Me.Region.Equals(full, e) Then Me.Region = full
        End If
        ' Under Mono this paint stays clipped to the Region it began with (Windows repaints after a
        ' new window region): clip it to the new one, so a changed outline shows at once.
        e.Clip = Me.Region

        ' first fill the shape
        FillNow(e)

        ' then draw the gradient
        If GradientProperties.Gradient = True Then
            ' Layers paint in a fixed order, each over the last: gradient over fill, then texture,
            ' hatch, border and finally text. Moving a call changes what covers what.
            GradientNow(e)
        End If

        ' then the texture
        If m_TextureProperties.Texture = True Then
            ' The handlers keep Texture and Hatch from both being on through their switches. If
            ' both were set some other way, the hatch would paint over the texture.
            TextureNow(e)
        End If

        ' then the hatch
        If HatchProperties.Hatch = True Then
            HatchNow(e)
        End If

        ' then the border
        If Me.BorderProperties.Border = True Then
            BorderNow(e)
        End If

        ' and eventually the text
        If m_TextProperties.DrawText = True Then
            TextNow(e)
        End If
    End Sub

    ' Creates the region for the control
    Private Sub Make_Region(ByVal e As Graphics)
        ' Make_Region builds the outline path, closes it, and makes a Region from it. The Region
        ' is only assigned when it differs from the current one, which is compared against the
        ' paint Graphics.
        Dim path As New GraphicsPath
        ' Closed as Windows closes it for a Region: under Mono a Region made from an open outline
        ' (RoundedRectangle, the balloons) leaves every later paint of the control an empty clip.
        DrawShape(path).CloseAllFigures()
        ' The Region is built after CloseAllFigures, so open outlines such as RoundedRectangle and
        ' the balloons produce a filled area.
        Dim Ris_Region As New Region(path)

        ' The control keeps this Region, so it is not disposed here.
        If IsNothing(Me.Region) OrElse Not Me.Region.Equals(Ris_Region, e) Then Me.Region = Ris_Region
        path.Dispose()

    End Sub

    ' Draws the border
    Private Sub BorderNow(ByRef e As System.Drawing.Graphics)
        ' The brush is created only for gradient borders. It stays Nothing otherwise, which the
        ' later IsNothing check relies on.
        Dim LinGrBrush As Drawing2D.LinearGradientBrush = Nothing
        Dim Ris_Pen As System.Drawing.Pen
        Dim path As New GraphicsPath

        Try
            If m_BorderProperties.BorderGradient = True Then
                ' The gradient runs across the whole control rectangle, not the outline's bounds,
                ' so each part of the border takes the colour of its position in the control.
                LinGrBrush = New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), m_BorderProperties.StartColor, m_BorderProperties.EndColor, m_BorderProperties.GradientStyle)

                Ris_Pen = New Pen(LinGrBrush, CSng(Me.m_BorderProperties.BorderWidth))
            Else
                Ris_Pen = New Pen(m_BorderProperties.BorderColor, CSng(Me.m_BorderProperties.BorderWidth))
            End If

            ' Inset alignment keeps the whole stroke inside the outline. With a centred stroke,
            ' the outer half would be clipped away by the Region that matches the same outline.
            Ris_Pen.Alignment = System.Drawing.Drawing2D.PenAlignment.Inset
            Ris_Pen.DashStyle = Me.m_BorderProperties.BorderDashStyle

            ' The border is the first layer drawn with the user's SmoothMode instead of the
            ' antialiasing set in OnPaint.
            e.SmoothingMode = Me.SmoothMode
            ' DrawShape fills the empty local path, and the same path is disposed after drawing.
            e.DrawPath(Ris_Pen, DrawShape(path))

            If (Not IsNothing(Ris_Pen)) Then
                Ris_Pen.Dispose()
            End If

            If (Not IsNothing(LinGrBrush)) Then
                LinGrBrush.Dispose()
            End If

            path.Dispose()

        Catch ex As Exception
            Throw ex
        Finally
        End Try
    End Sub

    ' draws the text on the control
    Private Sub TextNow(ByRef e As System.Drawing.Graphics)
        Dim SolB As SolidBrush
        Dim ox As Integer
        Dim oy As Integer

        Try
            ' Text is placed by its measured size. Each ContentAlignment value picks a top-left
            ' origin (ox, oy), and DrawString draws from that point without further alignment.
            SolB = New SolidBrush(m_TextProperties.TextColor)

            ' misure text
            Dim mis As SizeF = e.MeasureString(m_TextProperties.Text, m_TextProperties.TextFont)

            e.SmoothingMode = Me.SmoothMode

            ' Balloon shapes use their own vertical ranges so the text stays inside the body and
            ' out of the tail.
            If Shape = Shapes.BalloonNE Or Shape = Shapes.BalloonNW Or Shape = Shapes.BalloonSE Or Shape = Shapes.BalloonSW Then

                ' The SE and SW balloons have their body in the top three quarters, so Bottom and
                ' Middle measure against 3H/4. For Height 100 and text 20 high, BottomCenter gives
                ' oy 55 and MiddleCenter gives oy 28, since CInt rounds 27.5 to even.
                If Shape = Shapes.BalloonSE Or Shape = Shapes.BalloonSW Then

                    Select Case m_TextProperties.TextAlignment

                        Case ContentAlignment.BottomCenter
                            ox = CInt(((Me.Width) - mis.Width) / 2)
                            ' The text's bottom is placed at 3H/4, which is where the body's lower
                            ' edge lies.
                            oy = CInt((3 * Me.Height / 4) - mis.Height)
                        Case ContentAlignment.BottomLeft
                            ox = 5
                            oy = CInt((3 * Me.Height / 4) - mis.Height)

                        Case ContentAlignment.BottomRight
                            ox = CInt(((Me.Width) - mis.Width))
                            oy = CInt((3 * Me.Height / 4) - mis.Height)

                        Case ContentAlignment.MiddleCenter
                            ox = CInt(((Me.Width) - mis.Width) / 2)
                            oy = CInt(((3 * Me.Height / 4) - mis.Height) / 2)

                        Case ContentAlignment.MiddleLeft
                            ox = 5
                            oy = CInt(((3 * Me.Height / 4) - mis.Height) / 2)

                        Case ContentAlignment.MiddleRight
                            ox = CInt(((Me.Width) - mis.Width))
                            oy = CInt(((3 * Me.Height / 4) - mis.Height) / 2)

                        Case ContentAlignment.TopCenter
                            ox = CInt(((Me.Width) - mis.Width) / 2)
                            oy = 5
                        Case ContentAlignment.TopLeft
                            ox = 0
                            oy = 5
                        Case ContentAlignment.TopRight
                            ox = CInt((Me.Width) - mis.Width)
                            oy = 5
                    End Select
                Else
                    ' The NE and NW balloons have their body from H/4 to Height. Middle rows are
                    ' moved down by H/8 and Top rows start at H/4. For Height 100 and text 20
                    ' high, MiddleCenter gives (100-20)/2 + 12.5 = 52.5, which CInt rounds to 52.
                    Select Case m_TextProperties.TextAlignment

                        Case ContentAlignment.BottomCenter
                            ox = CInt(((Me.Width) - mis.Width) / 2)
                            oy = CInt(((Me.Height) - mis.Height))

                        Case ContentAlignment.BottomLeft
                            ox = 5
                            oy = CInt(((Me.Height) - mis.Height))

                        Case ContentAlignment.BottomRight
                            ox = CInt(((Me.Width) - mis.Width))
                            oy = CInt(((Me.Height) - mis.Height))

                        Case ContentAlignment.MiddleCenter
                            ox = CInt(((Me.Width) - mis.Width) / 2)
                            oy = CInt(((Me.Height) - mis.Height) / 2 + Height / 8)

                        Case ContentAlignment.MiddleLeft
                            ox = 5
                            oy = CInt(((Me.Height) - mis.Height) / 2 + Height / 8)

                        Case ContentAlignment.MiddleRight
                            ox = CInt(((Me.Width) - mis.Width))
                            oy = CInt(((Me.Height) - mis.Height) / 2 + Height / 8)

                        Case ContentAlignment.TopCenter
                            ox = CInt(((Me.Width) - mis.Width) / 2)
                            ' Top alignment starts at the body's top line, H/4, instead of the
                            ' 5-pixel margin used for other shapes.
                            oy = CInt((Height / 4))
                        Case ContentAlignment.TopLeft
                            ox = 0
                            oy = CInt(Height / 4)
                        Case ContentAlignment.TopRight
                            ox = CInt((Me.Width) - mis.Width)
                            oy = CInt(Height / 4)
                    End Select
                End If

            Else

                ' Non-balloon shapes align against the whole client rectangle. Left alignments
                ' leave a 5-pixel margin, TopLeft and TopRight start at x 0 and Top rows start at
                ' y 5. For Width 100 and text 40 wide, Center gives ox 30 and Right gives ox 60.
                Select Case m_TextProperties.TextAlignment

                    Case ContentAlignment.BottomCenter
                        ox = CInt(((Me.Width) - mis.Width) / 2)
                        oy = CInt(((Me.Height) - mis.Height))

                    Case ContentAlignment.BottomLeft
                        ox = 5
                        oy = CInt(((Me.Height) - mis.Height))

                    Case ContentAlignment.BottomRight
                        ox = CInt(((Me.Width) - mis.Width))
                        oy = CInt(((Me.Height) - mis.Height))

                    Case ContentAlignment.MiddleCenter
                        ox = CInt(((Me.Width) - mis.Width) / 2)
                        oy = CInt(((Me.Height) - mis.Height) / 2)

                    Case ContentAlignment.MiddleLeft
                        ox = 5
                        oy = CInt(((Me.Height) - mis.Height) / 2)

                    Case ContentAlignment.MiddleRight
                        ox = CInt(((Me.Width) - mis.Width))
                        oy = CInt(((Me.Height) - mis.Height) / 2)

                    Case ContentAlignment.TopCenter
                        ox = CInt(((Me.Width) - mis.Width) / 2)
                        oy = 5
                    Case ContentAlignment.TopLeft
                        ox = 0
                        oy = 5
                    Case ContentAlignment.TopRight
                        ox = CInt((Me.Width) - mis.Width)
                        oy = 5
                End Select

            End If

            ' Each branch assigns both ox and oy for all nine ContentAlignment values. A value
            ' outside those would leave both at 0.
            e.DrawString(m_TextProperties.Text, m_TextProperties.TextFont, SolB, ox, oy)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ' filling of the shapes
    Private Sub FillNow(ByRef e As Graphics)
        ' FillNow is the bottom layer. FillColor is painted as a solid over the whole outline,
        ' before the gradient, texture, hatch, border and text.
        Dim fillb As SolidBrush = Nothing

        Dim path As New GraphicsPath
        Try
            fillb = New SolidBrush(Me.FillColor)
            e.FillPath(fillb, DrawShape(path))

        Catch ex As Exception
            Throw ex
        Finally
            fillb.Dispose()
            path.Dispose()
        End Try
    End Sub

    ' drawing the gradient
    Private Sub GradientNow(ByRef e As Graphics)
        Dim linear As Drawing2D.LinearGradientBrush = Nothing
        Dim path As New GraphicsPath

        Try

            ' The gradient brush covers the full control rectangle, while FillPath limits the
            ' paint to the outline. The Finally block frees both the brush and the path.
            linear = New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), m_GradientProperties.StartColor, m_GradientProperties.EndColor, m_GradientProperties.GradientStyle)
            e.FillPath(linear, DrawShape(path))

        Catch ex As Exception
            Throw ex
        Finally
            linear.Dispose()
            path.Dispose()
        End Try
    End Sub

    ' drawing the texture
    Private Sub TextureNow(ByRef e As System.Drawing.Graphics)
        Dim bitmap As Image = Nothing
        Dim TextB As TextureBrush
        TextB = Nothing

        Dim path As New GraphicsPath

        ' Nothing is drawn until an image is assigned, whatever Texture says.
        If Not (IsNothing(TextureProperties.BackgroundTexture)) Then

            Try
                ' The brush is built on a new Bitmap copied from the texture image, and that copy
                ' is disposed in Finally. The image held by TextureProperties stays with its
                ' owner.
                bitmap = New Bitmap(TextureProperties.BackgroundTexture)
                TextB = New TextureBrush(bitmap)
                ' TextureBrush tiles the image from the Graphics origin, so the pattern lines up
                ' with the control's top-left corner and not with the shape.
                e.FillPath(TextB, DrawShape(path))
            Catch ex As Exception
                Throw ex
            Finally
                TextB.Dispose()
                bitmap.Dispose()
                path.Dispose()
            End Try

        End If
    End Sub

    ' Drawing the hatch
    Private Sub HatchNow(ByRef e As System.Drawing.Graphics)
        Dim hb As System.Drawing.Drawing2D.HatchBrush = Nothing

        Dim path As New GraphicsPath
        Try
            ' The hatch lines use PenColor, and the spaces between them are filled with
            ' HatchBackColor. A HatchBackColor that is not transparent therefore hides the layers
            ' below inside the outline.
            hb = New System.Drawing.Drawing2D.HatchBrush(m_HatchProperties.HatchStyle, m_HatchProperties.PenColor, m_HatchProperties.HatchBackColor)

            ' The user's SmoothMode replaces the antialiasing from OnPaint for this layer and
            ' stays set for the border and text drawn after it.
            e.SmoothingMode = Me.SmoothMode
            e.FillPath(hb, DrawShape(path))
        Catch ex As Exception
            Throw ex
        Finally
            hb.Dispose()
        End Try
    End Sub

End Class
End Namespace
