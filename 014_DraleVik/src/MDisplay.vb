' A scrolling dot-matrix text display for Windows Forms. It draws each character of ScreenText by
' copying a cell from a glyph bitmap chosen by the matrix size, recolours that cell through a
' shared colour remap table, and lays it over a grid of background-character tiles. SetMatrixSize
' and the Resize handler work out the grid (lineChars cells per row, visibleLines rows) from the
' control size. The text is split into lines of lineChars and padded into displayText. When Start
' is on, the timer, paced by ScrollSpeed, moves xOffset or yOffset, or rotates displayText, on
' each tick and then invalidates; OnPaint reads the same fields to draw one frame. The
' textPrepared flag links them: the text, wrap and resize paths clear it, and the next paint
' rebuilds the line data.
#Region " Imports "

Imports System
Imports System.Resources
Imports System.Reflection
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
#End Region

Namespace DraleVik
#Region " MDisplay Control Source "
''' <summary>
''' LicenseProvider makes the LicenseManager.Validate call in the constructor use
''' LicWindowsFileLicenseProvider. Designer attaches MDisplayControlDesigner for design-time
''' editing.
''' </summary>
<ToolboxBitmapAttribute(GetType(Bitmap), "MDisplay.bmp"), _
Designer(GetType(MDisplayControlDesigner)), _
ToolboxItem(True), _
DefaultProperty("Appearance"), _
DefaultEvent("Load"), _
LicenseProvider(GetType(LicWindowsFileLicenseProvider))> _
Public Class MDisplay
    Inherits System.Windows.Forms.UserControl
#Region " Enumerations "
    ' ScrollDirections Value
    Enum ScrollDirections As Byte
        ''' <summary>
        ''' Up and Down only move the text vertically while WordWrap is on; without it, both the
        ''' tick and the paint treat them exactly like Left.
        ''' </summary>
        Left
        Right
        Up
        Down
    End Enum

    ' Language Value
    Enum LocalLanguage As Byte
        ''' <summary>
        ''' The numeric values are English 0, Italian 1 and Chinese 2. DescriptionAttribute compares
        ''' Varie.Lingua against 1 and 2 to pick a resource set, so any other value falls back to
        ''' the English one.
        ''' </summary>
        English
        Italian
        Chinese
    End Enum
#End Region

