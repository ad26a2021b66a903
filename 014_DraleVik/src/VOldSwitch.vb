' Draws a vertical lever switch and toggles it from the mouse or from a chosen key. When Value is
' True the lever points up, and when it is False the lever points down. Property setters store a
' backing field and invalidate the control. OnPaint calls DoPaint, which fills the hub and lever
' with DrawSwitchOn or DrawSwitchOff, then through ClipBackground sets the control's Region to
' that outline so only the switch shape is shown and receives clicks. The mouse and key handlers
' store a ControlEventArgs in the shared Args field before assigning Value, and the Value setter
' raises ValueChanged with it. The nested DescriptionAttribute reads Varie.Lingua, set by
' Language, to pick localized designer text.
Imports System.Resources
Imports System.Reflection
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace DraleVik
''' <summary>
''' The toolbox icon, the design-time designer and the license provider are all bound here at class
''' level.
''' </summary>
<ToolboxBitmap(GetType(System.Drawing.Bitmap), "VOldSwitch.bmp")> _
<DesignerAttribute(GetType(VOldSwitchControlDesigner)), LicenseProvider(GetType(LicWindowsFileLicenseProvider))> _
<DefaultProperty("BackgroundTransparent"), DefaultEvent("ValueChanged"), ToolboxItem(True)> _
Public Class VOldSwitch

    Private lic As License
    ''' <summary>
    ''' Raised from the Value setter on every assignment, including assigning the value it already
    ''' has.
    ''' </summary>
    Public Event ValueChanged As VOldSwitchEventHandler

    ''' <summary>
    ''' Holds the arguments for the next ValueChanged. Mouse and key handlers overwrite it just
    ''' before setting Value. A programmatic assignment reuses whatever was stored last, or a fresh
    ''' (0, 0) instance if nothing was stored yet.
    ''' </summary>
    Private Args As ControlEventArgs

    Public Sub New()

        ' Writes the shared Varie.NomeControllo before any other step in construction.
        Varie.NomeControllo = "VOldSwitch"

        ' From here on, any runtime error, including one from license validation, is ignored and
        ' execution resumes at the next statement. A failed Validate therefore leaves lic as
        ' Nothing and construction continues.
        On Error Resume Next

        lic = System.ComponentModel.LicenseManager.Validate(GetType(VOldSwitch), Me)

        ' These styles must be set before LoadDefaults, because assigning Color.Transparent to
        ' BackColor is rejected unless SupportsTransparentBackColor is on. UserPaint with
        ' DoubleBuffer and AllPaintingInWmPaint routes all drawing through OnPaint into a buffer.
        ' ResizeRedraw repaints the whole control after each resize.
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserMouse, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)


        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.LoadDefaults()

    End Sub

    Private _BackgroundTransparent As Boolean
    <Category("Appearance"), _
        BrowsableAttribute(True), _
        DefaultValue(True), _
        DraleVik.VOldSwitch.DescriptionAttribute("BackgroundTransparent")> _
    Public Property BackgroundTransparent() As Boolean
        Get
            Return _BackgroundTransparent
        End Get

        Set(ByVal Value As Boolean)
            ' The next paint either clips the control to the switch outline or restores a full
            ' rectangular Region, depending on this flag.
            _BackgroundTransparent = Value
            Me.Invalidate()
        End Set
    End Property

    <Category("Behavior "), _
        BrowsableAttribute(True), _
        DraleVik.VOldSwitch.DescriptionAttribute("SwitchValue")> _
    Public Property Value() As Boolean
        Get
            Return _Value
        End Get

        Set(ByVal Value As Boolean)
            _Value = Value
            ' The region of the old position would clip the repaint (Mono keeps it as the paint clip).
            Me.Region = Nothing
            Me.Invalidate()

            ' Args is filled in lazily so ValueChanged never receives Nothing when Value is set
            ' from code.
            If IsNothing(Args) = True Then
                Args = New ControlEventArgs(0, 0)
            End If

            RaiseEvent ValueChanged(Me, Args)
        End Set
    End Property
    Private _Value As Boolean


    <BrowsableAttribute(True), _
        RefreshProperties(RefreshProperties.All), _
        EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always), _
        MergableProperty(True), _
        DraleVik.VOldSwitch.DescriptionAttribute("Language")> _
    Public Property Language() As VOldSwitch.LocalLanguage
        Get
            Return _Lingua
        End Get

        Set(ByVal Value As VOldSwitch.LocalLanguage)
            ' The value is also copied into the shared Varie.Lingua, since DescriptionAttribute
            ' has no reference to this instance and reads the language from there.
            _Lingua = Value
            Varie.Lingua = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored as Byte, which matches the underlying type of LocalLanguage.
    ''' </summary>
    Private _Lingua As Byte

    <Category("Behavior"), _
        BrowsableAttribute(True), _
        NotifyParentProperty(True), _
        DraleVik.VOldSwitch.DescriptionAttribute("SwitchKeyInput")> _
    Public Property KeyInput() As Boolean
        Get
            Return _PressioneTastiera
        End Get

        Set(ByVal Value As Boolean)
            ' This only gates mvOldSwitch_KeyDown; it triggers no repaint.
            _PressioneTastiera = Value
        End Set
    End Property
    Private _PressioneTastiera As Boolean

    <Category("Behavior"), _
        BrowsableAttribute(True), _
        NotifyParentProperty(True), _
        DraleVik.VOldSwitch.DescriptionAttribute("SwitchKey")> _
    Public Property Key() As VOldSwitch.Keys
        Get
            Return _Tasto
        End Get

        Set(ByVal Value As VOldSwitch.Keys)
            ' Compared by number against KeyEventArgs.KeyCode in the KeyDown handler.
            _Tasto = Value
        End Set
    End Property
    Private _Tasto As VOldSwitch.Keys

    <Category("Appearance"), _
        BrowsableAttribute(True), _
        EditorAttribute(GetType(HOldSwitchColorEditor), GetType(System.Drawing.Design.UITypeEditor)), _
        DraleVik.VOldSwitch.DescriptionAttribute("OldSwitchLightColor")> _
    Public Property LightColor() As System.Drawing.Color
        Get
            Return _LightColor
        End Get

        Set(ByVal Value As System.Drawing.Color)
            _LightColor = Value
            Me.Invalidate()
        End Set
    End Property
    Private _LightColor As Color

    <Category("Appearance"), _
        BrowsableAttribute(True), _
        EditorAttribute(GetType(HOldSwitchColorEditor), GetType(System.Drawing.Design.UITypeEditor)), _
        DraleVik.VOldSwitch.DescriptionAttribute("OldSwitchDarkColor")> _
    Public Property DarkColor() As System.Drawing.Color
        Get
            Return _DarkColor
        End Get

        Set(ByVal Value As System.Drawing.Color)
            _DarkColor = Value
            Me.Invalidate()
        End Set
    End Property
    Private _DarkColor As Color

    <Category("Appearance"), _
        BrowsableAttribute(True), _
        EditorAttribute(GetType(HOldSwitchColorEditor), GetType(System.Drawing.Design.UITypeEditor)), _
        DraleVik.VOldSwitch.DescriptionAttribute("OldSwitchBaseColor")> _
    Public Property BaseColor() As System.Drawing.Color
        Get
            Return _BaseColor
        End Get

        Set(ByVal Value As System.Drawing.Color)
            _BaseColor = Value
            Me.Invalidate()
        End Set
    End Property
    Private _BaseColor As Color

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' A Varie.cl of -1 suppresses all drawing, including the Region update.
        If Varie.cl <> -1 Then

            ' Anti-aliasing smooths the curved edges of the hub and lever before DoPaint fills
            ' them.
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            DoPaint(e.Graphics)

        End If

    End Sub


    ''' <summary>
    ''' Language goes through its property so that Varie.Lingua is updated too. The other settings
    ''' are written straight to their fields, so no Invalidate or ValueChanged is triggered during
    ''' construction.
    ''' </summary>
    Public Sub LoadDefaults()
        With Me
            .Language = LocalLanguage.English

            ._BackgroundTransparent = True
            ._Value = False
            ._PressioneTastiera = False
            ._Tasto = Keys.Enter

            .BackColor = Color.Transparent

            ._LightColor = Color.White
            ._DarkColor = Color.Black
            ._BaseColor = Color.Gray

        End With

    End Sub

    ''' <summary>
    ''' Drawing comes first and the Region update second. The fill and the clip outline use
    ''' identical geometry, so the visible area matches what was painted.
    ''' </summary>
    Private Sub DoPaint(ByRef gr As Graphics)
        If Value = False Then
            DrawSwitchOff(gr)
        Else
            DrawSwitchOn(gr)
        End If

        If BackgroundTransparent = True Then
            ClipBackground(gr)
        Else
            Dim full As New Region(New Rectangle(0, 0, Me.Width, Me.Height))
            ' The Region is replaced only when it differs from the full rectangle, so an equal
            ' region is not reassigned on every paint.
            If IsNothing(Me.Region) OrElse Not Me.Region.Equals(full, gr) Then Me.Region = full
        End If
    End Sub

    ''' <summary>
    ''' The switch outline is rebuilt as a Region: the round hub plus the lever for the current
    ''' state. For example, with Height 100 (so Width 20 after Resize), cx is 10, cy is 50 and r is
    ''' about 6.67, giving a hub circle about 13.3 across centred at (10, 50).
    ''' </summary>
    Private Sub ClipBackground(ByVal gr As Graphics)
        Dim cx As Single = CSng(Me.Width / 2)
        Dim cy As Single = CSng(Me.Height / 2)
        Dim r As Single = CSng(Me.Width / 3)
        Dim regCircle As Region

        If Value = True Then

            Dim CircularPath As New Drawing2D.GraphicsPath
            CircularPath.AddEllipse(cx - r, cy - r, 2 * r, 2 * r)
            regCircle = New Region(CircularPath)
            CircularPath.Dispose()

            Dim FondoCurvoPath As New Drawing2D.GraphicsPath

            FondoCurvoPath.StartFigure()
            ' The lever starts as half of a small circle of diameter r around the centre. It runs
            ' through curves toward the side edges and ends in the upper half of a Width-by-Width
            ' square at the top of the control. The Region then takes in the upper rounded end.
            FondoCurvoPath.AddArc(New RectangleF(cx - r / 2, cy - r / 2, r, r), 0, 180)
            FondoCurvoPath.AddCurve(New Point() {New Point(CInt(cx - r / 2), CInt(cy)), _
                                                New Point(0, CInt(Width / 2))})
            FondoCurvoPath.AddArc(New Rectangle(0, 0, Width, Width), 0, -180)
            FondoCurvoPath.AddCurve(New Point() {New Point(Width, CInt(Width / 2)), _
                                                New Point(CInt(cx + r / 2), CInt(cy))})
            FondoCurvoPath.CloseFigure()

            ' Combining the hub circle and the lever into one region lets both shapes stay visible
            ' and clickable through a single Region.
            regCircle.Union(FondoCurvoPath)
            If IsNothing(Me.Region) OrElse Not Me.Region.Equals(regCircle, gr) Then Me.Region = regCircle

            FondoCurvoPath.Dispose()

        Else
            Dim CircularPath As New Drawing2D.GraphicsPath
            CircularPath.AddEllipse(cx - r, cy - r, 2 * r, 2 * r)
            regCircle = New Region(CircularPath)
            CircularPath.Dispose()

            Dim FondoCurvoPath As New Drawing2D.GraphicsPath

            FondoCurvoPath.StartFigure()
            ' This mirrors the True branch: the arcs sweep the other way, and the rounded end uses
            ' the square at the bottom, from Height - Width to Height.
            FondoCurvoPath.AddArc(New RectangleF(cx - r / 2, cy - r / 2, r, r), 0, -180)
            FondoCurvoPath.AddCurve(New Point() {New Point(CInt(cx + r / 2), CInt(cy)), _
                                                New Point(Width, CInt(Height - Width / 2))})
            FondoCurvoPath.AddArc(New Rectangle(0, (Height - Width), Width, Width), 0, 180)
            FondoCurvoPath.AddCurve(New Point() {New Point(0, CInt(Height - Width / 2)), _
                                                New Point(CInt(cx - r / 2), CInt(cy))})
            FondoCurvoPath.CloseFigure()

            regCircle.Union(FondoCurvoPath)
            If IsNothing(Me.Region) OrElse Not Me.Region.Equals(regCircle, gr) Then Me.Region = regCircle

            FondoCurvoPath.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Paints the On state: a shaded hub, then the lever pointing to the top, using the same
    ''' geometry as ClipBackground.
    ''' </summary>
    Private Sub DrawSwitchOn(ByVal gr As Graphics)

        ' Any exception jumps to ExitDraw and ends the drawing without reporting it. This happens,
        ' for example, when a zero Width gives LinearGradientBrush an empty rectangle.
        On Error GoTo ExitDraw

        Dim cx As Single = CSng(Me.Width / 2)
        Dim cy As Single = CSng(Me.Height / 2)
        Dim r As Single = CSng(Me.Width / 3)

        Dim BasePath As New Drawing2D.GraphicsPath
        BasePath.AddEllipse(cx - r, cy - r, 2 * r, 2 * r)
        Dim BasePathG As New Drawing2D.PathGradientBrush(BasePath)
        ' The gradient centre is moved up and left by r/2.5 from the hub centre, shading toward
        ' BaseColor at the rim.
        BasePathG.CenterPoint = New PointF(CSng(cx - r / 2.5), CSng(cy - r / 2.5))
        BasePathG.SurroundColors = New Color() {Me.BaseColor}
        gr.FillPath(BasePathG, BasePath)
        BasePathG.Dispose()
        BasePath.Dispose()

        Dim FondoBasePath As New Drawing2D.GraphicsPath
        FondoBasePath.StartFigure()
        FondoBasePath.AddArc(New RectangleF(cx - r / 2, cy - r / 2, r, r), 0, 180)
        FondoBasePath.AddCurve(New Point() {New Point(CInt(cx - r / 2), CInt(cy)), _
                                            New Point(0, CInt(Width / 2))})
        FondoBasePath.AddArc(New Rectangle(0, 0, Width, Width), 0, -180)
        FondoBasePath.AddCurve(New Point() {New Point(Width, CInt(Width / 2)), _
                                            New Point(CInt(cx + r / 2), CInt(cy))})
        FondoBasePath.CloseFigure()

        ' The rectangle for the horizontal LightColor-to-DarkColor gradient starts r above
        ' mid-height. With Height 100 and Width 20 it is (0, 43, 20, 57), after CInt rounds 43.33
        ' and 56.67.
        Dim FondoBasePathG As New Drawing2D.LinearGradientBrush(New Rectangle(0, CInt(Height / 2 - r), Width, CInt(Height / 2 + r)), Me.LightColor, Me.DarkColor, Drawing2D.LinearGradientMode.Horizontal)
        gr.FillPath(FondoBasePathG, FondoBasePath)
        FondoBasePath.Dispose()
        FondoBasePathG.Dispose()

