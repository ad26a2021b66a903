Public Class frmDemoTank

    Dim Livello As Single
    Dim Passo As Single = 2

    ''' <summary>
    ''' Fills Tank1 and Tank2 from 0 to 100 and empties them again, 2 per tick; Tank3 is left to its keys.
    ''' </summary>
    Private Sub tmrTank_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTank.Tick
        Livello = Livello + Passo
        If Livello >= 100 Or Livello <= 0 Then Passo = -Passo
        Me.Tank1.Values.Value = Livello
        Me.Tank2.Values.Value = Livello
    End Sub

End Class
