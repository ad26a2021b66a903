' Animates a set of display controls from a form timer. Each tick advances two digit displays,
' swaps the words Hello and World across ten character cells, builds a formula one character at a
' time across seven more cells, and adds fixed steps to two decimal counters. The tick counter n
' and the ValueChanged handlers work together so that Led72 and Led73 act as carry digits for
' Led71. The Load handler colours and clears the character cells before the first tick.
Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms
Imports DraleVik
Imports System.Drawing

Partial Public Class frmDemoDigitDispaly
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private n As Byte = 0
    Private bLight As Boolean = False
    ''' <summary>
    ''' Selects the next step of the eight-step formula animation.
    ''' </summary>
    Private k As Byte = 0
    Private Sub tmrDigit_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDigit.Tick
        'Led7 Demo for increment by 1 per 200ms.
        Led71.Value += 1
        Led74.Value += 1
        ' Incremented after Led71 changes, so Led71's ValueChanged handler still sees n = 9 on the
        ' tick that wraps n back to 0.
        n += 1
        If n = 10 Then
            n = 0
            PushButton1.Value = Not PushButton1.Value
            PushButton4.Value = Not PushButton4.Value
        End If

        'MChar demo
        If bLight = False Then
            bLight = True
            MChar1.CharText = "H"
            MChar2.CharText = "e"
            MChar3.CharText = "l"
            MChar4.CharText = "l"
            MChar5.CharText = "o"
            MChar6.CharText = "" : MChar7.CharText = "" : MChar8.CharText = "" : MChar9.CharText = "" : MChar10.CharText = ""
        Else
            bLight = False
            MChar1.CharText = "" : MChar2.CharText = "" : MChar3.CharText = "" : MChar4.CharText = "" : MChar5.CharText = ""
            MChar6.CharText = "W"
            MChar7.CharText = "o"
            MChar8.CharText = "r"
            MChar9.CharText = "l"
            MChar10.CharText = "d"
        End If

        ' When k is 0 to 6, one more cell of A=π*r^2 is shown (ChrW(960) is π). At k = 7 all seven
        ' cells clear and the cycle restarts.
        If k = 0 Then
            MChar11.CharText = "A" : k += 1
        ElseIf k = 1 Then
            MChar12.CharText = "=" : k += 1
        ElseIf k = 2 Then
            MChar13.CharText = ChrW(960) : k += 1
        ElseIf k = 3 Then
            MChar14.CharText = "*" : k += 1
        ElseIf k = 4 Then
            MChar15.CharText = "r" : k += 1
        ElseIf k = 5 Then
            MChar16.CharText = "^" : k += 1
        ElseIf k = 6 Then
            MChar17.CharText = "2" : k += 1
        ElseIf k = 7 Then
            MChar11.CharText = "" : MChar12.CharText = "" : MChar13.CharText = ""
            MChar14.CharText = "" : MChar15.CharText = "" : MChar16.CharText = ""
            MChar17.CharText = ""
            k = 0
        End If

        'DCounter Demo
        DCounter1.Value += 0.001
        DCounter2.Value += 0.1
    End Sub

    Private Sub Led71_ValueChanged(ByVal sender As Object, ByVal e As DraleVik.ControlEventArgs) Handles Led71.ValueChanged
        ' Carries into Led72 only when Led71 reads 0 while n is 9. Raising Led72 fires
        ' Led72_ValueChanged, which can carry again.
        If Led71.Value = 0 And n = 9 Then
            Led72.Value += 1
        End If
    End Sub

    Private Sub Led72_ValueChanged(ByVal sender As Object, ByVal e As DraleVik.ControlEventArgs) Handles Led72.ValueChanged
        If Led72.Value = 0 And n = 9 Then
            Led73.Value += 1
        End If
        ' Once all three digits read 9, they are all set back to 0.
        If Led71.Value = 9 And Led72.Value = 9 And Led73.Value = 9 Then
            Led71.Value = 0
            Led72.Value = 0
            Led73.Value = 0
        End If
    End Sub

    Private Sub frmDemoDigitDispaly_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MChar1.CharColor = Color.Red
        MChar2.CharColor = Color.Red
        MChar3.CharColor = Color.Red
        MChar4.CharColor = Color.Red
        MChar5.CharColor = Color.Red
        MChar6.CharColor = Color.Red
        MChar7.CharColor = Color.Red
        MChar8.CharColor = Color.Red
        MChar9.CharColor = Color.Red
        MChar10.CharColor = Color.Red

        ' The formula cells start empty, so the k animation builds the formula from blank.
        MChar11.CharText = ""
        MChar12.CharText = ""
        MChar13.CharText = ""
        MChar14.CharText = ""
        MChar15.CharText = ""
        MChar16.CharText = ""
        MChar17.CharText = ""
    End Sub

    ''' <summary>
    ''' The Windows Forms UI thread must run in a single-threaded apartment.
    ''' </summary>
    <STAThread()> _
    Shared Sub Main()
        Application.Run(New frmDemoDigitDispaly())
    End Sub

End Class
