Partial Public Class Form1
   Inherits System.Windows.Forms.Form

    'The main entry point for the application.
    Public Shared Sub Main()
        Application.Run(New Form1())
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

   Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
      ' Every keystroke replaces MDisplay5's whole text with the box's current contents.
      MDisplay5.ScreenText = TextBox1.Text
   End Sub
End Class
