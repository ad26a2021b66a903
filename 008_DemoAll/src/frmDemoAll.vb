''' <summary>
''' A launcher form that Main runs as the application's start form. On load it centres itself
''' vertically and sits close to the left edge of the primary screen. Each button click starts a
''' separate demo executable with Shell and returns straight away. The names carry no folder, so
''' each executable has to be findable from where the launcher runs.
''' </summary>
Public Class frmDemoAll

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread for COM-based features such
    ''' as the clipboard and common dialogs.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' Main returns only after this form is closed, which ends the launcher.
        Application.Run(frmDemoAll)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btnKnobMeter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKnob.Click
        ' Style 1 opens the program in a normal window with focus. The returned process ID is not
        ' used. A missing file raises an exception here.
        Shell("Knob.exe", 1)
    End Sub

    Private Sub frmDemoAll_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim W As Integer = ((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width))
        Dim H As Integer = ((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height))
        Dim Divisor As Double = 30
        With Me
            ' The division gives a Double, which is rounded back to an Integer. For example, H =
            ' 1080 and Height = 400 give a Top of 340.
            .Top = (H - .Height) / 2
            ' With W = 1920 the left margin is 1920 / 30 = 64 pixels.
            .Left = CInt(W / Divisor)
        End With
    End Sub

    Private Sub btnShape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShape.Click
        Shell("Shape.exe", 1)
    End Sub

    Private Sub btnLed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLed.Click
        Shell("Led.exe", 1)
    End Sub

    Private Sub btnSwitchToggle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwitchToggle.Click
        Shell("SwitchToggle.exe", 1)
    End Sub

    Private Sub btnTank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTank.Click
        Shell("Tank.exe", 1)
    End Sub

    Private Sub btnSlider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSlider.Click
        Shell("Slider.exe", 1)
    End Sub

    Private Sub btnDigitDislpay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDigitDislpay.Click
        Shell("Digit.exe", 1)
    End Sub

    Private Sub btnXYPlotter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXYPlotter.Click
        Shell("XYPlotter.exe", 1)
    End Sub

    Private Sub btnTGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTGraph.Click
        Shell("TGraph.exe", 1)
    End Sub

    Private Sub btnMDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMDisplay.Click
        Shell("MDisplay.exe", 1)
    End Sub

    Private Sub btnMeter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMeter.Click
        Shell("Meter.exe", 1)
    End Sub

    Private Sub btnSlidingScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSlidingScale.Click
        Shell("SlidingScale.exe", 1)
    End Sub
End Class
