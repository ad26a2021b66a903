Imports System.ComponentModel.Design
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports DraleVik
Imports Xunit

Public Class XYPlotterTests

    ' The control's own picture, as SavePicture writes it.
    Private Shared Function Shot(ByVal p As XYPlotter) As Bitmap
        Dim f As String = Path.Combine(Path.GetTempPath(), "xy" & Guid.NewGuid().ToString("N"))
        p.SavePicture(f, ImageFormat.Png)
        Dim bytes As Byte() = File.ReadAllBytes(f & ".Png")
        File.Delete(f & ".Png")
        Return New Bitmap(New MemoryStream(bytes))
    End Function

    ' How many near-white pixels the box holds.
    Private Shared Function Lit(ByVal b As Bitmap, ByVal x0 As Integer, ByVal y0 As Integer, ByVal x1 As Integer, ByVal y1 As Integer) As Integer
        Dim n As Integer
        For x As Integer = x0 To x1
            For y As Integer = y0 To y1
                Dim c As Color = b.GetPixel(x, y)
                If c.R > 200 AndAlso c.G > 200 AndAlso c.B > 200 Then n += 1
            Next
        Next
        Return n
    End Function

    <Fact>
    Public Sub PointsLandWhereOriginAndUnitSizesPutThemAndClearDropsThem()
        Dim p As New XYPlotter()
        p.Appearance.AxisX = False
        p.Appearance.AxisY = False
        p.UnitXSize = 10
        p.UnitYSize = 20
        p.DrawPoint(3, 2, Color.Red)                    ' origin (225, 225): (255, 185)
        p.CoordinatesType = XYPlotter.Coordinates.Polar
        p.DrawPoint(5, Math.PI / 2, Color.Lime)         ' radius 5 straight up: (225, 125)
        p.CoordinatesType = XYPlotter.Coordinates.Logarithmic
        p.DrawPoint(100, 0.1, Color.Blue)               ' two decades right, one down: (245, 245)
        Using b As Bitmap = Shot(p)
            Assert.Equal(Color.Red.ToArgb(), b.GetPixel(255, 185).ToArgb())
            Assert.Equal(Color.Lime.ToArgb(), b.GetPixel(225, 125).ToArgb())
            Assert.Equal(Color.Blue.ToArgb(), b.GetPixel(245, 245).ToArgb())
        End Using
        p.Clear()
        Using b As Bitmap = Shot(p)
            Assert.Equal(Color.Black.ToArgb(), b.GetPixel(255, 185).ToArgb())
        End Using
        ' A corner with no logarithm is refused with a message, and nothing is drawn.
        p.CoordinatesType = XYPlotter.Coordinates.Log10X
        Assert.Equal(1, BoxesDuring(Sub() p.DrawRectangle(New Rectangle(0, 5, 3, 2), Color.White)))
        Using b As Bitmap = Shot(p)
            Assert.Equal(0, Lit(b, 0, 0, 60, 60))
        End Using
    End Sub

    <Fact>
    Public Sub GridAndLabelsFollowGridSizesAndMultipliers()
        Dim p As New XYPlotter()
        With p.Appearance
            .AxisX = False
            .AxisY = False
            .Grid = True
            .GridColor = Color.Lime
            .GridXSize = 40
            .GridYSize = 30
            .Ox = 200
            .Oy = 200
            .AxisColor = Color.Red
            .XLabels = True
            .YLabels = True
        End With
        p.UnitXSize = 10
        p.UnitYSize = 10
        Dim one As Integer
        Using b As Bitmap = Shot(p)
            Assert.Equal(Color.Lime.ToArgb(), b.GetPixel(240, 100).ToArgb())   ' grid every 40 px across
            Assert.Equal(Color.Lime.ToArgb(), b.GetPixel(100, 170).ToArgb())   ' and every 30 px down
            Assert.Equal(Color.Black.ToArgb(), b.GetPixel(220, 100).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), b.GetPixel(240, 202).ToArgb())    ' X ticks on the grid,
            Assert.Equal(Color.Black.ToArgb(), b.GetPixel(210, 202).ToArgb())  ' not on each unit
            Assert.Equal(Color.Red.ToArgb(), b.GetPixel(198, 170).ToArgb())    ' Y ticks likewise
            Assert.Equal(Color.Black.ToArgb(), b.GetPixel(198, 190).ToArgb())
            one = Lit(b, 221, 204, 259, 222)                                     ' the label "1" under x = 240
        End Using
        p.Appearance.XLabelsMultiplier = 250                                     ' now it reads "250"
        Using b As Bitmap = Shot(p)
            Assert.True(Lit(b, 221, 204, 259, 222) > one + 10)
        End Using
    End Sub


    <Fact>
    Public Sub SavePictureWritesTheChosenFormat()
        Dim f As String = Path.Combine(Path.GetTempPath(), "xy" & Guid.NewGuid().ToString("N"))
        Call New XYPlotter().SavePicture(f, ImageFormat.Gif)
        Using i As Image = Image.FromFile(f & ".Gif")
            Assert.Equal(ImageFormat.Gif.Guid, i.RawFormat.Guid)
        End Using
        File.Delete(f & ".Gif")
    End Sub

    <Fact>
    Public Sub UnitSizeEditorReturnsTheSliderValueAsShort()
        ' The property grid's drop-down, where the user moves the slider to 42.
        Assert.Equal(CObj(42S), ShapeTests.Edit(New XYPlotter(), "UnitXSize", Sub(c) CType(c, TrackBarValue).Value = 42))
    End Sub

    <Fact>
    Public Sub DesignerVerbSetsTheDefaultLook()
        Dim surface As New DesignSurface()
        surface.BeginLoad(GetType(Form))
        Dim host As IDesignerHost = CType(surface.GetService(GetType(IDesignerHost)), IDesignerHost)
        Dim p As XYPlotter = CType(host.CreateComponent(GetType(XYPlotter)), XYPlotter)
        p.Size = New Size(300, 200)
        p.CoordinatesType = XYPlotter.Coordinates.Polar
        host.GetDesigner(p).Verbs(0).Invoke()
        Assert.Equal(Border3DStyle.Sunken, p.Appearance.Border3DStyle)
        Assert.Equal(DashStyle.Dot, p.Appearance.GridStyle)
        Assert.Equal(150.0F, p.Appearance.Ox)
        Assert.Equal(100.0F, p.Appearance.Oy)
        Assert.Equal(XYPlotter.Coordinates.Cartesian, p.CoordinatesType)
        surface.Dispose()
    End Sub

    <Fact>
    Public Sub DemoDrawsItsSpiralAndItsBodeDiagram()
        Dim form As New DemoXYPlotter_VB.Form1()
        form.Show()
        Application.DoEvents()
        CType(form.Controls.Find("btnDrawPoint", True)(0), Button).PerformClick()
        CType(form.Controls.Find("btnBodeDiagram", True)(0), Button).PerformClick()
        Using b As Bitmap = Shot(CType(form.Controls.Find("XYPlotter1", True)(0), XYPlotter))
            ' Polar (7i, i) at i = 3/4 pi: radius 16.5 up and to the left of (250, 250).
            Assert.Equal(Color.Red.ToArgb(), b.GetPixel(238, 238).ToArgb())
        End Using
        Using b As Bitmap = Shot(CType(form.Controls.Find("XYPlotter2", True)(0), XYPlotter))
            ' w = 0.15 lies at 80 + 50 log10(0.15) = 39; its 26 dB at 380 - 5 * 26 = 250.
            Dim c As Color = b.GetPixel(39, 250)
            Assert.True(c.R > 100 AndAlso c.G > 100 AndAlso c.B < 60, c.ToString())
            ' The dB labels stand every 50 px (10, 20, ...), not every 5 px.
            Assert.True(Lit(b, 55, 323, 76, 337) > 0)
            Assert.Equal(0, Lit(b, 55, 345, 76, 365))
        End Using
        form.Close()
    End Sub

End Class
