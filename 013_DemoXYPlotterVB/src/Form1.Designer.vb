Partial Class Form1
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
    Friend WithEvents btnDrawPoint As System.Windows.Forms.Button
    Friend WithEvents btnDrawSpline As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents XYPlotter1 As DraleVik.XYPlotter
    Friend WithEvents btnDrawPolygon As System.Windows.Forms.Button
    Friend WithEvents btnDrawPath As System.Windows.Forms.Button
    Friend WithEvents btnDrawEllipse As System.Windows.Forms.Button
    Friend WithEvents btnDrawClosedSpline As System.Windows.Forms.Button
    Friend WithEvents btnFillPolygon As System.Windows.Forms.Button
    Friend WithEvents btnFillPath As System.Windows.Forms.Button
    Friend WithEvents btnFillEllipse As System.Windows.Forms.Button
    Friend WithEvents btnFillClosedSpline As System.Windows.Forms.Button
    Friend WithEvents btnDrawLines As System.Windows.Forms.Button
    Friend WithEvents btnSavePicture As System.Windows.Forms.Button
    Friend WithEvents btnDrawRectangle As System.Windows.Forms.Button
    Friend WithEvents btnFillRectangle As System.Windows.Forms.Button
    Friend WithEvents btnBodeDiagram As System.Windows.Forms.Button
    Friend WithEvents XYPlotter2 As DraleVik.XYPlotter
    Friend WithEvents btnNyquistDiagram As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.XYPlotter1 = New DraleVik.XYPlotter
        Me.btnDrawPoint = New System.Windows.Forms.Button
        Me.btnDrawSpline = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.XYPlotter2 = New DraleVik.XYPlotter
        Me.btnDrawPolygon = New System.Windows.Forms.Button
        Me.btnDrawPath = New System.Windows.Forms.Button
        Me.btnDrawEllipse = New System.Windows.Forms.Button
        Me.btnDrawClosedSpline = New System.Windows.Forms.Button
        Me.btnFillPolygon = New System.Windows.Forms.Button
        Me.btnFillPath = New System.Windows.Forms.Button
        Me.btnFillEllipse = New System.Windows.Forms.Button
        Me.btnFillClosedSpline = New System.Windows.Forms.Button
        Me.btnDrawLines = New System.Windows.Forms.Button
        Me.btnSavePicture = New System.Windows.Forms.Button
        Me.btnBodeDiagram = New System.Windows.Forms.Button
        Me.btnDrawRectangle = New System.Windows.Forms.Button
        Me.btnFillRectangle = New System.Windows.Forms.Button
        Me.btnNyquistDiagram = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'XYPlotter1
        '
        Me.XYPlotter1.Appearance.AxisColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
        Me.XYPlotter1.Appearance.AxisX = True
        Me.XYPlotter1.Appearance.AxisY = True
        Me.XYPlotter1.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.XYPlotter1.Appearance.Grid = False
        Me.XYPlotter1.Appearance.GridColor = System.Drawing.Color.DarkGreen
        Me.XYPlotter1.Appearance.GridStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.XYPlotter1.Appearance.GridXSize = CType(15, Short)
        Me.XYPlotter1.Appearance.GridYSize = CType(15, Short)
        Me.XYPlotter1.Appearance.LabelAxisX = "x"
        Me.XYPlotter1.Appearance.LabelAxisY = "y"
        Me.XYPlotter1.Appearance.NumericalLabelsLink = DraleVik.XYPlotterAppearance.LinkLabels.Multiplied
        Me.XYPlotter1.Appearance.OriginLabel = "o"
        Me.XYPlotter1.Appearance.Ox = 250
        Me.XYPlotter1.Appearance.Oy = 250
        Me.XYPlotter1.Appearance.XLabels = False
        Me.XYPlotter1.Appearance.XLabelsMultiplier = 1
        Me.XYPlotter1.Appearance.YLabels = False
        Me.XYPlotter1.Appearance.YLabelsMultiplier = 1
        Me.XYPlotter1.BackColor = System.Drawing.Color.Black
        Me.XYPlotter1.BackgroundImage = CType(resources.GetObject("XYPlotter1.BackgroundImage"), System.Drawing.Image)
        Me.XYPlotter1.CoordinatesType = DraleVik.XYPlotter.Coordinates.Polar
        Me.XYPlotter1.ForeColor = System.Drawing.Color.Black
        Me.XYPlotter1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.XYPlotter1.Language = DraleVik.XYPlotter.LocalLanguage.ENGLISH
        Me.XYPlotter1.Location = New System.Drawing.Point(2, 1)
        Me.XYPlotter1.Name = "XYPlotter1"
        Me.XYPlotter1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XYPlotter1.Size = New System.Drawing.Size(500, 500)
        Me.XYPlotter1.TabIndex = 0
        Me.XYPlotter1.UnitXSize = CType(1, Short)
        Me.XYPlotter1.UnitYSize = CType(1, Short)
        '
        'btnDrawPoint
        '
        Me.btnDrawPoint.BackColor = System.Drawing.Color.Blue
        Me.btnDrawPoint.ForeColor = System.Drawing.Color.Yellow
        Me.btnDrawPoint.Location = New System.Drawing.Point(27, 567)
        Me.btnDrawPoint.Name = "btnDrawPoint"
        Me.btnDrawPoint.Size = New System.Drawing.Size(81, 31)
        Me.btnDrawPoint.TabIndex = 1
        Me.btnDrawPoint.Text = "DrawPoint"
        '
        'btnDrawSpline
        '
        Me.btnDrawSpline.BackColor = System.Drawing.Color.Blue
        Me.btnDrawSpline.ForeColor = System.Drawing.Color.Yellow
        Me.btnDrawSpline.Location = New System.Drawing.Point(193, 567)
        Me.btnDrawSpline.Name = "btnDrawSpline"
        Me.btnDrawSpline.Size = New System.Drawing.Size(81, 31)
        Me.btnDrawSpline.TabIndex = 2
        Me.btnDrawSpline.Text = "DrawSpline"
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.Blue
        Me.btnClear.ForeColor = System.Drawing.Color.Yellow
        Me.btnClear.Location = New System.Drawing.Point(385, 567)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(90, 31)
        Me.btnClear.TabIndex = 3
        Me.btnClear.Text = "Clear"
        '
        'XYPlotter2
        '
        Me.XYPlotter2.Appearance.AxisColor = System.Drawing.Color.White
        Me.XYPlotter2.Appearance.AxisX = True
        Me.XYPlotter2.Appearance.AxisY = True
        Me.XYPlotter2.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.XYPlotter2.Appearance.Grid = False
        Me.XYPlotter2.Appearance.GridColor = System.Drawing.Color.DarkGreen
        Me.XYPlotter2.Appearance.GridStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.XYPlotter2.Appearance.GridXSize = CType(15, Short)
        Me.XYPlotter2.Appearance.GridYSize = CType(15, Short)
        Me.XYPlotter2.Appearance.LabelAxisX = "x"
        Me.XYPlotter2.Appearance.LabelAxisY = "y"
        Me.XYPlotter2.Appearance.NumericalLabelsLink = DraleVik.XYPlotterAppearance.LinkLabels.Multiplied
        Me.XYPlotter2.Appearance.OriginLabel = "o"
        Me.XYPlotter2.Appearance.Ox = 250
        Me.XYPlotter2.Appearance.Oy = 250
        Me.XYPlotter2.Appearance.XLabels = False
        Me.XYPlotter2.Appearance.XLabelsMultiplier = 1
        Me.XYPlotter2.Appearance.YLabels = False
        Me.XYPlotter2.Appearance.YLabelsMultiplier = 1
        Me.XYPlotter2.BackColor = System.Drawing.Color.Black
        Me.XYPlotter2.CoordinatesType = DraleVik.XYPlotter.Coordinates.Polar
        Me.XYPlotter2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XYPlotter2.ForeColor = System.Drawing.Color.White
        Me.XYPlotter2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.XYPlotter2.Language = DraleVik.XYPlotter.LocalLanguage.ENGLISH
        Me.XYPlotter2.Location = New System.Drawing.Point(516, 1)
        Me.XYPlotter2.Name = "XYPlotter2"
        Me.XYPlotter2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XYPlotter2.Size = New System.Drawing.Size(500, 500)
        Me.XYPlotter2.TabIndex = 4
        Me.XYPlotter2.UnitXSize = CType(1, Short)
        Me.XYPlotter2.UnitYSize = CType(1, Short)
        '
        'btnDrawPolygon
        '
        Me.btnDrawPolygon.BackColor = System.Drawing.Color.Blue
        Me.btnDrawPolygon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDrawPolygon.ForeColor = System.Drawing.Color.Yellow
        Me.btnDrawPolygon.Location = New System.Drawing.Point(27, 501)
        Me.btnDrawPolygon.Name = "btnDrawPolygon"
        Me.btnDrawPolygon.Size = New System.Drawing.Size(81, 31)
        Me.btnDrawPolygon.TabIndex = 5
        Me.btnDrawPolygon.Text = "DrawPolygon"
        '
        'btnDrawPath
        '
        Me.btnDrawPath.BackColor = System.Drawing.Color.Blue
        Me.btnDrawPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDrawPath.ForeColor = System.Drawing.Color.Yellow
        Me.btnDrawPath.Location = New System.Drawing.Point(110, 501)
        Me.btnDrawPath.Name = "btnDrawPath"
        Me.btnDrawPath.Size = New System.Drawing.Size(81, 31)
        Me.btnDrawPath.TabIndex = 6
        Me.btnDrawPath.Text = "DrawPath"
        '
        'btnDrawEllipse
        '
        Me.btnDrawEllipse.BackColor = System.Drawing.Color.Blue
        Me.btnDrawEllipse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDrawEllipse.ForeColor = System.Drawing.Color.Yellow
        Me.btnDrawEllipse.Location = New System.Drawing.Point(193, 501)
        Me.btnDrawEllipse.Name = "btnDrawEllipse"
        Me.btnDrawEllipse.Size = New System.Drawing.Size(81, 31)
        Me.btnDrawEllipse.TabIndex = 7
        Me.btnDrawEllipse.Text = "DrawEllipse"
        '
        'btnDrawClosedSpline
        '
        Me.btnDrawClosedSpline.BackColor = System.Drawing.Color.Blue
        Me.btnDrawClosedSpline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDrawClosedSpline.ForeColor = System.Drawing.Color.Yellow
        Me.btnDrawClosedSpline.Location = New System.Drawing.Point(276, 501)
        Me.btnDrawClosedSpline.Name = "btnDrawClosedSpline"
        Me.btnDrawClosedSpline.Size = New System.Drawing.Size(107, 31)
        Me.btnDrawClosedSpline.TabIndex = 8
        Me.btnDrawClosedSpline.Text = "DrawClosedSpline"
        '
        'btnFillPolygon
        '
        Me.btnFillPolygon.BackColor = System.Drawing.Color.Blue
        Me.btnFillPolygon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFillPolygon.ForeColor = System.Drawing.Color.Yellow
        Me.btnFillPolygon.Location = New System.Drawing.Point(27, 534)
        Me.btnFillPolygon.Name = "btnFillPolygon"
        Me.btnFillPolygon.Size = New System.Drawing.Size(81, 31)
        Me.btnFillPolygon.TabIndex = 9
        Me.btnFillPolygon.Text = "FillPolygon"
        '
        'btnFillPath
        '
        Me.btnFillPath.BackColor = System.Drawing.Color.Blue
        Me.btnFillPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFillPath.ForeColor = System.Drawing.Color.Yellow
        Me.btnFillPath.Location = New System.Drawing.Point(110, 534)
        Me.btnFillPath.Name = "btnFillPath"
        Me.btnFillPath.Size = New System.Drawing.Size(81, 31)
        Me.btnFillPath.TabIndex = 10
        Me.btnFillPath.Text = "FillPath"
        '
        'btnFillEllipse
        '
        Me.btnFillEllipse.BackColor = System.Drawing.Color.Blue
        Me.btnFillEllipse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFillEllipse.ForeColor = System.Drawing.Color.Yellow
        Me.btnFillEllipse.Location = New System.Drawing.Point(193, 534)
        Me.btnFillEllipse.Name = "btnFillEllipse"
        Me.btnFillEllipse.Size = New System.Drawing.Size(81, 31)
        Me.btnFillEllipse.TabIndex = 11
        Me.btnFillEllipse.Text = "FillEllipse"
        '
        'btnFillClosedSpline
        '
        Me.btnFillClosedSpline.BackColor = System.Drawing.Color.Blue
        Me.btnFillClosedSpline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFillClosedSpline.ForeColor = System.Drawing.Color.Yellow
        Me.btnFillClosedSpline.Location = New System.Drawing.Point(276, 534)
        Me.btnFillClosedSpline.Name = "btnFillClosedSpline"
        Me.btnFillClosedSpline.Size = New System.Drawing.Size(107, 31)
        Me.btnFillClosedSpline.TabIndex = 12
        Me.btnFillClosedSpline.Text = "FillClosedSpline"
        '
        'btnDrawLines
        '
        Me.btnDrawLines.BackColor = System.Drawing.Color.Blue
        Me.btnDrawLines.ForeColor = System.Drawing.Color.Yellow
        Me.btnDrawLines.Location = New System.Drawing.Point(110, 567)
        Me.btnDrawLines.Name = "btnDrawLines"
        Me.btnDrawLines.Size = New System.Drawing.Size(81, 31)
        Me.btnDrawLines.TabIndex = 13
        Me.btnDrawLines.Text = "DrawLines"
        '
        'btnSavePicture
        '
        Me.btnSavePicture.BackColor = System.Drawing.Color.Lime
        Me.btnSavePicture.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSavePicture.ForeColor = System.Drawing.Color.Red
        Me.btnSavePicture.Location = New System.Drawing.Point(276, 567)
        Me.btnSavePicture.Name = "btnSavePicture"
        Me.btnSavePicture.Size = New System.Drawing.Size(107, 31)
        Me.btnSavePicture.TabIndex = 14
        Me.btnSavePicture.Text = "SavePicture"
        '
        'btnBodeDiagram
        '
        Me.btnBodeDiagram.BackColor = System.Drawing.Color.White
        Me.btnBodeDiagram.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBodeDiagram.ForeColor = System.Drawing.Color.Black
        Me.btnBodeDiagram.Image = CType(resources.GetObject("btnBodeDiagram.Image"), System.Drawing.Image)
        Me.btnBodeDiagram.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnBodeDiagram.Location = New System.Drawing.Point(536, 506)
        Me.btnBodeDiagram.Name = "btnBodeDiagram"
        Me.btnBodeDiagram.Size = New System.Drawing.Size(225, 91)
        Me.btnBodeDiagram.TabIndex = 15
        Me.btnBodeDiagram.Text = "BODE diagram"
        Me.btnBodeDiagram.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnDrawRectangle
        '
        Me.btnDrawRectangle.BackColor = System.Drawing.Color.Blue
        Me.btnDrawRectangle.ForeColor = System.Drawing.Color.Yellow
        Me.btnDrawRectangle.Location = New System.Drawing.Point(385, 501)
        Me.btnDrawRectangle.Name = "btnDrawRectangle"
        Me.btnDrawRectangle.Size = New System.Drawing.Size(90, 31)
        Me.btnDrawRectangle.TabIndex = 18
        Me.btnDrawRectangle.Text = "DrawRectangle"
        '
        'btnFillRectangle
        '
        Me.btnFillRectangle.BackColor = System.Drawing.Color.Blue
        Me.btnFillRectangle.ForeColor = System.Drawing.Color.Yellow
        Me.btnFillRectangle.Location = New System.Drawing.Point(385, 534)
        Me.btnFillRectangle.Name = "btnFillRectangle"
        Me.btnFillRectangle.Size = New System.Drawing.Size(90, 31)
        Me.btnFillRectangle.TabIndex = 19
        Me.btnFillRectangle.Text = "FillRectangle"
        '
        'btnNyquistDiagram
        '
        Me.btnNyquistDiagram.BackColor = System.Drawing.Color.White
        Me.btnNyquistDiagram.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNyquistDiagram.ForeColor = System.Drawing.Color.Black
        Me.btnNyquistDiagram.Image = CType(resources.GetObject("btnNyquistDiagram.Image"), System.Drawing.Image)
        Me.btnNyquistDiagram.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNyquistDiagram.Location = New System.Drawing.Point(772, 506)
        Me.btnNyquistDiagram.Name = "btnNyquistDiagram"
        Me.btnNyquistDiagram.Size = New System.Drawing.Size(225, 91)
        Me.btnNyquistDiagram.TabIndex = 20
        Me.btnNyquistDiagram.Text = "NYQUIST diagram"
        Me.btnNyquistDiagram.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1016, 597)
        Me.Controls.Add(Me.btnNyquistDiagram)
        Me.Controls.Add(Me.btnBodeDiagram)
        Me.Controls.Add(Me.btnFillRectangle)
        Me.Controls.Add(Me.btnDrawRectangle)
        Me.Controls.Add(Me.btnSavePicture)
        Me.Controls.Add(Me.btnDrawLines)
        Me.Controls.Add(Me.btnFillClosedSpline)
        Me.Controls.Add(Me.btnFillEllipse)
        Me.Controls.Add(Me.btnFillPath)
        Me.Controls.Add(Me.btnFillPolygon)
        Me.Controls.Add(Me.btnDrawClosedSpline)
        Me.Controls.Add(Me.btnDrawEllipse)
        Me.Controls.Add(Me.btnDrawPath)
        Me.Controls.Add(Me.btnDrawPolygon)
        Me.Controls.Add(Me.XYPlotter2)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnDrawSpline)
        Me.Controls.Add(Me.btnDrawPoint)
        Me.Controls.Add(Me.XYPlotter1)
        Me.ForeColor = System.Drawing.Color.Yellow
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "XYPlotter Demo in Visual Basic .NET"
        Me.ResumeLayout(False)

    End Sub

End Class
