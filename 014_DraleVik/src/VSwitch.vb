' Draws a two-position rocker switch as a Windows Forms user control, keeps its Boolean state in
' Value and raises ValueChanged on each assignment to Value. OnPaint hands off to Draw, which
' paints the ON or OFF picture with vspentaON or vspentaOFF and then sets the window region; with
' BackgroundTransparent only the switch outline is painted and hit-tested. A mouse click on the
' half opposite the current state, or the chosen key when KeyInput is on, first records the input
' device in cv and then changes Value through the same setter. The WithEvents option objects
' repaint the control when their own properties change. The nested DescriptionAttribute fetches
' Properties-window text from per-language resources chosen by Lingua, and setting Orizzontale
' makes every measurement work on the switch standing upright and turns the result onto the
' control.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports System.Resources
Imports System.Drawing.Design
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D

Namespace DraleVik
<ComponentModel.LicenseProvider(GetType(LicWindowsFileLicenseProvider))> _
<Designer(GetType(VSwitchControlDesigner))> _
<ToolboxItem(True)> _
<DefaultEvent("ValueChanged")> _
<ToolboxBitmap(GetType(System.Drawing.Bitmap), "VSwitch.bmp")> _
<DefaultPropertyAttribute("BackgroundTransparent")> _
Public Class VSwitch
    Inherits UserControl
    ''' <summary>
    ''' Holds every colour the two painting routines use; because the field is WithEvents, any
    ''' replacement object is rewired to the Handles method below, which repaints.
    ''' </summary>
    Private WithEvents m_SwitchColorProperties As VSwitchColorOptions
    Private WithEvents m_TextOptionsVSProperties As TextOptionsVS
    Public Event ValueChanged As VSwitchEventHandler
    ''' <summary>
    ''' Filled by LicenseManager.Validate in the constructor; nothing else in this class reads it.
    ''' </summary>
    Private cu As System.ComponentModel.License 'Used to enforce licensing
    ''' <summary>
    ''' Event arguments passed with ValueChanged, saying whether mouse or keyboard caused the
    ''' change; it survives between changes, so the next programmatic assignment reuses it.
    ''' </summary>
    Private cv As ControlEventArgs
    ''' <summary>
    ''' Backing field for BackgroundTransparent: True restricts the window region to the switch
    ''' shape, False gives the full rectangle.
    ''' </summary>
    Private bg As Boolean
    Private m_Border As Boolean
    Private m_Value As Boolean
    ''' <summary>
    ''' Stored as Byte because LocalLanguage is declared As Byte; the Language getter casts it back.
    ''' </summary>
    Private NET_Language As Byte
    Private m_KeyInput As Boolean
    Private m_Key As VSwitch.Keys


    Public Sub New()
        MyBase.New()
        ' Both option objects must exist before the first paint, since Draw and the painting
        ' routines read them without a null check.
        m_SwitchColorProperties = New VSwitchColorOptions(Color.Black, Color.White, _
                                                 Color.FromArgb(255, 206, 211, 213), _
                                                     Color.FromArgb(255, 236, 236, 236), _
                                                     Color.White, Color.FromArgb(255, 248, 248, 248), _
                                                     Color.White)

        ' The default labels "I" and "O" are the ON and OFF strings; the current Font is passed in
        ' as the starting text font.
        m_TextOptionsVSProperties = New TextOptionsVS(Color.Black, Color.Black, "I", "O", Font)

        NomeControllo = "VSwitch"

        ' From here to the end of the constructor a failing statement is skipped and execution
        ' continues with the next one, so license validation, the styles and LoadDefaults each run
        ' even if an earlier one fails.
        On Error Resume Next
        'License Checking
        cu = System.ComponentModel.LicenseManager.Validate(GetType(VSwitch), Me)

        ' ResizeRedraw repaints after a resize, and a repaint recomputes the region, so the
        ' clickable shape follows the new size.
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        ' This style has to be set before LoadDefaults assigns Color.Transparent to BackColor,
        ' because WinForms rejects a transparent BackColor without it.
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' Double buffering together with UserPaint and AllPaintingInWmPaint means all drawing
        ' happens in OnPaint into one buffer, avoiding a separate background erase.
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserMouse, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        InitializeComponent()

        ' Runs last, so its direct field writes set the starting state without raising
        ' ValueChanged.
        LoadDefaults()
    End Sub

    <CategoryAttribute("Appearance"), _
    Description("BackgroundTransparent"), _
    Browsable(True), _
    DefaultValue(True)> _
    Property BackgroundTransparent() As Boolean
        Get
            Return bg
        End Get
        Set(ByVal Value As Boolean)
            ' Only a repaint is needed; Draw chooses between the shaped region and the full
            ' rectangle on every paint.
            bg = Value
            Invalidate()
        End Set
    End Property
    <CategoryAttribute("Appearance"), _
    Description("SwitchColorProperties"), _
    Browsable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    Bindable(False), _
    RefreshProperties(RefreshProperties.Repaint)> _
    Property SwitchColorProperties() As VSwitchColorOptions
        Get
            Return Me.m_SwitchColorProperties
        End Get
        Set(ByVal Value As VSwitchColorOptions)
            ' Replacing the object doesn't repaint here; the Handles subscription moves to the new
            ' instance through the WithEvents field.
            Me.m_SwitchColorProperties = Value
        End Set
    End Property
    ''' <summary>
    ''' Any change the colour object reports, whatever its name argument, triggers a full repaint.
    ''' </summary>
    Private Sub SwitchColorProperties_ColorsPropertyChanged(ByVal name As String) Handles m_SwitchColorProperties.VSwitchColorOptionsPropertyChanged
        Invalidate()
    End Sub

    <CategoryAttribute("Appearance"), _
    Description("SwitchTextProperties"), _
    Browsable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    Bindable(False), _
    RefreshProperties(RefreshProperties.Repaint)> _
    Property TextProperties() As TextOptionsVS
        Get
            Return Me.m_TextOptionsVSProperties
        End Get
        Set(ByVal Value As TextOptionsVS)
            Me.m_TextOptionsVSProperties = Value
        End Set
    End Property
    ''' <summary>
    ''' Same rule as for the colours: each text option change reported by the object repaints the
    ''' whole control.
    ''' </summary>
    Private Sub TextProperties_ColorsPropertyChanged(ByVal name As String) Handles m_TextOptionsVSProperties.TextOptionsVSPropertyChanged
        Invalidate()
    End Sub
    <CategoryAttribute("Appearance"), _
    Description("SwitchBorder"), _
    Browsable(True)> _
    Property Border() As Boolean
        Get
            Return Me.m_Border
        End Get
        Set(ByVal Value As Boolean)
            Me.m_Border = Value
            Invalidate()
        End Set
    End Property
    <CategoryAttribute("Behavior"), _
    Description("SwitchValue"), _
    Browsable(True)> _
    Property Value() As Boolean
        Get
            Return Me.m_Value
        End Get
        Set(ByVal Value As Boolean)
            ' The setter doesn't compare with the old value, so assigning the current state again
            ' still repaints and raises ValueChanged.
            Me.m_Value = Value
            ' The region of the old position would clip the repaint (Mono keeps it as the paint clip).
            MyBase.Region = Nothing
            Invalidate()
            ' A value set from code before any input gets mouse arguments with no button; later
            ' programmatic sets reuse whatever the last click or key left in cv.
            If IsNothing(cv) Then
                cv = New ControlEventArgs(ControlEventArgs.Device.Mouse, MouseButtons.None)
            End If
            RaiseEvent ValueChanged(Me, cv)
        End Set
    End Property

    <DescriptionAttribute("Language"), _
      BrowsableAttribute(True), _
      RefreshProperties(RefreshProperties.All), _
      MergableProperty(True), _
      EditorBrowsable(EditorBrowsableState.Always)> _
      Property Language() As LocalLanguage
        Get
            Return CType(NET_Language, LocalLanguage)
        End Get
        Set(ByVal Value As LocalLanguage)
            ' Lingua is updated as well, which is what the nested DescriptionAttribute reads when
            ' the Properties window asks for text.
            Me.NET_Language = Value
            Lingua = Value
        End Set
    End Property
    <CategoryAttribute("Behavior"), _
    Description("SwitchKeyInput"), _
    Browsable(True), _
    NotifyParentProperty(True)> _
    Property KeyInput() As Boolean
        Get
            Return Me.m_KeyInput
        End Get
        Set(ByVal Value As Boolean)
            Me.m_KeyInput = Value
        End Set
    End Property
    <CategoryAttribute("Behavior"), _
    Description("SwitchKey"), _
    Browsable(True), _
    NotifyParentProperty(True)> _
    Property Key() As VSwitch.Keys
        Get
            Return Me.m_Key
        End Get
        Set(ByVal Value As VSwitch.Keys)
            Me.m_Key = Value
        End Set
    End Property

    ''' <summary>
    ''' Inside VSwitch this nested class takes precedence over the imported one, so every
    ''' Description("...") on the properties above passes a resource key, not display text.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)> Public Class DescriptionAttribute
        Inherits System.ComponentModel.DescriptionAttribute
        Private ProprietaXml As String
        Sub New(ByVal Proprieta As String)
            ProprietaXml = Proprieta
        End Sub
        Public Overrides ReadOnly Property Description() As String
            Get
                Dim assem As Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
                Dim nameSp As String = ""
                ' The resource base name is the executing assembly's name plus a language suffix:
                ' Lingua 1 picks "_it", 2 picks "_zh-CHS", and any other value falls back to
                ' "_en-GB".
                If Lingua = 1 Then
                    nameSp = assem.GetName.Name + ".Knob_it"
                Else
                    If Lingua = 2 Then
                        nameSp = assem.GetName.Name + ".Knob_zh-CHS"
                    Else
                        nameSp = assem.GetName.Name + ".Knob_en-GB"
                    End If
                End If
                ' A new ResourceManager is built on each read of Description, so the text follows
                ' the current Lingua every time the grid asks.
                Dim res As ResourceManager = New ResourceManager(nameSp, assem)
                ' Only the Language property gets an extra line appended in the selected language,
                ' telling that a rebuild is needed before open designers show the change.
                If ProprietaXml = "Language" Then
                    If Lingua = 1 Then
                        Return res.GetString(ProprietaXml) + ControlChars.CrLf + _
                           "N.B.: Affinché le modifiche apportate al controllo vengano visualizzate " + _
                           "in tutte le finestre di progettazione aperte, è necessario ricompilare il progetto."
                    Else
                        If Lingua = 2 Then
                            Return res.GetString(ProprietaXml) + ControlChars.CrLf + _
                                   "注： 您在其中任一必须重建您的项目为对控制的变动出现开放设计师。"
                        Else
                            Return res.GetString(ProprietaXml) + ControlChars.CrLf + _
                                   "Note: You must rebuild your project for the changes to control to show up in any open designers."
                        End If
                    End If
                Else
                    Return res.GetString(ProprietaXml)
                End If
            End Get
        End Property
    End Class
    ''' <summary>
    ''' These values are compared with KeyEventArgs.KeyValue. Some names share a value: BlocMaiusc
    ''' and CapsLock, Enter and Return_, PrintScreen and Snapshot. Alt,
    ''' Control and Shift are modifier flags above &amp;HFFFF, which KeyValue never carries, so they
    ''' never match. Those keys arrive as Alt_, Ctrl and ShiftKey.
    ''' </summary>
    Public Enum Keys
        A = &H41
        Add = &H6B
        Alt = &H40000
        ArrowUp = &H26
        ArrowDown = &H28
        ArrowLeft = &H25
        ArrowRight = &H27
        B = &H42
        Back = &H8
        BrowserBack = &HA6
        BrowserFavorites = &HAB
        BrowserForward = &HA7
        BrowserHome = &HAC
        BrowserRefresh = &HA8
        BrowserSearch = &HAA
        BrowserStop = &HA9
        C = &H43
        Cancel = &H3
        BlocMaiusc = &H14
        CapsLock = &H14
        Ctrl = &H11
        Control = &H20000
        Crsel = &HF7
        D = &H44
        D0 = &H30
        D1 = &H31
        D2 = &H32
        D3 = &H33
        D4 = &H34
        D5 = &H35
        D6 = &H36
        D7 = &H37
        D8 = &H38
        D9 = &H39
        Decimal_ = &H6E
        [Delete] = &H2E
        Divide = &H6F
        E = &H45
        [End_] = &H23
        Enter = &HD
        EraseEof = &HF9
        Escape = &H1B
        Execute = &H2B
        Exsel = &HF8
        F = &H46
        F1 = &H70
        F10 = &H79
        F11 = &H7A
        F12 = &H7B
        F13 = &H7C
        F14 = &H7D
        F15 = &H7E
        F16 = &H7F
        F17 = &H80
        F18 = &H81
        F19 = &H82
        F2 = &H71
        F20 = &H83
        F21 = &H84
        F22 = &H85
        F23 = &H86
        F24 = &H87
        F3 = &H72
        F4 = &H73
        F5 = &H74
        F6 = &H75
        F7 = &H76
        F8 = &H77
        F9 = &H78
        FinalMode = &H18
        G = &H47
        H = &H48
        Help = &H2F
        Home = &H24
        I = &H49
        Insert = &H2D
        J = &H4A
        K = &H4B
        L = &H4C
        LeftCTRL = &HA2
        LeftShiftKey = &HA0
        M = &H4D
        MediaNextTrack = &HB0
        MediaPlayPause = &HB3
        MediaPreviousTrack = &HB1
        MediaStop = &HB2
        [Alt_] = &H12
        Multiply = &H6A
        N = &H4E
        None = 0
        NumLock = &H90
        NumPad0 = &H60
        NumPad1 = &H61
        NumPad2 = &H62
        NumPad3 = &H63
        NumPad4 = &H64
        NumPad5 = &H65
        NumPad6 = &H66
        NumPad7 = &H67
        NumPad8 = &H68
        NumPad9 = &H69
        O = &H4F
        Oem8 = &HDF
        OemBackslash = &HE2
        OemClear = &HFE
        OemCloseBrackets = &HDD
        Oemcomma = &HBC
        OemMinus = &HBD
        OemOpenBrackets = &HDB
        OemPeriod = &HBE
        OemPipe = &HDC
        Oemplus = &HBB
        OemQuestion = &HBF
        OemQuotes = &HDE
        OemSemicolon = &HBA
        Oemtilde = &HC0
        P = &H50
        Pa1 = &HFD
        PageDown = &H22
        PageUp = &H21
        Pause = &H13
        Play = &HFA
        Print = &H2A
        PrintScreen = &H2C
        ProcessKey = &HE5
        Q = &H51
        R = &H52
        RightCTRL = &HA3
        Return_ = &HD
        RughtALT = &HA5
        RightShiftKey = &HA1
        S = &H53
        Scroll = &H91
        Select_ = &H29
        SelectMedia = &HB5
        Separator = &H6C
        Shift = &H10000
        ShiftKey = &H10
        Snapshot = &H2C
        Space = &H20
        Subtract = &H6D
        T = &H54
        Tab = 9
        U = &H55
        V = &H56
        VolumeDown = &HAE
        VolumeMute = &HAD
        VolumeUp = &HAF
        W = &H57
        X = &H58
        Y = &H59
        Z = &H5A
        Zoom = &HFB
    End Enum

    ''' <summary>
    ''' En repeats English's value 0, so both names stand for the same stored byte and the getter
    ''' returns either one.
    ''' </summary>
    Public Enum LocalLanguage As Byte
        English = 0
        Italian = 1
        Chinese = 2
        En = 0
    End Enum

    ''' <summary>
    ''' The ControlEventArgs here carries a device and a mouse button, as the constructor calls in
    ''' this class show.
    ''' </summary>
    Public Delegate Sub VSwitchEventHandler(ByVal sender As Object, ByVal e As ControlEventArgs)

    ''' <summary>
    ''' HSwitch is this switch turned a quarter turn anticlockwise. It sets Orizzontale, and the
    ''' drawing, the region and the click rule then work on the switch standing, Height wide and
    ''' Width high, which Giro turns onto the control: the standing top half is HSwitch's left half.
    ''' These private members hide the control's Width, Height and Region only inside VSwitch.
    ''' </summary>
    Friend Orizzontale As Boolean
    ' A region covers whole pixels, the drawing is placed on pixel centres: one pixel less for it.
    Private Function Giro(ByVal centro As Integer) As Matrix
        ' The matrix maps standing (x, y) to control (y, MyBase.Height - centro - x). With a 90×60
        ' HSwitch and centro 1, standing (0, 0) lands at (0, 59) and standing (59, 0) at (0, 0),
        ' so the standing top edge becomes the control's left edge.
        Return New Matrix(0, -1, 1, 0, 0, MyBase.Height - centro)
    End Function
    Private Shadows ReadOnly Property Width() As Integer
        Get
            ' For a 90×60 HSwitch this returns 60 and Height returns 90, so every formula below
            ' sees a 60-wide, 90-high standing switch.
            Return If(Orizzontale, MyBase.Height, MyBase.Width)
        End Get
    End Property
    Private Shadows ReadOnly Property Height() As Integer
        Get
            Return If(Orizzontale, MyBase.Width, MyBase.Height)
        End Get
    End Property
    Private Shadows WriteOnly Property Region() As Region
        Set(ByVal Value As Region)
            ' Transform changes the passed Region itself, turning the standing shape onto the
            ' control before it is compared or stored.
            If Orizzontale Then Value.Transform(Giro(0))
            Using g As Graphics = CreateGraphics()
                ' A Graphics is needed for Region.Equals; assigning only when the shape differs
                ' means the call made on every paint leaves an identical region alone.
                If IsNothing(MyBase.Region) OrElse Not MyBase.Region.Equals(Value, g) Then MyBase.Region = Value
            End Using
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Nothing at all is drawn while Varie.cl equals -1.
        If Varie.cl <> -1 Then
            ' Giro(1) is applied before any drawing, so vspentaON and vspentaOFF always draw the
            ' standing switch and the transform turns it onto the control.
            If Orizzontale Then e.Graphics.MultiplyTransform(Giro(1))
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            Draw(e.Graphics)
        End If
    End Sub

    ''' <summary>
    ''' Writes the backing fields directly, so neither Invalidate nor ValueChanged is triggered;
    ''' Language and BackColor go through their properties.
    ''' </summary>
    Public Sub LoadDefaults()
        With Me
            .Language = LocalLanguage.English
            .bg = False
            .m_Value = False
            .m_KeyInput = False
            .m_Key = Keys.Enter
            ' Valid only because the constructor set SupportsTransparentBackColor first.
            .BackColor = Color.Transparent
            .m_Border = True
        End With

    End Sub
    ''' <summary>
    ''' The picture is painted first and the region set afterwards; both read Value and Border, so
    ''' they describe the same state.
    ''' </summary>
    Private Sub Draw(ByRef grafics As Graphics)
        If Not Value Then
            vspentaOFF(grafics)
        Else
            vspentaON(grafics)
        End If
        If BackgroundTransparent Then
            SetSwitchRegion()
        Else
            ' Region here is the private setter: for a 90×60 HSwitch the standing 60×90 rectangle
            ' is turned by Giro(0) to cover the control's full 90×60 rectangle.
            Me.Region = New Region(New Rectangle(0, 0, Me.Width, Me.Height))
        End If
    End Sub

    ''' <summary>
    ''' Builds the window region from the rectangle the switch occupies, united with the part of the
    ''' lever that sticks out past the inner rectangle's right edge; which shape is used depends on
    ''' Value and Border.
    ''' </summary>
    Private Sub SetSwitchRegion()
        Dim Box As GraphicsPath = New GraphicsPath()
        Dim BoxRegion As GraphicsPath = New GraphicsPath()
        Dim r As Region
        ' Uses the same measurements as the painting routines. For a 60×90 standing switch: width
        ' = 39, height = 89, innerWidth = 33, innerHeight = 83 and r2 = min(16.5, 41.5) = 16.5.
        Dim width As Single = 2 * Me.Width / 3 - 1
        Dim height As Single = Me.Height - 1
        Dim p As Single = 3
        Dim innerWidth As Single = width - (2 * p)
        Dim innerHeight As Single = height - (2 * p)
        Dim r2 As Single = Math.Min(innerWidth / 2, innerHeight / 2)
        Dim YP As Single
        If Value Then
            If Border Then
                ' With a border the rectangle is widened and heightened by one pixel, so the outer
                ' border lines drawn at x = 39 and y = 89 stay inside it (0..40 by 0..90 in the
                ' example).
                Dim rect As Rectangle = New Rectangle(0, 0, CInt(width + 1), CInt(height + 1))
                Box.AddRectangle(rect)
                r = New Region(Box)
                BoxRegion.StartFigure()
                ' For ON the extra figure runs from (52.5, 19.5) up the arc to (36, 3), down the
                ' inner right edge to mid-height (36, 45) and back to (52.5, 19.5), covering the
                ' raised lever tip and its slanted side in the 60×90 example.
                BoxRegion.AddArc(p - r2 + innerWidth, p, 2 * r2, 2 * r2, 0, -90)
                YP = Me.Height / 2
                BoxRegion.AddLine(p + innerWidth, p, p + innerWidth, YP)
                BoxRegion.AddLine(p + innerWidth, YP, p + innerWidth + r2, p + r2)
                BoxRegion.CloseFigure()
                r.Union(BoxRegion)
                Me.Region = r
            Else
                ' Without a border only the inner area (3, 3, 33, 83) is kept, so the frame
                ' painted between the outer and inner rectangles is clipped away.
                Dim rect As Rectangle = New Rectangle(p, p, CInt(innerWidth), CInt(innerHeight))
                Box.AddRectangle(rect)
                r = New Region(Box)
                BoxRegion.StartFigure()
                BoxRegion.AddArc(p - r2 + innerWidth, p, 2 * r2, 2 * r2, 0, -90)
                YP = Me.Height / 2
                BoxRegion.AddLine(p + innerWidth, p, p + innerWidth, YP)
                BoxRegion.AddLine(p + innerWidth, YP, p + innerWidth + r2, p + r2)
                BoxRegion.CloseFigure()
                r.Union(BoxRegion)
                Me.Region = r
            End If

        Else
            If Border Then
                Dim rect As Rectangle = New Rectangle(0, 0, CInt(width + 1), CInt(height + 1))
                Box.AddRectangle(rect)
                r = New Region(Box)
                BoxRegion.StartFigure()
                ' For OFF the lever sticks out at the bottom: the arc's centre is (36, 70.5) in
                ' the 60×90 example, and the figure reaches from mid-height down to y = 87 on the
                ' inner right edge.
                BoxRegion.AddArc(width - r2 - p, Me.Height - p - 2 * r2, 2 * r2, 2 * r2, 90, -90)
                BoxRegion.AddCurve(New PointF() {New PointF(p + innerWidth, Me.Height / 2), _
                                New PointF(p + r2 + innerWidth, Me.Height - p - r2)})
                YP = Me.Height / 2
                BoxRegion.AddLine(width - p, YP, width - p, Me.Height - p)
                BoxRegion.CloseFigure()
                r.Union(BoxRegion)
                Me.Region = r
            Else
                ' This inner width is width - 2p + 1, one pixel wider than the ON branch's
                ' innerWidth, so it is 34 instead of 33 in the example.
                Dim rect As Rectangle = New Rectangle(p, p, CInt(width - (2 * p) + 1), CInt(height - (2 * p)))
                Box.AddRectangle(rect)
                r = New Region(Box)
                BoxRegion.StartFigure()
                BoxRegion.AddArc(width - r2 - p, Me.Height - p - 2 * r2, 2 * r2, 2 * r2, 90, -90)
                BoxRegion.AddCurve(New PointF() {New PointF(p + innerWidth, Me.Height / 2), _
                                New PointF(p + r2 + innerWidth, Me.Height - p - r2)})
                YP = Me.Height / 2
                BoxRegion.AddLine(width - p, YP, width - p, Me.Height - p)
                BoxRegion.CloseFigure()
                r.Union(BoxRegion)
                Me.Region = r
            End If
        End If

        ' Region(GraphicsPath) and Union copy the geometry, so both paths can be disposed once the
        ' region has been assigned.
        Box.Dispose()
        BoxRegion.Dispose()
    End Sub



    ''' <summary>
    ''' Paints the ON picture inside the left two-thirds of the standing switch: a frame, the flat
    ''' inner area in FlatPartShadowColor, the lever tip at the top, the shaded slope down to
    ''' mid-height, a light side triangle, and the two labels.
    ''' </summary>
    Private Sub vspentaON(ByVal g As Graphics)
        ' Any failure jumps to Err1 at the end, so the rest of the picture is left undrawn and the
        ' sub returns normally.
        On Error GoTo Err1
        Dim heigth As Single
        Dim p As Single   ' border
        Dim width As Single
        ' Width and Height here are the private shadowed ones, so for HSwitch they are the
        ' standing sizes; only two-thirds of the width is used for the body, and the remaining
        ' third is space for the lever's overhang.
        width = 2 * Me.Width / 3 - 1
        heigth = Me.Height - 1
        p = 3
        Dim innerWidth As Single = width - (2 * p)
        Dim innerHeight As Single = heigth - (2 * p)

        ' Abilita lo smooth della grafica
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim PenColorBorder As Color = SwitchColorProperties.BorderColor
        Dim Pen As Pen = New Pen(PenColorBorder)
        Dim Brush1 As SolidBrush 'light
        Dim Brush2 As SolidBrush 'shadow
        ' The body rectangle is painted before the inner rectangle and the paths, so each later
        ' shape covers part of it.
        Dim r As Rectangle = New Rectangle(0, 0, CInt(width), CInt(heigth))
        Dim BrushBackColor As SolidBrush = New SolidBrush(SwitchColorProperties.BorderFillColor)
        g.FillRectangle(BrushBackColor, r)
        BrushBackColor.Dispose()
        ' aree interna 
        Dim ri As Rectangle = New Rectangle(p, p, CInt(innerWidth), CInt(innerHeight))
        Dim Brush3 As SolidBrush = New SolidBrush(SwitchColorProperties.FlatPartShadowColor)
        g.FillRectangle(Brush3, ri)
        Brush3.Dispose()
        If Border Then
            g.DrawRectangle(Pen, r)
            g.DrawRectangle(Pen, ri)
        End If

        Brush1 = New SolidBrush(SwitchColorProperties.LightColor)
        ' contorno chiave

        Dim ChiavePath As GraphicsPath

        ChiavePath = New GraphicsPath()
        ChiavePath.StartFigure()

        ' In the 60×90 example the tip path runs (36, 3) to (3, 3), arcs about (3, 19.5) to (19.5,
        ' 19.5), runs right to (52.5, 19.5) and arcs about (36, 19.5) back to (36, 3), which
        ' shifts the top edge right by r3.
        ChiavePath.AddLine(p + innerWidth, p, p, p)
        Dim r3 As Single = Math.Min(innerWidth / 2, innerHeight / 2)
        ChiavePath.AddArc(p - r3, p, 2 * r3, 2 * r3, 270, 90)
        Dim StartHeight As Single = r3 + p
        ChiavePath.AddLine(p + r3, StartHeight, p + r3 + innerWidth, StartHeight)
        ChiavePath.AddArc(p - r3 + innerWidth, p, 2 * r3, 2 * r3, 0, -90)
        ChiavePath.CloseFigure()
        g.FillPath(Brush1, ChiavePath)
        g.DrawPath(Pen, ChiavePath)
        Brush1.Dispose()
        ChiavePath.Dispose()


        Dim areaAscuraPath As GraphicsPath
        areaAscuraPath = New GraphicsPath()
        areaAscuraPath.StartFigure()
        StartHeight = r3 + p
        ' The shadow band is a slanted four-sided shape from the tip's bottom edge at y = r3 + p
        ' down to the mid-height line, 19.5 to 45 in the example.
        areaAscuraPath.AddLine(p + r3, StartHeight, p + r3 + innerWidth, StartHeight)

        ' AddCurve through only two points gives a straight segment, so these curves are the
        ' slanted sides from (19.5, 19.5) to (3, 45) and from (36, 45) to (52.5, 19.5).
        areaAscuraPath.AddCurve(New PointF() {New PointF(p + r3, p + r3), _
                        New PointF(p, Me.Height / 2)})
        StartHeight = Me.Height / 2
        areaAscuraPath.AddLine(p, StartHeight, p + innerWidth, StartHeight)
        areaAscuraPath.AddCurve(New PointF() {New PointF(p + innerWidth, Me.Height / 2), _
                        New PointF(p + r3 + innerWidth, p + r3)})

        areaAscuraPath.CloseFigure()
        Brush2 = New SolidBrush(SwitchColorProperties.ShadowDarkColor)
        g.FillPath(Brush2, areaAscuraPath)
        g.DrawPath(Pen, areaAscuraPath)
        Brush2.Dispose()
        areaAscuraPath.Dispose()


        Dim areaBiancaPath As GraphicsPath
        areaBiancaPath = New GraphicsPath()
        areaBiancaPath.StartFigure()

        ' The light area is the triangle-like part left of the slope: arc from (3, 3) to (19.5,
        ' 19.5), slope to (3, 45) and back up the left inner edge.
        areaBiancaPath.AddArc(p - r3, p, 2 * r3, 2 * r3, 270, 90)
        areaBiancaPath.AddCurve(New PointF() {New PointF(p + r3, p + r3), _
                        New PointF(p, Me.Height / 2)})
        StartHeight = Me.Height / 2
        areaBiancaPath.AddLine(p, StartHeight, p, p)
        areaBiancaPath.CloseFigure()
        Brush1 = New SolidBrush(SwitchColorProperties.LightColor)
        g.FillPath(Brush1, areaBiancaPath)
        g.DrawPath(Pen, areaBiancaPath)
        Brush1.Dispose()
        Pen.Dispose()

        areaBiancaPath.Dispose()

        ' TESTO PARTE 1 ON e OFF
        Dim f As SizeF = g.MeasureString(Trim(TextProperties.ONString), TextProperties.TextFont)
        ' For a one-character label the first character's size is used, so a single letter is
        ' centred on its own glyph width.
        Dim f3 As SizeF = g.MeasureString(Trim(Mid(TextProperties.ONString, 1, 1)), TextProperties.TextFont)
        Dim x, y As Single
        Dim gs As GraphicsState = g.Save()
        ' The ON label centre sits in the flat lower part: (p + innerWidth / 2, 3 × Height / 4),
        ' which is (19.5, 67.5) in the 60×90 example.
        g.TranslateTransform(p + innerWidth / 2, 3 * (Me.Height) / 4)
        ' Turned on its side (HSwitch), each label is turned back about its centre to stand upright.
        If Orizzontale Then g.RotateTransform(90)
        Dim Text1 As SolidBrush = New SolidBrush(TextProperties.ONStringColor)
        ' Offsets are relative to the translated origin: one character uses its size divided by
        ' 2.2 and 2.1, a little less than half; two or more characters use exactly half the
        ' measured width and height.
        If Len(Trim(TextProperties.ONString)) = 1 Then
            x = CSng((-f3.Width / 2.2))
            y = CSng((-f3.Height / 2.1))
        ElseIf Len(Trim(TextProperties.ONString)) = 2 Then
            x = -f.Width / 2
            y = -f.Height / 2
        Else
            x = -f.Width / 2
            y = -f.Height / 2
        End If
        g.DrawString(Trim(TextProperties.ONString), TextProperties.TextFont, Text1, x, y)
        Text1.Dispose()


        ' TESTO PARTE 2 ON e OFF
        g.Restore(gs)
        ' This is measured after the restore, so the translation and rotation below start from
        ' the control's own frame rather than stacking on the first label's offset.
        f = g.MeasureString(Trim(TextProperties.OFFString), TextProperties.TextFont)
        Dim f2 As SizeF = g.MeasureString(Trim(Mid(TextProperties.OFFString, 1, 1)), TextProperties.TextFont)
        Dim T1 As Single
        ' T1 is the slope angle in degrees. For 60×90: atan(16.5 / (41.5 - 16.5)) ≈ 33.4°, so no
        ' tilt is applied; for 60×120: atan(16.5 / 40) ≈ 22.4°, and the label turns by half of
        ' that, 11.2°.
        T1 = CSng(Math.Atan((r3) / ((innerHeight / 2) - r3)) * (180 / Math.PI))
        ' The rotation comes after the translation, so the label turns about its own origin
        ' rather than the control's corner. In the 90×60 example it lands at about (43.3, 28.3).

        '  traslazione centro
        g.TranslateTransform(CSng((Me.Width / 3) + innerWidth / 4), CSng((r3 + ((Me.Height / 2) - r3) / 2)))
        ' Only slopes under 30° tilt the OFF label to follow the lever's face.
        If T1 < 30 Then g.RotateTransform(CSng(0.5 * T1))
        If Orizzontale Then g.RotateTransform(90)
        ' centro testo in alto a se stesso
        x = CSng(-f.Width / 2.1)
        y = CSng(-f.Height / 2.1)
        Dim Text2 As SolidBrush = New SolidBrush(TextProperties.OFFStringColor)
        g.DrawString(Trim(TextProperties.OFFString), TextProperties.TextFont, Text2, x, y)
        Text2.Dispose()
        Exit Sub
