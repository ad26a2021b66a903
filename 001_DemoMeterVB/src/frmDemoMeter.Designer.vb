Partial Class frmDemoMeter
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblContatore As System.Windows.Forms.Label
    Friend WithEvents mtrContatore As DraleVik.Meter
    Friend WithEvents mtrHelioElectron As DraleVik.Meter
    Friend WithEvents mtrHelioBase As DraleVik.Meter
    Friend WithEvents mtrCompassRed As DraleVik.Meter
    Friend WithEvents mtrCompassBlue As DraleVik.Meter
    Friend WithEvents mtrHour As DraleVik.Meter
    Friend WithEvents mtrMinute As DraleVik.Meter
    Friend WithEvents mtrMeter10 As DraleVik.Meter
    Friend WithEvents mtrMeter9 As DraleVik.Meter
    Friend WithEvents mtrMeter8 As DraleVik.Meter
    Friend WithEvents mtrMeter7 As DraleVik.Meter
    Friend WithEvents mtrMeter6 As DraleVik.Meter
    Friend WithEvents mtrMeter5 As DraleVik.Meter
    Friend WithEvents mtrMeter4 As DraleVik.Meter
    Friend WithEvents mtrMeter3 As DraleVik.Meter
    Friend WithEvents mtrMeter2 As DraleVik.Meter
    Friend WithEvents mtrMeter1 As DraleVik.Meter
    Friend WithEvents mtrSecond As DraleVik.Meter
    Friend WithEvents Helio As System.Windows.Forms.Timer
    Friend WithEvents Watch As System.Windows.Forms.Timer
    Friend WithEvents Compass As System.Windows.Forms.Timer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents mtrMeter21 As DraleVik.Meter
    Friend WithEvents mtrMeter20 As DraleVik.Meter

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDemoMeter))
        Me.lblContatore = New System.Windows.Forms.Label
        Me.mtrContatore = New DraleVik.Meter
        Me.mtrHelioElectron = New DraleVik.Meter
        Me.mtrHelioBase = New DraleVik.Meter
        Me.mtrCompassRed = New DraleVik.Meter
        Me.mtrCompassBlue = New DraleVik.Meter
        Me.mtrHour = New DraleVik.Meter
        Me.mtrMinute = New DraleVik.Meter
        Me.mtrMeter10 = New DraleVik.Meter
        Me.mtrMeter9 = New DraleVik.Meter
        Me.mtrMeter8 = New DraleVik.Meter
        Me.mtrMeter7 = New DraleVik.Meter
        Me.mtrMeter6 = New DraleVik.Meter
        Me.mtrMeter5 = New DraleVik.Meter
        Me.mtrMeter4 = New DraleVik.Meter
        Me.mtrMeter3 = New DraleVik.Meter
        Me.mtrMeter2 = New DraleVik.Meter
        Me.mtrMeter1 = New DraleVik.Meter
        Me.mtrSecond = New DraleVik.Meter
        Me.Helio = New System.Windows.Forms.Timer(Me.components)
        Me.Watch = New System.Windows.Forms.Timer(Me.components)
        Me.Compass = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.mtrMeter21 = New DraleVik.Meter
        Me.mtrMeter20 = New DraleVik.Meter
        Me.SuspendLayout()
        '
        'lblContatore
        '
        Me.lblContatore.AutoSize = True
        Me.lblContatore.BackColor = System.Drawing.Color.Black
        Me.lblContatore.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(192, Byte), CType(0, Byte))
        Me.lblContatore.Location = New System.Drawing.Point(144, 514)
        Me.lblContatore.Name = "lblContatore"
        Me.lblContatore.Size = New System.Drawing.Size(10, 16)
        Me.lblContatore.TabIndex = 42
        Me.lblContatore.Text = "0"
        '
        'mtrContatore
        '
        Me.mtrContatore.Appearance.ArcEnd = 0.0!
        Me.mtrContatore.Appearance.ArcStart = 250.0!
        Me.mtrContatore.Appearance.BackgroundScale.BackgroundScale = True
        Me.mtrContatore.Appearance.BackgroundScale.BackgroundScaleWidth = 6
        Me.mtrContatore.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrContatore.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrContatore.Appearance.BackgroundScale.Gradient = True
        Me.mtrContatore.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrContatore.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrContatore.Appearance.CursorProperties.CursorColor = System.Drawing.Color.White
        Me.mtrContatore.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Line
        Me.mtrContatore.Appearance.CursorProperties.CursorWidth = 1
        Me.mtrContatore.Appearance.CursorProperties.TraceCursor = False
        Me.mtrContatore.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.mtrContatore.Appearance.Divisions.DivisionLength = CType(4, Short)
        Me.mtrContatore.Appearance.Divisions.Divisions = True
        Me.mtrContatore.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrContatore.Appearance.Divisions.MayorColor = System.Drawing.Color.Transparent
        Me.mtrContatore.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.mtrContatore.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.mtrContatore.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrContatore.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.mtrContatore.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrContatore.Appearance.Labels = True
        Me.mtrContatore.Appearance.Radius = 57.5!
        Me.mtrContatore.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrContatore.BackColor = System.Drawing.Color.Black
        Me.mtrContatore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrContatore.Enabled = False
        Me.mtrContatore.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.mtrContatore.ForeColor = System.Drawing.Color.Green
        Me.mtrContatore.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrContatore.KeyInput.Increment = 1.0!
        Me.mtrContatore.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrContatore.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrContatore.KeyInput.KeyInput = True
        Me.mtrContatore.Language = DraleVik.Meter.LocalLanguage.English
        Me.mtrContatore.Location = New System.Drawing.Point(11, 386)
        Me.mtrContatore.Name = "mtrContatore"
        Me.mtrContatore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrContatore.ScaleProperties.Format = "Default"
        Me.mtrContatore.ScaleProperties.Invert = False
        Me.mtrContatore.ScaleProperties.Unit = ""
        Me.mtrContatore.Size = New System.Drawing.Size(208, 208)
        Me.mtrContatore.TabIndex = 41
        Me.mtrContatore.Values.Max = 10000
        Me.mtrContatore.Values.Max_Visible = True
        Me.mtrContatore.Values.Min = 0
        Me.mtrContatore.Values.Min_Visible = True
        Me.mtrContatore.Values.Tooltip = True
        Me.mtrContatore.Values.Value = 0
        Me.mtrContatore.Values.ValueInString = Nothing
        '
        'mtrHelioElectron
        '
        Me.mtrHelioElectron.Appearance.ArcEnd = 90.0!
        Me.mtrHelioElectron.Appearance.ArcStart = 90.0!
        Me.mtrHelioElectron.Appearance.BackgroundScale.BackgroundScale = False
        Me.mtrHelioElectron.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.mtrHelioElectron.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrHelioElectron.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrHelioElectron.Appearance.BackgroundScale.Gradient = True
        Me.mtrHelioElectron.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrHelioElectron.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrHelioElectron.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Blue
        Me.mtrHelioElectron.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Rectangle
        Me.mtrHelioElectron.Appearance.CursorProperties.CursorWidth = 4
        Me.mtrHelioElectron.Appearance.CursorProperties.TraceCursor = False
        Me.mtrHelioElectron.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.mtrHelioElectron.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrHelioElectron.Appearance.Divisions.Divisions = True
        Me.mtrHelioElectron.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrHelioElectron.Appearance.Divisions.MayorColor = System.Drawing.Color.Transparent
        Me.mtrHelioElectron.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.mtrHelioElectron.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.mtrHelioElectron.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrHelioElectron.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.mtrHelioElectron.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrHelioElectron.Appearance.Labels = False
        Me.mtrHelioElectron.Appearance.Radius = 96.0!
        Me.mtrHelioElectron.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrHelioElectron.BackColor = System.Drawing.Color.Transparent
        Me.mtrHelioElectron.BackgroundTransparent = True
        Me.mtrHelioElectron.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrHelioElectron.Enabled = False
        Me.mtrHelioElectron.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mtrHelioElectron.ForeColor = System.Drawing.Color.Black
        Me.mtrHelioElectron.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrHelioElectron.KeyInput.Increment = 1.0!
        Me.mtrHelioElectron.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrHelioElectron.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrHelioElectron.KeyInput.KeyInput = True
        Me.mtrHelioElectron.Language = DraleVik.Meter.LocalLanguage.Italian
        Me.mtrHelioElectron.Location = New System.Drawing.Point(639, 394)
        Me.mtrHelioElectron.Name = "mtrHelioElectron"
        Me.mtrHelioElectron.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrHelioElectron.ScaleProperties.Format = "Default"
        Me.mtrHelioElectron.ScaleProperties.Invert = True
        Me.mtrHelioElectron.ScaleProperties.Unit = ""
        Me.mtrHelioElectron.Size = New System.Drawing.Size(200, 200)
        Me.mtrHelioElectron.TabIndex = 40
        Me.mtrHelioElectron.Values.Max = 10
        Me.mtrHelioElectron.Values.Max_Visible = True
        Me.mtrHelioElectron.Values.Min = 0
        Me.mtrHelioElectron.Values.Min_Visible = True
        Me.mtrHelioElectron.Values.Tooltip = True
        Me.mtrHelioElectron.Values.Value = 0
        Me.mtrHelioElectron.Values.ValueInString = "0"
        '
        'mtrHelioBase
        '
        Me.mtrHelioBase.Appearance.ArcEnd = 270.0!
        Me.mtrHelioBase.Appearance.ArcStart = 270.0!
        Me.mtrHelioBase.Appearance.BackgroundScale.BackgroundScale = False
        Me.mtrHelioBase.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.mtrHelioBase.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrHelioBase.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrHelioBase.Appearance.BackgroundScale.Gradient = True
        Me.mtrHelioBase.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrHelioBase.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrHelioBase.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Blue
        Me.mtrHelioBase.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Rectangle
        Me.mtrHelioBase.Appearance.CursorProperties.CursorWidth = 4
        Me.mtrHelioBase.Appearance.CursorProperties.TraceCursor = False
        Me.mtrHelioBase.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.mtrHelioBase.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrHelioBase.Appearance.Divisions.Divisions = True
        Me.mtrHelioBase.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrHelioBase.Appearance.Divisions.MayorColor = System.Drawing.Color.Transparent
        Me.mtrHelioBase.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.mtrHelioBase.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.mtrHelioBase.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrHelioBase.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.mtrHelioBase.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrHelioBase.Appearance.Labels = False
        Me.mtrHelioBase.Appearance.Radius = 96.0!
        Me.mtrHelioBase.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrHelioBase.BackColor = System.Drawing.Color.Transparent
        Me.mtrHelioBase.BackgroundImage = CType(resources.GetObject("mtrHelioBase.BackgroundImage"), System.Drawing.Image)
        Me.mtrHelioBase.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrHelioBase.Enabled = False
        Me.mtrHelioBase.ForeColor = System.Drawing.Color.Black
        Me.mtrHelioBase.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrHelioBase.KeyInput.Increment = 1.0!
        Me.mtrHelioBase.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrHelioBase.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrHelioBase.KeyInput.KeyInput = True
        Me.mtrHelioBase.Language = DraleVik.Meter.LocalLanguage.English
        Me.mtrHelioBase.Location = New System.Drawing.Point(639, 394)
        Me.mtrHelioBase.Name = "mtrHelioBase"
        Me.mtrHelioBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrHelioBase.ScaleProperties.Format = "Default"
        Me.mtrHelioBase.ScaleProperties.Invert = True
        Me.mtrHelioBase.ScaleProperties.Unit = ""
        Me.mtrHelioBase.Size = New System.Drawing.Size(200, 200)
        Me.mtrHelioBase.TabIndex = 39
        Me.mtrHelioBase.Values.Max = 10
        Me.mtrHelioBase.Values.Max_Visible = True
        Me.mtrHelioBase.Values.Min = 0
        Me.mtrHelioBase.Values.Min_Visible = True
        Me.mtrHelioBase.Values.Tooltip = True
        Me.mtrHelioBase.Values.Value = 0
        Me.mtrHelioBase.Values.ValueInString = Nothing
        '
        'mtrCompassRed
        '
        Me.mtrCompassRed.Appearance.ArcEnd = 270.0!
        Me.mtrCompassRed.Appearance.ArcStart = 269.0!
        Me.mtrCompassRed.Appearance.BackgroundScale.BackgroundScale = False
        Me.mtrCompassRed.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.mtrCompassRed.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrCompassRed.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrCompassRed.Appearance.BackgroundScale.Gradient = True
        Me.mtrCompassRed.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrCompassRed.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrCompassRed.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Blue
        Me.mtrCompassRed.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Needle
        Me.mtrCompassRed.Appearance.CursorProperties.CursorWidth = 2
        Me.mtrCompassRed.Appearance.CursorProperties.TraceCursor = False
        Me.mtrCompassRed.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.mtrCompassRed.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrCompassRed.Appearance.Divisions.Divisions = True
        Me.mtrCompassRed.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrCompassRed.Appearance.Divisions.MayorColor = System.Drawing.Color.Transparent
        Me.mtrCompassRed.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.mtrCompassRed.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.mtrCompassRed.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrCompassRed.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.mtrCompassRed.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrCompassRed.Appearance.Labels = False
        Me.mtrCompassRed.Appearance.Radius = 69.5!
        Me.mtrCompassRed.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrCompassRed.BackColor = System.Drawing.Color.Transparent
        Me.mtrCompassRed.BackgroundTransparent = True
        Me.mtrCompassRed.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrCompassRed.Enabled = False
        Me.mtrCompassRed.ForeColor = System.Drawing.Color.Transparent
        Me.mtrCompassRed.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrCompassRed.KeyInput.Increment = 1.0!
        Me.mtrCompassRed.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrCompassRed.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrCompassRed.KeyInput.KeyInput = True
        Me.mtrCompassRed.Language = DraleVik.Meter.LocalLanguage.English
        Me.mtrCompassRed.Location = New System.Drawing.Point(432, 394)
        Me.mtrCompassRed.Name = "mtrCompassRed"
        Me.mtrCompassRed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrCompassRed.ScaleProperties.Format = "Default"
        Me.mtrCompassRed.ScaleProperties.Invert = False
        Me.mtrCompassRed.ScaleProperties.Unit = ""
        Me.mtrCompassRed.Size = New System.Drawing.Size(200, 200)
        Me.mtrCompassRed.TabIndex = 38
        Me.mtrCompassRed.Values.Max = 10
        Me.mtrCompassRed.Values.Max_Visible = False
        Me.mtrCompassRed.Values.Min = 0
        Me.mtrCompassRed.Values.Min_Visible = False
        Me.mtrCompassRed.Values.Tooltip = True
        Me.mtrCompassRed.Values.Value = 5
        Me.mtrCompassRed.Values.ValueInString = "5"
        '
        'mtrCompassBlue
        '
        Me.mtrCompassBlue.Appearance.ArcEnd = 270.0!
        Me.mtrCompassBlue.Appearance.ArcStart = 269.0!
        Me.mtrCompassBlue.Appearance.BackgroundScale.BackgroundScale = False
        Me.mtrCompassBlue.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.mtrCompassBlue.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrCompassBlue.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrCompassBlue.Appearance.BackgroundScale.Gradient = True
        Me.mtrCompassBlue.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrCompassBlue.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrCompassBlue.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Red
        Me.mtrCompassBlue.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Needle
        Me.mtrCompassBlue.Appearance.CursorProperties.CursorWidth = 2
        Me.mtrCompassBlue.Appearance.CursorProperties.TraceCursor = False
        Me.mtrCompassBlue.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.mtrCompassBlue.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrCompassBlue.Appearance.Divisions.Divisions = True
        Me.mtrCompassBlue.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrCompassBlue.Appearance.Divisions.MayorColor = System.Drawing.Color.Transparent
        Me.mtrCompassBlue.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.mtrCompassBlue.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.mtrCompassBlue.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrCompassBlue.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.mtrCompassBlue.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrCompassBlue.Appearance.Labels = False
        Me.mtrCompassBlue.Appearance.Radius = 69.5!
        Me.mtrCompassBlue.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrCompassBlue.BackColor = System.Drawing.Color.Transparent
        Me.mtrCompassBlue.BackgroundImage = CType(resources.GetObject("mtrCompassBlue.BackgroundImage"), System.Drawing.Image)
        Me.mtrCompassBlue.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrCompassBlue.Enabled = False
        Me.mtrCompassBlue.ForeColor = System.Drawing.Color.Transparent
        Me.mtrCompassBlue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrCompassBlue.KeyInput.Increment = 1.0!
        Me.mtrCompassBlue.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrCompassBlue.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrCompassBlue.KeyInput.KeyInput = True
        Me.mtrCompassBlue.Language = DraleVik.Meter.LocalLanguage.English
        Me.mtrCompassBlue.Location = New System.Drawing.Point(433, 394)
        Me.mtrCompassBlue.Name = "mtrCompassBlue"
        Me.mtrCompassBlue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrCompassBlue.ScaleProperties.Format = "Default"
        Me.mtrCompassBlue.ScaleProperties.Invert = False
        Me.mtrCompassBlue.ScaleProperties.Unit = ""
        Me.mtrCompassBlue.Size = New System.Drawing.Size(200, 200)
        Me.mtrCompassBlue.TabIndex = 37
        Me.mtrCompassBlue.Values.Max = 10
        Me.mtrCompassBlue.Values.Max_Visible = False
        Me.mtrCompassBlue.Values.Min = 0
        Me.mtrCompassBlue.Values.Min_Visible = False
        Me.mtrCompassBlue.Values.Tooltip = True
        Me.mtrCompassBlue.Values.Value = 0
        Me.mtrCompassBlue.Values.ValueInString = Nothing
        '
        'mtrHour
        '
        Me.mtrHour.Appearance.ArcEnd = 91.0!
        Me.mtrHour.Appearance.ArcStart = 90.0!
        Me.mtrHour.Appearance.BackgroundScale.BackgroundScale = False
        Me.mtrHour.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.mtrHour.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrHour.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrHour.Appearance.BackgroundScale.Gradient = True
        Me.mtrHour.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrHour.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrHour.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Black
        Me.mtrHour.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Needle
        Me.mtrHour.Appearance.CursorProperties.CursorWidth = 2
        Me.mtrHour.Appearance.CursorProperties.TraceCursor = False
        Me.mtrHour.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.mtrHour.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrHour.Appearance.Divisions.Divisions = True
        Me.mtrHour.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrHour.Appearance.Divisions.MayorColor = System.Drawing.Color.Transparent
        Me.mtrHour.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.mtrHour.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.mtrHour.Appearance.Divisions.NumberOfDivisions = CType(12, Short)
        Me.mtrHour.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.mtrHour.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrHour.Appearance.Labels = False
        Me.mtrHour.Appearance.Radius = 37.5!
        Me.mtrHour.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrHour.BackColor = System.Drawing.Color.Transparent
        Me.mtrHour.BackgroundTransparent = True
        Me.mtrHour.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrHour.Enabled = False
        Me.mtrHour.ForeColor = System.Drawing.Color.Transparent
        Me.mtrHour.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrHour.KeyInput.Increment = 1.0!
        Me.mtrHour.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrHour.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrHour.KeyInput.KeyInput = True
        Me.mtrHour.Language = DraleVik.Meter.LocalLanguage.English
        Me.mtrHour.Location = New System.Drawing.Point(251, 415)
        Me.mtrHour.Name = "mtrHour"
        Me.mtrHour.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrHour.ScaleProperties.Format = "Default"
        Me.mtrHour.ScaleProperties.Invert = False
        Me.mtrHour.ScaleProperties.Unit = ""
        Me.mtrHour.Size = New System.Drawing.Size(152, 152)
        Me.mtrHour.TabIndex = 36
        Me.mtrHour.Values.Max = 12
        Me.mtrHour.Values.Max_Visible = True
        Me.mtrHour.Values.Min = 0
        Me.mtrHour.Values.Min_Visible = False
        Me.mtrHour.Values.Tooltip = False
        Me.mtrHour.Values.Value = 6
        Me.mtrHour.Values.ValueInString = "6"
        '
        'mtrMinute
        '
        Me.mtrMinute.Appearance.ArcEnd = 91.0!
        Me.mtrMinute.Appearance.ArcStart = 90.0!
        Me.mtrMinute.Appearance.BackgroundScale.BackgroundScale = False
        Me.mtrMinute.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.mtrMinute.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrMinute.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrMinute.Appearance.BackgroundScale.Gradient = True
        Me.mtrMinute.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrMinute.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrMinute.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Black
        Me.mtrMinute.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Needle
        Me.mtrMinute.Appearance.CursorProperties.CursorWidth = 2
        Me.mtrMinute.Appearance.CursorProperties.TraceCursor = False
        Me.mtrMinute.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.mtrMinute.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrMinute.Appearance.Divisions.Divisions = True
        Me.mtrMinute.Appearance.Divisions.DivisionWidth = CType(2, Short)
        Me.mtrMinute.Appearance.Divisions.MayorColor = System.Drawing.Color.Transparent
        Me.mtrMinute.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.mtrMinute.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.mtrMinute.Appearance.Divisions.NumberOfDivisions = CType(60, Short)
        Me.mtrMinute.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.mtrMinute.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrMinute.Appearance.Labels = False
        Me.mtrMinute.Appearance.Radius = 60.5!
        Me.mtrMinute.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrMinute.BackColor = System.Drawing.Color.Transparent
        Me.mtrMinute.BackgroundTransparent = True
        Me.mtrMinute.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrMinute.Enabled = False
        Me.mtrMinute.ForeColor = System.Drawing.Color.Transparent
        Me.mtrMinute.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrMinute.KeyInput.Increment = 1.0!
        Me.mtrMinute.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrMinute.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrMinute.KeyInput.KeyInput = True
        Me.mtrMinute.Language = DraleVik.Meter.LocalLanguage.English
        Me.mtrMinute.Location = New System.Drawing.Point(274, 440)
        Me.mtrMinute.Name = "mtrMinute"
        Me.mtrMinute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrMinute.ScaleProperties.Format = "Default"
        Me.mtrMinute.ScaleProperties.Invert = False
        Me.mtrMinute.ScaleProperties.Unit = ""
        Me.mtrMinute.Size = New System.Drawing.Size(104, 104)
        Me.mtrMinute.TabIndex = 35
        Me.mtrMinute.Values.Max = 60
        Me.mtrMinute.Values.Max_Visible = False
        Me.mtrMinute.Values.Min = 0
        Me.mtrMinute.Values.Min_Visible = False
        Me.mtrMinute.Values.Tooltip = True
        Me.mtrMinute.Values.Value = 6
        Me.mtrMinute.Values.ValueInString = "6"
        '
        'mtrMeter10
        '
        Me.mtrMeter10.Appearance.ArcEnd = 200.0!
        Me.mtrMeter10.Appearance.ArcStart = 340.0!
        Me.mtrMeter10.Appearance.BackgroundScale.BackgroundScale = True
        Me.mtrMeter10.Appearance.BackgroundScale.BackgroundScaleWidth = 11
        Me.mtrMeter10.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrMeter10.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrMeter10.Appearance.BackgroundScale.Gradient = True
        Me.mtrMeter10.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrMeter10.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrMeter10.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Red
        Me.mtrMeter10.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Line
        Me.mtrMeter10.Appearance.CursorProperties.CursorWidth = 4
        Me.mtrMeter10.Appearance.CursorProperties.TraceCursor = False
        Me.mtrMeter10.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.mtrMeter10.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrMeter10.Appearance.Divisions.Divisions = True
        Me.mtrMeter10.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrMeter10.Appearance.Divisions.MayorColor = System.Drawing.Color.Red
        Me.mtrMeter10.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.mtrMeter10.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.mtrMeter10.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrMeter10.Appearance.FrontColor = System.Drawing.Color.Lime
        Me.mtrMeter10.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrMeter10.Appearance.Labels = True
        Me.mtrMeter10.Appearance.Radius = 59.5!
        Me.mtrMeter10.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrMeter10.BackColor = System.Drawing.Color.Transparent
        Me.mtrMeter10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrMeter10.Enabled = False
        Me.mtrMeter10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.mtrMeter10.ForeColor = System.Drawing.Color.Red
        Me.mtrMeter10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrMeter10.KeyInput.Increment = 1.0!
        Me.mtrMeter10.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrMeter10.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrMeter10.KeyInput.KeyInput = True
        Me.mtrMeter10.Language = DraleVik.Meter.LocalLanguage.Spanish
        Me.mtrMeter10.Location = New System.Drawing.Point(808, 194)
        Me.mtrMeter10.Name = "mtrMeter10"
        Me.mtrMeter10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrMeter10.ScaleProperties.Format = "Default"
        Me.mtrMeter10.ScaleProperties.Invert = False
        Me.mtrMeter10.ScaleProperties.Unit = ""
        Me.mtrMeter10.Size = New System.Drawing.Size(192, 192)
        Me.mtrMeter10.TabIndex = 33
        Me.mtrMeter10.Values.Max = 10
        Me.mtrMeter10.Values.Max_Visible = True
        Me.mtrMeter10.Values.Min = 0
        Me.mtrMeter10.Values.Min_Visible = True
        Me.mtrMeter10.Values.Tooltip = True
        Me.mtrMeter10.Values.Value = 0
        Me.mtrMeter10.Values.ValueInString = Nothing
        '
        'mtrMeter9
        '
        Me.mtrMeter9.Appearance.ArcEnd = 270.0!
        Me.mtrMeter9.Appearance.ArcStart = 270.0!
        Me.mtrMeter9.Appearance.BackgroundScale.BackgroundScale = True
        Me.mtrMeter9.Appearance.BackgroundScale.BackgroundScaleWidth = 18
        Me.mtrMeter9.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.FromArgb(CType(CType(113, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mtrMeter9.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrMeter9.Appearance.BackgroundScale.Gradient = True
        Me.mtrMeter9.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrMeter9.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrMeter9.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Black
        Me.mtrMeter9.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Needle
        Me.mtrMeter9.Appearance.CursorProperties.CursorWidth = 3
        Me.mtrMeter9.Appearance.CursorProperties.TraceCursor = False
        Me.mtrMeter9.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.mtrMeter9.Appearance.Divisions.DivisionLength = CType(15, Short)
        Me.mtrMeter9.Appearance.Divisions.Divisions = True
        Me.mtrMeter9.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrMeter9.Appearance.Divisions.MayorColor = System.Drawing.Color.Transparent
        Me.mtrMeter9.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.mtrMeter9.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.mtrMeter9.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrMeter9.Appearance.FrontColor = System.Drawing.Color.Lime
        Me.mtrMeter9.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrMeter9.Appearance.Labels = True
        Me.mtrMeter9.Appearance.Radius = 59.5!
        Me.mtrMeter9.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrMeter9.BackColor = System.Drawing.Color.Transparent
        Me.mtrMeter9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrMeter9.Enabled = False
        Me.mtrMeter9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.mtrMeter9.ForeColor = System.Drawing.Color.Purple
        Me.mtrMeter9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrMeter9.KeyInput.Increment = 1.0!
        Me.mtrMeter9.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrMeter9.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrMeter9.KeyInput.KeyInput = True
        Me.mtrMeter9.Language = DraleVik.Meter.LocalLanguage.Spanish
        Me.mtrMeter9.Location = New System.Drawing.Point(604, 192)
        Me.mtrMeter9.Name = "mtrMeter9"
        Me.mtrMeter9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrMeter9.ScaleProperties.Format = "Default"
        Me.mtrMeter9.ScaleProperties.Invert = True
        Me.mtrMeter9.ScaleProperties.Unit = "°"
        Me.mtrMeter9.Size = New System.Drawing.Size(192, 192)
        Me.mtrMeter9.TabIndex = 32
        Me.mtrMeter9.Values.Max = 10
        Me.mtrMeter9.Values.Max_Visible = True
        Me.mtrMeter9.Values.Min = 0
        Me.mtrMeter9.Values.Min_Visible = False
        Me.mtrMeter9.Values.Tooltip = True
        Me.mtrMeter9.Values.Value = 0
        Me.mtrMeter9.Values.ValueInString = "0°"
        '
        'mtrMeter8
        '
        Me.mtrMeter8.Appearance.ArcEnd = 290.0!
        Me.mtrMeter8.Appearance.ArcStart = 250.0!
        Me.mtrMeter8.Appearance.BackgroundScale.BackgroundScale = True
        Me.mtrMeter8.Appearance.BackgroundScale.BackgroundScaleWidth = 31
        Me.mtrMeter8.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrMeter8.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Blue
        Me.mtrMeter8.Appearance.BackgroundScale.Gradient = True
        Me.mtrMeter8.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Blue
        Me.mtrMeter8.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Blue
        Me.mtrMeter8.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Red
        Me.mtrMeter8.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Needle
        Me.mtrMeter8.Appearance.CursorProperties.CursorWidth = 3
        Me.mtrMeter8.Appearance.CursorProperties.TraceCursor = False
        Me.mtrMeter8.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.mtrMeter8.Appearance.Divisions.DivisionLength = CType(31, Short)
        Me.mtrMeter8.Appearance.Divisions.Divisions = True
        Me.mtrMeter8.Appearance.Divisions.DivisionWidth = CType(2, Short)
        Me.mtrMeter8.Appearance.Divisions.MayorColor = System.Drawing.Color.Yellow
        Me.mtrMeter8.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.mtrMeter8.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.mtrMeter8.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrMeter8.Appearance.FrontColor = System.Drawing.Color.Lime
        Me.mtrMeter8.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrMeter8.Appearance.Labels = True
        Me.mtrMeter8.Appearance.Radius = 38.5!
        Me.mtrMeter8.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrMeter8.BackColor = System.Drawing.Color.Transparent
        Me.mtrMeter8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrMeter8.Enabled = False
        Me.mtrMeter8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.mtrMeter8.ForeColor = System.Drawing.Color.Red
        Me.mtrMeter8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrMeter8.KeyInput.Increment = 1.0!
        Me.mtrMeter8.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrMeter8.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrMeter8.KeyInput.KeyInput = True
        Me.mtrMeter8.Language = DraleVik.Meter.LocalLanguage.Spanish
        Me.mtrMeter8.Location = New System.Drawing.Point(412, 194)
        Me.mtrMeter8.Name = "mtrMeter8"
        Me.mtrMeter8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrMeter8.ScaleProperties.Format = "Default"
        Me.mtrMeter8.ScaleProperties.Invert = False
        Me.mtrMeter8.ScaleProperties.Unit = "A"
        Me.mtrMeter8.Size = New System.Drawing.Size(192, 192)
        Me.mtrMeter8.TabIndex = 31
        Me.mtrMeter8.Values.Max = 10
        Me.mtrMeter8.Values.Max_Visible = True
        Me.mtrMeter8.Values.Min = 0
        Me.mtrMeter8.Values.Min_Visible = True
        Me.mtrMeter8.Values.Tooltip = True
        Me.mtrMeter8.Values.Value = 0
        Me.mtrMeter8.Values.ValueInString = "0A"
        '
        'mtrMeter7
        '
        Me.mtrMeter7.Appearance.ArcEnd = 270.0!
        Me.mtrMeter7.Appearance.ArcStart = 269.0!
        Me.mtrMeter7.Appearance.BackgroundScale.BackgroundScale = False
        Me.mtrMeter7.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.mtrMeter7.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrMeter7.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrMeter7.Appearance.BackgroundScale.Gradient = True
        Me.mtrMeter7.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrMeter7.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrMeter7.Appearance.CursorProperties.CursorColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.mtrMeter7.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Rectangle
        Me.mtrMeter7.Appearance.CursorProperties.CursorWidth = 10
        Me.mtrMeter7.Appearance.CursorProperties.TraceCursor = False
        Me.mtrMeter7.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.mtrMeter7.Appearance.Divisions.DivisionLength = CType(5, Short)
        Me.mtrMeter7.Appearance.Divisions.Divisions = True
        Me.mtrMeter7.Appearance.Divisions.DivisionWidth = CType(26, Short)
        Me.mtrMeter7.Appearance.Divisions.MayorColor = System.Drawing.Color.Red
        Me.mtrMeter7.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.mtrMeter7.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.mtrMeter7.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrMeter7.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.mtrMeter7.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrMeter7.Appearance.Labels = True
        Me.mtrMeter7.Appearance.Radius = 59.5!
        Me.mtrMeter7.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrMeter7.BackColor = System.Drawing.Color.Transparent
        Me.mtrMeter7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrMeter7.Enabled = False
        Me.mtrMeter7.ForeColor = System.Drawing.Color.Black
        Me.mtrMeter7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrMeter7.KeyInput.Increment = 1.0!
        Me.mtrMeter7.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrMeter7.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrMeter7.KeyInput.KeyInput = True
        Me.mtrMeter7.Language = DraleVik.Meter.LocalLanguage.Spanish
        Me.mtrMeter7.Location = New System.Drawing.Point(28, 194)
        Me.mtrMeter7.Name = "mtrMeter7"
        Me.mtrMeter7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrMeter7.ScaleProperties.Format = "Default"
        Me.mtrMeter7.ScaleProperties.Invert = False
        Me.mtrMeter7.ScaleProperties.Unit = ""
        Me.mtrMeter7.Size = New System.Drawing.Size(192, 192)
        Me.mtrMeter7.TabIndex = 30
        Me.mtrMeter7.Values.Max = 10
        Me.mtrMeter7.Values.Max_Visible = True
        Me.mtrMeter7.Values.Min = 0
        Me.mtrMeter7.Values.Min_Visible = False
        Me.mtrMeter7.Values.Tooltip = True
        Me.mtrMeter7.Values.Value = 0
        Me.mtrMeter7.Values.ValueInString = Nothing
        '
        'mtrMeter6
        '
        Me.mtrMeter6.Appearance.ArcEnd = 270.0!
        Me.mtrMeter6.Appearance.ArcStart = 270.0!
        Me.mtrMeter6.Appearance.BackgroundScale.BackgroundScale = True
        Me.mtrMeter6.Appearance.BackgroundScale.BackgroundScaleWidth = 13
        Me.mtrMeter6.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrMeter6.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrMeter6.Appearance.BackgroundScale.Gradient = False
        Me.mtrMeter6.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrMeter6.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrMeter6.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Lime
        Me.mtrMeter6.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Line
        Me.mtrMeter6.Appearance.CursorProperties.CursorWidth = 1
        Me.mtrMeter6.Appearance.CursorProperties.TraceCursor = True
        Me.mtrMeter6.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.mtrMeter6.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrMeter6.Appearance.Divisions.Divisions = True
        Me.mtrMeter6.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrMeter6.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.mtrMeter6.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.mtrMeter6.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.mtrMeter6.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrMeter6.Appearance.FrontColor = System.Drawing.Color.Red
        Me.mtrMeter6.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrMeter6.Appearance.Labels = True
        Me.mtrMeter6.Appearance.Radius = 59.5!
        Me.mtrMeter6.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrMeter6.BackColor = System.Drawing.Color.Transparent
        Me.mtrMeter6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrMeter6.Enabled = False
        Me.mtrMeter6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mtrMeter6.ForeColor = System.Drawing.Color.Red
        Me.mtrMeter6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrMeter6.KeyInput.Increment = 1.0!
        Me.mtrMeter6.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrMeter6.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrMeter6.KeyInput.KeyInput = True
        Me.mtrMeter6.Language = DraleVik.Meter.LocalLanguage.Spanish
        Me.mtrMeter6.Location = New System.Drawing.Point(220, 194)
        Me.mtrMeter6.Name = "mtrMeter6"
        Me.mtrMeter6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrMeter6.ScaleProperties.Format = "Default"
        Me.mtrMeter6.ScaleProperties.Invert = True
        Me.mtrMeter6.ScaleProperties.Unit = ""
        Me.mtrMeter6.Size = New System.Drawing.Size(192, 192)
        Me.mtrMeter6.TabIndex = 29
        Me.mtrMeter6.Values.Max = 10
        Me.mtrMeter6.Values.Max_Visible = True
        Me.mtrMeter6.Values.Min = 0
        Me.mtrMeter6.Values.Min_Visible = False
        Me.mtrMeter6.Values.Tooltip = True
        Me.mtrMeter6.Values.Value = 0
        Me.mtrMeter6.Values.ValueInString = Nothing
        '
        'mtrMeter5
        '
        Me.mtrMeter5.Appearance.ArcEnd = 90.0!
        Me.mtrMeter5.Appearance.ArcStart = 270.0!
        Me.mtrMeter5.Appearance.BackgroundScale.BackgroundScale = False
        Me.mtrMeter5.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.mtrMeter5.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrMeter5.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrMeter5.Appearance.BackgroundScale.Gradient = True
        Me.mtrMeter5.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrMeter5.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrMeter5.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Blue
        Me.mtrMeter5.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Needle
        Me.mtrMeter5.Appearance.CursorProperties.CursorWidth = 3
        Me.mtrMeter5.Appearance.CursorProperties.TraceCursor = False
        Me.mtrMeter5.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Red
        Me.mtrMeter5.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrMeter5.Appearance.Divisions.Divisions = True
        Me.mtrMeter5.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrMeter5.Appearance.Divisions.MayorColor = System.Drawing.Color.Blue
        Me.mtrMeter5.Appearance.Divisions.MediumColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(174, Byte), Integer))
        Me.mtrMeter5.Appearance.Divisions.MinorColor = System.Drawing.Color.White
        Me.mtrMeter5.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrMeter5.Appearance.FrontColor = System.Drawing.Color.Lime
        Me.mtrMeter5.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrMeter5.Appearance.Labels = True
        Me.mtrMeter5.Appearance.Radius = 59.5!
        Me.mtrMeter5.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrMeter5.BackColor = System.Drawing.Color.Transparent
        Me.mtrMeter5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrMeter5.Enabled = False
        Me.mtrMeter5.ForeColor = System.Drawing.Color.Black
        Me.mtrMeter5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrMeter5.KeyInput.Increment = 1.0!
        Me.mtrMeter5.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrMeter5.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrMeter5.KeyInput.KeyInput = True
        Me.mtrMeter5.Language = DraleVik.Meter.LocalLanguage.Spanish
        Me.mtrMeter5.Location = New System.Drawing.Point(812, 2)
        Me.mtrMeter5.Name = "mtrMeter5"
        Me.mtrMeter5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrMeter5.ScaleProperties.Format = "Default"
        Me.mtrMeter5.ScaleProperties.Invert = False
        Me.mtrMeter5.ScaleProperties.Unit = ""
        Me.mtrMeter5.Size = New System.Drawing.Size(192, 192)
        Me.mtrMeter5.TabIndex = 28
        Me.mtrMeter5.Values.Max = 10
        Me.mtrMeter5.Values.Max_Visible = True
        Me.mtrMeter5.Values.Min = 0
        Me.mtrMeter5.Values.Min_Visible = True
        Me.mtrMeter5.Values.Tooltip = True
        Me.mtrMeter5.Values.Value = 0
        Me.mtrMeter5.Values.ValueInString = Nothing
        '
        'mtrMeter4
        '
        Me.mtrMeter4.Appearance.ArcEnd = 0.0!
        Me.mtrMeter4.Appearance.ArcStart = 180.0!
        Me.mtrMeter4.Appearance.BackgroundScale.BackgroundScale = False
        Me.mtrMeter4.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.mtrMeter4.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrMeter4.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrMeter4.Appearance.BackgroundScale.Gradient = True
        Me.mtrMeter4.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrMeter4.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrMeter4.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Red
        Me.mtrMeter4.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Rectangle
        Me.mtrMeter4.Appearance.CursorProperties.CursorWidth = 3
        Me.mtrMeter4.Appearance.CursorProperties.TraceCursor = False
        Me.mtrMeter4.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.mtrMeter4.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrMeter4.Appearance.Divisions.Divisions = True
        Me.mtrMeter4.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrMeter4.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.mtrMeter4.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.mtrMeter4.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.mtrMeter4.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrMeter4.Appearance.FrontColor = System.Drawing.Color.Lime
        Me.mtrMeter4.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrMeter4.Appearance.Labels = True
        Me.mtrMeter4.Appearance.Radius = 59.5!
        Me.mtrMeter4.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrMeter4.BackColor = System.Drawing.Color.Transparent
        Me.mtrMeter4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrMeter4.Enabled = False
        Me.mtrMeter4.ForeColor = System.Drawing.Color.Black
        Me.mtrMeter4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrMeter4.KeyInput.Increment = 1.0!
        Me.mtrMeter4.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrMeter4.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrMeter4.KeyInput.KeyInput = True
        Me.mtrMeter4.Language = DraleVik.Meter.LocalLanguage.Spanish
        Me.mtrMeter4.Location = New System.Drawing.Point(612, 10)
        Me.mtrMeter4.Name = "mtrMeter4"
        Me.mtrMeter4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrMeter4.ScaleProperties.Format = "Default"
        Me.mtrMeter4.ScaleProperties.Invert = False
        Me.mtrMeter4.ScaleProperties.Unit = "Hz"
        Me.mtrMeter4.Size = New System.Drawing.Size(192, 192)
        Me.mtrMeter4.TabIndex = 27
        Me.mtrMeter4.Values.Max = 10
        Me.mtrMeter4.Values.Max_Visible = True
        Me.mtrMeter4.Values.Min = 0
        Me.mtrMeter4.Values.Min_Visible = True
        Me.mtrMeter4.Values.Tooltip = True
        Me.mtrMeter4.Values.Value = 0
        Me.mtrMeter4.Values.ValueInString = "0Hz"
        '
        'mtrMeter3
        '
        Me.mtrMeter3.Appearance.ArcEnd = 270.0!
        Me.mtrMeter3.Appearance.ArcStart = 90.0!
        Me.mtrMeter3.Appearance.BackgroundScale.BackgroundScale = False
        Me.mtrMeter3.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.mtrMeter3.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrMeter3.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrMeter3.Appearance.BackgroundScale.Gradient = True
        Me.mtrMeter3.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrMeter3.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrMeter3.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Black
        Me.mtrMeter3.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Line
        Me.mtrMeter3.Appearance.CursorProperties.CursorWidth = 1
        Me.mtrMeter3.Appearance.CursorProperties.TraceCursor = False
        Me.mtrMeter3.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Red
        Me.mtrMeter3.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrMeter3.Appearance.Divisions.Divisions = True
        Me.mtrMeter3.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrMeter3.Appearance.Divisions.MayorColor = System.Drawing.Color.Red
        Me.mtrMeter3.Appearance.Divisions.MediumColor = System.Drawing.Color.Red
        Me.mtrMeter3.Appearance.Divisions.MinorColor = System.Drawing.Color.Red
        Me.mtrMeter3.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrMeter3.Appearance.FrontColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.mtrMeter3.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrMeter3.Appearance.Labels = True
        Me.mtrMeter3.Appearance.Radius = 59.5!
        Me.mtrMeter3.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrMeter3.BackColor = System.Drawing.Color.Transparent
        Me.mtrMeter3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrMeter3.Enabled = False
        Me.mtrMeter3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mtrMeter3.ForeColor = System.Drawing.Color.Fuchsia
        Me.mtrMeter3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrMeter3.KeyInput.Increment = 1.0!
        Me.mtrMeter3.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrMeter3.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrMeter3.KeyInput.KeyInput = True
        Me.mtrMeter3.Language = DraleVik.Meter.LocalLanguage.Spanish
        Me.mtrMeter3.Location = New System.Drawing.Point(412, 2)
        Me.mtrMeter3.Name = "mtrMeter3"
        Me.mtrMeter3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrMeter3.ScaleProperties.Format = "Default"
        Me.mtrMeter3.ScaleProperties.Invert = True
        Me.mtrMeter3.ScaleProperties.Unit = "dB"
        Me.mtrMeter3.Size = New System.Drawing.Size(192, 192)
        Me.mtrMeter3.TabIndex = 26
        Me.mtrMeter3.Values.Max = 10
        Me.mtrMeter3.Values.Max_Visible = True
        Me.mtrMeter3.Values.Min = 0
        Me.mtrMeter3.Values.Min_Visible = True
        Me.mtrMeter3.Values.Tooltip = True
        Me.mtrMeter3.Values.Value = 0
        Me.mtrMeter3.Values.ValueInString = "0dB"
        '
        'mtrMeter2
        '
        Me.mtrMeter2.Appearance.ArcEnd = 290.0!
        Me.mtrMeter2.Appearance.ArcStart = 250.0!
        Me.mtrMeter2.Appearance.BackgroundScale.BackgroundScale = True
        Me.mtrMeter2.Appearance.BackgroundScale.BackgroundScaleWidth = 30
        Me.mtrMeter2.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrMeter2.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrMeter2.Appearance.BackgroundScale.Gradient = True
        Me.mtrMeter2.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrMeter2.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrMeter2.Appearance.CursorProperties.CursorColor = System.Drawing.Color.White
        Me.mtrMeter2.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Line
        Me.mtrMeter2.Appearance.CursorProperties.CursorWidth = 1
        Me.mtrMeter2.Appearance.CursorProperties.TraceCursor = True
        Me.mtrMeter2.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.mtrMeter2.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrMeter2.Appearance.Divisions.Divisions = True
        Me.mtrMeter2.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrMeter2.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.mtrMeter2.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.mtrMeter2.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.mtrMeter2.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrMeter2.Appearance.FrontColor = System.Drawing.Color.Lime
        Me.mtrMeter2.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrMeter2.Appearance.Labels = True
        Me.mtrMeter2.Appearance.Radius = 59.5!
        Me.mtrMeter2.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrMeter2.BackColor = System.Drawing.Color.Transparent
        Me.mtrMeter2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrMeter2.Enabled = False
        Me.mtrMeter2.ForeColor = System.Drawing.Color.Black
        Me.mtrMeter2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrMeter2.KeyInput.Increment = 1.0!
        Me.mtrMeter2.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrMeter2.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrMeter2.KeyInput.KeyInput = True
        Me.mtrMeter2.Language = DraleVik.Meter.LocalLanguage.Spanish
        Me.mtrMeter2.Location = New System.Drawing.Point(220, 2)
        Me.mtrMeter2.Name = "mtrMeter2"
        Me.mtrMeter2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrMeter2.ScaleProperties.Format = "Default"
        Me.mtrMeter2.ScaleProperties.Invert = False
        Me.mtrMeter2.ScaleProperties.Unit = ""
        Me.mtrMeter2.Size = New System.Drawing.Size(192, 192)
        Me.mtrMeter2.TabIndex = 25
        Me.mtrMeter2.Values.Max = 10
        Me.mtrMeter2.Values.Max_Visible = True
        Me.mtrMeter2.Values.Min = 0
        Me.mtrMeter2.Values.Min_Visible = True
        Me.mtrMeter2.Values.Tooltip = True
        Me.mtrMeter2.Values.Value = 0
        Me.mtrMeter2.Values.ValueInString = Nothing
        '
        'mtrMeter1
        '
        Me.mtrMeter1.Appearance.ArcEnd = 290.0!
        Me.mtrMeter1.Appearance.ArcStart = 250.0!
        Me.mtrMeter1.Appearance.BackgroundScale.BackgroundScale = False
        Me.mtrMeter1.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.mtrMeter1.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrMeter1.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrMeter1.Appearance.BackgroundScale.Gradient = True
        Me.mtrMeter1.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrMeter1.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrMeter1.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Red
        Me.mtrMeter1.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Line
        Me.mtrMeter1.Appearance.CursorProperties.CursorWidth = 1
        Me.mtrMeter1.Appearance.CursorProperties.TraceCursor = False
        Me.mtrMeter1.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.mtrMeter1.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrMeter1.Appearance.Divisions.Divisions = True
        Me.mtrMeter1.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrMeter1.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.mtrMeter1.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.mtrMeter1.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.mtrMeter1.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrMeter1.Appearance.FrontColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.mtrMeter1.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrMeter1.Appearance.Labels = True
        Me.mtrMeter1.Appearance.Radius = 59.5!
        Me.mtrMeter1.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Style2
        Me.mtrMeter1.BackColor = System.Drawing.Color.Transparent
        Me.mtrMeter1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrMeter1.Enabled = False
        Me.mtrMeter1.ForeColor = System.Drawing.Color.Black
        Me.mtrMeter1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrMeter1.KeyInput.Increment = 1.0!
        Me.mtrMeter1.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrMeter1.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrMeter1.KeyInput.KeyInput = True
        Me.mtrMeter1.Language = DraleVik.Meter.LocalLanguage.Spanish
        Me.mtrMeter1.Location = New System.Drawing.Point(28, 2)
        Me.mtrMeter1.Name = "mtrMeter1"
        Me.mtrMeter1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrMeter1.ScaleProperties.Format = "Default"
        Me.mtrMeter1.ScaleProperties.Invert = False
        Me.mtrMeter1.ScaleProperties.Unit = ""
        Me.mtrMeter1.Size = New System.Drawing.Size(192, 192)
        Me.mtrMeter1.TabIndex = 24
        Me.mtrMeter1.Values.Max = 10
        Me.mtrMeter1.Values.Max_Visible = True
        Me.mtrMeter1.Values.Min = 0
        Me.mtrMeter1.Values.Min_Visible = True
        Me.mtrMeter1.Values.Tooltip = True
        Me.mtrMeter1.Values.Value = 0
        Me.mtrMeter1.Values.ValueInString = "0"
        '
        'mtrSecond
        '
        Me.mtrSecond.Appearance.ArcEnd = 290.0!
        Me.mtrSecond.Appearance.ArcStart = 250.0!
        Me.mtrSecond.Appearance.BackgroundScale.BackgroundScale = False
        Me.mtrSecond.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.mtrSecond.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrSecond.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrSecond.Appearance.BackgroundScale.Gradient = True
        Me.mtrSecond.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrSecond.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrSecond.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Red
        Me.mtrSecond.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Needle
        Me.mtrSecond.Appearance.CursorProperties.CursorWidth = 2
        Me.mtrSecond.Appearance.CursorProperties.TraceCursor = False
        Me.mtrSecond.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.mtrSecond.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrSecond.Appearance.Divisions.Divisions = True
        Me.mtrSecond.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrSecond.Appearance.Divisions.MayorColor = System.Drawing.Color.Transparent
        Me.mtrSecond.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.mtrSecond.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.mtrSecond.Appearance.Divisions.NumberOfDivisions = CType(60, Short)
        Me.mtrSecond.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.mtrSecond.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrSecond.Appearance.Labels = True
        Me.mtrSecond.Appearance.Radius = 51.0!
        Me.mtrSecond.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrSecond.BackColor = System.Drawing.Color.DarkGray
        Me.mtrSecond.BackgroundImage = CType(resources.GetObject("mtrSecond.BackgroundImage"), System.Drawing.Image)
        Me.mtrSecond.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrSecond.Enabled = False
        Me.mtrSecond.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.mtrSecond.ForeColor = System.Drawing.Color.Transparent
        Me.mtrSecond.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrSecond.KeyInput.Increment = 1.0!
        Me.mtrSecond.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrSecond.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrSecond.KeyInput.KeyInput = True
        Me.mtrSecond.Language = DraleVik.Meter.LocalLanguage.English
        Me.mtrSecond.Location = New System.Drawing.Point(226, 393)
        Me.mtrSecond.Name = "mtrSecond"
        Me.mtrSecond.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrSecond.ScaleProperties.Format = "Default"
        Me.mtrSecond.ScaleProperties.Invert = False
        Me.mtrSecond.ScaleProperties.Unit = ""
        Me.mtrSecond.Size = New System.Drawing.Size(200, 200)
        Me.mtrSecond.TabIndex = 34
        Me.mtrSecond.Values.Max = 60
        Me.mtrSecond.Values.Max_Visible = True
        Me.mtrSecond.Values.Min = 0
        Me.mtrSecond.Values.Min_Visible = True
        Me.mtrSecond.Values.Tooltip = True
        Me.mtrSecond.Values.Value = 0
        Me.mtrSecond.Values.ValueInString = Nothing
        '
        'Helio
        '
        Me.Helio.Enabled = True
        Me.Helio.Interval = 50
        '
        'Watch
        '
        Me.Watch.Enabled = True
        Me.Watch.Interval = 1000
        '
        'Compass
        '
        Me.Compass.Enabled = True
        Me.Compass.Interval = 1000
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 200
        '
        'mtrMeter21
        '
        Me.mtrMeter21.Appearance.ArcEnd = 200.0!
        Me.mtrMeter21.Appearance.ArcStart = 50.0!
        Me.mtrMeter21.Appearance.BackgroundScale.BackgroundScale = True
        Me.mtrMeter21.Appearance.BackgroundScale.BackgroundScaleWidth = 15
        Me.mtrMeter21.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Red
        Me.mtrMeter21.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.mtrMeter21.Appearance.BackgroundScale.Gradient = True
        Me.mtrMeter21.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.mtrMeter21.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Green
        Me.mtrMeter21.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Red
        Me.mtrMeter21.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Line
        Me.mtrMeter21.Appearance.CursorProperties.CursorWidth = 1
        Me.mtrMeter21.Appearance.CursorProperties.TraceCursor = False
        Me.mtrMeter21.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.mtrMeter21.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrMeter21.Appearance.Divisions.Divisions = True
        Me.mtrMeter21.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrMeter21.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.mtrMeter21.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.mtrMeter21.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.mtrMeter21.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrMeter21.Appearance.FrontColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mtrMeter21.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrMeter21.Appearance.Labels = True
        Me.mtrMeter21.Appearance.Radius = 38.0!
        Me.mtrMeter21.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrMeter21.BackColor = System.Drawing.Color.Transparent
        Me.mtrMeter21.BackgroundTransparent = True
        Me.mtrMeter21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrMeter21.Enabled = False
        Me.mtrMeter21.ForeColor = System.Drawing.Color.Black
        Me.mtrMeter21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrMeter21.KeyInput.Increment = 1.0!
        Me.mtrMeter21.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrMeter21.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrMeter21.KeyInput.KeyInput = True
        Me.mtrMeter21.Language = DraleVik.Meter.LocalLanguage.English
        Me.mtrMeter21.Location = New System.Drawing.Point(862, 440)
        Me.mtrMeter21.Name = "mtrMeter21"
        Me.mtrMeter21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrMeter21.ScaleProperties.Format = "Default"
        Me.mtrMeter21.ScaleProperties.Invert = False
        Me.mtrMeter21.ScaleProperties.Unit = ""
        Me.mtrMeter21.Size = New System.Drawing.Size(177, 177)
        Me.mtrMeter21.TabIndex = 44
        Me.mtrMeter21.Values.Max = 10
        Me.mtrMeter21.Values.Max_Visible = True
        Me.mtrMeter21.Values.Min = 0
        Me.mtrMeter21.Values.Min_Visible = True
        Me.mtrMeter21.Values.Tooltip = True
        Me.mtrMeter21.Values.Value = 0
        Me.mtrMeter21.Values.ValueInString = Nothing
        '
        'mtrMeter20
        '
        Me.mtrMeter20.Appearance.ArcEnd = 0.0!
        Me.mtrMeter20.Appearance.ArcStart = 250.0!
        Me.mtrMeter20.Appearance.BackgroundScale.BackgroundScale = True
        Me.mtrMeter20.Appearance.BackgroundScale.BackgroundScaleWidth = 10
        Me.mtrMeter20.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.mtrMeter20.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.mtrMeter20.Appearance.BackgroundScale.Gradient = True
        Me.mtrMeter20.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.mtrMeter20.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.mtrMeter20.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Black
        Me.mtrMeter20.Appearance.CursorProperties.CursorType = DraleVik.MeterCursorProperties.CursorForm.Line
        Me.mtrMeter20.Appearance.CursorProperties.CursorWidth = 1
        Me.mtrMeter20.Appearance.CursorProperties.TraceCursor = False
        Me.mtrMeter20.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.mtrMeter20.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.mtrMeter20.Appearance.Divisions.Divisions = True
        Me.mtrMeter20.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.mtrMeter20.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.mtrMeter20.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.mtrMeter20.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.mtrMeter20.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.mtrMeter20.Appearance.FrontColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mtrMeter20.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.mtrMeter20.Appearance.Labels = True
        Me.mtrMeter20.Appearance.Radius = 50.0!
        Me.mtrMeter20.Appearance.Style = DraleVik.MeterAppearance.StyleMeter.Normal
        Me.mtrMeter20.BackColor = System.Drawing.Color.Transparent
        Me.mtrMeter20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.mtrMeter20.Enabled = False
        Me.mtrMeter20.ForeColor = System.Drawing.Color.Black
        Me.mtrMeter20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mtrMeter20.KeyInput.Increment = 1.0!
        Me.mtrMeter20.KeyInput.KeyDecrement = DraleVik.MeterKeyInput.Keys.PageDown
        Me.mtrMeter20.KeyInput.KeyIncrement = DraleVik.MeterKeyInput.Keys.PageUp
        Me.mtrMeter20.KeyInput.KeyInput = True
        Me.mtrMeter20.Language = DraleVik.Meter.LocalLanguage.English
        Me.mtrMeter20.Location = New System.Drawing.Point(836, 404)
        Me.mtrMeter20.Name = "mtrMeter20"
        Me.mtrMeter20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mtrMeter20.ScaleProperties.Format = "Default"
        Me.mtrMeter20.ScaleProperties.Invert = False
        Me.mtrMeter20.ScaleProperties.Unit = ""
        Me.mtrMeter20.Size = New System.Drawing.Size(177, 177)
        Me.mtrMeter20.TabIndex = 43
        Me.mtrMeter20.Values.Max = 10
        Me.mtrMeter20.Values.Max_Visible = True
        Me.mtrMeter20.Values.Min = 0
        Me.mtrMeter20.Values.Min_Visible = True
        Me.mtrMeter20.Values.Tooltip = True
        Me.mtrMeter20.Values.Value = 0
        Me.mtrMeter20.Values.ValueInString = Nothing
        '
        'frmDemoMeter
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Lime
        Me.ClientSize = New System.Drawing.Size(1016, 597)
        Me.Controls.Add(Me.mtrMeter21)
        Me.Controls.Add(Me.lblContatore)
        Me.Controls.Add(Me.mtrContatore)
        Me.Controls.Add(Me.mtrHelioElectron)
        Me.Controls.Add(Me.mtrHelioBase)
        Me.Controls.Add(Me.mtrCompassRed)
        Me.Controls.Add(Me.mtrCompassBlue)
        Me.Controls.Add(Me.mtrHour)
        Me.Controls.Add(Me.mtrMinute)
        Me.Controls.Add(Me.mtrMeter10)
        Me.Controls.Add(Me.mtrMeter9)
        Me.Controls.Add(Me.mtrMeter8)
        Me.Controls.Add(Me.mtrMeter7)
        Me.Controls.Add(Me.mtrMeter6)
        Me.Controls.Add(Me.mtrMeter5)
        Me.Controls.Add(Me.mtrMeter4)
        Me.Controls.Add(Me.mtrMeter3)
        Me.Controls.Add(Me.mtrMeter2)
        Me.Controls.Add(Me.mtrMeter1)
        Me.Controls.Add(Me.mtrSecond)
        Me.Controls.Add(Me.mtrMeter20)
        Me.Name = "frmDemoMeter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Meter Demo in Visual Basic .NET"
        Me.ResumeLayout(False)

    End Sub

End Class
