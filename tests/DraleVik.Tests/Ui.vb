Imports System.Reflection

' What a person does to a control and what it shows, shared by the tests.
Friend Module Ui
    ' Raises a control's event as Windows Forms does, through its protected On... method.
    Sub Fire(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {e})
    End Sub

    Function Shot(ByVal c As Control) As Bitmap
        Dim bmp As New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
        Return bmp
    End Function

    Function Px(ByVal c As Control, ByVal x As Integer, ByVal y As Integer) As Integer
        Using bmp As Bitmap = Shot(c)
            Return bmp.GetPixel(x, y).ToArgb()
        End Using
    End Function
End Module
