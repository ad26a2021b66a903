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

    <Browsable(True), Meter.Description("Appearance"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Category("Appearance"), RefreshProperties(RefreshProperties.Repaint)> _
    Public Property Appearance() As DCounterAppearance
        Get
            Return m_Appearance
        End Get
        Set(ByVal Value As DCounterAppearance)
            m_Appearance = Value
            Invalidate()
        End Set
    End Property

    <Browsable(True), Meter.Description("KeyInput"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Category("Behavior")> _
    Public Property KeyInput() As DCounterKeyInput
        Get
            Return m_KeyInput
        End Get
        Set(ByVal Value As DCounterKeyInput)
            m_KeyInput = Value
        End Set
    End Property

    Private Sub Appearance_PropertyChanged(ByVal str As String) Handles m_Appearance.DCounterAppearancePropertyChanged
        Invalidate()
    End Sub

    <Category("Behavior"), Meter.Description("Value"), Browsable(True), Bindable(True)> _
    Public Property Value() As Decimal
        Get
            Return m_Value
        End Get
        Set(ByVal Value As Decimal)
            m_Value = Value
            Invalidate()
        End Set
    End Property

    <Category("Appearance"), Meter.Description("Format"), Browsable(True)> _
    Public Property Format() As String
        Get
            Return m_Format
        End Get
        Set(ByVal Value As String)
            m_Format = Value
            Invalidate()
        End Set
    End Property

    <Category("Appearance"), Meter.Description("Signed"), Browsable(True)> _
    Public Property Signed() As Boolean
        Get
            Return m_Signed
        End Get
        Set(ByVal Value As Boolean)
            m_Signed = Value
            Invalidate()
        End Set
    End Property

    <Meter.Description("Language"), RefreshProperties(RefreshProperties.All), Browsable(True)> _
    Public Property Language() As LocalLanguage
        Get
            Return m_Language
        End Get
        Set(ByVal Value As LocalLanguage)
            m_Language = Value
            Varie.Lingua = Value
        End Set
    End Property

    <Category("Appearance"), Meter.Description("BackgroundTransparent"), Browsable(True)> _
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

    Private Sub DCounter_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If m_KeyInput.KeyInput Then
            If e.KeyCode = m_KeyInput.KeyIncrement Then Value += CDec(m_KeyInput.Increment)
            If e.KeyCode = m_KeyInput.KeyDecrement Then Value -= CDec(m_KeyInput.Increment)
        End If
    End Sub
End Class

''' <summary>
''' L'aspetto di DCounter: colore delle cifre, spessore dei segmenti, bordo 3D e segmenti spenti
''' visibili.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class DCounterAppearance
    Public Event DCounterAppearancePropertyChanged(ByVal str As String)

    Private m_DCounterColor As Color
    Private m_SegmentSize As Short
    Private m_Border3DStyle As Border3DStyle
    Private m_SegmentBackground As Boolean

    Public Sub New(ByVal DCounterColor As Color, ByVal SegmentSize As Short, ByVal Border3DStyle As Border3DStyle, ByVal SegmentBackground As Boolean)
        m_DCounterColor = DCounterColor
        m_SegmentSize = SegmentSize
        m_Border3DStyle = Border3DStyle
        m_SegmentBackground = SegmentBackground
    End Sub

    <NotifyParentProperty(True), Meter.Description("DCounterColor")> Public Property DCounterColor() As Color
        Get
            Return m_DCounterColor
        End Get
        Set(ByVal value As Color)
            m_DCounterColor = value
            RaiseEvent DCounterAppearancePropertyChanged("DCounterColor")
        End Set
    End Property

    <NotifyParentProperty(True), Meter.Description("SegmentSize")> Public Property SegmentSize() As Short
        Get
            Return m_SegmentSize
        End Get
        Set(ByVal value As Short)
            m_SegmentSize = value
            RaiseEvent DCounterAppearancePropertyChanged("SegmentSize")
        End Set
    End Property

    <NotifyParentProperty(True), Meter.Description("Border3DStyle")> Public Property Border3DStyle() As Border3DStyle
        Get
            Return m_Border3DStyle
        End Get
        Set(ByVal value As Border3DStyle)
            m_Border3DStyle = value
            RaiseEvent DCounterAppearancePropertyChanged("Border3DStyle")
        End Set
    End Property

    <NotifyParentProperty(True), Meter.Description("SegmentBackground")> Public Property SegmentBackground() As Boolean
        Get
            Return m_SegmentBackground
        End Get
        Set(ByVal value As Boolean)
            m_SegmentBackground = value
            RaiseEvent DCounterAppearancePropertyChanged("SegmentBackground")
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
