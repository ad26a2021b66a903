' Implements a round gauge control drawn entirely in code: a face disk, an optional colored band,
' tick divisions, value labels, and a needle, triangle, dot or filled trace whose angle follows
' Values.Value. Three settings objects, Appearance, Values and ScaleProperties, plus KeyInput, are
' held in WithEvents fields; their change events recompute shared geometry such as the arc in
' radians and the value per radian, then invalidate. Presses and drags inside the face radius, and
' the configured increment and decrement keys, turn input into a value; the Values handler then
' raises ValueChanged, and the input handlers raise Scroll. Each paint runs DrawMeter, which
' recomputes center and arc state and draws the layers in a fixed order. It then either cuts the
' window region to the drawn parts when BackgroundTransparent is set, or resets the region to the
' full rectangle.
Option Explicit On
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace DraleVik
''' <summary>
''' The license provider named here is the one LicenseManager.Validate consults in the constructor;
''' the designer lists Appearance as the default property and Scroll as the default event.
''' </summary>
<LicenseProvider(GetType(LicWindowsFileLicenseProvider)), _
DefaultProperty("Appearance"), Designer(GetType(MeterControlDesigner)), _
DefaultEvent("Scroll"), ToolboxBitmap(GetType(System.Drawing.Bitmap), "Meter.bmp")> _
Public Class Meter

#Region "    Appearance    "

    ''' <summary>
    ''' Replaces the designer description with text looked up each time it is read, so the Property
    ''' grid shows it in the language held by Varie.Lingua; the constructor argument is a resource
    ''' key, not the text itself.
    ''' </summary>
    <System.AttributeUsage(System.AttributeTargets.Property)> _
    Public Class DescriptionAttribute
        Inherits System.ComponentModel.DescriptionAttribute

        ''' <summary>
        ''' Resource key given to the constructor; it is also compared with "Language" to decide
        ''' whether the rebuild note is appended.
        ''' </summary>
        Private _description As String

        Sub New(ByVal Proprieta As String)
            _description = Proprieta
        End Sub

        ''' <summary>
        ''' Builds a new ResourceManager on every read. The base name is the executing assembly's
        ''' name plus a suffix chosen by Varie.Lingua: 1 selects the Italian set, 2 the Chinese set,
        ''' and every other value, including 0 and 3, the en-GB set.
        ''' </summary>
        Public Overrides ReadOnly Property Description() As String
            Get
                Dim myAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
                Dim LocalLang As String = ""
                If Varie.Lingua = 1 Then
                    LocalLang = myAssembly.GetName.Name() + ".Knob_it"
                ElseIf Varie.Lingua = 2 Then
                    LocalLang = myAssembly.GetName.Name() + ".Knob_zh-CHS"
                Else
                    LocalLang = myAssembly.GetName.Name() + ".Knob_en-GB"
                End If
                Dim rm As New System.Resources.ResourceManager(LocalLang, myAssembly)
                ' Only the Language key gets a second line after a CrLf, a fixed note picked by
                ' the same Lingua test; the English one asks for a rebuild before open designers
                ' show the change.
                If _description = "Language" Then
                    If Varie.Lingua = 1 Then
                        Return rm.GetString(_description) + ControlChars.CrLf + "N.B.: Affinché le modifiche apportate a DraleVik.Meter vengano visualizzate in tutte le finestre di progettazione aperte, è necessario ricompilare il progetto."
                    ElseIf Varie.Lingua = 2 Then
                        Return rm.GetString(_description) + ControlChars.CrLf + "注： 您在其中任一必须重建您的项目为对 DraleVik.Meter 的变动出现开放设计师。"
                    Else
                        Return rm.GetString(_description) + ControlChars.CrLf + "Note: You must rebuild your project for the changes to DraleVik.Meter to show up in any open designers."
                    End If
                Else
                    ' Any other key returns the looked-up text alone.
                    Return rm.GetString(_description)
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Stored as a Byte in m_Language and copied into Varie.Lingua; only the values 1 and 2 select
    ''' non-English resources in DescriptionAttribute.
    ''' </summary>
    Public Enum LocalLanguage As Byte
        English = 0
        Italian = 1
        Chinese = 2
        ' Names of the demos' version: Default is English; Spanish has no description set and reads English.
        [Default] = 0
        Spanish = 3
    End Enum
    '
    '   Lingua delle descrizioni
    '
    Private m_Language As Byte
    ''' <summary>
    ''' The setter also writes Varie.Lingua, which every DescriptionAttribute reads, so the last
    ''' Meter that sets Language decides the description language for all of them; Proprieta sets
    ''' English in the constructor. RefreshProperties.Repaint makes the grid redraw, so the
    ''' descriptions are read again.
    ''' </summary>
    <Description("Language"), MergableProperty(True), EditorBrowsable(EditorBrowsableState.Always), _
    RefreshProperties(RefreshProperties.Repaint), Browsable(True)> _
    Property Language() As LocalLanguage
        Get
            Return CType(m_Language, LocalLanguage)
        End Get
        Set(ByVal Value As LocalLanguage)
            m_Language = Value
            Varie.Lingua = Value
        End Set
    End Property
    '
    '   Trasparenza dello sfondo
    '
    Private m_BackgroundTransparent As Boolean
    ''' <summary>
    ''' When True, DrawMeter calls CreateRegion, which cuts the window region to the painted shapes
    ''' and draws the tooltip as part of that region instead of through Knob_Temp. When False, the
    ''' region is reset to the full rectangle. The setter only invalidates, so the switch takes
    ''' effect on the next paint.
    ''' </summary>
    <MergableProperty(True), Description("BackgroundTransparent"), DefaultValue(False), _
    RefreshProperties(RefreshProperties.Repaint), Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always)> _
    Property BackgroundTransparent() As Boolean
        Get
            Return m_BackgroundTransparent
        End Get
        Set(ByVal BackgroundTransparent As Boolean)
            m_BackgroundTransparent = BackgroundTransparent
            Me.Invalidate()
        End Set
    End Property

#End Region

#Region "    Proprietà    "

#Region "    MeterAppearance    "
    '
    '   Proprietà per settare le caratteristiche visive del vumeter
    '
    Private WithEvents m_MeterAppearance As MeterAppearance = New MeterAppearance(290, 250, Color.Blue, Color.Green, Color.Yellow, Color.Red, True, 50, True, Color.Black, 1, 0, False, Color.Black, Color.Black, Color.Black, Color.Black, 10, True, 10, 1, Color.White, LinearGradientMode.ForwardDiagonal, True, CSng(Me.Size.Width / 2 - 25), MeterAppearance.StyleMeter.StyleFlat)
    ''' <summary>
    ''' Content serialization makes the designer write the nested settings of MeterAppearance
    ''' instead of replacing the object. Assigning a new object to the WithEvents field moves the
    ''' AppearancePropertyChanged handler to it. The setter then calls three of its change methods
    ''' directly, so the new object's sub-settings are handled as if each had changed. The default
    ''' object is built when field initializers run, right after MyBase.New, so its size-based
    ''' argument reads Me.Size at that moment.
    ''' </summary>
    <RefreshProperties(RefreshProperties.All), Category("Appearance"), Browsable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    Description("Appearance"), Bindable(False)> _
    Property Appearance() As MeterAppearance
        Get
            Appearance = m_MeterAppearance
        End Get
        Set(ByVal Value As MeterAppearance)
            m_MeterAppearance = Value
            m_MeterAppearance.BackgroundScale_BackgroundScalePropertyChanged()
            m_MeterAppearance.CursorProperties_CursorPropertyChanged()
            m_MeterAppearance.Divisions_DivisionsPropertyChanged()
        End Set
    End Property

    ''' <summary>
    ''' e names the changed property. ArcStart and ArcEnd are converted from degrees to radians,
    ''' e.g. 225 becomes 3.927. Radius sets faceRadius, which DrawFront recomputes as Radius + 1 on
    ''' each paint. Every change invalidates, whether or not its name is one of these.
    ''' </summary>
    Private Sub m_MeterAppearance_AppearancePropertyChanged(ByVal e As String) Handles m_MeterAppearance.AppearancePropertyChanged
        If e = "ArcStart" Or e = "ArcEnd" Then
            ' Both angles are refreshed together whichever one changed, because the span depends
            ' on the pair.
            rad_ArcStart = CSng(Me.Appearance.ArcStart * (Math.PI / 180))
            rad_ArcEnd = CSng(Me.Appearance.ArcEnd * (Math.PI / 180))
        ElseIf e = "Radius" Then
            faceRadius = Me.Appearance.Radius
        End If
        Me.Invalidate()
    End Sub

#End Region

#Region "    MeterValues    "
    '
    '   Proprietà per settare il valore minimo massimo e attuale del vumeter insieme
    '
    Private WithEvents m_MeterValues As MeterValues = New MeterValues(10, True, 0, True, True, 0)
    ''' <summary>
    ''' Unlike Appearance, the setter only swaps the object. valueRange and valuePerRadian are
    ''' recomputed only when a Max or Min change arrives, or when the next paint runs DrawScala,
    ''' DrawLabels or CreateRegion.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    RefreshProperties(RefreshProperties.All), Bindable(False), _
    Description("Values"), Category("Design"), Browsable(True)> _
    Property Values() As MeterValues
        Get
            Values = m_MeterValues
        End Get
        Set(ByVal Value As MeterValues)
            m_MeterValues = Value
        End Set
    End Property

    ''' <summary>
    ''' For Max or Min, valueRange and valuePerRadian are recomputed from the arc span in radians,
    ''' and the mouse mapping in ValoreModoDiretto and ValoreModoInverso uses them. Example: Min 0,
    ''' Max 10, ArcStart 225 and ArcEnd 315 give valueRange 10, arcSpan 2π − (5.498 − 3.927) = 4.712
    ''' and valuePerRadian 10 / 4.712 ≈ 2.122.
    ''' </summary>
    Private Sub m_MeterValues_ValuesPropertyChanged(ByVal e As String) Handles m_MeterValues.ValuesPropertyChanged
        If e = "Max" Or e = "Min" Then
            valueRange = CSng(Me.Values.Max - Me.Values.Min)
            ' Start at or below End means the arc runs clockwise from Start the long way round to
            ' End; equal angles give a full turn, since TwoPi − 0 = TwoPi.
            If rad_ArcStart <= rad_ArcEnd Then
                arcSpan = CSng(TwoPi - (rad_ArcEnd - rad_ArcStart))
            Else
                arcSpan = rad_ArcStart - rad_ArcEnd
            End If
            ' Guards the division: when arcSpan is zero, a full turn, TwoPi, is used as the
            ' divisor instead.
            If arcSpan <> 0! Then
                valuePerRadian = CSng((Me.Values.Max - Me.Values.Min) / arcSpan)
            Else
                valuePerRadian = CSng((Me.Values.Max - Me.Values.Min) / TwoPi)
            End If
        ElseIf e = "Value" Then
            ' traceStartAngle is in GDI+ degrees, which run clockwise, so 360 minus the
            ' counterclockwise scale angle converts it; e.g. ArcStart 225 gives 135. An inverted
            ' scale starts the trace from ArcEnd instead.
            If ScaleProperties.Invert = False Then
                traceStartAngle = 360 - Me.Appearance.ArcStart
            Else
                traceStartAngle = 360 - Me.Appearance.ArcEnd
            End If
            ' The formatted text is updated before ValueChanged is raised, so handlers and the
            ' tooltip read the new value.
            Me.Values.ValueInString = Varie.FormatOutput(Me.Values.Value, ScaleProperties.Unit, ScaleProperties.Format)
            ' m_EventArgs holds the arguments of the last mouse or key input. A value set from
            ' code before any input gets new arguments with 0 and no button, and these are reused
            ' for later events.
            If IsNothing(m_EventArgs) Then m_EventArgs = New ControlEventArgs(0, MouseButtons.None)
            RaiseEvent ValueChanged(Me, m_EventArgs)
        End If
        Me.Invalidate()
    End Sub
#End Region

#Region "    MeterScaleMeasurement    "
    '
    '   Proprietà per settare le unità di misura e il formato
    '
    Private WithEvents m_MeterScaleProperties As MeterScaleMeasurement = New MeterScaleMeasurement("Default", False, "")
    ''' <summary>
    ''' As with Values, the setter only swaps the object, and WithEvents moves the handler below to
    ''' the new one.
    ''' </summary>
    <RefreshProperties(RefreshProperties.All), Description("ScaleMeasurement"), Browsable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    Bindable(False), Category("Design")> _
    Property ScaleProperties() As MeterScaleMeasurement
        Get
            ScaleProperties = m_MeterScaleProperties
        End Get
        Set(ByVal Value As MeterScaleMeasurement)
            m_MeterScaleProperties = Value
        End Set
    End Property

    ''' <summary>
    ''' Invert recomputes where the trace starts, using the same rule as the Value branch of the
    ''' Values handler. Format and Unit reformat ValueInString with the current value, so the
    ''' tooltip matches. Every change repaints, which also redraws the labels, since DrawLabels
    ''' formats them with the same Unit and Format.
    ''' </summary>
    Private Sub m_MeterScaleProperties_ScaleMeasurementPropertyChanged(ByVal e As String) Handles m_MeterScaleProperties.ScaleMeasurementPropertyChanged
        If e = "Invert" Then
            If ScaleProperties.Invert = False Then
                traceStartAngle = 360 - Me.Appearance.ArcStart
            Else
                traceStartAngle = 360 - Me.Appearance.ArcEnd
            End If
        ElseIf e = "Format" Then
            Me.Values.ValueInString = Varie.FormatOutput(Me.Values.Value, ScaleProperties.Unit, ScaleProperties.Format)
        ElseIf e = "Unit" Then
            Me.Values.ValueInString = Varie.FormatOutput(Me.Values.Value, ScaleProperties.Unit, ScaleProperties.Format)
        End If
        Me.Invalidate()
    End Sub
#End Region

#Region "    MeterKeyInput    "
    '
    '   Proprietà per settare il tasti della tastiera per incrementare decrementare
    '
    Private WithEvents m_MeterKeyInput As MeterKeyInput = New MeterKeyInput(1, MeterKeyInput.Keys.PageDown, MeterKeyInput.Keys.PageUp, True)
    ''' <summary>
    ''' The KeyDown handler reads these settings on each key press, so a replaced object takes
    ''' effect at once; nothing is cached from it.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content), _
    Browsable(True), Category("Behavior"), _
    Description("TankKeyInput"), Bindable(False)> _
    Property KeyInput() As MeterKeyInput
        Get
            KeyInput = m_MeterKeyInput
        End Get
        Set(ByVal Keys As MeterKeyInput)
            m_MeterKeyInput = Keys
        End Set
    End Property

    ''' <summary>
    ''' No state depends on the key settings, so a change needs neither recomputation nor a repaint.
    ''' </summary>
    Private Sub m_MeterKeyInput_KeyInputPropertyChanged(ByVal e As String) Handles m_MeterKeyInput.KeyInputPropertyChanged
    End Sub
#End Region

#End Region

#Region "    Eventi    "

    ' Event declaration
    Public Delegate Sub MeterEventHandler(ByVal sender As Object, ByVal e As ControlEventArgs)
    ''' <summary>
    ''' Raised from the Values change handler whenever Value changes, whether the change comes from
    ''' the mouse, the keyboard or code.
    ''' </summary>
    Public Event ValueChanged As MeterEventHandler
    ''' <summary>
    ''' Raised by mouse moves while tracking inside the face, and by each handled increment or
    ''' decrement key, after the value has been set.
    ''' </summary>
    Public Event Scroll As MeterEventHandler
    '
    '   Ultime dimensioni del controllo per mantenerlo quadrato
    '
    Private prevWidth As Long
    ''' <summary>
    ''' Together with prevWidth, the size seen by the last Resize. It is zero until the first
    ''' resize, which lets the first size through without squaring.
    ''' </summary>
    Private prevHeight As Long
    '
    '   raggio, centro per la gestione dell'evento Paint
    '
    Public Shared RaggioMeter As Single
    ''' <summary>
    ''' Center of the control in client pixels and the origin for every angle-to-point conversion: a
    ''' point at angle a and radius r is (centerX + r cos a, centerY − r sin a), with y flipped so
    ''' that angles grow counterclockwise.
    ''' </summary>
    Private centerX, centerY As Single
    ''' <summary>
    ''' Working radius shared by the drawing methods: DrawMeter sets it to Width / 4, then
    ''' DrawScala, DrawLabels and CreateRegion overwrite it with Radius + 5, the base of the
    ''' divisions.
    ''' </summary>
    Private innerRadius As Single
    ''' <summary>
    ''' Diameter of the last base arc drawn, set by DrawScala and CreateRegion.
    ''' </summary>
    Private arcDiameter As Single
    ' Raggio della faccia e del cursore
    Private faceRadius As Single
    ' ArcStart ArcEnd
    Private rad_ArcStart As Single
    ''' <summary>
    ''' With rad_ArcStart, the scale end points in radians, counterclockwise from the positive x
    ''' axis; the scale runs clockwise on screen from start to end. The Appearance handler and every
    ''' drawing method recompute them from Appearance, so they are current after any paint.
    ''' </summary>
    Private rad_ArcEnd As Single
    ' ArcBase
    Private arcSpan As Single
    ''' <summary>
    ''' Max − Min in value units.
    ''' </summary>
    Private valueRange As Single
    ''' <summary>
    ''' Value units per radian of arc, used by the mouse mapping to turn a pointer angle into a
    ''' value.
    ''' </summary>
    Private valuePerRadian As Single
    ' Angolo di partenza della scia
    Private traceStartAngle As Single
    '
    '   Attributi per la creazione del colore e del font della scala testi e cursori
    '
    Private foreBrush As Brush
    ''' <summary>
    ''' With foreBrush, the label brush and font, rebuilt from ForeColor and Font on Load and on
    ''' each change; the font is always Regular and measured in points.
    ''' </summary>
    Private labelFont As Font
    '
    '   Global Variables
    '
    Private currentValue As Double
    ''' <summary>
    ''' Where the tooltip text is drawn: the pointer's x, and 23 pixels below its y, stored at the
    ''' end of each mouse press and move.
    ''' </summary>
    Private tooltipX As Single
    Private tooltipY As Single
    Private Const TwoPi As Double = 2 * Math.PI
    Private licenseRuntime As System.ComponentModel.License
    ''' <summary>
    ''' Arguments passed with Scroll and ValueChanged. They are replaced on each press, on each move
    ''' inside the face and on each handled key, and reused by ValueChanged.
    ''' </summary>
    Private m_EventArgs As ControlEventArgs
    '
    '   Attributo per continuare a triggerare gli eventi sullo scroll del mouse anche
    '   avendo lasciato il MouseButtonDown attivo
    '
    Private m_MouseTracking As Boolean

