Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.Design
Imports DraleVik
Imports Xunit

Public Class ShapeTests

    Private Shared Function NewShape(ByVal kind As Shapes) As Shape
        Dim s As New Shape With {.Shape = kind, .Size = New Size(40, 40)}
        s.BorderProperties.Border = False
        Return s
    End Function

    <Fact>
    Public Sub DemoGalleryShowsEveryShapeOverItsBackground()
        Using f As New DemoShape_VB.frmDemoShape()
            Dim kinds = f.Controls.OfType(Of Shape)().Select(Function(s) s.Shape).ToList()
            Assert.Equal(23, kinds.Count)
            Assert.Equal([Enum].GetValues(GetType(Shapes)).Length, kinds.Distinct().Count())
            Assert.NotNull(f.BackgroundImage)
            Assert.NotNull(CType(f.Controls.Find("Shape16", True)(0), Shape).TextureProperties.BackgroundTexture)
        End Using
    End Sub

    <Fact>
    Public Sub DemoGalleryStillDrawsEveryShapeAfterTheWindowIsHiddenAndShown()
        Using f As New DemoShape_VB.frmDemoShape()
            For Each shown In {True, False, True}
                f.Visible = shown
                For i = 1 To 10
                    Application.DoEvents()
                    Threading.Thread.Sleep(25)
                Next
            Next
            ' The form, scaled to the font, may reach past the screen's edge: read the part on screen.
            Dim area = Rectangle.Intersect(f.RectangleToScreen(f.ClientRectangle), Screen.PrimaryScreen.Bounds)
            Using screen As New Bitmap(area.Width, area.Height)
                Graphics.FromImage(screen).CopyFromScreen(area.Location, Point.Empty, area.Size)
                Dim back = screen.GetPixel(area.Width - 2, area.Height - 2).ToArgb()
                Dim vanished = From s In f.Controls.OfType(Of Shape)()
                               Let r = Rectangle.Intersect(s.RectangleToScreen(s.ClientRectangle), area)
                               Where Not (From x In Enumerable.Range(r.Left - area.Left, r.Width), y In Enumerable.Range(r.Top - area.Top, r.Height)
                                          Where screen.GetPixel(x, y).ToArgb() <> back).Any()
                               Select s.Name
                Assert.Empty(vanished)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub RegionFollowsTheOutlineOnlyWhenBackgroundTransparent()
        Dim s = NewShape(Shapes.Ellipse)
        Shot(s)
        Assert.False(s.Region.IsVisible(1, 1))
        Assert.True(s.Region.IsVisible(20, 20))
        s.BackgroundTransparent = False
        s.BackColor = Color.Blue
        Dim bmp = Shot(s)
        Assert.True(s.Region.IsVisible(1, 1))
        Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(1, 1).ToArgb())
    End Sub

    <Fact>
    Public Sub FillGradientTextureAndHatchEachChangeThePixels()
        Dim s = NewShape(Shapes.Rectangle)
        s.FillColor = Color.Red
        Assert.Equal(Color.Red.ToArgb(), Shot(s).GetPixel(20, 20).ToArgb())
        s.GradientProperties.Gradient = True
        Assert.NotEqual(Color.Red.ToArgb(), Shot(s).GetPixel(20, 20).ToArgb())
        Dim tex As New Bitmap(4, 4)
        Graphics.FromImage(tex).Clear(Color.Blue)
        s.TextureProperties.BackgroundTexture = tex
        s.TextureProperties.Texture = True
        Assert.Equal(Color.Blue.ToArgb(), Shot(s).GetPixel(20, 20).ToArgb())
        ' Hatch and texture exclude each other.
        s.HatchProperties.Hatch = True
        Assert.False(s.TextureProperties.Texture)
        Dim row = Shot(s)
        Dim seen = Enumerable.Range(5, 30).Select(Function(x) row.GetPixel(x, 20).ToArgb()).Distinct().ToList()
        Assert.Contains(Color.Green.ToArgb(), seen)
        Assert.DoesNotContain(Color.Blue.ToArgb(), seen)
        s.TextureProperties.Texture = True
        Assert.False(s.HatchProperties.Hatch)
    End Sub

    <Fact>
    Public Sub TextIsDrawnInTextColorInsideTheBalloonBody()
        Dim s = NewShape(Shapes.BalloonSW)
        s.Size = New Size(120, 120)
        s.TextProperties.Text = "HELLO"
        s.TextProperties.TextFont = New Font(FontFamily.GenericSansSerif, 20)
        s.TextProperties.TextAlignment = ContentAlignment.BottomCenter
        s.TextProperties.TextColor = Color.Blue
        s.TextProperties.DrawText = True
        Dim bmp = Shot(s)
        Dim blue = From x In Enumerable.Range(0, 120), y In Enumerable.Range(0, 120)
                   Where bmp.GetPixel(x, y).ToArgb() = Color.Blue.ToArgb() Select y
        Assert.NotEmpty(blue)
        Assert.True(blue.Max() < 90, blue.Max().ToString())
    End Sub

    ' Text options go to a string and back, and to a constructor call, whole; a string with empty fields reads back too.
    <Fact>
    Public Sub TextOptionsConvertToAStringAndBackAndToAConstructorCall()
        Dim c As New TextPropertiesConverter()
        Dim o As New TextOptions(True, "Hi, there", New Font("Arial", 12, FontStyle.Bold), Color.Red, ContentAlignment.TopLeft)
        Dim described = Function(t As TextOptions) String.Join(";", t.DrawText, t.Text, t.TextFont, t.TextColor.ToArgb(), t.TextAlignment)
        Assert.Equal(described(o), described(CType(c.ConvertFrom(c.ConvertToString(o)), TextOptions)))
        Assert.Equal(described(o), described(CType(CType(c.ConvertTo(o, GetType(Design.Serialization.InstanceDescriptor)), Design.Serialization.InstanceDescriptor).Invoke(), TextOptions)))
        Assert.Equal("False,,0,Color [Empty],", c.ConvertFrom("||||").ToString())
    End Sub

    <Fact>
    Public Sub ChangingAnOptionRepaintsTheShape()
        Using f As New Form()
            Dim s = NewShape(Shapes.Star5Points)
            f.Controls.Add(s)
            f.Show()
            Application.DoEvents()
            Dim painted As Integer = 0
            AddHandler s.Invalidated, Sub() painted += 1
            s.BorderProperties.BorderColor = Color.Blue
            Assert.Equal(1, painted)
        End Using
    End Sub

    ' A drop-down host that lets the test act on the control the editor shows.
    Friend Class DropDownHost
        Implements IWindowsFormsEditorService, ITypeDescriptorContext
        Public Pick As Action(Of Control)
        Public Sub DropDownControl(ByVal c As Control) Implements IWindowsFormsEditorService.DropDownControl
            Pick(c)
        End Sub
        Public Sub CloseDropDown() Implements IWindowsFormsEditorService.CloseDropDown
        End Sub
        Public Function ShowDialog(ByVal d As Form) As DialogResult Implements IWindowsFormsEditorService.ShowDialog
            Return DialogResult.None
        End Function
        Public Function GetService(ByVal t As Type) As Object Implements IServiceProvider.GetService
            Return Me
        End Function
        Public ReadOnly Property Instance As Object = New Object() Implements ITypeDescriptorContext.Instance
        Public ReadOnly Property Container As IContainer Implements ITypeDescriptorContext.Container
        Public ReadOnly Property PropertyDescriptor As PropertyDescriptor Implements ITypeDescriptorContext.PropertyDescriptor
        Public Function OnComponentChanging() As Boolean Implements ITypeDescriptorContext.OnComponentChanging
            Return True
        End Function
        Public Sub OnComponentChanged() Implements ITypeDescriptorContext.OnComponentChanged
        End Sub
    End Class

    Friend Shared Function Edit(ByVal owner As Object, ByVal prop As String, ByVal pick As Action(Of Control)) As Object
        Dim p = TypeDescriptor.GetProperties(owner)(prop)
        Dim ed = CType(p.GetEditor(GetType(Drawing.Design.UITypeEditor)), Drawing.Design.UITypeEditor)
        Dim host As New DropDownHost With {.Pick = pick}
        Assert.Equal(Drawing.Design.UITypeEditorEditStyle.DropDown, ed.GetEditStyle(host))
        Return ed.EditValue(host, host, p.GetValue(owner))
    End Function

    <Fact>
    Public Sub PropertyEditorsReturnWhatTheDropDownsPick()
        Dim s As New Shape()
        ' The ShapeType grid draws its cells 21 pixels wide from (3, 4) at a pitch of 23 across
        ' and 24 down, in Shapes order; the property grid's drop-down shows it larger than its size.
        For Each kind As Shapes In [Enum].GetValues(GetType(Shapes))
            For Each corner In {New Point(3, 4), New Point(23, 24)}
                Dim at = New Point(corner.X + 23 * (kind Mod 7), corner.Y + 24 * (kind \ 7))
                Assert.Equal(kind, CType(Edit(s, "Shape", Sub(c)
                                                              c.Size = New Size(180, 165)
                                                              Fire(c, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, at.X, at.Y, 0))
                                                          End Sub), Shapes))
            Next
        Next
        Assert.Equal(Color.FromArgb(200, 10, 20, 30), Edit(s, "FillColor", Sub(c)
                                                                           Dim sc = CType(c, SetColor)
                                                                           sc.trackBarAlpha.Value = 200 : sc.trackBarRed.Value = 10 : sc.trackBarGreen.Value = 20 : sc.trackBarBlue.Value = 30
                                                                       End Sub))
        Assert.Equal(DashStyle.Dot, Edit(s.BorderProperties, "BorderDashStyle", Sub(c) CType(c, DashStyleControl).DashStyleSelect = DashStyle.Dot))
        Assert.Equal(7S, Edit(s.BorderProperties, "BorderWidth", Sub(c) CType(c, TrackBarValue).Value = 7))
    End Sub

    <Fact>
    Public Sub DefaultPropertiesVerbResetsTheShapeAndLanguagePicksTheDescriptions()
        Using surface As New DesignSurface()
            surface.BeginLoad(GetType(Form))
            Dim host = CType(surface.GetService(GetType(IDesignerHost)), IDesignerHost)
            Dim s = CType(host.CreateComponent(GetType(Shape)), Shape)
            s.Shape = Shapes.Heart
            s.SmoothMode = SmoothingMode.AntiAlias
            Dim verbs = host.GetDesigner(s).Verbs
            Assert.Equal({"Set default properties", "Register", "About"}, verbs.Cast(Of DesignerVerb)().Select(Function(v) v.Text))
            verbs(0).Invoke()
            Assert.Equal(Shapes.Ellipse, s.Shape)
            Assert.Equal(SmoothingMode.Default, s.SmoothMode)
            Assert.Equal(Shape.LocalLanguage.Italian, s.Language)
            Assert.Equal("Colore del testo.", TypeDescriptor.GetProperties(s.TextProperties)("TextColor").Description)
            s.Language = Shape.LocalLanguage.English
            Assert.Equal("Fill colour of the shape.", TypeDescriptor.GetProperties(s)("FillColor").Description)
        End Using
    End Sub
End Class
