Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TGraph1 As DraleVik.TGraph
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TGraph2 As DraleVik.TGraph
    Friend WithEvents TGraph3 As DraleVik.TGraph
    Friend WithEvents TGraph4 As DraleVik.TGraph
    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar mediante el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TGraph1 = New DraleVik.TGraph
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TGraph2 = New DraleVik.TGraph
        Me.TGraph3 = New DraleVik.TGraph
        Me.TGraph4 = New DraleVik.TGraph
        Me.SuspendLayout()
        '
        'TGraph1
        '
        Me.TGraph1.Appearance.AxisColor = System.Drawing.Color.White
        Me.TGraph1.Appearance.AxisX = False
        Me.TGraph1.Appearance.AxisY = False
        Me.TGraph1.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.TGraph1.Appearance.BottomRange = CType(75, Short)
        Me.TGraph1.Appearance.Grid = True
        Me.TGraph1.Appearance.GridColor = System.Drawing.Color.DarkGreen
        Me.TGraph1.Appearance.GridStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.TGraph1.Appearance.GridXSize = CType(12, Short)
        Me.TGraph1.Appearance.GridYSize = CType(12, Short)
        Me.TGraph1.Appearance.InRangeColor = System.Drawing.Color.Yellow
        Me.TGraph1.Appearance.LabelAxisX = ""
        Me.TGraph1.Appearance.LabelAxisY = ""
        Me.TGraph1.Appearance.NumericalLabelsLink = CType(0, DraleVik.TGraphAppearance.LinkLabels)
        Me.TGraph1.Appearance.OriginLabel = ""
        Me.TGraph1.Appearance.OutRangeColor = System.Drawing.Color.Red
        Me.TGraph1.Appearance.Ox = 20.0!
        Me.TGraph1.Appearance.Oy = 150.0!
        Me.TGraph1.Appearance.RangeBackcolor = System.Drawing.Color.FromArgb(CType(60, Byte), CType(60, Byte), CType(60, Byte))
        Me.TGraph1.Appearance.TopRange = CType(25, Short)
        Me.TGraph1.Appearance.XLabels = False
        Me.TGraph1.Appearance.XLabelsMultiplier = 1.0!
        Me.TGraph1.Appearance.YLabels = False
        Me.TGraph1.Appearance.YLabelsMultiplier = 1.0!
        Me.TGraph1.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
        Me.TGraph1.ForeColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(255, Byte))
        Me.TGraph1.Language = CType(0, DraleVik.TGraph.LocalLanguage)
        Me.TGraph1.Location = New System.Drawing.Point(62, 5)
        Me.TGraph1.Name = "TGraph1"
        Me.TGraph1.RefreshingTime = 100
        Me.TGraph1.ScrollLeftToRight = True
        Me.TGraph1.Size = New System.Drawing.Size(410, 290)
        Me.TGraph1.TabIndex = 0
        Me.TGraph1.UnitXSize = CType(1, Short)
        Me.TGraph1.UnitYSize = CType(1, Short)
        Me.TGraph1.Value = 0.0!
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'TGraph2
        '
        Me.TGraph2.Appearance.AxisColor = System.Drawing.Color.White
        Me.TGraph2.Appearance.AxisX = True
        Me.TGraph2.Appearance.AxisY = True
        Me.TGraph2.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.TGraph2.Appearance.BottomRange = CType(30, Short)
        Me.TGraph2.Appearance.Grid = True
        Me.TGraph2.Appearance.GridColor = System.Drawing.Color.FromArgb(CType(86, Byte), CType(86, Byte), CType(86, Byte))
        Me.TGraph2.Appearance.GridStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.TGraph2.Appearance.GridXSize = CType(12, Short)
        Me.TGraph2.Appearance.GridYSize = CType(12, Short)
        Me.TGraph2.Appearance.InRangeColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(0, Byte), CType(0, Byte))
        Me.TGraph2.Appearance.LabelAxisX = ""
        Me.TGraph2.Appearance.LabelAxisY = ""
        Me.TGraph2.Appearance.NumericalLabelsLink = CType(0, DraleVik.TGraphAppearance.LinkLabels)
        Me.TGraph2.Appearance.OriginLabel = ""
        Me.TGraph2.Appearance.OutRangeColor = System.Drawing.Color.FromArgb(CType(252, Byte), CType(255, Byte), CType(0, Byte))
        Me.TGraph2.Appearance.Ox = 205.0!
        Me.TGraph2.Appearance.Oy = 150.0!
        Me.TGraph2.Appearance.RangeBackcolor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(117, Byte), CType(0, Byte))
        Me.TGraph2.Appearance.TopRange = CType(3, Short)
        Me.TGraph2.Appearance.XLabels = True
        Me.TGraph2.Appearance.XLabelsMultiplier = 1.0!
        Me.TGraph2.Appearance.YLabels = True
        Me.TGraph2.Appearance.YLabelsMultiplier = 1.0!
        Me.TGraph2.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(64, Byte))
        Me.TGraph2.ForeColor = System.Drawing.Color.Transparent
        Me.TGraph2.Language = CType(0, DraleVik.TGraph.LocalLanguage)
        Me.TGraph2.Location = New System.Drawing.Point(62, 304)
        Me.TGraph2.Name = "TGraph2"
        Me.TGraph2.RefreshingTime = 10
        Me.TGraph2.ScrollLeftToRight = False
        Me.TGraph2.Size = New System.Drawing.Size(410, 290)
        Me.TGraph2.TabIndex = 1
        Me.TGraph2.UnitXSize = CType(1, Short)
        Me.TGraph2.UnitYSize = CType(1, Short)
        Me.TGraph2.Value = 0.0!
        '
        'TGraph3
        '
        Me.TGraph3.Appearance.AxisColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
        Me.TGraph3.Appearance.AxisX = True
        Me.TGraph3.Appearance.AxisY = True
        Me.TGraph3.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.TGraph3.Appearance.BottomRange = CType(75, Short)
        Me.TGraph3.Appearance.Grid = False
        Me.TGraph3.Appearance.GridColor = System.Drawing.Color.DarkGreen
        Me.TGraph3.Appearance.GridStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.TGraph3.Appearance.GridXSize = CType(25, Short)
        Me.TGraph3.Appearance.GridYSize = CType(27, Short)
        Me.TGraph3.Appearance.InRangeColor = System.Drawing.Color.FromArgb(CType(252, Byte), CType(40, Byte), CType(255, Byte))
        Me.TGraph3.Appearance.LabelAxisX = ""
        Me.TGraph3.Appearance.LabelAxisY = ""
        Me.TGraph3.Appearance.NumericalLabelsLink = CType(0, DraleVik.TGraphAppearance.LinkLabels)
        Me.TGraph3.Appearance.OriginLabel = "o"
        Me.TGraph3.Appearance.OutRangeColor = System.Drawing.Color.FromArgb(CType(17, Byte), CType(76, Byte), CType(17, Byte))
        Me.TGraph3.Appearance.Ox = 20.0!
        Me.TGraph3.Appearance.Oy = 147.0!
        Me.TGraph3.Appearance.RangeBackcolor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(255, Byte))
        Me.TGraph3.Appearance.TopRange = CType(25, Short)
        Me.TGraph3.Appearance.XLabels = True
        Me.TGraph3.Appearance.XLabelsMultiplier = 1.0!
        Me.TGraph3.Appearance.YLabels = True
        Me.TGraph3.Appearance.YLabelsMultiplier = 1.0!
        Me.TGraph3.BackColor = System.Drawing.Color.Gainsboro
        Me.TGraph3.ForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
        Me.TGraph3.Language = CType(0, DraleVik.TGraph.LocalLanguage)
        Me.TGraph3.Location = New System.Drawing.Point(543, 303)
        Me.TGraph3.Name = "TGraph3"
        Me.TGraph3.RefreshingTime = 100
        Me.TGraph3.ScrollLeftToRight = True
        Me.TGraph3.Size = New System.Drawing.Size(410, 290)
        Me.TGraph3.TabIndex = 2
        Me.TGraph3.UnitXSize = CType(2, Short)
        Me.TGraph3.UnitYSize = CType(2, Short)
        Me.TGraph3.Value = 0.0!
        '
        'TGraph4
        '
        Me.TGraph4.Appearance.AxisColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(255, Byte), CType(0, Byte))
        Me.TGraph4.Appearance.AxisX = True
        Me.TGraph4.Appearance.AxisY = True
        Me.TGraph4.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.TGraph4.Appearance.BottomRange = CType(75, Short)
        Me.TGraph4.Appearance.Grid = False
        Me.TGraph4.Appearance.GridColor = System.Drawing.Color.DarkGreen
        Me.TGraph4.Appearance.GridStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.TGraph4.Appearance.GridXSize = CType(27, Short)
        Me.TGraph4.Appearance.GridYSize = CType(27, Short)
        Me.TGraph4.Appearance.InRangeColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(0, Byte), CType(0, Byte))
        Me.TGraph4.Appearance.LabelAxisX = ""
        Me.TGraph4.Appearance.LabelAxisY = ""
        Me.TGraph4.Appearance.NumericalLabelsLink = CType(0, DraleVik.TGraphAppearance.LinkLabels)
        Me.TGraph4.Appearance.OriginLabel = "o"
        Me.TGraph4.Appearance.OutRangeColor = System.Drawing.Color.FromArgb(CType(54, Byte), CType(168, Byte), CType(255, Byte))
        Me.TGraph4.Appearance.Ox = 400.0!
        Me.TGraph4.Appearance.Oy = 147.0!
        Me.TGraph4.Appearance.RangeBackcolor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(194, Byte), CType(135, Byte))
        Me.TGraph4.Appearance.TopRange = CType(65, Short)
        Me.TGraph4.Appearance.XLabels = True
        Me.TGraph4.Appearance.XLabelsMultiplier = 1.0!
        Me.TGraph4.Appearance.YLabels = True
        Me.TGraph4.Appearance.YLabelsMultiplier = 1.0!
        Me.TGraph4.BackColor = System.Drawing.Color.Black
        Me.TGraph4.ForeColor = System.Drawing.Color.LimeGreen
        Me.TGraph4.Language = CType(0, DraleVik.TGraph.LocalLanguage)
        Me.TGraph4.Location = New System.Drawing.Point(543, 4)
        Me.TGraph4.Name = "TGraph4"
        Me.TGraph4.RefreshingTime = 100
        Me.TGraph4.ScrollLeftToRight = False
        Me.TGraph4.Size = New System.Drawing.Size(410, 290)
        Me.TGraph4.TabIndex = 3
        Me.TGraph4.UnitXSize = CType(1, Short)
        Me.TGraph4.UnitYSize = CType(1, Short)
        Me.TGraph4.Value = 0.0!
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1016, 597)
        Me.Controls.Add(Me.TGraph4)
        Me.Controls.Add(Me.TGraph3)
        Me.Controls.Add(Me.TGraph2)
        Me.Controls.Add(Me.TGraph1)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TGraph Demo in Visual Basic  .NET"
        Me.ResumeLayout(False)

    End Sub

End Class
