Option Explicit On
Partial Public Class frmDemoDigitDispaly
Inherits System.Windows.Forms.Form

    ' The Digit counters step on a counter of their own: sharing the main file's n would step it
    ' twice a tick.
    Private m As Byte = 0

#Region " Programm "

    Private Sub tmrDigit_TickDigit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDigit.Tick
        Digit1.Value += 1
        Digit4.Value += -1
        Digit7.Value += 1
        Digit7.Appearance.DigitColor = ColorMatrix(m)
        Digit8.Value += -1
        ' Runs from 9 down to 0 as m rises, so Digit8 cycles the palette in reverse of Digit7.
        Digit8.Appearance.DigitColor = ColorMatrix(9 - m)
        m += 1
        ' Wrapping at 10 keeps both indexes within the ten ColorMatrix entries; change this limit
        ' if the palette length changes.
        If m = 10 Then m = 0
    End Sub

    Private Sub Digit1_ValueChanged(ByVal sender As Object, ByVal e As DraleVik.ControlEventArgs) Handles Digit1.ValueChanged
        ' Carries into Digit2 whenever Digit1 reads 0 after a change.
        If Digit1.Value = 0 Then Digit2.Value += 1
    End Sub

    Private Sub Digit2_ValueChanged(ByVal sender As Object, ByVal e As DraleVik.ControlEventArgs) Handles Digit2.ValueChanged
        If Digit2.Value = 0 Then Digit3.Value += 1
    End Sub

    Private Sub Digit4_ValueChanged(ByVal sender As Object, ByVal e As DraleVik.ControlEventArgs) Handles Digit4.ValueChanged
        ' Borrows from Digit5 when Digit4 wraps from 0 to 9.
        If Digit4.Value = 9 Then Digit5.Value += -1
    End Sub

    Private Sub Digit5_ValueChanged(ByVal sender As Object, ByVal e As DraleVik.ControlEventArgs) Handles Digit5.ValueChanged
        If Digit5.Value = 9 Then Digit6.Value += -1
    End Sub

#End Region

    Private ColorMatrix() As Color = New Drawing.Color() {Color.White, Color.Magenta, Color.Yellow, Color.Blue, Color.Green, Color.Gray, Color.Black, Color.Red, Color.BlueViolet, Color.Cyan}

    Private Sub frmDemoDigitDispaly_LoadDigit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Digit6 only counts down, so it starts at 9.
        Digit6.Value = 9
    End Sub
End Class