#End Region

#Region "    Costruttore    "

    ''' <summary>
    ''' Validates the license first, against the LicenseProvider attribute. On Error Resume Next
    ''' lets construction continue past any failing statement, that check included. The style flags
    ''' give owner-drawn, double-buffered painting of the whole window in WM_PAINT.
    ''' SupportsTransparentBackColor must be set before Proprieta assigns Color.Transparent as
    ''' BackColor, which Windows Forms otherwise rejects.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Varie.NomeControllo = "Meter"
        '
        'Account for ActiveX hosts that do not implement a class factory.
        On Error Resume Next
        licenseRuntime = LicenseManager.Validate(GetType(Meter), Me)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserMouse, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()
        Me.InitializeComponent()
        ' Proprieta runs after InitializeComponent, so its defaults replace any of the same
        ' properties set before it.
        Me.Proprieta()
    End Sub

#End Region

#Region "    Metodi    "

    ''' <summary>
    ''' Creates the label brush and font once the control is loaded, then switches the current
    ''' thread's culture and UI culture to it-IT. The switch is thread-wide: every culture-sensitive
    ''' format and parse on that thread, in this control and elsewhere, then follows Italian
    ''' conventions, such as a comma as decimal separator, so 2.5 shows as 2,5.
    ''' </summary>
    Private Sub Meter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        foreBrush = New SolidBrush(Me.ForeColor)
        labelFont = New Font(Me.Font.Name, Me.Font.Size, FontStyle.Regular, GraphicsUnit.Point)
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("it-IT", False)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("it-IT", False)
    End Sub

    ''' <summary>
    ''' Keeps the control square: a width change copies the width into the height; otherwise a
    ''' height change copies the height into the width. Example: 200×200 dragged to 260×200 becomes
    ''' 260×260. sender is used late-bound. The center then moves to the middle, and faceRadius
    ''' becomes Width / 4 + 1 until DrawFront resets it on the next paint.
    ''' </summary>
    Private Sub Meter_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' 
        '   Mantiene il controllo quadrato, riposiziona il centro e calcola il raggio nuovo
        '
        If sender.size.Width <> prevWidth And prevWidth <> 0 Then
            sender.size = New Size(CInt(sender.Size.Width), CInt(sender.Size.Width))
        ElseIf sender.size.Height <> prevHeight And prevHeight <> 0 Then
            sender.size = New Size(CInt(sender.Size.Height), CInt(sender.Size.Height))
        End If
        prevWidth = sender.size.Width
        prevHeight = sender.size.Height

        ' RaggioMeter is Shared, so every Meter writes the same field, and it holds the value from
        ' whichever meter was resized last.
        faceRadius = CSng(sender.size.Width / 4 + 1)
        RaggioMeter = CSng(sender.size.Width / 4 + 1)

        centerX = CSng(sender.size.Width / 2)
        centerY = CSng(sender.size.Height / 2)
    End Sub

    ''' <summary>
    ''' Draws nothing while Varie.cl equals -1. Otherwise it turns on antialiasing for every shape
    ''' DrawMeter draws and paints the whole meter.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If Varie.cl <> -1 Then
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            Me.DrawMeter(e)
        End If
    End Sub

    ''' <summary>
    ''' Lets the base raise RegionChanged first, then hands the control to X11Region.Forma on every
    ''' region change, including those made by CreateRegion and DrawMeter.
    ''' </summary>
    Protected Overrides Sub OnRegionChanged(ByVal e As EventArgs)
        MyBase.OnRegionChanged(e)
        X11Region.Forma(Me)
    End Sub

    ''' <summary>
    ''' The new brush takes effect at the repaint, which redraws the labels and, in transparent
    ''' mode, the tooltip.
    ''' </summary>
    Private Sub Meter_ForeColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ForeColorChanged
        foreBrush = New SolidBrush(Me.ForeColor)
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Keeps only the family name and size of the new font, always Regular, so a bold or italic
    ''' Font does not change the labels.
    ''' </summary>
    Private Sub Meter_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FontChanged
        labelFont = New Font(Me.Font.Name, Me.Font.Size, FontStyle.Regular, GraphicsUnit.Point)
        Me.Invalidate()
    End Sub
    '
    '   Questa funzione ritorna il valore del vumeter ricevendo le coordinate x1,y1 della proiezione sul piano
    '   del mouse premuto sul vumeter
    '
    Public Sub ValoreModoDiretto(ByVal x1 As Single, ByVal y1 As Single)
        ' Maps a point relative to the center, with y up, to a value on a normal scale, where the
        ' value grows clockwise from ArcStart. The pointer angle comes from Varie.Atan3, and the
        ' branches treat it as radians between 0 and TwoPi.
        Dim x As Double
        '
        '   Calcola il raggio vettore che va dall'origine al punto del mouse ricevuto dall'handler
        '
        x = Varie.Atan3(y1, x1)
        '
        '   Esamina tutte le possibili casistiche di come è posizionato l'arco scala e di come viene mosso il mouse per
        '   calcolarne il valore da visualizzare 
        '
        If rad_ArcStart <= rad_ArcEnd Then
            ' With Start at or below End the arc crosses angle 0, so it is mapped in two pieces:
            ' from Start down to 0, counted from Min, and from TwoPi down to End, counted back
            ' from Max. Example with ArcStart 225, ArcEnd 315, Min 0 and Max 10: a pointer
            ' straight up (1.571) gives 2.122 × (3.927 − 1.571) = 5.0, and 5.8 rad gives 10 −
            ' 2.122 × 0.302 ≈ 9.36.
            If rad_ArcStart >= x And x >= 0 Then
                currentValue = Me.Values.Min + valuePerRadian * (rad_ArcStart - x)
            ElseIf x >= rad_ArcEnd And x <= TwoPi Then
                currentValue = Me.Values.Max - valuePerRadian * (x - rad_ArcEnd)
            End If
        ElseIf rad_ArcStart > rad_ArcEnd Then
            ' With Start above End the arc lies between them without crossing 0, so one linear
            ' mapping covers it; e.g. ArcStart 180, ArcEnd 0, Min 0 and Max 10 give 3.183 per
            ' radian, and straight up reads 5.0.
            If x <= rad_ArcStart And x >= rad_ArcEnd Then
                currentValue = Me.Values.Min + valuePerRadian * (rad_ArcStart - x)
            End If
        End If
        ' Gestione del caso 0 0
        If rad_ArcStart <= rad_ArcEnd Then
            ' A pointer within 0.05 rad (about 2.9 degrees) past the start snaps to Min, and one
            ' just short of the end snaps to Max. Anywhere else outside the arc no branch matches
            ' and currentValue keeps its last value, so dragging through the gap leaves the value
            ' where it was.
            If x > rad_ArcStart And x <= rad_ArcStart + 0.05 Then
                currentValue = Me.Values.Min
            End If
            If x < rad_ArcEnd And x >= rad_ArcEnd - 0.05 Then
                currentValue = Me.Values.Max
            End If
        ElseIf rad_ArcStart > rad_ArcEnd Then
            If x > rad_ArcStart And x <= rad_ArcStart + 0.05 Then
                currentValue = Me.Values.Min
            End If
            ' When Start is above End, the window at the end is taken just above ArcEnd, inside
            ' the arc, so the last 0.05 rad of the arc reads Max.
            If x > rad_ArcEnd And x <= rad_ArcEnd + 0.05 Then
                currentValue = Me.Values.Max
            End If
        End If
        ' The result goes to Values; the Values handler reacts when Values reports a "Value"
        ' change.
        Me.Values.Value = currentValue
    End Sub

    ''' <summary>
    ''' Same geometry as ValoreModoDiretto with Min and Max exchanged, for an inverted scale:
    ''' ArcStart reads Max and ArcEnd reads Min, and the snap windows swap too. With ArcStart 225,
    ''' ArcEnd 315, Min 0 and Max 10, straight up still reads 5.0, while 5.8 rad reads 0 + 2.122 ×
    ''' 0.302 ≈ 0.64.
    ''' </summary>
    Public Sub ValoreModoInverso(ByVal x1 As Single, ByVal y1 As Single)
        Dim x As Double
        x = Varie.Atan3(y1, x1)
        If rad_ArcStart <= rad_ArcEnd Then
            If rad_ArcStart >= x And x >= 0 Then
                currentValue = Me.Values.Max - valuePerRadian * (rad_ArcStart - x)
            ElseIf x >= rad_ArcEnd And x <= TwoPi Then
                currentValue = Me.Values.Min + valuePerRadian * (x - rad_ArcEnd)
            End If
        ElseIf rad_ArcStart > rad_ArcEnd Then
            If x <= rad_ArcStart And x >= rad_ArcEnd Then
                currentValue = Me.Values.Max - valuePerRadian * (rad_ArcStart - x)
            End If
        End If
        If rad_ArcStart <= rad_ArcEnd Then
            If x > rad_ArcStart And x <= rad_ArcStart + 0.05 Then
                currentValue = Me.Values.Max
            End If
            If x < rad_ArcEnd And x >= rad_ArcEnd - 0.05 Then
                currentValue = Me.Values.Min
            End If
        ElseIf rad_ArcStart > rad_ArcEnd Then
            If x > rad_ArcStart And x <= rad_ArcStart + 0.05 Then
                currentValue = Me.Values.Max
            End If
            If x > rad_ArcEnd And x <= rad_ArcEnd + 0.05 Then
                currentValue = Me.Values.Min
            End If
        End If
        Me.Values.Value = currentValue
    End Sub

    ''' <summary>
    ''' Starts a drag when the press lands within faceRadius of the center: tracking is turned on
    ''' and the value is set at once through the direct or inverse mapping. A press outside the face
    ''' with Tooltip on draws ValueInString straight onto the screen at the position saved by the
    ''' previous mouse event, because tooltipX and tooltipY are updated only at the end. No later
    ''' paint repeats that drawing. Errors beep and show a message box.
    ''' </summary>
    Private Sub Meter_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        '
        '   Gestione errori e proiezione punto del mouse
        '
        On Error GoTo Fine
        Dim x, y As Single
        Dim z1 As Long
        ' Coordinates relative to the center with y pointing up, the frame Atan3 receives; CLng
        ' rounds the distance to a whole pixel before the radius test.
        x = CSng(e.X - Me.Width / 2)
        y = CSng(Me.Height / 2 - e.Y)
        z1 = CLng(Math.Sqrt((x ^ 2) + (y ^ 2)))
        '
        '   Gestione del drag del cursore
        '
        If z1 < faceRadius Then
            ' The pressed button is recorded, so Scroll and ValueChanged carry it.
            m_EventArgs = New ControlEventArgs(0, e.Button)
            If m_MouseTracking = False Then m_MouseTracking = True
            If ScaleProperties.Invert = False Then
                Me.ValoreModoDiretto(x, y)
            Else
                Me.ValoreModoInverso(x, y)
            End If
        ElseIf Me.Values.Tooltip = True Then
            '
            '   Traccia il tooltip
            '
            Dim F1 As Font
            Dim X1 As SolidBrush
            Dim d1 As Graphics
            F1 = New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Point)
            X1 = New SolidBrush(Color.Black)
            d1 = Me.CreateGraphics
            d1.DrawString(Me.Values.ValueInString, F1, X1, tooltipX, tooltipY)
            d1.Dispose()
            X1.Dispose()
            F1.Dispose()
        End If
        '
        '   Posizione del tooltip nella pressione
        '
        tooltipX = e.X
        tooltipY = CSng(e.Y + 23)
        Exit Sub
