Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace DraleVik
''' <summary>
''' Pulsante con spia: un clic del mouse, o il tasto Key quando KeyInput è attivo, inverte Value;
''' la spia è accesa in OnLedColor quando Value è True, spenta in OffLedColor.
''' A push button with a lamp: a click, or Key while KeyInput is on, toggles Value.
''' </summary>
<Designer(GetType(PushButtonControlDesigner)), ToolboxItem(True), LicenseProvider(GetType(LicWindowsFileLicenseProvider)), DefaultEvent("ValueChanged"), DefaultProperty("Appearance")> _
Public Class PushButton
    Inherits UserControl

    ' LocalIsEnglishUS e Default_: nomi della versione dei demo. L'ordine è scelto perché ToString
    ' (e il codice che il designer scrive) dia English anche sotto Mono.
    Public Enum LocalLanguage As Byte
        LocalIsEnglishUS = 0
        Default_ = 0
        English = 0
        Italian = 1
        Chinese = 2
    End Enum

    ''' <summary>
    ''' I nomi che demo e designer scrivono (PushButton.Keys.Enter, .Return); Key accetta ogni tasto
    ''' di DraleVik.KeyInput.Keys, con i numeri di System.Windows.Forms.Keys.
    ''' </summary>
    Public Enum Keys
        Enter = 13
        [Return] = 13
    End Enum

    Public Event ValueChanged(ByVal sender As Object, ByVal e As ControlEventArgs)

    Private Lic As License
    Private WithEvents m_Appearance As PushButtonAppearance
    Private m_EventArgs As ControlEventArgs
    Private m_Value As Boolean
    Private m_KeyInput As Boolean
    Private m_Key As DraleVik.KeyInput.Keys
    Private m_Language As Byte
    Private m_BackgroundTransparent As Boolean
    ' Vero mentre il tasto del mouse è premuto: il corpo si disegna incassato.
    Private premuto As Boolean

    Public Sub New()
        MyBase.New()
        NomeControllo = "PushButton"
        On Error Resume Next
        Lic = LicenseManager.Validate(GetType(PushButton), Me)
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        LoadDefaults()
    End Sub

    Public Sub LoadDefaults()
        Language = LocalLanguage.English
        m_Appearance = New PushButtonAppearance(Color.Black, True, Color.FromArgb(255, 128, 128, 128), Color.DarkRed, Color.Red, True)
        m_KeyInput = False
        m_Key = DraleVik.KeyInput.Keys.Enter
        m_Value = False
        BackgroundTransparent = False
    End Sub

    <Browsable(True), Digit.Description("Appearance"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Category("Appearance"), RefreshProperties(RefreshProperties.Repaint)> _
    Public Property Appearance() As PushButtonAppearance
        Get
            Return m_Appearance
        End Get
        Set(ByVal Value As PushButtonAppearance)
            m_Appearance = Value
            Invalidate()
        End Set
    End Property

    Private Sub Appearance_PropertyChanged(ByVal str As String) Handles m_Appearance.PushButtonAppearancePropertyChanged
        Invalidate()
    End Sub

    <Category("Behavior"), Digit.Description("LedValue"), Browsable(True), Bindable(True)> _
    Public Property Value() As Boolean
        Get
            Return m_Value
        End Get
        Set(ByVal Value As Boolean)
            m_Value = Value
            Invalidate()
            If IsNothing(m_EventArgs) Then m_EventArgs = New ControlEventArgs(ControlEventArgs.Device.Mouse, MouseButtons.None)
            RaiseEvent ValueChanged(Me, m_EventArgs)
        End Set
    End Property

    <Category("Behavior"), Digit.Description("LedKeyInput"), Browsable(True)> _
    Public Property KeyInput() As Boolean
        Get
            Return m_KeyInput
        End Get
        Set(ByVal Value As Boolean)
            m_KeyInput = Value
        End Set
    End Property

    <Category("Behavior"), Digit.Description("LedKey"), Browsable(True)> _
    Public Property Key() As DraleVik.KeyInput.Keys
        Get
            Return m_Key
        End Get
        Set(ByVal Value As DraleVik.KeyInput.Keys)
            m_Key = Value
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
    ''' Il corpo: un quadrato dagli angoli arrotondati lungo il bordo del controllo.
    ''' </summary>
    Private Function Corpo() As GraphicsPath
        Dim p As New GraphicsPath
        Dim d As Integer = Math.Max(2, Math.Min(Width, Height) \ 4)
        Dim w As Integer = Width - 1, h As Integer = Height - 1
        p.AddArc(0, 0, d, d, 180, 90)
        p.AddArc(w - d, 0, d, d, 270, 90)
        p.AddArc(w - d, h - d, d, d, 0, 90)
        p.AddArc(0, h - d, d, d, 90, 90)
        p.CloseFigure()
        Return p
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If Varie.cl = -1 Then Exit Sub
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim a As PushButtonAppearance = m_Appearance
        Dim c As GraphicsPath = Corpo()
        ' Smusso chiaro in alto a sinistra e scuro in basso a destra; premuto, al contrario.
        Dim c1 As Color = ControlPaint.Light(a.PushButtonColor), c2 As Color = ControlPaint.Dark(a.PushButtonColor)
        If premuto Then
            Dim t As Color = c1 : c1 = c2 : c2 = t
        End If
        Using b As New LinearGradientBrush(New Rectangle(0, 0, Width, Height), c1, c2, LinearGradientMode.ForwardDiagonal)
            g.FillPath(b, c)
        End Using
        Dim m As Integer = Math.Min(Width, Height) \ 10
        Using b As New SolidBrush(a.PushButtonColor)
            g.FillRectangle(b, m, m, Width - 2 * m, Height - 2 * m)
        End Using
        If a.Border Then
            Using pn As New Pen(a.BorderColor, 2)
                g.DrawPath(pn, c)
            End Using
        End If
        If a.Led Then
            ' La spia al centro, larga un terzo del pulsante, con un riflesso in alto a sinistra.
            Dim d As Integer = Math.Min(Width, Height) \ 3
            Dim r As New Rectangle((Width - d) \ 2, (Height - d) \ 2, d, d)
            Dim lc As Color = IIf(m_Value, a.OnLedColor, a.OffLedColor)
            Using b As New SolidBrush(lc)
                g.FillEllipse(b, r)
            End Using
            Using b As New SolidBrush(Color.FromArgb(110, Color.White))
                g.FillEllipse(b, r.X + d \ 5, r.Y + d \ 6, d \ 3, d \ 4)
            End Using
            Using pn As New Pen(ControlPaint.Dark(lc))
                g.DrawEllipse(pn, r)
            End Using
        End If
        ' Con lo sfondo trasparente la Region è il solo corpo. Non va distrutta: Mono tiene l'oggetto.
        If m_BackgroundTransparent Then Region = New Region(c) Else Region = New Region(New Rectangle(0, 0, Width, Height))
        c.Dispose()
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        premuto = True
        m_EventArgs = New ControlEventArgs(ControlEventArgs.Device.Mouse, e.Button)
        Value = Not Value
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        premuto = False
        Invalidate()
        MyBase.OnMouseUp(e)
    End Sub

    ''' <summary>
    ''' Il valore cambia prima che KeyDown arrivi ai gestori, così l'anteprima del wizard copia il
    ''' risultato. KeyCode non porta modificatori: Maiusc+Invio vale come Invio.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        If m_KeyInput AndAlso CInt(e.KeyCode) = CInt(m_Key) Then
            m_EventArgs = New ControlEventArgs(ControlEventArgs.Device.Keyboard, MouseButtons.None)
            Value = Not Value
        End If
        MyBase.OnKeyDown(e)
    End Sub
