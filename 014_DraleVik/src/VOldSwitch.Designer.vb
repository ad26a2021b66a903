Namespace DraleVik
Partial Class VOldSwitch
    Inherits System.Windows.Forms.UserControl

    'Component overrides dispose to clean up the component list.
    Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Name = "VOldSwitch"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Size = New System.Drawing.Size(50, 200)

    End Sub

End Class
End Namespace