#Region " User Control States "
    ''' <summary>
    ''' Field initializers run before the constructor body, so this default appearance already
    ''' exists when LoadDefaults reads Appearance.MatrixSize. WithEvents lets
    ''' m_Appearance_MDisplayAppearancePropertyChanged react to changes made inside the appearance
    ''' object.
    ''' </summary>
    Private WithEvents m_Appearance As MDisplayAppearance = New MDisplayAppearance(Border3DStyle.Sunken, MDisplayAppearance.MatrixSizes.Small, Color.FromArgb(135, 0, 0), Color.FromArgb(255, 0, 0), 32)    'declare a member variable for the property
    Private licenseObject As License                    '// License Object
    Private textLines As Single                         '// Text lines
    ''' <summary>
    ''' The glyph sheet for the current matrix size: rows of 32 cells at a pitch of charWidth +
    ''' hSpace by charHeight + vSpace, read by GetCharRect. SetMatrixSize replaces it.
    ''' </summary>
    Private matrixBitmap As Bitmap                      '// Bit map
    Private charWidth As Integer                        '// Character Width in pixel
    Private charHeight As Integer                       '// Character Height in pixel
    ''' <summary>
    ''' hSpace is also the left margin, because the background tiles start at x = hSpace and the
    ''' text layer is drawn at (hSpace, vSpace); vSpace plays the same role vertically.
    ''' </summary>
    Private hSpace As Integer                           '// Horizontal space between characters in pixel
    Private vSpace As Integer                           '// Vertical space between characters in pixel
    ''' <summary>
    ''' visibleLines and lineChars are whole-cell counts from Fix division, so a partial cell at the
    ''' right or bottom edge is never drawn.
    ''' </summary>
    Private visibleLines As Integer = 0                 '// On screen height
    Private lineChars As Integer = 0                    '// On screen width
    Private screenChars As Integer = 0                  '// On screen characters amount
    ''' <summary>
    ''' Every DrawImage in the control goes through this object, so its remap table decides the
    ''' colour of every glyph and tile.
    ''' </summary>
    Private imageAttr As New ImageAttributes()          '// Image Attributes
    ''' <summary>
    ''' These are the three colours in the glyph sheet that the remap table replaces: index 0
    ''' becomes CharForeColor, 1 becomes CharBackColor and 2 becomes BackColor. They must be set
    ''' before the first colour change reaches the handler.
    ''' </summary>
    Private sourceColors As Color()
    ''' <summary>
    ''' Created in LoadDefaults; SetMatrixSize loads every glyph sheet through it, so it must exist
    ''' before the first size is applied.
    ''' </summary>
    Public rm As ResourceManager                        '// Resource

    ''' <summary>
    ''' Holds the LocalLanguage value, which can also be 2 for Chinese.
    ''' </summary>
    Private languageValue As Byte                       '// 0 English, 1 Italian
    Private scrollDirectionValue As ScrollDirections    '// Scroll Direction
    ''' <summary>
    ''' The ScrollSpeed setter copies this value to MDisplayTimer.Interval, so it acts as the time
    ''' between ticks in milliseconds. Each tick moves the text by one whole cell or line.
    ''' </summary>
    Private scrollSpeedValue As Integer                 '// Scroll Speed in pixel/timer event
    Private startValue As Boolean                       '// Start or stop
    Private textLength As Integer                       '// Text Length in characters
    ''' <summary>
    ''' The count of real characters on the last text line, from 1 to lineChars for non-empty text.
    ''' For example, 30 characters at 12 per line leave 6.
    ''' </summary>
    Private lastLineChars As Integer                    '// Remaining characters in case of wrap direction of a line
    ''' <summary>
    ''' screenTextValue padded with background characters to textLines × lineChars. The tick rotates
    ''' it for multi-line scrolling, and it is rebuilt from ScreenText whenever textPrepared is
    ''' False.
    ''' </summary>
    Private displayText As String                       '// Modified text to display
    Private screenTextValue As String                   'local buffer used by screenText property
    Private wordWrapValue As Boolean                    '// Word Wrap
    ''' <summary>
    ''' The pixel x of the first copy of the text inside the text layer. The tick moves it by one
    ''' cell pitch at a time.
    ''' </summary>
    Private xOffset As Single = 0                       '// Horizontal coordinate
    ''' <summary>
    ''' The number of cells scrolled since the last horizontal wrap. OnPaint also uses it as the
    ''' character index where the second, wrapped copy of the text begins.
    ''' </summary>
    Private scrollCounter As Integer = 0                '// Text scroll counter
    ''' <summary>
    ''' The 1-based row where the first text line sits during vertical scrolling. The tick keeps
    ''' yOffset equal to (lineCounter − 1) × (charHeight + vSpace).
    ''' </summary>
    Private lineCounter As Integer = 0                  '// Line scroll counter
    Private yOffset As Single = 0                       '// Vertical coordinate
    ''' <summary>
    ''' True once textLines, lastLineChars and displayText match the current text and grid. OnPaint
    ''' recomputes them when it is False.
    ''' </summary>
    Private textPrepared As Boolean = False
    Public Sub New()
        MyBase.New()
        Varie.NomeControllo = "MDisplay"
        ' From here on, a runtime error in the constructor continues at the next statement instead
        ' of ending construction.
        On Error Resume Next
        '// Validate a valid license for the control to be created and used.
        licenseObject = LicenseManager.Validate(GetType(MDisplay), Me)

        '/// Your user control's construction code here...
        SetStyle(ControlStyles.ResizeRedraw, True)
        ' With UserPaint, AllPaintingInWmPaint and DoubleBuffer, OnPaint does all the drawing with
        ' no separate background erase, and its output is double-buffered. ResizeRedraw repaints
        ' the whole control on every resize.
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.UserMouse, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)

        InitializeComponent()          'Questa chiamata è richiesta dalla finestra di progettazione
        ' LoadDefaults runs after InitializeComponent, since the ScrollSpeed and Start setters it
        ' calls set MDisplayTimer.
        LoadDefaults()                'Inzializza le variabili con i valori iniziali
    End Sub
#End Region

#Region " DevelopTools "
    ''' <summary>
    ''' RefreshProperties.All makes the property grid read every description again after a change,
    ''' which is how a new language shows up in the descriptions.
    ''' </summary>
    <MergableProperty(True), _
    Description("Language"), _
    RefreshProperties(RefreshProperties.All), _
    Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property Language() As LocalLanguage
        Get
            Language = languageValue
        End Get
        Set(ByVal Value As LocalLanguage)
            languageValue = Value
            ' Varie.Lingua is reached through the type name, so it is shared state.
            ' DescriptionAttribute reads it, and setting Language on one MDisplay switches the
            ' descriptions for every instance.
            Varie.Lingua = Value
        End Set
    End Property
#End Region

#Region " Control's Properties "
    '//
    '//    MDisplayAppearance
    '//
    <Browsable(True), _
    Description("Appearance"), _
    Category("Appearance"), _
    RefreshProperties(RefreshProperties.Repaint), _
    Bindable(False), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property Appearance() As MDisplayAppearance
        Get
            Appearance = m_Appearance
        End Get
        Set(ByVal Value As MDisplayAppearance)
            ' Because m_Appearance is declared WithEvents, the property-changed handler follows
            ' the new object and stops listening to the old one. Its dot size and colours are
            ' applied at once.
            m_Appearance = Value
            SetMatrixSize(Value.MatrixSize)
            m_Appearance_MDisplayAppearancePropertyChanged("CharForeColor")
        End Set
    End Property


    ''' <summary>
    ''' The single place where appearance changes take effect. A matrix size change rebuilds the
    ''' grid geometry; a colour change rebuilds the remap table in imageAttr. The Appearance and
    ''' BackColor setters call it directly to apply a whole new state at once.
    ''' </summary>
    Private Sub m_Appearance_MDisplayAppearancePropertyChanged(ByVal propertyName As String) Handles m_Appearance.MDisplayAppearancePropertyChanged
        ' SetMatrixSize also resets the scroll position and counters, so a size change restarts
        ' the scrolling from the beginning.
        If propertyName = "MatrixSize" Then
            SetMatrixSize(Appearance.MatrixSize)
        ElseIf propertyName = "BackgroundCharCode " Then
            textPrepared = False
        ElseIf propertyName = "BackColor" Or propertyName = "CharForeColor" Or propertyName = "CharBackColor" Then
            ' Three maps replace the glyph sheet's source colours with the current foreground,
            ' character background and control BackColor. For example, sourceColors(0) is drawn as
            ' CharForeColor.
            Dim colorMaps() As ColorMap = {New ColorMap, New ColorMap, New ColorMap}
            colorMaps(0).OldColor = sourceColors(0)
            colorMaps(0).NewColor = Appearance.CharForeColor
            colorMaps(1).OldColor = sourceColors(1)
            colorMaps(1).NewColor = Appearance.CharBackColor
            colorMaps(2).OldColor = sourceColors(2)
            colorMaps(2).NewColor = MyBase.BackColor
            ' Any exception from SetRemapTable is swallowed, and painting goes on with whatever
            ' imageAttr already holds.
            Try
                imageAttr.SetRemapTable(colorMaps)
            Catch ex As Exception
            End Try
        End If
        ' Runs for every property name, so even changes with no matching branch cause a repaint.
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Changing the direction only repaints. xOffset, yOffset and the counters keep their values,
    ''' so the new direction continues from the current position.
    ''' </summary>
    <Browsable(True), _
    Description("MDisplayScrollDirection"), _
    Category("Appearance")> _
    Public Property ScrollDirection() As ScrollDirections
        Get
            ScrollDirection = scrollDirectionValue
        End Get
        Set(ByVal Value As ScrollDirections)
            scrollDirectionValue = Value
            Invalidate()
        End Set
    End Property

    '//
    '//    MDisplayScrollSpeed
    '//
    <Browsable(True), _
    Description("MDisplayScrollSpeed"), _
    Category("Data"), _
    Editor(GetType(MDisplayGridEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property ScrollSpeed() As Integer
        Get
            ScrollSpeed = scrollSpeedValue
        End Get
        Set(ByVal Value As Integer)
            ' Zero and negative values are ignored and the previous speed stays. This keeps
            ' MDisplayTimer.Interval positive.
            If Value > 0 Then
                scrollSpeedValue = Value
                MDisplayTimer.Interval = Value
            End If
        End Set
    End Property

    '//
    '//    MDisplayStart
    '//
    <Browsable(True), _
    Description("MDisplayStart"), _
    Category("Data")> _
    Public Property Start() As Boolean
        Get
            Start = startValue
        End Get
        Set(ByVal Value As Boolean)
            startValue = Value
            ' Besides running the timer, startValue decides in OnPaint whether the wrapped second
            ' copy of the text is drawn.
            MDisplayTimer.Enabled = Value
        End Set
    End Property

    '//
    '//    MDisplayScreenText
    '//
    <Browsable(True), _
    Description("MDisplayScreenText"), _
    Category("Data")> _
    Public Property ScreenText() As String
        Get
            ScreenText = screenTextValue
        End Get
        Set(ByVal Value As String)
            screenTextValue = Value
            ' Only the prepared line data is cleared. The scroll offsets and counters are not
            ' reset here, so new text starts at the current scroll position.
            textPrepared = False
            Invalidate()
        End Set
    End Property

    '//
    '//    WordWrap
    '//
    <Browsable(True), _
    Description("WordWrap"), _
    Category("Behavior")> _
    Public Property WordWrap() As Boolean
        Get
            WordWrap = wordWrapValue
        End Get
        Set(ByVal Value As Boolean)
            wordWrapValue = Value
            ' The wrap mode changes how the tick and OnPaint use displayText, so the line data is
            ' rebuilt on the next paint.
            textPrepared = False
            Invalidate()
        End Set
    End Property

    <Browsable(True), _
    Description("BackColor"), _
    Category("Shape"), _
    Editor(GetType(MDisplayColorEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overrides Property BackColor() As Color
        Get
            BackColor = MyBase.BackColor
        End Get
        Set(ByVal Value As Color)
            ' Routing the change through the handler updates the remap entry for sourceColors(2),
            ' so the background colour inside the glyph cells follows BackColor.
            MyBase.BackColor = Value
            m_Appearance_MDisplayAppearancePropertyChanged("BackColor")
        End Set
    End Property

#End Region

#Region " Private Procedures "

    ''' <summary>
    ''' Chooses the cell size, spacing and glyph sheet for a matrix size. It then derives the grid
    ''' from the control size, splits and pads the text, and resets every scroll offset and counter.
    ''' For Small on a 200 × 50 control, the pitch is 16 × 22, so there are 12 cells per row and 2
    ''' rows.
    ''' </summary>
    Private Sub SetMatrixSize(ByVal newSize As MDisplayAppearance.MatrixSizes)
        Try
            ' Large, ExtraLarge and Huge each double the cell size and spacing of the size before
            ' them, starting from Medium. A size that matches no branch leaves every value
            ' unchanged.
            If newSize = MDisplayAppearance.MatrixSizes.Tiny Then
                charWidth = 10
                charHeight = 14
                hSpace = 1
                vSpace = 1
                matrixBitmap = CType(rm.GetObject("MATRIXTINY"), Bitmap)
            ElseIf newSize = MDisplayAppearance.MatrixSizes.Small Then
                charWidth = 14
                charHeight = 20
                hSpace = 2
                vSpace = 2
                matrixBitmap = CType(rm.GetObject("MATRIXSMALL"), Bitmap)
            ElseIf newSize = MDisplayAppearance.MatrixSizes.Medium Then
                charWidth = 19
                charHeight = 27
                hSpace = 3
                vSpace = 3
                matrixBitmap = CType(rm.GetObject("MATRIXMEDIUM"), Bitmap)
            ElseIf newSize = MDisplayAppearance.MatrixSizes.Large Then
                charWidth = 38
                charHeight = 54
                hSpace = 6
                vSpace = 6
                matrixBitmap = CType(rm.GetObject("MATRIXLARGE"), Bitmap)
            ElseIf newSize = MDisplayAppearance.MatrixSizes.ExtraLarge Then
                charWidth = 76
                charHeight = 108
                hSpace = 12
                vSpace = 12
                matrixBitmap = CType(rm.GetObject("MATRIXEXTRALARGE"), Bitmap)
            ElseIf newSize = MDisplayAppearance.MatrixSizes.Huge Then
                charWidth = 152
                charHeight = 216
                hSpace = 24
                vSpace = 24
                matrixBitmap = CType(rm.GetObject("MATRIXHUGE"), Bitmap)
            End If
        Catch
            MessageBox.Show("Can not load resource picture.")
        End Try

        '// Numero di caratteri che stanno sullo schermo per linea
        lineChars = Fix(CDbl(Width) / CDbl(charWidth + hSpace))
        '// Numero di linee che stanno sullo schermo
        visibleLines = Fix(CDbl(Height) / CDbl(charHeight + vSpace))
        '// Numero di caratteri riferiti al Display.Text
        textLength = Len(screenTextValue)
        ' Empty or Nothing text stops here, after the grid has been computed. textPrepared, the
        ' offsets and the counters are left untouched, and no repaint is requested.
        If textLength = 0 Then Exit Sub
        ' This is a ceiling division with a minimum of one line. For example, 30 characters at 12
        ' per line give 2.5, so 3 lines; 24 characters give exactly 2.
        If (CDbl(textLength) / CDbl(lineChars)) <= 1 Then
            '// Numero di linee del Display.Text
            textLines = 1
        Else
            If (CDbl(textLength) / CDbl(lineChars)) > Fix(CDbl(textLength) / CDbl(lineChars)) Then
                textLines = CSng(Fix(CDbl(textLength) / CDbl(lineChars)) + 1)
            Else
                textLines = CSng(Fix(CDbl(textLength) / CDbl(lineChars)))
            End If
        End If

        '// Numero di caratteri spazio da aggiungere in caso di rimanenze
        lastLineChars = CSng(textLength) - (textLines - 1) * lineChars
        ' For non-empty text this is at least 1. With 30 characters and 12 per line, 6 background
        ' characters are appended, so displayText holds 36 = 3 × 12 characters. An exactly full
        ' last line appends none.
        If lastLineChars > 0 Then
            '// Spazio vuoto
            Dim temp As String = New String(Chr(Appearance.BackgroundCharCode), lineChars - lastLineChars)
            displayText = screenTextValue & temp
        End If
        ' Every offset and counter restarts here: the text is back at the left edge and top row,
        ' and lineCounter is 1, to match yOffset 0.
        textPrepared = True
        xOffset = 0
        yOffset = 0
        scrollCounter = 0
        lineCounter = 1
        MyBase.Invalidate()
    End Sub
#End Region

#Region " Public Procedures "
    ''' <summary>
    ''' Sets up the resource manager and source colours, applies the current matrix size, then
    ''' assigns every public default through its setter so each side effect runs. The order matters:
    ''' SetMatrixSize needs rm, and the BackColor setter needs sourceColors.
    ''' </summary>
    Public Sub LoadDefaults()
        Dim ca As Assembly = System.Reflection.Assembly.GetExecutingAssembly
        ' Glyph sheets are looked up in the executing assembly under the base name
        ' AssemblyName.MDisplayResources.
        Dim scb As String = ca.GetName.Name & ".MDisplayResources"
        rm = New ResourceManager(scb, ca)
        sourceColors = New Color() {Color.FromArgb(63, 181, 255), Color.FromArgb(23, 64, 103), Color.FromArgb(0, 0, 0)}
        ' ScreenText is still empty at this point, so SetMatrixSize only sets the cell sizes,
        ' glyph sheet and grid, then returns early.
        SetMatrixSize(Appearance.MatrixSize)
        With Me
            .Language = LocalLanguage.English
            .BackColor = Color.FromArgb(0, 0, 50)
            .Enabled = True
            .ScrollDirection = ScrollDirections.Left
            .ScrollSpeed = 100
            .Start = False
            ' The control's Name becomes the initial text, and the first paint prepares it.
            .ScreenText = Name
            .WordWrap = True
        End With
    End Sub

    ''' <summary>
    ''' Advances the scroll by one step and requests a repaint. Single lines and lines that fit move
    ''' through xOffset or yOffset and wrap around; multi-line text that cannot move as a block is
    ''' scrolled by rotating displayText instead.
    ''' </summary>
    Private Sub MDisplayTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MDisplayTimer.Tick
        '// If need wordWrap direction
        If WordWrap Then
            If ScrollDirection = ScrollDirections.Left Then
                ' With 12 cells and a 16-pixel pitch, twelve ticks take xOffset from 0 to −192.
                ' The next tick jumps it to +192 and sets scrollCounter to 0, so the text
                ' re-enters from the right edge.
                If (scrollCounter) < lineChars Then
                    xOffset -= (charWidth + hSpace)
                    scrollCounter += 1
                Else
                    xOffset = lineChars * (charWidth + hSpace)
                    scrollCounter = 0
                End If
            ElseIf ScrollDirection = ScrollDirections.Right Then
                ' The counter stops one cell earlier than for Left. With 12 cells, xOffset climbs
                ' to 176 and then returns to 0.
                If scrollCounter < lineChars - 1 Then
                    xOffset = xOffset + charWidth + hSpace
                    scrollCounter += 1
                Else
                    xOffset = 0
                    scrollCounter = 0
                End If
            ElseIf ScrollDirection = ScrollDirections.Up Then
                ' With 3 visible rows and a 22-pixel row pitch, lineCounter 1 jumps to yOffset 44
                ' and lineCounter 3. Later ticks step to 22 and then 0, and the cycle repeats.
                If textLines = 1 Then
                    If lineCounter > 1 Then
                        yOffset -= (charHeight + vSpace)
                        lineCounter -= 1
                    Else
                        yOffset = (visibleLines - 1) * (charHeight + vSpace)
                        lineCounter = visibleLines
                    End If
                Else
                    If textLines <= visibleLines Then
                        If lineCounter > 1 Then
                            yOffset -= (charHeight + vSpace)
                            lineCounter -= 1
                        Else
                            yOffset = (visibleLines - 1) * (charHeight + vSpace)
                            lineCounter = visibleLines
                        End If
                    Else
                        ' The first text line moves to the end, so the next paint shows every line
                        ' one row higher. This depends on displayText being padded to whole lines.
                        Dim Temp As String = displayText.Substring(0, lineChars)
                        displayText = displayText.Substring(lineChars, Len(displayText) - lineChars) + Temp
                    End If
                End If
            ElseIf ScrollDirection = ScrollDirections.Down Then
                If textLines = 1 Then
                    If lineCounter < visibleLines Then
                        yOffset += (charHeight + vSpace)
                        lineCounter += 1
                    Else
                        yOffset = 0
                        lineCounter = 1
                    End If
                Else
                    If textLines <= visibleLines Then
                        If lineCounter < visibleLines Then
                            yOffset += (charHeight + vSpace)
                            lineCounter += 1
                        Else
                            yOffset = 0
                            lineCounter = 1
                        End If
                    Else
                        ' The mirror of Up: the last text line moves to the front, so every line
                        ' appears one row lower.
                        Dim Temp As String = displayText.Substring(Len(displayText) - lineChars, lineChars)
                        displayText = Temp + displayText.Substring(0, Len(displayText) - lineChars)
                    End If
                End If
            End If
        Else
            ' Without wrapping, Up and Down behave like Left. A single line moves by xOffset;
            ' longer text is rotated by one character per tick.
            If ScrollDirection = ScrollDirections.Left Or ScrollDirection = ScrollDirections.Up Or ScrollDirection = ScrollDirections.Down Then
                If textLines = 1 Then
                    If scrollCounter < lineChars Then
                        xOffset -= (charWidth + hSpace)
                        scrollCounter += 1
                    Else
                        xOffset = lineChars * (charWidth + hSpace)
                        scrollCounter = 0
                    End If
                Else
                    ' One character moves from the front to the back, and OnPaint then shows the
                    ' first lineChars characters, which scrolls the text left as a marquee.
                    Dim Temp As String = displayText.Substring(0, 1)
                    displayText = displayText.Substring(1, Len(displayText) - 1) + Temp
                End If
            Else
                If textLines = 1 Then
                    If scrollCounter < lineChars - 1 Then
                        xOffset = xOffset + charWidth + hSpace
                        scrollCounter += 1
                    Else
                        xOffset = 0
                        scrollCounter = 0
                    End If
                Else
                    ' The last character moves to the front, which scrolls the marquee right.
                    Dim Temp As String = displayText.Substring(Len(displayText) - 1, 1)
                    displayText = Temp + displayText.Substring(0, Len(displayText) - 1)
                End If
            End If
        End If
        ' Passing False invalidates only this control's own area, not its child controls.
        Me.Invalidate(False)
    End Sub

    ''' <summary>
    ''' The grid size is recalculated here; clearing textPrepared makes the next paint rebuild
    ''' textLines and displayText for it.
    ''' </summary>
    Private Sub Me_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Only the grid is recomputed. xOffset, yOffset and the counters keep their values, unlike
        ' a matrix size change.
        lineChars = Fix(CDbl(Width) / CDbl(charWidth + hSpace))
        visibleLines = Fix(CDbl(Height) / CDbl(charHeight + vSpace))
        textPrepared = False
    End Sub

    ' // Calcola il punto iniziale del bitmap da visualizzare
    Private Sub GetCharRect(ByVal Index As Char, ByRef destRect As Rectangle)
        ' Any Asc result outside 0x20–0x7E is drawn as a space, so every code maps to a cell that
        ' exists in the glyph sheet.
        If Asc(Index) >= &H7F OrElse Asc(Index) <= &H1F Then Index = " "c
        Dim xSource As Integer
        Dim ySource As Integer
        Dim selectValue As Integer = Asc(Index)
        Dim lastCoordinata As Integer = 0

        ' Codes 32–126 become indexes 0–94. The row is index \ 32 and the column is index Mod 32.
        ' For example, 'A' (65) gives 33: row 1, column 1, so for Small the source is at x = 16, y
        ' = 22.
        xSource = selectValue - 32
        If xSource < 32 Then '// Row 1
            xSource *= (charWidth + hSpace)
        ElseIf xSource < 64 Then '// Row 2
            xSource = (xSource - 32) * (charWidth + hSpace)
            lastCoordinata = 1
        Else                 '// Row 3
            xSource = (xSource - 64) * (charWidth + hSpace)
            lastCoordinata = 2
        End If

        ySource = lastCoordinata * (charHeight + vSpace)

        ' The source rectangle covers the glyph only, not the spacing after it. The result goes
        ' back through the ByRef destRect.
        destRect = New Rectangle(xSource, ySource, charWidth, charHeight)
    End Sub

    ''' <summary>
    ''' Clears the client area to BackColor, then covers the visible grid with the background
    ''' character. That cell is recoloured once into a small bitmap, and the bitmap is then tiled.
    ''' OnPaint calls this with the screen Graphics, beneath the text layer.
    ''' </summary>
    Public Sub TappezzaSfondo(ByVal buff As Graphics)
        '/// Pulisce il background 
        Dim yConta, xConta As Integer
        Dim xDest As Integer = hSpace
        Dim yDest As Integer = vSpace
        Dim backBrush As New SolidBrush(BackColor)
        buff.FillRectangle(backBrush, DisplayRectangle)

        '// Structures
        '----------------------------------------------------------------------------
        '// Configure Rectangle
        Dim destRect As Rectangle = Rectangle.Empty
        Dim sourceRect As Rectangle = Rectangle.Empty

        ' The tile glyph comes from Appearance.BackgroundCharCode, through the same range check
        ' and sheet lookup as text characters.
        GetCharRect(Chr(Appearance.BackgroundCharCode), sourceRect)

        Dim srcBitmap As New Bitmap(charWidth, charHeight)
        destRect = New Rectangle(0, 0, charWidth, charHeight)
        Dim g As Graphics = Graphics.FromImage(srcBitmap)
        g.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, charWidth, charHeight, GraphicsUnit.Pixel, imageAttr)

        ' One tile is drawn per visible cell. For Small on a 200 × 50 control, tiles start at x =
        ' 2, 18, … 178 and at y = 2 and 24.
        For yConta = 1 To visibleLines
            For xConta = 1 To lineChars
                destRect = New Rectangle(xDest, yDest, charWidth, charHeight)
                '// Draw Bitmap
                buff.DrawImage(srcBitmap, destRect, 0, 0, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                '// Compute Horizontal Coordinate
                xDest += CType(charWidth + hSpace, Int32)
            Next
            '// Compute vertical coordinate
            xDest = hSpace
            yDest += CType(charHeight + vSpace, Int32)
        Next
        backBrush.Dispose()
        backBrush = Nothing
        g.Dispose()
        g = Nothing
        srcBitmap.Dispose()
        srcBitmap = Nothing
    End Sub

    ''' <summary>
    ''' Draws one frame. The background tiles go straight to the screen, and the text is drawn into
    ''' textArea at cell coordinates. textArea is placed into an off-screen bitmap at (hSpace,
    ''' vSpace), and that bitmap is copied over the tiles. The border goes on last. The position
    ''' comes from xOffset, yOffset, scrollCounter and lineCounter, which the tick maintains.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Nothing at all is painted while Varie.cl is −1.
        If Varie.cl = -1 Then Exit Sub
        ' A runtime error anywhere below, such as an index past the end of the text, continues at
        ' the next statement instead of aborting the paint.
        On Error Resume Next
        ' The start time is kept to measure how long this paint takes, for the timer restart at
        ' the end.
        Dim began As Date = Now
        '/// Your user control paint code here

        '// Configure Rectangle
        Dim destRect As New Rectangle()
        Dim sourceRect As New Rectangle()
        Dim xConta As Integer
        Dim yConta As Integer
        Dim j As Integer
        Dim temp As String
        '// Structures
        '----------------------------------------------------------------------------
        If textPrepared = False Then
            '// Numero di caratteri riferiti al Display.Text
            textLength = Len(screenTextValue)
            ' The same line count and padding as in SetMatrixSize. Here the offsets and counters
            ' are not reset, so a text, wrap or resize change keeps the current scroll position.
            If (CDbl(textLength) / CDbl(lineChars)) <= 1 Then
                '// Numero di linee del Display.Text
                textLines = 1
            Else
                If (CDbl(textLength) / CDbl(lineChars)) > Fix(CDbl(textLength) / CDbl(lineChars)) Then
                    textLines = CSng(Fix(CDbl(textLength) / CDbl(lineChars)) + 1)
                Else
                    textLines = CSng(Fix(CDbl(textLength) / CDbl(lineChars)))
                End If
            End If

            '// Numero di caratteri spazio da aggiungere in caso di rimanenze
            lastLineChars = CSng(textLength) - (textLines - 1) * lineChars
            If lastLineChars > 0 Then
                '// Spazio vuoto
                temp = New String(Chr(Appearance.BackgroundCharCode), lineChars - lastLineChars)
                displayText = screenTextValue & temp
            End If
            textPrepared = True
        End If
        '------------------------------------------------------------------------------------------- ------------- -----
        '// Legenda
        ' lineChars = Visible Characters Per line
        ' lastLineChars = Characters on nearlast line
        ' visibleLines = Visible Lines
        ' textLines = Text Lines
        ' textLength = Text Characters
        '------------------------------------------------------------------------------------------- ------------- -----
        Dim displayWidth As Integer = DisplayRectangle.Width
        'copy to an off screen buffer to reduce flicker 
        Dim bufferBitmap As New Bitmap(displayWidth, DisplayRectangle.Height)
        ' A new Bitmap starts fully transparent, so wherever no glyph is drawn, the tiles painted
        ' beneath it show through.
        Dim buff As Graphics = Graphics.FromImage(bufferBitmap)

        '// Background
        TappezzaSfondo(e.Graphics)
        ' With empty text, only the background tiles and the border are painted.
        If Len(screenTextValue) = 0 Then
            ControlPaint.DrawBorder3D(e.Graphics, 0, 0, Width, Height, Appearance.Border3DStyle)
            Exit Sub
        End If

        '// Starting absolute coordinates
        '---------------------------------------------------------------------------------
        Dim xStart As Single = xOffset
        ' xStart2 and yStart2 are the origin of the second copy of the text, which shows the part
        ' that has scrolled past one edge, redrawn from the opposite edge.
        Dim xStart2 As Single = 0
        Dim yStart2 As Single = 0
        Dim yStart As Single = 0
        ' The text layer uses cell coordinates starting at 0. Glyphs placed at negative x or past
        ' the edge are clipped by DrawImage.
        Dim textArea As New Bitmap(Width, Height)
        Dim textAreaG As Graphics = Graphics.FromImage(textArea)
        destRect = Rectangle.Empty
        sourceRect = Rectangle.Empty
        If WordWrap Then
            '/////////////////////////////////////////////////////////////////////////////////////////////////////// 
            '// Word Wrap - Left direction 
            '///////////////////////////////////////////////////////////////////////////////////////////////////////  
            If ScrollDirection = ScrollDirections.Left Then
                ' The first copy starts at xOffset. When Start is on, the second copy starts at x
                ' = 0 with character scrollCounter; while xOffset equals −scrollCounter pitches,
                ' the two copies overlap exactly.
                If textLines = 1 Then
                    '// Text's length is shorter than display
                    For xConta = 0 To textLength - 1
                        destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                        '// Modify rectangle to extract
                        GetCharRect(screenTextValue.Chars(xConta), sourceRect)
                        '// Draw Bitmap
                        textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                        '// Compute Horizontal Coordinate
                        xStart = xStart + charWidth + hSpace
                    Next
                    '// Seconda parte
                    If startValue Then
                        xStart2 = 0
                        ' After a wrap, the first copy re-enters at the right and this copy shows
                        ' the tail still leaving on the left. For example, with 12 cells, 8
                        ' characters and scrollCounter 3, characters 0–2 fill cells 9–11 and
                        ' characters 3–7 fill cells 0–4.
                        For xConta = scrollCounter To textLength - 1
                            destRect = New Rectangle(xStart2, yStart, charWidth, charHeight)
                            '// Modify rectangle to extract
                            GetCharRect(screenTextValue.Chars(xConta), sourceRect)
                            '// Draw Bitmap
                            textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                            '// Compute Horizontal Coordinate
                            xStart2 = xStart2 + charWidth + hSpace
                        Next
                    End If
                Else    '// Text's length is bigger than display
                    'Parte uguale per tutte le linee
                    For yConta = 1 To textLines - 1
                        For xConta = 0 To lineChars - 1
                            destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                            '// Modify rectangle to extract
                            GetCharRect(screenTextValue.Chars(((yConta - 1) * lineChars) + xConta), sourceRect)
                            '// Draw Bitmap
                            textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                            '// Compute Horizontal Coordinate
                            xStart += (charWidth + hSpace)
                        Next

                        ' Each row starts again from the same horizontal offset, so all lines keep
                        ' their alignment.
                        xStart = xOffset
                        '// Seconda parte
                        If Start Then
                            xStart2 = 0
                            For xConta = scrollCounter To lineChars - 1
                                destRect = New Rectangle(xStart2, yStart, charWidth, charHeight)
                                '// Modify rectangle to extract
                                GetCharRect(screenTextValue.Chars(((yConta - 1) * lineChars) + xConta), sourceRect)
                                '// Draw Bitmap
                                textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                                '// Compute Horizontal Coordinate
                                xStart2 += (charWidth + hSpace)
                            Next
                        End If

                        yStart = yStart + charHeight + vSpace
                    Next

                    '// Caratteri Spazio
                    lastLineChars = CSng(textLength) - (textLines - 1) * lineChars
                    If lastLineChars = 0 Then Exit Sub
                    For xConta = 0 To lastLineChars - 1
                        destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                        '// Modify rectangle to extract
                        GetCharRect(screenTextValue.Chars(((textLines - 1) * lineChars) + xConta), sourceRect)
                        '// Draw Bitmap
                        textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                        '// Compute Horizontal Coordinate
                        xStart = xStart + charWidth + hSpace
                    Next

                    '// Seconda parte
                    If Start Then
                        xStart2 = 0
                        For xConta = scrollCounter To lastLineChars - 1
                            destRect = New Rectangle(xStart2, yStart, charWidth, charHeight)
                            '// Modify rectangle to extract
                            GetCharRect(screenTextValue.Chars(((textLines - 1) * lineChars) + xConta), sourceRect)
                            '// Draw Bitmap
                            textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                            '// Compute Horizontal Coordinate
                            xStart2 = xStart2 + charWidth + hSpace
                        Next
                    End If
                End If
                ' The offset (hSpace, vSpace) lines the text cells up with the background tiles
                ' that TappezzaSfondo placed.
                buff.DrawImage(textArea, hSpace, vSpace)
                '/////////////////////////////////////////////////////////////////////////////////////////////////////// 
                '// Word Wrap - Right direction
                '/////////////////////////////////////////////////////////////////////////////////////////////////////// 
            ElseIf ScrollDirection = ScrollDirections.Right Then
                If textLines = 1 Then
                    ' // Text's length is shorter than display
                    For xConta = 0 To textLength - 1
                        '// Modify rectangle to extract
                        destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                        GetCharRect(screenTextValue.Chars(xConta), sourceRect)
                        '// Draw Bitmap
                        textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                        '// Compute Horizontal Coordinate
                        xStart = xStart + charWidth + hSpace
                        ' Once scrollCounter exceeds the free cells (lineChars - textLength), the
                        ' tail of the text is drawn again from x = 0. For example, with 22 cells,
                        ' 8 characters and scrollCounter 17, j runs from 5 to 7.
                        If scrollCounter > lineChars - textLength And Start Then
                            '// Calculate the seconda parte starting point
                            xStart2 = 0
                            For j = lineChars - scrollCounter To textLength - 1
                                '// Modify rectangle to extract
                                destRect = New Rectangle(xStart2, yStart, charWidth, charHeight)
                                GetCharRect(screenTextValue.Chars(j), sourceRect)
                                '// Draw Bitmap
                                textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                                '// Compute Horizontal Coordinate
                                xStart2 = xStart2 + charWidth + hSpace
                            Next
                        End If
                    Next
                Else    '// Text's length is bigger than screen
                    'Parte uguale per tutte le linee
                    For yConta = 1 To textLines - 1
                        ' Only the characters that still fit are drawn at xOffset; the rest come
                        ' back at the left. With 12 cells and xOffset three pitches in, characters
                        ' 0–8 fill cells 3–11, and the loop below puts characters 9–11 in cells
                        ' 0–2.
                        For xConta = 0 To lineChars - 1 - scrollCounter
                            '// Modify rectangle to extract
                            destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                            GetCharRect(screenTextValue.Chars(((yConta - 1) * lineChars) + xConta), sourceRect)
                            '// Draw Bitmap
                            textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                            '// Compute Horizontal Coordinate
                            xStart = xStart + charWidth + hSpace
                        Next
                        xStart = xOffset

                        If Start Then
                            '// Calculate the seconda parte starting point
                            xStart2 = 0
                            '// Load remanent part of text
                            For xConta = lineChars - scrollCounter To lineChars - 1
                                destRect = New Rectangle(xStart2, yStart, charWidth, charHeight)
                                '// Modify rectangle to extract
                                GetCharRect(screenTextValue.Chars(((yConta - 1) * lineChars) + xConta), sourceRect)
                                '// Draw Bitmap
                                textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                                '// Compute Horizontal Coordinate
                                xStart2 = xStart2 + charWidth + hSpace
                            Next
                        End If
                        yStart = yStart + charHeight + vSpace
                    Next

                    '// Caratteri Spazio
                    lastLineChars = CSng(textLength) - (textLines - 1) * lineChars
                    If lastLineChars = 0 Then Exit Sub
                    For xConta = 0 To lastLineChars - 1
                        destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                        '// Modify rectangle to extract
                        GetCharRect(screenTextValue.Chars(((textLines - 1) * lineChars) + xConta), sourceRect)
                        '// Draw Bitmap
                        textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                        '// Compute Horizontal Coordinate
                        xStart = xStart + charWidth + hSpace
                    Next

                    ' The last line wraps only when it reaches past the right edge. With 12 cells,
                    ' 6 characters and scrollCounter 8, the characters fill cells 8–13, so
                    ' characters 4 and 5 are redrawn in cells 0 and 1.
                    If lastLineChars > lineChars - scrollCounter And Start Then
                        '// Calculate the seconda parte starting point
                        xStart2 = 0
                        '// Draw seconda parte
                        For xConta = lineChars - scrollCounter To lastLineChars - 1
                            destRect = New Rectangle(xStart2, yStart, charWidth, charHeight)
                            '// Modify rectangle to extract
                            GetCharRect(screenTextValue.Chars(((textLines - 1) * lineChars) + xConta), sourceRect)
                            '// Draw Bitmap
                            textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                            '// Compute Horizontal Coordinate
                            xStart2 = xStart2 + charWidth + hSpace
                        Next
                    End If
                End If
                buff.DrawImage(textArea, hSpace, vSpace)
                '/////////////////////////////////////////////////////////////////////////////////////////////////////// 
                '// Word Wrap - Up direction
                '/////////////////////////////////////////////////////////////////////////////////////////////////////// 
            ElseIf ScrollDirection = ScrollDirections.Up Then
                ' // Text's length is shorter than display
                If textLines = 1 Then
                    ' A single line is drawn at both offsets. yOffset carries the vertical motion,
                    ' and xOffset keeps whatever horizontal position was last reached.
                    xStart = xOffset
                    yStart = yOffset
                    For xConta = 0 To textLength - 1
                        '// Modify rectangle to extract
                        destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                        GetCharRect(screenTextValue.Chars(xConta), sourceRect)
                        '// Draw Bitmap
                        textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                        '// Compute Horizontal Coordinate
                        xStart = xStart + charWidth + hSpace
                    Next
                    '// Text's length is bigger than display
                ElseIf textLines > visibleLines Then
                    ' When the text has more lines than the display, the tick rotates displayText
                    ' by whole lines. The first visibleLines lines are drawn from the top, and
                    ' every cell is filled because of the padding.
                    yStart = 0
                    For yConta = 1 To visibleLines
                        xStart = xOffset
                        For xConta = 0 To lineChars - 1
                            '// Modify rectangle to extract
                            destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                            GetCharRect(displayText.Chars(((yConta - 1) * lineChars) + xConta), sourceRect)
                            '// Draw Bitmap
                            textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                            '// Compute Horizontal Coordinate
                            xStart = xStart + charWidth + hSpace
                        Next
                        yStart = yStart + charHeight + vSpace
                    Next
                Else
                    ' Text that fits moves as a block starting at yOffset. Lines pushed below the
                    ' bottom row are redrawn from the top by the block below.
                    yStart = yOffset
                    '// Load remanent part of text
                    For yConta = 1 To CType(textLines - 1, Int32)
                        xStart = xOffset
                        For xConta = 0 To lineChars - 1
                            '// Modify rectangle to extract
                            destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                            GetCharRect(screenTextValue.Chars(((yConta - 1) * lineChars) + xConta), sourceRect)
                            '// Draw Bitmap
                            textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                            '// Compute Horizontal Coordinate
                            xStart += (charWidth + hSpace)
                        Next
                        yStart = yStart + charHeight + vSpace
                    Next
                    xStart = xOffset
                    '// Caratteri Spazio
                    For xConta = 0 To lastLineChars - 1
                        '// Modify rectangle to extract
                        destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                        GetCharRect(screenTextValue.Chars(((textLines - 1) * lineChars) + xConta), sourceRect)
                        '// Draw Bitmap
                        textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                        '// Compute Horizontal Coordinate
                        xStart += (charWidth + hSpace)
                    Next
                    If (visibleLines - lineCounter) < textLines - 1 Then
                        yStart2 = 0
                        For yConta = visibleLines - lineCounter + 2 To textLines - 1
                            xStart2 = xOffset
                            For xConta = 0 To lineChars - 1
                                '// Modify rectangle to extract
                                destRect = New Rectangle(xStart2, yStart2, charWidth, charHeight)
                                GetCharRect(screenTextValue.Chars(((yConta - 1) * lineChars) + xConta), sourceRect)
                                '// Draw Bitmap
                                textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                                '// Compute Horizontal Coordinate
                                xStart2 = xStart2 + charWidth + hSpace
                            Next
                            yStart2 = yStart2 + charHeight + vSpace
                        Next
                        xStart2 = xOffset
                        For xConta = 0 To lastLineChars - 1
                            '// Modify rectangle to extract
                            destRect = New Rectangle(xStart2, yStart2, charWidth, charHeight)
                            GetCharRect(screenTextValue.Chars(((textLines - 1) * lineChars) + xConta), sourceRect)
                            '// Draw Bitmap
                            textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                            '// Compute Horizontal Coordinate
                            xStart2 += (charWidth + hSpace)
                        Next
                    End If
                End If
                buff.DrawImage(textArea, hSpace, vSpace)
                '/////////////////////////////////////////////////////////////////////////////////////////////////////// 
                '// Word Wrap - Down direction
                '/////////////////////////////////////////////////////////////////////////////////////////////////////// 
            ElseIf ScrollDirection = ScrollDirections.Down Then
                ' // Text's length is shorter than display
                If textLines = 1 Then
                    ' The drawing is identical to Up; the two directions differ only in how the
                    ' tick moves yOffset, lineCounter and displayText.
                    xStart = xOffset
                    yStart = yOffset
                    For xConta = 0 To textLength - 1
                        '// Modify rectangle to extract
                        destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                        GetCharRect(screenTextValue.Chars(xConta), sourceRect)
                        '// Draw Bitmap
                        textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                        '// Compute Horizontal Coordinate
                        xStart = xStart + charWidth + hSpace
                    Next
                    '// Text's length is bigger than display
                ElseIf textLines > visibleLines Then
                    yStart = 0
                    For yConta = 1 To visibleLines
                        xStart = xOffset
                        For xConta = 0 To lineChars - 1
                            '// Modify rectangle to extract
                            destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                            GetCharRect(displayText.Chars(((yConta - 1) * lineChars) + xConta), sourceRect)
                            '// Draw Bitmap
                            textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                            '// Compute Horizontal Coordinate
                            xStart = xStart + charWidth + hSpace
                        Next
                        yStart = yStart + charHeight + vSpace
                    Next
                Else
                    yStart = yOffset
                    '// Load remanent part of text
                    For yConta = 1 To CType(textLines - 1, Int32)
                        xStart = xOffset
                        For xConta = 0 To lineChars - 1
                            '// Modify rectangle to extract
                            destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                            GetCharRect(screenTextValue.Chars(((yConta - 1) * lineChars) + xConta), sourceRect)
                            '// Draw Bitmap
                            textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                            '// Compute Horizontal Coordinate
                            xStart += (charWidth + hSpace)
                        Next
                        yStart = yStart + charHeight + vSpace
                    Next
                    xStart = xOffset
                    '// Caratteri Spazio
                    For xConta = 0 To lastLineChars - 1
                        '// Modify rectangle to extract
                        destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                        GetCharRect(screenTextValue.Chars(((textLines - 1) * lineChars) + xConta), sourceRect)
                        '// Draw Bitmap
                        textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                        '// Compute Horizontal Coordinate
                        xStart += (charWidth + hSpace)
                    Next
                    If (visibleLines - lineCounter) < textLines - 1 Then
                        yStart2 = 0
                        For yConta = visibleLines - lineCounter + 2 To textLines - 1
                            xStart2 = xOffset
                            For xConta = 0 To lineChars - 1
                                '// Modify rectangle to extract
                                destRect = New Rectangle(xStart2, yStart2, charWidth, charHeight)
                                GetCharRect(screenTextValue.Chars(((yConta - 1) * lineChars) + xConta), sourceRect)
                                '// Draw Bitmap
                                textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                                '// Compute Horizontal Coordinate
                                xStart2 = xStart2 + charWidth + hSpace
                            Next
                            yStart2 = yStart2 + charHeight + vSpace
                        Next
                        xStart2 = xOffset
                        For xConta = 0 To lastLineChars - 1
                            '// Modify rectangle to extract
                            destRect = New Rectangle(xStart2, yStart2, charWidth, charHeight)
                            GetCharRect(screenTextValue.Chars(((textLines - 1) * lineChars) + xConta), sourceRect)
                            '// Draw Bitmap
                            textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                            '// Compute Horizontal Coordinate
                            xStart2 += (charWidth + hSpace)
                        Next
                    End If
                End If
                buff.DrawImage(textArea, hSpace, vSpace)
            End If
        Else
            '/////////////////////////////////////////////////////////////////////////////////////////////////////// 
            '// No Word Wrap
            '/////////////////////////////////////////////////////////////////////////////////////////////////////// 
            If ScrollDirection = ScrollDirections.Left Or ScrollDirection = ScrollDirections.Down Or ScrollDirection = ScrollDirections.Up Then
                ' Soglia minima
                ' // Text's length is shorter than display
                If textLines = 1 Then
                    '// Parte iniziale del testo
                    For xConta = 0 To textLength - 1
                        destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                        '// Modify rectangle to extract
                        GetCharRect(screenTextValue.Chars(xConta), sourceRect)
                        '// Draw Bitmap
                        textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                        '// Compute Horizontal Coordinate
                        xStart = xStart + charWidth + hSpace
                    Next
                    '// Seconda parte
                    If startValue Then
                    xStart2 = 0
                    For xConta = scrollCounter To textLength - 1
                        '// Modify rectangle to extract
                        destRect = New Rectangle(xStart2, yStart, charWidth, charHeight)
                        GetCharRect(screenTextValue.Chars(xConta), sourceRect)
                        '// Draw Bitmap
                        textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                        '// Compute Horizontal Coordinate
                        xStart2 = xStart2 + charWidth + hSpace
                    Next
                    End If
                Else
                    ' Multi-line text without wrapping shows one row: the first lineChars
                    ' characters of displayText, which the tick rotates by one character.
                    xStart = 0
                    '// Load remanent part of text
                    For xConta = 0 To lineChars - 1
                        '// Modify rectangle to extract
                        destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                        GetCharRect(displayText.Chars(xConta), sourceRect)
                        '// Draw Bitmap
                        textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                        '// Compute Horizontal Coordinate
                        xStart = xStart + charWidth + hSpace
                    Next
                End If
            Else
                ' A single line moving right is drawn as for wrapped Right, except that the
                ' wrapped copy is drawn whether or not Start is set.
                If textLines = 1 Then ' Soglia minima
                    '// Parte iniziale del testo
                    For xConta = 0 To textLength - 1
                        destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                        '// Modify rectangle to extract
                        GetCharRect(screenTextValue.Chars(xConta), sourceRect)
                        '// Draw Bitmap
                        textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                        '// Compute Horizontal Coordinate
                        xStart = xStart + charWidth + hSpace
                        ' Once scrollCounter exceeds the free cells, the characters from index
                        ' lineChars - scrollCounter are drawn again from the left edge.
                        If scrollCounter > lineChars - textLength Then
                            '// Calculate the seconda parte starting point
                            xStart2 = 0
                            '// Load remanent part of text
                            For yConta = lineChars - scrollCounter To textLength - 1
                                destRect = New Rectangle(xStart2, yStart, charWidth, charHeight)
                                '// Modify rectangle to extract
                                GetCharRect(screenTextValue.Chars(yConta), sourceRect)
                                '// Draw Bitmap
                                textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                                '// Compute Horizontal Coordinate
                                xStart2 = xStart2 + charWidth + hSpace
                            Next
                        End If
                    Next
                Else
                    ' The same single-row marquee as for Left, fed by the rightward rotation in
                    ' the tick.
                    xStart = 0
                    '// Load remanent part of text
                    For xConta = 0 To lineChars - 1
                        destRect = New Rectangle(xStart, yStart, charWidth, charHeight)
                        '// Modify rectangle to extract
                        GetCharRect(displayText.Chars(xConta), sourceRect)
                        '// Draw Bitmap
                        textAreaG.DrawImage(matrixBitmap, destRect, sourceRect.X, sourceRect.Y, sourceRect.Width, sourceRect.Height, GraphicsUnit.Pixel, imageAttr)
                        '// Compute Horizontal Coordinate
                        xStart = xStart + charWidth + hSpace
                    Next
                End If
            End If
            buff.DrawImage(textArea, hSpace, vSpace)
        End If
        ' The off-screen text layer is copied over the tiles already painted on the screen
        ' Graphics.
        e.Graphics.DrawImage(bufferBitmap, 0, 0)
        textArea.Dispose()
        textArea = Nothing
        textAreaG.Dispose()
        textAreaG = Nothing
        buff.Dispose()
        buff = Nothing
        bufferBitmap.Dispose()
        bufferBitmap = Nothing
        ' The 3D border is drawn after the text, so glyphs never cover it.
        ControlPaint.DrawBorder3D(e.Graphics, 0, 0, Width, Height, Appearance.Border3DStyle)
        ' A paint that outlasts the interval restarts the timer, so that the next tick comes a whole
        ' interval after it, as on Windows, where a paint is served before a timer. Mono runs every due
        ' timer first, before each paint and each key it reads: a tick due again by now would ask for
        ' the client area anew while this control's frame still waited at the head of the paint queue,
        ' and the window's other controls would get no paint.
        If startValue AndAlso (Now - began).TotalMilliseconds > MDisplayTimer.Interval Then MDisplayTimer.Stop() : MDisplayTimer.Start()
    End Sub
#End Region


    ''' <summary>
    ''' Within MDisplay, the unqualified Description(...) attributes resolve to this nested type
    ''' rather than the base one. Their text is therefore looked up in resources each time the
    ''' description is read.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)> Public Class DescriptionAttribute
        Inherits System.ComponentModel.DescriptionAttribute
        Dim propertyName As String
        Public Sub New(ByVal Proprieta As String)
            MyBase.New()
            ' The argument is stored as a resource key, not as the description text itself.
            propertyName = Proprieta '// Salva il nome della proprietà
        End Sub
        ''' <summary>
        ''' The resource set is chosen from Varie.Lingua at read time, so a change to Language
        ''' affects descriptions that were already attached.
        ''' </summary>
        Public Overrides ReadOnly Property Description() As String
            Get
                Dim currentAssembly As Assembly = System.Reflection.Assembly.GetExecutingAssembly()
                Dim Contenitore As String = ""
                ' Lingua 1 selects the Knob_it resources, 2 selects Knob_zh-CHS, and every other
                ' value selects Knob_en-GB.
                If Varie.Lingua = 1 Then
                    Contenitore = currentAssembly.GetName.Name & ".Knob_it"
                ElseIf Varie.Lingua = 2 Then
                    Contenitore = currentAssembly.GetName.Name & ".Knob_zh-CHS"
                Else
                    Contenitore = currentAssembly.GetName.Name & ".Knob_en-GB"
                End If
                ' A new ResourceManager is built on every read, which picks up the language
                ' current at that moment.
                Dim rm As New ResourceManager(Contenitore, currentAssembly)
                '// Stringa relativa alla proprietà che abbiamo passato alla classe
                If propertyName = "Language" Then
                    If Varie.Lingua = 1 Then
                        Return rm.GetString(propertyName) & vbCr & vbLf & "N.B.: Affinché le modifiche apportate al controllo vengano visualizzate in tutte le finestre di progettazione aperte, è necessario ricompilare il progetto." '// Ritorna il valore letto
                    ElseIf Varie.Lingua = 2 Then
                        Return rm.GetString(propertyName) & vbCr & vbLf & "注： 您在其中任一必须重建您的项目为对控制的变动出现开放设计师。" '// Ritorna il valore letto
                    Else
                        Return rm.GetString(propertyName) & vbCr & vbLf & "Note: You must rebuild your project for the changes to control to show up in any open designers." '// Ritorna il valore letto
                    End If
                Else
                    ' Every other key returns the resource string for the chosen language, or
                    ' Nothing if that key is missing.
                    Return rm.GetString(propertyName) '// Ritorna il valore letto
                End If
            End Get
        End Property
    End Class
End Class
#End Region
End Namespace
