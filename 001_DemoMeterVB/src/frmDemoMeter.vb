' Drives meter controls on a form from four timers, each Tick handler writing new readings into a
' meter's Values.Value. One handler sweeps the counter Val in steps of 0.5 up to 10 across twelve
' meters and a counter scaled by 1000. Another shows the current clock time, and another steps two
' compass needles through a fixed cycle. The last sweeps a second counter, Val1, over two meters.
Imports DraleVik
Imports System.Drawing.Drawing2D

Public Class frmDemoMeter

    ''' <summary>
    ''' Starting at -0.5 means the first tick shows 0.
    ''' </summary>
    Dim Val As Single = -0.5
    Dim Dir As Integer
    Dim Val1 As Single = -0.5

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Once Val reaches 10 the reset tick leaves the meters at 10, and the tick after shows 0
        ' again.
        If Val < 10 Then
            Val = Val + 0.5
            Me.mtrMeter1.Values.Value = Val
            Me.mtrMeter2.Values.Value = Val
            Me.mtrMeter3.Values.Value = Val
            Me.mtrMeter4.Values.Value = Val
            Me.mtrMeter5.Values.Value = Val
            Me.mtrMeter6.Values.Value = Val
            Me.mtrMeter7.Values.Value = Val
            Me.mtrMeter8.Values.Value = Val
            Me.mtrMeter9.Values.Value = Val
            Me.mtrMeter10.Values.Value = Val
            Me.mtrMeter20.Values.Value = Val
            Me.mtrMeter21.Values.Value = Val
            ' The counter and label show Val times 1000, e.g. 2.5 gives 2500 and the text "2500".
            Me.mtrContatore.Values.Value = Val * 1000
            Me.lblContatore.Text = CStr(Val * 1000)
        Else
            Val = -0.5
        End If
    End Sub

    Private Sub Watch_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Watch.Tick
        Me.mtrSecond.Values.Value = System.DateTime.Now.Second
        Me.mtrMinute.Values.Value = System.DateTime.Now.Minute
        ' The hour dial runs 0 to 12: afternoon hours are taken on the same dial.
        Me.mtrHour.Values.Value = System.DateTime.Now.Hour Mod 12
    End Sub

    Private Sub Compass_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Compass.Tick
        ' Dir starts at 0, so the red needle cycles 3, 7, 5, 4, 8, 0, each paired with a fixed
        ' blue value.
        If Dir = 0 Then
            Dir = 3
            Me.mtrCompassRed.Values.Value = Dir
            Me.mtrCompassBlue.Values.Value = 8
        ElseIf Dir = 3 Then
            Dir = 7
            Me.mtrCompassRed.Values.Value = Dir
            Me.mtrCompassBlue.Values.Value = 2
        ElseIf Dir = 7 Then
            Dir = 5
            Me.mtrCompassRed.Values.Value = Dir
            Me.mtrCompassBlue.Values.Value = 0
        ElseIf Dir = 5 Then
            Dir = 4
            Me.mtrCompassRed.Values.Value = Dir
            Me.mtrCompassBlue.Values.Value = 9
        ElseIf Dir = 4 Then
            Dir = 8
            Me.mtrCompassRed.Values.Value = Dir
            Me.mtrCompassBlue.Values.Value = 3
        ElseIf Dir = 8 Then
            Dir = 0
            Me.mtrCompassRed.Values.Value = Dir
            Me.mtrCompassBlue.Values.Value = 5
        End If
    End Sub

    Private Sub Helio_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Helio.Tick
        If Val1 < 10 Then
            Val1 = Val1 + 0.5
            Me.mtrHelioBase.Values.Value = Val1
            Me.mtrHelioElectron.Values.Value = Val1
        Else
            ' Reset goes to 0.5 rather than -0.5, so only the first sweep passes through 0.
            Val1 = 0.5
            Me.mtrHelioBase.Values.Value = 0.5
            Me.mtrHelioElectron.Values.Value = 0.5
        End If
    End Sub
End Class
