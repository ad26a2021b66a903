' A Windows Forms control that draws a two-position lever switch and reports each assignment of
' its Boolean Value through ValueChanged. A mouse press on the half opposite the current state, or
' the configured key when KeyInput is on, stores event args in _eventArgs and then sets Value. The
' setter clears Region, invalidates, and raises the event with those stored args. OnPaint calls
' PaintSwitch, which draws a shaded round base and a lever reaching the left end when Value is
' True or the right end when False. It then either clips the control to that outline or restores a
' full rectangle. Designer descriptions come from resource sets chosen by the shared Varie.Lingua
' setting, which the Language property writes.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Resources

Namespace DraleVik
    ''' <summary>
    ''' The constructor's LicenseManager.Validate call is resolved through the license provider
    ''' named here, and ValueChanged is what the designer wires on double-click.
    ''' </summary>
    <DesignerAttribute(GetType(HOldSwitchControlDesigner)), DefaultEvent("ValueChanged"), ToolboxItem(True), DefaultProperty("BackgroundTransparent"), ToolboxBitmap(GetType(System.Drawing.Bitmap), "HOldSwitch.bmp"), LicenseProvider(GetType(LicWindowsFileLicenseProvider))> _
    Public Class HOldSwitch
        ''' <summary>
        ''' Raised from the Value setter on every assignment, even when the new value equals the old
        ''' one.
        ''' </summary>
        Public Event ValueChanged As HOldSwitchEventHandler
        Private _license As License
        ''' <summary>
        ''' Args from the most recent mouse or key input, reused by every later Value assignment
        ''' until the next input replaces them; created lazily with zeros if Value is set before any
        ''' input.
        ''' </summary>
        Private _eventArgs As ControlEventArgs
        Private _backgroundTransparent As Boolean
        Private _value As Boolean
        ''' <summary>
        ''' Held as a Byte while the Language property exposes it as LocalLanguage, so the numeric
        ''' values in that enum are what get stored.
        ''' </summary>
        Private _language As Byte
        Private _keyInput As Boolean
        Private _key As Keys
        Private _lightColor, _darkColor, _baseColor As Color
        Public Sub New()
            MyBase.New()
            Varie.NomeControllo = "HOldSwitch"
            ' From here on, any failing statement is skipped and the next one runs, so _license
            ' can stay Nothing if validation fails.
            On Error Resume Next
            _license = LicenseManager.Validate(GetType(HOldSwitch), Me)
            ' UserPaint, AllPaintingInWmPaint and DoubleBuffer make OnPaint the only drawing pass,
            ' rendered off-screen; SupportsTransparentBackColor is required before LoadDefaults
            ' can assign Color.Transparent to BackColor.
            SetStyle(ControlStyles.ResizeRedraw, True)
            SetStyle(ControlStyles.UserPaint, True)
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            SetStyle(ControlStyles.DoubleBuffer, True)
            SetStyle(ControlStyles.UserMouse, True)
            SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            InitializeComponent()
            ' Runs last so its values take precedence over anything InitializeComponent assigned.
            LoadDefaults()
        End Sub
        <BrowsableAttribute(True), DefaultValueAttribute(True), DescriptionAttribute("BackgroundTransparent"), CategoryAttribute("Appearance")> Public Property _
          BackgroundTransparent As Boolean
            Get
                Return _backgroundTransparent
            End Get
            Set
                ' Only repaints; whether the control is clipped to its outline or restored to a
                ' rectangle is decided during the next PaintSwitch.
                _backgroundTransparent = Value
                Invalidate()
            End Set
        End Property
        <BrowsableAttribute(True), CategoryAttribute("Behavior "), DescriptionAttribute("SwitchValue")> Public Property _
          Value As Boolean
            Get
                Return _value
            End Get
            Set
                _value = Value
                ' The region of the old position would clip the repaint (Mono keeps it as the paint clip).
                Region = Nothing
                Invalidate()
                ' Covers a programmatic assignment made before any mouse or key input has supplied
                ' args.
                If IsNothing(_eventArgs) Then _eventArgs = New ControlEventArgs(CByte(0), 0)
                RaiseEvent ValueChanged(Me, _eventArgs)
            End Set
        End Property
        <BrowsableAttribute(True), MergablePropertyAttribute(True), RefreshProperties(RefreshProperties.All), EditorBrowsableAttribute(EditorBrowsableState.Always), DescriptionAttribute("Language")> Public Property _
          Language As LocalLanguage
            Get
                Return _language
            End Get
            Set
                _language = Value
                ' Also writes the shared Varie.Lingua, which DescriptionAttribute.Description
                ' reads; the setting is therefore not limited to this instance.
                Varie.Lingua = CByte(Value)
            End Set
        End Property
        ''' <summary>
        ''' Together with Key, gates HOldSwitchKeyDown; while False, key presses never change Value.
        ''' </summary>
        <BrowsableAttribute(True), CategoryAttribute("Behavior"), DescriptionAttribute("SwitchKeyInput"), NotifyParentPropertyAttribute(True)> Public Property _
          KeyInput As Boolean
            Get
                Return _keyInput
            End Get
            Set
                _keyInput = Value
            End Set
        End Property
        ''' <summary>
        ''' Compared against KeyEventArgs.KeyCode in HOldSwitchKeyDown; its numbers follow the
        ''' nested Keys enum below.
        ''' </summary>
        <BrowsableAttribute(True), CategoryAttribute("Behavior"), DescriptionAttribute("SwitchKey"), NotifyParentPropertyAttribute(True)> Public Property _
          Key As Keys
            Get
                Return _key
            End Get
            Set
                _key = Value
            End Set
        End Property
        <EditorAttribute(GetType(HOldSwitchColorEditor), GetType(System.Drawing.Design.UITypeEditor)), BrowsableAttribute(True), DescriptionAttribute("OldSwitchLightColor"), CategoryAttribute("Appearance")> Public Property _
          LightColor As Color
            Get
                Return _lightColor
            End Get
            Set
                _lightColor = Value
                Invalidate()
            End Set
        End Property
        <EditorAttribute(GetType(HOldSwitchColorEditor), GetType(System.Drawing.Design.UITypeEditor)), BrowsableAttribute(True), DescriptionAttribute("OldSwitchDarkColor"), CategoryAttribute("Appearance")> Public Property _
          DarkColor As Color
            Get
                Return _darkColor
            End Get
            Set
                _darkColor = Value
                Invalidate()
            End Set
        End Property
        <EditorAttribute(GetType(HOldSwitchColorEditor), GetType(System.Drawing.Design.UITypeEditor)), BrowsableAttribute(True), DescriptionAttribute("OldSwitchBaseColor"), CategoryAttribute("Appearance")> Public Property _
          BaseColor As Color
            Get
                Return _baseColor
            End Get
            Set
                _baseColor = Value
                Invalidate()
            End Set
        End Property
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            ' Nothing is drawn while Varie.cl equals -1, leaving the control blank.
            If Varie.cl <> -1 Then
                ' Set before PaintSwitch so the curved edges of the base circle and lever are
                ' drawn anti-aliased.
                e.Graphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias
                PaintSwitch(e.Graphics)
            End If
        End Sub
        ''' <summary>
        ''' Writes most backing fields directly, so no Invalidate or ValueChanged occurs; Language
        ''' goes through its property, which also resets the shared Varie.Lingua to English.
        ''' </summary>
        Public Sub LoadDefaults()
            With Me
                .Language = LocalLanguage.English
                ._backgroundTransparent = True
                ._value = False
                ._keyInput = False
                ._key = Keys.Enter
                .BackColor = Color.Transparent
                ._lightColor = Color.White
                ._darkColor = Color.Black
                ._baseColor = Color.Gray
            End With
        End Sub
        ''' <summary>
        ''' Drawing happens first and clipping second, so the Region chosen here affects the
        ''' following paint rather than the one in progress.
        ''' </summary>
        Private Sub PaintSwitch(ByRef e As Graphics)
            If Not Value Then
                GradientPathNo(e)
            Else
                GradientPathYes(e)
            End If
            ' In transparent mode the control's Region is cut to the drawn outline, so nothing
            ' outside the circle and lever shows; otherwise the region becomes the whole client
            ' rectangle.
            If BackgroundTransparent Then
                Me.GraphicsSmooth(e)
            Else
                Dim full As New Region(New Rectangle(0, 0, Me.Width, Me.Height))
                ' Region is assigned only when it differs, so an unchanged rectangle is not
                ' reassigned on every paint.
                If IsNothing(Me.Region) OrElse Not Me.Region.Equals(full, e) Then Me.Region = full
            End If
        End Sub
        ''' <summary>
        ''' Rebuilds as a Region the same circle and lever outline that the GradientPath methods
        ''' fill. Example: Width 100 gives Height 20, so f1 = 50, f2 = 10 and f3 ≈ 6.67, and the
        ''' base circle spans (43.33, 3.33) with a diameter of 13.33.
        ''' </summary>
        Private Sub GraphicsSmooth(ByVal e As Graphics)
            Dim f1, f2, f3 As Single
            f1 = Me.Width / 2
            f2 = Me.Height / 2
            f3 = Me.Height / 3
            Dim oRegion As Region
            If Value Then
                Dim oRoundedCorner As New Drawing2D.GraphicsPath
                ' Base circle of radius f3 centred on the control, matching the ellipse the
                ' gradient methods fill.
                oRoundedCorner.AddEllipse(f1 - f3, f2 - f3, 2 * f3, 2 * f3)
                oRegion = New Region(oRoundedCorner)
                oRoundedCorner.Dispose()
                Dim f As New Drawing2D.GraphicsPath
                f.StartFigure()
                ' Right half of the small hub circle. With Width 100, the curves start at (50, 13)
                ' and (50, 7) and reach the left end cap at (10, 20) and (10, 0).
                f.AddArc(New RectangleF(f1 - f3 / 2, f2 - f3 / 2, f3, f3), 270, 180)
                f.AddCurve(New Point() {New Point(CInt(f1), CInt(f2 + f3 / 2)), New Point(Me.Height / 2, Me.Height)})
                f.AddArc(New Rectangle(0, 0, Me.Height, Me.Height), 90, 180)
                f.AddCurve(New Point() {New Point(Me.Height / 2, 0), New Point(CInt(f1), CInt(f2 - f3 / 2))})
                f.CloseFigure()
                ' The clip shape is the union of the base circle and the lever figure.
                oRegion.Union(f)
                If IsNothing(Me.Region) OrElse Not Me.Region.Equals(oRegion, e) Then Me.Region = oRegion
                f.Dispose()
            Else
                Dim oRoundedCorner As New Drawing2D.GraphicsPath
                oRoundedCorner.AddEllipse(f1 - f3, f2 - f3, 2 * f3, 2 * f3)
                oRegion = New Region(oRoundedCorner)
                oRoundedCorner.Dispose()
                Dim f As New Drawing2D.GraphicsPath
                f.StartFigure()
                ' Mirror image for False: the left half of the hub joins a right end cap drawn in
                ' the square at x = Width - Height, which is (80, 0, 20, 20) for Width 100.
                f.AddArc(New RectangleF(f1 - f3 / 2, f2 - f3 / 2, f3, f3), 90, 180)
                f.AddCurve(New Point() {New Point(CInt(f1), CInt(f2 - f3 / 2)), New Point(Me.Width - Me.Height / 2, 0)})
                f.AddArc(New Rectangle(Me.Width - Me.Height, 0, Me.Height, Me.Height), 270, 180)
                f.AddCurve(New Point() {New Point(Me.Width - Me.Height / 2, Me.Height), New Point(CInt(f1), CInt(f2 + f3 / 2))})
                f.CloseFigure()
                oRegion.Union(f)
                If IsNothing(Me.Region) OrElse Not Me.Region.Equals(oRegion, e) Then Me.Region = oRegion
                f.Dispose()
            End If
        End Sub
        ''' <summary>
        ''' Draws the True state. Any failing step jumps to ErrProc at the end, skipping the
        ''' remaining drawing and Dispose calls.
        ''' </summary>
        Private Sub GradientPathYes(e As Graphics)
            On Error GoTo ErrProc
            Dim f1, f2, f3 As Single
            f1 = Me.Width / 2
            f2 = Me.Height / 2
            f3 = Me.Height / 3
            Dim RoundedCorner As New Drawing2D.GraphicsPath
            RoundedCorner.AddEllipse(f1 - f3, f2 - f3, 2 * f3, 2 * f3)
            Dim PathGradientBrush As New Drawing2D.PathGradientBrush(RoundedCorner)
            ' The gradient centre sits up-left of the circle centre by f3 / 2.5, about 2.67 pixels
            ' at Height 20, which gives the base a lit, spherical look fading to BaseColor at its
            ' edge.
            PathGradientBrush.CenterPoint = New PointF(f1 - f3 / 2.5, f2 - f3 / 2.5)
            PathGradientBrush.SurroundColors = New Color() {BaseColor}
            e.FillPath(PathGradientBrush, RoundedCorner)
            PathGradientBrush.Dispose()
            RoundedCorner.Dispose()
            Dim f As New Drawing2D.GraphicsPath
            f.StartFigure()
            ' Same lever geometry as the True branch of GraphicsSmooth, so the clip matches what
            ' is filled.
            f.AddArc(New RectangleF(f1 - f3 / 2, f2 - f3 / 2, f3, f3), 270, 180)
            f.AddCurve(New Point() {New Point(CInt(f1), CInt(f2 + f3 / 2)), New Point(Me.Height / 2, Me.Height)})
            f.AddArc(New Rectangle(0, 0, Me.Height, Me.Height), 90, 180)
            f.AddCurve(New Point() {New Point(Me.Height / 2, 0), New Point(CInt(f1), CInt(f2 - f3 / 2))})
            f.CloseFigure()
            ' Vertical gradient from LightColor at the top to DarkColor at the bottom. The Single
            ' arguments are converted to Integer, so at Width 100 and Height 20 the rectangle is
            ' (43, 0, 57, 20).
            Dim linGrBrush As New Drawing2D.LinearGradientBrush(New Rectangle(Me.Width / 2 - f3, 0, Me.Width / 2 + f3, Me.Height), LightColor, DarkColor, Drawing2D.LinearGradientMode.Vertical)
            e.FillPath(linGrBrush, f)
            f.Dispose()
            linGrBrush.Dispose()
ErrProc:
        End Sub
        ''' <summary>
        ''' Same as GradientPathYes except the lever reaches the right end cap.
        ''' </summary>
        Private Sub GradientPathNo(e As Graphics)
            On Error GoTo ErrProc
            Dim f1, f2, f3 As Single
            f1 = Me.Width / 2
            f2 = Me.Height / 2
            f3 = Me.Height / 3
            Dim RoundedCorner As New Drawing2D.GraphicsPath
            RoundedCorner.AddEllipse(f1 - f3, f2 - f3, 2 * f3, 2 * f3)
            Dim PathGradientBrush As New Drawing2D.PathGradientBrush(RoundedCorner)
            PathGradientBrush.CenterPoint = New PointF(f1 - f3 / 2.5, f2 - f3 / 2.5)
            PathGradientBrush.SurroundColors = New Color() {BaseColor}
            e.FillPath(PathGradientBrush, RoundedCorner)
            PathGradientBrush.Dispose()
            RoundedCorner.Dispose()
            Dim f As New Drawing2D.GraphicsPath
            f.StartFigure()
            f.AddArc(New RectangleF(f1 - f3 / 2, f2 - f3 / 2, f3, f3), 90, 180)
            f.AddCurve(New Point() {New Point(CInt(f1), CInt(f2 - f3 / 2)), New Point(Me.Width - Me.Height / 2, 0)})
            f.AddArc(New Rectangle(Me.Width - Me.Height, 0, Me.Height, Me.Height), 270, 180)
            f.AddCurve(New Point() {New Point(Me.Width - Me.Height / 2, Me.Height), New Point(CInt(f1), CInt(f2 + f3 / 2))})
            f.CloseFigure()
            Dim linGrBrush As New Drawing2D.LinearGradientBrush(New Rectangle(Me.Width / 2 - f3, 0, Me.Width / 2 + f3, Me.Height), LightColor, DarkColor, Drawing2D.LinearGradientMode.Vertical)
            e.FillPath(linGrBrush, f)
            f.Dispose()
            linGrBrush.Dispose()
