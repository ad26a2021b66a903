Imports System.ComponentModel.Design
Imports DraleVik
Imports Xunit

Public Class TGraphTests

    ' A 300x200 graph, origin (20, 100), band 25..75 % (y 50..150), no grid, red out, yellow in.
    Private Shared Function Graph() As TGraph
        Dim g As New TGraph()
        g.Size = New Size(300, 200)
        g.Appearance.Grid = False
        g.Appearance.Oy = 100
        Return g
    End Function

    Private Shared Sub Feed(ByVal g As TGraph, ByVal v As Single, ByVal n As Integer)
        g.Value = v
        For i As Integer = 1 To n
            g.Campiona(Nothing, EventArgs.Empty)
        Next
    End Sub

    <Fact>
    Public Sub EachSampleScrollsTheTraceByUnitXSize()
        Dim g As TGraph = Graph()
        g.UnitXSize = 3
        g.UnitYSize = 2
        For v As Integer = 1 To 5
            Feed(g, v, 1)
        Next
        Dim p As PointF() = g.Traccia()
        Assert.Equal(5, p.Length)
        For i As Integer = 0 To 4                       ' oldest first, the newest on the Y axis
            Assert.Equal(New PointF(20 + (4 - i) * 3, 100 - (i + 1) * 2), p(i))
        Next
        g.ScrollLeftToRight = False
        Assert.Equal(20 - 4 * 3, g.Traccia()(0).X)
        Feed(g, 0, 200)                                 ' what leaves the control is dropped
        Assert.Equal(300 \ 3 + 2, g.Traccia().Length)
    End Sub

    <Fact>
    Public Sub TraceIsInRangeColorInsideTheBandAndOutRangeColorOutside()
        Dim g As TGraph = Graph()
        Feed(g, 0, 50)                                  ' y 100, in the band, x 119..70
        Feed(g, 80, 50)                                 ' y 20, above it, x 69..20
        Using b As New Bitmap(300, 200)
            g.DrawToBitmap(b, New Rectangle(0, 0, 300, 200))
            Assert.Equal(Color.Red.ToArgb(), b.GetPixel(40, 20).ToArgb())
            Assert.Equal(Color.Yellow.ToArgb(), b.GetPixel(100, 100).ToArgb())
            Dim c As Color = b.GetPixel(69, 40)             ' the step up: red above the band,
            Assert.True(c.R > 150 AndAlso c.G < 50, c.ToString())
            c = b.GetPixel(69, 60)                          ' yellow inside it
            Assert.True(c.R > 120 AndAlso c.G > 120 AndAlso c.B < 50, c.ToString())
            Assert.Equal(Color.FromArgb(60, 60, 60).ToArgb(), b.GetPixel(200, 60).ToArgb())
            Assert.Equal(Color.Black.ToArgb(), b.GetPixel(200, 40).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub DesignerVerbSetsTheDefaultLook()
        Dim surface As New DesignSurface()
        surface.BeginLoad(GetType(Form))
        Dim host As IDesignerHost = CType(surface.GetService(GetType(IDesignerHost)), IDesignerHost)
        Dim g As TGraph = CType(host.CreateComponent(GetType(TGraph)), TGraph)
        g.Size = New Size(300, 200)
        g.Language = TGraph.LocalLanguage.Chinese
        g.Appearance.TopRange = 3
        g.RefreshingTime = 10
        g.ScrollLeftToRight = False
        host.GetDesigner(g).Verbs(0).Invoke()
        Assert.Equal(TGraph.LocalLanguage.Italian, g.Language)
        Assert.Equal(25, g.Appearance.TopRange)
        Assert.Equal(75, g.Appearance.BottomRange)
        Assert.Equal(100.0F, g.Appearance.Oy)
        Assert.Equal(100, g.RefreshingTime)
        Assert.True(g.ScrollLeftToRight)
        surface.Dispose()
    End Sub

    <Fact>
    Public Sub DemoTimerFeedsTheGraphsThatSampleAtTheirOwnPace()
        Dim form As New DemoTGraph_VB.Form1()
        form.Show()
        Dim fine As Date = Now.AddSeconds(1)
        Do While Now < fine
            Application.DoEvents()
        Loop
        Dim p1 As PointF() = CType(form.Controls.Find("TGraph1", True)(0), TGraph).Traccia()
        Dim p2 As PointF() = CType(form.Controls.Find("TGraph2", True)(0), TGraph).Traccia()
        Dim p4 As PointF() = CType(form.Controls.Find("TGraph4", True)(0), TGraph).Traccia()
        form.Close()
        Assert.True(p1.Length >= 3, p1.Length.ToString())
        Assert.True(p2.Length > 2 * p1.Length, p2.Length & " " & p1.Length)  ' every 10 ms, not 100
        Assert.Contains(p1, Function(p) p.Y <> 150)                           ' random values came in
        Assert.Equal(400.0F, p4(p4.Length - 1).X)                              ' right to left from Ox
        Assert.True(p4(0).X < 400)
    End Sub

End Class