Fine:
        Beep()
        MsgBox("Error n¢X" + CStr(Err.Number) + "(" + Err.Description + ")", MsgBoxStyle.OkOnly, "Error:")
    End Sub

    ''' <summary>
    ''' While a press that began in the face is held, each move inside the face updates the value
    ''' and raises Scroll with the current button. Moves outside the face leave the value alone but
    ''' keep tracking, so returning to the face resumes the drag. The tooltip position follows the
    ''' pointer on every move, tracked or not.
    ''' </summary>
    Private Sub MeterControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        '
        '   Se il mouse è premuto aggiorna il valore e scatena l'evento scroll
        '
        Dim x, y As Single
        Dim z As Long
        If m_MouseTracking = True Then
            On Error GoTo Fine
            '
            '   Proietta il punto del mouse sul piano cartesiano coordinate relative
            '
            x = CSng(e.X - Me.Width / 2)
            y = CSng(Me.Height / 2 - e.Y)
            z = CLng(Math.Sqrt((x ^ 2) + (y ^ 2)))
            '
            '   Controlla se il mouse è dentro il raggio
            '
            If z < faceRadius Then
                m_EventArgs = New ControlEventArgs(0, e.Button)
                If ScaleProperties.Invert = False Then
                    Me.ValoreModoDiretto(x, y)
                Else
                    Me.ValoreModoInverso(x, y)
                End If
                ' The sender passed on is the one this handler received, which for
                ' MyBase.MouseMove is the control itself.
                RaiseEvent Scroll(sender, m_EventArgs)
            End If
        End If
        tooltipX = e.X
        tooltipY = CSng(e.Y + 23)
        Exit Sub
