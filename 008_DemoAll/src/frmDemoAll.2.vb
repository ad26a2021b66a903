' Launches separate demo programs: each button's Click handler passes a fixed executable name to
' Shell with style 1 (normal window, with focus) and ignores the returned process ID, and the Load
' handler places the form near the left edge of the primary screen.
Partial Public Class frmDemoAll

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The Handles clause, not the method name, ties this handler to btnKnob.
    ''' </summary>
    Private Sub btnKnobMeter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKnob.Click
        ' Shell raises FileNotFoundException if the program cannot be found, and nothing here
        ' catches it.
        Shell("Knob.exe", 1)
    End Sub
    Private Sub frmDemoAll_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' "/" gives a Double that is rounded into Top; a 1080-pixel screen and a 400-pixel form
        ' give 340, which centres the form vertically.
        Top = (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2
        ' Dividing the width by 30 gives a small left margin, e.g. 64 pixels on a 1920-wide
        ' screen.
        Left = Screen.PrimaryScreen.Bounds.Width / 30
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
End Class
