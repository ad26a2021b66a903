Public Class Form1

    'The main entry point for the application.
    Public Shared Sub Main()
        Application.Run(New Form1())
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs on every edit, so MDisplay5's text always matches the box, even when empty.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        MDisplay5.ScreenText = TextBox1.Text
    End Sub
End Class
