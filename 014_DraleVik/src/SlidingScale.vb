Imports System.ComponentModel

Namespace DraleVik
''' <summary>
''' A gauge whose scale tape slides behind a needle fixed at the centre, so that Values.Value
''' stands under it. Orientamento lays the tape out across (Horizontal, larger values to the
''' right) or up (Vertical, larger values at the top); VSlidingScale is this control set vertical.
''' A drag slides the tape, and the KeyInput keys move Value by Increment.
''' </summary>
<DefaultProperty("Appearance"), LicenseProvider(GetType(LicWindowsFileLicenseProvider)), ToolboxItem(True)> _
Public Class HSlidingScale
    Inherits System.Windows.Forms.UserControl

    ' Lizenzierung
    Dim u As System.ComponentModel.License
    Dim drag As Boolean = False
    Dim KIDown As Boolean = False
    ' Where the drag started and the value then.
    Dim dragDa As Point
    Dim dragValore As Integer

    Public Sub New()
        MyBase.New()
        On Error Resume Next
        u = System.ComponentModel.LicenseManager.Validate(Me.GetType(), Me)
        Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.DoubleBuffer, True)
        Me.Size = New Size(328, 64)
    End Sub

#Region "Properties"
    Private WithEvents m_Appearance As New SlidingScaleAppearance
    Private WithEvents m_Values As New SlidingScaleValues
    Private WithEvents m_ScaleProperties As HSlidingScaleMeasurement = New HSlidingScaleMeasurement(HSlidingScaleMeasurement.ScalePositions.Top)
    Private m_KeyInput As DraleVik.KeyInput = New HSlidingScaleKeyInput(1, DraleVik.KeyInput.Keys.PageDown, DraleVik.KeyInput.Keys.PageUp)
    Private m_Orientamento As Orientation = Orientation.Horizontal

    <Category("Appearance"), Description("Appearance"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Appearance() As SlidingScaleAppearance
        Get
            Return m_Appearance
        End Get
    End Property

    <Category("Design"), Description("Values"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Values() As SlidingScaleValues
        Get
            Return m_Values
        End Get
    End Property

    <Category("Design"), Description("ScaleMeasurement"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property ScaleProperties() As HSlidingScaleMeasurement
        Get
            Return m_ScaleProperties
        End Get
        Set(ByVal Value As HSlidingScaleMeasurement)
            m_ScaleProperties = Value
            Me.Invalidate()
        End Set
    End Property

    <Category("Behavior"), Description("KeyInput"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property KeyInput() As DraleVik.KeyInput
        Get
            Return m_KeyInput
        End Get
        Set(ByVal Value As DraleVik.KeyInput)
            m_KeyInput = Value
        End Set
    End Property

    <Category("Design"), Description("Orientamento")> Public Property Orientamento() As Orientation
        Get
            Return m_Orientamento
        End Get
        Set(ByVal Value As Orientation)
            m_Orientamento = Value
            Me.Invalidate()
        End Set
    End Property

    Public Enum LocalLanguage As Byte
        [Default] = 0
        Italian = 1
        Chinese = 2
    End Enum

    Dim mylingua As Byte

    <Description("Language")> Public Property Language() As LocalLanguage
        Get
            Return mylingua
        End Get
        Set(ByVal Value As LocalLanguage)
            mylingua = Value
            Varie.Lingua = Value
        End Set
    End Property

    Private Sub m_Appearance_Changed(ByVal propertyModified As String) Handles m_Appearance.SlidingScaleAppearancePropertyChanged
        Me.Invalidate()
    End Sub

    Private Sub m_ScaleProperties_Changed(ByVal propertyModified As String) Handles m_ScaleProperties.SlidingScaleMeasurementPropertyChanged
        Me.Invalidate()
    End Sub

    Private Sub m_Values_Changed(ByVal propertyModified As String) Handles m_Values.SlidingScaleValuesPropertyChanged
        ' Only a new Value re-formats the text: a later Unit or Format shows from the next Value on.
        If propertyModified = "Value" Then Me.Values.ValueInString = Varie.FormatOutput(Me.Values.Value, Me.ScaleProperties.Unit, Me.ScaleProperties.Format)
        Me.Invalidate()
    End Sub
#End Region

#Region "Paint"
    ''' <summary>
    ''' Ticks stand every ScaleRange / MajorTicksCount / (MinorTicksCount + 1) from Min, each at
    ''' (v - Value) × pixels per unit from the centre, and grow from the edge away from the labels;
    ''' the major ones carry their value. On a Circular scale the labels run Min + (v - Min) mod
    ''' (Max - Min). The needle stands at the centre, the bezel is drawn last.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If Varie.cl = -1 Then Exit Sub
        Dim g As Graphics = e.Graphics
        Dim vert As Boolean = (Me.Orientamento = Orientation.Vertical)
        Dim lungo As Single = If(vert, Me.Height, Me.Width)
        Dim largo As Single = If(vert, Me.Width, Me.Height)
        Dim sp As HSlidingScaleMeasurement = Me.ScaleProperties
        Dim tk As SlidingScaleTicks = Me.Appearance.Ticks
        ' Labels on Top (Left): ticks from the bottom (right) edge, and the other way round.
        Dim primoLato As Boolean = (sp.ScalePosition = HSlidingScaleMeasurement.ScalePositions.Top Or sp.ScalePosition = HSlidingScaleMeasurement.ScalePositions.Left)
        Dim bordo As Single = If(primoLato, largo, 0)
        Dim verso As Single = If(primoLato, -1, 1)
        If Me.Appearance.Style3D Then
            Dim br As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, Me.Appearance.Color3D, Me.BackColor, If(vert, 0.0F, 90.0F))
            Dim cb As New Drawing2D.ColorBlend(4)
            cb.Colors = New Color() {Me.Appearance.Color3D, Me.BackColor, Me.BackColor, Me.Appearance.Color3D}
            cb.Positions = New Single() {0.0F, 0.35F, 0.65F, 1.0F}
            br.InterpolationColors = cb
            g.FillRectangle(br, Me.ClientRectangle)
            br.Dispose()
        End If
        Dim ppu As Double = lungo / sp.ScaleRange
        Dim n As Integer = tk.MinorTicksCount + 1
        Dim passo As Double = sp.ScaleRange / tk.MajorTicksCount / n
        Dim span As Double = Me.Values.Max - Me.Values.Min
        Dim testo As New SolidBrush(Me.ForeColor)
        For k As Long = Math.Floor((Me.Values.Value - sp.ScaleRange / 2 - Me.Values.Min) / passo) To Math.Ceiling((Me.Values.Value + sp.ScaleRange / 2 - Me.Values.Min) / passo)
            Dim v As Double = Me.Values.Min + k * passo
            Dim p As Single = lungo / 2 + (v - Me.Values.Value) * ppu * If(vert, -1, 1)
            Dim major As Boolean = (k Mod n = 0)
            Dim fine As Single = bordo + verso * If(major, tk.MajorTickLength, tk.MinorTickLength)
            Dim pn As New Pen(If(major, tk.MajorTickColor, tk.MinorTickColor))
            If vert Then g.DrawLine(pn, bordo, p, fine, p) Else g.DrawLine(pn, p, bordo, p, fine)
            pn.Dispose()
            If major Then
                If sp.ScaleType = HSlidingScaleMeasurement.TypesScale.Circular Then v = Me.Values.Min + ((v - Me.Values.Min) Mod span + span) Mod span
                Dim s As String = Varie.FormatOutput(v, sp.Unit, sp.Format)
                Dim sz As SizeF = g.MeasureString(s, Me.Font)
                Dim a As Single = If(primoLato, 2, largo - If(vert, sz.Width, sz.Height) - 2)
                If vert Then g.DrawString(s, Me.Font, testo, a, p - sz.Height / 2) Else g.DrawString(s, Me.Font, testo, p - sz.Width / 2, a)
            End If
        Next
        ' The needle reaches 8 px past the longer tick.
        Dim ago As New Pen(Me.Appearance.NeedleColor, 3)
        Dim punta As Single = bordo + verso * (Math.Max(tk.MajorTickLength, tk.MinorTickLength) + 8)
        If vert Then g.DrawLine(ago, bordo, lungo / 2, punta, lungo / 2) Else g.DrawLine(ago, lungo / 2, bordo, lungo / 2, punta)
        ago.Dispose()
        ' The tooltip: ValueInString in a box beside the needle while dragging or a key is held.
        If Me.Values.Tooltip And (drag Or KIDown) Then
            Dim s As String = Me.Values.ValueInString & ""
            Dim sz As SizeF = g.MeasureString(s, Me.Font)
            Dim r As New RectangleF(If(vert, (Me.Width - sz.Width) / 2, Me.Width / 2 + 4), If(vert, Me.Height / 2 + 4, (Me.Height - sz.Height) / 2), sz.Width, sz.Height)
            g.FillRectangle(Brushes.LightYellow, r)
            g.DrawRectangle(Pens.Black, r.X, r.Y, r.Width, r.Height)
            g.DrawString(s, Me.Font, Brushes.Black, r.X, r.Y)
        End If
        testo.Dispose()
        ControlPaint.DrawBorder3D(g, Me.ClientRectangle, Me.Appearance.Border3DStyle)
    End Sub
#End Region

#Region "Mouse and keys"
    ''' <summary>
    ''' Puts v under the needle: wrapped into Min to Max on a Circular scale (Max is Min again),
    ''' held within Min and Max on an Unlimited one.
    ''' </summary>
    Private Sub Sposta(ByVal v As Double)
        Dim span As Double = Me.Values.Max - Me.Values.Min
        If Me.ScaleProperties.ScaleType = HSlidingScaleMeasurement.TypesScale.Circular Then
            v = Me.Values.Min + ((v - Me.Values.Min) Mod span + span) Mod span
        Else
            v = Math.Min(Me.Values.Max, Math.Max(Me.Values.Min, v))
        End If
        Me.Values.Value = CInt(v)
    End Sub

    Private Sub SlidingScale_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseDown
        Me.Focus()
        drag = True
        dragDa = e.Location
        dragValore = Me.Values.Value
        Me.Invalidate()
    End Sub

    ' The tape follows the pointer: a drag of Width (Height) pixels moves Value by ScaleRange.
    Private Sub SlidingScale_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseMove
        If drag Then
            If Me.Orientamento = Orientation.Vertical Then
                Sposta(dragValore + (e.Y - dragDa.Y) * Me.ScaleProperties.ScaleRange / Me.Height)
            Else
                Sposta(dragValore + (dragDa.X - e.X) * Me.ScaleProperties.ScaleRange / Me.Width)
            End If
        End If
    End Sub

    Private Sub SlidingScale_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseUp
        drag = False
        Me.Invalidate()
    End Sub

    Private Sub SlidingScale_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        If Me.KeyInput.KeyInput Then
            If e.KeyCode = Me.KeyInput.KeyIncrement Then
                KIDown = True
                Sposta(Me.Values.Value + Me.KeyInput.Increment)
            ElseIf e.KeyCode = Me.KeyInput.KeyDecrement Then
                KIDown = True
                Sposta(Me.Values.Value - Me.KeyInput.Increment)
            End If
        End If
    End Sub

    Private Sub SlidingScale_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyUp
        KIDown = False
        Me.Invalidate()
    End Sub
#End Region

#Region "Description Attributes"
    ''' <summary>
    ''' Nested here (and so in VSlidingScale too), it hides System.ComponentModel.DescriptionAttribute:
    ''' its argument is a resource key, read in the language Varie.Lingua holds (1 Italian,
    ''' 2 Chinese, else English) each time the description is read.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)> _
    Public Class DescriptionAttribute
        Inherits System.ComponentModel.DescriptionAttribute

        Private _description As String

        Sub New(ByVal Proprieta As String)
            _description = Proprieta
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Dim myAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
                Dim LocalLang As String = myAssembly.GetName.Name() + ".Knob_en-GB"
                If Varie.Lingua = 1 Then LocalLang = myAssembly.GetName.Name() + ".Knob_it"
                If Varie.Lingua = 2 Then LocalLang = myAssembly.GetName.Name() + ".Knob_zh-CHS"
                Dim rm As New System.Resources.ResourceManager(LocalLang, myAssembly)
                If _description <> "Language" Then Return rm.GetString(_description)
                If Varie.Lingua = 1 Then Return rm.GetString(_description) + ControlChars.CrLf + "N.B.: Affinché le modifiche apportate al controllo vengano visualizzate in tutte le finestre di progettazione aperte, è necessario ricompilare il progetto."
                If Varie.Lingua = 2 Then Return rm.GetString(_description) + ControlChars.CrLf + "注： 您在其中任一必须重建您的项目为对控制的变动出现开放设计师。"
                Return rm.GetString(_description) + ControlChars.CrLf + "Note: You must rebuild your project for the changes to the control to show up in any open designers."
            End Get
        End Property
    End Class
#End Region
End Class

''' <summary>
''' HSlidingScale set vertical: larger values at the top, labels on the left.
''' </summary>
<LicenseProvider(GetType(LicWindowsFileLicenseProvider)), ToolboxItem(True)> _
Public Class VSlidingScale
    Inherits HSlidingScale

    Public Sub New()
        MyBase.New()
        Me.Orientamento = Orientation.Vertical
        Me.ScaleProperties = New VSlidingScaleMeasurement()
        Me.KeyInput = New VSlidingScaleKeyInput(1, DraleVik.KeyInput.Keys.PageDown, DraleVik.KeyInput.Keys.PageUp)
        Me.Size = New Size(64, 278)
    End Sub
End Class
End Namespace
