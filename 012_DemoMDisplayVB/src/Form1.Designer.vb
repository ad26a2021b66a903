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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
   Friend WithEvents MDisplay5 As DraleVik.MDisplay
   Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
   Friend WithEvents Label1 As System.Windows.Forms.Label
   Friend WithEvents MDisplay1 As DraleVik.MDisplay
   Friend WithEvents MDisplay3 As DraleVik.MDisplay
   Friend WithEvents MDisplay2 As DraleVik.MDisplay
   Friend WithEvents MDisplay4 As DraleVik.MDisplay
   <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Me.MDisplay5 = New DraleVik.MDisplay
      Me.TextBox1 = New System.Windows.Forms.TextBox
      Me.Label1 = New System.Windows.Forms.Label
      Me.MDisplay1 = New DraleVik.MDisplay
      Me.MDisplay3 = New DraleVik.MDisplay
      Me.MDisplay2 = New DraleVik.MDisplay
      Me.MDisplay4 = New DraleVik.MDisplay
      Me.SuspendLayout()
      '
      'MDisplay5
      '
      Me.MDisplay5.Appearance.BackgroundCharCode = 32
      Me.MDisplay5.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Sunken
      Me.MDisplay5.Appearance.CharBackColor = System.Drawing.Color.FromArgb(CType(44, Byte), CType(133, Byte), CType(20, Byte))
      Me.MDisplay5.Appearance.CharForeColor = System.Drawing.Color.FromArgb(CType(164, Byte), CType(255, Byte), CType(155, Byte))
      Me.MDisplay5.Appearance.MatrixSize = DraleVik.MDisplayAppearance.MatrixSizes.Tiny
      Me.MDisplay5.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
      Me.MDisplay5.Language = CType(0, Short)
      Me.MDisplay5.Location = New System.Drawing.Point(355, 179)
      Me.MDisplay5.Name = "MDisplay5"
      Me.MDisplay5.ScreenText = ""
      Me.MDisplay5.ScrollDirection = DraleVik.MDisplay.ScrollDirections.Left
      Me.MDisplay5.ScrollSpeed = 100
      Me.MDisplay5.Size = New System.Drawing.Size(310, 135)
      Me.MDisplay5.Start = False
      Me.MDisplay5.TabIndex = 4
      Me.MDisplay5.WordWrap = True
      '
      'TextBox1
      '
      Me.TextBox1.Location = New System.Drawing.Point(355, 341)
      Me.TextBox1.Name = "TextBox1"
      Me.TextBox1.Size = New System.Drawing.Size(309, 20)
      Me.TextBox1.TabIndex = 5
      Me.TextBox1.Text = ""
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Location = New System.Drawing.Point(356, 322)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(54, 16)
      Me.Label1.TabIndex = 6
      Me.Label1.Text = "Insert text"
      '
      'MDisplay1
      '
      Me.MDisplay1.Appearance.BackgroundCharCode = 32
      Me.MDisplay1.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Sunken
      Me.MDisplay1.Appearance.CharBackColor = System.Drawing.Color.FromArgb(CType(105, Byte), CType(0, Byte), CType(0, Byte))
      Me.MDisplay1.Appearance.CharForeColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(0, Byte), CType(0, Byte))
      Me.MDisplay1.Appearance.MatrixSize = DraleVik.MDisplayAppearance.MatrixSizes.Medium
      Me.MDisplay1.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
      Me.MDisplay1.Language = CType(0, Short)
      Me.MDisplay1.Location = New System.Drawing.Point(-2, -1)
      Me.MDisplay1.Name = "MDisplay1"
      Me.MDisplay1.ScreenText = "MDisplay DraleVik Trade Mark"
      Me.MDisplay1.ScrollDirection = DraleVik.MDisplay.ScrollDirections.Left
      Me.MDisplay1.ScrollSpeed = 100
      Me.MDisplay1.Size = New System.Drawing.Size(1046, 69)
      Me.MDisplay1.Start = True
      Me.MDisplay1.TabIndex = 21
      Me.MDisplay1.WordWrap = False
      '
      'MDisplay3
      '
      Me.MDisplay3.Appearance.BackgroundCharCode = 32
      Me.MDisplay3.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Sunken
      Me.MDisplay3.Appearance.CharBackColor = System.Drawing.Color.FromArgb(CType(135, Byte), CType(37, Byte), CType(127, Byte))
      Me.MDisplay3.Appearance.CharForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(108, Byte), CType(255, Byte))
      Me.MDisplay3.Appearance.MatrixSize = DraleVik.MDisplayAppearance.MatrixSizes.Small
      Me.MDisplay3.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(50, Byte))
      Me.MDisplay3.Language = CType(0, Short)
      Me.MDisplay3.Location = New System.Drawing.Point(5, 144)
      Me.MDisplay3.Name = "MDisplay3"
      Me.MDisplay3.ScreenText = "  **********                   MDisplay                   ##########                  DraleVik                 %%%%%%%%%%    @@@@@@@@@@"
      Me.MDisplay3.ScrollDirection = DraleVik.MDisplay.ScrollDirections.Up
      Me.MDisplay3.ScrollSpeed = 100
      Me.MDisplay3.Size = New System.Drawing.Size(228, 243)
      Me.MDisplay3.Start = True
      Me.MDisplay3.TabIndex = 26
      Me.MDisplay3.WordWrap = True
      '
      'MDisplay2
      '
      Me.MDisplay2.Appearance.BackgroundCharCode = 32
      Me.MDisplay2.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Sunken
      Me.MDisplay2.Appearance.CharBackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(255, Byte))
      Me.MDisplay2.Appearance.CharForeColor = System.Drawing.Color.FromArgb(CType(252, Byte), CType(255, Byte), CType(0, Byte))
      Me.MDisplay2.Appearance.MatrixSize = DraleVik.MDisplayAppearance.MatrixSizes.Large
      Me.MDisplay2.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(50, Byte))
      Me.MDisplay2.Language = CType(0, Short)
      Me.MDisplay2.Location = New System.Drawing.Point(15, 461)
      Me.MDisplay2.Name = "MDisplay2"
      Me.MDisplay2.ScreenText = "kraM edarT yalpsiDM slooTveDbaL"
      Me.MDisplay2.ScrollDirection = DraleVik.MDisplay.ScrollDirections.Right
      Me.MDisplay2.ScrollSpeed = 10
      Me.MDisplay2.Size = New System.Drawing.Size(985, 135)
      Me.MDisplay2.Start = True
      Me.MDisplay2.TabIndex = 25
      Me.MDisplay2.WordWrap = False
      '
      'MDisplay4
      '
      Me.MDisplay4.Appearance.BackgroundCharCode = 32
      Me.MDisplay4.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Sunken
      Me.MDisplay4.Appearance.CharBackColor = System.Drawing.Color.FromArgb(CType(35, Byte), CType(142, Byte), CType(35, Byte))
      Me.MDisplay4.Appearance.CharForeColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(0, Byte))
      Me.MDisplay4.Appearance.MatrixSize = DraleVik.MDisplayAppearance.MatrixSizes.Small
      Me.MDisplay4.BackColor = System.Drawing.Color.FromArgb(CType(0, Byte), CType(0, Byte), CType(50, Byte))
      Me.MDisplay4.Language = CType(0, Short)
      Me.MDisplay4.Location = New System.Drawing.Point(784, 144)
      Me.MDisplay4.Name = "MDisplay4"
      Me.MDisplay4.ScreenText = "  **********                   MDisplay                   ##########                  DraleVik                 %%%%%%%%%%    @@@@@@@@@@"
      Me.MDisplay4.ScrollDirection = DraleVik.MDisplay.ScrollDirections.Down
      Me.MDisplay4.ScrollSpeed = 10
      Me.MDisplay4.Size = New System.Drawing.Size(228, 243)
      Me.MDisplay4.Start = True
      Me.MDisplay4.TabIndex = 24
      Me.MDisplay4.WordWrap = True
      '
      'Form1
      '
      Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
      Me.ClientSize = New System.Drawing.Size(1016, 597)
      Me.Controls.Add(Me.MDisplay3)
      Me.Controls.Add(Me.MDisplay2)
      Me.Controls.Add(Me.MDisplay4)
      Me.Controls.Add(Me.MDisplay1)
      Me.Controls.Add(Me.Label1)
      Me.Controls.Add(Me.TextBox1)
      Me.Controls.Add(Me.MDisplay5)
      Me.Name = "Form1"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "MDisplay Demo in Visual Basic .NET"
      Me.ResumeLayout(False)

   End Sub

End Class
