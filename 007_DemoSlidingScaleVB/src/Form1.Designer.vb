Partial Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.HSlidingScale1 = New DraleVik.HSlidingScale
        Me.HSlidingScale2 = New DraleVik.HSlidingScale
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.HSlidingScale3 = New DraleVik.HSlidingScale
        Me.HSlidingScale4 = New DraleVik.HSlidingScale
        Me.HSlidingScale5 = New DraleVik.HSlidingScale
        Me.HSlidingScale6 = New DraleVik.HSlidingScale
        Me.HSlidingScale7 = New DraleVik.HSlidingScale
        Me.VSlidingScale1 = New DraleVik.VSlidingScale
        Me.Label3 = New System.Windows.Forms.Label
        Me.VSlidingScale2 = New DraleVik.VSlidingScale
        Me.Label4 = New System.Windows.Forms.Label
        Me.VSlidingScale3 = New DraleVik.VSlidingScale
        Me.VSlidingScale4 = New DraleVik.VSlidingScale
        Me.VSlidingScale5 = New DraleVik.VSlidingScale
        Me.VSlidingScale6 = New DraleVik.VSlidingScale
        Me.VSlidingScale7 = New DraleVik.VSlidingScale
        Me.SuspendLayout()
        '
        'HSlidingScale1
        '
        Me.HSlidingScale1.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.HSlidingScale1.Appearance.Color3D = System.Drawing.Color.FromArgb(CType(50, Byte), CType(50, Byte), CType(50, Byte))
        Me.HSlidingScale1.Appearance.NeedleColor = System.Drawing.Color.Red
        Me.HSlidingScale1.Appearance.Ticks.MajorTickColor = System.Drawing.Color.Black
        Me.HSlidingScale1.Appearance.Ticks.MajorTickLength = CType(15, Short)
        Me.HSlidingScale1.Appearance.Ticks.MajorTicksCount = 5
        Me.HSlidingScale1.Appearance.Ticks.MinorTickColor = System.Drawing.Color.Black
        Me.HSlidingScale1.Appearance.Ticks.MinorTickLength = 10
        Me.HSlidingScale1.Appearance.Ticks.MinorTicksCount = 4
        Me.HSlidingScale1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HSlidingScale1.KeyInput.Increment = 1
        Me.HSlidingScale1.KeyInput.KeyDecrement = DraleVik.HSlidingScaleKeyInput.Keys.Next
        Me.HSlidingScale1.KeyInput.KeyIncrement = DraleVik.HSlidingScaleKeyInput.Keys.Prior
        Me.HSlidingScale1.KeyInput.KeyInput = False
        Me.HSlidingScale1.Language = DraleVik.HSlidingScale.LocalLanguage.Default
        Me.HSlidingScale1.Location = New System.Drawing.Point(40, 8)
        Me.HSlidingScale1.Name = "HSlidingScale1"
        Me.HSlidingScale1.Orientamento = System.Windows.Forms.Orientation.Horizontal
        Me.HSlidingScale1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HSlidingScale1.ScaleProperties.Format = "Default"
        Me.HSlidingScale1.ScaleProperties.ScalePosition = DraleVik.HSlidingScaleMeasurement.ScalePositions.Top
        Me.HSlidingScale1.ScaleProperties.ScaleRange = 100
        Me.HSlidingScale1.ScaleProperties.ScaleType = DraleVik.HSlidingScaleMeasurement.TypesScale.Unlimited
        Me.HSlidingScale1.ScaleProperties.Unit = ""
        Me.HSlidingScale1.Size = New System.Drawing.Size(328, 64)
        Me.HSlidingScale1.TabIndex = 0
        Me.HSlidingScale1.Values.Max = 100
        Me.HSlidingScale1.Values.Min = 0
        Me.HSlidingScale1.Values.Tooltip = True
        Me.HSlidingScale1.Values.Value = 0
        Me.HSlidingScale1.Values.ValueInString = Nothing
        '
        'HSlidingScale2
        '
        Me.HSlidingScale2.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.HSlidingScale2.Appearance.Color3D = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(149, Byte))
        Me.HSlidingScale2.Appearance.NeedleColor = System.Drawing.Color.Yellow
        Me.HSlidingScale2.Appearance.Ticks.MajorTickColor = System.Drawing.Color.Red
        Me.HSlidingScale2.Appearance.Ticks.MajorTickLength = CType(25, Short)
        Me.HSlidingScale2.Appearance.Ticks.MajorTicksCount = 5
        Me.HSlidingScale2.Appearance.Ticks.MinorTickColor = System.Drawing.Color.Black
        Me.HSlidingScale2.Appearance.Ticks.MinorTickLength = 6
        Me.HSlidingScale2.Appearance.Ticks.MinorTicksCount = 4
        Me.HSlidingScale2.BackColor = System.Drawing.SystemColors.Control
        Me.HSlidingScale2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HSlidingScale2.KeyInput.Increment = 1
        Me.HSlidingScale2.KeyInput.KeyDecrement = DraleVik.HSlidingScaleKeyInput.Keys.Next
        Me.HSlidingScale2.KeyInput.KeyIncrement = DraleVik.HSlidingScaleKeyInput.Keys.Prior
        Me.HSlidingScale2.KeyInput.KeyInput = False
        Me.HSlidingScale2.Language = DraleVik.HSlidingScale.LocalLanguage.Default
        Me.HSlidingScale2.Location = New System.Drawing.Point(40, 112)
        Me.HSlidingScale2.Name = "HSlidingScale2"
        Me.HSlidingScale2.Orientamento = System.Windows.Forms.Orientation.Horizontal
        Me.HSlidingScale2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HSlidingScale2.ScaleProperties.Format = "Default"
        Me.HSlidingScale2.ScaleProperties.ScalePosition = DraleVik.HSlidingScaleMeasurement.ScalePositions.Top
        Me.HSlidingScale2.ScaleProperties.ScaleRange = 100
        Me.HSlidingScale2.ScaleProperties.ScaleType = DraleVik.HSlidingScaleMeasurement.TypesScale.Circular
        Me.HSlidingScale2.ScaleProperties.Unit = "°"
        Me.HSlidingScale2.Size = New System.Drawing.Size(328, 64)
        Me.HSlidingScale2.TabIndex = 1
        Me.HSlidingScale2.Values.Max = 100
        Me.HSlidingScale2.Values.Min = 0
        Me.HSlidingScale2.Values.Tooltip = True
        Me.HSlidingScale2.Values.Value = 0
        Me.HSlidingScale2.Values.ValueInString = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(120, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(180, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "ScaleType = ScalesType.Unlimited"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(112, 184)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(172, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "ScaleType = ScalesType.Circular"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HSlidingScale3
        '
        Me.HSlidingScale3.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.HSlidingScale3.Appearance.Color3D = System.Drawing.Color.FromArgb(CType(50, Byte), CType(50, Byte), CType(50, Byte))
        Me.HSlidingScale3.Appearance.NeedleColor = System.Drawing.Color.Red
        Me.HSlidingScale3.Appearance.Style3D = False
        Me.HSlidingScale3.Appearance.Ticks.MajorTickColor = System.Drawing.Color.Black
        Me.HSlidingScale3.Appearance.Ticks.MajorTickLength = CType(15, Short)
        Me.HSlidingScale3.Appearance.Ticks.MajorTicksCount = 5
        Me.HSlidingScale3.Appearance.Ticks.MinorTickColor = System.Drawing.Color.Black
        Me.HSlidingScale3.Appearance.Ticks.MinorTickLength = 10
        Me.HSlidingScale3.Appearance.Ticks.MinorTicksCount = 4
        Me.HSlidingScale3.BackColor = System.Drawing.SystemColors.Control
        Me.HSlidingScale3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HSlidingScale3.KeyInput.Increment = 1
        Me.HSlidingScale3.KeyInput.KeyDecrement = DraleVik.HSlidingScaleKeyInput.Keys.Next
        Me.HSlidingScale3.KeyInput.KeyIncrement = DraleVik.HSlidingScaleKeyInput.Keys.Prior
        Me.HSlidingScale3.KeyInput.KeyInput = False
        Me.HSlidingScale3.Language = DraleVik.HSlidingScale.LocalLanguage.Default
        Me.HSlidingScale3.Location = New System.Drawing.Point(40, 296)
        Me.HSlidingScale3.Name = "HSlidingScale3"
        Me.HSlidingScale3.Orientamento = System.Windows.Forms.Orientation.Horizontal
        Me.HSlidingScale3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HSlidingScale3.ScaleProperties.Format = "Default"
        Me.HSlidingScale3.ScaleProperties.ScalePosition = DraleVik.HSlidingScaleMeasurement.ScalePositions.Top
        Me.HSlidingScale3.ScaleProperties.ScaleRange = 100
        Me.HSlidingScale3.ScaleProperties.ScaleType = DraleVik.HSlidingScaleMeasurement.TypesScale.Unlimited
        Me.HSlidingScale3.ScaleProperties.Unit = ""
        Me.HSlidingScale3.Size = New System.Drawing.Size(328, 64)
        Me.HSlidingScale3.TabIndex = 4
        Me.HSlidingScale3.Values.Max = 100
        Me.HSlidingScale3.Values.Min = 0
        Me.HSlidingScale3.Values.Tooltip = True
        Me.HSlidingScale3.Values.Value = 0
        Me.HSlidingScale3.Values.ValueInString = "0"
        '
        'HSlidingScale4
        '
        Me.HSlidingScale4.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.HSlidingScale4.Appearance.Color3D = System.Drawing.Color.FromArgb(CType(70, Byte), CType(70, Byte), CType(70, Byte))
        Me.HSlidingScale4.Appearance.NeedleColor = System.Drawing.Color.Red
        Me.HSlidingScale4.Appearance.Ticks.MajorTickColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(64, Byte), CType(0, Byte))
        Me.HSlidingScale4.Appearance.Ticks.MajorTickLength = CType(20, Short)
        Me.HSlidingScale4.Appearance.Ticks.MajorTicksCount = 10
        Me.HSlidingScale4.Appearance.Ticks.MinorTickColor = System.Drawing.Color.White
        Me.HSlidingScale4.Appearance.Ticks.MinorTickLength = 10
        Me.HSlidingScale4.Appearance.Ticks.MinorTicksCount = 9
        Me.HSlidingScale4.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(225, Byte), CType(225, Byte))
        Me.HSlidingScale4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.HSlidingScale4.ForeColor = System.Drawing.Color.Red
        Me.HSlidingScale4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HSlidingScale4.KeyInput.Increment = 1
        Me.HSlidingScale4.KeyInput.KeyDecrement = DraleVik.HSlidingScaleKeyInput.Keys.Next
        Me.HSlidingScale4.KeyInput.KeyIncrement = DraleVik.HSlidingScaleKeyInput.Keys.Prior
        Me.HSlidingScale4.KeyInput.KeyInput = True
        Me.HSlidingScale4.Language = DraleVik.HSlidingScale.LocalLanguage.Default
        Me.HSlidingScale4.Location = New System.Drawing.Point(40, 216)
        Me.HSlidingScale4.Name = "HSlidingScale4"
        Me.HSlidingScale4.Orientamento = System.Windows.Forms.Orientation.Horizontal
        Me.HSlidingScale4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HSlidingScale4.ScaleProperties.Format = "Default"
        Me.HSlidingScale4.ScaleProperties.ScalePosition = DraleVik.HSlidingScaleMeasurement.ScalePositions.Top
        Me.HSlidingScale4.ScaleProperties.ScaleRange = 200
        Me.HSlidingScale4.ScaleProperties.ScaleType = DraleVik.HSlidingScaleMeasurement.TypesScale.Unlimited
        Me.HSlidingScale4.ScaleProperties.Unit = "m"
        Me.HSlidingScale4.Size = New System.Drawing.Size(328, 64)
        Me.HSlidingScale4.TabIndex = 5
        Me.HSlidingScale4.Values.Max = 1020
        Me.HSlidingScale4.Values.Min = 20
        Me.HSlidingScale4.Values.Tooltip = True
        Me.HSlidingScale4.Values.Value = 0
        Me.HSlidingScale4.Values.ValueInString = "0m"
        '
        'HSlidingScale5
        '
        Me.HSlidingScale5.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.HSlidingScale5.Appearance.Color3D = System.Drawing.Color.FromArgb(CType(50, Byte), CType(50, Byte), CType(50, Byte))
        Me.HSlidingScale5.Appearance.NeedleColor = System.Drawing.Color.Red
        Me.HSlidingScale5.Appearance.Style3D = False
        Me.HSlidingScale5.Appearance.Ticks.MajorTickColor = System.Drawing.Color.Black
        Me.HSlidingScale5.Appearance.Ticks.MajorTickLength = CType(15, Short)
        Me.HSlidingScale5.Appearance.Ticks.MajorTicksCount = 5
        Me.HSlidingScale5.Appearance.Ticks.MinorTickColor = System.Drawing.Color.Black
        Me.HSlidingScale5.Appearance.Ticks.MinorTickLength = 10
        Me.HSlidingScale5.Appearance.Ticks.MinorTicksCount = 4
        Me.HSlidingScale5.BackColor = System.Drawing.Color.FromArgb(CType(128, Byte), CType(255, Byte), CType(0, Byte))
        Me.HSlidingScale5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.HSlidingScale5.ForeColor = System.Drawing.Color.Fuchsia
        Me.HSlidingScale5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HSlidingScale5.KeyInput.Increment = 1
        Me.HSlidingScale5.KeyInput.KeyDecrement = DraleVik.HSlidingScaleKeyInput.Keys.Next
        Me.HSlidingScale5.KeyInput.KeyIncrement = DraleVik.HSlidingScaleKeyInput.Keys.Prior
        Me.HSlidingScale5.KeyInput.KeyInput = False
        Me.HSlidingScale5.Language = DraleVik.HSlidingScale.LocalLanguage.Default
        Me.HSlidingScale5.Location = New System.Drawing.Point(40, 376)
        Me.HSlidingScale5.Name = "HSlidingScale5"
        Me.HSlidingScale5.Orientamento = System.Windows.Forms.Orientation.Horizontal
        Me.HSlidingScale5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HSlidingScale5.ScaleProperties.Format = "Default"
        Me.HSlidingScale5.ScaleProperties.ScalePosition = DraleVik.HSlidingScaleMeasurement.ScalePositions.Top
        Me.HSlidingScale5.ScaleProperties.ScaleRange = 100
        Me.HSlidingScale5.ScaleProperties.ScaleType = DraleVik.HSlidingScaleMeasurement.TypesScale.Unlimited
        Me.HSlidingScale5.ScaleProperties.Unit = "V"
        Me.HSlidingScale5.Size = New System.Drawing.Size(328, 64)
        Me.HSlidingScale5.TabIndex = 6
        Me.HSlidingScale5.Values.Max = 100
        Me.HSlidingScale5.Values.Min = 0
        Me.HSlidingScale5.Values.Tooltip = True
        Me.HSlidingScale5.Values.Value = 0
        Me.HSlidingScale5.Values.ValueInString = "0"
        '
        'HSlidingScale6
        '
        Me.HSlidingScale6.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.HSlidingScale6.Appearance.Color3D = System.Drawing.Color.White
        Me.HSlidingScale6.Appearance.NeedleColor = System.Drawing.Color.Red
        Me.HSlidingScale6.Appearance.Ticks.MajorTickColor = System.Drawing.Color.Red
        Me.HSlidingScale6.Appearance.Ticks.MajorTickLength = CType(15, Short)
        Me.HSlidingScale6.Appearance.Ticks.MajorTicksCount = 5
        Me.HSlidingScale6.Appearance.Ticks.MinorTickColor = System.Drawing.Color.White
        Me.HSlidingScale6.Appearance.Ticks.MinorTickLength = 10
        Me.HSlidingScale6.Appearance.Ticks.MinorTicksCount = 4
        Me.HSlidingScale6.BackColor = System.Drawing.Color.Black
        Me.HSlidingScale6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.HSlidingScale6.ForeColor = System.Drawing.Color.Lime
        Me.HSlidingScale6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HSlidingScale6.KeyInput.Increment = 1
        Me.HSlidingScale6.KeyInput.KeyDecrement = DraleVik.HSlidingScaleKeyInput.Keys.Next
        Me.HSlidingScale6.KeyInput.KeyIncrement = DraleVik.HSlidingScaleKeyInput.Keys.Prior
        Me.HSlidingScale6.KeyInput.KeyInput = False
        Me.HSlidingScale6.Language = DraleVik.HSlidingScale.LocalLanguage.Default
        Me.HSlidingScale6.Location = New System.Drawing.Point(40, 456)
        Me.HSlidingScale6.Name = "HSlidingScale6"
        Me.HSlidingScale6.Orientamento = System.Windows.Forms.Orientation.Horizontal
        Me.HSlidingScale6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HSlidingScale6.ScaleProperties.Format = "Default"
        Me.HSlidingScale6.ScaleProperties.ScalePosition = DraleVik.HSlidingScaleMeasurement.ScalePositions.Top
        Me.HSlidingScale6.ScaleProperties.ScaleRange = 100
        Me.HSlidingScale6.ScaleProperties.ScaleType = DraleVik.HSlidingScaleMeasurement.TypesScale.Unlimited
        Me.HSlidingScale6.ScaleProperties.Unit = "%"
        Me.HSlidingScale6.Size = New System.Drawing.Size(328, 64)
        Me.HSlidingScale6.TabIndex = 7
        Me.HSlidingScale6.Values.Max = 100
        Me.HSlidingScale6.Values.Min = 0
        Me.HSlidingScale6.Values.Tooltip = True
        Me.HSlidingScale6.Values.Value = 0
        Me.HSlidingScale6.Values.ValueInString = "0"
        '
        'HSlidingScale7
        '
        Me.HSlidingScale7.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.HSlidingScale7.Appearance.Color3D = System.Drawing.Color.FromArgb(CType(50, Byte), CType(50, Byte), CType(50, Byte))
        Me.HSlidingScale7.Appearance.NeedleColor = System.Drawing.Color.Red
        Me.HSlidingScale7.Appearance.Ticks.MajorTickColor = System.Drawing.Color.Lime
        Me.HSlidingScale7.Appearance.Ticks.MajorTickLength = CType(15, Short)
        Me.HSlidingScale7.Appearance.Ticks.MajorTicksCount = 5
        Me.HSlidingScale7.Appearance.Ticks.MinorTickColor = System.Drawing.Color.Aqua
        Me.HSlidingScale7.Appearance.Ticks.MinorTickLength = 10
        Me.HSlidingScale7.Appearance.Ticks.MinorTicksCount = 4
        Me.HSlidingScale7.BackColor = System.Drawing.Color.White
        Me.HSlidingScale7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.HSlidingScale7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HSlidingScale7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HSlidingScale7.KeyInput.Increment = 1
        Me.HSlidingScale7.KeyInput.KeyDecrement = DraleVik.HSlidingScaleKeyInput.Keys.Next
        Me.HSlidingScale7.KeyInput.KeyIncrement = DraleVik.HSlidingScaleKeyInput.Keys.Prior
        Me.HSlidingScale7.KeyInput.KeyInput = False
        Me.HSlidingScale7.Language = DraleVik.HSlidingScale.LocalLanguage.Default
        Me.HSlidingScale7.Location = New System.Drawing.Point(160, 528)
        Me.HSlidingScale7.Name = "HSlidingScale7"
        Me.HSlidingScale7.Orientamento = System.Windows.Forms.Orientation.Horizontal
        Me.HSlidingScale7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HSlidingScale7.ScaleProperties.Format = "Default"
        Me.HSlidingScale7.ScaleProperties.ScalePosition = DraleVik.HSlidingScaleMeasurement.ScalePositions.Top
        Me.HSlidingScale7.ScaleProperties.ScaleRange = 100
        Me.HSlidingScale7.ScaleProperties.ScaleType = DraleVik.HSlidingScaleMeasurement.TypesScale.Unlimited
        Me.HSlidingScale7.ScaleProperties.Unit = ""
        Me.HSlidingScale7.Size = New System.Drawing.Size(88, 64)
        Me.HSlidingScale7.TabIndex = 8
        Me.HSlidingScale7.Values.Max = 100
        Me.HSlidingScale7.Values.Min = 0
        Me.HSlidingScale7.Values.Tooltip = True
        Me.HSlidingScale7.Values.Value = 0
        Me.HSlidingScale7.Values.ValueInString = "0"
        '
        'VSlidingScale1
        '
        Me.VSlidingScale1.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.VSlidingScale1.Appearance.Color3D = System.Drawing.Color.FromArgb(CType(50, Byte), CType(50, Byte), CType(50, Byte))
        Me.VSlidingScale1.Appearance.NeedleColor = System.Drawing.Color.Red
        Me.VSlidingScale1.Appearance.Ticks.MajorTickColor = System.Drawing.Color.Black
        Me.VSlidingScale1.Appearance.Ticks.MajorTickLength = CType(15, Short)
        Me.VSlidingScale1.Appearance.Ticks.MajorTicksCount = 5
        Me.VSlidingScale1.Appearance.Ticks.MinorTickColor = System.Drawing.Color.Black
        Me.VSlidingScale1.Appearance.Ticks.MinorTickLength = 10
        Me.VSlidingScale1.Appearance.Ticks.MinorTicksCount = 4
        Me.VSlidingScale1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.VSlidingScale1.KeyInput.Increment = 1
        Me.VSlidingScale1.KeyInput.KeyDecrement = DraleVik.VSlidingScaleKeyInput.Keys.Next
        Me.VSlidingScale1.KeyInput.KeyIncrement = DraleVik.VSlidingScaleKeyInput.Keys.Prior
        Me.VSlidingScale1.KeyInput.KeyInput = False
        Me.VSlidingScale1.Language = DraleVik.VSlidingScale.LocalLanguage.Default
        Me.VSlidingScale1.Location = New System.Drawing.Point(567, 10)
        Me.VSlidingScale1.Name = "VSlidingScale1"
        Me.VSlidingScale1.Orientamento = System.Windows.Forms.Orientation.Vertical
        Me.VSlidingScale1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VSlidingScale1.ScaleProperties.Format = "Default"
        Me.VSlidingScale1.ScaleProperties.ScalePosition = DraleVik.VSlidingScaleMeasurement.ScalePositions.Left
        Me.VSlidingScale1.ScaleProperties.ScaleRange = 100
        Me.VSlidingScale1.ScaleProperties.ScaleType = DraleVik.VSlidingScaleMeasurement.TypesScale.Unlimited
        Me.VSlidingScale1.ScaleProperties.Unit = ""
        Me.VSlidingScale1.Size = New System.Drawing.Size(64, 278)
        Me.VSlidingScale1.TabIndex = 9
        Me.VSlidingScale1.Values.Max = 100
        Me.VSlidingScale1.Values.Min = 0
        Me.VSlidingScale1.Values.Tooltip = True
        Me.VSlidingScale1.Values.Value = 0
        Me.VSlidingScale1.Values.ValueInString = Nothing
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(511, 290)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(180, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "ScaleType = ScalesType.Unlimited"
        '
        'VSlidingScale2
        '
        Me.VSlidingScale2.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.VSlidingScale2.Appearance.Color3D = System.Drawing.Color.FromArgb(CType(54, Byte), CType(54, Byte), CType(54, Byte))
        Me.VSlidingScale2.Appearance.NeedleColor = System.Drawing.Color.White
        Me.VSlidingScale2.Appearance.Ticks.MajorTickColor = System.Drawing.Color.Lime
        Me.VSlidingScale2.Appearance.Ticks.MajorTickLength = CType(15, Short)
        Me.VSlidingScale2.Appearance.Ticks.MajorTicksCount = 5
        Me.VSlidingScale2.Appearance.Ticks.MinorTickColor = System.Drawing.Color.Aqua
        Me.VSlidingScale2.Appearance.Ticks.MinorTickLength = 10
        Me.VSlidingScale2.Appearance.Ticks.MinorTicksCount = 4
        Me.VSlidingScale2.BackColor = System.Drawing.Color.Red
        Me.VSlidingScale2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.VSlidingScale2.ForeColor = System.Drawing.Color.White
        Me.VSlidingScale2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.VSlidingScale2.KeyInput.Increment = 1
        Me.VSlidingScale2.KeyInput.KeyDecrement = DraleVik.VSlidingScaleKeyInput.Keys.Next
        Me.VSlidingScale2.KeyInput.KeyIncrement = DraleVik.VSlidingScaleKeyInput.Keys.Prior
        Me.VSlidingScale2.KeyInput.KeyInput = True
        Me.VSlidingScale2.Language = DraleVik.VSlidingScale.LocalLanguage.Default
        Me.VSlidingScale2.Location = New System.Drawing.Point(767, 10)
        Me.VSlidingScale2.Name = "VSlidingScale2"
        Me.VSlidingScale2.Orientamento = System.Windows.Forms.Orientation.Vertical
        Me.VSlidingScale2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VSlidingScale2.ScaleProperties.Format = "Default"
        Me.VSlidingScale2.ScaleProperties.ScalePosition = DraleVik.VSlidingScaleMeasurement.ScalePositions.Left
        Me.VSlidingScale2.ScaleProperties.ScaleRange = 100
        Me.VSlidingScale2.ScaleProperties.ScaleType = DraleVik.VSlidingScaleMeasurement.TypesScale.Circular
        Me.VSlidingScale2.ScaleProperties.Unit = "$"
        Me.VSlidingScale2.Size = New System.Drawing.Size(64, 278)
        Me.VSlidingScale2.TabIndex = 11
        Me.VSlidingScale2.Values.Max = 100
        Me.VSlidingScale2.Values.Min = 0
        Me.VSlidingScale2.Values.Tooltip = True
        Me.VSlidingScale2.Values.Value = 0
        Me.VSlidingScale2.Values.ValueInString = "0$"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(711, 290)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(172, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "ScaleType = ScalesType.Circular"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'VSlidingScale3
        '
        Me.VSlidingScale3.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.VSlidingScale3.Appearance.Color3D = System.Drawing.Color.Green
        Me.VSlidingScale3.Appearance.NeedleColor = System.Drawing.Color.FromArgb(CType(170, Byte), CType(0, Byte), CType(170, Byte))
        Me.VSlidingScale3.Appearance.Ticks.MajorTickColor = System.Drawing.Color.FromArgb(CType(106, Byte), CType(106, Byte), CType(255, Byte))
        Me.VSlidingScale3.Appearance.Ticks.MajorTickLength = CType(15, Short)
        Me.VSlidingScale3.Appearance.Ticks.MajorTicksCount = 5
        Me.VSlidingScale3.Appearance.Ticks.MinorTickColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(0, Byte), CType(128, Byte))
        Me.VSlidingScale3.Appearance.Ticks.MinorTickLength = 10
        Me.VSlidingScale3.Appearance.Ticks.MinorTicksCount = 10
        Me.VSlidingScale3.BackColor = System.Drawing.Color.White
        Me.VSlidingScale3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.VSlidingScale3.ForeColor = System.Drawing.Color.Red
        Me.VSlidingScale3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.VSlidingScale3.KeyInput.Increment = 1
        Me.VSlidingScale3.KeyInput.KeyDecrement = DraleVik.VSlidingScaleKeyInput.Keys.Next
        Me.VSlidingScale3.KeyInput.KeyIncrement = DraleVik.VSlidingScaleKeyInput.Keys.Prior
        Me.VSlidingScale3.KeyInput.KeyInput = False
        Me.VSlidingScale3.Language = DraleVik.VSlidingScale.LocalLanguage.Default
        Me.VSlidingScale3.Location = New System.Drawing.Point(520, 312)
        Me.VSlidingScale3.Name = "VSlidingScale3"
        Me.VSlidingScale3.Orientamento = System.Windows.Forms.Orientation.Vertical
        Me.VSlidingScale3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VSlidingScale3.ScaleProperties.Format = "N"
        Me.VSlidingScale3.ScaleProperties.ScalePosition = DraleVik.VSlidingScaleMeasurement.ScalePositions.Left
        Me.VSlidingScale3.ScaleProperties.ScaleRange = 100
        Me.VSlidingScale3.ScaleProperties.ScaleType = DraleVik.VSlidingScaleMeasurement.TypesScale.Unlimited
        Me.VSlidingScale3.ScaleProperties.Unit = "K"
        Me.VSlidingScale3.Size = New System.Drawing.Size(64, 278)
        Me.VSlidingScale3.TabIndex = 13
        Me.VSlidingScale3.Values.Max = 100
        Me.VSlidingScale3.Values.Min = 0
        Me.VSlidingScale3.Values.Tooltip = True
        Me.VSlidingScale3.Values.Value = 0
        Me.VSlidingScale3.Values.ValueInString = "0K"
        '
        'VSlidingScale4
        '
        Me.VSlidingScale4.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.VSlidingScale4.Appearance.Color3D = System.Drawing.Color.FromArgb(CType(50, Byte), CType(50, Byte), CType(50, Byte))
        Me.VSlidingScale4.Appearance.NeedleColor = System.Drawing.Color.Red
        Me.VSlidingScale4.Appearance.Style3D = False
        Me.VSlidingScale4.Appearance.Ticks.MajorTickColor = System.Drawing.Color.Black
        Me.VSlidingScale4.Appearance.Ticks.MajorTickLength = CType(15, Short)
        Me.VSlidingScale4.Appearance.Ticks.MajorTicksCount = 5
        Me.VSlidingScale4.Appearance.Ticks.MinorTickColor = System.Drawing.Color.Black
        Me.VSlidingScale4.Appearance.Ticks.MinorTickLength = 10
        Me.VSlidingScale4.Appearance.Ticks.MinorTicksCount = 4
        Me.VSlidingScale4.BackColor = System.Drawing.Color.FromArgb(CType(205, Byte), CType(205, Byte), CType(205, Byte))
        Me.VSlidingScale4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.VSlidingScale4.KeyInput.Increment = 1
        Me.VSlidingScale4.KeyInput.KeyDecrement = DraleVik.VSlidingScaleKeyInput.Keys.Next
        Me.VSlidingScale4.KeyInput.KeyIncrement = DraleVik.VSlidingScaleKeyInput.Keys.Prior
        Me.VSlidingScale4.KeyInput.KeyInput = False
        Me.VSlidingScale4.Language = DraleVik.VSlidingScale.LocalLanguage.Default
        Me.VSlidingScale4.Location = New System.Drawing.Point(616, 312)
        Me.VSlidingScale4.Name = "VSlidingScale4"
        Me.VSlidingScale4.Orientamento = System.Windows.Forms.Orientation.Vertical
        Me.VSlidingScale4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VSlidingScale4.ScaleProperties.Format = "Default"
        Me.VSlidingScale4.ScaleProperties.ScalePosition = DraleVik.VSlidingScaleMeasurement.ScalePositions.Left
        Me.VSlidingScale4.ScaleProperties.ScaleRange = 100
        Me.VSlidingScale4.ScaleProperties.ScaleType = DraleVik.VSlidingScaleMeasurement.TypesScale.Unlimited
        Me.VSlidingScale4.ScaleProperties.Unit = ""
        Me.VSlidingScale4.Size = New System.Drawing.Size(64, 278)
        Me.VSlidingScale4.TabIndex = 14
        Me.VSlidingScale4.Values.Max = 100
        Me.VSlidingScale4.Values.Min = 0
        Me.VSlidingScale4.Values.Tooltip = True
        Me.VSlidingScale4.Values.Value = 0
        Me.VSlidingScale4.Values.ValueInString = "0"
        '
        'VSlidingScale5
        '
        Me.VSlidingScale5.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.VSlidingScale5.Appearance.Color3D = System.Drawing.Color.FromArgb(CType(50, Byte), CType(50, Byte), CType(50, Byte))
        Me.VSlidingScale5.Appearance.NeedleColor = System.Drawing.Color.Yellow
        Me.VSlidingScale5.Appearance.Style3D = False
        Me.VSlidingScale5.Appearance.Ticks.MajorTickColor = System.Drawing.Color.Aqua
        Me.VSlidingScale5.Appearance.Ticks.MajorTickLength = CType(8, Short)
        Me.VSlidingScale5.Appearance.Ticks.MajorTicksCount = 5
        Me.VSlidingScale5.Appearance.Ticks.MinorTickColor = System.Drawing.Color.White
        Me.VSlidingScale5.Appearance.Ticks.MinorTickLength = 26
        Me.VSlidingScale5.Appearance.Ticks.MinorTicksCount = 4
        Me.VSlidingScale5.BackColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(0, Byte), CType(128, Byte))
        Me.VSlidingScale5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.VSlidingScale5.ForeColor = System.Drawing.Color.Lime
        Me.VSlidingScale5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.VSlidingScale5.KeyInput.Increment = 1
        Me.VSlidingScale5.KeyInput.KeyDecrement = DraleVik.VSlidingScaleKeyInput.Keys.Next
        Me.VSlidingScale5.KeyInput.KeyIncrement = DraleVik.VSlidingScaleKeyInput.Keys.Prior
        Me.VSlidingScale5.KeyInput.KeyInput = False
        Me.VSlidingScale5.Language = DraleVik.VSlidingScale.LocalLanguage.Default
        Me.VSlidingScale5.Location = New System.Drawing.Point(712, 312)
        Me.VSlidingScale5.Name = "VSlidingScale5"
        Me.VSlidingScale5.Orientamento = System.Windows.Forms.Orientation.Vertical
        Me.VSlidingScale5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VSlidingScale5.ScaleProperties.Format = "Default"
        Me.VSlidingScale5.ScaleProperties.ScalePosition = DraleVik.VSlidingScaleMeasurement.ScalePositions.Left
        Me.VSlidingScale5.ScaleProperties.ScaleRange = 100
        Me.VSlidingScale5.ScaleProperties.ScaleType = DraleVik.VSlidingScaleMeasurement.TypesScale.Unlimited
        Me.VSlidingScale5.ScaleProperties.Unit = "m"
        Me.VSlidingScale5.Size = New System.Drawing.Size(64, 278)
        Me.VSlidingScale5.TabIndex = 15
        Me.VSlidingScale5.Values.Max = 100
        Me.VSlidingScale5.Values.Min = 0
        Me.VSlidingScale5.Values.Tooltip = True
        Me.VSlidingScale5.Values.Value = 0
        Me.VSlidingScale5.Values.ValueInString = "0"
        '
        'VSlidingScale6
        '
        Me.VSlidingScale6.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.VSlidingScale6.Appearance.Color3D = System.Drawing.Color.FromArgb(CType(255, Byte), CType(55, Byte), CType(255, Byte))
        Me.VSlidingScale6.Appearance.NeedleColor = System.Drawing.Color.FromArgb(CType(202, Byte), CType(0, Byte), CType(202, Byte))
        Me.VSlidingScale6.Appearance.Ticks.MajorTickColor = System.Drawing.Color.Lime
        Me.VSlidingScale6.Appearance.Ticks.MajorTickLength = CType(15, Short)
        Me.VSlidingScale6.Appearance.Ticks.MajorTicksCount = 5
        Me.VSlidingScale6.Appearance.Ticks.MinorTickColor = System.Drawing.Color.Aqua
        Me.VSlidingScale6.Appearance.Ticks.MinorTickLength = 10
        Me.VSlidingScale6.Appearance.Ticks.MinorTicksCount = 4
        Me.VSlidingScale6.BackColor = System.Drawing.Color.FromArgb(CType(23, Byte), CType(23, Byte), CType(23, Byte))
        Me.VSlidingScale6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.VSlidingScale6.ForeColor = System.Drawing.Color.White
        Me.VSlidingScale6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.VSlidingScale6.KeyInput.Increment = 1
        Me.VSlidingScale6.KeyInput.KeyDecrement = DraleVik.VSlidingScaleKeyInput.Keys.Next
        Me.VSlidingScale6.KeyInput.KeyIncrement = DraleVik.VSlidingScaleKeyInput.Keys.Prior
        Me.VSlidingScale6.KeyInput.KeyInput = False
        Me.VSlidingScale6.Language = DraleVik.VSlidingScale.LocalLanguage.Default
        Me.VSlidingScale6.Location = New System.Drawing.Point(808, 312)
        Me.VSlidingScale6.Name = "VSlidingScale6"
        Me.VSlidingScale6.Orientamento = System.Windows.Forms.Orientation.Vertical
        Me.VSlidingScale6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VSlidingScale6.ScaleProperties.Format = "Default"
        Me.VSlidingScale6.ScaleProperties.ScalePosition = DraleVik.VSlidingScaleMeasurement.ScalePositions.Left
        Me.VSlidingScale6.ScaleProperties.ScaleRange = 100
        Me.VSlidingScale6.ScaleProperties.ScaleType = DraleVik.VSlidingScaleMeasurement.TypesScale.Unlimited
        Me.VSlidingScale6.ScaleProperties.Unit = "Hz"
        Me.VSlidingScale6.Size = New System.Drawing.Size(64, 278)
        Me.VSlidingScale6.TabIndex = 16
        Me.VSlidingScale6.Values.Max = 100
        Me.VSlidingScale6.Values.Min = 0
        Me.VSlidingScale6.Values.Tooltip = True
        Me.VSlidingScale6.Values.Value = 0
        Me.VSlidingScale6.Values.ValueInString = "0"
        '
        'VSlidingScale7
        '
        Me.VSlidingScale7.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.SunkenInner
        Me.VSlidingScale7.Appearance.Color3D = System.Drawing.Color.FromArgb(CType(255, Byte), CType(128, Byte), CType(0, Byte))
        Me.VSlidingScale7.Appearance.NeedleColor = System.Drawing.Color.Aqua
        Me.VSlidingScale7.Appearance.Ticks.MajorTickColor = System.Drawing.Color.Red
        Me.VSlidingScale7.Appearance.Ticks.MajorTickLength = CType(15, Short)
        Me.VSlidingScale7.Appearance.Ticks.MajorTicksCount = 5
        Me.VSlidingScale7.Appearance.Ticks.MinorTickColor = System.Drawing.Color.Lime
        Me.VSlidingScale7.Appearance.Ticks.MinorTickLength = 4
        Me.VSlidingScale7.Appearance.Ticks.MinorTicksCount = 4
        Me.VSlidingScale7.BackColor = System.Drawing.Color.White
        Me.VSlidingScale7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.VSlidingScale7.ForeColor = System.Drawing.Color.Maroon
        Me.VSlidingScale7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.VSlidingScale7.KeyInput.Increment = 1
        Me.VSlidingScale7.KeyInput.KeyDecrement = DraleVik.VSlidingScaleKeyInput.Keys.Next
        Me.VSlidingScale7.KeyInput.KeyIncrement = DraleVik.VSlidingScaleKeyInput.Keys.Prior
        Me.VSlidingScale7.KeyInput.KeyInput = False
        Me.VSlidingScale7.Language = DraleVik.VSlidingScale.LocalLanguage.Default
        Me.VSlidingScale7.Location = New System.Drawing.Point(904, 408)
        Me.VSlidingScale7.Name = "VSlidingScale7"
        Me.VSlidingScale7.Orientamento = System.Windows.Forms.Orientation.Vertical
        Me.VSlidingScale7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VSlidingScale7.ScaleProperties.Format = "Default"
        Me.VSlidingScale7.ScaleProperties.ScalePosition = DraleVik.VSlidingScaleMeasurement.ScalePositions.Left
        Me.VSlidingScale7.ScaleProperties.ScaleRange = 100
        Me.VSlidingScale7.ScaleProperties.ScaleType = DraleVik.VSlidingScaleMeasurement.TypesScale.Unlimited
        Me.VSlidingScale7.ScaleProperties.Unit = ""
        Me.VSlidingScale7.Size = New System.Drawing.Size(88, 64)
        Me.VSlidingScale7.TabIndex = 17
        Me.VSlidingScale7.Values.Max = 100
        Me.VSlidingScale7.Values.Min = 0
        Me.VSlidingScale7.Values.Tooltip = True
        Me.VSlidingScale7.Values.Value = 0
        Me.VSlidingScale7.Values.ValueInString = "0"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1016, 597)
        Me.Controls.Add(Me.VSlidingScale7)
        Me.Controls.Add(Me.VSlidingScale6)
        Me.Controls.Add(Me.VSlidingScale5)
        Me.Controls.Add(Me.VSlidingScale4)
        Me.Controls.Add(Me.VSlidingScale3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.VSlidingScale2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.VSlidingScale1)
        Me.Controls.Add(Me.HSlidingScale7)
        Me.Controls.Add(Me.HSlidingScale6)
        Me.Controls.Add(Me.HSlidingScale5)
        Me.Controls.Add(Me.HSlidingScale4)
        Me.Controls.Add(Me.HSlidingScale3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.HSlidingScale2)
        Me.Controls.Add(Me.HSlidingScale1)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Demo HSlidingScale and VSlidingScale in VB"
        Me.ResumeLayout(False)

    End Sub

#End Region
    Friend WithEvents HSlidingScale1 As DraleVik.HSlidingScale
    Friend WithEvents HSlidingScale2 As DraleVik.HSlidingScale
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents HSlidingScale3 As DraleVik.HSlidingScale
    Friend WithEvents HSlidingScale4 As DraleVik.HSlidingScale
    Friend WithEvents HSlidingScale5 As DraleVik.HSlidingScale
    Friend WithEvents HSlidingScale6 As DraleVik.HSlidingScale
    Friend WithEvents HSlidingScale7 As DraleVik.HSlidingScale
    Friend WithEvents VSlidingScale1 As DraleVik.VSlidingScale
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents VSlidingScale2 As DraleVik.VSlidingScale
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents VSlidingScale3 As DraleVik.VSlidingScale
    Friend WithEvents VSlidingScale4 As DraleVik.VSlidingScale
    Friend WithEvents VSlidingScale5 As DraleVik.VSlidingScale
    Friend WithEvents VSlidingScale6 As DraleVik.VSlidingScale
    Friend WithEvents VSlidingScale7 As DraleVik.VSlidingScale

End Class
