Namespace DraleVik
Partial Class MDisplay
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        If Not (imageAttr Is Nothing) Then
            imageAttr.Dispose()
            imageAttr = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents MDisplayTimer As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MDisplayTimer = New System.Windows.Forms.Timer(Me.components)
        '
        'MDisplay
        '
        Me.Name = "MDisplay"
        Me.Size = New System.Drawing.Size(363, 64)

    End Sub
End Class
End Namespace
