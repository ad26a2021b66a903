Public Class frmDemoTank

    Dim Livello As Single
    Dim Passo As Single = 2

    ''' <summary>
    ''' Fills the tanks from 0 to 100 and empties them again, 2 per tick.
    ''' </summary>
    Private Sub tmrTank_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTank.Tick
        Livello = Livello + Passo
        If Livello >= 100 Or Livello <= 0 Then Passo = -Passo
        Me.Tank1.Values.Value = Livello
        Me.Tank2.Values.Value = Livello
        Me.Tank3.Values.Value = 100 - Livello
    End Sub

End Class
