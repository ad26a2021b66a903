Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Reflection
Imports DraleVik
Imports Xunit

Public Class MeterKnobTests
    Implements IDisposable

    ' Meter's Load sets the thread's culture to it-IT; give the thread back its own.
    Private ReadOnly cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentThread.CurrentCulture = cultura
        Threading.Thread.CurrentThread.CurrentUICulture = cultura
    End Sub

    ' A 220 x 220 meter, scale clockwise from 225° to 315° (270°), 0..10, white face of radius 50,
    ' black needle 3 wide.
    Private Shared Function Dial() As Meter
        Dim m As New Meter
        m.Appearance.ArcStart = 225
        m.Appearance.ArcEnd = 315
        m.Appearance.CursorProperties.CursorWidth = 3
        m.CreateControl()
        Return m
    End Function

    <Fact>
    Public Sub ValueSetShowsTheNeedleAtItsAngleAndRaisesValueChanged()
        Dim m As Meter = Dial()
        Dim seen As New List(Of String)
        AddHandler m.ValueChanged, Sub(s, e) seen.Add(m.Values.ValueInString)
        m.Values.Value = 5
        Dim b As Bitmap = Shot(m)
        ' Half way round the 270° scale the needle points straight up from the centre (110, 110).
        Assert.True(b.GetPixel(110, 80).R < 100)
        Assert.True(b.GetPixel(89, 131).R > 200)
        m.Values.Value = 0
        b = Shot(m)
        Assert.True(b.GetPixel(89, 131).R < 100)
        Assert.True(b.GetPixel(110, 80).R > 200)
        m.Values.Value = 11
        Assert.Equal(New String() {"5", "0"}, seen.ToArray())
    End Sub

    <Fact>
    Public Sub PressSetsTheValueFromThePointerAndDragRaisesScroll()
        Dim m As Meter = Dial()
        Shot(m)
        Dim scrolls As Integer = 0
        AddHandler m.Scroll, Sub(s, e) scrolls += 1
        ' Straight up is half way (5), left is 45° into the scale, a press outside the face does nothing.
        Fire(m, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 110, 80, 0))
        Assert.Equal(5, m.Values.Value, 3)
        Assert.Equal(0, scrolls)
        Fire(m, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 80, 110, 0))
        Assert.Equal(10 / 6, m.Values.Value, 3)
        Assert.Equal(1, scrolls)
        ' Just past ArcStart snaps to Min.
        Fire(m, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 110 - 30, 110 + 31, 0))
        Assert.Equal(0, m.Values.Value)
        Fire(m, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 80, 110, 0))
        Fire(m, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 110, 80, 0))
        Assert.Equal(0, m.Values.Value)
        Fire(m, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
        Assert.Equal(2, scrolls)
    End Sub

    <Fact>
    Public Sub KeysStepTheValueWrapAtTheEndsAndRaiseScroll()
        Dim form As New DemoKnob_VB.Form1()
        form.Show()
        Application.DoEvents()
        Dim k As Knob = CType(form.Controls.Find("Knob1", True)(0), Knob)
        Dim scrolls As Integer = 0
        AddHandler k.Scroll, Sub(s, e) scrolls += 1
        k.Values.Value = 9
        Fire(k, "OnKeyDown", New KeyEventArgs(Keys.PageUp))
        Assert.Equal(10, k.Values.Value)
        Fire(k, "OnKeyDown", New KeyEventArgs(Keys.PageUp))
        Assert.Equal(0, k.Values.Value)
        Fire(k, "OnKeyDown", New KeyEventArgs(Keys.PageDown))
        Assert.Equal(10, k.Values.Value)
        Fire(k, "OnKeyDown", New KeyEventArgs(Keys.Up))
        Assert.Equal(3, scrolls)
        k.KeyInput.KeyInput = False
        Fire(k, "OnKeyDown", New KeyEventArgs(Keys.PageDown))
        Assert.Equal(10, k.Values.Value)
        form.Close()
    End Sub

    <Fact>
    Public Sub TransparentBackgroundLimitsTheRegionToTheDial()
        Dim m As Meter = Dial()
        m.Appearance.BackgroundScale.BackgroundScale = False
        m.Appearance.Labels = False
        m.BackgroundTransparent = True
        Using g As Graphics = m.CreateGraphics()
            Shot(m)
            Assert.True(m.Region.IsVisible(110, 110, g))
            Assert.True(m.Region.IsVisible(110, 65, g))
            Assert.False(m.Region.IsVisible(5, 5, g))
            Assert.False(m.Region.IsVisible(110, 210, g))
            m.BackgroundTransparent = False
            Shot(m)
            Assert.True(m.Region.IsVisible(5, 5, g))
        End Using
    End Sub

    <Fact>
    Public Sub KnobDrawsItsBorderAndEachStyleApart()
        Dim k As New Knob
        k.CreateControl()
        k.Appearance.FrontColor = Color.Red
        k.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob
        Dim flat As Bitmap = Shot(k)
        ' The face has radius 56 and a border 10 wide inside its rim: white at the top left, black at the bottom right.
        Assert.True(flat.GetPixel(74, 74).G > 150)
        Assert.True(flat.GetPixel(146, 146).R < 100)
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), flat.GetPixel(117, 91).ToArgb())
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), flat.GetPixel(85, 85).ToArgb())
        k.Appearance.Style = DraleVik.Appearance.StyleKnob.Knob1
        Assert.True(Shot(k).GetPixel(85, 85).G > 150)
        ' The bar runs through the centre along the cursor (value 0 at 250°) and out the other side.
        k.Appearance.Style = DraleVik.Appearance.StyleKnob.KnobHorizontalBar
        Assert.True(Shot(k).GetPixel(117, 91).G > 60)
        k.Values.Value = 10
        Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), Shot(k).GetPixel(117, 91).ToArgb())
        k.Appearance.BorderProperties.BorderWidth = 0
        Assert.True(Shot(k).GetPixel(74, 74).G < 50)
    End Sub

    <Fact>
    Public Sub CreateKnobAddsAKnobAndDisposeKnobRemovesIt()
        Dim form As New DemoKnob_VB.Form1()
        form.Show()
        Application.DoEvents()
        Dim create As Button = CType(form.Controls.Find("btnCreateKnob", True)(0), Button)
        Dim remove As Button = CType(form.Controls.Find("btnDisposeKnob", True)(0), Button)
        create.PerformClick()
        Application.DoEvents()
        Dim k As Knob = CType(form.Controls.Find("knbMyKnob", True)(0), Knob)
        Assert.Equal(New Point(create.Left - 20, create.Top - 185), k.Location)
        Assert.Equal(DraleVik.Appearance.StyleKnob.KnobHorizontalBar, k.Appearance.Style)
        Assert.Equal(-1000, k.Values.Min)
        Assert.True(remove.Enabled)
        create.PerformClick()
        Assert.True(k.IsDisposed)
        k = CType(form.Controls.Find("knbMyKnob", True).Single(), Knob)
        remove.PerformClick()
        Assert.True(k.IsDisposed)
        Assert.Empty(form.Controls.Find("knbMyKnob", True))
        Assert.False(remove.Enabled)
        form.Close()
    End Sub

    <Fact>
    Public Sub MeterDemoTimersSweepTheDialsAndKeepTheClock()
        Dim form As New DemoMeter_VB.frmDemoMeter()
        Dim f = Function(n As String) CType(form.Controls.Find(n, True)(0), Meter)
        Dim tick = Sub(n As String) form.GetType().GetMethod(n, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, New Object() {Nothing, EventArgs.Empty})
        For i As Integer = 1 To 3
            tick("Timer1_Tick")
            tick("Compass_Tick")
            tick("Helio_Tick")
        Next
        Assert.Equal(1, f("mtrMeter10").Values.Value)
        Assert.Equal(1000, f("mtrContatore").Values.Value)
        Assert.Equal("1000", form.Controls.Find("lblContatore", True)(0).Text)
        Assert.Equal(5, f("mtrCompassRed").Values.Value)
        Assert.Equal(1, f("mtrHelioElectron").Values.Value)
        tick("Watch_Tick")
        Assert.Equal(Now.Minute, f("mtrMinute").Values.Value)
        Assert.Equal(Now.Hour Mod 12, f("mtrHour").Values.Value)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub KnobSetUpDialogEditsTheKnobAndCommitsIt()
        Dim surface As New DesignSurface()
        surface.BeginLoad(GetType(Form))
        Dim host As IDesignerHost = CType(surface.GetService(GetType(IDesignerHost)), IDesignerHost)
        Dim k As Knob = CType(host.CreateComponent(GetType(Knob)), Knob)
        Dim changed As New List(Of String)
        AddHandler CType(surface.GetService(GetType(IComponentChangeService)), IComponentChangeService).ComponentChanged, Sub(s, e) changed.Add(e.Member.Name)
        Dim verbs As DesignerVerbCollection = host.GetDesigner(k).Verbs
        Dim t As New Timer()
        t.Interval = 200
        AddHandler t.Tick, Sub(s, e)
                               For Each frm As Form In Application.OpenForms
                                   If frm.Text.StartsWith("Set ") Then
                                       CType(frm.Controls.Find("nud" & If(frm.Text.Contains("Knob"), 2, 0), True)(0), NumericUpDown).Value = 5
                                       CType(frm.Controls.Find("val0", True)(0), NumericUpDown).Value = 20
                                       frm.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        verbs(0).Invoke()
        Assert.Equal(5S, k.Appearance.BorderProperties.BorderWidth)
        Assert.Equal(20, k.Values.Max)
        Assert.Contains("Appearance", changed)
        Assert.Contains("Values", changed)
        k.Appearance.ArcEnd = 30
        verbs(1).Invoke()
        Assert.Equal(290, k.Appearance.ArcEnd)
        Assert.Equal(10, k.Values.Max)
        ' Meter's own set-up dialog: ArcStart in nud0.
        Dim m As Meter = CType(host.CreateComponent(GetType(Meter)), Meter)
        changed.Clear()
        host.GetDesigner(m).Verbs(0).Invoke()
        Assert.Equal(5, m.Appearance.ArcStart)
        Assert.Equal(20, m.Values.Max)
        Assert.Contains("Appearance", changed)
        t.Stop()
        surface.Dispose()
    End Sub
End Class
