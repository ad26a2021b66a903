Imports System.Drawing.Drawing2D

Public Class frmDemoSlider

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    <STAThread()> Shared Sub Main()
        Application.Run(My.Forms.frmDemoSlider)
    End Sub

    ''' <summary>
    ''' True while the gauge is falling; flips at each end of the 0 to 10 range.
    ''' </summary>
    Private b As Boolean = False
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Not b Then
            If vsThermometer.Values.Value < 10 Then
                vsThermometer.Values.Value += 0.1
                ' Has the same 0 to 10 range, so both move together.
                hsDraleVik.Values.Value += 0.1
            Else
                b = True
            End If
        Else
            If vsThermometer.Values.Value > 0 Then

                vsThermometer.Values.Value -= 0.1
                hsDraleVik.Values.Value -= 0.1
            Else
                b = False
            End If
        End If
    End Sub

    Private Sub frmDemoSlider_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim g As Graphics = Button1.CreateGraphics
        Dim grPath As New GraphicsPath
        grPath.StartFigure()
        grPath.AddString("DraleVik", Button1.Font.FontFamily, 0, g.MeasureString("DraleVik", Button1.Font).Height, New PointF(0, 0), StringFormat.GenericTypographic)
        grPath.CloseFigure()
        ' The button's own rectangle, not an infinite Region, which Mono cannot paint through.
        Dim r As Region = New Region(Button1.ClientRectangle)
        ' Excluding the text leaves the button everywhere except the letters, where the slider
        ' beneath shows through.
        r.Exclude(grPath)
        Button1.Region = r
        DraleVik.X11Region.Forma(Button1)
        grPath.Dispose()
    End Sub
End Class
