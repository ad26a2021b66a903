Namespace DraleVik
Partial Class HSlider

    'UserControl overrides Dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'HSlider
        '
        Me.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Name = "HSlider"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Size = New System.Drawing.Size(294, 137)
    End Sub

End Class
End Namespace
