Partial Class frmDemoSwitchToggle
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents hsDark As DraleVik.HSwitch
    Friend WithEvents vsDark As DraleVik.VSwitch
    Friend WithEvents hsWhite As DraleVik.HSwitch
    Friend WithEvents hsRed As DraleVik.HSwitch
    Friend WithEvents hsBlue As DraleVik.HSwitch
    Friend WithEvents vsBlue As DraleVik.VSwitch
    Friend WithEvents vsWhite As DraleVik.VSwitch
    Friend WithEvents vsRed As DraleVik.VSwitch
    Friend WithEvents hs As DraleVik.HSwitch
    Friend WithEvents vs As DraleVik.VSwitch
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents vos2 As DraleVik.VOldSwitch
    Friend WithEvents vos1 As DraleVik.VOldSwitch
    Friend WithEvents hos1 As DraleVik.HOldSwitch
    Friend WithEvents hos2 As DraleVik.HOldSwitch
    Friend WithEvents Toggle1 As DraleVik.Toggle
    Friend WithEvents Toggle2 As DraleVik.Toggle
    Friend WithEvents Toggle3 As DraleVik.Toggle
    Friend WithEvents Toggle4 As DraleVik.Toggle
    Friend WithEvents Toggle5 As DraleVik.Toggle
    Friend WithEvents Toggle6 As DraleVik.Toggle

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDemoSwitchToggle))
        Me.hsDark = New DraleVik.HSwitch
        Me.hsWhite = New DraleVik.HSwitch
        Me.hsRed = New DraleVik.HSwitch
        Me.vsDark = New DraleVik.VSwitch
        Me.hsBlue = New DraleVik.HSwitch
        Me.vsBlue = New DraleVik.VSwitch
        Me.vsWhite = New DraleVik.VSwitch
        Me.vsRed = New DraleVik.VSwitch
        Me.hs = New DraleVik.HSwitch
        Me.vs = New DraleVik.VSwitch
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.hos1 = New DraleVik.HOldSwitch
        Me.vos1 = New DraleVik.VOldSwitch
        Me.vos2 = New DraleVik.VOldSwitch
        Me.hos2 = New DraleVik.HOldSwitch
        Me.Toggle1 = New DraleVik.Toggle
        Me.Toggle2 = New DraleVik.Toggle
        Me.Toggle3 = New DraleVik.Toggle
        Me.Toggle4 = New DraleVik.Toggle
        Me.Toggle5 = New DraleVik.Toggle
        Me.Toggle6 = New DraleVik.Toggle
        Me.SuspendLayout()
        '
        'hsDark
        '
        Me.hsDark.BackColor = System.Drawing.Color.Transparent
        Me.hsDark.BackgroundTransparent = False
        Me.hsDark.Border = True
        Me.hsDark.Key = DraleVik.HSwitch.Keys.Enter
        Me.hsDark.KeyInput = True
        Me.hsDark.Language = DraleVik.HSwitch.LocalLanguage.En
        Me.hsDark.Location = New System.Drawing.Point(778, 17)
        Me.hsDark.Name = "hsDark"
        Me.hsDark.Size = New System.Drawing.Size(224, 91)
        Me.hsDark.SwitchColorProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.hsDark.SwitchColorProperties.BorderFillColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hsDark.SwitchColorProperties.FlatPartLightColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.hsDark.SwitchColorProperties.FlatPartShadowColor = System.Drawing.Color.FromArgb(CType(CType(115, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.hsDark.SwitchColorProperties.LightColor = System.Drawing.Color.FromArgb(CType(CType(149, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(149, Byte), Integer))
        Me.hsDark.SwitchColorProperties.ShadowDarkColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.hsDark.SwitchColorProperties.ShadowLightColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.hsDark.TabIndex = 3
        Me.hsDark.TextProperties.OFFString = "O"
        Me.hsDark.TextProperties.OFFStringColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.hsDark.TextProperties.ONString = "I"
        Me.hsDark.TextProperties.ONStringColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.hsDark.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hsDark.Value = True
        '
        'hsWhite
        '
        Me.hsWhite.BackColor = System.Drawing.Color.Transparent
        Me.hsWhite.BackgroundTransparent = False
        Me.hsWhite.Border = True
        Me.hsWhite.Key = DraleVik.HSwitch.Keys.Enter
        Me.hsWhite.KeyInput = True
        Me.hsWhite.Language = DraleVik.HSwitch.LocalLanguage.En
        Me.hsWhite.Location = New System.Drawing.Point(16, 19)
        Me.hsWhite.Name = "hsWhite"
        Me.hsWhite.Size = New System.Drawing.Size(224, 91)
        Me.hsWhite.SwitchColorProperties.BorderColor = System.Drawing.Color.Black
        Me.hsWhite.SwitchColorProperties.BorderFillColor = System.Drawing.Color.White
        Me.hsWhite.SwitchColorProperties.FlatPartLightColor = System.Drawing.Color.White
        Me.hsWhite.SwitchColorProperties.FlatPartShadowColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.hsWhite.SwitchColorProperties.LightColor = System.Drawing.Color.White
        Me.hsWhite.SwitchColorProperties.ShadowDarkColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.hsWhite.SwitchColorProperties.ShadowLightColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.hsWhite.TabIndex = 0
        Me.hsWhite.TextProperties.OFFString = "O"
        Me.hsWhite.TextProperties.OFFStringColor = System.Drawing.Color.Black
        Me.hsWhite.TextProperties.ONString = "I"
        Me.hsWhite.TextProperties.ONStringColor = System.Drawing.Color.Black
        Me.hsWhite.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hsWhite.Value = False
        '
        'hsRed
        '
        Me.hsRed.BackColor = System.Drawing.Color.Transparent
        Me.hsRed.BackgroundTransparent = False
        Me.hsRed.Border = True
        Me.hsRed.Key = DraleVik.HSwitch.Keys.Enter
        Me.hsRed.KeyInput = True
        Me.hsRed.Language = DraleVik.HSwitch.LocalLanguage.En
        Me.hsRed.Location = New System.Drawing.Point(271, 19)
        Me.hsRed.Name = "hsRed"
        Me.hsRed.Size = New System.Drawing.Size(224, 91)
        Me.hsRed.SwitchColorProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hsRed.SwitchColorProperties.BorderFillColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hsRed.SwitchColorProperties.FlatPartLightColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hsRed.SwitchColorProperties.FlatPartShadowColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hsRed.SwitchColorProperties.LightColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hsRed.SwitchColorProperties.ShadowDarkColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hsRed.SwitchColorProperties.ShadowLightColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hsRed.TabIndex = 1
        Me.hsRed.TextProperties.OFFString = "OF"
        Me.hsRed.TextProperties.OFFStringColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hsRed.TextProperties.ONString = "ON"
        Me.hsRed.TextProperties.ONStringColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hsRed.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hsRed.Value = True
        '
        'vsDark
        '
        Me.vsDark.BackColor = System.Drawing.Color.Transparent
        Me.vsDark.BackgroundTransparent = False
        Me.vsDark.Border = True
        Me.vsDark.Key = DraleVik.VSwitch.Keys.Enter
        Me.vsDark.KeyInput = True
        Me.vsDark.Language = DraleVik.VSwitch.LocalLanguage.En
        Me.vsDark.Location = New System.Drawing.Point(872, 400)
        Me.vsDark.Name = "vsDark"
        Me.vsDark.Size = New System.Drawing.Size(101, 181)
        Me.vsDark.SwitchColorProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.vsDark.SwitchColorProperties.BorderFillColor = System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vsDark.SwitchColorProperties.FlatPartLightColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.vsDark.SwitchColorProperties.FlatPartShadowColor = System.Drawing.Color.FromArgb(CType(CType(88, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.vsDark.SwitchColorProperties.LightColor = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.vsDark.SwitchColorProperties.ShadowDarkColor = System.Drawing.Color.FromArgb(CType(CType(54, Byte), Integer), CType(CType(54, Byte), Integer), CType(CType(54, Byte), Integer))
        Me.vsDark.SwitchColorProperties.ShadowLightColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer), CType(CType(52, Byte), Integer))
        Me.vsDark.TabIndex = 4
        Me.vsDark.TextProperties.OFFString = "O"
        Me.vsDark.TextProperties.OFFStringColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.vsDark.TextProperties.ONString = "I"
        Me.vsDark.TextProperties.ONStringColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.vsDark.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vsDark.Value = True
        '
        'hsBlue
        '
        Me.hsBlue.BackColor = System.Drawing.Color.Transparent
        Me.hsBlue.BackgroundTransparent = False
        Me.hsBlue.Border = True
        Me.hsBlue.Key = DraleVik.HSwitch.Keys.Enter
        Me.hsBlue.KeyInput = True
        Me.hsBlue.Language = DraleVik.HSwitch.LocalLanguage.En
        Me.hsBlue.Location = New System.Drawing.Point(525, 18)
        Me.hsBlue.Name = "hsBlue"
        Me.hsBlue.Size = New System.Drawing.Size(224, 91)
        Me.hsBlue.SwitchColorProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hsBlue.SwitchColorProperties.BorderFillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hsBlue.SwitchColorProperties.FlatPartLightColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.hsBlue.SwitchColorProperties.FlatPartShadowColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.hsBlue.SwitchColorProperties.LightColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.hsBlue.SwitchColorProperties.ShadowDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.hsBlue.SwitchColorProperties.ShadowLightColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.hsBlue.TabIndex = 2
        Me.hsBlue.TextProperties.OFFString = "关"
        Me.hsBlue.TextProperties.OFFStringColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hsBlue.TextProperties.ONString = "开"
        Me.hsBlue.TextProperties.ONStringColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hsBlue.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hsBlue.Value = False
        '
        'vsBlue
        '
        Me.vsBlue.BackColor = System.Drawing.Color.Transparent
        Me.vsBlue.BackgroundTransparent = False
        Me.vsBlue.Border = True
        Me.vsBlue.Key = DraleVik.VSwitch.Keys.Enter
        Me.vsBlue.KeyInput = True
        Me.vsBlue.Language = DraleVik.VSwitch.LocalLanguage.En
        Me.vsBlue.Location = New System.Drawing.Point(612, 399)
        Me.vsBlue.Name = "vsBlue"
        Me.vsBlue.Size = New System.Drawing.Size(101, 181)
        Me.vsBlue.SwitchColorProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.vsBlue.SwitchColorProperties.BorderFillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vsBlue.SwitchColorProperties.FlatPartLightColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.vsBlue.SwitchColorProperties.FlatPartShadowColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.vsBlue.SwitchColorProperties.LightColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.vsBlue.SwitchColorProperties.ShadowDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.vsBlue.SwitchColorProperties.ShadowLightColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.vsBlue.TabIndex = 5
        Me.vsBlue.TextProperties.OFFString = "关"
        Me.vsBlue.TextProperties.OFFStringColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vsBlue.TextProperties.ONString = "开"
        Me.vsBlue.TextProperties.ONStringColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vsBlue.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vsBlue.Value = False
        '
        'vsWhite
        '
        Me.vsWhite.BackColor = System.Drawing.Color.Transparent
        Me.vsWhite.BackgroundTransparent = False
        Me.vsWhite.Border = True
        Me.vsWhite.Key = DraleVik.VSwitch.Keys.Enter
        Me.vsWhite.KeyInput = True
        Me.vsWhite.Language = DraleVik.VSwitch.LocalLanguage.En
        Me.vsWhite.Location = New System.Drawing.Point(54, 400)
        Me.vsWhite.Name = "vsWhite"
        Me.vsWhite.Size = New System.Drawing.Size(101, 181)
        Me.vsWhite.SwitchColorProperties.BorderColor = System.Drawing.Color.Black
        Me.vsWhite.SwitchColorProperties.BorderFillColor = System.Drawing.Color.White
        Me.vsWhite.SwitchColorProperties.FlatPartLightColor = System.Drawing.Color.White
        Me.vsWhite.SwitchColorProperties.FlatPartShadowColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.vsWhite.SwitchColorProperties.LightColor = System.Drawing.Color.White
        Me.vsWhite.SwitchColorProperties.ShadowDarkColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.vsWhite.SwitchColorProperties.ShadowLightColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.vsWhite.TabIndex = 7
        Me.vsWhite.TextProperties.OFFString = "O"
        Me.vsWhite.TextProperties.OFFStringColor = System.Drawing.Color.Black
        Me.vsWhite.TextProperties.ONString = "I"
        Me.vsWhite.TextProperties.ONStringColor = System.Drawing.Color.Black
        Me.vsWhite.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vsWhite.Value = False
        '
        'vsRed
        '
        Me.vsRed.BackColor = System.Drawing.Color.Transparent
        Me.vsRed.BackgroundTransparent = False
        Me.vsRed.Border = True
        Me.vsRed.Key = DraleVik.VSwitch.Keys.Enter
        Me.vsRed.KeyInput = True
        Me.vsRed.Language = DraleVik.VSwitch.LocalLanguage.En
        Me.vsRed.Location = New System.Drawing.Point(329, 399)
        Me.vsRed.Name = "vsRed"
        Me.vsRed.Size = New System.Drawing.Size(101, 181)
        Me.vsRed.SwitchColorProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vsRed.SwitchColorProperties.BorderFillColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vsRed.SwitchColorProperties.FlatPartLightColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vsRed.SwitchColorProperties.FlatPartShadowColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vsRed.SwitchColorProperties.LightColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vsRed.SwitchColorProperties.ShadowDarkColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vsRed.SwitchColorProperties.ShadowLightColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vsRed.TabIndex = 6
        Me.vsRed.TextProperties.OFFString = "OF"
        Me.vsRed.TextProperties.OFFStringColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vsRed.TextProperties.ONString = "ON"
        Me.vsRed.TextProperties.ONStringColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vsRed.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vsRed.Value = True
        '
        'hs
        '
        Me.hs.BackColor = System.Drawing.Color.Transparent
        Me.hs.BackgroundTransparent = False
        Me.hs.Border = True
        Me.hs.Key = DraleVik.HSwitch.Keys.Enter
        Me.hs.KeyInput = False
        Me.hs.Language = DraleVik.HSwitch.LocalLanguage.En
        Me.hs.Location = New System.Drawing.Point(559, 175)
        Me.hs.Name = "hs"
        Me.hs.Size = New System.Drawing.Size(316, 125)
        Me.hs.SwitchColorProperties.BorderColor = System.Drawing.Color.Black
        Me.hs.SwitchColorProperties.BorderFillColor = System.Drawing.Color.White
        Me.hs.SwitchColorProperties.FlatPartLightColor = System.Drawing.Color.White
        Me.hs.SwitchColorProperties.FlatPartShadowColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.hs.SwitchColorProperties.LightColor = System.Drawing.Color.White
        Me.hs.SwitchColorProperties.ShadowDarkColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.hs.SwitchColorProperties.ShadowLightColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.hs.TabIndex = 8
        Me.hs.TextProperties.OFFString = "O"
        Me.hs.TextProperties.OFFStringColor = System.Drawing.Color.Black
        Me.hs.TextProperties.ONString = "I"
        Me.hs.TextProperties.ONStringColor = System.Drawing.Color.Black
        Me.hs.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hs.Value = False
        '
        'vs
        '
        Me.vs.BackColor = System.Drawing.Color.Transparent
        Me.vs.BackgroundTransparent = False
        Me.vs.Border = True
        Me.vs.Key = DraleVik.VSwitch.Keys.Enter
        Me.vs.KeyInput = False
        Me.vs.Language = DraleVik.VSwitch.LocalLanguage.En
        Me.vs.Location = New System.Drawing.Point(886, 124)
        Me.vs.Name = "vs"
        Me.vs.Size = New System.Drawing.Size(129, 258)
        Me.vs.SwitchColorProperties.BorderColor = System.Drawing.Color.Black
        Me.vs.SwitchColorProperties.BorderFillColor = System.Drawing.Color.White
        Me.vs.SwitchColorProperties.FlatPartLightColor = System.Drawing.Color.White
        Me.vs.SwitchColorProperties.FlatPartShadowColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.vs.SwitchColorProperties.LightColor = System.Drawing.Color.White
        Me.vs.SwitchColorProperties.ShadowDarkColor = System.Drawing.Color.FromArgb(CType(CType(206, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.vs.SwitchColorProperties.ShadowLightColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.vs.TabIndex = 9
        Me.vs.TextProperties.OFFString = "O"
        Me.vs.TextProperties.OFFStringColor = System.Drawing.Color.Black
        Me.vs.TextProperties.ONString = "I"
        Me.vs.TextProperties.ONStringColor = System.Drawing.Color.Black
        Me.vs.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vs.Value = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'hos1
        '
        Me.hos1.BackColor = System.Drawing.Color.Transparent
        Me.hos1.BaseColor = System.Drawing.Color.Gray
        Me.hos1.DarkColor = System.Drawing.Color.Black
        Me.hos1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.hos1.Key = DraleVik.HOldSwitch.Keys.Enter
        Me.hos1.KeyInput = False
        Me.hos1.Language = DraleVik.HOldSwitch.LocalLanguage.En
        Me.hos1.LightColor = System.Drawing.Color.White
        Me.hos1.Location = New System.Drawing.Point(194, 145)
        Me.hos1.Name = "hos1"
        Me.hos1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hos1.Size = New System.Drawing.Size(200, 40)
        Me.hos1.TabIndex = 10
        Me.hos1.Value = False
        '
        'vos1
        '
        Me.vos1.BackColor = System.Drawing.Color.Transparent
        Me.vos1.BaseColor = System.Drawing.Color.Gray
        Me.vos1.DarkColor = System.Drawing.Color.Black
        Me.vos1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.vos1.Key = DraleVik.VOldSwitch.Keys.Enter
        Me.vos1.KeyInput = False
        Me.vos1.Language = DraleVik.VOldSwitch.LocalLanguage.En
        Me.vos1.LightColor = System.Drawing.Color.White
        Me.vos1.Location = New System.Drawing.Point(418, 163)
        Me.vos1.Name = "vos1"
        Me.vos1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.vos1.Size = New System.Drawing.Size(40, 200)
        Me.vos1.TabIndex = 11
        Me.vos1.Value = False
        '
        'vos2
        '
        Me.vos2.BackColor = System.Drawing.Color.Transparent
        Me.vos2.BaseColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vos2.DarkColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vos2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.vos2.Key = DraleVik.VOldSwitch.Keys.Enter
        Me.vos2.KeyInput = False
        Me.vos2.Language = DraleVik.VOldSwitch.LocalLanguage.En
        Me.vos2.LightColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vos2.Location = New System.Drawing.Point(507, 163)
        Me.vos2.Name = "vos2"
        Me.vos2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.vos2.Size = New System.Drawing.Size(40, 200)
        Me.vos2.TabIndex = 12
        Me.vos2.Value = False
        '
        'hos2
        '
        Me.hos2.BackColor = System.Drawing.Color.Transparent
        Me.hos2.BaseColor = System.Drawing.Color.FromArgb(CType(CType(126, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hos2.DarkColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hos2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.hos2.Key = DraleVik.HOldSwitch.Keys.Enter
        Me.hos2.KeyInput = False
        Me.hos2.Language = DraleVik.HOldSwitch.LocalLanguage.En
        Me.hos2.LightColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hos2.Location = New System.Drawing.Point(194, 233)
        Me.hos2.Name = "hos2"
        Me.hos2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hos2.Size = New System.Drawing.Size(200, 40)
        Me.hos2.TabIndex = 13
        Me.hos2.Value = False
        '
        'Toggle1
        '
        Me.Toggle1.Appearance.BackgroundColor = System.Drawing.Color.DarkGray
        Me.Toggle1.Appearance.Border = True
        Me.Toggle1.Appearance.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Toggle1.Appearance.FocusColor = System.Drawing.Color.Red
        Me.Toggle1.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.Toggle1.Appearance.OffLedColor = System.Drawing.Color.Red
        Me.Toggle1.Appearance.OnLedColor = System.Drawing.Color.Lime
        Me.Toggle1.Appearance.Smooth = False
        Me.Toggle1.BackColor = System.Drawing.Color.DarkGray
        Me.Toggle1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Toggle1.Key = DraleVik.Toggle.Keys.Enter
        Me.Toggle1.KeyInput = False
        Me.Toggle1.Language = DraleVik.Toggle.LocalLanguage.En
        Me.Toggle1.Location = New System.Drawing.Point(7, 170)
        Me.Toggle1.Name = "Toggle1"
        Me.Toggle1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Toggle1.Size = New System.Drawing.Size(55, 82)
        Me.Toggle1.TabIndex = 14
        Me.Toggle1.Value = False
        '
        'Toggle2
        '
        Me.Toggle2.Appearance.BackgroundColor = System.Drawing.Color.DarkGray
        Me.Toggle2.Appearance.Border = True
        Me.Toggle2.Appearance.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Toggle2.Appearance.FocusColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.Toggle2.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.Toggle2.Appearance.OffLedColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Toggle2.Appearance.OnLedColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Toggle2.Appearance.Smooth = True
        Me.Toggle2.BackColor = System.Drawing.Color.DarkGray
        Me.Toggle2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Toggle2.Key = DraleVik.Toggle.Keys.Enter
        Me.Toggle2.KeyInput = False
        Me.Toggle2.Language = DraleVik.Toggle.LocalLanguage.En
        Me.Toggle2.Location = New System.Drawing.Point(69, 170)
        Me.Toggle2.Name = "Toggle2"
        Me.Toggle2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Toggle2.Size = New System.Drawing.Size(55, 82)
        Me.Toggle2.TabIndex = 15
        Me.Toggle2.Value = False
        '
        'Toggle3
        '
        Me.Toggle3.Appearance.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.Toggle3.Appearance.Border = True
        Me.Toggle3.Appearance.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Toggle3.Appearance.FocusColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Toggle3.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.Toggle3.Appearance.OffLedColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Toggle3.Appearance.OnLedColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Toggle3.Appearance.Smooth = False
        Me.Toggle3.BackColor = System.Drawing.Color.DarkGray
        Me.Toggle3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Toggle3.Key = DraleVik.Toggle.Keys.Enter
        Me.Toggle3.KeyInput = False
        Me.Toggle3.Language = DraleVik.Toggle.LocalLanguage.En
        Me.Toggle3.Location = New System.Drawing.Point(131, 170)
        Me.Toggle3.Name = "Toggle3"
        Me.Toggle3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Toggle3.Size = New System.Drawing.Size(55, 82)
        Me.Toggle3.TabIndex = 16
        Me.Toggle3.Value = False
        '
        'Toggle4
        '
        Me.Toggle4.Appearance.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.Toggle4.Appearance.Border = False
        Me.Toggle4.Appearance.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Toggle4.Appearance.FocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Toggle4.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.Toggle4.Appearance.OffLedColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Toggle4.Appearance.OnLedColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Toggle4.Appearance.Smooth = False
        Me.Toggle4.BackColor = System.Drawing.Color.DarkGray
        Me.Toggle4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Toggle4.Key = DraleVik.Toggle.Keys.Enter
        Me.Toggle4.KeyInput = False
        Me.Toggle4.Language = DraleVik.Toggle.LocalLanguage.En
        Me.Toggle4.Location = New System.Drawing.Point(131, 263)
        Me.Toggle4.Name = "Toggle4"
        Me.Toggle4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Toggle4.Size = New System.Drawing.Size(55, 82)
        Me.Toggle4.TabIndex = 19
        Me.Toggle4.Value = False
        '
        'Toggle5
        '
        Me.Toggle5.Appearance.BackgroundColor = System.Drawing.Color.DarkGray
        Me.Toggle5.Appearance.Border = False
        Me.Toggle5.Appearance.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Toggle5.Appearance.FocusColor = System.Drawing.Color.Red
        Me.Toggle5.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.Toggle5.Appearance.OffLedColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(26, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Toggle5.Appearance.OnLedColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Toggle5.Appearance.Smooth = True
        Me.Toggle5.BackColor = System.Drawing.Color.DarkGray
        Me.Toggle5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Toggle5.Key = DraleVik.Toggle.Keys.Enter
        Me.Toggle5.KeyInput = False
        Me.Toggle5.Language = DraleVik.Toggle.LocalLanguage.En
        Me.Toggle5.Location = New System.Drawing.Point(69, 263)
        Me.Toggle5.Name = "Toggle5"
        Me.Toggle5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Toggle5.Size = New System.Drawing.Size(55, 82)
        Me.Toggle5.TabIndex = 18
        Me.Toggle5.Value = False
        '
        'Toggle6
        '
        Me.Toggle6.Appearance.BackgroundColor = System.Drawing.Color.DarkGray
        Me.Toggle6.Appearance.Border = False
        Me.Toggle6.Appearance.ButtonColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Toggle6.Appearance.FocusColor = System.Drawing.Color.Red
        Me.Toggle6.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.Toggle6.Appearance.OffLedColor = System.Drawing.Color.Red
        Me.Toggle6.Appearance.OnLedColor = System.Drawing.Color.Lime
        Me.Toggle6.Appearance.Smooth = False
        Me.Toggle6.BackColor = System.Drawing.Color.DarkGray
        Me.Toggle6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Toggle6.Key = DraleVik.Toggle.Keys.Enter
        Me.Toggle6.KeyInput = False
        Me.Toggle6.Language = DraleVik.Toggle.LocalLanguage.En
        Me.Toggle6.Location = New System.Drawing.Point(7, 263)
        Me.Toggle6.Name = "Toggle6"
        Me.Toggle6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Toggle6.Size = New System.Drawing.Size(55, 82)
        Me.Toggle6.TabIndex = 17
        Me.Toggle6.Value = False
        '
        'frmDemoSwitchToggle
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(1016, 597)
        Me.Controls.Add(Me.Toggle4)
        Me.Controls.Add(Me.Toggle5)
        Me.Controls.Add(Me.Toggle6)
        Me.Controls.Add(Me.Toggle3)
        Me.Controls.Add(Me.Toggle2)
        Me.Controls.Add(Me.Toggle1)
        Me.Controls.Add(Me.hos2)
        Me.Controls.Add(Me.vos2)
        Me.Controls.Add(Me.vos1)
        Me.Controls.Add(Me.hos1)
        Me.Controls.Add(Me.vs)
        Me.Controls.Add(Me.hs)
        Me.Controls.Add(Me.vsRed)
        Me.Controls.Add(Me.vsWhite)
        Me.Controls.Add(Me.vsBlue)
        Me.Controls.Add(Me.hsBlue)
        Me.Controls.Add(Me.vsDark)
        Me.Controls.Add(Me.hsRed)
        Me.Controls.Add(Me.hsWhite)
        Me.Controls.Add(Me.hsDark)
        Me.Name = "frmDemoSwitchToggle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HOldSwitch, VOldSwitch, HSwitch, VSwitch and Toggle Demo in Visual Basic .NET"
        Me.ResumeLayout(False)

    End Sub

End Class
