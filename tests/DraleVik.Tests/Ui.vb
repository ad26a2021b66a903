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

    ' Runs the action while a timer closes each modal window that opens, and counts them.
    Function BoxesDuring(ByVal action As Action) As Integer
        Dim n As Integer
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       If f.Modal Then n += 1 : f.Close()
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return n
    End Function

    Function Px(ByVal c As Control, ByVal x As Integer, ByVal y As Integer) As Integer
        Using bmp As Bitmap = Shot(c)
            Return bmp.GetPixel(x, y).ToArgb()
        End Using
    End Function
End Module
