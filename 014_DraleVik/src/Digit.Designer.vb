Namespace DraleVik
Partial Class Digit

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        '
        'Digit
        '
        Me.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Name = "Digit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Size = New System.Drawing.Size(56, 96)
    End Sub

End Class
End Namespace
