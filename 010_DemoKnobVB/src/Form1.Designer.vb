Partial Public Class Form1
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

    Friend WithEvents knbZodiacMars As DraleVik.Knob
    Friend WithEvents knbZodiacMoon As DraleVik.Knob
    Friend WithEvents knbZodiacEarth As DraleVik.Knob
    Friend WithEvents btnCreateKnob As System.Windows.Forms.Button
    Friend WithEvents btnDisposeKnob As System.Windows.Forms.Button
    Friend WithEvents Knob15 As DraleVik.Knob
    Friend WithEvents knbZodiacSun As DraleVik.Knob
    Friend WithEvents Knob13 As DraleVik.Knob
    Friend WithEvents Knob12 As DraleVik.Knob
    Friend WithEvents Knob11 As DraleVik.Knob
    Friend WithEvents Knob10 As DraleVik.Knob
    Friend WithEvents Knob9 As DraleVik.Knob
    Friend WithEvents Knob8 As DraleVik.Knob
    Friend WithEvents Knob7 As DraleVik.Knob
    Friend WithEvents Knob6 As DraleVik.Knob
    Friend WithEvents Knob5 As DraleVik.Knob
    Friend WithEvents Knob4 As DraleVik.Knob
    Friend WithEvents Knob3 As DraleVik.Knob
    Friend WithEvents Knob2 As DraleVik.Knob
    Friend WithEvents Knob1 As DraleVik.Knob
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.knbZodiacMars = New DraleVik.Knob()
        Me.knbZodiacMoon = New DraleVik.Knob()
        Me.knbZodiacEarth = New DraleVik.Knob()
        Me.btnCreateKnob = New System.Windows.Forms.Button()
        Me.btnDisposeKnob = New System.Windows.Forms.Button()
        Me.Knob15 = New DraleVik.Knob()
        Me.knbZodiacSun = New DraleVik.Knob()
        Me.Knob13 = New DraleVik.Knob()
        Me.Knob12 = New DraleVik.Knob()
        Me.Knob11 = New DraleVik.Knob()
        Me.Knob10 = New DraleVik.Knob()
        Me.Knob9 = New DraleVik.Knob()
        Me.Knob8 = New DraleVik.Knob()
        Me.Knob7 = New DraleVik.Knob()
        Me.Knob6 = New DraleVik.Knob()
        Me.Knob5 = New DraleVik.Knob()
        Me.Knob4 = New DraleVik.Knob()
        Me.Knob3 = New DraleVik.Knob()
        Me.Knob2 = New DraleVik.Knob()
        Me.Knob1 = New DraleVik.Knob()
        Me.SuspendLayout()
        '
        'knbZodiacMars
        '
        Me.knbZodiacMars.Appearance.ArcEnd = 270.0!
        Me.knbZodiacMars.Appearance.ArcStart = 270.0!
        Me.knbZodiacMars.Appearance.BackgroundScale.BackgroundScale = False
        Me.knbZodiacMars.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.knbZodiacMars.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Red
        Me.knbZodiacMars.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.knbZodiacMars.Appearance.BackgroundScale.Gradient = True
        Me.knbZodiacMars.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.knbZodiacMars.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.knbZodiacMars.Appearance.BorderProperties.BorderLight = System.Drawing.Color.Transparent
        Me.knbZodiacMars.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Transparent
        Me.knbZodiacMars.Appearance.BorderProperties.BorderWidth = CType(0, Short)
        Me.knbZodiacMars.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Red
        Me.knbZodiacMars.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Point
        Me.knbZodiacMars.Appearance.CursorProperties.CursorWidth = 6
        Me.knbZodiacMars.Appearance.CursorProperties.TraceCursor = False
        Me.knbZodiacMars.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.knbZodiacMars.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.knbZodiacMars.Appearance.Divisions.Divisions = True
        Me.knbZodiacMars.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.knbZodiacMars.Appearance.Divisions.MayorColor = System.Drawing.Color.Transparent
        Me.knbZodiacMars.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.knbZodiacMars.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.knbZodiacMars.Appearance.Divisions.NumberOfDivisions = CType(12, Short)
        Me.knbZodiacMars.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.knbZodiacMars.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.knbZodiacMars.Appearance.Labels = False
        Me.knbZodiacMars.Appearance.Radius = 40.0!
        Me.knbZodiacMars.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob
        Me.knbZodiacMars.BackColor = System.Drawing.Color.Transparent
        Me.knbZodiacMars.BackgroundTransparent = True
        Me.knbZodiacMars.Cursor = System.Windows.Forms.Cursors.Hand
        Me.knbZodiacMars.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.knbZodiacMars.ForeColor = System.Drawing.Color.Fuchsia
        Me.knbZodiacMars.KeyInput.Increment = 1.0!
        Me.knbZodiacMars.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.knbZodiacMars.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.knbZodiacMars.KeyInput.KeyInput = True
        Me.knbZodiacMars.Language = DraleVik.Knob.LocalLanguage.Default
        Me.knbZodiacMars.Location = New System.Drawing.Point(808, 376)
        Me.knbZodiacMars.Name = "knbZodiacMars"
        Me.knbZodiacMars.ScaleProperties.Format = "Default"
        Me.knbZodiacMars.ScaleProperties.Invert = False
        Me.knbZodiacMars.ScaleProperties.Unit = ""
        Me.knbZodiacMars.Size = New System.Drawing.Size(200, 200)
        Me.knbZodiacMars.TabIndex = 65
        Me.knbZodiacMars.Values.Max = 11
        Me.knbZodiacMars.Values.Max_Visible = True
        Me.knbZodiacMars.Values.Min = 0
        Me.knbZodiacMars.Values.Min_Visible = False
        Me.knbZodiacMars.Values.Tooltip = False
        Me.knbZodiacMars.Values.Value = 7
        Me.knbZodiacMars.Values.ValueInString = "7"
        '
        'knbZodiacMoon
        '
        Me.knbZodiacMoon.Appearance.ArcEnd = 270.0!
        Me.knbZodiacMoon.Appearance.ArcStart = 270.0!
        Me.knbZodiacMoon.Appearance.BackgroundScale.BackgroundScale = False
        Me.knbZodiacMoon.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.knbZodiacMoon.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Red
        Me.knbZodiacMoon.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.knbZodiacMoon.Appearance.BackgroundScale.Gradient = True
        Me.knbZodiacMoon.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.knbZodiacMoon.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.knbZodiacMoon.Appearance.BorderProperties.BorderLight = System.Drawing.Color.Transparent
        Me.knbZodiacMoon.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Transparent
        Me.knbZodiacMoon.Appearance.BorderProperties.BorderWidth = CType(0, Short)
        Me.knbZodiacMoon.Appearance.CursorProperties.CursorColor = System.Drawing.Color.White
        Me.knbZodiacMoon.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Point
        Me.knbZodiacMoon.Appearance.CursorProperties.CursorWidth = 4
        Me.knbZodiacMoon.Appearance.CursorProperties.TraceCursor = False
        Me.knbZodiacMoon.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.knbZodiacMoon.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.knbZodiacMoon.Appearance.Divisions.Divisions = True
        Me.knbZodiacMoon.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.knbZodiacMoon.Appearance.Divisions.MayorColor = System.Drawing.Color.Transparent
        Me.knbZodiacMoon.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.knbZodiacMoon.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.knbZodiacMoon.Appearance.Divisions.NumberOfDivisions = CType(12, Short)
        Me.knbZodiacMoon.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.knbZodiacMoon.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.knbZodiacMoon.Appearance.Labels = False
        Me.knbZodiacMoon.Appearance.Radius = 50.0!
        Me.knbZodiacMoon.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob
        Me.knbZodiacMoon.BackColor = System.Drawing.Color.Transparent
        Me.knbZodiacMoon.BackgroundTransparent = True
        Me.knbZodiacMoon.Cursor = System.Windows.Forms.Cursors.Hand
        Me.knbZodiacMoon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.knbZodiacMoon.ForeColor = System.Drawing.Color.Fuchsia
        Me.knbZodiacMoon.KeyInput.Increment = 1.0!
        Me.knbZodiacMoon.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.knbZodiacMoon.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.knbZodiacMoon.KeyInput.KeyInput = True
        Me.knbZodiacMoon.Language = DraleVik.Knob.LocalLanguage.Default
        Me.knbZodiacMoon.Location = New System.Drawing.Point(808, 373)
        Me.knbZodiacMoon.Name = "knbZodiacMoon"
        Me.knbZodiacMoon.ScaleProperties.Format = "Default"
        Me.knbZodiacMoon.ScaleProperties.Invert = False
        Me.knbZodiacMoon.ScaleProperties.Unit = ""
        Me.knbZodiacMoon.Size = New System.Drawing.Size(200, 200)
        Me.knbZodiacMoon.TabIndex = 64
        Me.knbZodiacMoon.Values.Max = 11
        Me.knbZodiacMoon.Values.Max_Visible = True
        Me.knbZodiacMoon.Values.Min = 0
        Me.knbZodiacMoon.Values.Min_Visible = False
        Me.knbZodiacMoon.Values.Tooltip = False
        Me.knbZodiacMoon.Values.Value = 1
        Me.knbZodiacMoon.Values.ValueInString = "1"
        '
        'knbZodiacEarth
        '
        Me.knbZodiacEarth.Appearance.ArcEnd = 270.0!
        Me.knbZodiacEarth.Appearance.ArcStart = 270.0!
        Me.knbZodiacEarth.Appearance.BackgroundScale.BackgroundScale = False
        Me.knbZodiacEarth.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.knbZodiacEarth.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Red
        Me.knbZodiacEarth.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.knbZodiacEarth.Appearance.BackgroundScale.Gradient = True
        Me.knbZodiacEarth.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.knbZodiacEarth.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.knbZodiacEarth.Appearance.BorderProperties.BorderLight = System.Drawing.Color.Transparent
        Me.knbZodiacEarth.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Transparent
        Me.knbZodiacEarth.Appearance.BorderProperties.BorderWidth = CType(0, Short)
        Me.knbZodiacEarth.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Blue
        Me.knbZodiacEarth.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Point
        Me.knbZodiacEarth.Appearance.CursorProperties.CursorWidth = 8
        Me.knbZodiacEarth.Appearance.CursorProperties.TraceCursor = False
        Me.knbZodiacEarth.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.knbZodiacEarth.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.knbZodiacEarth.Appearance.Divisions.Divisions = True
        Me.knbZodiacEarth.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.knbZodiacEarth.Appearance.Divisions.MayorColor = System.Drawing.Color.Transparent
        Me.knbZodiacEarth.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.knbZodiacEarth.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.knbZodiacEarth.Appearance.Divisions.NumberOfDivisions = CType(12, Short)
        Me.knbZodiacEarth.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.knbZodiacEarth.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.knbZodiacEarth.Appearance.Labels = False
        Me.knbZodiacEarth.Appearance.Radius = 60.0!
        Me.knbZodiacEarth.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob
        Me.knbZodiacEarth.BackColor = System.Drawing.Color.Transparent
        Me.knbZodiacEarth.BackgroundTransparent = True
        Me.knbZodiacEarth.Cursor = System.Windows.Forms.Cursors.Hand
        Me.knbZodiacEarth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.knbZodiacEarth.ForeColor = System.Drawing.Color.Fuchsia
        Me.knbZodiacEarth.KeyInput.Increment = 1.0!
        Me.knbZodiacEarth.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.knbZodiacEarth.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.knbZodiacEarth.KeyInput.KeyInput = True
        Me.knbZodiacEarth.Language = DraleVik.Knob.LocalLanguage.Default
        Me.knbZodiacEarth.Location = New System.Drawing.Point(808, 376)
        Me.knbZodiacEarth.Name = "knbZodiacEarth"
        Me.knbZodiacEarth.ScaleProperties.Format = "Default"
        Me.knbZodiacEarth.ScaleProperties.Invert = False
        Me.knbZodiacEarth.ScaleProperties.Unit = ""
        Me.knbZodiacEarth.Size = New System.Drawing.Size(200, 200)
        Me.knbZodiacEarth.TabIndex = 63
        Me.knbZodiacEarth.Values.Max = 11
        Me.knbZodiacEarth.Values.Max_Visible = True
        Me.knbZodiacEarth.Values.Min = 0
        Me.knbZodiacEarth.Values.Min_Visible = False
        Me.knbZodiacEarth.Values.Tooltip = False
        Me.knbZodiacEarth.Values.Value = 4
        Me.knbZodiacEarth.Values.ValueInString = "4"
        '
        'btnCreateKnob
        '
        Me.btnCreateKnob.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCreateKnob.Location = New System.Drawing.Point(832, 351)
        Me.btnCreateKnob.Name = "btnCreateKnob"
        Me.btnCreateKnob.Size = New System.Drawing.Size(83, 24)
        Me.btnCreateKnob.TabIndex = 46
        Me.btnCreateKnob.Text = "Create Knob"
        '
        'btnDisposeKnob
        '
        Me.btnDisposeKnob.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDisposeKnob.Enabled = False
        Me.btnDisposeKnob.Location = New System.Drawing.Point(918, 351)
        Me.btnDisposeKnob.Name = "btnDisposeKnob"
        Me.btnDisposeKnob.Size = New System.Drawing.Size(83, 24)
        Me.btnDisposeKnob.TabIndex = 47
        Me.btnDisposeKnob.Text = "Dispose Knob"
        '
        'Knob15
        '
        Me.Knob15.Appearance.ArcEnd = 270.0!
        Me.Knob15.Appearance.ArcStart = 269.0!
        Me.Knob15.Appearance.BackgroundScale.BackgroundScale = False
        Me.Knob15.Appearance.BackgroundScale.BackgroundScaleWidth = 11
        Me.Knob15.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.Knob15.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.Knob15.Appearance.BackgroundScale.Gradient = True
        Me.Knob15.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.Knob15.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.Knob15.Appearance.BorderProperties.BorderLight = System.Drawing.Color.White
        Me.Knob15.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Black
        Me.Knob15.Appearance.BorderProperties.BorderWidth = CType(14, Short)
        Me.Knob15.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Aqua
        Me.Knob15.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Bevel
        Me.Knob15.Appearance.CursorProperties.CursorWidth = 2
        Me.Knob15.Appearance.CursorProperties.TraceCursor = False
        Me.Knob15.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.Knob15.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.Knob15.Appearance.Divisions.Divisions = True
        Me.Knob15.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.Knob15.Appearance.Divisions.MayorColor = System.Drawing.Color.Transparent
        Me.Knob15.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.Knob15.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.Knob15.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.Knob15.Appearance.FrontColor = System.Drawing.Color.Gray
        Me.Knob15.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Knob15.Appearance.Labels = False
        Me.Knob15.Appearance.Radius = 35.5!
        Me.Knob15.Appearance.Style = DraleVik.Appearance.StyleKnob.KnobHorizontalBar
        Me.Knob15.BackColor = System.Drawing.Color.Transparent
        Me.Knob15.BackgroundTransparent = True
        Me.Knob15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Knob15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Knob15.ForeColor = System.Drawing.Color.Navy
        Me.Knob15.KeyInput.Increment = 1.0!
        Me.Knob15.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.Knob15.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.Knob15.KeyInput.KeyInput = True
        Me.Knob15.Language = DraleVik.Knob.LocalLanguage.Spanish
        Me.Knob15.Location = New System.Drawing.Point(11, 212)
        Me.Knob15.Name = "Knob15"
        Me.Knob15.ScaleProperties.Format = "Default"
        Me.Knob15.ScaleProperties.Invert = False
        Me.Knob15.ScaleProperties.Unit = ""
        Me.Knob15.Size = New System.Drawing.Size(200, 200)
        Me.Knob15.TabIndex = 62
        Me.Knob15.Values.Max = 10
        Me.Knob15.Values.Max_Visible = False
        Me.Knob15.Values.Min = 0
        Me.Knob15.Values.Min_Visible = False
        Me.Knob15.Values.Tooltip = False
        Me.Knob15.Values.Value = 0
        Me.Knob15.Values.ValueInString = "0"
        '
        'knbZodiacSun
        '
        Me.knbZodiacSun.Appearance.ArcEnd = 270.0!
        Me.knbZodiacSun.Appearance.ArcStart = 270.0!
        Me.knbZodiacSun.Appearance.BackgroundScale.BackgroundScale = False
        Me.knbZodiacSun.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.knbZodiacSun.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Red
        Me.knbZodiacSun.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.knbZodiacSun.Appearance.BackgroundScale.Gradient = True
        Me.knbZodiacSun.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.knbZodiacSun.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.knbZodiacSun.Appearance.BorderProperties.BorderLight = System.Drawing.Color.Transparent
        Me.knbZodiacSun.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Transparent
        Me.knbZodiacSun.Appearance.BorderProperties.BorderWidth = CType(0, Short)
        Me.knbZodiacSun.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Yellow
        Me.knbZodiacSun.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Point
        Me.knbZodiacSun.Appearance.CursorProperties.CursorWidth = 10
        Me.knbZodiacSun.Appearance.CursorProperties.TraceCursor = False
        Me.knbZodiacSun.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.knbZodiacSun.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.knbZodiacSun.Appearance.Divisions.Divisions = True
        Me.knbZodiacSun.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.knbZodiacSun.Appearance.Divisions.MayorColor = System.Drawing.Color.Transparent
        Me.knbZodiacSun.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.knbZodiacSun.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.knbZodiacSun.Appearance.Divisions.NumberOfDivisions = CType(12, Short)
        Me.knbZodiacSun.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.knbZodiacSun.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.knbZodiacSun.Appearance.Labels = False
        Me.knbZodiacSun.Appearance.Radius = 80.0!
        Me.knbZodiacSun.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob
        Me.knbZodiacSun.BackColor = System.Drawing.Color.Turquoise
        Me.knbZodiacSun.BackgroundImage = CType(resources.GetObject("knbZodiacSun.BackgroundImage"), System.Drawing.Image)
        Me.knbZodiacSun.Cursor = System.Windows.Forms.Cursors.Hand
        Me.knbZodiacSun.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.knbZodiacSun.ForeColor = System.Drawing.Color.Fuchsia
        Me.knbZodiacSun.KeyInput.Increment = 1.0!
        Me.knbZodiacSun.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.knbZodiacSun.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.knbZodiacSun.KeyInput.KeyInput = True
        Me.knbZodiacSun.Language = DraleVik.Knob.LocalLanguage.Default
        Me.knbZodiacSun.Location = New System.Drawing.Point(809, 378)
        Me.knbZodiacSun.Name = "knbZodiacSun"
        Me.knbZodiacSun.ScaleProperties.Format = "Default"
        Me.knbZodiacSun.ScaleProperties.Invert = False
        Me.knbZodiacSun.ScaleProperties.Unit = ""
        Me.knbZodiacSun.Size = New System.Drawing.Size(200, 200)
        Me.knbZodiacSun.TabIndex = 61
        Me.knbZodiacSun.Values.Max = 11
        Me.knbZodiacSun.Values.Max_Visible = True
        Me.knbZodiacSun.Values.Min = 0
        Me.knbZodiacSun.Values.Min_Visible = False
        Me.knbZodiacSun.Values.Tooltip = False
        Me.knbZodiacSun.Values.Value = 0
        Me.knbZodiacSun.Values.ValueInString = "0"
        '
        'Knob13
        '
        Me.Knob13.Appearance.ArcEnd = 320.0!
        Me.Knob13.Appearance.ArcStart = 40.0!
        Me.Knob13.Appearance.BackgroundScale.BackgroundScale = False
        Me.Knob13.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.Knob13.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.Knob13.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.Knob13.Appearance.BackgroundScale.Gradient = True
        Me.Knob13.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.Knob13.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.Knob13.Appearance.BorderProperties.BorderLight = System.Drawing.Color.Transparent
        Me.Knob13.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Transparent
        Me.Knob13.Appearance.BorderProperties.BorderWidth = CType(0, Short)
        Me.Knob13.Appearance.CursorProperties.CursorColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.Knob13.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Square
        Me.Knob13.Appearance.CursorProperties.CursorWidth = 3
        Me.Knob13.Appearance.CursorProperties.TraceCursor = False
        Me.Knob13.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Knob13.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.Knob13.Appearance.Divisions.Divisions = True
        Me.Knob13.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.Knob13.Appearance.Divisions.MayorColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Knob13.Appearance.Divisions.MediumColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Knob13.Appearance.Divisions.MinorColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Knob13.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.Knob13.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.Knob13.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Knob13.Appearance.Labels = True
        Me.Knob13.Appearance.Radius = 55.5!
        Me.Knob13.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob
        Me.Knob13.BackColor = System.Drawing.Color.Transparent
        Me.Knob13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Knob13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Knob13.ForeColor = System.Drawing.Color.Fuchsia
        Me.Knob13.KeyInput.Increment = 1.0!
        Me.Knob13.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.Knob13.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.Knob13.KeyInput.KeyInput = True
        Me.Knob13.Language = DraleVik.Knob.LocalLanguage.Spanish
        Me.Knob13.Location = New System.Drawing.Point(574, 416)
        Me.Knob13.Name = "Knob13"
        Me.Knob13.ScaleProperties.Format = "Default"
        Me.Knob13.ScaleProperties.Invert = False
        Me.Knob13.ScaleProperties.Unit = ""
        Me.Knob13.Size = New System.Drawing.Size(184, 184)
        Me.Knob13.TabIndex = 60
        Me.Knob13.Values.Max = 10
        Me.Knob13.Values.Max_Visible = True
        Me.Knob13.Values.Min = 0
        Me.Knob13.Values.Min_Visible = True
        Me.Knob13.Values.Tooltip = True
        Me.Knob13.Values.Value = 0
        Me.Knob13.Values.ValueInString = "0"
        '
        'Knob12
        '
        Me.Knob12.Appearance.ArcEnd = 110.0!
        Me.Knob12.Appearance.ArcStart = 250.0!
        Me.Knob12.Appearance.BackgroundScale.BackgroundScale = True
        Me.Knob12.Appearance.BackgroundScale.BackgroundScaleWidth = 14
        Me.Knob12.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.Knob12.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.Knob12.Appearance.BackgroundScale.Gradient = True
        Me.Knob12.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.Knob12.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.Knob12.Appearance.BorderProperties.BorderLight = System.Drawing.Color.Transparent
        Me.Knob12.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Transparent
        Me.Knob12.Appearance.BorderProperties.BorderWidth = CType(0, Short)
        Me.Knob12.Appearance.CursorProperties.CursorColor = System.Drawing.Color.White
        Me.Knob12.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Square
        Me.Knob12.Appearance.CursorProperties.CursorWidth = 3
        Me.Knob12.Appearance.CursorProperties.TraceCursor = False
        Me.Knob12.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Red
        Me.Knob12.Appearance.Divisions.DivisionLength = CType(13, Short)
        Me.Knob12.Appearance.Divisions.Divisions = True
        Me.Knob12.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.Knob12.Appearance.Divisions.MayorColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Knob12.Appearance.Divisions.MediumColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.Knob12.Appearance.Divisions.MinorColor = System.Drawing.Color.Purple
        Me.Knob12.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.Knob12.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.Knob12.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Knob12.Appearance.Labels = True
        Me.Knob12.Appearance.Radius = 57.5!
        Me.Knob12.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob
        Me.Knob12.BackColor = System.Drawing.Color.Transparent
        Me.Knob12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Knob12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Knob12.ForeColor = System.Drawing.Color.Fuchsia
        Me.Knob12.KeyInput.Increment = 1.0!
        Me.Knob12.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.Knob12.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.Knob12.KeyInput.KeyInput = True
        Me.Knob12.Language = DraleVik.Knob.LocalLanguage.Spanish
        Me.Knob12.Location = New System.Drawing.Point(470, 400)
        Me.Knob12.Name = "Knob12"
        Me.Knob12.ScaleProperties.Format = "Default"
        Me.Knob12.ScaleProperties.Invert = False
        Me.Knob12.ScaleProperties.Unit = ""
        Me.Knob12.Size = New System.Drawing.Size(184, 184)
        Me.Knob12.TabIndex = 59
        Me.Knob12.Values.Max = 10
        Me.Knob12.Values.Max_Visible = True
        Me.Knob12.Values.Min = 0
        Me.Knob12.Values.Min_Visible = True
        Me.Knob12.Values.Tooltip = True
        Me.Knob12.Values.Value = 0
        Me.Knob12.Values.ValueInString = "0"
        '
        'Knob11
        '
        Me.Knob11.Appearance.ArcEnd = 20.0!
        Me.Knob11.Appearance.ArcStart = 160.0!
        Me.Knob11.Appearance.BackgroundScale.BackgroundScale = False
        Me.Knob11.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.Knob11.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.Knob11.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.Knob11.Appearance.BackgroundScale.Gradient = True
        Me.Knob11.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.Knob11.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.Knob11.Appearance.BorderProperties.BorderLight = System.Drawing.Color.Transparent
        Me.Knob11.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Transparent
        Me.Knob11.Appearance.BorderProperties.BorderWidth = CType(0, Short)
        Me.Knob11.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Yellow
        Me.Knob11.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Square
        Me.Knob11.Appearance.CursorProperties.CursorWidth = 3
        Me.Knob11.Appearance.CursorProperties.TraceCursor = False
        Me.Knob11.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Red
        Me.Knob11.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.Knob11.Appearance.Divisions.Divisions = True
        Me.Knob11.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.Knob11.Appearance.Divisions.MayorColor = System.Drawing.Color.Red
        Me.Knob11.Appearance.Divisions.MediumColor = System.Drawing.Color.Red
        Me.Knob11.Appearance.Divisions.MinorColor = System.Drawing.Color.Red
        Me.Knob11.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.Knob11.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.Knob11.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Knob11.Appearance.Labels = True
        Me.Knob11.Appearance.Radius = 66.5!
        Me.Knob11.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob
        Me.Knob11.BackColor = System.Drawing.Color.Transparent
        Me.Knob11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Knob11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Knob11.ForeColor = System.Drawing.Color.Fuchsia
        Me.Knob11.KeyInput.Increment = 1.0!
        Me.Knob11.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.Knob11.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.Knob11.KeyInput.KeyInput = True
        Me.Knob11.Language = DraleVik.Knob.LocalLanguage.Spanish
        Me.Knob11.Location = New System.Drawing.Point(218, 408)
        Me.Knob11.Name = "Knob11"
        Me.Knob11.ScaleProperties.Format = "Default"
        Me.Knob11.ScaleProperties.Invert = False
        Me.Knob11.ScaleProperties.Unit = ""
        Me.Knob11.Size = New System.Drawing.Size(224, 224)
        Me.Knob11.TabIndex = 58
        Me.Knob11.Values.Max = 10
        Me.Knob11.Values.Max_Visible = True
        Me.Knob11.Values.Min = 0
        Me.Knob11.Values.Min_Visible = True
        Me.Knob11.Values.Tooltip = True
        Me.Knob11.Values.Value = 0
        Me.Knob11.Values.ValueInString = "0V"
        '
        'Knob10
        '
        Me.Knob10.Appearance.ArcEnd = 270.0!
        Me.Knob10.Appearance.ArcStart = 270.0!
        Me.Knob10.Appearance.BackgroundScale.BackgroundScale = True
        Me.Knob10.Appearance.BackgroundScale.BackgroundScaleWidth = 25
        Me.Knob10.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Aqua
        Me.Knob10.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.Knob10.Appearance.BackgroundScale.Gradient = True
        Me.Knob10.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Blue
        Me.Knob10.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(45, Byte), Integer))
        Me.Knob10.Appearance.BorderProperties.BorderLight = System.Drawing.Color.Transparent
        Me.Knob10.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Transparent
        Me.Knob10.Appearance.BorderProperties.BorderWidth = CType(0, Short)
        Me.Knob10.Appearance.CursorProperties.CursorColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(83, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.Knob10.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Square
        Me.Knob10.Appearance.CursorProperties.CursorWidth = 3
        Me.Knob10.Appearance.CursorProperties.TraceCursor = False
        Me.Knob10.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.White
        Me.Knob10.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.Knob10.Appearance.Divisions.Divisions = True
        Me.Knob10.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.Knob10.Appearance.Divisions.MayorColor = System.Drawing.Color.White
        Me.Knob10.Appearance.Divisions.MediumColor = System.Drawing.Color.White
        Me.Knob10.Appearance.Divisions.MinorColor = System.Drawing.Color.White
        Me.Knob10.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.Knob10.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.Knob10.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Knob10.Appearance.Labels = True
        Me.Knob10.Appearance.Radius = 49.5!
        Me.Knob10.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob
        Me.Knob10.BackColor = System.Drawing.Color.Transparent
        Me.Knob10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Knob10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Knob10.ForeColor = System.Drawing.Color.Red
        Me.Knob10.KeyInput.Increment = 1.0!
        Me.Knob10.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.Knob10.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.Knob10.KeyInput.KeyInput = True
        Me.Knob10.Language = DraleVik.Knob.LocalLanguage.Default
        Me.Knob10.Location = New System.Drawing.Point(24, 413)
        Me.Knob10.Name = "Knob10"
        Me.Knob10.ScaleProperties.Format = "Default"
        Me.Knob10.ScaleProperties.Invert = False
        Me.Knob10.ScaleProperties.Unit = ""
        Me.Knob10.Size = New System.Drawing.Size(160, 160)
        Me.Knob10.TabIndex = 57
        Me.Knob10.Values.Max = 10
        Me.Knob10.Values.Max_Visible = True
        Me.Knob10.Values.Min = 0
        Me.Knob10.Values.Min_Visible = False
        Me.Knob10.Values.Tooltip = True
        Me.Knob10.Values.Value = 0
        Me.Knob10.Values.ValueInString = "0"
        '
        'Knob9
        '
        Me.Knob9.Appearance.ArcEnd = 270.0!
        Me.Knob9.Appearance.ArcStart = 270.0!
        Me.Knob9.Appearance.BackgroundScale.BackgroundScale = True
        Me.Knob9.Appearance.BackgroundScale.BackgroundScaleWidth = 23
        Me.Knob9.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Red
        Me.Knob9.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Blue
        Me.Knob9.Appearance.BackgroundScale.Gradient = True
        Me.Knob9.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Yellow
        Me.Knob9.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Green
        Me.Knob9.Appearance.BorderProperties.BorderLight = System.Drawing.Color.Transparent
        Me.Knob9.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Transparent
        Me.Knob9.Appearance.BorderProperties.BorderWidth = CType(0, Short)
        Me.Knob9.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Blue
        Me.Knob9.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Point
        Me.Knob9.Appearance.CursorProperties.CursorWidth = 15
        Me.Knob9.Appearance.CursorProperties.TraceCursor = False
        Me.Knob9.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.Knob9.Appearance.Divisions.DivisionLength = CType(5, Short)
        Me.Knob9.Appearance.Divisions.Divisions = True
        Me.Knob9.Appearance.Divisions.DivisionWidth = CType(34, Short)
        Me.Knob9.Appearance.Divisions.MayorColor = System.Drawing.Color.Red
        Me.Knob9.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.Knob9.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.Knob9.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.Knob9.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.Knob9.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Knob9.Appearance.Labels = True
        Me.Knob9.Appearance.Radius = 62.5!
        Me.Knob9.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob
        Me.Knob9.BackColor = System.Drawing.Color.Transparent
        Me.Knob9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Knob9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Knob9.ForeColor = System.Drawing.Color.Black
        Me.Knob9.KeyInput.Increment = 1.0!
        Me.Knob9.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.Knob9.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.Knob9.KeyInput.KeyInput = True
        Me.Knob9.Language = DraleVik.Knob.LocalLanguage.Spanish
        Me.Knob9.Location = New System.Drawing.Point(630, 215)
        Me.Knob9.Name = "Knob9"
        Me.Knob9.ScaleProperties.Format = "Default"
        Me.Knob9.ScaleProperties.Invert = False
        Me.Knob9.ScaleProperties.Unit = ""
        Me.Knob9.Size = New System.Drawing.Size(200, 200)
        Me.Knob9.TabIndex = 56
        Me.Knob9.Values.Max = 10
        Me.Knob9.Values.Max_Visible = True
        Me.Knob9.Values.Min = 0
        Me.Knob9.Values.Min_Visible = False
        Me.Knob9.Values.Tooltip = True
        Me.Knob9.Values.Value = 0
        Me.Knob9.Values.ValueInString = "0$"
        '
        'Knob8
        '
        Me.Knob8.Appearance.ArcEnd = 270.0!
        Me.Knob8.Appearance.ArcStart = 270.0!
        Me.Knob8.Appearance.BackgroundScale.BackgroundScale = True
        Me.Knob8.Appearance.BackgroundScale.BackgroundScaleWidth = 11
        Me.Knob8.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.Knob8.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.Knob8.Appearance.BackgroundScale.Gradient = True
        Me.Knob8.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.Knob8.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.Knob8.Appearance.BorderProperties.BorderLight = System.Drawing.Color.White
        Me.Knob8.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Black
        Me.Knob8.Appearance.BorderProperties.BorderWidth = CType(18, Short)
        Me.Knob8.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Red
        Me.Knob8.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Bevel
        Me.Knob8.Appearance.CursorProperties.CursorWidth = 2
        Me.Knob8.Appearance.CursorProperties.TraceCursor = False
        Me.Knob8.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.Knob8.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.Knob8.Appearance.Divisions.Divisions = True
        Me.Knob8.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.Knob8.Appearance.Divisions.MayorColor = System.Drawing.Color.Transparent
        Me.Knob8.Appearance.Divisions.MediumColor = System.Drawing.Color.Transparent
        Me.Knob8.Appearance.Divisions.MinorColor = System.Drawing.Color.Transparent
        Me.Knob8.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.Knob8.Appearance.FrontColor = System.Drawing.Color.Gray
        Me.Knob8.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Knob8.Appearance.Labels = True
        Me.Knob8.Appearance.Radius = 63.5!
        Me.Knob8.Appearance.Style = DraleVik.Appearance.StyleKnob.KnobHorizontalBar
        Me.Knob8.BackColor = System.Drawing.Color.Transparent
        Me.Knob8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Knob8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Knob8.ForeColor = System.Drawing.Color.Navy
        Me.Knob8.KeyInput.Increment = 1.0!
        Me.Knob8.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.Knob8.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.Knob8.KeyInput.KeyInput = True
        Me.Knob8.Language = DraleVik.Knob.LocalLanguage.Spanish
        Me.Knob8.Location = New System.Drawing.Point(5, 205)
        Me.Knob8.Name = "Knob8"
        Me.Knob8.ScaleProperties.Format = "Default"
        Me.Knob8.ScaleProperties.Invert = False
        Me.Knob8.ScaleProperties.Unit = ""
        Me.Knob8.Size = New System.Drawing.Size(211, 211)
        Me.Knob8.TabIndex = 55
        Me.Knob8.Values.Max = 10
        Me.Knob8.Values.Max_Visible = True
        Me.Knob8.Values.Min = 0
        Me.Knob8.Values.Min_Visible = False
        Me.Knob8.Values.Tooltip = False
        Me.Knob8.Values.Value = 0
        Me.Knob8.Values.ValueInString = "0"
        '
        'Knob7
        '
        Me.Knob7.Appearance.ArcEnd = 290.0!
        Me.Knob7.Appearance.ArcStart = 250.0!
        Me.Knob7.Appearance.BackgroundScale.BackgroundScale = False
        Me.Knob7.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.Knob7.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.Knob7.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.Knob7.Appearance.BackgroundScale.Gradient = True
        Me.Knob7.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.Knob7.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.Knob7.Appearance.BorderProperties.BorderLight = System.Drawing.Color.White
        Me.Knob7.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Black
        Me.Knob7.Appearance.BorderProperties.BorderWidth = CType(0, Short)
        Me.Knob7.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Red
        Me.Knob7.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Square
        Me.Knob7.Appearance.CursorProperties.CursorWidth = 3
        Me.Knob7.Appearance.CursorProperties.TraceCursor = True
        Me.Knob7.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.Knob7.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.Knob7.Appearance.Divisions.Divisions = True
        Me.Knob7.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.Knob7.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.Knob7.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.Knob7.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.Knob7.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.Knob7.Appearance.FrontColor = System.Drawing.Color.White
        Me.Knob7.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Knob7.Appearance.Labels = True
        Me.Knob7.Appearance.Radius = 62.5!
        Me.Knob7.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob
        Me.Knob7.BackColor = System.Drawing.Color.Transparent
        Me.Knob7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Knob7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Knob7.ForeColor = System.Drawing.Color.Purple
        Me.Knob7.KeyInput.Increment = 1.0!
        Me.Knob7.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.Knob7.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.Knob7.KeyInput.KeyInput = True
        Me.Knob7.Language = DraleVik.Knob.LocalLanguage.Spanish
        Me.Knob7.Location = New System.Drawing.Point(422, 208)
        Me.Knob7.Name = "Knob7"
        Me.Knob7.ScaleProperties.Format = "Default"
        Me.Knob7.ScaleProperties.Invert = False
        Me.Knob7.ScaleProperties.Unit = ""
        Me.Knob7.Size = New System.Drawing.Size(200, 200)
        Me.Knob7.TabIndex = 54
        Me.Knob7.Values.Max = 100
        Me.Knob7.Values.Max_Visible = True
        Me.Knob7.Values.Min = -100
        Me.Knob7.Values.Min_Visible = True
        Me.Knob7.Values.Tooltip = True
        Me.Knob7.Values.Value = -40
        Me.Knob7.Values.ValueInString = "-40"
        '
        'Knob6
        '
        Me.Knob6.Appearance.ArcEnd = 270.0!
        Me.Knob6.Appearance.ArcStart = 270.0!
        Me.Knob6.Appearance.BackgroundScale.BackgroundScale = True
        Me.Knob6.Appearance.BackgroundScale.BackgroundScaleWidth = 27
        Me.Knob6.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.Knob6.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.Knob6.Appearance.BackgroundScale.Gradient = False
        Me.Knob6.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.Knob6.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.Knob6.Appearance.BorderProperties.BorderLight = System.Drawing.Color.Transparent
        Me.Knob6.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Transparent
        Me.Knob6.Appearance.BorderProperties.BorderWidth = CType(0, Short)
        Me.Knob6.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Black
        Me.Knob6.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Square
        Me.Knob6.Appearance.CursorProperties.CursorWidth = 1
        Me.Knob6.Appearance.CursorProperties.TraceCursor = True
        Me.Knob6.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Transparent
        Me.Knob6.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.Knob6.Appearance.Divisions.Divisions = True
        Me.Knob6.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.Knob6.Appearance.Divisions.MayorColor = System.Drawing.Color.Lime
        Me.Knob6.Appearance.Divisions.MediumColor = System.Drawing.Color.Lime
        Me.Knob6.Appearance.Divisions.MinorColor = System.Drawing.Color.Lime
        Me.Knob6.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.Knob6.Appearance.FrontColor = System.Drawing.Color.Transparent
        Me.Knob6.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Knob6.Appearance.Labels = True
        Me.Knob6.Appearance.Radius = 66.5!
        Me.Knob6.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob
        Me.Knob6.BackColor = System.Drawing.Color.Transparent
        Me.Knob6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Knob6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Knob6.ForeColor = System.Drawing.Color.Lime
        Me.Knob6.KeyInput.Increment = 1.0!
        Me.Knob6.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.Knob6.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.Knob6.KeyInput.KeyInput = True
        Me.Knob6.Language = DraleVik.Knob.LocalLanguage.Spanish
        Me.Knob6.Location = New System.Drawing.Point(215, 208)
        Me.Knob6.Name = "Knob6"
        Me.Knob6.ScaleProperties.Format = "Default"
        Me.Knob6.ScaleProperties.Invert = False
        Me.Knob6.ScaleProperties.Unit = ""
        Me.Knob6.Size = New System.Drawing.Size(200, 200)
        Me.Knob6.TabIndex = 53
        Me.Knob6.Values.Max = 10
        Me.Knob6.Values.Max_Visible = True
        Me.Knob6.Values.Min = 0
        Me.Knob6.Values.Min_Visible = False
        Me.Knob6.Values.Tooltip = True
        Me.Knob6.Values.Value = 0
        Me.Knob6.Values.ValueInString = "0"
        '
        'Knob5
        '
        Me.Knob5.Appearance.ArcEnd = 290.0!
        Me.Knob5.Appearance.ArcStart = 250.0!
        Me.Knob5.Appearance.BackgroundScale.BackgroundScale = True
        Me.Knob5.Appearance.BackgroundScale.BackgroundScaleWidth = 37
        Me.Knob5.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.Knob5.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.Knob5.Appearance.BackgroundScale.Gradient = True
        Me.Knob5.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.Knob5.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.Knob5.Appearance.BorderProperties.BorderLight = System.Drawing.Color.White
        Me.Knob5.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Black
        Me.Knob5.Appearance.BorderProperties.BorderWidth = CType(10, Short)
        Me.Knob5.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Red
        Me.Knob5.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Square
        Me.Knob5.Appearance.CursorProperties.CursorWidth = 3
        Me.Knob5.Appearance.CursorProperties.TraceCursor = False
        Me.Knob5.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.Knob5.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.Knob5.Appearance.Divisions.Divisions = True
        Me.Knob5.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.Knob5.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.Knob5.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.Knob5.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.Knob5.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.Knob5.Appearance.FrontColor = System.Drawing.Color.Gray
        Me.Knob5.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Knob5.Appearance.Labels = True
        Me.Knob5.Appearance.Radius = 49.5!
        Me.Knob5.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob1
        Me.Knob5.BackColor = System.Drawing.Color.Transparent
        Me.Knob5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Knob5.ForeColor = System.Drawing.Color.Black
        Me.Knob5.KeyInput.Increment = 1.0!
        Me.Knob5.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.Knob5.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.Knob5.KeyInput.KeyInput = True
        Me.Knob5.Language = DraleVik.Knob.LocalLanguage.Spanish
        Me.Knob5.Location = New System.Drawing.Point(817, 4)
        Me.Knob5.Name = "Knob5"
        Me.Knob5.ScaleProperties.Format = "Default"
        Me.Knob5.ScaleProperties.Invert = False
        Me.Knob5.ScaleProperties.Unit = ""
        Me.Knob5.Size = New System.Drawing.Size(200, 200)
        Me.Knob5.TabIndex = 52
        Me.Knob5.Values.Max = 10
        Me.Knob5.Values.Max_Visible = True
        Me.Knob5.Values.Min = 0
        Me.Knob5.Values.Min_Visible = True
        Me.Knob5.Values.Tooltip = True
        Me.Knob5.Values.Value = 0
        Me.Knob5.Values.ValueInString = Nothing
        '
        'Knob4
        '
        Me.Knob4.Appearance.ArcEnd = 290.0!
        Me.Knob4.Appearance.ArcStart = 250.0!
        Me.Knob4.Appearance.BackgroundScale.BackgroundScale = False
        Me.Knob4.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.Knob4.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.Knob4.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.Knob4.Appearance.BackgroundScale.Gradient = True
        Me.Knob4.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.Knob4.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.Knob4.Appearance.BorderProperties.BorderLight = System.Drawing.Color.White
        Me.Knob4.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Black
        Me.Knob4.Appearance.BorderProperties.BorderWidth = CType(10, Short)
        Me.Knob4.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Aqua
        Me.Knob4.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Bevel
        Me.Knob4.Appearance.CursorProperties.CursorWidth = 1
        Me.Knob4.Appearance.CursorProperties.TraceCursor = False
        Me.Knob4.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Red
        Me.Knob4.Appearance.Divisions.DivisionLength = CType(16, Short)
        Me.Knob4.Appearance.Divisions.Divisions = True
        Me.Knob4.Appearance.Divisions.DivisionWidth = CType(8, Short)
        Me.Knob4.Appearance.Divisions.MayorColor = System.Drawing.Color.FromArgb(CType(CType(28, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.Knob4.Appearance.Divisions.MediumColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Knob4.Appearance.Divisions.MinorColor = System.Drawing.Color.Red
        Me.Knob4.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.Knob4.Appearance.FrontColor = System.Drawing.Color.Gray
        Me.Knob4.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Knob4.Appearance.Labels = True
        Me.Knob4.Appearance.Radius = 66.5!
        Me.Knob4.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob
        Me.Knob4.BackColor = System.Drawing.Color.Transparent
        Me.Knob4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Knob4.ForeColor = System.Drawing.Color.Black
        Me.Knob4.KeyInput.Increment = 1.0!
        Me.Knob4.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.Knob4.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.Knob4.KeyInput.KeyInput = True
        Me.Knob4.Language = DraleVik.Knob.LocalLanguage.Spanish
        Me.Knob4.Location = New System.Drawing.Point(602, 8)
        Me.Knob4.Name = "Knob4"
        Me.Knob4.ScaleProperties.Format = "Default"
        Me.Knob4.ScaleProperties.Invert = False
        Me.Knob4.ScaleProperties.Unit = ""
        Me.Knob4.Size = New System.Drawing.Size(216, 216)
        Me.Knob4.TabIndex = 51
        Me.Knob4.Values.Max = 10
        Me.Knob4.Values.Max_Visible = True
        Me.Knob4.Values.Min = -10
        Me.Knob4.Values.Min_Visible = True
        Me.Knob4.Values.Tooltip = True
        Me.Knob4.Values.Value = 0
        Me.Knob4.Values.ValueInString = "0A"
        '
        'Knob3
        '
        Me.Knob3.Appearance.ArcEnd = 270.0!
        Me.Knob3.Appearance.ArcStart = 270.0!
        Me.Knob3.Appearance.BackgroundScale.BackgroundScale = False
        Me.Knob3.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.Knob3.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.Knob3.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.Knob3.Appearance.BackgroundScale.Gradient = True
        Me.Knob3.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.Knob3.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.Knob3.Appearance.BorderProperties.BorderLight = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.Knob3.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Black
        Me.Knob3.Appearance.BorderProperties.BorderWidth = CType(19, Short)
        Me.Knob3.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Red
        Me.Knob3.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Square
        Me.Knob3.Appearance.CursorProperties.CursorWidth = 3
        Me.Knob3.Appearance.CursorProperties.TraceCursor = False
        Me.Knob3.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.Knob3.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.Knob3.Appearance.Divisions.Divisions = True
        Me.Knob3.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.Knob3.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.Knob3.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.Knob3.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.Knob3.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.Knob3.Appearance.FrontColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(108, Byte), Integer), CType(CType(17, Byte), Integer))
        Me.Knob3.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Knob3.Appearance.Labels = True
        Me.Knob3.Appearance.Radius = 57.5!
        Me.Knob3.Appearance.Style = DraleVik.Appearance.StyleKnob.KnobHorizontalBar
        Me.Knob3.BackColor = System.Drawing.Color.Transparent
        Me.Knob3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Knob3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Knob3.ForeColor = System.Drawing.Color.Red
        Me.Knob3.KeyInput.Increment = 1.0!
        Me.Knob3.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.Knob3.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.Knob3.KeyInput.KeyInput = True
        Me.Knob3.Language = DraleVik.Knob.LocalLanguage.Spanish
        Me.Knob3.Location = New System.Drawing.Point(401, 6)
        Me.Knob3.Name = "Knob3"
        Me.Knob3.ScaleProperties.Format = "Default"
        Me.Knob3.ScaleProperties.Invert = False
        Me.Knob3.ScaleProperties.Unit = ""
        Me.Knob3.Size = New System.Drawing.Size(208, 208)
        Me.Knob3.TabIndex = 50
        Me.Knob3.Values.Max = 10
        Me.Knob3.Values.Max_Visible = True
        Me.Knob3.Values.Min = 0
        Me.Knob3.Values.Min_Visible = False
        Me.Knob3.Values.Tooltip = True
        Me.Knob3.Values.Value = 0
        Me.Knob3.Values.ValueInString = "0µF"
        '
        'Knob2
        '
        Me.Knob2.Appearance.ArcEnd = 290.0!
        Me.Knob2.Appearance.ArcStart = 250.0!
        Me.Knob2.Appearance.BackgroundScale.BackgroundScale = False
        Me.Knob2.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.Knob2.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.Knob2.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.Knob2.Appearance.BackgroundScale.Gradient = True
        Me.Knob2.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.Knob2.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.Knob2.Appearance.BorderProperties.BorderLight = System.Drawing.Color.White
        Me.Knob2.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Black
        Me.Knob2.Appearance.BorderProperties.BorderWidth = CType(10, Short)
        Me.Knob2.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Gray
        Me.Knob2.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Point
        Me.Knob2.Appearance.CursorProperties.CursorWidth = 27
        Me.Knob2.Appearance.CursorProperties.TraceCursor = False
        Me.Knob2.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.Knob2.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.Knob2.Appearance.Divisions.Divisions = True
        Me.Knob2.Appearance.Divisions.DivisionWidth = CType(2, Short)
        Me.Knob2.Appearance.Divisions.MayorColor = System.Drawing.Color.Red
        Me.Knob2.Appearance.Divisions.MediumColor = System.Drawing.Color.Blue
        Me.Knob2.Appearance.Divisions.MinorColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Knob2.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.Knob2.Appearance.FrontColor = System.Drawing.Color.Gray
        Me.Knob2.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Knob2.Appearance.Labels = True
        Me.Knob2.Appearance.Radius = 66.5!
        Me.Knob2.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob1
        Me.Knob2.BackColor = System.Drawing.Color.Transparent
        Me.Knob2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Knob2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Knob2.ForeColor = System.Drawing.Color.Blue
        Me.Knob2.KeyInput.Increment = 1.0!
        Me.Knob2.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.Knob2.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.Knob2.KeyInput.KeyInput = True
        Me.Knob2.Language = DraleVik.Knob.LocalLanguage.English
        Me.Knob2.Location = New System.Drawing.Point(199, 8)
        Me.Knob2.Name = "Knob2"
        Me.Knob2.ScaleProperties.Format = "Default"
        Me.Knob2.ScaleProperties.Invert = False
        Me.Knob2.ScaleProperties.Unit = "A"
        Me.Knob2.Size = New System.Drawing.Size(200, 200)
        Me.Knob2.TabIndex = 49
        Me.Knob2.Values.Max = 10
        Me.Knob2.Values.Max_Visible = True
        Me.Knob2.Values.Min = 0
        Me.Knob2.Values.Min_Visible = True
        Me.Knob2.Values.Tooltip = True
        Me.Knob2.Values.Value = 0
        Me.Knob2.Values.ValueInString = "0A"
        '
        'Knob1
        '
        Me.Knob1.Appearance.ArcEnd = 290.0!
        Me.Knob1.Appearance.ArcStart = 250.0!
        Me.Knob1.Appearance.BackgroundScale.BackgroundScale = False
        Me.Knob1.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        Me.Knob1.Appearance.BackgroundScale.FirstColor = System.Drawing.Color.Blue
        Me.Knob1.Appearance.BackgroundScale.FourthColor = System.Drawing.Color.Red
        Me.Knob1.Appearance.BackgroundScale.Gradient = True
        Me.Knob1.Appearance.BackgroundScale.SecondColor = System.Drawing.Color.Green
        Me.Knob1.Appearance.BackgroundScale.ThirdColor = System.Drawing.Color.Yellow
        Me.Knob1.Appearance.BorderProperties.BorderLight = System.Drawing.Color.White
        Me.Knob1.Appearance.BorderProperties.BorderShadow = System.Drawing.Color.Black
        Me.Knob1.Appearance.BorderProperties.BorderWidth = CType(10, Short)
        Me.Knob1.Appearance.CursorProperties.CursorColor = System.Drawing.Color.Black
        Me.Knob1.Appearance.CursorProperties.CursorType = DraleVik.CursorProperties.CursorForm.Bevel
        Me.Knob1.Appearance.CursorProperties.CursorWidth = 1
        Me.Knob1.Appearance.CursorProperties.TraceCursor = False
        Me.Knob1.Appearance.Divisions.ArcBaseColor = System.Drawing.Color.Black
        Me.Knob1.Appearance.Divisions.DivisionLength = CType(10, Short)
        Me.Knob1.Appearance.Divisions.Divisions = True
        Me.Knob1.Appearance.Divisions.DivisionWidth = CType(1, Short)
        Me.Knob1.Appearance.Divisions.MayorColor = System.Drawing.Color.Black
        Me.Knob1.Appearance.Divisions.MediumColor = System.Drawing.Color.Black
        Me.Knob1.Appearance.Divisions.MinorColor = System.Drawing.Color.Black
        Me.Knob1.Appearance.Divisions.NumberOfDivisions = CType(10, Short)
        Me.Knob1.Appearance.FrontColor = System.Drawing.Color.Gray
        Me.Knob1.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Knob1.Appearance.Labels = True
        Me.Knob1.Appearance.Radius = 66.5!
        Me.Knob1.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob1
        Me.Knob1.BackColor = System.Drawing.Color.Transparent
        Me.Knob1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Knob1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Knob1.ForeColor = System.Drawing.Color.Black
        Me.Knob1.KeyInput.Increment = 1.0!
        Me.Knob1.KeyInput.KeyDecrement = DraleVik.KeyInput.Keys.PageDown
        Me.Knob1.KeyInput.KeyIncrement = DraleVik.KeyInput.Keys.PageUp
        Me.Knob1.KeyInput.KeyInput = True
        Me.Knob1.Language = DraleVik.Knob.LocalLanguage.English
        Me.Knob1.Location = New System.Drawing.Point(-1, 8)
        Me.Knob1.Name = "Knob1"
        Me.Knob1.ScaleProperties.Format = "Default"
        Me.Knob1.ScaleProperties.Invert = False
        Me.Knob1.ScaleProperties.Unit = ""
        Me.Knob1.Size = New System.Drawing.Size(200, 200)
        Me.Knob1.TabIndex = 48
        Me.Knob1.Values.Max = 10
        Me.Knob1.Values.Max_Visible = True
        Me.Knob1.Values.Min = 0
        Me.Knob1.Values.Min_Visible = True
        Me.Knob1.Values.Tooltip = True
        Me.Knob1.Values.Value = 0
        Me.Knob1.Values.ValueInString = "0"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.Lime
        Me.ClientSize = New System.Drawing.Size(1016, 597)
        Me.Controls.Add(Me.knbZodiacMars)
        Me.Controls.Add(Me.knbZodiacMoon)
        Me.Controls.Add(Me.knbZodiacEarth)
        Me.Controls.Add(Me.btnCreateKnob)
        Me.Controls.Add(Me.btnDisposeKnob)
        Me.Controls.Add(Me.Knob15)
        Me.Controls.Add(Me.knbZodiacSun)
        Me.Controls.Add(Me.Knob13)
        Me.Controls.Add(Me.Knob12)
        Me.Controls.Add(Me.Knob11)
        Me.Controls.Add(Me.Knob10)
        Me.Controls.Add(Me.Knob9)
        Me.Controls.Add(Me.Knob8)
        Me.Controls.Add(Me.Knob7)
        Me.Controls.Add(Me.Knob6)
        Me.Controls.Add(Me.Knob5)
        Me.Controls.Add(Me.Knob4)
        Me.Controls.Add(Me.Knob3)
        Me.Controls.Add(Me.Knob2)
        Me.Controls.Add(Me.Knob1)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Knob Demo in Visual Basic .NET"
        Me.ResumeLayout(False)

    End Sub

End Class
