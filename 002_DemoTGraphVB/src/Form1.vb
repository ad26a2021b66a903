''' <summary>
''' Feeds four TGraph controls from Timer1. Each tick sets two of them to random values in [-135,
''' 135), because Rnd returns values below 1. It then advances the shared field alfa by 0.2 radians
''' and sets the other two to the tangent of alfa and 120 times its cosine.
''' </summary>
Public Class Form1

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

#End Region
    Dim alfa As Single

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        TGraph1.Value = 270 * Rnd() - 135
        TGraph2.Value = 270 * Rnd() - 135

        alfa += 0.2

        TGraph3.Value = Math.Tan(alfa)
        TGraph4.Value = 120 * Math.Cos(alfa)

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
