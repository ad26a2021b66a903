Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace DraleVik
''' <summary>
''' Un carattere a matrice di punti 5x7: i punti accesi in CharColor, gli spenti in CharBackColor,
''' tondi o quadrati secondo PointType. I punti vengono dal font di MatrixFont; Chr(0) è vuoto.
''' One dot-matrix character cell drawn from the shared 5x7 font (MatrixFont).
''' </summary>
<Designer(GetType(MCharControlDesigner)), ToolboxItem(True), LicenseProvider(GetType(LicWindowsFileLicenseProvider)), DefaultProperty("CharText")> _
Public Class MChar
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

    ' PointLeftTop/Default_ e PointRightBottom/Dot: nomi della versione dei demo; l'ordine dà Circle e Square a ToString.
    Public Enum PointTypes As Byte
        PointLeftTop = 0
        Default_ = 0
        Circle = 0
        PointRightBottom = 1
        Square = 1
        Dot = 1
    End Enum

    ' Pi greco (ChrW(960)), fuori dai codici &H20-&H7E del font: le sette righe, il bit 4 a sinistra.
    Private Shared ReadOnly PiGreco() As Byte = {&H0, &H1F, &HA, &HA, &HA, &HA, &H13}

    Private Lic As License
    Private m_CharText As Char
    Private m_CharColor As Color
    Private m_CharBackColor As Color
    Private m_PointType As PointTypes
    Private m_Language As Byte

    Public Sub New()
        MyBase.New()
        NomeControllo = "MChar"
        On Error Resume Next
        Lic = LicenseManager.Validate(GetType(MChar), Me)
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        LoadDefaults()
    End Sub

    Public Sub LoadDefaults()
        Language = LocalLanguage.English
        BackColor = Color.Transparent
        m_CharBackColor = Color.Maroon
        m_CharColor = Color.Red
        m_CharText = ControlChars.NullChar
        m_PointType = PointTypes.Circle
    End Sub

    <Category("Appearance"), Digit.Description("MCharCharText"), Browsable(True)> _
    Public Property CharText() As Char
        Get
            Return m_CharText
        End Get
        Set(ByVal Value As Char)
            m_CharText = Value
            Invalidate()
        End Set
    End Property

    <Category("Appearance"), Digit.Description("MDisplayCharForeColor"), Browsable(True)> _
    Public Property CharColor() As Color
        Get
            Return m_CharColor
        End Get
        Set(ByVal Value As Color)
            m_CharColor = Value
            Invalidate()
        End Set
    End Property

    <Category("Appearance"), Digit.Description("MDisplayCharBackColor"), Browsable(True)> _
    Public Property CharBackColor() As Color
        Get
            Return m_CharBackColor
        End Get
        Set(ByVal Value As Color)
            m_CharBackColor = Value
            Invalidate()
        End Set
    End Property

    <Category("Appearance"), Digit.Description("MCharPointType"), Browsable(True)> _
    Public Property PointType() As PointTypes
        Get
            Return m_PointType
        End Get
        Set(ByVal Value As PointTypes)
            m_PointType = Value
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

    ''' <summary>
    ''' La cella è divisa in 5 x 7 riquadri; in ciascuno un punto largo quattro quinti del lato
    ''' minore, acceso se il bit della sua colonna è 1 nella riga del carattere.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If Varie.cl = -1 Then Exit Sub
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim righe() As Byte
        If m_CharText = ChrW(960) Then righe = PiGreco Else righe = MatrixFont.DotRows(m_CharText)
        Dim cw As Single = Width / 5, ch As Single = Height / 7
        Dim d As Single = Math.Min(cw, ch) * 0.8!
        Using acceso As New SolidBrush(m_CharColor), spento As New SolidBrush(m_CharBackColor)
            For r As Integer = 0 To 6
                For c As Integer = 0 To 4
                    Dim b As Brush = spento
                    If ((righe(r) >> (4 - c)) And 1) = 1 Then b = acceso
                    Dim x As Single = c * cw + (cw - d) / 2, y As Single = r * ch + (ch - d) / 2
                    If m_PointType = PointTypes.Square Then g.FillRectangle(b, x, y, d, d) Else g.FillEllipse(b, x, y, d, d)
                Next
            Next
        End Using
    End Sub
End Class
End Namespace
