Namespace DraleVik
Partial Class XYPlotter
    Inherits System.Windows.Forms.UserControl

    '''<summary> 
    ''' Clean up any resources being used. 
    ''' </summary> 
    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.LinkDemand, Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        '
        'XYPlotter
        '
        Me.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Name = "XYPlotter"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Size = New System.Drawing.Size(450, 450)

    End Sub

End Class
End Namespace