Fine:
        Beep()
        MsgBox("Error n°" + CStr(Err.Number) + "(" + Err.Description + ")", MsgBoxStyle.OkOnly, "Error:")
    End Sub

    ''' <summary>
    ''' Ends tracking on any button release; the repaint then drops the tooltip, which Knob_Temp and
    ''' CreateRegion draw only while tracking.
    ''' </summary>
    Private Sub Meter_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        '
        '   Setta il fatto che il mouse non è premuto per triggerare l'evento scroll e aggiornamento valore
        '
        m_MouseTracking = False
        sender.invalidate()
    End Sub

    ''' <summary>
    ''' Acts only when KeyInput.KeyInput is on. The increment key adds Increment and wraps to Min
    ''' when the result would exceed Max; the decrement key subtracts and wraps to Max when the
    ''' result would fall below Min. Example with Min 0, Max 10 and Increment 1: 9.5 goes to 0, not
    ''' 10, and 0.5 goes down to 10. Scroll is raised after either change, wraps included, with 1
    ''' and no button in its arguments, where mouse input passes 0.
    ''' </summary>
    Private Sub m_MeterKeyInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If KeyInput.KeyInput Then
            If e.KeyCode = KeyInput.KeyIncrement Then
                m_EventArgs = New ControlEventArgs(1, MouseButtons.None)
                If (Me.Values.Value + KeyInput.Increment) <= Me.Values.Max Then
                    Me.Values.Value = Me.Values.Value + KeyInput.Increment
                Else
                    Me.Values.Value = Me.Values.Min
                End If
                RaiseEvent Scroll(sender, m_EventArgs)
            ElseIf e.KeyCode = KeyInput.KeyDecrement Then
                m_EventArgs = New ControlEventArgs(1, MouseButtons.None)
                If (Me.Values.Value - KeyInput.Increment) >= Me.Values.Min Then
                    Me.Values.Value = Me.Values.Value - KeyInput.Increment
                Else
                    Me.Values.Value = Me.Values.Max
                End If
                RaiseEvent Scroll(sender, m_EventArgs)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Constructor defaults: a transparent BackColor, which needs the style set in New; a square
    ''' height; ForeColor taken from the major-division color, so labels match the ticks; English
    ''' descriptions; and an opaque rectangular region. traceStartAngle is set for a non-inverted
    ''' scale, and the Invert and Value handlers replace it later.
    ''' </summary>
    Private Sub Proprieta()
        With Me
            .BackColor = Color.Transparent
            .Height = .Width
            .ForeColor = Me.Appearance.Divisions.MayorColor
            .Language = LocalLanguage.English
            .BackgroundTransparent = False
        End With
        traceStartAngle = 360 - Me.Appearance.ArcStart
    End Sub

#Region "   Disegna l'appearance esteriore    "
    ''' <summary>
    ''' Fills the face disk of radius Radius + 1 around the center and stores that radius in
    ''' faceRadius, which the cursor and the mouse hit test then use. Style3D uses a path gradient
    ''' with a white highlight placed two thirds of the radius from the center, toward the side
    ''' chosen by GradientStyle: ForwardDiagonal up-left, BackwardDiagonal up-right, Horizontal
    ''' left, Vertical up. Example: faceRadius 101 with ForwardDiagonal puts the highlight 47.6
    ''' pixels left of and above the center.
    ''' </summary>
    Public Overridable Sub DrawFront(ByVal g As Graphics)
        '
        '   Calcola il raggio
        '
        faceRadius = CSng(Me.Appearance.Radius + 1)
        '
        '   Disegna il background, per essere precisi se non setti la modalità di smoot
        '   hing in alta qualità il bordo nero che viene disegnato non è molto nitido
        '
        Dim AA As New GraphicsPath
        AA.StartFigure()
        AA.AddEllipse((centerX - faceRadius), (centerY - faceRadius), (2 * faceRadius), (2 * faceRadius))
        AA.CloseFigure()
        If Me.Appearance.Style = MeterAppearance.StyleMeter.Style3D Then
            Dim brush As New PathGradientBrush(AA)
            Dim XM As Single
            Dim YM As Single
            ' Any other GradientStyle leaves XM and YM at their default of 0, which puts the
            ' highlight at the control's top-left corner.
            If Me.Appearance.GradientStyle = LinearGradientMode.ForwardDiagonal Then
                XM = CSng(centerX + (2 / 3) * faceRadius * Math.Cos(3 * (Math.PI / 4)))
                YM = CSng(centerY - (2 / 3) * faceRadius * Math.Sin(3 * (Math.PI / 4)))
            ElseIf Me.Appearance.GradientStyle = LinearGradientMode.BackwardDiagonal Then
                XM = CSng(centerX - (2 / 3) * faceRadius * Math.Cos(3 * (Math.PI / 4)))
                YM = CSng(centerY - (2 / 3) * faceRadius * Math.Sin(3 * (Math.PI / 4)))
            ElseIf Me.Appearance.GradientStyle = LinearGradientMode.Horizontal Then
                XM = CSng(centerX - 2 / 3 * faceRadius)
                YM = CSng(Me.Height / 2)
            ElseIf Me.Appearance.GradientStyle = LinearGradientMode.Vertical Then
                XM = CSng(Me.Width / 2)
                YM = CSng(centerY - 2 / 3 * faceRadius)
            End If
            brush.CenterPoint = New PointF(XM, YM)
            brush.CenterColor = Color.White
            ' A single surround color applies to every boundary point, so the face blends from
            ' white at the highlight to FrontColor at the rim.
            Const Colors_Length As Integer = 1
            Dim Colors(Colors_Length - 1) As Color
            Colors(0) = Me.Appearance.FrontColor
            brush.SurroundColors = Colors
            g.FillPath(brush, AA)
            brush.Dispose()
        Else
            Dim brush As New SolidBrush(Me.Appearance.FrontColor)
            g.FillPath(brush, AA)
        End If
        AA.Dispose()
    End Sub

#End Region

#Region "    Disegna la background scale    "
    ''' <summary>
    ''' Draws the colored band just outside the face, from radius Radius + 5 outward by
    ''' BackgroundScaleWidth along the scale arc. It also refreshes rad_ArcStart, rad_ArcEnd and
    ''' arcSpan for the layers drawn after it. Dia is the band's center line: Radius 100 and width
    ''' 10 give Dia 110, a band from 105 to 115. GDI+ receives start angle 360 − ArcStart and a
    ''' positive, clockwise sweep equal to the span in degrees; e.g. ArcStart 225 and ArcEnd 315
    ''' start at 135 and sweep 270.
    ''' </summary>
    Public Sub DrawBackgroundScale(ByVal g As Graphics)
        '   Gestione degli errori
        On Error GoTo Fine
        '   Define Global variables
        rad_ArcStart = CSng(Me.Appearance.ArcStart * (Math.PI / 180))
        rad_ArcEnd = CSng(Me.Appearance.ArcEnd * (Math.PI / 180))
        ' Equal angles make a full circle here, the same result the Values handler reaches through
        ' TwoPi − 0.
        If rad_ArcStart < rad_ArcEnd Then
            arcSpan = CSng(TwoPi - (rad_ArcEnd - rad_ArcStart))
        ElseIf (rad_ArcStart = rad_ArcEnd) Then
            arcSpan = CSng(TwoPi)
        Else
            arcSpan = rad_ArcStart - rad_ArcEnd
        End If
        '   define variables
        Dim Ang2 As Single
        Dim Dia, deltaAng, AngStart As Single
        ' Diametro e angolo raggio interno piu posizione punto scala
        Dia = CSng(Me.Appearance.Radius + 5 + Me.Appearance.BackgroundScale.BackgroundScaleWidth / 2)
        '   angolo cerchio
        Ang2 = CSng(arcSpan * (180 / Math.PI))
        deltaAng = Ang2 / 4
        ' AngStart=angolo + piccolo
        AngStart = CSng(rad_ArcStart * (180 / Math.PI))

        '   Disegna La Backgroundscale
        If Me.Appearance.BackgroundScale.Gradient = True Then
            '   Disegna un cerchio che passa per il centro dell'arco di raggio dia e spessore 2*dia
            Dim GraPath As New GraphicsPath
            GraPath.StartFigure()
            ' The gradient path follows the arc at radius Dia + BackgroundScaleWidth, half a width
            ' beyond the band's outer edge, and is closed by the chord. Flatten turns the path
            ' into a polyline, and each of its points receives one surround color.
            GraPath.AddArc((centerX - (Dia + Me.Appearance.BackgroundScale.BackgroundScaleWidth)), (centerY - (Dia + Me.Appearance.BackgroundScale.BackgroundScaleWidth)), (2 * (Dia + Me.Appearance.BackgroundScale.BackgroundScaleWidth)), (2 * (Dia + Me.Appearance.BackgroundScale.BackgroundScaleWidth)), (360 - Me.Appearance.ArcStart), Ang2)
            GraPath.CloseFigure()
            GraPath.Flatten()
            '   Unisci tutti i punti della polyline disegnata pixel per pixel con la regione
            Dim brush As New PathGradientBrush(GraPath)
            brush.CenterPoint = New PointF(centerX, centerY)
            brush.CenterColor = Color.White
            '   Generazione del colore con l'ombra
            Dim color1, color2, color3, color4 As Color
            Dim Color_Length, Middle_Color, Middle_Color_Counter As Integer
            Dim r As Byte
            Dim g1 As Byte
            Dim b As Byte
            Dim i As Integer
            color1 = Me.Appearance.BackgroundScale.FirstColor
            color2 = Me.Appearance.BackgroundScale.SecondColor
            color3 = Me.Appearance.BackgroundScale.ThirdColor
            color4 = Me.Appearance.BackgroundScale.FourthColor
            ' Color_Length is the last point index, so Colors has one entry per flattened point,
            ' the most that SurroundColors accepts.
            Color_Length = GraPath.PointCount - 1
            Dim Colors(Color_Length) As Color
            ' The points are split into three runs of Middle_Color: FirstColor to SecondColor,
            ' SecondColor to ThirdColor, then ThirdColor to FourthColor, with the last run taking
            ' the remainder. Example with 31 points: Color_Length is 30 and Middle_Color 10, so
            ' the runs fill indexes 0–9, 10–19, and 19–30 once the remainder raises the last count
            ' to 12.
            Middle_Color = Color_Length \ 3
            Middle_Color_Counter = Middle_Color - 1
            For i = 0 To Middle_Color_Counter
                ' Linear blend with weight i / Middle_Color_Counter: i = 0 gives the first color
                ' and i equal to the counter gives the second; CByte rounds each channel.
                r = CByte(((Middle_Color_Counter - i) / Middle_Color_Counter) * color1.R + (i / Middle_Color_Counter) * color2.R)
                g1 = CByte(((Middle_Color_Counter - i) / Middle_Color_Counter) * color1.G + (i / Middle_Color_Counter) * color2.G)
                b = CByte(((Middle_Color_Counter - i) / Middle_Color_Counter) * color1.B + (i / Middle_Color_Counter) * color2.B)
                Colors(i) = Color.FromArgb(255, r, g1, b)
            Next
            For i = 0 To Middle_Color_Counter
                r = CByte(((Middle_Color_Counter - i) / Middle_Color_Counter) * color2.R + (i / Middle_Color_Counter) * color3.R)
                g1 = CByte(((Middle_Color_Counter - i) / Middle_Color_Counter) * color2.G + (i / Middle_Color_Counter) * color3.G)
                b = CByte(((Middle_Color_Counter - i) / Middle_Color_Counter) * color2.B + (i / Middle_Color_Counter) * color3.B)
                Colors(Middle_Color_Counter + 1 + i) = Color.FromArgb(255, r, g1, b)
            Next
            Dim Start_Color_3 As Integer
            Start_Color_3 = Middle_Color_Counter
            '   I punti che avanzano vanno all'ultimo tratto di colore
            If (Color_Length > 3 * Middle_Color_Counter) Then
                Middle_Color_Counter = Middle_Color_Counter + (Color_Length - 3 * Middle_Color_Counter)
            End If
            For i = 0 To Middle_Color_Counter - 1
                r = CByte(((Middle_Color_Counter - i) / Middle_Color_Counter) * color3.R + (i / Middle_Color_Counter) * color4.R)
                g1 = CByte(((Middle_Color_Counter - i) / Middle_Color_Counter) * color3.G + (i / Middle_Color_Counter) * color4.G)
                b = CByte(((Middle_Color_Counter - i) / Middle_Color_Counter) * color3.B + (i / Middle_Color_Counter) * color4.B)
                Colors(2 * Start_Color_3 + 1 + i) = Color.FromArgb(255, r, g1, b)
            Next
            brush.SurroundColors = Colors
            ' Stroking the arc at radius Dia with the band's width and the gradient brush colors
            ' the band along its length, from FirstColor near ArcStart to FourthColor near ArcEnd.
            Dim myPen As New Pen(brush, CSng(Me.Appearance.BackgroundScale.BackgroundScaleWidth))
            myPen.Alignment = PenAlignment.Center
            g.DrawArc(myPen, (centerX - Dia), (centerY - Dia), (2 * Dia), (2 * Dia), (360 - Me.Appearance.ArcStart), Ang2)
            myPen.Dispose()
            brush.Dispose()
            color1 = New Color
            color2 = New Color
            color3 = New Color
            color4 = New Color
            Colors = Nothing
        Else
            ' Without a gradient, the band is four solid arcs of a quarter span each, in the four
            ' colors from start to end. Each of the first three sweeps one extra degree and so
            ' overlaps the next. Example: a 270-degree span gives deltaAng 67.5, with arcs
            ' starting at 135, 202.5, 270 and 337.5 degrees.
            Dia = CSng(Me.Appearance.Radius + 5 + Me.Appearance.BackgroundScale.BackgroundScaleWidth / 2)
            Dim myBrush As New SolidBrush(Me.Appearance.BackgroundScale.FirstColor)
            Dim myPen As New Pen(myBrush, CSng(Me.Appearance.BackgroundScale.BackgroundScaleWidth))
            g.DrawArc(myPen, (centerX - Dia), (centerY - Dia), (2 * Dia), (2 * Dia), (360 - Me.Appearance.ArcStart), deltaAng + 1)
            myBrush.Dispose()
            myPen.Dispose()
            '
            Dim myBrush2 As New SolidBrush(Me.Appearance.BackgroundScale.SecondColor)
            Dim myPen2 As New Pen(myBrush2, CSng(Me.Appearance.BackgroundScale.BackgroundScaleWidth))
            g.DrawArc(myPen2, (centerX - Dia), (centerY - Dia), (2 * Dia), (2 * Dia), (360 - Me.Appearance.ArcStart + deltaAng), deltaAng + 1)
            myBrush2.Dispose()
            myPen2.Dispose()
            '
            Dim myBrush3 As New SolidBrush(Me.Appearance.BackgroundScale.ThirdColor)
            Dim mypen3 As New Pen(myBrush3, CSng(Me.Appearance.BackgroundScale.BackgroundScaleWidth))
            g.DrawArc(mypen3, (centerX - Dia), (centerY - Dia), (2 * Dia), (2 * Dia), (360 - Me.Appearance.ArcStart + 2 * deltaAng), deltaAng + 1)
            myBrush3.Dispose()
            mypen3.Dispose()
            '
            Dim myBrush4 As New SolidBrush(Me.Appearance.BackgroundScale.FourthColor)
            Dim myPen4 As New Pen(myBrush4, CSng(Me.Appearance.BackgroundScale.BackgroundScaleWidth))
            g.DrawArc(myPen4, (centerX - Dia), (centerY - Dia), (2 * Dia), (2 * Dia), (360 - Me.Appearance.ArcStart + 3 * deltaAng), deltaAng)
            myBrush4.Dispose()
            myPen4.Dispose()
        End If
        Exit Sub
' An error here skips the rest of the band and shows the error number and description in a message
' box titled with the control's name; the paint then continues with the next layer.
Fine:
        Beep()
        MsgBox("Error n¢X" + CStr(Err.Number) + "(" + Err.Description + ")", MsgBoxStyle.OkOnly, "Error:" + Me.Name)
    End Sub

#End Region

#Region "    Disegna la scala    "
    ''' <summary>
    ''' Draws the one-pixel base arc at Radius + 5 and three tiers of ticks outward from it. These
    ''' are NumberOfDivisions + 1 major ticks of DivisionLength, one medium tick of half that length
    ''' plus 1 between each pair, and minor ticks of a quarter length plus 1. Ticks step clockwise
    ''' from rad_ArcStart by arcSpan / NumberOfDivisions. Example: 10 divisions on a 270-degree span
    ''' put major ticks every 27 degrees, medium ticks at 13.5, and minor ticks at 6.75 and 20.25
    ''' degrees into each division.
    ''' </summary>
    Public Sub DrawScala(ByVal g As Graphics)
        '
        '   Gestione degli errori
        '
        On Error GoTo Fine
        Dim R_interc As Short
        Dim i As Integer
        Dim R As Double
        Dim AngStart, AngEnd, raggio_esterno As Single
        '   Calcola AngStart AngEnd e delta angolare
        '
        If Me.Appearance.ArcStart < Me.Appearance.ArcEnd Then
            AngStart = 360 - Me.Appearance.ArcStart
            AngEnd = 360 - (Me.Appearance.ArcEnd - Me.Appearance.ArcStart)
        ElseIf (Me.Appearance.ArcStart = Me.Appearance.ArcEnd) Then
            AngStart = 360 - Me.Appearance.ArcStart
            AngEnd = 360
        Else
            AngStart = 360 - Me.Appearance.ArcStart
            AngEnd = Me.Appearance.ArcStart - Me.Appearance.ArcEnd
        End If

        raggio_esterno = Me.Appearance.Radius + 5
        arcDiameter = 2 * raggio_esterno
        Dim myPen As New Pen(Me.Appearance.Divisions.ArcBaseColor, 1)
        '
        '   Cerchio esterno divisioni
        '
        g.DrawArc(myPen, CSng(Me.Width / 2) - raggio_esterno, CSng(Me.Height / 2) - raggio_esterno, arcDiameter, arcDiameter, AngStart, AngEnd)
        myPen.Dispose()
        '
        '   Calcola l'angolo a cavallo tra le divisioni
        '
        rad_ArcStart = CSng(Me.Appearance.ArcStart * (Math.PI / 180))
        rad_ArcEnd = CSng(Me.Appearance.ArcEnd * (Math.PI / 180))
        valueRange = CSng(Me.Values.Max - Me.Values.Min)
        If rad_ArcEnd <> rad_ArcStart Then
            valuePerRadian = valueRange / arcSpan
        Else
            valuePerRadian = CSng(valueRange / TwoPi)
        End If
        ' arcSpan is refreshed here, so the tick spacing below follows the current ArcStart and
        ' ArcEnd.
        If rad_ArcStart < rad_ArcEnd Then
            arcSpan = CSng(TwoPi - (rad_ArcEnd - rad_ArcStart))
        ElseIf (rad_ArcStart = rad_ArcEnd) Then
            arcSpan = CSng(TwoPi)
        Else
            arcSpan = rad_ArcStart - rad_ArcEnd
        End If
        Dim NumDiv As Short
        Dim iAng As Single
        Dim deltaAng1 As Single
        NumDiv = Me.Appearance.Divisions.NumberOfDivisions
        iAng = rad_ArcStart
        ' AngStart=angolo in radianti + piccolo
        deltaAng1 = arcSpan / NumDiv
        R = valueRange / NumDiv
        '
        '   Disegna le divisioni maggiori
        '
        innerRadius = raggio_esterno
        raggio_esterno = innerRadius + Me.Appearance.Divisions.DivisionLength
        Dim Etichetta_strCM As String
        Etichetta_strCM = ""
        R_interc = CShort(CSng(labelFont.Size / 2))
        Dim MyPen1 As New Pen(Me.Appearance.Divisions.MayorColor, CSng(Me.Appearance.Divisions.DivisionWidth))
        Dim z, y, z1, y1 As Single
        ' i runs from 0 to NumDiv inclusive, so both ends of the scale get a major tick.
        For i = 0 To NumDiv
            z = CSng(centerX + innerRadius * Math.Cos(iAng))
            y = CSng(centerY - innerRadius * Math.Sin(iAng))
            z1 = CSng(centerX + raggio_esterno * Math.Cos(iAng))
            y1 = CSng(centerY - raggio_esterno * Math.Sin(iAng))
            g.DrawLine(MyPen1, z, y, z1, y1)
            ' Subtracting moves clockwise on screen, because y is drawn as centerY minus the sine.
            iAng = iAng - deltaAng1
        Next
        MyPen1.Dispose()
        '
        '   Disegna divisioni secondarie
        '
        deltaAng1 = arcSpan / NumDiv
        iAng = rad_ArcStart - deltaAng1 / 2
        raggio_esterno = CSng(innerRadius + Me.Appearance.Divisions.DivisionLength / 2 + 1)
        Dim mypen2 As New Pen(Me.Appearance.Divisions.MediumColor, CSng(Me.Appearance.Divisions.DivisionWidth))
        For i = 0 To NumDiv - 1
            z = CSng(centerX + innerRadius * Math.Cos(iAng))
            y = CSng(centerY - innerRadius * Math.Sin(iAng))
            z1 = CSng(centerX + raggio_esterno * Math.Cos(iAng))
            y1 = CSng(centerY - raggio_esterno * Math.Sin(iAng))
            g.DrawLine(mypen2, z, y, z1, y1)
            iAng = iAng - deltaAng1
        Next
        mypen2.Dispose()
        '
        '   disegna divisioni minori
        '
        deltaAng1 = arcSpan / (4 * NumDiv)
        iAng = rad_ArcStart - deltaAng1
        raggio_esterno = CSng(innerRadius + Me.Appearance.Divisions.DivisionLength / 4 + 1)
        Dim mypen3 As New Pen(Me.Appearance.Divisions.MinorColor, CSng(Me.Appearance.Divisions.DivisionWidth))
        ' 2 × NumDiv minor ticks, two per division; stepping by two quarter steps skips the
        ' midpoint, where the medium tick sits.
        For i = 0 To 2 * NumDiv - 1
            z = CSng(centerX + innerRadius * Math.Cos(iAng))
            y = CSng(centerY - innerRadius * Math.Sin(iAng))
            z1 = CSng(centerX + raggio_esterno * Math.Cos(iAng))
            y1 = CSng(centerY - raggio_esterno * Math.Sin(iAng))
            g.DrawLine(mypen3, z, y, z1, y1)
            iAng = iAng - 2 * deltaAng1
        Next
        mypen3.Dispose()
        Exit Sub
' As in DrawBackgroundScale, an error ends the ticks and shows the message box, and the paint
' continues.
Fine:
        Beep()
        MsgBox("Error n°" + CStr(Err.Number) + "(" + Err.Description + ")", MsgBoxStyle.OkOnly, "Error:" + Me.Name)
    End Sub

#End Region

#Region "    Disegna le labels    "
    ''' <summary>
    ''' Writes NumberOfDivisions + 1 value labels beside the major ticks, at radius Radius + 5 +
    ''' DivisionLength + 10, formatted by Varie.FormatOutput with the scale's Unit and Format. The
    ''' Min and Max labels appear only when Min_Visible and Max_Visible are set; the inner ones
    ''' always appear. Values count up from Min at ArcStart, or down from Max when Invert is on: Min
    ''' 0, Max 10 and 10 divisions give 0, 1 … 10, or 10 down to 0.
    ''' </summary>
    Public Sub DrawLabels(ByVal g As Graphics)
        Dim i As Integer
        '
        '   Gestione degli errori
        '
        On Error GoTo Fine
        rad_ArcStart = CSng(Me.Appearance.ArcStart * (Math.PI / 180))
        rad_ArcEnd = CSng(Me.Appearance.ArcEnd * (Math.PI / 180))
        valueRange = CSng(Me.Values.Max - Me.Values.Min)
        If rad_ArcEnd <> rad_ArcStart Then
            valuePerRadian = valueRange / arcSpan
        Else
            valuePerRadian = CSng(valueRange / TwoPi)
        End If
        If rad_ArcStart < rad_ArcEnd Then
            arcSpan = CSng(TwoPi - (rad_ArcEnd - rad_ArcStart))
        ElseIf (rad_ArcStart = rad_ArcEnd) Then
            arcSpan = CSng(TwoPi)
        Else
            arcSpan = rad_ArcStart - rad_ArcEnd
        End If
        Dim NumDi As Short
        Dim iAng As Single
        Dim deltaAng As Single
        Dim DeltaVal As Double
        NumDi = Me.Appearance.Divisions.NumberOfDivisions
        iAng = rad_ArcStart
        ' AngStart=angolo in radianti + piccolo
        deltaAng = arcSpan / NumDi
        DeltaVal = valueRange / NumDi
        innerRadius = Me.Appearance.Radius + 5
        Dim LabelRadius As Single
        LabelRadius = innerRadius + Me.Appearance.Divisions.DivisionLength
        '
        '   Etichette valori
        '
        Dim Etichetta_strCM As String
        Etichetta_strCM = ""
        Dim z, y, z1, y1 As Single
        ' i is still 0 here, the default value of a local, so the first label shows Min, or Max
        ' when inverted.
        If Me.Values.Min_Visible = True Then
            z = CSng(centerX + innerRadius * Math.Cos(iAng))
            y = CSng(centerY - innerRadius * Math.Sin(iAng))
            z1 = CSng(centerX + LabelRadius * Math.Cos(iAng))
            y1 = CSng(centerY - LabelRadius * Math.Sin(iAng))
            If ScaleProperties.Invert = False Then
                Etichetta_strCM = Varie.FormatOutput(Me.Values.Min + i * DeltaVal, ScaleProperties.Unit, ScaleProperties.Format)
            Else
                Etichetta_strCM = Varie.FormatOutput(Me.Values.Max - i * DeltaVal, ScaleProperties.Unit, ScaleProperties.Format)
            End If
            ' The anchor is 10 pixels beyond the label radius; the text is centered vertically on
            ' it by subtracting half its measured height.
            z1 = CSng(centerX + (LabelRadius + 10) * Math.Cos(iAng))
            y1 = CSng(centerY - (LabelRadius + 10) * Math.Sin(iAng))
            y1 = y1 - CLng(g.MeasureString(Etichetta_strCM, labelFont).Height) \ 2
            ' Labels on the right half, at angles 0 to π/2 and above 3π/2, start 6 pixels left of
            ' the anchor and run outward. On the left half they end 8 pixels right of it, so the
            ' text always grows away from the dial.
            If iAng >= 0 And iAng <= Math.PI / 2 Then
                z1 = z1 - 6
            ElseIf iAng > Math.PI / 2 And iAng < Math.PI Then
                z1 = z1 - g.MeasureString(Etichetta_strCM, labelFont).Width + 8
            ElseIf iAng > Math.PI And iAng <= 3 * Math.PI / 2 Then
                z1 = z1 - g.MeasureString(Etichetta_strCM, labelFont).Width + 8
            ElseIf iAng > 3 * Math.PI / 2 And iAng <= TwoPi Then
                z1 = z1 - 6
            End If
            ' The label at the middle index, NumDi \ 2, is centered horizontally on its anchor
            ' instead; with ArcStart 225, ArcEnd 315 and 10 divisions, that is index 5, at 90
            ' degrees, straight up.
            If i = NumDi \ 2 Then
                z1 = CSng(centerX + (LabelRadius + 10) * Math.Cos(iAng) - CLng(g.MeasureString(Etichetta_strCM, labelFont).Width) \ 2)
            End If
            g.DrawString(Etichetta_strCM, labelFont, foreBrush, z1, y1)
        End If
        iAng = iAng - deltaAng
        ' Wrapping a negative angle into 0 to TwoPi keeps the quadrant tests working: with
        ' ArcStart 225 and 27-degree steps, the ninth step lands at −18 degrees, which is tested
        ' as 342.
        If iAng < 0 Then iAng = CSng(TwoPi + iAng)
        For i = 1 To NumDi - 1
            z = CSng(centerX + innerRadius * Math.Cos(iAng))
            y = CSng(centerY - innerRadius * Math.Sin(iAng))
            z1 = CSng(centerX + LabelRadius * Math.Cos(iAng))
            y1 = CSng(centerY - LabelRadius * Math.Sin(iAng))
            If ScaleProperties.Invert = False Then
                Etichetta_strCM = Varie.FormatOutput(Me.Values.Min + i * DeltaVal, ScaleProperties.Unit, ScaleProperties.Format)
            Else
                Etichetta_strCM = Varie.FormatOutput(Me.Values.Max - i * DeltaVal, ScaleProperties.Unit, ScaleProperties.Format)
            End If
            z1 = CSng(centerX + (LabelRadius + 10) * Math.Cos(iAng))
            y1 = CSng(centerY - (LabelRadius + 10) * Math.Sin(iAng))
            y1 = y1 - CLng(g.MeasureString(Etichetta_strCM, labelFont).Height) \ 2
            If iAng >= 0 And iAng <= Math.PI / 2 Then
                z1 = z1 - 6
            ElseIf iAng > Math.PI / 2 And iAng < Math.PI Then
                z1 = z1 - g.MeasureString(Etichetta_strCM, labelFont).Width + 8
            ElseIf iAng > Math.PI And iAng <= 3 * Math.PI / 2 Then
                z1 = z1 - g.MeasureString(Etichetta_strCM, labelFont).Width + 8
            ElseIf iAng > 3 * Math.PI / 2 And iAng <= TwoPi Then
                z1 = z1 - 6
            End If
            If i = NumDi \ 2 Then
                z1 = CSng(centerX + (LabelRadius + 10) * Math.Cos(iAng) - CLng(g.MeasureString(Etichetta_strCM, labelFont).Width) \ 2)
            End If
            g.DrawString(Etichetta_strCM, labelFont, foreBrush, z1, y1)
            iAng = iAng - deltaAng
            If iAng < 0 Then iAng = CSng(TwoPi + iAng)
        Next
        ' After the loop, VB leaves i at NumDi, one past its last value, so this label shows Min +
        ' NumDi × DeltaVal, which is Max, or Min when inverted.
        If Me.Values.Max_Visible = True Then
            z = CSng(centerX + innerRadius * Math.Cos(iAng))
            y = CSng(centerY - innerRadius * Math.Sin(iAng))
            z1 = CSng(centerX + LabelRadius * Math.Cos(iAng))
            y1 = CSng(centerY - LabelRadius * Math.Sin(iAng))
            If ScaleProperties.Invert = False Then
                Etichetta_strCM = Varie.FormatOutput(Me.Values.Min + i * DeltaVal, ScaleProperties.Unit, ScaleProperties.Format)
            Else
                Etichetta_strCM = Varie.FormatOutput(Me.Values.Max - i * DeltaVal, ScaleProperties.Unit, ScaleProperties.Format)
            End If
            z1 = CSng(centerX + (LabelRadius + 10) * Math.Cos(iAng))
            y1 = CSng(centerY - (LabelRadius + 10) * Math.Sin(iAng))
            y1 = y1 - CLng(g.MeasureString(Etichetta_strCM, labelFont).Height) \ 2
            If iAng >= 0 And iAng <= Math.PI / 2 Then
                z1 = z1 - 6
            ElseIf iAng > Math.PI / 2 And iAng < Math.PI Then
                z1 = z1 - g.MeasureString(Etichetta_strCM, labelFont).Width + 8
            ElseIf iAng > Math.PI And iAng <= 3 * Math.PI / 2 Then
                z1 = z1 - g.MeasureString(Etichetta_strCM, labelFont).Width + 8
            ElseIf iAng > 3 * Math.PI / 2 And iAng <= TwoPi Then
                z1 = z1 - 6
            End If
            If i = NumDi \ 2 Then
                z1 = CSng(centerX + (LabelRadius + 10) * Math.Cos(iAng) - CLng(g.MeasureString(Etichetta_strCM, labelFont).Width) \ 2)
            End If
            g.DrawString(Etichetta_strCM, labelFont, foreBrush, z1, y1)
        End If
        Exit Sub
