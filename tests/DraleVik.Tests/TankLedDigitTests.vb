Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports DraleVik
Imports Xunit

Public Class TankLedDigitTests

    <Fact>
    Public Sub TankLiquidStandsAtTheValue()
        Dim t As New Tank()
        t.Appearance.Style3D = False
        t.Values.Value = 50
        ' 144 x 256, round bottom: Value 50 puts the surface at y 122.
        Using bmp As Bitmap = Shot(t)
            Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(72, 150).ToArgb())
            Assert.Equal(Color.Gray.ToArgb(), bmp.GetPixel(72, 100).ToArgb())
        End Using
        t.Values.Min = 40
        Using bmp As Bitmap = Shot(t)
            Assert.Equal(Color.Gray.ToArgb(), bmp.GetPixel(72, 150).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub TankDragSetsTheLevelAndRaisesValueChangedAndScroll()
        Dim t As New Tank()
        Dim changed, scrolls As Integer
        AddHandler t.ValueChanged, Sub(o, e) changed += 1
        AddHandler t.Scroll, Sub(o, e) scrolls += 1
        Shot(t).Dispose()
        Fire(t, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 72, 123, 0))
        Assert.Equal(50.0!, t.Values.Value, 1)
        Fire(t, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 72, -40, 0))
        Assert.Equal(100.0!, t.Values.Value)
        Fire(t, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 72, -40, 0))
        Fire(t, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 72, 200, 0))
        Assert.Equal(100.0!, t.Values.Value)
        Assert.Equal(2, changed)
        Assert.Equal(1, scrolls)
    End Sub

    <Fact>
    Public Sub TankKeysStepTheLevelWithinMinAndMax()
        Dim t As New Tank()
        Dim scrolls As Integer
        AddHandler t.Scroll, Sub(o, e) scrolls += 1
        t.Values.Value = 99.5
        Fire(t, "OnKeyDown", New KeyEventArgs(Keys.Up))
        Assert.Equal(99.5!, t.Values.Value)
        t.KeyInput.KeyInput = True
        Fire(t, "OnKeyDown", New KeyEventArgs(Keys.Up))
        Assert.Equal(100.0!, t.Values.Value)
        t.KeyInput.Increment = 30
        Fire(t, "OnKeyDown", New KeyEventArgs(Keys.Down))
        Assert.Equal(70.0!, t.Values.Value)
        t.Values.Value = 10
        Fire(t, "OnKeyDown", New KeyEventArgs(Keys.Down))
        Assert.Equal(0.0!, t.Values.Value)
        Assert.Equal(3, scrolls)
    End Sub

    <Fact>
    Public Sub TankDemoTimerFillsTank1AndLeavesTank3ToItsKeys()
        Using form As New DemoTank_VB.frmDemoTank()
            form.Show()
            Application.DoEvents()
            Dim t1 = CType(form.Controls.Find("Tank1", True)(0), Tank)
            Dim t3 = CType(form.Controls.Find("Tank3", True)(0), Tank)
            ' The keys go to the control that has the focus at start.
            Fire(form.ActiveControl, "OnKeyDown", New KeyEventArgs(Keys.PageUp))
            Fire(form.ActiveControl, "OnKeyDown", New KeyEventArgs(Keys.PageUp))
            Fire(form.ActiveControl, "OnKeyDown", New KeyEventArgs(Keys.PageDown))
            Dim t As Date = Now.AddMilliseconds(700)
            While Now < t
                Application.DoEvents()
            End While
            Assert.InRange(t1.Values.Value, 2.0!, 20.0!)
            Assert.Equal(1.0!, t3.Values.Value)
        End Using
    End Sub

    <Fact>
    Public Sub TankDesignerVerbsAndDefaults()
        Using surface As New DesignSurface()
            surface.BeginLoad(GetType(Form))
            Dim host = CType(surface.GetService(GetType(IDesignerHost)), IDesignerHost)
            Dim t = CType(host.CreateComponent(GetType(Tank)), Tank)
            t.Appearance.RoundBottom = False
            t.BackgroundTransparent = True
            Dim verbs = host.GetDesigner(t).Verbs
            Assert.Equal({"Initiation of the properties", "Set default properties", "Register", "About"}, verbs.Cast(Of DesignerVerb)().Select(Function(v) v.Text))
            verbs(1).Invoke()
            Assert.True(t.Appearance.RoundBottom)
            Assert.False(t.BackgroundTransparent)
            t.Language = Tank.LocalLanguage.Italian
            Assert.Equal("Proprietà di default", host.GetDesigner(t).Verbs(1).Text)
            Assert.Equal("Colore del liquido.", TypeDescriptor.GetProperties(t.Appearance)("LiquidColor").Description)
            t.Language = Tank.LocalLanguage.English
        End Using
    End Sub

    <Fact>
    Public Sub LedClickAndKeyToggleIt()
        Dim l As New Led With {.Style3D = False}
        Dim got As New List(Of DraleVik.ControlEventArgs)
        AddHandler l.ValueChanged, Sub(o, e) got.Add(e)
        Fire(l, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 20, 20, 0))
        Assert.True(l.Value)
        Assert.Equal(l.ColorON.ToArgb(), Shot(l).GetPixel(l.Width \ 2, l.Height \ 2).ToArgb())
        Fire(l, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.True(l.Value)
        l.KeyInput = True
        Fire(l, "OnKeyDown", New KeyEventArgs(Keys.Space))
        Fire(l, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.False(l.Value)
        Assert.Equal(l.ColorOFF.ToArgb(), Shot(l).GetPixel(l.Width \ 2, l.Height \ 2).ToArgb())
        Assert.Equal(New Byte() {0, 1}, got.Select(Function(e) e.DeviceInput))
        Assert.Equal(MouseButtons.Right, got(0).MouseButton)
    End Sub

    <Fact>
    Public Sub EveryLedShapeDrawsAndCutsTheWindowToIt()
        Dim l As New Led With {.Size = New Size(60, 60), .Value = True}
        For Each s As Shapes In [Enum].GetValues(GetType(Shapes))
            l.Shape = s
            l.Style3D = False
            Assert.Equal(l.ColorON.ToArgb(), Shot(l).GetPixel(30, 30).ToArgb())
            l.Style3D = True
            Assert.NotEqual(l.ColorON.ToArgb(), Shot(l).GetPixel(30, 30).ToArgb())
            ' A repaint is clipped to the area it paints intersected with the Region, as Mono does.
            Dim clip As New Region(l.ClientRectangle)
            clip.Intersect(l.Region)
            Assert.True(clip.IsVisible(30, 30), s.ToString())
            Dim corners = {New Point(0, 0), New Point(59, 0), New Point(0, 59), New Point(59, 59)}
            Assert.Equal(s <> Shapes.Rectangle, corners.Any(Function(p) Not l.Region.IsVisible(p)))
        Next
    End Sub


    <Fact>
    Public Sub DigitRefusesToBeMadeWithoutALicence()
        Varie.cl = 0
        Assert.Throws(Of LicenseException)(Function() New Digit())
        Assert.Equal(0S, Varie.cl)
    End Sub

End Class
