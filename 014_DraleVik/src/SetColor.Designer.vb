Namespace DraleVik
Partial Class SetColor
    Inherits System.Windows.Forms.UserControl

    'to dispose the controls added by the designer
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents trackBarBlue As System.Windows.Forms.TrackBar
    Friend WithEvents trackBarGreen As System.Windows.Forms.TrackBar
    Friend WithEvents trackBarRed As System.Windows.Forms.TrackBar
    Friend WithEvents panelColor As System.Windows.Forms.Panel
    Friend WithEvents labelColor As System.Windows.Forms.Label
    Friend WithEvents trackBarAlpha As System.Windows.Forms.TrackBar
    Friend WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents lblAlpha As System.Windows.Forms.Label
    Friend WithEvents lblRed As System.Windows.Forms.Label
    Friend WithEvents lblGreen As System.Windows.Forms.Label
    Friend WithEvents lblBlue As System.Windows.Forms.Label
    Friend WithEvents pnlColor As System.Windows.Forms.Panel
    Friend WithEvents pnlBrightness As System.Windows.Forms.Panel
    <DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.trackBarBlue = New System.Windows.Forms.TrackBar()
        Me.trackBarGreen = New System.Windows.Forms.TrackBar()
        Me.trackBarRed = New System.Windows.Forms.TrackBar()
        Me.panelColor = New System.Windows.Forms.Panel()
        Me.labelColor = New System.Windows.Forms.Label()
        Me.trackBarAlpha = New System.Windows.Forms.TrackBar()
        Me.label4 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.lblAlpha = New System.Windows.Forms.Label()
        Me.lblRed = New System.Windows.Forms.Label()
        Me.lblGreen = New System.Windows.Forms.Label()
        Me.lblBlue = New System.Windows.Forms.Label()
        Me.pnlColor = New System.Windows.Forms.Panel()
        Me.pnlBrightness = New System.Windows.Forms.Panel()
        CType(Me.trackBarBlue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trackBarGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trackBarRed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelColor.SuspendLayout()
        CType(Me.trackBarAlpha, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'trackBarBlue
        '
        Me.trackBarBlue.Location = New System.Drawing.Point(32, 238)
        Me.trackBarBlue.Maximum = 255
        Me.trackBarBlue.Name = "trackBarBlue"
        Me.trackBarBlue.Size = New System.Drawing.Size(94, 42)
        Me.trackBarBlue.TabIndex = 13
        Me.trackBarBlue.TickFrequency = 20
        '
        'trackBarGreen
        '
        Me.trackBarGreen.Location = New System.Drawing.Point(32, 209)
        Me.trackBarGreen.Maximum = 255
        Me.trackBarGreen.Name = "trackBarGreen"
        Me.trackBarGreen.Size = New System.Drawing.Size(94, 42)
        Me.trackBarGreen.TabIndex = 12
        Me.trackBarGreen.TickFrequency = 20
        '
        'trackBarRed
        '
        Me.trackBarRed.Location = New System.Drawing.Point(32, 180)
        Me.trackBarRed.Maximum = 255
        Me.trackBarRed.Name = "trackBarRed"
        Me.trackBarRed.Size = New System.Drawing.Size(94, 42)
        Me.trackBarRed.TabIndex = 11
        Me.trackBarRed.TickFrequency = 20
        '
        'panelColor
        '
        Me.panelColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelColor.Controls.Add(Me.labelColor)
        Me.panelColor.Location = New System.Drawing.Point(153, 162)
        Me.panelColor.Name = "panelColor"
        Me.panelColor.Size = New System.Drawing.Size(31, 106)
        Me.panelColor.TabIndex = 18
        '
        'labelColor
        '
        Me.labelColor.BackColor = System.Drawing.Color.Black
        Me.labelColor.Location = New System.Drawing.Point(-5, -3)
        Me.labelColor.Name = "labelColor"
        Me.labelColor.Size = New System.Drawing.Size(72, 160)
        Me.labelColor.TabIndex = 10
        '
        'trackBarAlpha
        '
        Me.trackBarAlpha.Location = New System.Drawing.Point(32, 152)
        Me.trackBarAlpha.Maximum = 255
        Me.trackBarAlpha.Name = "trackBarAlpha"
        Me.trackBarAlpha.Size = New System.Drawing.Size(94, 42)
        Me.trackBarAlpha.TabIndex = 10
        Me.trackBarAlpha.TickFrequency = 20
        '
        'label4
        '
        Me.label4.ForeColor = System.Drawing.Color.Blue
        Me.label4.Location = New System.Drawing.Point(2, 245)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(48, 24)
        Me.label4.TabIndex = 17
        Me.label4.Text = "Blue"
        '
        'label3
        '
        Me.label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.label3.Location = New System.Drawing.Point(2, 214)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(48, 24)
        Me.label3.TabIndex = 16
        Me.label3.Text = "Green"
        '
        'label2
        '
        Me.label2.ForeColor = System.Drawing.Color.Red
        Me.label2.Location = New System.Drawing.Point(2, 185)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(48, 24)
        Me.label2.TabIndex = 15
        Me.label2.Text = "Red"
        '
        'label1
        '
        Me.label1.ForeColor = System.Drawing.Color.Gray
        Me.label1.Location = New System.Drawing.Point(2, 155)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(40, 24)
        Me.label1.TabIndex = 14
        Me.label1.Text = "Alpha"
        '
        'lblAlpha
        '
        Me.lblAlpha.BackColor = System.Drawing.Color.Transparent
        Me.lblAlpha.ForeColor = System.Drawing.Color.Gray
        Me.lblAlpha.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAlpha.Location = New System.Drawing.Point(121, 155)
        Me.lblAlpha.Name = "lblAlpha"
        Me.lblAlpha.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblAlpha.Size = New System.Drawing.Size(25, 16)
        Me.lblAlpha.TabIndex = 19
        Me.lblAlpha.Text = "000"
        '
        'lblRed
        '
        Me.lblRed.BackColor = System.Drawing.Color.Transparent
        Me.lblRed.ForeColor = System.Drawing.Color.Red
        Me.lblRed.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRed.Location = New System.Drawing.Point(121, 183)
        Me.lblRed.Name = "lblRed"
        Me.lblRed.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblRed.Size = New System.Drawing.Size(25, 16)
        Me.lblRed.TabIndex = 20
        Me.lblRed.Text = "000"
        '
        'lblGreen
        '
        Me.lblGreen.BackColor = System.Drawing.Color.Transparent
        Me.lblGreen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblGreen.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblGreen.Location = New System.Drawing.Point(121, 212)
        Me.lblGreen.Name = "lblGreen"
        Me.lblGreen.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblGreen.Size = New System.Drawing.Size(25, 16)
        Me.lblGreen.TabIndex = 21
        Me.lblGreen.Text = "000"
        '
        'lblBlue
        '
        Me.lblBlue.BackColor = System.Drawing.Color.Transparent
        Me.lblBlue.ForeColor = System.Drawing.Color.Blue
        Me.lblBlue.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBlue.Location = New System.Drawing.Point(121, 241)
        Me.lblBlue.Name = "lblBlue"
        Me.lblBlue.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblBlue.Size = New System.Drawing.Size(25, 16)
        Me.lblBlue.TabIndex = 22
        Me.lblBlue.Text = "000"
        '
        'pnlColor
        '
        Me.pnlColor.Location = New System.Drawing.Point(3, 1)
        Me.pnlColor.Name = "pnlColor"
        Me.pnlColor.Size = New System.Drawing.Size(151, 151)
        Me.pnlColor.TabIndex = 23
        Me.pnlColor.Visible = False
        '
        'pnlBrightness
        '
        Me.pnlBrightness.Location = New System.Drawing.Point(160, 2)
        Me.pnlBrightness.Name = "pnlBrightness"
        Me.pnlBrightness.Size = New System.Drawing.Size(16, 151)
        Me.pnlBrightness.TabIndex = 24
        Me.pnlBrightness.Visible = False
        '
        'SetColor
        '
        Me.Controls.Add(Me.pnlBrightness)
        Me.Controls.Add(Me.pnlColor)
        Me.Controls.Add(Me.lblBlue)
        Me.Controls.Add(Me.lblGreen)
        Me.Controls.Add(Me.lblRed)
        Me.Controls.Add(Me.lblAlpha)
        Me.Controls.Add(Me.trackBarBlue)
        Me.Controls.Add(Me.trackBarGreen)
        Me.Controls.Add(Me.trackBarRed)
        Me.Controls.Add(Me.panelColor)
        Me.Controls.Add(Me.trackBarAlpha)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Name = "SetColor"
        Me.Size = New System.Drawing.Size(187, 269)
        CType(Me.trackBarBlue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trackBarGreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trackBarRed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelColor.ResumeLayout(False)
        CType(Me.trackBarAlpha, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
