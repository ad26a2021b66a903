Namespace DraleVik

Partial Friend Class TrackBarValue
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents tbNumeric As System.Windows.Forms.TrackBar
    Friend WithEvents lblNumeric As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tbNumeric = New System.Windows.Forms.TrackBar
        Me.lblNumeric = New System.Windows.Forms.Label
        CType(Me.tbNumeric, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbNumeric
        '
        Me.tbNumeric.Location = New System.Drawing.Point(48, 32)
        Me.tbNumeric.Maximum = 100
        Me.tbNumeric.Name = "tbNumeric"
        Me.tbNumeric.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbNumeric.Size = New System.Drawing.Size(42, 216)
        Me.tbNumeric.TabIndex = 0
        Me.tbNumeric.TickFrequency = 10
        '
        'lblNumeric
        '
        Me.lblNumeric.AutoSize = True
        Me.lblNumeric.Location = New System.Drawing.Point(32, 8)
        Me.lblNumeric.Name = "lblNumeric"
        Me.lblNumeric.Size = New System.Drawing.Size(0, 16)
        Me.lblNumeric.TabIndex = 1
        '
        'TrackBarValue
        '
        Me.Controls.Add(Me.lblNumeric)
        Me.Controls.Add(Me.tbNumeric)
        Me.Name = "TrackBarValue"
        Me.Size = New System.Drawing.Size(150, 248)
        CType(Me.tbNumeric, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

End Namespace