ExitDraw:

    End Sub

    ''' <summary>
    ''' Paints the Off state the same way as DrawSwitchOn, but the lever runs down to a rounded end
    ''' in the bottom Width-by-Width square.
    ''' </summary>
    Private Sub DrawSwitchOff(ByVal gr As Graphics)

        On Error GoTo ExitDraw

        Dim cx As Single = CSng(Me.Width / 2)
        Dim cy As Single = CSng(Me.Height / 2)
        Dim r As Single = CSng(Me.Width / 3)

        Dim BasePath As New Drawing2D.GraphicsPath
        BasePath.AddEllipse(cx - r, cy - r, 2 * r, 2 * r)
        Dim BasePathG As New Drawing2D.PathGradientBrush(BasePath)
        BasePathG.CenterPoint = New PointF(CSng(cx - r / 2.5), CSng(cy - r / 2.5))
        BasePathG.SurroundColors = New Color() {Me.BaseColor}
        gr.FillPath(BasePathG, BasePath)
        BasePathG.Dispose()
        BasePath.Dispose()

        Dim FondoBasePath As New Drawing2D.GraphicsPath
        FondoBasePath.StartFigure()
        FondoBasePath.AddArc(New RectangleF(cx - r / 2, cy - r / 2, r, r), 0, -180)
        FondoBasePath.AddCurve(New Point() {New Point(CInt(cx + r / 2), CInt(cy)), _
                                            New Point(Width, CInt(Height - Width / 2))})
        FondoBasePath.AddArc(New Rectangle(0, (Height - Width), Width, Width), 0, 180)
        FondoBasePath.AddCurve(New Point() {New Point(0, CInt(Height - Width / 2)), _
                                            New Point(CInt(cx - r / 2), CInt(cy))})
        FondoBasePath.CloseFigure()

        Dim FondoBasePathG As New Drawing2D.LinearGradientBrush(New Rectangle(0, CInt(Height / 2 - r), Width, CInt(Height / 2 + r)), Me.LightColor, Me.DarkColor, Drawing2D.LinearGradientMode.Horizontal)
        gr.FillPath(FondoBasePathG, FondoBasePath)
        FondoBasePath.Dispose()
        FondoBasePathG.Dispose()

