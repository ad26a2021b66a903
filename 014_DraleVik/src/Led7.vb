Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace DraleVik
''' <summary>
''' Una cifra a sette segmenti costruita su Digit: ne usa il disegno, il valore 0-9 che ricomincia
''' (9 + 1 dà 0), ValueChanged, il clic e i tasti. Aggiunge i segmenti spenti in tinta tenue
''' (SegmentBackground), il punto decimale e il bordo 3D (Led7Appearance).
''' A seven-segment digit built on Digit, with dim unlit segments, a decimal point and a 3-D border.
''' </summary>
<Designer(GetType(Led7ControlDesigner)), ToolboxItem(True), LicenseProvider(GetType(LicWindowsFileLicenseProvider)), DefaultEvent("ValueChanged"), DefaultProperty("Appearance")> _
Public Class Led7
    Inherits Digit

    Private Lic As License
    Private WithEvents m_Appearance As Led7Appearance

    Public Sub New()
        MyBase.New("Led7")
        On Error Resume Next
        Lic = LicenseManager.Validate(GetType(Led7), Me)
        ' Digit non dipinge lo sfondo (Opaque); Led7 sì, così BackColor e il trasparente si vedono.
        SetStyle(ControlStyles.Opaque, False)
        Appearance = New Led7Appearance(Color.Red, 15, Border3DStyle.Adjust, False, True)
        KeyInput = New Led7KeyInput(Led7KeyInput.Keys.PageDown, Led7KeyInput.Keys.PageUp, False)
        BackColor = Color.Transparent
    End Sub

    <Browsable(True), Description("Appearance"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Category("Appearance"), RefreshProperties(RefreshProperties.Repaint)> _
    Public Shadows Property Appearance() As Led7Appearance
        Get
            Return m_Appearance
        End Get
        Set(ByVal Value As Led7Appearance)
            m_Appearance = Value
            MyBase.Appearance = Value
            Invalidate()
        End Set
    End Property

    Private Sub Appearance_PropertyChanged(ByVal str As String) Handles m_Appearance.Led7AppearancePropertyChanged
        Invalidate()
    End Sub

    <Browsable(True), Description("KeyInput"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Category("Behavior")> _
    Public Shadows Property KeyInput() As Led7KeyInput
        Get
            Return MyBase.KeyInput
        End Get
        Set(ByVal Value As Led7KeyInput)
            MyBase.KeyInput = Value
        End Set
    End Property

    ''' <summary>
    ''' Il disegno è quello di Digit. Con SegmentBackground Digit disegna prima l'8 nel colore dei
    ''' segmenti a un quinto d'opacità, poi la cifra; col punto decimale la cifra si stringe a
    ''' sinistra di una volta e mezza SegmentSize per fargli posto in basso a destra.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If Varie.cl = -1 Then Exit Sub
        Dim a As Led7Appearance = m_Appearance
        Dim g As Graphics = e.Graphics
        Dim dp As Single = 0
        If a.ShowDecimalPoint Then dp = a.SegmentSize * 1.5!
        Dim m As New Matrix
        m.Scale((Width - dp) / Width, 1)
        g.Transform = m
        Dim r As Region = Nothing
        If a.SegmentBackground Then
            Dim v As Integer = m_Value
            m_Value = 8
            MyBase.Appearance = New DigitAppearance(Color.FromArgb(50, a.Led7Color), a.SegmentSize, a.Style3D)
            MyBase.OnPaint(e)
            r = Region
            m_Value = v
            MyBase.Appearance = a
        End If
        MyBase.OnPaint(e)
        g.ResetTransform()
        Dim punto As New RectangleF(Width - dp + a.SegmentSize / 4, Height - a.SegmentSize, a.SegmentSize, a.SegmentSize)
        If dp > 0 Then
            Using b As New SolidBrush(a.Led7Color)
                g.FillEllipse(b, punto)
            End Using
        End If
        ' Con lo sfondo trasparente la Region di Digit (la cifra, o l'8 se c'è SegmentBackground)
        ' segue la cifra stretta e prende il punto. Non va distrutta: Mono tiene l'oggetto.
        If BackgroundTransparent Then
            If r Is Nothing Then r = Region
            r = r.Clone()
            r.Transform(m)
            If dp > 0 Then r.Union(punto)
            Region = r
        End If
        m.Dispose()
        ControlPaint.DrawBorder3D(g, ClientRectangle, a.Border3DStyle)
    End Sub
End Class

''' <summary>
''' L'aspetto di Led7: l'aspetto di Digit (Led7Color è DigitColor sotto il nome di Led7) più il
''' bordo 3D, i segmenti spenti e il punto decimale, che alzano Led7AppearancePropertyChanged.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class Led7Appearance
    Inherits DigitAppearance
    Public Event Led7AppearancePropertyChanged(ByVal str As String)
    Private m_Border3DStyle As Border3DStyle
    Private m_SegmentBackground, m_ShowDecimalPoint As Boolean

    Public Sub New(ByVal Led7Color As Color, ByVal SegmentSize As Short, ByVal Border3DStyle As Border3DStyle, ByVal ShowDecimalPoint As Boolean, ByVal SegmentBackground As Boolean)
        MyBase.New(Led7Color, SegmentSize)
        m_Border3DStyle = Border3DStyle
        m_ShowDecimalPoint = ShowDecimalPoint
        m_SegmentBackground = SegmentBackground
    End Sub

    <NotifyParentProperty(True), Digit.Description("DigitColor")> Public Property Led7Color() As Color
        Get
            Return DigitColor
        End Get
        Set(ByVal value As Color)
            DigitColor = value
        End Set
    End Property

    <NotifyParentProperty(True), Digit.Description("Border3DStyle")> Public Property Border3DStyle() As Border3DStyle
        Get
            Return m_Border3DStyle
        End Get
        Set(ByVal value As Border3DStyle)
            m_Border3DStyle = value
            RaiseEvent Led7AppearancePropertyChanged("Border3DStyle")
        End Set
    End Property

    <NotifyParentProperty(True), Digit.Description("Led7SegmentBackground")> Public Property SegmentBackground() As Boolean
        Get
            Return m_SegmentBackground
        End Get
        Set(ByVal value As Boolean)
            m_SegmentBackground = value
            RaiseEvent Led7AppearancePropertyChanged("SegmentBackground")
        End Set
    End Property

    <NotifyParentProperty(True), Digit.Description("Led7ShowDecimalPoint")> Public Property ShowDecimalPoint() As Boolean
        Get
            Return m_ShowDecimalPoint
        End Get
        Set(ByVal value As Boolean)
            m_ShowDecimalPoint = value
            RaiseEvent Led7AppearancePropertyChanged("ShowDecimalPoint")
        End Set
    End Property
End Class

''' <summary>
''' I tasti di Led7: quelli di Digit (KeyInput condiviso, Keys con PageUp, PageDown, Up, Down).
''' </summary>
Public Class Led7KeyInput
    Inherits DigitKeyInput
    Public Sub New(ByVal KeyDecrement As Keys, ByVal KeyIncrement As Keys, Optional ByVal KeyInput As Boolean = False)
        MyBase.New(KeyDecrement, KeyIncrement, KeyInput)
    End Sub
End Class
End Namespace
