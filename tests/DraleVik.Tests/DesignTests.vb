Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports Xunit

' Design time as the host example (016) runs it: each control made through a DesignSurface.
Public Class DesignTests
    ' The property at a dotted path and the object that holds it.
    Private Shared Function Find(ByVal c As Object, ByVal path As String, ByRef owner As Object) As PropertyDescriptor
        Dim pd As PropertyDescriptor = Nothing
        owner = c
        For Each part As String In path.Split("."c)
            If pd IsNot Nothing Then owner = pd.GetValue(owner)
            pd = TypeDescriptor.GetProperties(owner)(part)
        Next
        Return pd
    End Function

    <Theory>
    <InlineData("Shape", "Shape", "Heart", "Ellipse")>
    <InlineData("HSlider", "Appearance.BarWidth", "11", "10")>
    <InlineData("VSlider", "Appearance.BarWidth", "11", "10")>
    <InlineData("HSwitch", "BackgroundTransparent", "False", "True")>
    <InlineData("VSwitch", "BackgroundTransparent", "False", "True")>
    <InlineData("HOldSwitch", "LightColor", "Red", "White")>
    <InlineData("VOldSwitch", "LightColor", "Red", "White")>
    <InlineData("Toggle", "KeyInput", "True", "False")>
    <InlineData("XYPlotter", "Appearance.GridStyle", "Solid", "Dot")>
    <InlineData("TGraph", "Appearance.TopRange", "3", "25")>
    <InlineData("Meter", "Appearance.ArcStart", "100", "250")>
    <InlineData("Knob", "Appearance.BorderProperties.BorderWidth", "11", "10")>
    <InlineData("Tank", "BackgroundTransparent", "True", "False")>
    <InlineData("Led", "Shape", "Heart", "Ellipse")>
    <InlineData("Led7", "Value", "3", "8")>
    <InlineData("MChar", "PointType", "Square", "Circle")>
    <InlineData("PushButton", "Key", "Space", "Return")>
    <InlineData("DCounter", "Format", "0.0", "000.00")>
    <InlineData("MDisplay", "BackColor", "Red", "Black")>
    Public Sub SetDefaultPropertiesVerbResetsWithChangeNotifications(ByVal name As String, ByVal path As String, ByVal other As String, ByVal def As String)
        Using surface As New DesignSurface()
            Dim c As Control = DesignHost.Create(surface, name), owner As Object = Nothing
            Dim pd As PropertyDescriptor = Find(c, path, owner)
            pd.SetValue(owner, pd.Converter.ConvertFromInvariantString(other))
            Dim changing As Integer, changed As Integer
            Dim ccs As IComponentChangeService = surface.GetService(GetType(IComponentChangeService))
            AddHandler ccs.ComponentChanging, Sub(s, e) changing += 1
            AddHandler ccs.ComponentChanged, Sub(s, e) changed += 1
            Dim host As IDesignerHost = surface.GetService(GetType(IDesignerHost))
            host.GetDesigner(c).Verbs.Cast(Of DesignerVerb).First(Function(v) v.Text = "Set default properties").Invoke()
            pd = Find(c, path, owner)
            Assert.Equal(def, pd.Converter.ConvertToInvariantString(pd.GetValue(owner)))
            Assert.True(changed > 0 And changing = changed, changing & "/" & changed)
        End Using
        Varie.Lingua = 0
    End Sub

    ' Every property the grid shows, option objects opened, has its description in each language.
    <Theory>
    <InlineData("Meter")> <InlineData("Knob")> <InlineData("HSlider")> <InlineData("Shape")>
    <InlineData("HOldSwitch")> <InlineData("Tank")> <InlineData("Led")> <InlineData("Led7")>
    <InlineData("MChar")> <InlineData("PushButton")> <InlineData("DCounter")> <InlineData("MDisplay")>
    Public Sub DescriptionsComeInEachLanguage(ByVal name As String)
        Using surface As New DesignSurface()
            Dim c As Control = DesignHost.Create(surface, name)
            Dim lang As PropertyDescriptor = TypeDescriptor.GetProperties(c)("Language")
            Dim texts As New List(Of String)
            For l As Integer = 0 To 2
                lang.SetValue(c, [Enum].ToObject(lang.PropertyType, l))
                Dim missing As New List(Of String)
                Walk(c, "", missing)
                Assert.Empty(missing)
                texts.Add(Text(lang))
            Next
            Assert.Equal(3, texts.Distinct().Count())
        End Using
        Varie.Lingua = 0
    End Sub

    ' The host's grid lists the Appearance option object, which opens to its options, and the rest of its category;
    ' it offers no button that sorts it by category, which under Mono ends the host.
    <Fact>
    Public Sub HostGridReachesTheAppearanceOptionsAndCannotBeSortedByCategory()
        Using surface As New DesignSurface(), f As New Form()
            Dim grid As PropertyGrid = DesignHost.Properties(DesignHost.Create(surface, "Meter"))
            Dim root As GridItem = grid.SelectedGridItem
            While root.Parent IsNot Nothing
                root = root.Parent
            End While
            Dim items = root.GridItems.Cast(Of GridItem)().ToDictionary(Function(i) i.Label)
            Assert.True(items("Appearance").Expandable)
            Assert.Contains("ArcStart", items("Appearance").GridItems.Cast(Of GridItem)().Select(Function(i) i.Label))
            Assert.True(items.ContainsKey("BackColor") And items.ContainsKey("ForeColor") And items.ContainsKey("BackgroundTransparent"))
            ' Shown, it has no button to press: pressing the Categorized one overflows Mono's stack, which no test survives.
            f.Controls.Add(grid)
            f.Show()
            Assert.Empty(grid.Controls.OfType(Of ToolStrip)().Where(Function(bar) bar.Visible).SelectMany(Function(bar) bar.Items.Cast(Of ToolStripItem)()))
        End Using
    End Sub

    ' The attribute reads the set of the language now chosen; the descriptor keeps the first text it read.
    Private Shared Function Text(ByVal pd As PropertyDescriptor) As String
        Return CType(pd.Attributes(GetType(DescriptionAttribute)), DescriptionAttribute).Description
    End Function

    Private Shared Sub Walk(ByVal o As Object, ByVal path As String, ByVal missing As List(Of String))
        For Each pd As PropertyDescriptor In TypeDescriptor.GetProperties(o, {BrowsableAttribute.Yes})
            If pd.ComponentType.Namespace <> "DraleVik" Then Continue For
            If String.IsNullOrEmpty(Text(pd)) Then missing.Add(path & pd.Name)
            If pd.Converter.GetPropertiesSupported() AndAlso path.Length < 40 Then Walk(pd.GetValue(o), path & pd.Name & ".", missing)
        Next
    End Sub

    ' Meter's Register dialog refuses a wrong code with its message and stays open; its About box opens.
    <Fact>
    Public Sub MeterRegisterRefusesAWrongCodeAndAboutOpens()
        Using surface As New DesignSurface()
            Dim c As Control = DesignHost.Create(surface, "Meter"), cl As Short = Varie.cl
            Dim verbs As DesignerVerbCollection = CType(surface.GetService(GetType(IDesignerHost)), IDesignerHost).GetDesigner(c).Verbs
            Dim seen As New List(Of String)
            ' Two timers: a timer does not tick again while its handler waits on the message box.
            Dim timers As Timer() = {New Timer With {.Interval = 200}, New Timer With {.Interval = 200}}
            For Each t As Timer In timers
                AddHandler t.Tick, Sub()
                                       For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                           If f.GetType().Name = "MessageBoxForm" Then
                                               seen.Add(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                                               f.Close()
                                           ElseIf f.Modal AndAlso Not seen.Contains(f.Text & f.Width) Then
                                               seen.Add(f.Text & f.Width)
                                               Dim boxes = f.Controls.OfType(Of TextBox)().ToArray()
                                               If boxes.Length = 2 Then
                                                   boxes(1).Text = "0000"
                                                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "&OK").PerformClick()
                                                   seen.Add("open after refusal: " & f.Visible)
                                               End If
                                               f.Close()
                                           End If
                                       Next
                                   End Sub
                t.Start()
            Next
            verbs.Cast(Of DesignerVerb).First(Function(v) v.Text = "Register").Invoke()
            verbs.Cast(Of DesignerVerb).First(Function(v) v.Text = "About").Invoke()
            For Each t As Timer In timers
                t.Dispose()
            Next
            Assert.Equal({"500", "Not valid code.", "open after refusal: True", "About Meter control600"}, seen)
            Assert.Equal(cl, Varie.cl)
        End Using
    End Sub

    ' The Values drop-down hands back the track bar's value as the Double that Value takes, rounded as a Single.
    <Fact>
    Public Sub ValuesDropDownHandsBackADouble()
        Using surface As New DesignSurface()
            Dim m As Meter = DesignHost.Create(surface, "Meter")
            Dim v As Object = ShapeTests.Edit(m.Values, "Value", Sub(tb) CType(tb, TrackBarValue).Value = 123456789)
            Assert.IsType(Of Double)(v)
            Assert.Equal(123456792.0, v)
        End Using
    End Sub

    ' Opening a set-up dialog and closing it leaves the control's keys as they are, and its key lists show them.
    <Theory>
    <InlineData("Meter")> <InlineData("Knob")> <InlineData("HSlider")> <InlineData("VSlider")>
    <InlineData("Led7")> <InlineData("DCounter")> <InlineData("PushButton")>
    Public Sub SetUpDialogKeepsTheKeysAndShowsThem(ByVal name As String)
        Using surface As New DesignSurface()
            Dim c As Object = DesignHost.Create(surface, name)
            Dim keys As Integer() = If(name = "PushButton", {CInt(c.Key)}, {CInt(c.KeyInput.KeyDecrement), CInt(c.KeyInput.KeyIncrement)})
            Dim shown As New List(Of Integer)
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.Modal Then
                                           Dim lists = f.Controls.OfType(Of ComboBox)().Where(Function(b) b.DataSource IsNot Nothing AndAlso b.DataSource.GetType() Is GetType(Windows.Forms.Keys()))
                                           shown.AddRange(lists.Select(Function(b) CInt([Enum].Parse(GetType(Windows.Forms.Keys), b.Text))))
                                           f.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
            t.Start()
            CType(surface.GetService(GetType(IDesignerHost)), IDesignerHost).GetDesigner(c).Verbs(0).Invoke()
            t.Stop()
            Assert.Equal(keys, If(name = "PushButton", {CInt(c.Key)}, {CInt(c.KeyInput.KeyDecrement), CInt(c.KeyInput.KeyIncrement)}))
            Assert.Equal(keys, shown)
        End Using
        Varie.Lingua = 0
    End Sub

    ' The font picked in a set-up dialog reaches the control with its style.
    <Theory>
    <InlineData("Knob")> <InlineData("Meter")> <InlineData("HSlider")> <InlineData("VSlider")>
    Public Sub SetUpDialogGivesTheControlThePickedFontWithItsStyle(ByVal name As String)
        Using surface As New DesignSurface()
            Dim c As Control = DesignHost.Create(surface, name)
            c.Font = New Font(c.Font, FontStyle.Bold)
            Dim stage As Integer = 0
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       If Not f.Modal Then Continue For
                                       Dim label As Control() = f.Controls.Find("FontKnob", True)
                                       ' A click on the font label opens the font dialog, whose OK a later tick presses.
                                       If label.Length = 0 Then
                                           f.AcceptButton.PerformClick() : stage = 2
                                       ElseIf stage = 0 Then
                                           stage = 1 : f.BeginInvoke(New Action(Sub() Ui.Fire(label(0), "OnClick", EventArgs.Empty)))
                                       ElseIf stage = 2 Then
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            CType(surface.GetService(GetType(IDesignerHost)), IDesignerHost).GetDesigner(c).Verbs(0).Invoke()
            t.Stop()
            Assert.Equal(FontStyle.Bold, c.Font.Style)
        End Using
        Varie.Lingua = 0
    End Sub

    ' Meter's set-up defaults put Min and Value back in their own boxes, from a Min above the default Value.
    <Fact>
    Public Sub MeterSetUpDefaultsPutMinAndValueInTheirOwnBoxes()
        Using surface As New DesignSurface()
            Dim m As Meter = CType(DesignHost.Create(surface, "Meter"), Meter)
            Dim boxes As Decimal() = Nothing
            Dim failure As Exception = Nothing
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       If Not f.Modal Then Continue For
                                       Dim box = Function(n As String) CType(f.Controls.Find(n, True)(0), NumericUpDown)
                                       box("val1").Value = 5
                                       Try
                                           f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Set default properties").PerformClick()
                                       Catch ex As Exception
                                           failure = ex
                                       End Try
                                       boxes = {box("val0").Value, box("val1").Value, box("val2").Value}
                                       f.Close()
                                   Next
                               End Sub
            t.Start()
            CType(surface.GetService(GetType(IDesignerHost)), IDesignerHost).GetDesigner(m).Verbs(0).Invoke()
            t.Stop()
            Assert.Null(failure)
            Assert.Equal({10D, 0D, 0D}, boxes)
            Assert.Equal(0, m.Values.Min)
        End Using
        Varie.Lingua = 0
    End Sub

    ' After Set default properties the design view shows the control as it paints itself anew.
    <Theory>
    <InlineData("Led")> <InlineData("Shape")>
    Public Sub SetDefaultPropertiesLeavesNoStaleShapeInTheView(ByVal name As String)
        Using surface As New DesignSurface(), f As New Form With {.Size = New Size(600, 500)}
            Dim c As Control = DesignHost.Create(surface, name)
            surface.View.Dock = DockStyle.Fill
            f.Controls.Add(surface.View)
            f.Show()
            TypeDescriptor.GetProperties(c)("Shape").SetValue(c, Shapes.Heart)
            Dim seen As Func(Of Bitmap) = Function()
                                              For i As Integer = 1 To 10
                                                  Application.DoEvents()
                                                  Threading.Thread.Sleep(20)
                                              Next
                                              Dim bmp As New Bitmap(c.Width, c.Height)
                                              Graphics.FromImage(bmp).CopyFromScreen(c.PointToScreen(Point.Empty), Point.Empty, c.Size)
                                              Return bmp
                                          End Function
            seen()
            CType(surface.GetService(GetType(IDesignerHost)), IDesignerHost).GetDesigner(c).Verbs.Cast(Of DesignerVerb).First(Function(v) v.Text = "Set default properties").Invoke()
            Dim after As Bitmap = seen()
            c.Refresh()
            Dim anew As Bitmap = seen()
            Dim stale As Integer = 0
            For x As Integer = 0 To c.Width - 1
                For y As Integer = 0 To c.Height - 1
                    If after.GetPixel(x, y) <> anew.GetPixel(x, y) Then stale += 1
                Next
            Next
            Assert.Equal(0, stale)
        End Using
        Varie.Lingua = 0
    End Sub

    ' Each colour editor paints its swatch in the box the property grid gives it.
    <Theory>
    <InlineData("Led", "ColorON")>
    <InlineData("Knob", "Appearance.BorderProperties.BorderLight")>
    <InlineData("Meter", "Appearance.FrontColor")>
    <InlineData("HSlider", "Appearance.BackgroundProperties.StartColor")>
    <InlineData("HOldSwitch", "LightColor")>
    <InlineData("MDisplay", "BackColor")>
    Public Sub ColourSwatchFillsItsBox(ByVal name As String, ByVal path As String)
        Using surface As New DesignSurface(), bmp As New Bitmap(60, 40), g As Graphics = Graphics.FromImage(bmp)
            Dim owner As Object = Nothing
            Dim pd As PropertyDescriptor = Find(DesignHost.Create(surface, name), path, owner)
            CType(pd.GetEditor(GetType(Drawing.Design.UITypeEditor)), Drawing.Design.UITypeEditor).PaintValue(New Drawing.Design.PaintValueEventArgs(Nothing, Color.Red, g, New Rectangle(30, 20, 20, 13)))
            Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(40, 26).ToArgb())
            Assert.Equal(0, bmp.GetPixel(10, 10).ToArgb())
        End Using
        Varie.Lingua = 0
    End Sub

    ' The value previews draw their bar and mark, disc and needle, or shape in the box the grid gives,
    ' nothing outside it, and hand the grid's Graphics back as they found it.
    <Theory>
    <InlineData("Meter", "Appearance.Radius", "500")>
    <InlineData("Meter", "Appearance.ArcStart", "45")>
    <InlineData("MDisplay", "ScrollSpeed", "50")>
    <InlineData("Led", "Shape", "Heart")>
    Public Sub ValuePreviewDrawsInsideItsBox(ByVal name As String, ByVal path As String, ByVal value As String)
        Using surface As New DesignSurface(), bmp As New Bitmap(60, 40), g As Graphics = Graphics.FromImage(bmp)
            Dim owner As Object = Nothing, box As New Rectangle(30, 20, 20, 13), red As Integer = 0
            Dim pd As PropertyDescriptor = Find(DesignHost.Create(surface, name), path, owner)
            CType(pd.GetEditor(GetType(Drawing.Design.UITypeEditor)), Drawing.Design.UITypeEditor).PaintValue(New Drawing.Design.PaintValueEventArgs(Nothing, pd.Converter.ConvertFromInvariantString(value), g, box))
            For x As Integer = 0 To bmp.Width - 1
                For y As Integer = 0 To bmp.Height - 1
                    If box.Contains(x, y) Then
                        If bmp.GetPixel(x, y).R > 200 And bmp.GetPixel(x, y).G < 80 Then red += 1
                    Else
                        Assert.Equal(0, bmp.GetPixel(x, y).ToArgb())
                    End If
                Next
            Next
            Assert.True(red > 0)
            Assert.True(g.Transform.IsIdentity)
        End Using
        Varie.Lingua = 0
    End Sub

    ' A click on the colour wheel picks a colour; a press on the picker's X corner after it leaves that colour.
    <Fact>
    Public Sub ColourPickerKeepsThePickAfterAPressOutsideTheWheel()
        Dim picked As Color
        Dim result As Object = ShapeTests.Edit(New Led(), "ColorON", Sub(sc)
                                                                          Using f As New Form()
                                                                              f.Controls.Add(sc)
                                                                              f.Show()
                                                                              Shot(sc).Dispose()
                                                                              ' The click's paint comes after its release; the press on X paints while held.
                                                                              Fire(sc, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 50, 110, 0))
                                                                              Fire(sc, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 50, 110, 0))
                                                                              Shot(sc).Dispose()
                                                                              picked = CType(sc, SetColor).Color
                                                                              Fire(sc, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 8, 8, 0))
                                                                              Shot(sc).Dispose()
                                                                              Fire(sc, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 8, 8, 0))
                                                                              f.Controls.Remove(sc)
                                                                          End Using
                                                                      End Sub)
        Assert.NotEqual(Color.FromArgb(142, 255, 86), picked)
        Assert.Equal(picked, result)
    End Sub
End Class
