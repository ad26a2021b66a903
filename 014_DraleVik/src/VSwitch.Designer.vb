Namespace DraleVik
Partial Class VSwitch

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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(VSwitch))
        AccessibleDescription = resources.GetString("$this.AccessibleDescription")
        AccessibleName = resources.GetString("$this.AccessibleName")
        AutoScroll = CType(resources.GetObject("$this.AutoScroll"), Boolean)
        AutoScrollMargin = CType(resources.GetObject("$this.AutoScrollMargin"), System.Drawing.Size)
        AutoScrollMinSize = CType(resources.GetObject("$this.AutoScrollMinSize"), System.Drawing.Size)
        BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        ImeMode = CType(resources.GetObject("$this.ImeMode"), System.Windows.Forms.ImeMode)
        Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Name = "VSwitch"
        RightToLeft = CType(resources.GetObject("$this.RightToLeft"), System.Windows.Forms.RightToLeft)
        Size = CType(resources.GetObject("$this.Size"), System.Drawing.Size)
    End Sub

End Class
End Namespace
