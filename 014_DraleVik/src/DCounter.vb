Imports System.ComponentModel

Namespace DraleVik
''' <summary>
''' Contatore a sette segmenti di più cifre: mostra Value secondo Format ("000.00", "0000.000", ...),
''' con davanti una cifra di segno ("-" o vuota) quando Signed è attivo. Le cifre si disegnano con il
''' codice dei segmenti di Led7. I tasti di KeyInput muovono Value di KeyInput.Increment.
''' A multi-digit seven-segment counter of a Decimal Value, drawn with Led7's segment code.
''' </summary>
<Designer(GetType(DCounterControlDesigner)), ToolboxItem(True), LicenseProvider(GetType(LicWindowsFileLicenseProvider)), DefaultProperty("Appearance")> _
Public Class DCounter
    Inherits UserControl

    Public Enum LocalLanguage As Byte
        English = 0
        Italian = 1
        Chinese = 2
        ' Nome della versione del demo / name of the demo's version
        Default_ = 0
    End Enum

    Private Lic As License
    Private WithEvents m_Appearance As DCounterAppearance
    Private WithEvents m_KeyInput As DCounterKeyInput
    Private m_Value As Decimal
    Private m_Format As String
    Private m_Signed As Boolean
    Private m_Language As Byte
    Private m_BackgroundTransparent As Boolean

    ''' <summary>
    ''' Una cifra di Led7 fuori dallo schermo: per ogni cella DCounter la dimensiona, le dà il valore
    ''' (m_Value -1 è il segno meno, -2 una cella spenta) e la fa dipingere al suo posto.
    ''' </summary>
    Private Class Cifra
        Inherits Led7
        Friend Sub Dipingi(ByVal g As Graphics)
            OnPaint(New PaintEventArgs(g, ClientRectangle))
        End Sub
    End Class
    Private m_Cifra As New Cifra

    Public Sub New()
        MyBase.New()
        NomeControllo = "DCounter"
        On Error Resume Next
        Lic = LicenseManager.Validate(GetType(DCounter), Me)
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Size = New Size(200, 80)
        LoadDefaults()
    End Sub

    ''' <summary>
    ''' I valori di "Set default properties" del designer.
    ''' </summary>
    Public Sub LoadDefaults()
        Format = "000.00"
        BackgroundTransparent = False
        KeyInput = New DCounterKeyInput(1, DCounterKeyInput.Keys.PageDown, DCounterKeyInput.Keys.PageUp, False)
        Language = LocalLanguage.English
        Appearance = New DCounterAppearance(Color.Red, 10, Border3DStyle.Adjust, True)
        BackColor = Color.Black
        Signed = False
        Value = 0
    End Sub

    <Browsable(True), Digit.Description("Appearance"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Category("Appearance"), RefreshProperties(RefreshProperties.Repaint)> _
    Public Property Appearance() As DCounterAppearance
        Get
            Return m_Appearance
        End Get
        Set(ByVal Value As DCounterAppearance)
            m_Appearance = Value
            Invalidate()
        End Set
    End Property

    <Browsable(True), Digit.Description("KeyInput"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Category("Behavior")> _
    Public Property KeyInput() As DCounterKeyInput
        Get
            Return m_KeyInput
        End Get
        Set(ByVal Value As DCounterKeyInput)
            m_KeyInput = Value
        End Set
    End Property

    Private Sub Appearance_PropertyChanged(ByVal str As String) Handles m_Appearance.DigitAppearancePropertyChanged, m_Appearance.Led7AppearancePropertyChanged
        Invalidate()
    End Sub

    <Category("Behavior"), Digit.Description("Value"), Browsable(True), Bindable(True)> _
    Public Property Value() As Decimal
        Get
            Return m_Value
        End Get
        Set(ByVal Value As Decimal)
            m_Value = Value
            Invalidate()
        End Set
    End Property

    <Category("Appearance"), Digit.Description("Format"), Browsable(True)> _
    Public Property Format() As String
        Get
            Return m_Format
        End Get
        Set(ByVal Value As String)
            m_Format = Value
            Invalidate()
        End Set
    End Property

    <Category("Appearance"), Digit.Description("Signed"), Browsable(True)> _
    Public Property Signed() As Boolean
        Get
            Return m_Signed
        End Get
        Set(ByVal Value As Boolean)
            m_Signed = Value
            Invalidate()
        End Set
    End Property

    <Digit.Description("Language"), RefreshProperties(RefreshProperties.All), Browsable(True)> _
    Public Property Language() As LocalLanguage
        Get
            Return m_Language
        End Get
        Set(ByVal Value As LocalLanguage)
            m_Language = Value
            Varie.Lingua = Value
        End Set
    End Property

    <Category("Appearance"), Digit.Description("BackgroundTransparent"), Browsable(True)> _
    Public Property BackgroundTransparent() As Boolean
        Get
            Return m_BackgroundTransparent
        End Get
        Set(ByVal Value As Boolean)
            m_BackgroundTransparent = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Il testo delle cifre: Value secondo Format; con Signed davanti "-" se negativo, altrimenti
    ''' una cifra spenta. The text the digits show.
    ''' </summary>
    Friend ReadOnly Property Testo() As String
        Get
            Dim s As String = Math.Abs(m_Value).ToString(m_Format, Globalization.CultureInfo.InvariantCulture)
            If m_Signed Then s = IIf(m_Value < 0, "-", " ") & s
            Return s
        End Get
    End Property

    ''' <summary>
    ''' Una cella per carattere del testo; un "." dà il punto decimale alla cella prima e le
    ''' allarga la cella dello spazio che Led7 gli fa. Ogni cifra sta nella sua cella a un quarto di
    ''' SegmentSize dai bordi. Con BackgroundTransparent la Region è l'unione di quelle delle cifre.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If Varie.cl = -1 Then Exit Sub
        Dim a As DCounterAppearance = m_Appearance
        Dim t As String = Testo
        Dim dp As Single = a.SegmentSize * 1.5!
        Dim celle As Integer = Math.Max(t.Replace(".", "").Length, 1)
        Dim w As Single = (Width - dp * (t.Length - t.Replace(".", "").Length)) / celle
        Dim s As Single = a.SegmentSize / 4
        Dim x As Single = 0
        Dim r As New Region
        r.MakeEmpty()
        Dim clip As Region = e.Graphics.Clip
        With m_Cifra.Appearance
            .Led7Color = a.Led7Color
            .SegmentSize = a.SegmentSize
            .SegmentBackground = a.SegmentBackground
            .Style3D = a.Style3D
        End With
        m_Cifra.BackgroundTransparent = m_BackgroundTransparent
        For i As Integer = 0 To t.Length - 1
            If t(i) = "." Then Continue For
            m_Cifra.Appearance.ShowDecimalPoint = i + 1 < t.Length AndAlso t(i + 1) = "."
            Dim cw As Single = w + IIf(m_Cifra.Appearance.ShowDecimalPoint, dp, 0)
            m_Cifra.Size = New Size(Math.Max(CInt(cw - 2 * s), 1), Math.Max(CInt(Height - 2 * s), 1))
            m_Cifra.m_Value = IIf(Char.IsDigit(t(i)), AscW(t(i)) - 48, IIf(t(i) = "-", -1, -2))
            ' Ritaglio alla cella (Mono disegna il bordo Adjust di Led7 fuori dalla cifra) e un
            ' container, perché Led7 riscrive la Transform; il ritaglio va posto fuori dal container.
            e.Graphics.SetClip(New RectangleF(x + s, s, m_Cifra.Width, m_Cifra.Height), Drawing2D.CombineMode.Intersect)
            e.Graphics.TranslateTransform(x + s, s)
            Dim c As Drawing2D.GraphicsContainer = e.Graphics.BeginContainer()
            m_Cifra.Dipingi(e.Graphics)
            e.Graphics.EndContainer(c)
            e.Graphics.ResetTransform()
            e.Graphics.Clip = clip
            ' La Region della cifra entra a rettangoli: Mono non ritaglia bene un'unione di Region
            ' fatte di percorsi.
            If m_BackgroundTransparent Then
                For Each q As RectangleF In m_Cifra.Region.GetRegionScans(New Drawing2D.Matrix(1, 0, 0, 1, x + s, s))
                    r.Union(q)
                Next
            End If
            x += cw
        Next
        ' Non va distrutta: Mono tiene l'oggetto.
        If m_BackgroundTransparent Then Region = r Else If Region IsNot Nothing Then Region = Nothing
        ControlPaint.DrawBorder3D(e.Graphics, ClientRectangle, a.Border3DStyle)
    End Sub

    Private Sub DCounter_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If m_KeyInput.KeyInput Then
            If e.KeyCode = m_KeyInput.KeyIncrement Then Value += CDec(m_KeyInput.Increment)
            If e.KeyCode = m_KeyInput.KeyDecrement Then Value -= CDec(m_KeyInput.Increment)
        End If
    End Sub
End Class

''' <summary>
''' L'aspetto di DCounter: quello di Led7 (DCounterColor è Led7Color sotto il nome di DCounter), con
''' bordo 3D e segmenti spenti; il punto decimale lo mette DCounter dove Format lo vuole.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class DCounterAppearance
    Inherits Led7Appearance

    Public Sub New(ByVal DCounterColor As Color, ByVal SegmentSize As Short, ByVal Border3DStyle As Border3DStyle, ByVal SegmentBackground As Boolean)
        MyBase.New(DCounterColor, SegmentSize, Border3DStyle, False, SegmentBackground)
    End Sub

    <NotifyParentProperty(True), Digit.Description("DigitColor")> Public Property DCounterColor() As Color
        Get
            Return Led7Color
        End Get
        Set(ByVal value As Color)
            Led7Color = value
        End Set
    End Property
End Class

''' <summary>
''' I tasti di DCounter (DCounter.KeyInput).
''' </summary>
Public Class DCounterKeyInput
    Inherits KeyInput
    Public Sub New(ByVal Increment As Single, ByVal KeyDecrement As Keys, ByVal KeyIncrement As Keys, Optional ByVal KeyInput As Boolean = False)
        MyBase.New(Increment, KeyDecrement, KeyIncrement, KeyInput)
    End Sub
End Class
End Namespace