ErrProc:
        End Sub
        Private Sub HOldSwitchResize(e As Object, v As EventArgs) Handles MyBase.Resize
            ' Keeps height at a fifth of width, so all geometry scales from Width; 101 gives 20.2,
            ' stored as 20. The nested Resize this causes computes the same height again.
            Me.Height = Me.Width / 5
        End Sub
        ''' <summary>
        ''' Handles MouseDown with any button. A press at X ≤ Width/2 turns a True switch False; a
        ''' press right of centre turns a False switch True; any other press changes nothing. At
        ''' Width 100, X = 50 counts as the left half.
        ''' </summary>
        Private Sub HOldSwitchClick(e As Object, k As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
            Dim ExitFromTheLoop As Boolean
            ExitFromTheLoop = Value
            If k.X <= Me.Width / 2 And Value Then
                ' Args are stored before Value is assigned because the setter raises ValueChanged
                ' with whatever _eventArgs holds.
                _eventArgs = New ControlEventArgs(CByte(0), k.Button)
                Value = False
            ElseIf k.X > Me.Width / 2 And Not Value Then
                _eventArgs = New ControlEventArgs(CByte(0), k.Button)
                Value = True
            End If
        End Sub
        Private Sub HOldSwitchKeyDown(e As Object, k As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
            ' Comparison binds tighter than And, so this reads (KeyCode = Key) And KeyInput. Every
            ' matching KeyDown toggles Value, including auto-repeated ones while the key is held.
            If k.KeyCode = Key And KeyInput Then
                ' The first argument is 1 for key input, where the mouse handler passes 0, and no
                ' button is recorded.
                _eventArgs = New ControlEventArgs(CByte(1), 0)
                Value = Not Value
            End If
        End Sub
        Public Delegate Sub HOldSwitchEventHandler(sender As Object, e As ControlEventArgs)
        ''' <summary>
        ''' En aliases English at 0. Values 1 and 2 are the Italian and Chinese cases that
        ''' DescriptionAttribute.Description tests through Varie.Lingua.
        ''' </summary>
        Public Enum LocalLanguage As Byte
            English = 0
            Italian = 1
            Chinese = 2
            En = 0
        End Enum
        ''' <summary>
        ''' Numbered like the Windows Forms Keys values of the same names, so KeyCode comparisons
        ''' line up, for example Enter = 13. Several names share a value: Return_ and Enter,
        ''' CapsLock and BlocMaiusc, PrintScreen and Snapshot.
        ''' </summary>
        Public Enum Keys
            None = 0
            Cancel = 3
            Back = 8
            Tab = 9
            Return_ = 13
            Enter = 13
            ShiftKey = 16
            Ctrl = 17
            Alt_ = 18
            Pause = 19
            CapsLock = 20
            BlocMaiusc = 20
            FinalMode = 24
            Escape = 27
            Space = 32
            PageUp = 33
            PageDown = 34
            End_ = 35
            Home = 36
            ArrowLeft = 37
            ArrowUp = 38
            ArrowRight = 39
            ArrowDown = 40
            Select_ = 41
            Print = 42
            Execute = 43
            PrintScreen = 44
            Snapshot = 44
            Insert = 45
            Delete = 46
            Help = 47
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
            A = 65
            B = 66
            C = 67
            D = 68
            E = 69
            F = 70
            G = 71
            H = 72
            I = 73
            J = 74
            K = 75
            L = 76
            M = 77
            N = 78
            O = 79
            P = 80
            Q = 81
            R = 82
            S = 83
            T = 84
            U = 85
            V = 86
            W = 87
            X = 88
            Y = 89
            Z = 90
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
            Multiply = 106
            Add = 107
            Separator = 108
            Subtract = 109
            Decimal_ = 110
            Divide = 111
            F1 = 112
            F2 = 113
            F3 = 114
            F4 = 115
            F5 = 116
            F6 = 117
            F7 = 118
            F8 = 119
            F9 = 120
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
            F20 = 131
            F21 = 132
            F22 = 133
            F23 = 134
            F24 = 135
            NumLock = 144
            Scroll = 145
            LeftShiftKey = 160
            RightShiftKey = 161
            LeftCTRL = 162
            RightCTRL = 163
            RughtALT = 165
            BrowserBack = 166
            BrowserForward = 167
            BrowserRefresh = 168
            BrowserStop = 169
            BrowserSearch = 170
            BrowserFavorites = 171
            BrowserHome = 172
            VolumeMute = 173
            VolumeDown = 174
            VolumeUp = 175
            MediaNextTrack = 176
            MediaPreviousTrack = 177
            MediaStop = 178
            MediaPlayPause = 179
            SelectMedia = 181
            OemSemicolon = 186
            Oemplus = 187
            Oemcomma = 188
            OemMinus = 189
            OemPeriod = 190
            OemQuestion = 191
            Oemtilde = 192
            OemOpenBrackets = 219
            OemPipe = 220
            OemCloseBrackets = 221
            OemQuotes = 222
            Oem8 = 223
            OemBackslash = 226
            ProcessKey = 229
            Crsel = 247
            Exsel = 248
            EraseEof = 249
            Play = 250
            Zoom = 251
            Pa1 = 253
            OemClear = 254
            ''' <summary>
            ''' Modifier flags sit above the low 16 bits, unlike the key codes listed above.
            ''' </summary>
            [Shift] = 65536
            Control = 131072
            Alt = 262144
        End Enum
        ''' <summary>
        ''' Nested under HOldSwitch, this class is what the property attributes above bind to. Their
        ''' string is therefore a resource key, such as "SwitchValue", rather than the displayed
        ''' text.
        ''' </summary>
        <AttributeUsage(AttributeTargets.Property)> Public Class DescriptionAttribute
            Inherits System.ComponentModel.DescriptionAttribute
            Private _propertyName As String
            Public Sub New(Proprieta As String)
                MyBase.New()
                _propertyName = Proprieta
            End Sub
            ''' <summary>
            ''' Resolved on every read, so a change to Varie.Lingua takes effect the next time the
            ''' designer asks. Lingua 1 selects the resource set named after the assembly plus
            ''' ".Knob_it", 2 selects ".Knob_zh-CHS", and any other value selects ".Knob_en-GB".
            ''' </summary>
            Public Overrides ReadOnly Property Description As String
                Get
                    Dim mAssembly As [Assembly]
                    mAssembly = System.Reflection.Assembly.GetExecutingAssembly
                    Dim strNomeRisorsa As String
                    strNomeRisorsa = ""
                    If Varie.Lingua = 1 Then
                        strNomeRisorsa = mAssembly.GetName.Name & ".Knob_it"
                    ElseIf Varie.Lingua = 2 Then
                        strNomeRisorsa = mAssembly.GetName.Name & ".Knob_zh-CHS"
                    Else
                        strNomeRisorsa = mAssembly.GetName.Name & ".Knob_en-GB"
                    End If
                    ' A new manager is built per read; a key absent from the chosen set makes
                    ' GetString return Nothing.
                    Dim oMgr As New ResourceManager(strNomeRisorsa, mAssembly)
                    ' Only the Language description gets an extra line, after CR LF and in the
                    ' selected language, stating that a rebuild is needed before open designers
                    ' show the change.
                    If _propertyName = "Language" Then
                        If Varie.Lingua = 1 Then
                            Return oMgr.GetString(_propertyName) & Chr(13) & Chr(10) & "N.B.: Affinché le modifiche apportate al controllo vengano visualizzate in tutte le finestre di progettazione aperte, è necessario ricompilare il progetto."
                        ElseIf Varie.Lingua = 2 Then
                            Return oMgr.GetString(_propertyName) & Chr(13) & Chr(10) & "注： 您在其中任一必须重建您的项目为对控制的变动出现开放设计师。"
                        Else
                            Return oMgr.GetString(_propertyName) & Chr(13) & Chr(10) & "Note: You must rebuild your project for the changes to control to show up in any open designers."
                        End If
                    Else
                        Return oMgr.GetString(_propertyName)
                    End If
                End Get
            End Property
        End Class
    End Class
End Namespace
