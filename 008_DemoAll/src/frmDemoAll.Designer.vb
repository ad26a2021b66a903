Partial Class frmDemoAll
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnShape As System.Windows.Forms.Button
    Friend WithEvents btnLed As System.Windows.Forms.Button
    Friend WithEvents btnSwitchToggle As System.Windows.Forms.Button
    Friend WithEvents btnTank As System.Windows.Forms.Button
    Friend WithEvents btnSlider As System.Windows.Forms.Button
    Friend WithEvents btnDigitDislpay As System.Windows.Forms.Button
    Friend WithEvents btnXYPlotter As System.Windows.Forms.Button
    Friend WithEvents btnTGraph As System.Windows.Forms.Button
    Friend WithEvents btnKnob As System.Windows.Forms.Button
    Friend WithEvents btnMDisplay As System.Windows.Forms.Button
    Friend WithEvents btnMeter As System.Windows.Forms.Button
    Friend WithEvents btnSlidingScale As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnKnob = New System.Windows.Forms.Button
        Me.btnShape = New System.Windows.Forms.Button
        Me.btnLed = New System.Windows.Forms.Button
        Me.btnSwitchToggle = New System.Windows.Forms.Button
        Me.btnTank = New System.Windows.Forms.Button
        Me.btnSlider = New System.Windows.Forms.Button
        Me.btnDigitDislpay = New System.Windows.Forms.Button
        Me.btnXYPlotter = New System.Windows.Forms.Button
        Me.btnTGraph = New System.Windows.Forms.Button
        Me.btnMDisplay = New System.Windows.Forms.Button
        Me.btnMeter = New System.Windows.Forms.Button
        Me.btnSlidingScale = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnKnob
        '
        Me.btnKnob.BackColor = System.Drawing.Color.Yellow
        Me.btnKnob.ForeColor = System.Drawing.Color.Magenta
        Me.btnKnob.Location = New System.Drawing.Point(10, 93)
        Me.btnKnob.Name = "btnKnob"
        Me.btnKnob.Size = New System.Drawing.Size(153, 38)
        Me.btnKnob.TabIndex = 0
        Me.btnKnob.Text = "Knob"
        '
        'btnShape
        '
        Me.btnShape.BackColor = System.Drawing.Color.Yellow
        Me.btnShape.ForeColor = System.Drawing.Color.Magenta
        Me.btnShape.Location = New System.Drawing.Point(10, 222)
        Me.btnShape.Name = "btnShape"
        Me.btnShape.Size = New System.Drawing.Size(153, 38)
        Me.btnShape.TabIndex = 1
        Me.btnShape.Text = "Shape"
        '
        'btnLed
        '
        Me.btnLed.BackColor = System.Drawing.Color.Yellow
        Me.btnLed.ForeColor = System.Drawing.Color.Magenta
        Me.btnLed.Location = New System.Drawing.Point(10, 50)
        Me.btnLed.Name = "btnLed"
        Me.btnLed.Size = New System.Drawing.Size(153, 38)
        Me.btnLed.TabIndex = 2
        Me.btnLed.Text = "Led"
        '
        'btnSwitchToggle
        '
        Me.btnSwitchToggle.BackColor = System.Drawing.Color.Yellow
        Me.btnSwitchToggle.ForeColor = System.Drawing.Color.Magenta
        Me.btnSwitchToggle.Location = New System.Drawing.Point(11, 352)
        Me.btnSwitchToggle.Name = "btnSwitchToggle"
        Me.btnSwitchToggle.Size = New System.Drawing.Size(153, 38)
        Me.btnSwitchToggle.TabIndex = 3
        Me.btnSwitchToggle.Text = "PushButton, Switch and Toggle"
        '
        'btnTank
        '
        Me.btnTank.BackColor = System.Drawing.Color.Yellow
        Me.btnTank.ForeColor = System.Drawing.Color.Magenta
        Me.btnTank.Location = New System.Drawing.Point(10, 395)
        Me.btnTank.Name = "btnTank"
        Me.btnTank.Size = New System.Drawing.Size(153, 38)
        Me.btnTank.TabIndex = 4
        Me.btnTank.Text = "Tank"
        '
        'btnSlider
        '
        Me.btnSlider.BackColor = System.Drawing.Color.Yellow
        Me.btnSlider.ForeColor = System.Drawing.Color.Magenta
        Me.btnSlider.Location = New System.Drawing.Point(10, 265)
        Me.btnSlider.Name = "btnSlider"
        Me.btnSlider.Size = New System.Drawing.Size(153, 38)
        Me.btnSlider.TabIndex = 5
        Me.btnSlider.Text = "Slider"
        '
        'btnDigitDislpay
        '
        Me.btnDigitDislpay.BackColor = System.Drawing.Color.Yellow
        Me.btnDigitDislpay.ForeColor = System.Drawing.Color.Magenta
        Me.btnDigitDislpay.Location = New System.Drawing.Point(10, 7)
        Me.btnDigitDislpay.Name = "btnDigitDislpay"
        Me.btnDigitDislpay.Size = New System.Drawing.Size(153, 38)
        Me.btnDigitDislpay.TabIndex = 6
        Me.btnDigitDislpay.Text = "ACounter, DCounter, Led16, Led7 and MChar"
        '
        'btnXYPlotter
        '
        Me.btnXYPlotter.BackColor = System.Drawing.Color.Yellow
        Me.btnXYPlotter.ForeColor = System.Drawing.Color.Magenta
        Me.btnXYPlotter.Location = New System.Drawing.Point(11, 482)
        Me.btnXYPlotter.Name = "btnXYPlotter"
        Me.btnXYPlotter.Size = New System.Drawing.Size(153, 38)
        Me.btnXYPlotter.TabIndex = 7
        Me.btnXYPlotter.Text = "XYPlotter"
        '
        'btnTGraph
        '
        Me.btnTGraph.BackColor = System.Drawing.Color.Yellow
        Me.btnTGraph.ForeColor = System.Drawing.Color.Magenta
        Me.btnTGraph.Location = New System.Drawing.Point(11, 438)
        Me.btnTGraph.Name = "btnTGraph"
        Me.btnTGraph.Size = New System.Drawing.Size(153, 38)
        Me.btnTGraph.TabIndex = 8
        Me.btnTGraph.Text = "TGraph"
        '
        'btnMDisplay
        '
        Me.btnMDisplay.BackColor = System.Drawing.Color.Yellow
        Me.btnMDisplay.ForeColor = System.Drawing.Color.Magenta
        Me.btnMDisplay.Location = New System.Drawing.Point(10, 136)
        Me.btnMDisplay.Name = "btnMDisplay"
        Me.btnMDisplay.Size = New System.Drawing.Size(153, 38)
        Me.btnMDisplay.TabIndex = 9
        Me.btnMDisplay.Text = "MDisplay"
        '
        'btnMeter
        '
        Me.btnMeter.BackColor = System.Drawing.Color.Yellow
        Me.btnMeter.ForeColor = System.Drawing.Color.Magenta
        Me.btnMeter.Location = New System.Drawing.Point(10, 179)
        Me.btnMeter.Name = "btnMeter"
        Me.btnMeter.Size = New System.Drawing.Size(153, 38)
        Me.btnMeter.TabIndex = 10
        Me.btnMeter.Text = "Meter"
        '
        'btnSlidingScale
        '
        Me.btnSlidingScale.BackColor = System.Drawing.Color.Yellow
        Me.btnSlidingScale.ForeColor = System.Drawing.Color.Magenta
        Me.btnSlidingScale.Location = New System.Drawing.Point(11, 308)
        Me.btnSlidingScale.Name = "btnSlidingScale"
        Me.btnSlidingScale.Size = New System.Drawing.Size(153, 38)
        Me.btnSlidingScale.TabIndex = 11
        Me.btnSlidingScale.Text = "SlidingScale"
        '
        'frmDemoAll
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Blue
        Me.ClientSize = New System.Drawing.Size(173, 525)
        Me.Controls.Add(Me.btnSlidingScale)
        Me.Controls.Add(Me.btnMeter)
        Me.Controls.Add(Me.btnMDisplay)
        Me.Controls.Add(Me.btnTGraph)
        Me.Controls.Add(Me.btnXYPlotter)
        Me.Controls.Add(Me.btnDigitDislpay)
        Me.Controls.Add(Me.btnSlider)
        Me.Controls.Add(Me.btnTank)
        Me.Controls.Add(Me.btnSwitchToggle)
        Me.Controls.Add(Me.btnLed)
        Me.Controls.Add(Me.btnShape)
        Me.Controls.Add(Me.btnKnob)
        Me.Name = "frmDemoAll"
        Me.Text = "Demo DraleVik"
        Me.ResumeLayout(False)

    End Sub

End Class
