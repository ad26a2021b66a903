''' <summary>
''' Form1's constructor runs the base constructor first, then calls InitializeComponent.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

End Class
