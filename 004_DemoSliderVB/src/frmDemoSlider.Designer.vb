Partial Class frmDemoSlider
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents VSlider1 As DraleVik.VSlider
    Friend WithEvents VSlider2 As DraleVik.VSlider
    Friend WithEvents VSlider3 As DraleVik.VSlider
    Friend WithEvents VSlider4 As DraleVik.VSlider
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents VSlider5 As DraleVik.VSlider
    Friend WithEvents VSlider6 As DraleVik.VSlider
    Friend WithEvents HSlider1 As DraleVik.HSlider
    Friend WithEvents HSlider2 As DraleVik.HSlider
    Friend WithEvents HSlider3 As DraleVik.HSlider
    Friend WithEvents HSlider4 As DraleVik.HSlider
    Friend WithEvents HSlider5 As DraleVik.HSlider
    Friend WithEvents vsThermometer As DraleVik.VSlider
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents hsDraleVik As DraleVik.HSlider
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDemoSlider))
        Me.VSlider1 = New DraleVik.VSlider
        Me.VSlider2 = New DraleVik.VSlider
        Me.VSlider3 = New DraleVik.VSlider
        Me.VSlider4 = New DraleVik.VSlider
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.vsThermometer = New DraleVik.VSlider
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.VSlider5 = New DraleVik.VSlider
        Me.VSlider6 = New DraleVik.VSlider
        Me.HSlider1 = New DraleVik.HSlider
        Me.HSlider2 = New DraleVik.HSlider
        Me.HSlider3 = New DraleVik.HSlider
        Me.HSlider4 = New DraleVik.HSlider
        Me.HSlider5 = New DraleVik.HSlider
        Me.hsDraleVik = New DraleVik.HSlider
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'VSlider1
        '
        Me.VSlider1.Appearance.ActiveBarColor = System.Drawing.Color.Red
        Me.VSlider1.Appearance.BackgroundProperties.BackgroundScale = False
        Me.VSlider1.Appearance.BackgroundProperties.BackgroundScaleWidth = CType(20, Short)
        Me.VSlider1.Appearance.BackgroundProperties.EndColor = System.Drawing.Color.Red
        Me.VSlider1.Appearance.BackgroundProperties.EndColorPercent = 33.0!
        Me.VSlider1.Appearance.BackgroundProperties.MiddleColor = System.Drawing.Color.Yellow
        Me.VSlider1.Appearance.BackgroundProperties.MiddleColorPercent = 33.0!
        Me.VSlider1.Appearance.BackgroundProperties.StartColor = System.Drawing.Color.Blue
        Me.VSlider1.Appearance.BarWidth = CType(10, Short)
        Me.VSlider1.Appearance.CursorProperties.ActiveLedColor = System.Drawing.Color.Lime
        Me.VSlider1.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Gray
        Me.VSlider1.Appearance.CursorProperties.CursorHeight = 20.0!
        Me.VSlider1.Appearance.CursorProperties.CursorImage = Nothing
        Me.VSlider1.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.PointerTriangle
        Me.VSlider1.Appearance.CursorProperties.CursorWidth = 20.0!
        Me.VSlider1.Appearance.CursorProperties.InactiveLedColor = System.Drawing.Color.Green
        Me.VSlider1.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.VSlider1.Appearance.Divisions.DivisionLength = CType(15, Short)
        Me.VSlider1.Appearance.Divisions.Divisions = True
        Me.VSlider1.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.VSlider1.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.VSlider1.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.VSlider1.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.VSlider1.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.VSlider1.Appearance.EndsRound = DraleVik.VSliderAppearance.EndRound.NoRound
        Me.VSlider1.Appearance.InactiveBarColor = System.Drawing.Color.Gray
        Me.VSlider1.Appearance.OffsetFromExtremes = CType(10, Short)
        Me.VSlider1.Appearance.Style3D = True
        Me.VSlider1.BackgroundTransparent = False
        Me.VSlider1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.VSlider1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.VSlider1.KeyInput.Increment = 1.0!
        Me.VSlider1.KeyInput.KeyDecrement = DraleVik.VSliderKeyInput.Keys.PageDown
        Me.VSlider1.KeyInput.KeyIncrement = DraleVik.VSliderKeyInput.Keys.PageUp
        Me.VSlider1.KeyInput.KeyInput = False
        Me.VSlider1.Language = DraleVik.VSlider.LocalLanguage.English_US
        Me.VSlider1.Location = New System.Drawing.Point(2, 16)
        Me.VSlider1.Name = "VSlider1"
        Me.VSlider1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VSlider1.ScaleProperties.Format = "Default"
        Me.VSlider1.ScaleProperties.OffsetFromBar = CType(7, Short)
        Me.VSlider1.ScaleProperties.ScalePosition = DraleVik.VSliderScaleMeasurement.ScalePositions.Bottom
        Me.VSlider1.ScaleProperties.Unit = ""
        Me.VSlider1.Size = New System.Drawing.Size(131, 222)
        Me.VSlider1.TabIndex = 0
        Me.VSlider1.Values.Max = 100.0!
        Me.VSlider1.Values.Min = 0.0!
        Me.VSlider1.Values.Tooltip = True
        Me.VSlider1.Values.Value = 50.0!
        Me.VSlider1.Values.ValueInString = "50"
        '
        'VSlider2
        '
        Me.VSlider2.Appearance.ActiveBarColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.VSlider2.Appearance.BackgroundProperties.BackgroundScale = False
        Me.VSlider2.Appearance.BackgroundProperties.BackgroundScaleWidth = CType(20, Short)
        Me.VSlider2.Appearance.BackgroundProperties.EndColor = System.Drawing.Color.Red
        Me.VSlider2.Appearance.BackgroundProperties.EndColorPercent = 33.0!
        Me.VSlider2.Appearance.BackgroundProperties.MiddleColor = System.Drawing.Color.Yellow
        Me.VSlider2.Appearance.BackgroundProperties.MiddleColorPercent = 33.0!
        Me.VSlider2.Appearance.BackgroundProperties.StartColor = System.Drawing.Color.Blue
        Me.VSlider2.Appearance.BarWidth = CType(10, Short)
        Me.VSlider2.Appearance.CursorProperties.ActiveLedColor = System.Drawing.Color.Lime
        Me.VSlider2.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Gray
        Me.VSlider2.Appearance.CursorProperties.CursorHeight = 20.0!
        Me.VSlider2.Appearance.CursorProperties.CursorImage = Nothing
        Me.VSlider2.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.Arrow_Rectangle_Interno
        Me.VSlider2.Appearance.CursorProperties.CursorWidth = 24.0!
        Me.VSlider2.Appearance.CursorProperties.InactiveLedColor = System.Drawing.Color.Green
        Me.VSlider2.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(134, Byte), Integer))
        Me.VSlider2.Appearance.Divisions.DivisionLength = CType(15, Short)
        Me.VSlider2.Appearance.Divisions.Divisions = True
        Me.VSlider2.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.VSlider2.Appearance.Divisions.MayorColor = System.Drawing.Color.White
        Me.VSlider2.Appearance.Divisions.MediumColor = System.Drawing.Color.Lime
        Me.VSlider2.Appearance.Divisions.MinorColor = System.Drawing.Color.Yellow
        Me.VSlider2.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.VSlider2.Appearance.EndsRound = DraleVik.VSliderAppearance.EndRound.NoRound
        Me.VSlider2.Appearance.InactiveBarColor = System.Drawing.Color.Blue
        Me.VSlider2.Appearance.OffsetFromExtremes = CType(10, Short)
        Me.VSlider2.Appearance.Style3D = True
        Me.VSlider2.BackgroundTransparent = False
        Me.VSlider2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.VSlider2.ForeColor = System.Drawing.Color.Red
        Me.VSlider2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.VSlider2.KeyInput.Increment = 1.0!
        Me.VSlider2.KeyInput.KeyDecrement = DraleVik.VSliderKeyInput.Keys.PageDown
        Me.VSlider2.KeyInput.KeyIncrement = DraleVik.VSliderKeyInput.Keys.PageUp
        Me.VSlider2.KeyInput.KeyInput = False
        Me.VSlider2.Language = DraleVik.VSlider.LocalLanguage.English_US
        Me.VSlider2.Location = New System.Drawing.Point(161, 16)
        Me.VSlider2.Name = "VSlider2"
        Me.VSlider2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VSlider2.ScaleProperties.Format = "Default"
        Me.VSlider2.ScaleProperties.OffsetFromBar = CType(7, Short)
        Me.VSlider2.ScaleProperties.ScalePosition = DraleVik.VSliderScaleMeasurement.ScalePositions.Bottom
        Me.VSlider2.ScaleProperties.Unit = "T"
        Me.VSlider2.Size = New System.Drawing.Size(131, 222)
        Me.VSlider2.TabIndex = 1
        Me.VSlider2.Values.Max = 100.0!
        Me.VSlider2.Values.Min = 0.0!
        Me.VSlider2.Values.Tooltip = True
        Me.VSlider2.Values.Value = 50.00001!
        Me.VSlider2.Values.ValueInString = "50,0000114440918T"
        '
        'VSlider3
        '
        Me.VSlider3.Appearance.ActiveBarColor = System.Drawing.Color.Red
        Me.VSlider3.Appearance.BackgroundProperties.BackgroundScale = True
        Me.VSlider3.Appearance.BackgroundProperties.BackgroundScaleWidth = CType(37, Short)
        Me.VSlider3.Appearance.BackgroundProperties.EndColor = System.Drawing.Color.Red
        Me.VSlider3.Appearance.BackgroundProperties.EndColorPercent = 33.0!
        Me.VSlider3.Appearance.BackgroundProperties.MiddleColor = System.Drawing.Color.Yellow
        Me.VSlider3.Appearance.BackgroundProperties.MiddleColorPercent = 33.0!
        Me.VSlider3.Appearance.BackgroundProperties.StartColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(144, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.VSlider3.Appearance.BarWidth = CType(50, Short)
        Me.VSlider3.Appearance.CursorProperties.ActiveLedColor = System.Drawing.Color.Lime
        Me.VSlider3.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Gray
        Me.VSlider3.Appearance.CursorProperties.CursorHeight = 20.0!
        Me.VSlider3.Appearance.CursorProperties.CursorImage = CType(resources.GetObject("resource.CursorImage"), System.Drawing.Bitmap)
        Me.VSlider3.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.Image
        Me.VSlider3.Appearance.CursorProperties.CursorWidth = 24.0!
        Me.VSlider3.Appearance.CursorProperties.InactiveLedColor = System.Drawing.Color.Green
        Me.VSlider3.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.VSlider3.Appearance.Divisions.DivisionLength = CType(15, Short)
        Me.VSlider3.Appearance.Divisions.Divisions = True
        Me.VSlider3.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.VSlider3.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.VSlider3.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.VSlider3.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.VSlider3.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.VSlider3.Appearance.EndsRound = DraleVik.VSliderAppearance.EndRound.SliderEnds
        Me.VSlider3.Appearance.InactiveBarColor = System.Drawing.Color.FromArgb(CType(CType(137, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.VSlider3.Appearance.OffsetFromExtremes = CType(15, Short)
        Me.VSlider3.Appearance.Style3D = False
        Me.VSlider3.BackgroundTransparent = False
        Me.VSlider3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.VSlider3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.VSlider3.KeyInput.Increment = 1.0!
        Me.VSlider3.KeyInput.KeyDecrement = DraleVik.VSliderKeyInput.Keys.PageDown
        Me.VSlider3.KeyInput.KeyIncrement = DraleVik.VSliderKeyInput.Keys.PageUp
        Me.VSlider3.KeyInput.KeyInput = False
        Me.VSlider3.Language = DraleVik.VSlider.LocalLanguage.English_US
        Me.VSlider3.Location = New System.Drawing.Point(621, 16)
        Me.VSlider3.Name = "VSlider3"
        Me.VSlider3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VSlider3.ScaleProperties.Format = "Default"
        Me.VSlider3.ScaleProperties.OffsetFromBar = CType(9, Short)
        Me.VSlider3.ScaleProperties.ScalePosition = DraleVik.VSliderScaleMeasurement.ScalePositions.Bottom
        Me.VSlider3.ScaleProperties.Unit = ""
        Me.VSlider3.Size = New System.Drawing.Size(154, 250)
        Me.VSlider3.TabIndex = 2
        Me.VSlider3.Values.Max = 100.0!
        Me.VSlider3.Values.Min = 0.0!
        Me.VSlider3.Values.Tooltip = True
        Me.VSlider3.Values.Value = 50.0!
        Me.VSlider3.Values.ValueInString = "50"
        '
        'VSlider4
        '
        Me.VSlider4.Appearance.ActiveBarColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.VSlider4.Appearance.BackgroundProperties.BackgroundScale = False
        Me.VSlider4.Appearance.BackgroundProperties.BackgroundScaleWidth = CType(20, Short)
        Me.VSlider4.Appearance.BackgroundProperties.EndColor = System.Drawing.Color.Red
        Me.VSlider4.Appearance.BackgroundProperties.EndColorPercent = 33.0!
        Me.VSlider4.Appearance.BackgroundProperties.MiddleColor = System.Drawing.Color.Yellow
        Me.VSlider4.Appearance.BackgroundProperties.MiddleColorPercent = 33.0!
        Me.VSlider4.Appearance.BackgroundProperties.StartColor = System.Drawing.Color.Blue
        Me.VSlider4.Appearance.BarWidth = CType(50, Short)
        Me.VSlider4.Appearance.CursorProperties.ActiveLedColor = System.Drawing.Color.Lime
        Me.VSlider4.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Gray
        Me.VSlider4.Appearance.CursorProperties.CursorHeight = 20.0!
        Me.VSlider4.Appearance.CursorProperties.CursorImage = Nothing
        Me.VSlider4.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.Bar
        Me.VSlider4.Appearance.CursorProperties.CursorWidth = 24.0!
        Me.VSlider4.Appearance.CursorProperties.InactiveLedColor = System.Drawing.Color.Green
        Me.VSlider4.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.VSlider4.Appearance.Divisions.DivisionLength = CType(15, Short)
        Me.VSlider4.Appearance.Divisions.Divisions = True
        Me.VSlider4.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.VSlider4.Appearance.Divisions.MayorColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.VSlider4.Appearance.Divisions.MediumColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.VSlider4.Appearance.Divisions.MinorColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.VSlider4.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.VSlider4.Appearance.EndsRound = DraleVik.VSliderAppearance.EndRound.Circular
        Me.VSlider4.Appearance.InactiveBarColor = System.Drawing.Color.Lime
        Me.VSlider4.Appearance.OffsetFromExtremes = CType(25, Short)
        Me.VSlider4.Appearance.Style3D = False
        Me.VSlider4.BackgroundTransparent = False
        Me.VSlider4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.VSlider4.ForeColor = System.Drawing.Color.Blue
        Me.VSlider4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.VSlider4.KeyInput.Increment = 1.0!
        Me.VSlider4.KeyInput.KeyDecrement = DraleVik.VSliderKeyInput.Keys.PageDown
        Me.VSlider4.KeyInput.KeyIncrement = DraleVik.VSliderKeyInput.Keys.PageUp
        Me.VSlider4.KeyInput.KeyInput = False
        Me.VSlider4.Language = DraleVik.VSlider.LocalLanguage.English_US
        Me.VSlider4.Location = New System.Drawing.Point(787, 16)
        Me.VSlider4.Name = "VSlider4"
        Me.VSlider4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VSlider4.ScaleProperties.Format = "Default"
        Me.VSlider4.ScaleProperties.OffsetFromBar = CType(-39, Short)
        Me.VSlider4.ScaleProperties.ScalePosition = DraleVik.VSliderScaleMeasurement.ScalePositions.Top
        Me.VSlider4.ScaleProperties.Unit = ""
        Me.VSlider4.Size = New System.Drawing.Size(142, 250)
        Me.VSlider4.TabIndex = 3
        Me.VSlider4.Values.Max = 100.0!
        Me.VSlider4.Values.Min = 0.0!
        Me.VSlider4.Values.Tooltip = True
        Me.VSlider4.Values.Value = 50.0!
        Me.VSlider4.Values.ValueInString = "50"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(950, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(44, 368)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'vsThermometer
        '
        Me.vsThermometer.Appearance.ActiveBarColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vsThermometer.Appearance.BackgroundProperties.BackgroundScale = False
        Me.vsThermometer.Appearance.BackgroundProperties.BackgroundScaleWidth = CType(20, Short)
        Me.vsThermometer.Appearance.BackgroundProperties.EndColor = System.Drawing.Color.Red
        Me.vsThermometer.Appearance.BackgroundProperties.EndColorPercent = 33.0!
        Me.vsThermometer.Appearance.BackgroundProperties.MiddleColor = System.Drawing.Color.Yellow
        Me.vsThermometer.Appearance.BackgroundProperties.MiddleColorPercent = 33.0!
        Me.vsThermometer.Appearance.BackgroundProperties.StartColor = System.Drawing.Color.Blue
        Me.vsThermometer.Appearance.BarWidth = CType(4, Short)
        Me.vsThermometer.Appearance.CursorProperties.ActiveLedColor = System.Drawing.Color.Lime
        Me.vsThermometer.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Gray
        Me.vsThermometer.Appearance.CursorProperties.CursorHeight = 20.0!
        Me.vsThermometer.Appearance.CursorProperties.CursorImage = Nothing
        Me.vsThermometer.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.Bar
        Me.vsThermometer.Appearance.CursorProperties.CursorWidth = 20.0!
        Me.vsThermometer.Appearance.CursorProperties.InactiveLedColor = System.Drawing.Color.Green
        Me.vsThermometer.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.vsThermometer.Appearance.Divisions.DivisionLength = CType(3, Short)
        Me.vsThermometer.Appearance.Divisions.Divisions = False
        Me.vsThermometer.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.vsThermometer.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.vsThermometer.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.vsThermometer.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.vsThermometer.Appearance.Divisions.NumberOfDivisions = CType(7, Short)
        Me.vsThermometer.Appearance.EndsRound = DraleVik.VSliderAppearance.EndRound.NoRound
        Me.vsThermometer.Appearance.InactiveBarColor = System.Drawing.Color.Gray
        Me.vsThermometer.Appearance.OffsetFromExtremes = CType(10, Short)
        Me.vsThermometer.Appearance.Style3D = True
        Me.vsThermometer.BackgroundTransparent = True
        Me.vsThermometer.Font = New System.Drawing.Font("Microsoft Sans Serif", 5.25!)
        Me.vsThermometer.ForeColor = System.Drawing.Color.Transparent
        Me.vsThermometer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.vsThermometer.KeyInput.Increment = 1.0!
        Me.vsThermometer.KeyInput.KeyDecrement = DraleVik.VSliderKeyInput.Keys.PageDown
        Me.vsThermometer.KeyInput.KeyIncrement = DraleVik.VSliderKeyInput.Keys.PageUp
        Me.vsThermometer.KeyInput.KeyInput = False
        Me.vsThermometer.Language = DraleVik.VSlider.LocalLanguage.English_US
        Me.vsThermometer.Location = New System.Drawing.Point(926, 33)
        Me.vsThermometer.Name = "vsThermometer"
        Me.vsThermometer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.vsThermometer.ScaleProperties.Format = "Default"
        Me.vsThermometer.ScaleProperties.OffsetFromBar = CType(1, Short)
        Me.vsThermometer.ScaleProperties.ScalePosition = DraleVik.VSliderScaleMeasurement.ScalePositions.Bottom
        Me.vsThermometer.ScaleProperties.Unit = ""
        Me.vsThermometer.Size = New System.Drawing.Size(80, 259)
        Me.vsThermometer.TabIndex = 5
        Me.vsThermometer.Values.Max = 10.0!
        Me.vsThermometer.Values.Min = 0.0!
        Me.vsThermometer.Values.Tooltip = True
        Me.vsThermometer.Values.Value = 0.0!
        Me.vsThermometer.Values.ValueInString = "0"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'VSlider5
        '
        Me.VSlider5.Appearance.ActiveBarColor = System.Drawing.Color.Red
        Me.VSlider5.Appearance.BackgroundProperties.BackgroundScale = True
        Me.VSlider5.Appearance.BackgroundProperties.BackgroundScaleWidth = CType(20, Short)
        Me.VSlider5.Appearance.BackgroundProperties.EndColor = System.Drawing.Color.Red
        Me.VSlider5.Appearance.BackgroundProperties.EndColorPercent = 33.0!
        Me.VSlider5.Appearance.BackgroundProperties.MiddleColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(182, Byte), Integer), CType(CType(108, Byte), Integer))
        Me.VSlider5.Appearance.BackgroundProperties.MiddleColorPercent = 33.0!
        Me.VSlider5.Appearance.BackgroundProperties.StartColor = System.Drawing.Color.Lime
        Me.VSlider5.Appearance.BarWidth = CType(10, Short)
        Me.VSlider5.Appearance.CursorProperties.ActiveLedColor = System.Drawing.Color.Lime
        Me.VSlider5.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Gray
        Me.VSlider5.Appearance.CursorProperties.CursorHeight = 20.0!
        Me.VSlider5.Appearance.CursorProperties.CursorImage = CType(resources.GetObject("resource.CursorImage1"), System.Drawing.Bitmap)
        Me.VSlider5.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.Image
        Me.VSlider5.Appearance.CursorProperties.CursorWidth = 20.0!
        Me.VSlider5.Appearance.CursorProperties.InactiveLedColor = System.Drawing.Color.Green
        Me.VSlider5.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.VSlider5.Appearance.Divisions.DivisionLength = CType(15, Short)
        Me.VSlider5.Appearance.Divisions.Divisions = True
        Me.VSlider5.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.VSlider5.Appearance.Divisions.MayorColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.VSlider5.Appearance.Divisions.MediumColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.VSlider5.Appearance.Divisions.MinorColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.VSlider5.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.VSlider5.Appearance.EndsRound = DraleVik.VSliderAppearance.EndRound.Circular
        Me.VSlider5.Appearance.InactiveBarColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.VSlider5.Appearance.OffsetFromExtremes = CType(24, Short)
        Me.VSlider5.Appearance.Style3D = False
        Me.VSlider5.BackgroundTransparent = False
        Me.VSlider5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.VSlider5.ForeColor = System.Drawing.Color.DarkViolet
        Me.VSlider5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.VSlider5.KeyInput.Increment = 1.0!
        Me.VSlider5.KeyInput.KeyDecrement = DraleVik.VSliderKeyInput.Keys.PageDown
        Me.VSlider5.KeyInput.KeyIncrement = DraleVik.VSliderKeyInput.Keys.PageUp
        Me.VSlider5.KeyInput.KeyInput = False
        Me.VSlider5.Language = DraleVik.VSlider.LocalLanguage.English_US
        Me.VSlider5.Location = New System.Drawing.Point(321, 16)
        Me.VSlider5.Name = "VSlider5"
        Me.VSlider5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VSlider5.ScaleProperties.Format = "Default"
        Me.VSlider5.ScaleProperties.OffsetFromBar = CType(7, Short)
        Me.VSlider5.ScaleProperties.ScalePosition = DraleVik.VSliderScaleMeasurement.ScalePositions.Bottom
        Me.VSlider5.ScaleProperties.Unit = ""
        Me.VSlider5.Size = New System.Drawing.Size(114, 222)
        Me.VSlider5.TabIndex = 6
        Me.VSlider5.Values.Max = 100.0!
        Me.VSlider5.Values.Min = -100.0!
        Me.VSlider5.Values.Tooltip = True
        Me.VSlider5.Values.Value = 0.0!
        Me.VSlider5.Values.ValueInString = "0"
        '
        'VSlider6
        '
        Me.VSlider6.Appearance.ActiveBarColor = System.Drawing.Color.Red
        Me.VSlider6.Appearance.BackgroundProperties.BackgroundScale = False
        Me.VSlider6.Appearance.BackgroundProperties.BackgroundScaleWidth = CType(20, Short)
        Me.VSlider6.Appearance.BackgroundProperties.EndColor = System.Drawing.Color.Red
        Me.VSlider6.Appearance.BackgroundProperties.EndColorPercent = 33.0!
        Me.VSlider6.Appearance.BackgroundProperties.MiddleColor = System.Drawing.Color.Yellow
        Me.VSlider6.Appearance.BackgroundProperties.MiddleColorPercent = 33.0!
        Me.VSlider6.Appearance.BackgroundProperties.StartColor = System.Drawing.Color.Blue
        Me.VSlider6.Appearance.BarWidth = CType(10, Short)
        Me.VSlider6.Appearance.CursorProperties.ActiveLedColor = System.Drawing.Color.Lime
        Me.VSlider6.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Gray
        Me.VSlider6.Appearance.CursorProperties.CursorHeight = 20.0!
        Me.VSlider6.Appearance.CursorProperties.CursorImage = CType(resources.GetObject("resource.CursorImage2"), System.Drawing.Bitmap)
        Me.VSlider6.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.Bar
        Me.VSlider6.Appearance.CursorProperties.CursorWidth = 24.0!
        Me.VSlider6.Appearance.CursorProperties.InactiveLedColor = System.Drawing.Color.Green
        Me.VSlider6.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.VSlider6.Appearance.Divisions.DivisionLength = CType(15, Short)
        Me.VSlider6.Appearance.Divisions.Divisions = True
        Me.VSlider6.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.VSlider6.Appearance.Divisions.MayorColor = System.Drawing.Color.Red
        Me.VSlider6.Appearance.Divisions.MediumColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.VSlider6.Appearance.Divisions.MinorColor = System.Drawing.Color.White
        Me.VSlider6.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.VSlider6.Appearance.EndsRound = DraleVik.VSliderAppearance.EndRound.NoRound
        Me.VSlider6.Appearance.InactiveBarColor = System.Drawing.Color.Gray
        Me.VSlider6.Appearance.OffsetFromExtremes = CType(16, Short)
        Me.VSlider6.Appearance.Style3D = True
        Me.VSlider6.BackgroundTransparent = False
        Me.VSlider6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.VSlider6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.VSlider6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.VSlider6.KeyInput.Increment = 1.0!
        Me.VSlider6.KeyInput.KeyDecrement = DraleVik.VSliderKeyInput.Keys.PageDown
        Me.VSlider6.KeyInput.KeyIncrement = DraleVik.VSliderKeyInput.Keys.PageUp
        Me.VSlider6.KeyInput.KeyInput = False
        Me.VSlider6.Language = DraleVik.VSlider.LocalLanguage.English_US
        Me.VSlider6.Location = New System.Drawing.Point(463, 16)
        Me.VSlider6.Name = "VSlider6"
        Me.VSlider6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VSlider6.ScaleProperties.Format = "Short Time"
        Me.VSlider6.ScaleProperties.OffsetFromBar = CType(7, Short)
        Me.VSlider6.ScaleProperties.ScalePosition = DraleVik.VSliderScaleMeasurement.ScalePositions.Bottom
        Me.VSlider6.ScaleProperties.Unit = ""
        Me.VSlider6.Size = New System.Drawing.Size(131, 250)
        Me.VSlider6.TabIndex = 7
        Me.VSlider6.Values.Max = 100.0!
        Me.VSlider6.Values.Min = 0.0!
        Me.VSlider6.Values.Tooltip = True
        Me.VSlider6.Values.Value = 50.0!
        Me.VSlider6.Values.ValueInString = "50:00"
        '
        'HSlider1
        '
        Me.HSlider1.Appearance.ActiveBarColor = System.Drawing.Color.Red
        Me.HSlider1.Appearance.BackgroundProperties.BackgroundScale = False
        Me.HSlider1.Appearance.BackgroundProperties.BackgroundScaleWidth = CType(20, Short)
        Me.HSlider1.Appearance.BackgroundProperties.EndColor = System.Drawing.Color.Red
        Me.HSlider1.Appearance.BackgroundProperties.EndColorPercent = 33.0!
        Me.HSlider1.Appearance.BackgroundProperties.MiddleColor = System.Drawing.Color.Yellow
        Me.HSlider1.Appearance.BackgroundProperties.MiddleColorPercent = 33.0!
        Me.HSlider1.Appearance.BackgroundProperties.StartColor = System.Drawing.Color.Blue
        Me.HSlider1.Appearance.BarWidth = CType(10, Short)
        Me.HSlider1.Appearance.CursorProperties.ActiveLedColor = System.Drawing.Color.Lime
        Me.HSlider1.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Gray
        Me.HSlider1.Appearance.CursorProperties.CursorHeight = 20.0!
        Me.HSlider1.Appearance.CursorProperties.CursorImage = Nothing
        Me.HSlider1.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.PointerTriangle
        Me.HSlider1.Appearance.CursorProperties.CursorWidth = 20.0!
        Me.HSlider1.Appearance.CursorProperties.InactiveLedColor = System.Drawing.Color.Green
        Me.HSlider1.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.HSlider1.Appearance.Divisions.DivisionLength = CType(15, Short)
        Me.HSlider1.Appearance.Divisions.Divisions = True
        Me.HSlider1.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.HSlider1.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.HSlider1.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.HSlider1.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.HSlider1.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.HSlider1.Appearance.EndsRound = DraleVik.HSliderAppearance.EndRound.NoRound
        Me.HSlider1.Appearance.InactiveBarColor = System.Drawing.Color.Gray
        Me.HSlider1.Appearance.OffsetFromExtremes = CType(10, Short)
        Me.HSlider1.Appearance.Style3D = True
        Me.HSlider1.BackgroundTransparent = False
        Me.HSlider1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.HSlider1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HSlider1.KeyInput.Increment = 1.0!
        Me.HSlider1.KeyInput.KeyDecrement = DraleVik.HSliderKeyInput.Keys.PageDown
        Me.HSlider1.KeyInput.KeyIncrement = DraleVik.HSliderKeyInput.Keys.PageUp
        Me.HSlider1.KeyInput.KeyInput = True
        Me.HSlider1.Language = DraleVik.HSlider.LocalLanguage.English_US
        Me.HSlider1.Location = New System.Drawing.Point(3, 304)
        Me.HSlider1.Name = "HSlider1"
        Me.HSlider1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HSlider1.ScaleProperties.Format = "G"
        Me.HSlider1.ScaleProperties.OffsetFromBar = CType(7, Short)
        Me.HSlider1.ScaleProperties.ScalePosition = DraleVik.HSliderScaleMeasurement.ScalePositions.Both
        Me.HSlider1.ScaleProperties.Unit = ""
        Me.HSlider1.Size = New System.Drawing.Size(258, 132)
        Me.HSlider1.TabIndex = 8
        Me.HSlider1.Values.Max = 100.0!
        Me.HSlider1.Values.Min = 0.0!
        Me.HSlider1.Values.Tooltip = True
        Me.HSlider1.Values.Value = 50.0!
        Me.HSlider1.Values.ValueInString = "50"
        '
        'HSlider2
        '
        Me.HSlider2.Appearance.ActiveBarColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.HSlider2.Appearance.BackgroundProperties.BackgroundScale = False
        Me.HSlider2.Appearance.BackgroundProperties.BackgroundScaleWidth = CType(20, Short)
        Me.HSlider2.Appearance.BackgroundProperties.EndColor = System.Drawing.Color.Red
        Me.HSlider2.Appearance.BackgroundProperties.EndColorPercent = 33.0!
        Me.HSlider2.Appearance.BackgroundProperties.MiddleColor = System.Drawing.Color.Yellow
        Me.HSlider2.Appearance.BackgroundProperties.MiddleColorPercent = 33.0!
        Me.HSlider2.Appearance.BackgroundProperties.StartColor = System.Drawing.Color.Blue
        Me.HSlider2.Appearance.BarWidth = CType(10, Short)
        Me.HSlider2.Appearance.CursorProperties.ActiveLedColor = System.Drawing.Color.Lime
        Me.HSlider2.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Gray
        Me.HSlider2.Appearance.CursorProperties.CursorHeight = 20.0!
        Me.HSlider2.Appearance.CursorProperties.CursorImage = Nothing
        Me.HSlider2.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.Arrow_Rectangle_Interno
        Me.HSlider2.Appearance.CursorProperties.CursorWidth = 24.0!
        Me.HSlider2.Appearance.CursorProperties.InactiveLedColor = System.Drawing.Color.Green
        Me.HSlider2.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.HSlider2.Appearance.Divisions.DivisionLength = CType(15, Short)
        Me.HSlider2.Appearance.Divisions.Divisions = True
        Me.HSlider2.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.HSlider2.Appearance.Divisions.MayorColor = System.Drawing.Color.Red
        Me.HSlider2.Appearance.Divisions.MediumColor = System.Drawing.Color.Green
        Me.HSlider2.Appearance.Divisions.MinorColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.HSlider2.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.HSlider2.Appearance.EndsRound = DraleVik.HSliderAppearance.EndRound.SliderEnds
        Me.HSlider2.Appearance.InactiveBarColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.HSlider2.Appearance.OffsetFromExtremes = CType(12, Short)
        Me.HSlider2.Appearance.Style3D = True
        Me.HSlider2.BackgroundTransparent = False
        Me.HSlider2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.HSlider2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HSlider2.KeyInput.Increment = 1.0!
        Me.HSlider2.KeyInput.KeyDecrement = DraleVik.HSliderKeyInput.Keys.PageDown
        Me.HSlider2.KeyInput.KeyIncrement = DraleVik.HSliderKeyInput.Keys.PageUp
        Me.HSlider2.KeyInput.KeyInput = True
        Me.HSlider2.Language = DraleVik.HSlider.LocalLanguage.English_US
        Me.HSlider2.Location = New System.Drawing.Point(280, 304)
        Me.HSlider2.Name = "HSlider2"
        Me.HSlider2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HSlider2.ScaleProperties.Format = "G"
        Me.HSlider2.ScaleProperties.OffsetFromBar = CType(7, Short)
        Me.HSlider2.ScaleProperties.ScalePosition = DraleVik.HSliderScaleMeasurement.ScalePositions.Both
        Me.HSlider2.ScaleProperties.Unit = "K"
        Me.HSlider2.Size = New System.Drawing.Size(258, 132)
        Me.HSlider2.TabIndex = 9
        Me.HSlider2.Values.Max = 100.0!
        Me.HSlider2.Values.Min = 0.0!
        Me.HSlider2.Values.Tooltip = True
        Me.HSlider2.Values.Value = 50.8547!
        Me.HSlider2.Values.ValueInString = "50,8547019958496K"
        '
        'HSlider3
        '
        Me.HSlider3.Appearance.ActiveBarColor = System.Drawing.Color.Red
        Me.HSlider3.Appearance.BackgroundProperties.BackgroundScale = True
        Me.HSlider3.Appearance.BackgroundProperties.BackgroundScaleWidth = CType(20, Short)
        Me.HSlider3.Appearance.BackgroundProperties.EndColor = System.Drawing.Color.Red
        Me.HSlider3.Appearance.BackgroundProperties.EndColorPercent = 33.0!
        Me.HSlider3.Appearance.BackgroundProperties.MiddleColor = System.Drawing.Color.Yellow
        Me.HSlider3.Appearance.BackgroundProperties.MiddleColorPercent = 33.0!
        Me.HSlider3.Appearance.BackgroundProperties.StartColor = System.Drawing.Color.Blue
        Me.HSlider3.Appearance.BarWidth = CType(10, Short)
        Me.HSlider3.Appearance.CursorProperties.ActiveLedColor = System.Drawing.Color.Lime
        Me.HSlider3.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Gray
        Me.HSlider3.Appearance.CursorProperties.CursorHeight = 20.0!
        Me.HSlider3.Appearance.CursorProperties.CursorImage = CType(resources.GetObject("resource.CursorImage3"), System.Drawing.Bitmap)
        Me.HSlider3.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.Image
        Me.HSlider3.Appearance.CursorProperties.CursorWidth = 24.0!
        Me.HSlider3.Appearance.CursorProperties.InactiveLedColor = System.Drawing.Color.Green
        Me.HSlider3.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.HSlider3.Appearance.Divisions.DivisionLength = CType(15, Short)
        Me.HSlider3.Appearance.Divisions.Divisions = True
        Me.HSlider3.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.HSlider3.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.HSlider3.Appearance.Divisions.MediumColor = System.Drawing.Color.Lime
        Me.HSlider3.Appearance.Divisions.MinorColor = System.Drawing.Color.White
        Me.HSlider3.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.HSlider3.Appearance.EndsRound = DraleVik.HSliderAppearance.EndRound.Circular
        Me.HSlider3.Appearance.InactiveBarColor = System.Drawing.Color.Gray
        Me.HSlider3.Appearance.OffsetFromExtremes = CType(25, Short)
        Me.HSlider3.Appearance.Style3D = False
        Me.HSlider3.BackgroundTransparent = False
        Me.HSlider3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.HSlider3.ForeColor = System.Drawing.Color.Teal
        Me.HSlider3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HSlider3.KeyInput.Increment = 1.0!
        Me.HSlider3.KeyInput.KeyDecrement = DraleVik.HSliderKeyInput.Keys.PageDown
        Me.HSlider3.KeyInput.KeyIncrement = DraleVik.HSliderKeyInput.Keys.PageUp
        Me.HSlider3.KeyInput.KeyInput = False
        Me.HSlider3.Language = DraleVik.HSlider.LocalLanguage.English_US
        Me.HSlider3.Location = New System.Drawing.Point(4, 454)
        Me.HSlider3.Name = "HSlider3"
        Me.HSlider3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HSlider3.ScaleProperties.Format = "Default"
        Me.HSlider3.ScaleProperties.OffsetFromBar = CType(7, Short)
        Me.HSlider3.ScaleProperties.ScalePosition = DraleVik.HSliderScaleMeasurement.ScalePositions.Both
        Me.HSlider3.ScaleProperties.Unit = ""
        Me.HSlider3.Size = New System.Drawing.Size(258, 132)
        Me.HSlider3.TabIndex = 10
        Me.HSlider3.Values.Max = 100.0!
        Me.HSlider3.Values.Min = -100.0!
        Me.HSlider3.Values.Tooltip = True
        Me.HSlider3.Values.Value = 0.0!
        Me.HSlider3.Values.ValueInString = "0"
        '
        'HSlider4
        '
        Me.HSlider4.Appearance.ActiveBarColor = System.Drawing.Color.Red
        Me.HSlider4.Appearance.BackgroundProperties.BackgroundScale = True
        Me.HSlider4.Appearance.BackgroundProperties.BackgroundScaleWidth = CType(20, Short)
        Me.HSlider4.Appearance.BackgroundProperties.EndColor = System.Drawing.Color.Fuchsia
        Me.HSlider4.Appearance.BackgroundProperties.EndColorPercent = 33.0!
        Me.HSlider4.Appearance.BackgroundProperties.MiddleColor = System.Drawing.Color.Green
        Me.HSlider4.Appearance.BackgroundProperties.MiddleColorPercent = 33.0!
        Me.HSlider4.Appearance.BackgroundProperties.StartColor = System.Drawing.Color.Lime
        Me.HSlider4.Appearance.BarWidth = CType(20, Short)
        Me.HSlider4.Appearance.CursorProperties.ActiveLedColor = System.Drawing.Color.Lime
        Me.HSlider4.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Gray
        Me.HSlider4.Appearance.CursorProperties.CursorHeight = 20.0!
        Me.HSlider4.Appearance.CursorProperties.CursorImage = Nothing
        Me.HSlider4.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.Bar
        Me.HSlider4.Appearance.CursorProperties.CursorWidth = 20.0!
        Me.HSlider4.Appearance.CursorProperties.InactiveLedColor = System.Drawing.Color.Green
        Me.HSlider4.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Blue
        Me.HSlider4.Appearance.Divisions.DivisionLength = CType(15, Short)
        Me.HSlider4.Appearance.Divisions.Divisions = True
        Me.HSlider4.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.HSlider4.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.HSlider4.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.HSlider4.Appearance.Divisions.MinorColor = System.Drawing.Color.Red
        Me.HSlider4.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.HSlider4.Appearance.EndsRound = DraleVik.HSliderAppearance.EndRound.Linear
        Me.HSlider4.Appearance.InactiveBarColor = System.Drawing.Color.Blue
        Me.HSlider4.Appearance.OffsetFromExtremes = CType(10, Short)
        Me.HSlider4.Appearance.Style3D = True
        Me.HSlider4.BackgroundTransparent = False
        Me.HSlider4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.HSlider4.ForeColor = System.Drawing.Color.Red
        Me.HSlider4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HSlider4.KeyInput.Increment = 1.0!
        Me.HSlider4.KeyInput.KeyDecrement = DraleVik.HSliderKeyInput.Keys.PageDown
        Me.HSlider4.KeyInput.KeyIncrement = DraleVik.HSliderKeyInput.Keys.PageUp
        Me.HSlider4.KeyInput.KeyInput = True
        Me.HSlider4.Language = DraleVik.HSlider.LocalLanguage.English_US
        Me.HSlider4.Location = New System.Drawing.Point(280, 452)
        Me.HSlider4.Name = "HSlider4"
        Me.HSlider4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HSlider4.ScaleProperties.Format = "G"
        Me.HSlider4.ScaleProperties.OffsetFromBar = CType(7, Short)
        Me.HSlider4.ScaleProperties.ScalePosition = DraleVik.HSliderScaleMeasurement.ScalePositions.Both
        Me.HSlider4.ScaleProperties.Unit = ""
        Me.HSlider4.Size = New System.Drawing.Size(258, 132)
        Me.HSlider4.TabIndex = 11
        Me.HSlider4.Values.Max = 100.0!
        Me.HSlider4.Values.Min = 0.0!
        Me.HSlider4.Values.Tooltip = True
        Me.HSlider4.Values.Value = 50.0!
        Me.HSlider4.Values.ValueInString = "50"
        '
        'HSlider5
        '
        Me.HSlider5.Appearance.ActiveBarColor = System.Drawing.Color.Red
        Me.HSlider5.Appearance.BackgroundProperties.BackgroundScale = False
        Me.HSlider5.Appearance.BackgroundProperties.BackgroundScaleWidth = CType(20, Short)
        Me.HSlider5.Appearance.BackgroundProperties.EndColor = System.Drawing.Color.Red
        Me.HSlider5.Appearance.BackgroundProperties.EndColorPercent = 33.0!
        Me.HSlider5.Appearance.BackgroundProperties.MiddleColor = System.Drawing.Color.Yellow
        Me.HSlider5.Appearance.BackgroundProperties.MiddleColorPercent = 33.0!
        Me.HSlider5.Appearance.BackgroundProperties.StartColor = System.Drawing.Color.Blue
        Me.HSlider5.Appearance.BarWidth = CType(56, Short)
        Me.HSlider5.Appearance.CursorProperties.ActiveLedColor = System.Drawing.Color.Lime
        Me.HSlider5.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Gray
        Me.HSlider5.Appearance.CursorProperties.CursorHeight = 20.0!
        Me.HSlider5.Appearance.CursorProperties.CursorImage = CType(resources.GetObject("resource.CursorImage4"), System.Drawing.Bitmap)
        Me.HSlider5.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.Image
        Me.HSlider5.Appearance.CursorProperties.CursorWidth = 20.0!
        Me.HSlider5.Appearance.CursorProperties.InactiveLedColor = System.Drawing.Color.Green
        Me.HSlider5.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.HSlider5.Appearance.Divisions.DivisionLength = CType(19, Short)
        Me.HSlider5.Appearance.Divisions.Divisions = True
        Me.HSlider5.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.HSlider5.Appearance.Divisions.MayorColor = System.Drawing.Color.White
        Me.HSlider5.Appearance.Divisions.MediumColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.HSlider5.Appearance.Divisions.MinorColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.HSlider5.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.HSlider5.Appearance.EndsRound = DraleVik.HSliderAppearance.EndRound.Circular
        Me.HSlider5.Appearance.InactiveBarColor = System.Drawing.Color.Gray
        Me.HSlider5.Appearance.OffsetFromExtremes = CType(30, Short)
        Me.HSlider5.Appearance.Style3D = True
        Me.HSlider5.BackgroundTransparent = False
        Me.HSlider5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.HSlider5.ForeColor = System.Drawing.Color.Blue
        Me.HSlider5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HSlider5.KeyInput.Increment = 1.0!
        Me.HSlider5.KeyInput.KeyDecrement = DraleVik.HSliderKeyInput.Keys.PageDown
        Me.HSlider5.KeyInput.KeyIncrement = DraleVik.HSliderKeyInput.Keys.PageUp
        Me.HSlider5.KeyInput.KeyInput = True
        Me.HSlider5.Language = DraleVik.HSlider.LocalLanguage.English_US
        Me.HSlider5.Location = New System.Drawing.Point(571, 306)
        Me.HSlider5.Name = "HSlider5"
        Me.HSlider5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HSlider5.ScaleProperties.Format = "G"
        Me.HSlider5.ScaleProperties.OffsetFromBar = CType(-47, Short)
        Me.HSlider5.ScaleProperties.ScalePosition = DraleVik.HSliderScaleMeasurement.ScalePositions.Right
        Me.HSlider5.ScaleProperties.Unit = ""
        Me.HSlider5.Size = New System.Drawing.Size(359, 132)
        Me.HSlider5.TabIndex = 12
        Me.HSlider5.Values.Max = 100.0!
        Me.HSlider5.Values.Min = 0.0!
        Me.HSlider5.Values.Tooltip = True
        Me.HSlider5.Values.Value = 50.0!
        Me.HSlider5.Values.ValueInString = "50"
        '
        'hsDraleVik
        '
        Me.hsDraleVik.Appearance.ActiveBarColor = System.Drawing.Color.Red
        Me.hsDraleVik.Appearance.BackgroundProperties.BackgroundScale = False
        Me.hsDraleVik.Appearance.BackgroundProperties.BackgroundScaleWidth = CType(20, Short)
        Me.hsDraleVik.Appearance.BackgroundProperties.EndColor = System.Drawing.Color.Red
        Me.hsDraleVik.Appearance.BackgroundProperties.EndColorPercent = 33.0!
        Me.hsDraleVik.Appearance.BackgroundProperties.MiddleColor = System.Drawing.Color.Yellow
        Me.hsDraleVik.Appearance.BackgroundProperties.MiddleColorPercent = 33.0!
        Me.hsDraleVik.Appearance.BackgroundProperties.StartColor = System.Drawing.Color.Blue
        Me.hsDraleVik.Appearance.BarWidth = CType(51, Short)
        Me.hsDraleVik.Appearance.CursorProperties.ActiveLedColor = System.Drawing.Color.Lime
        Me.hsDraleVik.Appearance.CursorProperties.CursorColor = System.Drawing.Color.White
        Me.hsDraleVik.Appearance.CursorProperties.CursorHeight = 20.0!
        Me.hsDraleVik.Appearance.CursorProperties.CursorImage = Nothing
        Me.hsDraleVik.Appearance.CursorProperties.CursorType = DraleVik.Varie.SliderCursors.Bar
        Me.hsDraleVik.Appearance.CursorProperties.CursorWidth = 20.0!
        Me.hsDraleVik.Appearance.CursorProperties.InactiveLedColor = System.Drawing.Color.Green
        Me.hsDraleVik.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.hsDraleVik.Appearance.Divisions.DivisionLength = CType(15, Short)
        Me.hsDraleVik.Appearance.Divisions.Divisions = False
        Me.hsDraleVik.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.hsDraleVik.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.hsDraleVik.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.hsDraleVik.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.hsDraleVik.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.hsDraleVik.Appearance.EndsRound = DraleVik.HSliderAppearance.EndRound.NoRound
        Me.hsDraleVik.Appearance.InactiveBarColor = System.Drawing.Color.White
        Me.hsDraleVik.Appearance.OffsetFromExtremes = CType(0, Short)
        Me.hsDraleVik.Appearance.Style3D = False
        Me.hsDraleVik.BackgroundTransparent = False
        Me.hsDraleVik.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hsDraleVik.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.hsDraleVik.KeyInput.Increment = 1.0!
        Me.hsDraleVik.KeyInput.KeyDecrement = DraleVik.HSliderKeyInput.Keys.PageDown
        Me.hsDraleVik.KeyInput.KeyIncrement = DraleVik.HSliderKeyInput.Keys.PageUp
        Me.hsDraleVik.KeyInput.KeyInput = False
        Me.hsDraleVik.Language = DraleVik.HSlider.LocalLanguage.English_US
        Me.hsDraleVik.Location = New System.Drawing.Point(638, 505)
        Me.hsDraleVik.Name = "hsDraleVik"
        Me.hsDraleVik.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hsDraleVik.ScaleProperties.Format = "Default"
        Me.hsDraleVik.ScaleProperties.OffsetFromBar = CType(7, Short)
        Me.hsDraleVik.ScaleProperties.ScalePosition = DraleVik.HSliderScaleMeasurement.ScalePositions.Both
        Me.hsDraleVik.ScaleProperties.Unit = ""
        Me.hsDraleVik.Size = New System.Drawing.Size(239, 33)
        Me.hsDraleVik.TabIndex = 13
        Me.hsDraleVik.Values.Max = 10.0!
        Me.hsDraleVik.Values.Min = 0.0!
        Me.hsDraleVik.Values.Tooltip = True
        Me.hsDraleVik.Values.Value = 0.0!
        Me.hsDraleVik.Values.ValueInString = "0"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Transparent
        Me.Button1.Location = New System.Drawing.Point(638, 497)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(252, 46)
        Me.Button1.TabIndex = 14
        '
        'frmDemoSlider
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1016, 597)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.hsDraleVik)
        Me.Controls.Add(Me.HSlider5)
        Me.Controls.Add(Me.HSlider4)
        Me.Controls.Add(Me.HSlider3)
        Me.Controls.Add(Me.HSlider2)
        Me.Controls.Add(Me.HSlider1)
        Me.Controls.Add(Me.VSlider6)
        Me.Controls.Add(Me.VSlider5)
        Me.Controls.Add(Me.vsThermometer)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.VSlider4)
        Me.Controls.Add(Me.VSlider3)
        Me.Controls.Add(Me.VSlider2)
        Me.Controls.Add(Me.VSlider1)
        Me.Name = "frmDemoSlider"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Slider Demo in Visual Basic .NET"
        Me.ResumeLayout(False)

    End Sub

End Class
