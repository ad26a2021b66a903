' Runs a demonstration form from a timer. Each tick advances two LED digit controls, flips a
' push-button indicator every tenth tick, alternates two words across ten character cells, and
' spells a formula one cell at a time in seven more cells. The tick handler owns the counters n, k
' and bLight, and the LED change handlers read n to decide when to carry into the next digit. Load
' colours the first ten cells and blanks the formula cells before the first tick.
Imports DraleVik

Public Class frmDemoDigit

    ''' <summary>
    ''' Tick counter kept in the range 0 to 9.
    ''' </summary>
    Private n As Byte = 0
    ''' <summary>
    ''' Flips each tick to choose whether the first five or the last five cells show their word.
    ''' </summary>
    Private bLight As Boolean = False
    ''' <summary>
    ''' Formula step from 0 to 7: steps 0 to 6 each fill one more cell, and step 7 blanks them all.
    ''' </summary>
    Private k As Byte = 0

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub tmrDigit_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrDigit.Tick
        '»îºó÷
        Led71.Value += 1
        Led74.Value += 1

        '∞¥º¸÷∏ æµ∆
        n += 1
        If n = 10 Then
            n = 0
            ' This runs once every ten ticks.
            PushButton1.Value = Not PushButton1.Value
        End If

        'Ring∂« ±µ∆
        If Not bLight Then
            bLight = True
            MChar1.CharText = "H"
            MChar2.CharText = "e"
            MChar3.CharText = "l"
            MChar4.CharText = "l"
            MChar5.CharText = "o"
            ' Cells not used by the current word get the null character.
            MChar6.CharText = Chr(0)
            MChar7.CharText = Chr(0)
            MChar8.CharText = Chr(0)
            MChar9.CharText = Chr(0)
            MChar10.CharText = Chr(0)
        Else
            bLight = False
            MChar1.CharText = Chr(0)
            MChar2.CharText = Chr(0)
            MChar3.CharText = Chr(0)
            MChar4.CharText = Chr(0)
            MChar5.CharText = Chr(0)
            MChar6.CharText = "W"
            MChar7.CharText = "o"
            MChar8.CharText = "r"
            MChar9.CharText = "l"
            MChar10.CharText = "d"
        End If

        '’‚¿Àø…“‘π“‘ºÃ–¯¥Û 
        If k = 0 Then
            MChar11.CharText = "A"
            k += 1
        ElseIf k = 1 Then
            MChar12.CharText = "="
            k += 1
        ElseIf k = 2 Then
            ' ChrW(960) is the Unicode Greek small letter pi.
            MChar13.CharText = ChrW(960)
            k += 1
        ElseIf k = 3 Then
            MChar14.CharText = "*"
            k += 1
        ElseIf k = 4 Then
            MChar15.CharText = "r"
            k += 1
        ElseIf k = 5 Then
            MChar16.CharText = "^"
            k += 1
        ElseIf k = 6 Then
            MChar17.CharText = "2"
            k += 1
        ElseIf k = 7 Then
            ' Eighth step: all seven formula cells get the null character, and the sequence
            ' restarts at k = 0 on the next tick.
            MChar11.CharText = Chr(0)
            MChar12.CharText = Chr(0)
            MChar13.CharText = Chr(0)
            MChar14.CharText = Chr(0)
            MChar15.CharText = Chr(0)
            MChar16.CharText = Chr(0)
            MChar17.CharText = Chr(0)
            k = 0
        End If

    End Sub

    Private Sub Led71_ValueChanged(ByVal sender As Object, ByVal e As DraleVik.ControlEventArgs) Handles Led71.ValueChanged
        ' Carries into Led72 only when Led71 has just become 0 and n is 9.
        If Led71.Value = 0 And n = 9 Then
            Led72.Value += 1
        End If
    End Sub

    Private Sub Led72_ValueChanged(ByVal sender As Object, ByVal e As DraleVik.ControlEventArgs) Handles Led72.ValueChanged
        If Led72.Value = 0 And n = 9 Then
            Led73.Value += 1
        End If

        ' When all three digits read 9, they are reset to 0 together.
        If Led71.Value = 9 And Led72.Value = 9 And Led73.Value = 9 Then
            Led71.Value = 0
            Led72.Value = 0
            Led73.Value = 0
        End If
    End Sub

    Private Sub frmDemoDigitDispaly_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Changes to MChar charcolor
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

        ' Start the formula cells with the null character so that the k sequence fills them from a
        ' blank state.
        MChar11.CharText = Chr(0)
        MChar12.CharText = Chr(0)
        MChar13.CharText = Chr(0)
        MChar14.CharText = Chr(0)
        MChar15.CharText = Chr(0)
        MChar16.CharText = Chr(0)
        MChar17.CharText = Chr(0)

    End Sub
End Class