End Class

''' <summary>
''' L'aspetto del pulsante: bordo, colore del corpo e della spia. Ogni modifica alza
''' PushButtonAppearancePropertyChanged col nome della proprietà.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class PushButtonAppearance
    Public Event PushButtonAppearancePropertyChanged(ByVal str As String)
    Private m_BorderColor, m_PushButtonColor, m_OffLedColor, m_OnLedColor As Color
    Private m_Border, m_Led As Boolean

    Public Sub New(ByVal BorderColor As Color, ByVal Border As Boolean, ByVal PushButtonColor As Color, ByVal OffLedColor As Color, ByVal OnLedColor As Color, ByVal Led As Boolean)
        m_BorderColor = BorderColor
        m_Border = Border
        m_PushButtonColor = PushButtonColor
        m_OffLedColor = OffLedColor
        m_OnLedColor = OnLedColor
        m_Led = Led
    End Sub

    <NotifyParentProperty(True), Digit.Description("PushButtonBorderColor")> Public Property BorderColor() As Color
        Get
            Return m_BorderColor
        End Get
        Set(ByVal value As Color)
            m_BorderColor = value
            RaiseEvent PushButtonAppearancePropertyChanged("BorderColor")
        End Set
    End Property

    <NotifyParentProperty(True), Digit.Description("PushButtonBorder")> Public Property Border() As Boolean
        Get
            Return m_Border
        End Get
        Set(ByVal value As Boolean)
            m_Border = value
            RaiseEvent PushButtonAppearancePropertyChanged("Border")
        End Set
    End Property

    <NotifyParentProperty(True), Digit.Description("PushButtonColor")> Public Property PushButtonColor() As Color
        Get
            Return m_PushButtonColor
        End Get
        Set(ByVal value As Color)
            m_PushButtonColor = value
            RaiseEvent PushButtonAppearancePropertyChanged("PushButtonColor")
        End Set
    End Property

    <NotifyParentProperty(True), Digit.Description("LedColorOFF")> Public Property OffLedColor() As Color
        Get
            Return m_OffLedColor
        End Get
        Set(ByVal value As Color)
            m_OffLedColor = value
            RaiseEvent PushButtonAppearancePropertyChanged("OffLedColor")
        End Set
    End Property

    <NotifyParentProperty(True), Digit.Description("LedColorON")> Public Property OnLedColor() As Color
        Get
            Return m_OnLedColor
        End Get
        Set(ByVal value As Color)
            m_OnLedColor = value
            RaiseEvent PushButtonAppearancePropertyChanged("OnLedColor")
        End Set
    End Property

    <NotifyParentProperty(True), Digit.Description("PushButtonLed")> Public Property Led() As Boolean
        Get
            Return m_Led
        End Get
        Set(ByVal value As Boolean)
            m_Led = value
            RaiseEvent PushButtonAppearancePropertyChanged("Led")
        End Set
    End Property
End Class
End Namespace
