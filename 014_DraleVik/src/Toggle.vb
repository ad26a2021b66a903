Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace DraleVik
''' <summary>
''' Toggle button with a lamp above it. A click, or Key while KeyInput is set, flips Value; the lamp
''' shows OnLedColor when on and OffLedColor when off, and ValueChanged tells which input did it.
''' </summary>
<ComponentModel.LicenseProvider(GetType(LicWindowsFileLicenseProvider))> _
<Designer(GetType(ToggleControlDesigner))> _
<ToolboxItem(True), DefaultEvent("ValueChanged")> _
Public Class Toggle
    Inherits UserControl
    Public Event ValueChanged(ByVal sender As Object, ByVal e As ControlEventArgs)
    Private WithEvents m_Appearance As ToggleAppearance
    Private cu As License
    Private cv As ControlEventArgs
    Private m_Value, m_KeyInput As Boolean
    Private m_Key As Keys
    Private m_Language As LocalLanguage

    Public Sub New()
        MyBase.New()
        m_Appearance = New ToggleAppearance(Color.DarkGray, True, Color.Gray, Color.Red, LinearGradientMode.ForwardDiagonal, Color.Red, Color.Lime, False)
        m_Key = Keys.Enter
        NomeControllo = "Toggle"
        On Error Resume Next
        cu = LicenseManager.Validate(GetType(Toggle), Me)
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.DoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property Appearance() As ToggleAppearance
        Get
            Return m_Appearance
        End Get
        Set(ByVal Value As ToggleAppearance)
            m_Appearance = Value
            Invalidate()
        End Set
    End Property
    Private Sub Appearance_Changed(ByVal name As String) Handles m_Appearance.ToggleAppearancePropertyChanged
        Invalidate()
    End Sub

    ''' <summary>
    ''' Every assignment raises ValueChanged, with the input that made it or, from code, the last one.
    ''' </summary>
    Public Property Value() As Boolean
        Get
            Return m_Value
        End Get
        Set(ByVal Value As Boolean)
            m_Value = Value
            Invalidate()
            If IsNothing(cv) Then cv = New ControlEventArgs(ControlEventArgs.Device.Mouse, MouseButtons.None)
            RaiseEvent ValueChanged(Me, cv)
        End Set
    End Property
    Public Property KeyInput() As Boolean
        Get
            Return m_KeyInput
        End Get
        Set(ByVal Value As Boolean)
            m_KeyInput = Value
        End Set
    End Property
    Public Property Key() As Keys
        Get
            Return m_Key
        End Get
        Set(ByVal Value As Keys)
            m_Key = Value
        End Set
    End Property
    Public Property Language() As LocalLanguage
        Get
            Return m_Language
        End Get
        Set(ByVal Value As LocalLanguage)
            m_Language = Value
            Lingua = Value
        End Set
    End Property

    Public Enum Keys
        Enter = &HD
    End Enum
    Public Enum LocalLanguage As Byte
        English = 0
        Italian = 1
        Chinese = 2
        En = 0
    End Enum

    ''' <summary>
    ''' The lamp is a circle a third of the width across at the top; the button below it is shaded
    ''' from white to ButtonColor, the other way round while on, and framed in FocusColor while it has
    ''' the focus.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If Varie.cl = -1 Then Exit Sub
        Dim g As Graphics = e.Graphics
        Dim a As ToggleAppearance = Appearance
        If a.Smooth Then g.SmoothingMode = SmoothingMode.AntiAlias
        Using b As New SolidBrush(a.BackgroundColor)
            g.FillRectangle(b, ClientRectangle)
        End Using
        Dim d As Integer = Width \ 3
        Dim lamp As New Rectangle((Width - d) \ 2, Height \ 10, d, d)
        Using b As New SolidBrush(If(Value, a.OnLedColor, a.OffLedColor))
            g.FillEllipse(b, lamp)
        End Using
        g.DrawEllipse(Pens.Black, lamp)
        Dim tasto As New Rectangle(Width \ 6, lamp.Bottom + Height \ 10, Width - 2 * (Width \ 6), Height - lamp.Bottom - Height \ 5)
        If tasto.Width < 1 Or tasto.Height < 1 Then Exit Sub
        Using b As New LinearGradientBrush(tasto, If(Value, a.ButtonColor, Color.White), If(Value, Color.White, a.ButtonColor), a.GradientStyle)
            g.FillRectangle(b, tasto)
        End Using
        g.DrawRectangle(Pens.Black, tasto)
        If Focused Then
            Using p As New Pen(a.FocusColor, 2)
                g.DrawRectangle(p, Rectangle.Inflate(tasto, 2, 2))
            End Using
        End If
        If a.Border Then g.DrawRectangle(Pens.Black, 0, 0, Width - 1, Height - 1)
    End Sub

    Private Sub Toggle_Focus(ByVal sender As Object, ByVal e As EventArgs) Handles Me.GotFocus, Me.LostFocus
        Invalidate()
    End Sub
    Private Sub Toggle_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        cv = New ControlEventArgs(ControlEventArgs.Device.Mouse, e.Button)
        Value = Not Value
    End Sub
    Private Sub Toggle_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Key And KeyInput Then
            cv = New ControlEventArgs(ControlEventArgs.Device.Keyboard, MouseButtons.None)
            Value = Not Value
        End If
    End Sub
End Class

''' <summary>
''' The colours and look of a Toggle. Every change raises ToggleAppearancePropertyChanged.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class ToggleAppearance
    Public Event ToggleAppearancePropertyChanged(ByVal name As String)
    Private m_BackgroundColor, m_ButtonColor, m_FocusColor, m_OffLedColor, m_OnLedColor As Color
    Private m_Border, m_Smooth As Boolean
    Private m_GradientStyle As LinearGradientMode

    Public Sub New(ByVal BackgroundColor As Color, ByVal Border As Boolean, ByVal ButtonColor As Color, _
                   ByVal FocusColor As Color, ByVal GradientStyle As LinearGradientMode, _
                   ByVal OffLedColor As Color, ByVal OnLedColor As Color, ByVal Smooth As Boolean)
        m_BackgroundColor = BackgroundColor : m_Border = Border : m_ButtonColor = ButtonColor
        m_FocusColor = FocusColor : m_GradientStyle = GradientStyle
        m_OffLedColor = OffLedColor : m_OnLedColor = OnLedColor : m_Smooth = Smooth
    End Sub

    Public Property BackgroundColor() As Color
        Get
            Return m_BackgroundColor
        End Get
        Set(ByVal Value As Color)
            m_BackgroundColor = Value
            RaiseEvent ToggleAppearancePropertyChanged("BackgroundColor")
        End Set
    End Property
    Public Property Border() As Boolean
        Get
            Return m_Border
        End Get
        Set(ByVal Value As Boolean)
            m_Border = Value
            RaiseEvent ToggleAppearancePropertyChanged("Border")
        End Set
    End Property
    Public Property ButtonColor() As Color
        Get
            Return m_ButtonColor
        End Get
        Set(ByVal Value As Color)
            m_ButtonColor = Value
            RaiseEvent ToggleAppearancePropertyChanged("ButtonColor")
        End Set
    End Property
    Public Property FocusColor() As Color
        Get
            Return m_FocusColor
        End Get
        Set(ByVal Value As Color)
            m_FocusColor = Value
            RaiseEvent ToggleAppearancePropertyChanged("FocusColor")
        End Set
    End Property
    Public Property GradientStyle() As LinearGradientMode
        Get
            Return m_GradientStyle
        End Get
        Set(ByVal Value As LinearGradientMode)
            m_GradientStyle = Value
            RaiseEvent ToggleAppearancePropertyChanged("GradientStyle")
        End Set
    End Property
    Public Property OffLedColor() As Color
        Get
            Return m_OffLedColor
        End Get
        Set(ByVal Value As Color)
            m_OffLedColor = Value
            RaiseEvent ToggleAppearancePropertyChanged("OffLedColor")
        End Set
    End Property
    Public Property OnLedColor() As Color
        Get
            Return m_OnLedColor
        End Get
        Set(ByVal Value As Color)
            m_OnLedColor = Value
            RaiseEvent ToggleAppearancePropertyChanged("OnLedColor")
        End Set
    End Property
    Public Property Smooth() As Boolean
        Get
            Return m_Smooth
        End Get
        Set(ByVal Value As Boolean)
            m_Smooth = Value
            RaiseEvent ToggleAppearancePropertyChanged("Smooth")
        End Set
    End Property
End Class
End Namespace