' Reached only through On Error GoTo; ending here leaves whatever transform and drawing were in
' effect at the failure.
Err1:
    End Sub
    ''' <summary>
    ''' Paints the OFF picture: the same frame and flat area (in FlatPartLightColor), with the lever
    ''' tip at the bottom, a light slope up to mid-height, a light side part, the OFF label upright
    ''' in the upper half and the ON label on the slope.
    ''' </summary>
    Private Sub vspentaOFF(ByVal g As Graphics)
        On Error GoTo Err1
        Dim height As Single
        Dim p As Single   ' border
        Dim width As Single
        width = 2 * Me.Width / 3 - 1
        height = Me.Height - 1
        p = 3
        Dim innerWidth As Single = width - (2 * p)
        Dim innerHeight As Single = height - (2 * p)
        ' Abilita lo smooth della grafica
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim Pen As Pen = New Pen(SwitchColorProperties.BorderColor)
        Dim Brush1 As SolidBrush 'light
        Dim Brush2 As SolidBrush 'shadow
        ' The frame rectangle matches vspentaON, so switching state doesn't change the body's
        ' size.
        Dim r As Rectangle = New Rectangle(0, 0, CInt(width), CInt(height))
        Dim BrushBackColor As SolidBrush = New SolidBrush(SwitchColorProperties.BorderFillColor)
        g.FillRectangle(BrushBackColor, r)
        BrushBackColor.Dispose()
        ' aree interna 
        Dim ri As Rectangle = New Rectangle(p, p, CInt(width - 2 * p), CInt(height - 2 * p))
        Dim Brush3 As SolidBrush = New SolidBrush(SwitchColorProperties.FlatPartLightColor)
        g.FillRectangle(Brush3, ri)
        Brush3.Dispose()
        If Border Then
            g.DrawRectangle(Pen, r)
            g.DrawRectangle(Pen, ri)
        End If

        ' chiave grafica
        ' contorno chiave
        Brush1 = New SolidBrush(SwitchColorProperties.ShadowLightColor)

        Dim ChiaveOFFPath As GraphicsPath

        ChiaveOFFPath = New GraphicsPath()
        ChiaveOFFPath.StartFigure()
        ' In the 60×90 example the tip spans from y = 70.5 to y = 87; the top edge of the tip is
        ' at Height - r3 - p and the arcs are centred at (3, 70.5) and (36, 70.5).
        Dim r3 As Single = Math.Min(innerWidth / 2, innerHeight / 2)
        Dim StartHeight As Single = Me.Height - r3 - p
        ChiaveOFFPath.AddLine(p + r3 + innerWidth, StartHeight, p + r3, StartHeight)
        ChiaveOFFPath.AddArc(p - r3, Me.Height - p - 2 * r3, 2 * r3, 2 * r3, 0, 90)
        StartHeight = Me.Height - p
        ChiaveOFFPath.AddLine(p, StartHeight, p + innerWidth, StartHeight)
        ChiaveOFFPath.AddArc(width - r3 - p, Me.Height - p - 2 * r3, 2 * r3, 2 * r3, 90, -90)
        ChiaveOFFPath.CloseFigure()
        g.FillPath(Brush1, ChiaveOFFPath)
        g.DrawPath(Pen, ChiaveOFFPath)
        Brush1.Dispose()
        ChiaveOFFPath.Dispose()

        Dim areaBiancaPath As GraphicsPath
        areaBiancaPath = New GraphicsPath()
        areaBiancaPath.StartFigure()
        StartHeight = Me.Height - r3 - p
        ' The slope band goes from the tip's top edge at y = 70.5 up to the mid-height line y =
        ' 45, mirroring the ON shadow band in the lower half.
        areaBiancaPath.AddLine(p + r3, StartHeight, p + r3 + innerWidth, StartHeight)
        areaBiancaPath.AddCurve(New PointF() {New PointF(p + r3, Me.Height - r3 - p), _
                        New PointF(p, Me.Height / 2)})
        StartHeight = Me.Height / 2
        areaBiancaPath.AddLine(p, StartHeight, p + innerWidth, StartHeight)
        areaBiancaPath.AddCurve(New PointF() {New PointF(p + innerWidth, Me.Height / 2), _
                        New PointF(p + r3 + innerWidth, Me.Height - p - r3)})
        areaBiancaPath.CloseFigure()
        Brush2 = New SolidBrush(SwitchColorProperties.LightColor)
        g.FillPath(Brush2, areaBiancaPath)
        g.DrawPath(Pen, areaBiancaPath)
        Brush2.Dispose()
        areaBiancaPath.Dispose()

        Dim areaLucePath As GraphicsPath
        areaLucePath = New GraphicsPath()
        areaLucePath.StartFigure()
        ' The light side piece is bounded by the lower-left arc, the left inner edge from
        ' mid-height down, and the straight slope from (3, 45) to (19.5, 70.5).
        areaLucePath.AddArc(p - r3, Me.Height - p - 2 * r3, 2 * r3, 2 * r3, 0, 90)
        StartHeight = Me.Height / 2
        areaLucePath.AddLine(p, StartHeight, p, Me.Height - p)
        areaLucePath.AddCurve(New PointF() {New PointF(p, StartHeight), _
                        New PointF(p + r3, Me.Height - r3 - p)})
        areaLucePath.CloseFigure()
        Brush1 = New SolidBrush(SwitchColorProperties.LightColor)
        g.FillPath(Brush1, areaLucePath)
        g.DrawPath(Pen, areaLucePath)
        Brush1.Dispose()
        areaLucePath.Dispose()
        Pen.Dispose()

        ' TESTO PARTE 1 ON e OFF
        Dim f As SizeF = g.MeasureString(Trim(TextProperties.OFFString), TextProperties.TextFont)
        ' f2 is the first character's size; the horizontal offsets below are multiples of it, not
        ' of the whole string.
        Dim f2 As SizeF = g.MeasureString(Trim(Mid(TextProperties.OFFString, 1, 1)), TextProperties.TextFont)
        Dim x, y As Single
        ' All cases put the label's vertical centre at Height / 4 (22.5 in the example);
        ' horizontally one character is centred on Width / 3, and longer labels move left by
        ' f2.Width / 1.21 or 1.151 × f2.Width.
        If Len(Trim(TextProperties.OFFString)) = 1 Then
            x = CSng(Me.Width / 3 - (f2.Width / 2))
            y = CSng((Me.Height / 4) - (f.Height / 2))
        ElseIf Len(Trim(TextProperties.OFFString)) = 2 Then
            x = CSng(Me.Width / 3 - (f2.Width / 1.21))
            y = CSng((Me.Height / 4) - (f.Height / 2))
        Else
            x = CSng((Me.Width / 3 - 1.151 * f2.Width))
            y = CSng((Me.Height / 4) - (f.Height / 2))
        End If
        Dim Text1 As SolidBrush = New SolidBrush(TextProperties.OFFStringColor)
        Dim gs As GraphicsState = g.Save()
        ' For HSwitch the label is turned 90° about its own centre so it reads upright on the
        ' control, then drawn centred on that new origin.
        If Orizzontale Then
            g.TranslateTransform(x + f.Width / 2, y + f.Height / 2) : g.RotateTransform(90)
            x = -f.Width / 2 : y = -f.Height / 2
        End If
        g.DrawString(Trim(TextProperties.OFFString), TextProperties.TextFont, Text1, x, y)
        ' Restoring here removes the label's rotation before the ON label sets its own transform.
        g.Restore(gs)
        Text1.Dispose()

        ' TESTO PARTE 2 ON e OFF


        f = g.MeasureString(Trim(TextProperties.ONString), TextProperties.TextFont)
        f2 = g.MeasureString(Trim(Mid(TextProperties.ONString, 1, 1)), TextProperties.TextFont)
        Dim T1 As Single ' angolo di rotazione chiave 
        ' The OFF slope height also subtracts p. For 60×90: atan(16.5 / 25.5) ≈ 32.9°, so there is
        ' no tilt; for 60×120: atan(16.5 / 40.5) ≈ 22.2°, giving a -16.7° tilt.
        T1 = CSng(Math.Atan(r3 / (Me.Height / 2 - r3 - p)) * (180 / Math.PI))
        If T1 < 30 Then
            ' The ON label centre is on the slope: (p + r3 + innerWidth / 4, Height / 2 + (Height
            ' / 2 - r3 - p) / 2), which is (27.75, 57.75) in the example.
            g.TranslateTransform(p + r3 + innerWidth / 4, CSng((Me.Height / 2 + (((Me.Height / 2) - r3 - p) / 2))))
            g.RotateTransform(CSng(-0.75 * T1))
        Else
            g.TranslateTransform(p + r3 + innerWidth / 4, CSng((Me.Height / 2 + (((Me.Height / 2) - r3 - p) / 2))))
        End If
        If Orizzontale Then g.RotateTransform(90)
        ' centro testo in alto a se stesso

        Dim Text2 As SolidBrush = New SolidBrush(TextProperties.ONStringColor)
        ' Every branch gives the same result: half the whole label's width and half the first
        ' character's height.
        If Len(Trim(TextProperties.ONString)) = 1 Then
            x = CSng((-f.Width / 2))
            y = CSng((-f2.Height / 2))
        ElseIf Len(Trim(TextProperties.ONString)) = 2 Then
            x = -f.Width / 2
            y = -f2.Height / 2
        Else
            x = -f.Width / 2
            y = -f2.Height / 2
        End If
        g.DrawString(Trim(TextProperties.ONString), TextProperties.TextFont, Text2, x, y)
        Text2.Dispose()
        Exit Sub
' Reached only through On Error GoTo; the remaining drawing for this paint is skipped.
Err1:
    End Sub
    ''' <summary>
    ''' Clicks on the upper standing half (the left half for HSwitch) turn the switch off, clicks on
    ''' the lower half turn it on; a click on the half that already matches the state changes
    ''' nothing and raises no event.
    ''' </summary>
    Private Overloads Sub VSwitch_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Dim CClick As Boolean = Value
        ' The halves are split at the standing Height / 2, with the midline itself counting as the
        ' upper half: for Height 90, y = 45 with Value True sets False, and y = 46 with Value
        ' False sets True.
        If If(Orizzontale, e.X, e.Y) <= Me.Height / 2 And Value = True Then
            ' cv has to be set before assigning Value, because the setter raises ValueChanged with
            ' cv.
            cv = New ControlEventArgs(ControlEventArgs.Device.Mouse, e.Button)
            Me.Value = False
        Else : If If(Orizzontale, e.X, e.Y) > Me.Height / 2 And Value = False Then
                cv = New ControlEventArgs(ControlEventArgs.Device.Mouse, e.Button)
                Me.Value = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Toggles Value when the pressed key matches Key and KeyInput is on, raising ValueChanged with
    ''' keyboard arguments.
    ''' </summary>
    Private Sub VSwitch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' KeyValue is compared with the enum's numeric value, so modifier-only members like Shift
        ' never match; And evaluates both sides, but neither has side effects.
        If e.KeyValue = Key And KeyInput Then
            cv = New ControlEventArgs(ControlEventArgs.Device.Keyboard, MouseButtons.None)
            Me.Value = Not (Me.Value)
        End If

    End Sub
   
End Class
End Namespace
