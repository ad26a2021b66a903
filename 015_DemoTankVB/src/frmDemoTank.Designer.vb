<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDemoTank
    Inherits System.Windows.Forms.Form

    Friend WithEvents Tank1 As DraleVik.Tank
    Friend WithEvents Tank2 As DraleVik.Tank
    Friend WithEvents Tank3 As DraleVik.Tank
    Friend WithEvents tmrTank As System.Windows.Forms.Timer

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Tank1 = New DraleVik.Tank
        Me.Tank2 = New DraleVik.Tank
        Me.Tank3 = New DraleVik.Tank
        Me.tmrTank = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Tank1: round bottom, 3D, scale on both sides, coloured bands
        '
        Me.Tank1.Appearance.BackgroundProperties.BackgroundScale = True
        Me.Tank1.Location = New System.Drawing.Point(12, 12)
        Me.Tank1.Name = "Tank1"
        Me.Tank1.Size = New System.Drawing.Size(200, 300)
        Me.Tank1.TabIndex = 1
        '
        'Tank2: flat bottom, 3D, scale on the left
        '
        Me.Tank2.Appearance.LiquidColor = System.Drawing.Color.Blue
        Me.Tank2.Appearance.RoundBottom = False
        Me.Tank2.Location = New System.Drawing.Point(224, 12)
        Me.Tank2.Name = "Tank2"
        Me.Tank2.ScaleProperties.ScalePosition = DraleVik.TankScaleMeasurement.ScalePositions.Left
        Me.Tank2.Size = New System.Drawing.Size(200, 300)
        Me.Tank2.TabIndex = 2
        '
        'Tank3: flat colours, scale on the right, keys and tooltip on, first in the tab order
        '
        Me.Tank3.Appearance.GlassColor = System.Drawing.Color.Silver
        Me.Tank3.Appearance.LiquidColor = System.Drawing.Color.Green
        Me.Tank3.Appearance.Style3D = False
        Me.Tank3.KeyInput.KeyDecrement = DraleVik.TankKeyInput.Keys.PageDown
        Me.Tank3.KeyInput.KeyIncrement = DraleVik.TankKeyInput.Keys.PageUp
        Me.Tank3.KeyInput.KeyInput = True
        Me.Tank3.Location = New System.Drawing.Point(436, 12)
        Me.Tank3.Name = "Tank3"
        Me.Tank3.ScaleProperties.ScalePosition = DraleVik.TankScaleMeasurement.ScalePositions.Right
        Me.Tank3.Size = New System.Drawing.Size(200, 300)
        Me.Tank3.TabIndex = 0
        '
        'tmrTank
        '
        Me.tmrTank.Enabled = True
        Me.tmrTank.Interval = 100
        '
        'frmDemoTank
        '
        Me.ClientSize = New System.Drawing.Size(648, 324)
        Me.Controls.Add(Me.Tank1)
        Me.Controls.Add(Me.Tank2)
        Me.Controls.Add(Me.Tank3)
        Me.Name = "frmDemoTank"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tank Demo in Visual Basic .NET"
        Me.ResumeLayout(False)

    End Sub

End Class