Fine:
        Beep()
        MsgBox("Error n°" + CStr(Err.Number) + "(" + Err.Description + ")", MsgBoxStyle.OkOnly, "Error:" + Me.Name)
    End Sub

#End Region

#Region "    Disegna il cursore    "
    ''' <summary>
    ''' Draws the indicator for Values.Value at angle rad_ArcStart − arcSpan × (Value − Min) / (Max
    ''' − Min), measured from Max instead when inverted. Example: ArcStart 225, ArcEnd 315, Min 0,
    ''' Max 10 and Value 5 give 3.927 − 4.712 × 0.5 = 1.571, straight up. Linear draws a line from
    ''' the center to faceRadius − 1. Triangular fills a triangle with a 2 × CursorWidth base across
    ''' the center. Circular fills a dot of radius CursorWidth whose edge stays 5 pixels inside the
    ''' face.
    ''' </summary>
    Public Sub DrawCursor(ByVal g As Graphics)
        '
        '   Disegna il cursore, ago, triangolo, pallino oppure scia
        '
        Dim AngRes As Single
        '
        '   Trace or cursor
        '
        If Me.Appearance.CursorProperties.TraceCursor = False Then
            If Me.Appearance.CursorProperties.CursorType = MeterCursorProperties.CursorForm.Linear Then
                '
                '   Calcola posizione punta e inizio cursore
                '
                If ScaleProperties.Invert = False Then
                    AngRes = CSng(rad_ArcStart + arcSpan / (Values.Max - Values.Min) * (Values.Min - Values.Value))
                Else
                    ' Inverted: Max sits at ArcStart and Min at ArcEnd, so Value 10 gives AngRes =
                    ' rad_ArcStart.
                    AngRes = CSng(rad_ArcStart - arcSpan / (Values.Max - Values.Min) * (Values.Max - Values.Value))
                End If
                Dim xup, yup As Single
                xup = CSng(centerX + (faceRadius - 1) * Math.Cos(AngRes))
                yup = CSng(centerY - (faceRadius - 1) * Math.Sin(AngRes))
                Dim xdown, ydown As Single
                xdown = centerX
                ydown = centerY
                Dim MyPen1 As New Pen(Me.Appearance.CursorProperties.CursorColor, CSng(Me.Appearance.CursorProperties.CursorWidth))
                g.DrawLine(MyPen1, xdown, ydown, xup, yup)
                MyPen1.Dispose()
            ElseIf Me.Appearance.CursorProperties.CursorType = MeterCursorProperties.CursorForm.Triangular Then
                '
                '   Calcola posizione punta e inizio cursore
                '
                If ScaleProperties.Invert = False Then
                    AngRes = CSng(rad_ArcStart + arcSpan / (Values.Max - Values.Min) * (Values.Min - Values.Value))
                Else
                    AngRes = CSng(rad_ArcStart - arcSpan / (Values.Max - Values.Min) * (Values.Max - Values.Value))
                End If
                Dim x1, y1, xtip, ytip As Single
                xtip = CSng(centerX + (faceRadius - 1) * Math.Cos(AngRes) + 2)
                ytip = CSng(centerY - (faceRadius - 1) * Math.Sin(AngRes) + 2)
                ' (x1, y1) is CursorWidth along the on-screen perpendicular to the needle, so the
                ' two base points sit on either side of the center; the tip gets a fixed 2-pixel
                ' shift on both axes.
                x1 = CSng(Me.Appearance.CursorProperties.CursorWidth * System.Math.Sin(AngRes - Math.PI))
                y1 = CSng(Me.Appearance.CursorProperties.CursorWidth * System.Math.Cos(AngRes - Math.PI))
                Dim myBrush As New SolidBrush(Me.Appearance.CursorProperties.CursorColor)
                Dim UnPercorso As New GraphicsPath
                Const Points_Length As Integer = 2
                Dim Points(Points_Length) As Point
                Points(0) = New Point(CInt(CSng(centerX - x1)), CInt(CSng(centerY - y1)))
                Points(1) = New Point(CInt(CSng(centerX + x1)), CInt(CSng(centerY + y1)))
                Points(2) = New Point(CInt(xtip), CInt(ytip))
                UnPercorso.AddLines(Points)
                g.FillPath(myBrush, UnPercorso)
                myBrush.Dispose()
                UnPercorso.Dispose()
            ElseIf Me.Appearance.CursorProperties.CursorType = MeterCursorProperties.CursorForm.Circular Then
                ' In Style3D the dot gets a white highlight offset by two thirds of its radius,
                ' chosen by GradientStyle like the face's highlight but with the offsets' signs
                ' flipped, so ForwardDiagonal lights the dot's lower right.
                If Me.Appearance.Style = MeterAppearance.StyleMeter.Style3D Then
                    Dim R0 As Single
                    Dim XM As Single
                    Dim YM As Single
                    '
                    '   Raggio del pallino
                    '
                    R0 = Me.Appearance.CursorProperties.CursorWidth
                    '
                    '   Calcola centro del cerchio
                    '
                    If ScaleProperties.Invert = False Then
                        AngRes = CSng(rad_ArcStart + arcSpan / (Values.Max - Values.Min) * (Values.Min - Values.Value))
                    Else
                        AngRes = CSng(rad_ArcStart - arcSpan / (Values.Max - Values.Min) * (Values.Max - Values.Value))
                    End If
                    XM = CSng(centerX + (faceRadius - 5 - R0) * Math.Cos(AngRes))
                    YM = CSng(centerY - (faceRadius - 5 - R0) * Math.Sin(AngRes))
                    Dim XM1, YM1 As Single
                    XM1 = XM
                    YM1 = YM
                    Dim AA As New GraphicsPath
                    AA.StartFigure()
                    AA.AddEllipse((XM - R0), (YM - R0), (2 * R0), (2 * R0))
                    AA.CloseFigure()
                    Dim brush As New PathGradientBrush(AA)
                    If Me.Appearance.GradientStyle = LinearGradientMode.ForwardDiagonal Then
                        XM = CSng(XM1 - (2 / 3) * R0 * Math.Cos(3 * (Math.PI / 4)))
                        YM = CSng(YM1 + (2 / 3) * R0 * Math.Sin(3 * (Math.PI / 4)))
                    ElseIf Me.Appearance.GradientStyle = LinearGradientMode.BackwardDiagonal Then
                        XM = CSng(XM1 + (2 / 3) * R0 * Math.Cos(3 * (Math.PI / 4)))
                        YM = CSng(YM1 + (2 / 3) * R0 * Math.Sin(3 * (Math.PI / 4)))
                    ElseIf Me.Appearance.GradientStyle = LinearGradientMode.Horizontal Then
                        XM = CSng(XM1 + 2 / 3 * R0)
                        YM = YM1
                    ElseIf Me.Appearance.GradientStyle = LinearGradientMode.Vertical Then
                        XM = XM1
                        YM = CSng(YM1 + 2 / 3 * R0)
                    End If
                    brush.CenterPoint = New PointF(XM, YM)
                    brush.CenterColor = Color.White
                    Const Colors_Length As Integer = 1
                    Dim Colors(Colors_Length - 1) As Color
                    Colors(0) = Me.Appearance.CursorProperties.CursorColor
                    brush.SurroundColors = Colors
                    g.FillPath(brush, AA)
                    brush.Dispose()
                    AA.Dispose()
                Else
                    Dim R0 As Single
                    Dim XM As Single
                    Dim YM As Single
                    R0 = Me.Appearance.CursorProperties.CursorWidth
                    If ScaleProperties.Invert = False Then
                        AngRes = CSng(rad_ArcStart + arcSpan / (Values.Max - Values.Min) * (Values.Min - Values.Value))
                    Else
                        AngRes = CSng(rad_ArcStart - arcSpan / (Values.Max - Values.Min) * (Values.Max - Values.Value))
                    End If
                    XM = CSng(centerX + (faceRadius - 5 - R0) * Math.Cos(AngRes))
                    YM = CSng(centerY - (faceRadius - 5 - R0) * Math.Sin(AngRes))
                    Dim myBrush As New SolidBrush(Me.Appearance.CursorProperties.CursorColor)
                    g.FillEllipse(myBrush, (XM - R0), (YM - R0), (2 * R0), (2 * R0))
                    myBrush.Dispose()
                End If
            End If
        Else
            ' Trace mode fills a pie of radius faceRadius, starting at traceStartAngle, whose
            ' sweep is the value's share of the span in degrees; e.g. Value 5 on a 270-degree span
            ' sweeps 135 degrees from 135. When inverted, the sweep is negative, counterclockwise
            ' on screen, from 360 − ArcEnd.
            AngRes = CSng(arcSpan / (Values.Max - Values.Min) * (Me.Values.Value - Me.Values.Min) * (180 / Math.PI))
            If ScaleProperties.Invert = True Then
                AngRes = -AngRes
            End If
            ' At Value = Min the sweep would be 0; 0.3 degrees keeps a thin sliver visible.
            If AngRes = 0 Then AngRes = 0.3!
            Dim AA As New GraphicsPath
            AA.StartFigure()
            AA.AddPie(CSng(Me.Width / 2) - faceRadius, CSng(Me.Height / 2) - faceRadius, 2 * faceRadius, 2 * faceRadius, traceStartAngle, AngRes)
            AA.CloseFigure()
            Dim myBrush As New SolidBrush(Me.Appearance.CursorProperties.CursorColor)
            g.FillPath(myBrush, AA)
            AA.Dispose()
            myBrush.Dispose()
        End If
    End Sub

#End Region

#Region "    Tooltip    "
    ''' <summary>
    ''' Draws the value text at the tooltip position only during a drag, and only when the region is
    ''' not transparent. In transparent mode, CreateRegion draws the text as part of the region
    ''' instead, so the two never both draw it.
    ''' </summary>
    Private Sub Knob_Temp(ByVal g As Graphics)
        If m_MouseTracking = True And BackgroundTransparent = False Then
            Dim F1 As Font
            Dim X1 As SolidBrush
            F1 = New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Point)
            X1 = New SolidBrush(Color.Black)
            g.DrawString(Me.Values.ValueInString, F1, X1, tooltipX, tooltipY)
        End If
    End Sub

#End Region
#Region "    Create Region    "

    ''' <summary>
    ''' Builds the window region for BackgroundTransparent mode as the union of the visible parts,
    ''' filling some of those shapes into g along the way. Starting from an empty region, it adds
    ''' the band outline, or, when the band is off, the division base arc, ticks and label text. It
    ''' then adds the face disk, or the cursor shape when the face is transparent, and the tooltip
    ''' text during a drag. Parts whose color has alpha 0 are left out, so the parent shows through
    ''' there.
    ''' </summary>
    Public Sub CreateRegion(ByVal g As Graphics)
        '
        '   Crea la regione del controllo.
        '
        Dim myRegion As System.Drawing.Region
        Dim i As Integer
        Dim j As Integer
        Dim GraphicsPath1 As New GraphicsPath
        GraphicsPath1.AddRectangle(New Rectangle(0, 0, Me.Width, Me.Height))
        myRegion = New Region(GraphicsPath1)
        GraphicsPath1.Dispose()
        Dim r As System.Drawing.Region
        Dim regionPath As New GraphicsPath
        regionPath.AddRectangle(New Rectangle(0, 0, Me.Width, Me.Height))
        r = New Region(regionPath)
        regionPath.Dispose()
        ' Xor of two equal rectangles leaves an empty region to build on.
        myRegion.Xor(r)
        '
        '   Bordo della background scale
        '
        If Me.Appearance.BackgroundScale.BackgroundScale = True Then
            '
            '   Define global variables
            '
            Dim GP1 As GraphicsPath
            Dim Regionato As Region
            GP1 = New GraphicsPath

            rad_ArcStart = CSng(Me.Appearance.ArcStart * (Math.PI / 180))
            rad_ArcEnd = CSng(Me.Appearance.ArcEnd * (Math.PI / 180))

            If rad_ArcStart < rad_ArcEnd Then
                arcSpan = CSng(TwoPi - (rad_ArcEnd - rad_ArcStart))
            ElseIf (rad_ArcStart = rad_ArcEnd) Then
                arcSpan = CSng(TwoPi)
            Else
                arcSpan = rad_ArcStart - rad_ArcEnd
            End If
            Dim angolo As Single
            angolo = CSng(arcSpan * (180 / Math.PI))

            ' The band figure is made of a line outward at ArcStart, an arc at Radius +
            ' BackgroundScaleWidth, a line inward at ArcEnd and an arc at Radius + 5, closed into
            ' one figure whose fill becomes part of the region.
            GP1.StartFigure()
            Dim Radius1 As Single
            Radius1 = Me.Appearance.Radius + 5
            Dim Pu2(1) As Point
            Dim PtX, PtY As Single
            PtX = CSng(centerX + Radius1 * Math.Cos(rad_ArcStart))
            PtY = CSng(centerY - Radius1 * Math.Sin(rad_ArcStart))
            Pu2(0) = New Point(CInt(PtX), CInt(PtY))
            PtX = CSng(centerX + (Radius1 + Me.Appearance.BackgroundScale.BackgroundScaleWidth) * Math.Cos(rad_ArcStart))
            PtY = CSng(centerY - (Radius1 + Me.Appearance.BackgroundScale.BackgroundScaleWidth) * Math.Sin(rad_ArcStart))
            Pu2(1) = New Point(CInt(PtX), CInt(PtY))
            GP1.AddLine(Pu2(0), Pu2(1))
            Radius1 = Me.Appearance.Radius + Me.Appearance.BackgroundScale.BackgroundScaleWidth
            GP1.AddArc((centerX - Radius1), (centerY - Radius1), (2 * Radius1), (2 * Radius1), (360 - Me.Appearance.ArcStart), angolo)
            Radius1 = Me.Appearance.Radius + 5
            Dim Pu3(1) As Point
            PtX = CSng(centerX + Radius1 * Math.Cos(rad_ArcEnd))
            PtY = CSng(centerY - Radius1 * Math.Sin(rad_ArcEnd))
            Pu3(0) = New Point(CInt(PtX), CInt(PtY))
            PtX = CSng(centerX + (Radius1 + Me.Appearance.BackgroundScale.BackgroundScaleWidth) * Math.Cos(rad_ArcEnd))
            PtY = CSng(centerY - (Radius1 + Me.Appearance.BackgroundScale.BackgroundScaleWidth) * Math.Sin(rad_ArcEnd))
            Pu3(1) = New Point(CInt(PtX), CInt(PtY))
            GP1.AddLine(Pu3(1), Pu3(0))

            Dim cc_1 As New Point(CInt(centerX + Radius1 * Math.Cos(rad_ArcStart)), CInt(centerY - Radius1 * Math.Sin(rad_ArcStart)))
            Dim cc_2 As New Point(CInt(centerX + Radius1 * Math.Cos(rad_ArcEnd)), CInt(centerY - Radius1 * Math.Sin(rad_ArcEnd)))
            GP1.AddLine(cc_1, cc_1)
            GP1.AddArc((centerX - Radius1), (centerY - Radius1), (2 * Radius1), (2 * Radius1), (360 - Me.Appearance.ArcStart), angolo)
            GP1.AddLine(cc_2, cc_2)

            GP1.CloseAllFigures()
            Regionato = New Region(GP1)
            GP1.Dispose()
            myRegion.Union(Regionato)
            Regionato.Dispose()
        Else
            ' Without the band, the divisions set the region: the base arc is added only when
            ' ArcBaseColor is not fully transparent, and each tick tier only when its own color is
            ' not.
            If Me.Appearance.Divisions.Divisions = True Then
                '
                '   Draws the base arc and half band between diviisons major and minor
                '
                Dim AngolazioneArc, Ang1 As Single
                Dim raggio_esterno As Single
                rad_ArcStart = CSng(Me.Appearance.ArcStart * (Math.PI / 180))
                rad_ArcEnd = CSng(Me.Appearance.ArcEnd * (Math.PI / 180))
                valueRange = CSng(Me.Values.Max - Me.Values.Min)
                If Me.Appearance.Divisions.ArcBaseColor.A <> 0 Then
                    If Me.Appearance.ArcStart < Me.Appearance.ArcEnd Then
                        AngolazioneArc = 360 - Me.Appearance.ArcStart
                        Ang1 = 360 - (Me.Appearance.ArcEnd - Me.Appearance.ArcStart)
                    ElseIf (Me.Appearance.ArcStart = Me.Appearance.ArcEnd) Then
                        AngolazioneArc = 360 - Me.Appearance.ArcStart
                        Ang1 = 360
                    Else
                        AngolazioneArc = 360 - Me.Appearance.ArcStart
                        Ang1 = Me.Appearance.ArcStart - Me.Appearance.ArcEnd
                    End If

                    ' Disegna L'arco
                    raggio_esterno = CSng(Me.Appearance.Radius + 5 + 0.5)
                    ' The base arc becomes a thin strip: the segment between the arc at Radius +
                    ' 5.5 and its chord is added, then Xor with the same segment at Radius + 4.5
                    ' removes all but a strip about one pixel wide along the arc, where DrawScala
                    ' draws its one-pixel line at Radius + 5.
                    arcDiameter = 2 * raggio_esterno
                    Dim v As New System.Drawing.Drawing2D.GraphicsPath
                    Dim Zend0, Zend1 As Point
                    Zend0 = New Point(CInt(centerX + raggio_esterno * Math.Cos(rad_ArcStart)), CInt(centerY - raggio_esterno * Math.Sin(rad_ArcStart)))
                    Zend1 = New Point(CInt(centerX + raggio_esterno * Math.Cos(rad_ArcEnd)), CInt(centerY - raggio_esterno * Math.Sin(rad_ArcEnd)))
                    v.AddLine(Zend0, Zend0)
                    v.AddArc(CSng(Me.Width / 2) - raggio_esterno, CSng(Me.Height / 2) - raggio_esterno, arcDiameter, arcDiameter, AngolazioneArc, Ang1)
                    v.AddLine(Zend1, Zend1)
                    Dim reg1 As New Region(v)
                    v.Dispose()
                    myRegion.Union(reg1)
                    reg1.Dispose()

                    Dim v2 As New System.Drawing.Drawing2D.GraphicsPath
                    raggio_esterno = CSng(Me.Appearance.Radius + 5 - 0.5)
                    arcDiameter = 2 * raggio_esterno
                    v2.AddLine(Zend0, Zend0)
                    v2.AddArc(CSng(Me.Width / 2) - raggio_esterno, CSng(Me.Height / 2) - raggio_esterno, arcDiameter, arcDiameter, AngolazioneArc, Ang1)
                    v2.AddLine(Zend1, Zend1)
                    Dim reg2 As New Region(v2)
                    v2.Dispose()
                    myRegion.Xor(reg2)
                    reg2.Dispose()
                End If
                '
                '   Disegna le divisioni maggiori
                '
                If rad_ArcEnd <> rad_ArcStart Then
                    valuePerRadian = valueRange / arcSpan
                Else
                    valuePerRadian = CSng(valueRange / TwoPi)
                End If
                If rad_ArcStart < rad_ArcEnd Then
                    arcSpan = CSng(TwoPi - (rad_ArcEnd - rad_ArcStart))
                ElseIf (rad_ArcStart = rad_ArcEnd) Then
                    arcSpan = CSng(TwoPi)
                Else
                    arcSpan = rad_ArcStart - rad_ArcEnd
                End If
                Dim NumDiv1 As Short
                Dim iAng1 As Single
                Dim deltaAng2 As Single
                NumDiv1 = Me.Appearance.Divisions.NumberOfDivisions
                iAng1 = rad_ArcStart
                ' AngStart=angolo in radianti + piccolo
                deltaAng2 = arcSpan / NumDiv1
                innerRadius = Me.Appearance.Radius + 5
                raggio_esterno = innerRadius + Me.Appearance.Divisions.DivisionLength
                Dim SpDiv As Single
                ' Each tick becomes a four-point polygon DivisionWidth wide, with (u0, u1) being
                ' half that width along the tangent, applied to both sides of the tick's inner and
                ' outer ends. Angles, lengths and counts match DrawScala, so each polygon covers
                ' the tick it stands for.
                SpDiv = CSng(Me.Appearance.Divisions.DivisionWidth * 0.5)
                Dim Ap0p1(3) As Point
                Dim Major As New System.Drawing.Drawing2D.GraphicsPath
                If Me.Appearance.Divisions.MayorColor.A <> 0 Then
                    Dim x0, y0, x1, y1 As Single
                    Dim u0, u1 As Single
                    For i = 0 To NumDiv1
                        x0 = CSng(centerX + innerRadius * Math.Cos(iAng1))
                        y0 = CSng(centerY - innerRadius * Math.Sin(iAng1))
                        x1 = CSng(centerX + raggio_esterno * Math.Cos(iAng1))
                        y1 = CSng(centerY - raggio_esterno * Math.Sin(iAng1))
                        u0 = CSng(SpDiv * Math.Cos(iAng1 - Math.PI / 2))
                        u1 = CSng(SpDiv * Math.Sin(iAng1 - Math.PI / 2))
                        Ap0p1(0) = New Point(CInt(CSng(x0 - u0)), CInt(CSng(y0 + u1)))
                        Ap0p1(1) = New Point(CInt(CSng(x1 - u0)), CInt(CSng(y1 + u1)))
                        Ap0p1(2) = New Point(CInt(CSng(x1 + u0)), CInt(CSng(y1 - u1)))
                        Ap0p1(3) = New Point(CInt(CSng(x0 + u0)), CInt(CSng(y0 - u1)))
                        Major.AddPolygon(Ap0p1)
                        iAng1 = iAng1 - deltaAng2
                    Next
                    Dim regionZ As New Region(Major)
                    Major.Dispose()
                    Dim mybrush3 As New SolidBrush(Me.Appearance.Divisions.MayorColor)
                    ' Filling the region into g paints each tick exactly in the region's shape,
                    ' over the lines DrawScala drew.
                    g.FillRegion(mybrush3, regionZ)
                    myRegion.Union(regionZ)
                    mybrush3.Dispose()
                    regionZ.Dispose()
                End If
                '
                '   Disegna le divisioni secondarie
                '
                Dim median As New System.Drawing.Drawing2D.GraphicsPath
                If Me.Appearance.Divisions.MediumColor.A <> 0 Then
                    deltaAng2 = arcSpan / NumDiv1
                    iAng1 = rad_ArcStart - deltaAng2 / 2
                    raggio_esterno = CSng(innerRadius + Me.Appearance.Divisions.DivisionLength / 2 + 1)
                    Dim x0, y0, x1, y1 As Single
                    Dim u0, u1 As Single
                    For i = 0 To NumDiv1 - 1
                        x0 = CSng(centerX + innerRadius * Math.Cos(iAng1))
                        y0 = CSng(centerY - innerRadius * Math.Sin(iAng1))
                        x1 = CSng(centerX + raggio_esterno * Math.Cos(iAng1))
                        y1 = CSng(centerY - raggio_esterno * Math.Sin(iAng1))
                        u0 = CSng(SpDiv * Math.Cos(iAng1 - Math.PI / 2))
                        u1 = CSng(SpDiv * Math.Sin(iAng1 - Math.PI / 2))
                        Ap0p1(0) = New Point(CInt(CSng(x0 - u0)), CInt(CSng(y0 + u1)))
                        Ap0p1(1) = New Point(CInt(CSng(x1 - u0)), CInt(CSng(y1 + u1)))
                        Ap0p1(2) = New Point(CInt(CSng(x1 + u0)), CInt(CSng(y1 - u1)))
                        Ap0p1(3) = New Point(CInt(CSng(x0 + u0)), CInt(CSng(y0 - u1)))
                        median.AddPolygon(Ap0p1)
                        iAng1 = iAng1 - deltaAng2
                    Next
                    Dim regionZ1 As New Region(median)
                    median.Dispose()
                    Dim mybrush3 As New SolidBrush(Me.Appearance.Divisions.MediumColor)
                    g.FillRegion(mybrush3, regionZ1)
                    myRegion.Union(regionZ1)
                    mybrush3.Dispose()
                    regionZ1.Dispose()
                End If
                '
                '   Disegna divisioni minori
                '
                Dim minor As New System.Drawing.Drawing2D.GraphicsPath
                If Me.Appearance.Divisions.MinorColor.A <> 0 Then
                    deltaAng2 = arcSpan / (4 * NumDiv1)
                    iAng1 = rad_ArcStart - deltaAng2
                    raggio_esterno = CSng(innerRadius + Me.Appearance.Divisions.DivisionLength / 4 + 1)
                    Dim u0, u1 As Single
                    Dim x0, y0, x1, y1 As Single
                    For i = 0 To 2 * NumDiv1 - 1
                        x0 = CSng(centerX + innerRadius * Math.Cos(iAng1))
                        y0 = CSng(centerY - innerRadius * Math.Sin(iAng1))
                        x1 = CSng(centerX + raggio_esterno * Math.Cos(iAng1))
                        y1 = CSng(centerY - raggio_esterno * Math.Sin(iAng1))
                        u0 = CSng(SpDiv * Math.Cos(iAng1 - Math.PI / 2))
                        u1 = CSng(SpDiv * Math.Sin(iAng1 - Math.PI / 2))
                        Ap0p1(0) = New Point(CInt(CSng(x0 - u0)), CInt(CSng(y0 + u1)))
                        Ap0p1(1) = New Point(CInt(CSng(x1 - u0)), CInt(CSng(y1 + u1)))
                        Ap0p1(2) = New Point(CInt(CSng(x1 + u0)), CInt(CSng(y1 - u1)))
                        Ap0p1(3) = New Point(CInt(CSng(x0 + u0)), CInt(CSng(y0 - u1)))
                        minor.AddPolygon(Ap0p1)
                        iAng1 = iAng1 - 2 * deltaAng2
                    Next
                    Dim regionZ2 As New Region(minor)
                    minor.Dispose()
                    Dim mybrush3 As New SolidBrush(Me.Appearance.Divisions.MinorColor)
                    g.FillRegion(mybrush3, regionZ2)
                    myRegion.Union(regionZ2)
                    regionZ2.Dispose()
                    mybrush3.Dispose()
                End If
            End If
            '
            '   Crea la regione delle labels
            '
            If Me.Appearance.Labels = True And Me.ForeColor.Name <> "Transparent" Then
                rad_ArcStart = CSng(Me.Appearance.ArcStart * (Math.PI / 180))
                rad_ArcEnd = CSng(Me.Appearance.ArcEnd * (Math.PI / 180))
                valueRange = CSng(Me.Values.Max - Me.Values.Min)
                If rad_ArcEnd <> rad_ArcStart Then
                    valuePerRadian = valueRange / arcSpan
                Else
                    valuePerRadian = CSng(valueRange / TwoPi)
                End If
                If rad_ArcStart < rad_ArcEnd Then
                    arcSpan = CSng(TwoPi - (rad_ArcEnd - rad_ArcStart))
                ElseIf (rad_ArcStart = rad_ArcEnd) Then
                    arcSpan = CSng(TwoPi)
                Else
                    arcSpan = rad_ArcStart - rad_ArcEnd
                End If
                Dim NumDiv1 As Short
                Dim iAng1 As Single
                Dim deltaAng2 As Single
                Dim DeltaVal As Double
                NumDiv1 = Me.Appearance.Divisions.NumberOfDivisions
                iAng1 = rad_ArcStart
                '   AngStart=angolo in radianti + piccolo
                deltaAng2 = arcSpan / NumDiv1
                DeltaVal = valueRange / NumDiv1
                innerRadius = Me.Appearance.Radius + 5
                Dim LabelRadius As Single
                LabelRadius = innerRadius + Me.Appearance.Divisions.DivisionLength
                '
                '   Etichette valori
                '
                Dim LabelPath As New System.Drawing.Drawing2D.GraphicsPath
                Dim Etichetta_strCM1 As String
                Etichetta_strCM1 = ""
                Dim x0, y0, x1, y1 As Single
                If Me.Values.Min_Visible = True Then
                    x0 = CSng(centerX + innerRadius * Math.Cos(iAng1))
                    y0 = CSng(centerY - innerRadius * Math.Sin(iAng1))
                    x1 = CSng(centerX + LabelRadius * Math.Cos(iAng1))
                    y1 = CSng(centerY - LabelRadius * Math.Sin(iAng1))
                    If ScaleProperties.Invert = False Then
                        ' j is 0 here, a local's default, and after the loop it equals NumDiv1, so
                        ' the first and last labels read Min and Max, as in DrawLabels.
                        Etichetta_strCM1 = Varie.FormatOutput(Me.Values.Min + j * DeltaVal, ScaleProperties.Unit, ScaleProperties.Format)
                    Else
                        Etichetta_strCM1 = Varie.FormatOutput(Me.Values.Max - j * DeltaVal, ScaleProperties.Unit, ScaleProperties.Format)
                    End If
                    x1 = CSng(centerX + (LabelRadius + 10) * Math.Cos(iAng1))
                    y1 = CSng(centerY - (LabelRadius + 10) * Math.Sin(iAng1))
                    y1 = y1 - CLng(g.MeasureString(Etichetta_strCM1, labelFont).Height) \ 2
                    If iAng1 >= 0 And iAng1 <= Math.PI / 2 Then
                        x1 = x1 - 6
                    ElseIf iAng1 > Math.PI / 2 And iAng1 < Math.PI Then
                        x1 = x1 - g.MeasureString(Etichetta_strCM1, labelFont).Width + 8
                    ElseIf iAng1 > Math.PI And iAng1 <= 3 * Math.PI / 2 Then
                        x1 = x1 - g.MeasureString(Etichetta_strCM1, labelFont).Width + 8
                    ElseIf iAng1 > 3 * Math.PI / 2 And iAng1 <= TwoPi Then
                        x1 = x1 - 6
                    End If
                    If j = NumDiv1 \ 2 Then
                        x1 = CSng(centerX + (LabelRadius + 10) * Math.Cos(iAng1) - CLng(g.MeasureString(Etichetta_strCM1, labelFont).Width) \ 2)
                    End If
                    LabelPath.AddString(Etichetta_strCM1, Me.Font.FontFamily, CInt(FontStyle.Regular), g.MeasureString(Etichetta_strCM1, labelFont).Height, New PointF(x1, y1), StringFormat.GenericTypographic)
                End If
                iAng1 = iAng1 - deltaAng2
                If iAng1 < 0 Then iAng1 = CSng(TwoPi + iAng1)
                For j = 1 To NumDiv1 - 1
                    x0 = CSng(centerX + innerRadius * Math.Cos(iAng1))
                    y0 = CSng(centerY - innerRadius * Math.Sin(iAng1))
                    x1 = CSng(centerX + LabelRadius * Math.Cos(iAng1))
                    y1 = CSng(centerY - LabelRadius * Math.Sin(iAng1))
                    If ScaleProperties.Invert = False Then
                        Etichetta_strCM1 = Varie.FormatOutput(Me.Values.Min + j * DeltaVal, ScaleProperties.Unit, ScaleProperties.Format)
                    Else
                        Etichetta_strCM1 = Varie.FormatOutput(Me.Values.Max - j * DeltaVal, ScaleProperties.Unit, ScaleProperties.Format)
                    End If
                    x1 = CSng(centerX + (LabelRadius + 10) * Math.Cos(iAng1))
                    y1 = CSng(centerY - (LabelRadius + 10) * Math.Sin(iAng1))
                    y1 = y1 - CLng(g.MeasureString(Etichetta_strCM1, labelFont).Height) \ 2
                    If iAng1 >= 0 And iAng1 <= Math.PI / 2 Then
                        x1 = x1 - 6
                    ElseIf iAng1 > Math.PI / 2 And iAng1 < Math.PI Then
                        x1 = x1 - g.MeasureString(Etichetta_strCM1, labelFont).Width + 8
                    ElseIf iAng1 > Math.PI And iAng1 <= 3 * Math.PI / 2 Then
                        x1 = x1 - g.MeasureString(Etichetta_strCM1, labelFont).Width + 8
                    ElseIf iAng1 > 3 * Math.PI / 2 And iAng1 <= TwoPi Then
                        x1 = x1 - 6
                    End If
                    If j = NumDiv1 \ 2 Then
                        x1 = CSng(centerX + (LabelRadius + 10) * Math.Cos(iAng1) - CLng(g.MeasureString(Etichetta_strCM1, labelFont).Width) \ 2)
                    End If
                    LabelPath.AddString(Etichetta_strCM1, Me.Font.FontFamily, CInt(FontStyle.Regular), g.MeasureString(Etichetta_strCM1, labelFont).Height, New PointF(x1, y1), StringFormat.GenericTypographic)
                    iAng1 = iAng1 - deltaAng2
                    If iAng1 < 0 Then iAng1 = CSng(TwoPi + iAng1)
                Next
                If Me.Values.Max_Visible = True Then
                    x0 = CSng(centerX + innerRadius * Math.Cos(iAng1))
                    y0 = CSng(centerY - innerRadius * Math.Sin(iAng1))
                    x1 = CSng(centerX + LabelRadius * Math.Cos(iAng1))
                    y1 = CSng(centerY - LabelRadius * Math.Sin(iAng1))
                    If ScaleProperties.Invert = False Then
                        Etichetta_strCM1 = Varie.FormatOutput(Me.Values.Min + j * DeltaVal, ScaleProperties.Unit, ScaleProperties.Format)
                    Else
                        Etichetta_strCM1 = Varie.FormatOutput(Me.Values.Max - j * DeltaVal, ScaleProperties.Unit, ScaleProperties.Format)
                    End If
                    x1 = CSng(centerX + (LabelRadius + 10) * Math.Cos(iAng1))
                    y1 = CSng(centerY - (LabelRadius + 10) * Math.Sin(iAng1))
                    y1 = y1 - CLng(g.MeasureString(Etichetta_strCM1, labelFont).Height) \ 2
                    If iAng1 >= 0 And iAng1 <= Math.PI / 2 Then
                        x1 = x1 - 6
                    ElseIf iAng1 > Math.PI / 2 And iAng1 < Math.PI Then
                        x1 = x1 - g.MeasureString(Etichetta_strCM1, labelFont).Width + 8
                    ElseIf iAng1 > Math.PI And iAng1 <= 3 * Math.PI / 2 Then
                        x1 = x1 - g.MeasureString(Etichetta_strCM1, labelFont).Width + 8
                    ElseIf iAng1 > 3 * Math.PI / 2 And iAng1 <= TwoPi Then
                        x1 = x1 - 6
                    End If
                    If j = NumDiv1 \ 2 Then
                        x1 = CSng(centerX + (LabelRadius + 10) * Math.Cos(iAng1) - CLng(g.MeasureString(Etichetta_strCM1, labelFont).Width) \ 2)
                    End If
                    LabelPath.AddString(Etichetta_strCM1, Me.Font.FontFamily, CInt(FontStyle.Regular), g.MeasureString(Etichetta_strCM1, labelFont).Height, New PointF(x1, y1), StringFormat.GenericTypographic)
                End If
                Dim region7 As New Region(LabelPath)
                LabelPath.Dispose()
                myRegion.Union(region7)
                ' The label outlines are filled with foreBrush, so the text shows in the exact
                ' shape that was added to the region.
                g.FillRegion(foreBrush, region7)
                region7.Dispose()
            End If
        End If
        '
        '   Gestione regione faccia
        '
        If Me.Appearance.FrontColor.A <> 0 Then
            Dim GraPath As New GraphicsPath
            GraPath.StartFigure()
            Dim Radius As Single
            Radius = Me.Appearance.Radius
            '
            '   Draws the background
            '
            GraPath.AddEllipse((centerX - Radius), (centerY - Radius), (2 * Radius), (2 * Radius))
            Dim region7 As New Region(GraPath)
            GraPath.Dispose()
            myRegion.Union(region7)
            region7.Dispose()
        Else
            '
            '   Regione del cursore con faccia esterna trasparente
            '
            Dim region5 As New Region
            If Me.Appearance.CursorProperties.CursorColor.A <> 0 Then
                If Me.Appearance.CursorProperties.TraceCursor = False Then
                    If Me.Appearance.CursorProperties.CursorType = MeterCursorProperties.CursorForm.Linear Then
                        '
                        '   Calcola posizione punta e inizio cursore
                        '
                        Dim Angolazione As Single
                        If ScaleProperties.Invert = False Then
                            ' The needle region is a strip CursorWidth wide, running from the
                            ' center to Radius − CursorWidth / 2 along the cursor angle.
                            Angolazione = CSng(rad_ArcStart + arcSpan / (Values.Max - Values.Min) * (Values.Min - Values.Value))
                        Else
                            Angolazione = CSng(rad_ArcStart - arcSpan / (Values.Max - Values.Min) * (Values.Max - Values.Value))
                        End If
                        Dim spAngolazione As Single
                        spAngolazione = CSng(Me.Appearance.Radius - Me.Appearance.CursorProperties.CursorWidth / 2)
                        Dim XMA1 As Single
                        Dim YMA1 As Single
                        XMA1 = CSng(centerX + spAngolazione * Math.Cos(Angolazione))
                        YMA1 = CSng(centerY - spAngolazione * Math.Sin(Angolazione))
                        '
                        Dim HalfWidth As Single
                        Dim SinA1 As Single
                        Dim CosA1 As Single
                        HalfWidth = CSng(Me.Appearance.CursorProperties.CursorWidth * 0.5)
                        Angolazione = CSng(Angolazione - Math.PI / 2)
                        SinA1 = CSng(HalfWidth * Math.Cos(Angolazione))
                        CosA1 = CSng(HalfWidth * Math.Sin(Angolazione))
                        Dim Triangolino As New GraphicsPath
                        Triangolino.StartFigure()
                        Dim pointaux(3) As Point
                        pointaux(0) = New Point(CInt(CSng(centerX + SinA1)), CInt(CSng(centerY - CosA1)))
                        pointaux(1) = New Point(CInt(CSng(XMA1 + SinA1)), CInt(CSng(YMA1 - CosA1)))
                        pointaux(2) = New Point(CInt(CSng(XMA1 - SinA1)), CInt(CSng(YMA1 + CosA1)))
                        pointaux(3) = New Point(CInt(CSng(centerX - SinA1)), CInt(CSng(centerY + CosA1)))

                        Triangolino.AddPolygon(pointaux)
                        Triangolino.CloseAllFigures()
                        region5 = New Region(Triangolino)
                        Triangolino.Dispose()
                    ElseIf Me.Appearance.CursorProperties.CursorType = MeterCursorProperties.CursorForm.Triangular Then
                        '
                        '   Triangle
                        '
                        Dim AngRes As Single
                        '
                        '   Calcola posizione punta e inizio cursore
                        '
                        If ScaleProperties.Invert = False Then
                            AngRes = CSng(rad_ArcStart + arcSpan / (Values.Max - Values.Min) * (Values.Min - Values.Value))
                        Else
                            AngRes = CSng(rad_ArcStart - arcSpan / (Values.Max - Values.Min) * (Values.Max - Values.Value))
                        End If
                        Dim x1, y1, xtip, ytip As Single
                        ' The triangle region uses DrawCursor's three points, including the
                        ' 2-pixel tip shift.
                        xtip = CSng(centerX + (faceRadius - 1) * Math.Cos(AngRes) + 2)
                        ytip = CSng(centerY - (faceRadius - 1) * Math.Sin(AngRes) + 2)
                        x1 = CSng(Me.Appearance.CursorProperties.CursorWidth * System.Math.Sin(AngRes - Math.PI))
                        y1 = CSng(Me.Appearance.CursorProperties.CursorWidth * System.Math.Cos(AngRes - Math.PI))
                        Dim UnPercorso As New GraphicsPath
                        '
                        '   Percorso del triangolo
                        '
                        Const PointsA_Length As Integer = 2
                        Dim PointsA(PointsA_Length) As Point
                        PointsA(0) = New Point(CInt(CSng(centerX - x1)), CInt(CSng(centerY - y1)))
                        PointsA(1) = New Point(CInt(CSng(centerX + x1)), CInt(CSng(centerY + y1)))
                        PointsA(2) = New Point(CInt(xtip), CInt(ytip))
                        UnPercorso.StartFigure()
                        UnPercorso.AddLines(PointsA)
                        UnPercorso.CloseAllFigures()
                        region5 = New Region(UnPercorso)
                        UnPercorso.Dispose()
                    ElseIf Me.Appearance.CursorProperties.CursorType = MeterCursorProperties.CursorForm.Circular Then
                        '
                        '   Round
                        '
                        Dim AngRes As Single
                        Dim R0 As Single
                        Dim XM As Single
                        Dim YM As Single
                        '
                        '   Raggio del pallino
                        '
                        R0 = Me.Appearance.CursorProperties.CursorWidth
                        '
                        '   Calcola centro del cerchio
                        '
                        If ScaleProperties.Invert = False Then
                            AngRes = CSng(rad_ArcStart + arcSpan / (Values.Max - Values.Min) * (Values.Min - Values.Value))
                        Else
                            AngRes = CSng(rad_ArcStart - arcSpan / (Values.Max - Values.Min) * (Values.Max - Values.Value))
                        End If
                        ' Same dot center and radius as DrawCursor, without the 3D highlight,
                        ' since only the shape matters for the region.
                        XM = CSng(centerX + (faceRadius - 5 - R0) * Math.Cos(AngRes))
                        YM = CSng(centerY - (faceRadius - 5 - R0) * Math.Sin(AngRes))
                        Dim XM1, YM1 As Single
                        XM1 = XM
                        YM1 = YM
                        Dim AA1 As New GraphicsPath
                        AA1.StartFigure()
                        AA1.AddEllipse((XM - R0), (YM - R0), (2 * R0), (2 * R0))
                        AA1.CloseFigure()
                        region5 = New Region(AA1)
                        AA1.Dispose()
                    End If
                Else
                    '
                    '   Traccia la scia
                    '
                    Dim AngRes As Single
                    ' Same pie as DrawCursor's trace mode, including the 0.3-degree minimum sweep.
                    AngRes = CSng(arcSpan / (Values.Max - Values.Min) * (Me.Values.Value - Me.Values.Min) * (180 / Math.PI))
                    If ScaleProperties.Invert = True Then
                        AngRes = -AngRes
                    End If
                    If AngRes = 0 Then AngRes = 0.3!
                    Dim AA As New GraphicsPath
                    AA.StartFigure()
                    AA.AddPie(CSng(Me.Width / 2) - faceRadius, CSng(Me.Height / 2) - faceRadius, 2 * faceRadius, 2 * faceRadius, traceStartAngle, AngRes)
                    AA.CloseFigure()
                    region5 = New Region(AA)
                    AA.Dispose()
                End If
                myRegion.Union(region5)
            End If
        End If
        '
        '   Gestione tooltip temporaneo
        '
        If m_MouseTracking And Me.ForeColor.A <> 0 And Me.Values.Tooltip Then
            Dim D4AAA As Font
            Dim E4AAA As SizeF
            Dim region15 As GraphicsPath
            Dim region16 As Region

            region15 = New GraphicsPath
            D4AAA = New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Point)
            E4AAA = g.MeasureString(Me.Values.ValueInString, D4AAA)
            region15.AddString(Me.Values.ValueInString, FontFamily.GenericSansSerif, CInt(FontStyle.Regular), E4AAA.Height, New Point(CInt(tooltipX), CInt(tooltipY)), StringFormat.GenericTypographic)
            region16 = New Region(region15)
            myRegion.Union(region16)
            g.FillRegion(foreBrush, region16)
            region16.Dispose()
            Dim F4AAA As SolidBrush
            F4AAA = New SolidBrush(Color.Black)
            D4AAA.Dispose()
            region15.Dispose()
        End If
        ' Mono clips each paint to the region set before it and repaints nothing when the region
        ' changes, so a changed region is set and the control painted again within it.
        If IsNothing(Me.Region) OrElse Not Me.Region.Equals(myRegion, g) Then
            Me.Region = myRegion
            Me.Invalidate()
        End If
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Paints the layers in order: face, band, ticks, labels, cursor and tooltip, each covering the
    ''' ones before it; the band, ticks and labels each depend on their own Appearance switch. The
    ''' band refreshes arcSpan before the ticks and labels read it, and the cursor uses the
    ''' faceRadius set by DrawFront. The region step comes last because CreateRegion reuses all of
    ''' that shared geometry and the formatted value.
    ''' </summary>
    Public Sub DrawMeter(ByVal e As PaintEventArgs)
        centerX = CSng(Me.Width / 2)
        centerY = CSng(Me.Height / 2)
        ' A starting value only; DrawScala and DrawLabels replace innerRadius with Radius + 5.
        innerRadius = CSng(Me.Width / 4)
        arcDiameter = 2 * innerRadius
        Dim g As Graphics = e.Graphics
        ' Draws the background
        DrawFront(g)
        If Me.Appearance.BackgroundScale.BackgroundScale = True Then
            ' Draws the background scale
            DrawBackgroundScale(g)
        End If
        If Me.Appearance.Divisions.Divisions = True Then
            ' Draws front divisions
            DrawScala(g)
        End If
        If Me.Appearance.Labels = True Then
            ' Draws labels scale
            DrawLabels(g)
        End If
        'Draws the cursor (knob)
        DrawCursor(g)
        '
        '   Disegna valore temporaneo se il mouse è premuto
        '
        If Me.Values.Tooltip = True Then
            Knob_Temp(g)
        End If
        If BackgroundTransparent = True Then
            CreateRegion(g)
        Else
            ' Without transparency the region is the full rectangle, set only when it is not already
            ' (Windows repaints a window whose region is set). This also undoes the shape left by an
            ' earlier transparent paint.
            Dim full As New Region(New Rectangle(0, 0, Me.Width, Me.Height))
            If IsNothing(Me.Region) OrElse Not Me.Region.Equals(full, g) Then Me.Region = full
        End If
    End Sub
End Class
End Namespace
