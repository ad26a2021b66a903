Imports System.Reflection
Imports DraleVik
Imports Xunit

Public Class Led7MCharPushButtonTests

    Private Shared Sub Fire(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {e})
    End Sub

    Private Shared Function Px(ByVal c As Control, ByVal x As Integer, ByVal y As Integer) As Integer
        Using bmp As New Bitmap(c.Width, c.Height)
            c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
            Return bmp.GetPixel(x, y).ToArgb()
        End Using
    End Function

    <Fact>
    Public Sub PushButtonTogglesItsLampByClickAndByKey()
        Dim p As New PushButton With {.Size = New Size(60, 60)}
        Dim got As New List(Of Byte)
        AddHandler p.ValueChanged, Sub(o, e) got.Add(e.DeviceInput)
        Assert.Equal(Color.DarkRed.ToArgb(), Px(p, 30, 32))
        Fire(p, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 30, 30, 0))
        Fire(p, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 30, 30, 0))
        Assert.True(p.Value)
        Assert.Equal(Color.Red.ToArgb(), Px(p, 30, 32))
        Fire(p, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.True(p.Value)
        p.KeyInput = True
        Fire(p, "OnKeyDown", New KeyEventArgs(Keys.Space))
        Fire(p, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.False(p.Value)
        Assert.Equal({CByte(0), CByte(1)}, got.ToArray())
        p.Appearance.Led = False
        Assert.Equal(Color.FromArgb(128, 128, 128).ToArgb(), Px(p, 30, 32))
    End Sub

    <Fact>
    Public Sub MCharDrawsTheLitDotsOfItsCharacterInCharColor()
        ' 50 x 70: cells of 10, dots of 8 centred at 5 + 10 * column, 5 + 10 * row.
        Dim m As New MChar With {.Size = New Size(50, 70), .CharColor = Color.Lime, .CharBackColor = Color.Navy, .CharText = "H"c}
        Dim lit = Color.Lime.ToArgb(), unlit = Color.Navy.ToArgb()
        Assert.Equal(lit, Px(m, 5, 5))
        Assert.Equal(unlit, Px(m, 15, 5))
        Assert.Equal(lit, Px(m, 25, 35))
        Assert.NotEqual(lit, Px(m, 2, 2))
        m.PointType = MChar.PointTypes.Square
        Assert.Equal(lit, Px(m, 2, 2))
        m.CharText = Chr(0)
        Assert.Equal(unlit, Px(m, 5, 5))
        m.CharText = ChrW(960)
        Assert.Equal(lit, Px(m, 25, 15))
        Assert.Equal(unlit, Px(m, 25, 25))
    End Sub
End Class
