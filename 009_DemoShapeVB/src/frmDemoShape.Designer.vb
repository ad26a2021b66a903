Partial Public Class frmDemoShape
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Shape1 As DraleVik.Shape

    Friend WithEvents Shape2 As DraleVik.Shape

    Friend WithEvents Shape3 As DraleVik.Shape

    Friend WithEvents Shape4 As DraleVik.Shape

    Friend WithEvents Shape5 As DraleVik.Shape

    Friend WithEvents Shape6 As DraleVik.Shape

    Friend WithEvents Shape7 As DraleVik.Shape

    Friend WithEvents Shape8 As DraleVik.Shape

    Friend WithEvents Shape10 As DraleVik.Shape

    Friend WithEvents Shape11 As DraleVik.Shape

    Friend WithEvents Shape12 As DraleVik.Shape

    Friend WithEvents Shape13 As DraleVik.Shape

    Friend WithEvents Shape15 As DraleVik.Shape

    Friend WithEvents Shape16 As DraleVik.Shape

    Friend WithEvents Shape17 As DraleVik.Shape

    Friend WithEvents Shape18 As DraleVik.Shape

    Friend WithEvents Shape19 As DraleVik.Shape

    Friend WithEvents Shape20 As DraleVik.Shape

    Friend WithEvents Shape21 As DraleVik.Shape

    Friend WithEvents Shape22 As DraleVik.Shape

    Friend WithEvents Shape14 As DraleVik.Shape

    Friend WithEvents Shape9 As DraleVik.Shape

    Friend WithEvents Shape23 As DraleVik.Shape

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDemoShape))
        Me.Shape1 = New DraleVik.Shape
        Me.Shape2 = New DraleVik.Shape
        Me.Shape3 = New DraleVik.Shape
        Me.Shape4 = New DraleVik.Shape
        Me.Shape5 = New DraleVik.Shape
        Me.Shape6 = New DraleVik.Shape
        Me.Shape7 = New DraleVik.Shape
        Me.Shape8 = New DraleVik.Shape
        Me.Shape10 = New DraleVik.Shape
        Me.Shape11 = New DraleVik.Shape
        Me.Shape12 = New DraleVik.Shape
        Me.Shape13 = New DraleVik.Shape
        Me.Shape15 = New DraleVik.Shape
        Me.Shape16 = New DraleVik.Shape
        Me.Shape17 = New DraleVik.Shape
        Me.Shape18 = New DraleVik.Shape
        Me.Shape19 = New DraleVik.Shape
        Me.Shape20 = New DraleVik.Shape
        Me.Shape21 = New DraleVik.Shape
        Me.Shape22 = New DraleVik.Shape
        Me.Shape14 = New DraleVik.Shape
        Me.Shape9 = New DraleVik.Shape
        Me.Shape23 = New DraleVik.Shape
        Me.SuspendLayout()
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.Color.Transparent
        Me.Shape1.BorderProperties.Border = True
        Me.Shape1.BorderProperties.BorderColor = System.Drawing.Color.Red
        Me.Shape1.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape1.BorderProperties.BorderGradient = False
        Me.Shape1.BorderProperties.BorderWidth = 2
        Me.Shape1.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape1.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape1.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape1.FillColor = System.Drawing.Color.Transparent
        Me.Shape1.GradientProperties.EndColor = System.Drawing.Color.Blue
        Me.Shape1.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape1.GradientProperties.StartColor = System.Drawing.Color.Yellow
        Me.Shape1.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape1.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape1.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape1.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape1.Location = New System.Drawing.Point(0, 32)
        Me.Shape1.Name = "Shape1"
        Me.Shape1.Shape = DraleVik.Shapes.RoundedRectangle
        Me.Shape1.Size = New System.Drawing.Size(145, 145)
        Me.Shape1.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape1.TabIndex = 0
        Me.Shape1.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape1.TextProperties.TextColor = System.Drawing.Color.Black
        Me.Shape1.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape1.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape2
        '
        Me.Shape2.BackColor = System.Drawing.Color.Transparent
        Me.Shape2.BorderProperties.Border = True
        Me.Shape2.BorderProperties.BorderColor = System.Drawing.Color.Red
        Me.Shape2.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape2.BorderProperties.BorderGradient = False
        Me.Shape2.BorderProperties.BorderWidth = 2
        Me.Shape2.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape2.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape2.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape2.FillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape2.GradientProperties.EndColor = System.Drawing.Color.Blue
        Me.Shape2.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape2.GradientProperties.StartColor = System.Drawing.Color.Yellow
        Me.Shape2.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape2.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape2.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape2.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape2.Location = New System.Drawing.Point(155, 32)
        Me.Shape2.Name = "Shape2"
        Me.Shape2.Shape = DraleVik.Shapes.Ellipse
        Me.Shape2.Size = New System.Drawing.Size(145, 145)
        Me.Shape2.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape2.TabIndex = 1
        Me.Shape2.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape2.TextProperties.TextColor = System.Drawing.Color.Black
        Me.Shape2.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape2.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape3
        '
        Me.Shape3.BackColor = System.Drawing.Color.Transparent
        Me.Shape3.BorderProperties.Border = True
        Me.Shape3.BorderProperties.BorderColor = System.Drawing.Color.Red
        Me.Shape3.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape3.BorderProperties.BorderGradient = False
        Me.Shape3.BorderProperties.BorderWidth = 2
        Me.Shape3.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape3.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape3.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape3.FillColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape3.GradientProperties.EndColor = System.Drawing.Color.Blue
        Me.Shape3.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape3.GradientProperties.StartColor = System.Drawing.Color.Yellow
        Me.Shape3.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape3.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape3.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape3.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape3.Location = New System.Drawing.Point(264, 32)
        Me.Shape3.Name = "Shape3"
        Me.Shape3.Shape = DraleVik.Shapes.Rectangle
        Me.Shape3.Size = New System.Drawing.Size(145, 145)
        Me.Shape3.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape3.TabIndex = 2
        Me.Shape3.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape3.TextProperties.TextColor = System.Drawing.Color.Black
        Me.Shape3.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape3.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape4
        '
        Me.Shape4.BackColor = System.Drawing.Color.Transparent
        Me.Shape4.BorderProperties.Border = True
        Me.Shape4.BorderProperties.BorderColor = System.Drawing.Color.Red
        Me.Shape4.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape4.BorderProperties.BorderGradient = True
        Me.Shape4.BorderProperties.BorderWidth = 15
        Me.Shape4.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape4.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape4.BorderProperties.StartColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape4.FillColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape4.GradientProperties.EndColor = System.Drawing.Color.Blue
        Me.Shape4.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape4.GradientProperties.StartColor = System.Drawing.Color.Yellow
        Me.Shape4.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape4.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape4.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape4.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape4.Location = New System.Drawing.Point(400, 32)
        Me.Shape4.Name = "Shape4"
        Me.Shape4.Shape = DraleVik.Shapes.Diamond
        Me.Shape4.Size = New System.Drawing.Size(145, 145)
        Me.Shape4.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape4.TabIndex = 3
        Me.Shape4.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape4.TextProperties.TextColor = System.Drawing.Color.Black
        Me.Shape4.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape4.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape5
        '
        Me.Shape5.BackColor = System.Drawing.Color.Transparent
        Me.Shape5.BorderProperties.Border = True
        Me.Shape5.BorderProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(126, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape5.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.Shape5.BorderProperties.BorderGradient = False
        Me.Shape5.BorderProperties.BorderWidth = 10
        Me.Shape5.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape5.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape5.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape5.FillColor = System.Drawing.Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape5.GradientProperties.EndColor = System.Drawing.Color.Blue
        Me.Shape5.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape5.GradientProperties.StartColor = System.Drawing.Color.Yellow
        Me.Shape5.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape5.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape5.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape5.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape5.Location = New System.Drawing.Point(560, 32)
        Me.Shape5.Name = "Shape5"
        Me.Shape5.Shape = DraleVik.Shapes.Star5Points
        Me.Shape5.Size = New System.Drawing.Size(145, 145)
        Me.Shape5.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape5.TabIndex = 4
        Me.Shape5.TextProperties.DrawText = True
        Me.Shape5.TextProperties.Text = "☞"
        Me.Shape5.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.Shape5.TextProperties.TextColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape5.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape5.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape6
        '
        Me.Shape6.BackColor = System.Drawing.Color.Transparent
        Me.Shape6.BorderProperties.Border = True
        Me.Shape6.BorderProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape6.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape6.BorderProperties.BorderGradient = False
        Me.Shape6.BorderProperties.BorderWidth = 4
        Me.Shape6.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape6.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape6.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape6.FillColor = System.Drawing.Color.Transparent
        Me.Shape6.GradientProperties.EndColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape6.GradientProperties.Gradient = True
        Me.Shape6.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape6.GradientProperties.StartColor = System.Drawing.Color.Yellow
        Me.Shape6.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape6.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape6.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape6.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape6.Location = New System.Drawing.Point(712, 32)
        Me.Shape6.Name = "Shape6"
        Me.Shape6.Shape = DraleVik.Shapes.TriangleUp
        Me.Shape6.Size = New System.Drawing.Size(145, 145)
        Me.Shape6.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape6.TabIndex = 5
        Me.Shape6.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape6.TextProperties.TextColor = System.Drawing.Color.Black
        Me.Shape6.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape6.TextureProperties.BackgroundTexture = CType(resources.GetObject("resource.BackgroundTexture"), System.Drawing.Bitmap)
        Me.Shape6.TextureProperties.Texture = True
        '
        'Shape7
        '
        Me.Shape7.BackColor = System.Drawing.Color.Transparent
        Me.Shape7.BorderProperties.Border = False
        Me.Shape7.BorderProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape7.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape7.BorderProperties.BorderGradient = False
        Me.Shape7.BorderProperties.BorderWidth = 4
        Me.Shape7.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape7.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape7.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape7.FillColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape7.GradientProperties.EndColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape7.GradientProperties.Gradient = True
        Me.Shape7.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape7.GradientProperties.StartColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape7.HatchProperties.HatchBackColor = System.Drawing.Color.FromArgb(CType(CType(137, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape7.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.LightDownwardDiagonal
        Me.Shape7.HatchProperties.PenColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape7.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape7.Location = New System.Drawing.Point(867, 32)
        Me.Shape7.Name = "Shape7"
        Me.Shape7.Shape = DraleVik.Shapes.Pentagon
        Me.Shape7.Size = New System.Drawing.Size(145, 145)
        Me.Shape7.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape7.TabIndex = 6
        Me.Shape7.TextProperties.DrawText = True
        Me.Shape7.TextProperties.Text = "♠♣♥♦"
        Me.Shape7.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape7.TextProperties.TextColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape7.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape7.TextureProperties.BackgroundTexture = CType(resources.GetObject("resource.BackgroundTexture1"), System.Drawing.Bitmap)
        '
        'Shape8
        '
        Me.Shape8.BackColor = System.Drawing.Color.Transparent
        Me.Shape8.BorderProperties.Border = True
        Me.Shape8.BorderProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape8.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape8.BorderProperties.BorderGradient = False
        Me.Shape8.BorderProperties.BorderWidth = 2
        Me.Shape8.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape8.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape8.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape8.FillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape8.GradientProperties.EndColor = System.Drawing.Color.Blue
        Me.Shape8.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape8.GradientProperties.StartColor = System.Drawing.Color.Yellow
        Me.Shape8.HatchProperties.Hatch = True
        Me.Shape8.HatchProperties.HatchBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape8.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.Wave
        Me.Shape8.HatchProperties.PenColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape8.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape8.Location = New System.Drawing.Point(870, 237)
        Me.Shape8.Name = "Shape8"
        Me.Shape8.Shape = DraleVik.Shapes.TriangleLeft
        Me.Shape8.Size = New System.Drawing.Size(145, 145)
        Me.Shape8.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape8.TabIndex = 13
        Me.Shape8.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape8.TextProperties.TextColor = System.Drawing.Color.Black
        Me.Shape8.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape8.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape10
        '
        Me.Shape10.BackColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape10.BorderProperties.Border = False
        Me.Shape10.BorderProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape10.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape10.BorderProperties.BorderGradient = False
        Me.Shape10.BorderProperties.BorderWidth = 5
        Me.Shape10.BorderProperties.EndColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape10.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape10.BorderProperties.StartColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(19, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape10.FillColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape10.GradientProperties.EndColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape10.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape10.GradientProperties.StartColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape10.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape10.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape10.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape10.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape10.Location = New System.Drawing.Point(615, 264)
        Me.Shape10.Name = "Shape10"
        Me.Shape10.Shape = DraleVik.Shapes.Hexagon
        Me.Shape10.Size = New System.Drawing.Size(145, 132)
        Me.Shape10.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape10.TabIndex = 11
        Me.Shape10.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape10.TextProperties.TextColor = System.Drawing.Color.Black
        Me.Shape10.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape10.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape11
        '
        Me.Shape11.BackColor = System.Drawing.Color.Transparent
        Me.Shape11.BorderProperties.Border = True
        Me.Shape11.BorderProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape11.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape11.BorderProperties.BorderGradient = False
        Me.Shape11.BorderProperties.BorderWidth = 2
        Me.Shape11.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape11.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape11.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape11.FillColor = System.Drawing.Color.Transparent
        Me.Shape11.GradientProperties.EndColor = System.Drawing.Color.Blue
        Me.Shape11.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape11.GradientProperties.StartColor = System.Drawing.Color.Yellow
        Me.Shape11.HatchProperties.Hatch = True
        Me.Shape11.HatchProperties.HatchBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape11.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.DottedDiamond
        Me.Shape11.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape11.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape11.Location = New System.Drawing.Point(443, 239)
        Me.Shape11.Name = "Shape11"
        Me.Shape11.Shape = DraleVik.Shapes.Star4PointsDiagonal
        Me.Shape11.Size = New System.Drawing.Size(145, 145)
        Me.Shape11.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape11.TabIndex = 10
        Me.Shape11.TextProperties.DrawText = True
        Me.Shape11.TextProperties.Text = "✈"
        Me.Shape11.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape11.TextProperties.TextColor = System.Drawing.Color.Black
        Me.Shape11.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 72.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape11.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape12
        '
        Me.Shape12.BackColor = System.Drawing.Color.Transparent
        Me.Shape12.BorderProperties.Border = False
        Me.Shape12.BorderProperties.BorderColor = System.Drawing.Color.Red
        Me.Shape12.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape12.BorderProperties.BorderGradient = False
        Me.Shape12.BorderProperties.BorderWidth = 0
        Me.Shape12.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape12.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape12.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape12.FillColor = System.Drawing.Color.Transparent
        Me.Shape12.GradientProperties.EndColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape12.GradientProperties.Gradient = True
        Me.Shape12.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape12.GradientProperties.StartColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape12.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape12.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape12.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape12.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape12.Location = New System.Drawing.Point(296, 236)
        Me.Shape12.Name = "Shape12"
        Me.Shape12.Shape = DraleVik.Shapes.Star4Points
        Me.Shape12.Size = New System.Drawing.Size(145, 145)
        Me.Shape12.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape12.TabIndex = 9
        Me.Shape12.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape12.TextProperties.TextColor = System.Drawing.Color.Black
        Me.Shape12.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape12.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape13
        '
        Me.Shape13.BackColor = System.Drawing.Color.FromArgb(CType(CType(65, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Shape13.BackgroundTransparent = False
        Me.Shape13.BorderProperties.Border = True
        Me.Shape13.BorderProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape13.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape13.BorderProperties.BorderGradient = True
        Me.Shape13.BorderProperties.BorderWidth = 20
        Me.Shape13.BorderProperties.EndColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape13.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape13.BorderProperties.StartColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape13.FillColor = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape13.GradientProperties.EndColor = System.Drawing.Color.Blue
        Me.Shape13.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape13.GradientProperties.StartColor = System.Drawing.Color.Yellow
        Me.Shape13.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape13.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape13.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape13.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape13.Location = New System.Drawing.Point(149, 231)
        Me.Shape13.Name = "Shape13"
        Me.Shape13.Shape = DraleVik.Shapes.Star6Points
        Me.Shape13.Size = New System.Drawing.Size(145, 145)
        Me.Shape13.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape13.TabIndex = 8
        Me.Shape13.TextProperties.DrawText = True
        Me.Shape13.TextProperties.Text = "♫"
        Me.Shape13.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape13.TextProperties.TextColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape13.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape13.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape15
        '
        Me.Shape15.BackColor = System.Drawing.Color.Transparent
        Me.Shape15.BorderProperties.Border = True
        Me.Shape15.BorderProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape15.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape15.BorderProperties.BorderGradient = False
        Me.Shape15.BorderProperties.BorderWidth = 4
        Me.Shape15.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape15.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape15.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape15.FillColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape15.GradientProperties.EndColor = System.Drawing.Color.Blue
        Me.Shape15.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape15.GradientProperties.StartColor = System.Drawing.Color.Yellow
        Me.Shape15.HatchProperties.HatchBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape15.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.SmallConfetti
        Me.Shape15.HatchProperties.PenColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(95, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape15.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape15.Location = New System.Drawing.Point(869, 433)
        Me.Shape15.Name = "Shape15"
        Me.Shape15.Shape = DraleVik.Shapes.BalloonSW
        Me.Shape15.Size = New System.Drawing.Size(145, 145)
        Me.Shape15.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape15.TabIndex = 20
        Me.Shape15.TextProperties.DrawText = True
        Me.Shape15.TextProperties.Text = "こんにちは"
        Me.Shape15.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape15.TextProperties.TextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape15.TextProperties.TextFont = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape15.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape16
        '
        Me.Shape16.BackColor = System.Drawing.Color.Transparent
        Me.Shape16.BorderProperties.Border = False
        Me.Shape16.BorderProperties.BorderColor = System.Drawing.Color.Red
        Me.Shape16.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape16.BorderProperties.BorderGradient = False
        Me.Shape16.BorderProperties.BorderWidth = 2
        Me.Shape16.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape16.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape16.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape16.FillColor = System.Drawing.Color.Transparent
        Me.Shape16.GradientProperties.EndColor = System.Drawing.Color.Blue
        Me.Shape16.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape16.GradientProperties.StartColor = System.Drawing.Color.Yellow
        Me.Shape16.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape16.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape16.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape16.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape16.Location = New System.Drawing.Point(720, 432)
        Me.Shape16.Name = "Shape16"
        Me.Shape16.Shape = DraleVik.Shapes.BalloonSE
        Me.Shape16.Size = New System.Drawing.Size(145, 145)
        Me.Shape16.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape16.TabIndex = 19
        Me.Shape16.TextProperties.DrawText = True
        Me.Shape16.TextProperties.Text = "नमस्ते"
        Me.Shape16.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape16.TextProperties.TextColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape16.TextProperties.TextFont = New System.Drawing.Font("Arial Black", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape16.TextureProperties.BackgroundTexture = CType(resources.GetObject("resource.BackgroundTexture2"), System.Drawing.Bitmap)
        Me.Shape16.TextureProperties.Texture = True
        '
        'Shape17
        '
        Me.Shape17.BackColor = System.Drawing.Color.Transparent
        Me.Shape17.BorderProperties.Border = False
        Me.Shape17.BorderProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape17.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape17.BorderProperties.BorderGradient = False
        Me.Shape17.BorderProperties.BorderWidth = 2
        Me.Shape17.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape17.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape17.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape17.FillColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape17.GradientProperties.EndColor = System.Drawing.Color.Blue
        Me.Shape17.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape17.GradientProperties.StartColor = System.Drawing.Color.Yellow
        Me.Shape17.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape17.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape17.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape17.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape17.Location = New System.Drawing.Point(573, 428)
        Me.Shape17.Name = "Shape17"
        Me.Shape17.Shape = DraleVik.Shapes.BalloonNE
        Me.Shape17.Size = New System.Drawing.Size(145, 145)
        Me.Shape17.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape17.TabIndex = 18
        Me.Shape17.TextProperties.DrawText = True
        Me.Shape17.TextProperties.Text = "HELLO"
        Me.Shape17.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape17.TextProperties.TextColor = System.Drawing.Color.Black
        Me.Shape17.TextProperties.TextFont = New System.Drawing.Font("Arial Black", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape17.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape18
        '
        Me.Shape18.BackColor = System.Drawing.Color.Transparent
        Me.Shape18.BorderProperties.Border = False
        Me.Shape18.BorderProperties.BorderColor = System.Drawing.Color.Red
        Me.Shape18.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.Shape18.BorderProperties.BorderGradient = False
        Me.Shape18.BorderProperties.BorderWidth = 4
        Me.Shape18.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape18.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape18.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape18.FillColor = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape18.GradientProperties.EndColor = System.Drawing.Color.Blue
        Me.Shape18.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape18.GradientProperties.StartColor = System.Drawing.Color.Yellow
        Me.Shape18.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape18.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape18.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape18.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape18.Location = New System.Drawing.Point(427, 432)
        Me.Shape18.Name = "Shape18"
        Me.Shape18.Shape = DraleVik.Shapes.BalloonNW
        Me.Shape18.Size = New System.Drawing.Size(145, 145)
        Me.Shape18.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape18.TabIndex = 17
        Me.Shape18.TextProperties.DrawText = True
        Me.Shape18.TextProperties.Text = "你好"
        Me.Shape18.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape18.TextProperties.TextColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape18.TextProperties.TextFont = New System.Drawing.Font("Arial Black", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape18.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape19
        '
        Me.Shape19.BackColor = System.Drawing.Color.Transparent
        Me.Shape19.BorderProperties.Border = True
        Me.Shape19.BorderProperties.BorderColor = System.Drawing.Color.Red
        Me.Shape19.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape19.BorderProperties.BorderGradient = False
        Me.Shape19.BorderProperties.BorderWidth = 2
        Me.Shape19.BorderProperties.EndColor = System.Drawing.Color.Green
        Me.Shape19.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape19.BorderProperties.StartColor = System.Drawing.Color.Red
        Me.Shape19.FillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape19.GradientProperties.EndColor = System.Drawing.Color.Red
        Me.Shape19.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape19.GradientProperties.StartColor = System.Drawing.Color.Green
        Me.Shape19.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape19.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape19.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape19.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape19.Location = New System.Drawing.Point(269, 433)
        Me.Shape19.Name = "Shape19"
        Me.Shape19.Shape = DraleVik.Shapes.Heart
        Me.Shape19.Size = New System.Drawing.Size(145, 145)
        Me.Shape19.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape19.TabIndex = 16
        Me.Shape19.TextProperties.DrawText = True
        Me.Shape19.TextProperties.Text = "♂♀"
        Me.Shape19.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape19.TextProperties.TextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape19.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape19.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape20
        '
        Me.Shape20.BackColor = System.Drawing.Color.Transparent
        Me.Shape20.BorderProperties.Border = True
        Me.Shape20.BorderProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape20.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape20.BorderProperties.BorderGradient = False
        Me.Shape20.BorderProperties.BorderWidth = 5
        Me.Shape20.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape20.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape20.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape20.FillColor = System.Drawing.Color.FromArgb(CType(CType(103, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape20.GradientProperties.EndColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape20.GradientProperties.Gradient = True
        Me.Shape20.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape20.GradientProperties.StartColor = System.Drawing.Color.FromArgb(CType(CType(118, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(129, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Shape20.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape20.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape20.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape20.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape20.Location = New System.Drawing.Point(124, 428)
        Me.Shape20.Name = "Shape20"
        Me.Shape20.Shape = DraleVik.Shapes.Plate
        Me.Shape20.Size = New System.Drawing.Size(145, 145)
        Me.Shape20.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape20.TabIndex = 15
        Me.Shape20.TextProperties.DrawText = True
        Me.Shape20.TextProperties.Text = "@"
        Me.Shape20.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape20.TextProperties.TextColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape20.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape20.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape21
        '
        Me.Shape21.BackColor = System.Drawing.Color.Transparent
        Me.Shape21.BorderProperties.Border = True
        Me.Shape21.BorderProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape21.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape21.BorderProperties.BorderGradient = False
        Me.Shape21.BorderProperties.BorderWidth = 5
        Me.Shape21.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape21.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape21.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape21.FillColor = System.Drawing.Color.Transparent
        Me.Shape21.GradientProperties.EndColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape21.GradientProperties.Gradient = True
        Me.Shape21.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape21.GradientProperties.StartColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape21.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape21.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape21.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape21.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape21.Location = New System.Drawing.Point(1, 432)
        Me.Shape21.Name = "Shape21"
        Me.Shape21.Shape = DraleVik.Shapes.Octagon
        Me.Shape21.Size = New System.Drawing.Size(145, 145)
        Me.Shape21.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape21.TabIndex = 14
        Me.Shape21.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape21.TextProperties.TextColor = System.Drawing.Color.Black
        Me.Shape21.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape21.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape22
        '
        Me.Shape22.BackColor = System.Drawing.Color.Transparent
        Me.Shape22.BorderProperties.Border = True
        Me.Shape22.BorderProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape22.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape22.BorderProperties.BorderGradient = False
        Me.Shape22.BorderProperties.BorderWidth = 2
        Me.Shape22.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape22.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape22.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape22.FillColor = System.Drawing.Color.Transparent
        Me.Shape22.GradientProperties.EndColor = System.Drawing.Color.FromArgb(CType(CType(141, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape22.GradientProperties.Gradient = True
        Me.Shape22.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape22.GradientProperties.StartColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(99, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape22.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape22.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape22.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape22.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape22.Location = New System.Drawing.Point(0, 232)
        Me.Shape22.Name = "Shape22"
        Me.Shape22.Shape = DraleVik.Shapes.TriangleDown
        Me.Shape22.Size = New System.Drawing.Size(145, 145)
        Me.Shape22.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape22.TabIndex = 21
        Me.Shape22.TextProperties.DrawText = True
        Me.Shape22.TextProperties.Text = "☻☺"
        Me.Shape22.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape22.TextProperties.TextColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape22.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape22.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape14
        '
        Me.Shape14.BackColor = System.Drawing.Color.Transparent
        Me.Shape14.BorderProperties.Border = True
        Me.Shape14.BorderProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape14.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape14.BorderProperties.BorderGradient = False
        Me.Shape14.BorderProperties.BorderWidth = 5
        Me.Shape14.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape14.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape14.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape14.FillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape14.GradientProperties.EndColor = System.Drawing.Color.Blue
        Me.Shape14.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape14.GradientProperties.StartColor = System.Drawing.Color.Yellow
        Me.Shape14.HatchProperties.Hatch = True
        Me.Shape14.HatchProperties.HatchBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape14.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.Sphere
        Me.Shape14.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape14.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape14.Location = New System.Drawing.Point(753, 233)
        Me.Shape14.Name = "Shape14"
        Me.Shape14.Shape = DraleVik.Shapes.TriangleRight
        Me.Shape14.Size = New System.Drawing.Size(145, 145)
        Me.Shape14.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape14.TabIndex = 22
        Me.Shape14.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape14.TextProperties.TextColor = System.Drawing.Color.Black
        Me.Shape14.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape14.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape9
        '
        Me.Shape9.BackColor = System.Drawing.Color.Transparent
        Me.Shape9.BorderProperties.Border = True
        Me.Shape9.BorderProperties.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape9.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.Shape9.BorderProperties.BorderGradient = False
        Me.Shape9.BorderProperties.BorderWidth = 5
        Me.Shape9.BorderProperties.EndColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape9.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape9.BorderProperties.StartColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(19, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape9.FillColor = System.Drawing.Color.Transparent
        Me.Shape9.GradientProperties.EndColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Shape9.GradientProperties.Gradient = True
        Me.Shape9.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape9.GradientProperties.StartColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape9.HatchProperties.Hatch = True
        Me.Shape9.HatchProperties.HatchBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape9.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.DiagonalBrick
        Me.Shape9.HatchProperties.PenColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape9.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape9.Location = New System.Drawing.Point(591, 238)
        Me.Shape9.Name = "Shape9"
        Me.Shape9.Shape = DraleVik.Shapes.Hexagon
        Me.Shape9.Size = New System.Drawing.Size(145, 145)
        Me.Shape9.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape9.TabIndex = 23
        Me.Shape9.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape9.TextProperties.TextColor = System.Drawing.Color.Black
        Me.Shape9.TextProperties.TextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape9.TextureProperties.BackgroundTexture = Nothing
        '
        'Shape23
        '
        Me.Shape23.BackColor = System.Drawing.Color.Transparent
        Me.Shape23.BorderProperties.Border = True
        Me.Shape23.BorderProperties.BorderColor = System.Drawing.Color.Red
        Me.Shape23.BorderProperties.BorderDashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        Me.Shape23.BorderProperties.BorderGradient = False
        Me.Shape23.BorderProperties.BorderWidth = 4
        Me.Shape23.BorderProperties.EndColor = System.Drawing.Color.Red
        Me.Shape23.BorderProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape23.BorderProperties.StartColor = System.Drawing.Color.Green
        Me.Shape23.FillColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape23.GradientProperties.EndColor = System.Drawing.Color.Blue
        Me.Shape23.GradientProperties.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.Shape23.GradientProperties.StartColor = System.Drawing.Color.Yellow
        Me.Shape23.HatchProperties.HatchBackColor = System.Drawing.Color.Green
        Me.Shape23.HatchProperties.HatchStyle = System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal
        Me.Shape23.HatchProperties.PenColor = System.Drawing.Color.Red
        Me.Shape23.Language = DraleVik.Shape.LocalLanguage.VisualBasic
        Me.Shape23.Location = New System.Drawing.Point(416, 424)
        Me.Shape23.Name = "Shape23"
        Me.Shape23.Shape = DraleVik.Shapes.BalloonNW
        Me.Shape23.Size = New System.Drawing.Size(145, 145)
        Me.Shape23.SmoothMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.Shape23.TabIndex = 24
        Me.Shape23.TextProperties.DrawText = True
        Me.Shape23.TextProperties.Text = "你好"
        Me.Shape23.TextProperties.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Shape23.TextProperties.TextColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Shape23.TextProperties.TextFont = New System.Drawing.Font("Arial Black", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape23.TextureProperties.BackgroundTexture = Nothing
        '
        'frmDemoShape
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(1016, 597)
        Me.Controls.Add(Me.Shape23)
        Me.Controls.Add(Me.Shape9)
        Me.Controls.Add(Me.Shape14)
        Me.Controls.Add(Me.Shape22)
        Me.Controls.Add(Me.Shape15)
        Me.Controls.Add(Me.Shape16)
        Me.Controls.Add(Me.Shape17)
        Me.Controls.Add(Me.Shape18)
        Me.Controls.Add(Me.Shape19)
        Me.Controls.Add(Me.Shape20)
        Me.Controls.Add(Me.Shape21)
        Me.Controls.Add(Me.Shape8)
        Me.Controls.Add(Me.Shape10)
        Me.Controls.Add(Me.Shape11)
        Me.Controls.Add(Me.Shape12)
        Me.Controls.Add(Me.Shape13)
        Me.Controls.Add(Me.Shape7)
        Me.Controls.Add(Me.Shape6)
        Me.Controls.Add(Me.Shape5)
        Me.Controls.Add(Me.Shape4)
        Me.Controls.Add(Me.Shape3)
        Me.Controls.Add(Me.Shape2)
        Me.Controls.Add(Me.Shape1)
        Me.Name = "frmDemoShape"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Shape demo in Visual Basic .NET"
        Me.ResumeLayout(False)

    End Sub

End Class
