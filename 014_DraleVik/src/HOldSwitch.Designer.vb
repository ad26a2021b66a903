Namespace DraleVik
    Partial Class HOldSwitch
        Inherits System.Windows.Forms.UserControl

        Private components As System.ComponentModel.IContainer

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso Not components Is Nothing Then components.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        <DebuggerStepThrough()> Private Sub InitializeComponent()
            ImeMode = ImeMode.NoControl
            Name = "HOldSwitch"
            RightToLeft = RightToLeft.No
            Size = New Size(200, 50)
        End Sub
    End Class
End Namespace
