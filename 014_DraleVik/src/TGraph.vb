Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace DraleVik
''' <summary>
''' Grafico di tendenza: ogni RefreshingTime ms campiona Value e fa scorrere la traccia di UnitXSize
''' pixel; il campione più recente sta sull' asse Y (Ox). Griglia, assi, etichette e bordo sono
''' quelli dell' XYPlotter.
''' </summary>
<Designer(GetType(TGraphControlDesigner)), _
DefaultProperty("Appearance")> _
Public Class TGraph
    Inherits XYPlotter

    Private WithEvents Campionatore As New System.Windows.Forms.Timer
    Private m_Campioni As New List(Of Single)
    Private m_Value As Single
    Private m_ScrollLeftToRight As Boolean = True

    Public Sub New()
        MyBase.New()
        NomeControllo = "TGraph"
        Me.Appearance = New TGraphAppearance(False, False, Color.White, Border3DStyle.Sunken, True, Color.DarkGreen, 12, 12, DashStyle.Solid, "", "", TGraphAppearance.LinkLabels.Grid, False, False, "", 20.0!, CSng(Me.Height / 2), 1.0!, 1.0!, Color.Yellow, Color.Red, 75, 25, Color.FromArgb(60, 60, 60))
        Campionatore.Interval = 100
        Campionatore.Enabled = True
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then Campionatore.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Shadows Property Appearance() As TGraphAppearance
        Get
            Return CType(MyBase.Appearance, TGraphAppearance)
        End Get
        Set(ByVal Value As TGraphAppearance)
            MyBase.Appearance = Value
        End Set
    End Property

    ' ms tra un campione e l' altro
    Public Property RefreshingTime() As Integer
        Get
            Return Campionatore.Interval
        End Get
        Set(ByVal Value As Integer)
            Campionatore.Interval = Value
        End Set
    End Property

    ' True: la traccia scorre da sinistra a destra; False: da destra a sinistra
    Public Property ScrollLeftToRight() As Boolean
        Get
            Return m_ScrollLeftToRight
        End Get
        Set(ByVal Value As Boolean)
            m_ScrollLeftToRight = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property Value() As Single
        Get
            Return m_Value
        End Get
        Set(ByVal Value As Single)
            m_Value = Value
        End Set
    End Property

    Friend Sub Campiona(ByVal sender As Object, ByVal e As EventArgs) Handles Campionatore.Tick
        m_Campioni.Add(m_Value)
        ' i campioni usciti dal controllo non servono più
        Do While m_Campioni.Count > Me.Width \ Me.UnitXSize + 2
            m_Campioni.RemoveAt(0)
        Loop
        Me.Invalidate()
    End Sub

    ' I punti della traccia in pixel, dal campione più vecchio al più recente (che sta in Ox).
    Friend Function Traccia() As PointF()
        Dim n As Integer = m_Campioni.Count
        Dim p(n - 1) As PointF
        Dim passo As Single = CSng(IIf(m_ScrollLeftToRight, Me.UnitXSize, -Me.UnitXSize))
        For i As Integer = 0 To n - 1
            p(i) = New PointF(Me.Appearance.Ox + (n - 1 - i) * passo, Me.Appearance.Oy - m_Campioni(i) * Me.UnitYSize)
        Next
        Return p
    End Function

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If cl = -1 Then Exit Sub
        Dim fascia As New RectangleF(0, Me.Height * Me.Appearance.TopRange / 100.0!, Me.Width, Me.Height * (Me.Appearance.BottomRange - Me.Appearance.TopRange) / 100.0!)
        Dim Pennello As New SolidBrush(Me.Appearance.RangeBackcolor)
        e.Graphics.FillRectangle(Pennello, fascia)
        Pennello.Dispose()
        ' griglia, assi, etichette e bordo dell' XYPlotter
        MyBase.OnPaint(e)
        If m_Campioni.Count < 2 Then Exit Sub
        ' la traccia resta dentro il bordo: InRangeColor nella fascia, OutRangeColor fuori
        Dim interno As Rectangle = Me.ClientRectangle
        interno.Inflate(-2, -2)
        Dim Matita As New Pen(Me.Appearance.InRangeColor, 1)
        e.Graphics.SetClip(interno)
        e.Graphics.SetClip(fascia, CombineMode.Intersect)
        e.Graphics.DrawLines(Matita, Traccia())
        Matita.Color = Me.Appearance.OutRangeColor
        e.Graphics.SetClip(interno)
        e.Graphics.SetClip(fascia, CombineMode.Exclude)
        e.Graphics.DrawLines(Matita, Traccia())
        e.Graphics.ResetClip()
        Matita.Dispose()
    End Sub

End Class
End Namespace
