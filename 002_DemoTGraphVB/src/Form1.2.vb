Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Rnd returns values in [0, 1), so readings span -135 up to just under 135.
        TGraph1.Value = 270 * Rnd() - 135
        TGraph2.Value = 270 * Rnd() - 135
        alfa += 0.2
        ' Tan spikes near odd multiples of pi/2.
        TGraph3.Value = Math.Tan(alfa)
        TGraph4.Value = 120 * Math.Cos(alfa)
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