ExitDraw:

    End Sub


    Private Sub mVOldSwitch_Resize(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' This keeps the width at one fifth of the height, so Height 100 gives Width 20. Setting
        ' Width raises Resize again, but the second pass sets the same value and goes no further.
        Me.Width = CInt(Me.Height / 5)
    End Sub

    Private Sub mVOldSwitch_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        Dim giraValore As Boolean = Me.Value

        ' A press at or above mid-height turns the switch off, and a press below it turns it on.
        ' With Height 100, Y = 50 counts as the top half. A press on the side matching the current
        ' state changes nothing and raises no event.
        If e.Y <= Me.Height / 2 And Value = True Then
            ' The mouse path passes 0 and the pressed button into Args before the Value setter
            ' raises ValueChanged.
            Args = New ControlEventArgs(0, e.Button)
            Value = False

        ElseIf e.Y > Me.Height / 2 And Value = False Then
            Args = New ControlEventArgs(0, e.Button)
            Value = True

        End If

    End Sub

    Private Sub mVOldSwitch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Me.Key And Me.KeyInput = True Then
            ' The key path passes 1 and 0 into Args, so handlers receive different arguments from
            ' mouse changes. Each accepted key press flips Value.
            Args = New ControlEventArgs(1, 0)
            Value = Not Value
        End If
    End Sub

    <AttributeUsage(AttributeTargets.Property)> _
    Public Class DescriptionAttribute
        Inherits System.ComponentModel.DescriptionAttribute

        Private descriptionValue As String

        Public Sub New(ByVal Descrizione As String)
            descriptionValue = Descrizione
        End Sub ' New     

        ''' <summary>
        ''' Builds a new ResourceManager on every read. The base name is the executing assembly's
        ''' name plus a Knob_ resource for the current Varie.Lingua. Italian and Chinese have their
        ''' own resources, and every other value falls back to the en-GB one. The description for
        ''' Language also gets a CRLF and an extra note in the same language.
        ''' </summary>
        Public Overrides ReadOnly Property Description() As String
            Get
                Dim asm As Assembly = Assembly.GetExecutingAssembly
                Dim resourceString As String = ""

                If Varie.Lingua = LocalLanguage.Italian Then
                    resourceString = asm.GetName().Name & ".Knob_it"

                ElseIf Varie.Lingua = LocalLanguage.Chinese Then
                    resourceString = asm.GetName().Name & ".Knob_zh-CHS"

                Else
                    resourceString = asm.GetName().Name & ".Knob_en-GB"

                End If

                Dim manager As New ResourceManager(resourceString, asm)

                If descriptionValue = "Language" Then
                    If Varie.Lingua = LocalLanguage.Italian Then
                        Return manager.GetString(descriptionValue) & Chr(13) & Chr(10) & "N.B.: Affinché le modifiche apportate al controllo vengano visualizzate in tutte le finestre di progettazione aperte, è necessario ricompilare il progetto."

                    ElseIf Varie.Lingua = LocalLanguage.Chinese Then
                        Return manager.GetString(descriptionValue) & Chr(13) & Chr(10) & "注： 您在其中任一必须重建您的项目为对控制的变动出现开放设计师。"

                    Else
                        Return manager.GetString(descriptionValue) & Chr(13) & Chr(10) & "Note: You must rebuild your project for the changes to control to show up in any open designers."

                    End If
                Else
                    Return manager.GetString(descriptionValue)
                End If

            End Get
        End Property
    End Class

    ''' <summary>
    ''' Values follow Windows Forms key codes, so a Key can be compared directly with
    ''' KeyEventArgs.KeyCode. Some names share a value: Enter and Return_ are both 13, CapsLock and
    ''' BlocMaiusc are both 20, and PrintScreen and Snapshot are both 44. Alt, Control and Shift are
    ''' modifier flag values, whereas Alt_, Ctrl and ShiftKey are key codes.
    ''' </summary>
    Public Enum Keys As Integer
        A = 65
        Add = 107
        Alt = &H40000
        ArrowUp = 38
        ArrowDown = 40
        ArrowLeft = 37
        ArrowRight = 39
        B = 66
        Back = 8
        BrowserBack = &HA6
        BrowserFavorites = &HAB
        BrowserForward = &HA7
        BrowserHome = &HAC
        BrowserRefresh = &HA8
        BrowserSearch = &HAA
        BrowserStop = &HA9
        C = 67
        Cancel = 3
        BlocMaiusc = 20
        CapsLock = 20
        Ctrl = 17
        Control = &H20000
        Crsel = &HF7
        D = 68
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
        Decimal_ = 110
        [Delete] = 46
        Divide = &H6F
        E = 69
        End_ = 35
        Enter = 13
        EraseEof = &HF9
        Escape = 27
        Execute = &H2B
        Exsel = &HF8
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
        Oem8 = &HDF
        OemBackslash = &HE2
        OemClear = &HFE
        OemCloseBrackets = &HDD
        Oemcomma = 188
        OemMinus = 189
        OemOpenBrackets = &HDB
        OemPeriod = 190
        OemPipe = &HDC
        Oemplus = 187
        OemQuestion = &HBF
        OemQuotes = &HDE
        OemSemicolon = 186
        Oemtilde = 192
        P = 80
        Pa1 = &HFD
        PageDown = 34
        PageUp = 33
        Pause = 19
        Play = &HFA
        Print = &H2A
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
        Shift = &H10000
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
    ''' En is an alias of English, so both names map to the English resource branch in
    ''' DescriptionAttribute.
    ''' </summary>
    Public Enum LocalLanguage As Byte
        English
        Italian
        Chinese
        En = English
    End Enum

    ''' <summary>
    ''' This is the signature of ValueChanged, which receives the sending switch and the shared Args
    ''' instance.
    ''' </summary>
    Public Delegate Sub VOldSwitchEventHandler(ByVal sender As Object, ByVal e As ControlEventArgs)

End Class
End Namespace
