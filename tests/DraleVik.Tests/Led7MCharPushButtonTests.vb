Imports System.ComponentModel.Design
Imports System.Reflection
Imports DraleVik
Imports Xunit

Public Class Led7MCharPushButtonTests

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
        ' Transparent: the Region is the rounded body, without the corners.
        p.BackgroundTransparent = True
        Px(p, 0, 0)
        Assert.Equal({False, True}, {p.Region.IsVisible(1, 1), p.Region.IsVisible(30, 2)})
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

    <Fact>
    Public Sub Led7DrawsItsDigitOverDimSegmentsMakesRoomForThePointAndStepsByKeys()
        Dim d As New Led7 With {.Size = New Size(60, 100), .BackColor = Color.Black, .Value = 1}
        ' Upper right lit (x 46-60, y 15-42), upper left dim (Red at a fifth of opacity over black).
        Assert.Equal(Color.Red.ToArgb(), Px(d, 55, 30))
        Dim dim1 = Color.FromArgb(Px(d, 5, 30))
        Assert.InRange(CInt(dim1.R), 30, 80)
        Assert.Equal(0, CInt(dim1.G))
        Assert.Equal(dim1.ToArgb(), Px(d, 49, 92))
        d.Appearance.ShowDecimalPoint = True
        Assert.Equal(Color.Red.ToArgb(), Px(d, 49, 92))
        ' Transparent: the Region keeps the lit digit, narrowed to 5/8 for the point, and the point.
        d.BackgroundTransparent = True
        d.Appearance.SegmentBackground = False
        Px(d, 0, 0)
        Assert.Equal({True, False, True}, {d.Region.IsVisible(34, 30), d.Region.IsVisible(5, 30), d.Region.IsVisible(49, 92)})
        Dim got As Integer = 0
        AddHandler d.ValueChanged, Sub(o, e) got += 1
        Fire(d, "OnKeyUp", New KeyEventArgs(Keys.PageDown))
        Assert.Equal(1, d.Value)
        d.KeyInput.KeyInput = True
        Fire(d, "OnKeyUp", New KeyEventArgs(Keys.PageDown))
        Fire(d, "OnKeyUp", New KeyEventArgs(Keys.PageDown))
        Assert.Equal(9, d.Value)
        Fire(d, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.Equal(0, d.Value)
        Assert.Equal(3, got)
    End Sub

    <Fact>
    Public Sub DemoCountsWithCarriesFlashesTheWordsTypesTheFormulaAndBlinksTheLamp()
        Using f As New DemoLed7_MChar_PushButton.frmDemoDigit()
            f.Show()
            Application.DoEvents()
            Dim tick = f.GetType().GetMethod("tmrDigit_Tick", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' 1013 ticks: past 999, the counter starts again from 000.
            For i As Integer = 1 To 1013
                tick.Invoke(f, New Object() {Nothing, EventArgs.Empty})
            Next
            Dim c = Function(name As String) f.Controls.Find(name, True)(0)
            Assert.Equal({0, 1, 3}, {"Led73", "Led72", "Led71"}.Select(Function(n) CType(c(n), Led7).Value))
            Assert.True(CType(c("PushButton1"), PushButton).Value)
            Assert.Equal("H"c, CType(c("MChar1"), MChar).CharText)
            Assert.Equal(Chr(0), CType(c("MChar6"), MChar).CharText)
            Assert.Equal(ChrW(960), CType(c("MChar13"), MChar).CharText)
            Assert.Equal(Chr(0), CType(c("MChar16"), MChar).CharText)
        End Using
    End Sub

End Class
