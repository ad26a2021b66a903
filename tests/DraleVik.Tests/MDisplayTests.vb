Imports System.ComponentModel
Imports System.Reflection
Imports DraleVik
Imports Xunit
Imports Sizes = DraleVik.MDisplayAppearance.MatrixSizes

Public Class MDisplayTests

    ' Small: cells 14x20 at a pitch of 16x22 from (2,2); 232x47 holds 14 x 2 of them.
    Private Shared Function Display(ByVal text As String, Optional ByVal size As Sizes = Sizes.Small, Optional ByVal w As Integer = 232, Optional ByVal h As Integer = 47) As MDisplay
        Dim d As New MDisplay()
        d.Size = New Size(w, h)
        d.Appearance.MatrixSize = size
        d.ScreenText = text
        Return d
    End Function

    Private Shared Function Shot(ByVal d As MDisplay) As Bitmap
        Dim b As New Bitmap(d.Width, d.Height)
        d.DrawToBitmap(b, New Rectangle(0, 0, d.Width, d.Height))
        Return b
    End Function

    Private Shared Function Same(ByVal a As Bitmap, ByVal b As Bitmap) As Boolean
        For x As Integer = 0 To a.Width - 1
            For y As Integer = 0 To a.Height - 1
                If a.GetPixel(x, y) <> b.GetPixel(x, y) Then Return False
            Next
        Next
        Return True
    End Function

    Private Shared Sub Tick(ByVal d As MDisplay)
        GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(d.MDisplayTimer, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub ShowsTheTextAsDotsInItsColours()
        Dim d As MDisplay = Display("A")
        d.BackColor = Color.Black
        Dim b As Bitmap = Shot(d)
        Dim rows() As Byte = MatrixFont.DotRows("A"c)
        For r As Integer = 0 To 6
            For c As Integer = 0 To 4
                Dim dot As Color = If(((rows(r) >> (4 - c)) And 1) = 1, d.Appearance.CharForeColor, d.Appearance.CharBackColor)
                Assert.Equal(dot.ToArgb, b.GetPixel(2 + c * 14 \ 5, 2 + r * 20 \ 7).ToArgb)
            Next
        Next
        Assert.Equal(Color.Black.ToArgb, b.GetPixel(3, 2).ToArgb)   ' the line between two dots
    End Sub

    <Theory>
    <InlineData(MDisplay.ScrollDirections.Left, False, 16, 0)>
    <InlineData(MDisplay.ScrollDirections.Right, False, -16, 0)>
    <InlineData(MDisplay.ScrollDirections.Up, True, 0, 22)>
    <InlineData(MDisplay.ScrollDirections.Down, True, 0, -22)>
    Public Sub TheTextMovesOneCellPerTick(ByVal direction As MDisplay.ScrollDirections, ByVal wrap As Boolean, ByVal dx As Integer, ByVal dy As Integer)
        Dim d As MDisplay = Display("MDisplay 12", h:=69)
        d.WordWrap = wrap
        d.ScrollDirection = direction
        d.Start = True
        d.MDisplayTimer.Stop()
        Tick(d)
        Dim before As Bitmap = Shot(d)
        Tick(d)
        Dim after As Bitmap = Shot(d), moved As Boolean = False
        For x As Integer = Math.Max(2, 2 - dx) To Math.Min(225, 225 - dx)
            For y As Integer = Math.Max(2, 2 - dy) To Math.Min(66, 66 - dy)
                Assert.Equal(before.GetPixel(x + dx, y + dy), after.GetPixel(x, y))
                moved = moved Or before.GetPixel(x, y) <> after.GetPixel(x, y)
            Next
        Next
        Assert.True(moved)
    End Sub

    ' A started line shows its text as a stopped one does; scrolling right, the tail that passes the right edge
    ' comes back whole at the left: after 8 ticks "ABCDEFGH" stands in cells 8 to 15 of 14, so G and H show in 0 and 1.
    <Fact>
    Public Sub AScrollingLineShowsEachCharacterOnce()
        For Each wrap As Boolean In {True, False}
            Dim d As MDisplay = Display("ABCDEFGH", w:=226)
            d.WordWrap = wrap
            d.Start = True
            d.MDisplayTimer.Stop()
            Assert.True(Same(Shot(d), Shot(Display("ABCDEFGH", w:=226))), "WordWrap " & wrap)
            d.ScrollDirection = MDisplay.ScrollDirections.Right
            For i As Integer = 1 To 8
                Tick(d)
            Next
            Assert.True(Same(Shot(d), Shot(Display("GH      ABCDEF", w:=226))), "WordWrap " & wrap)
        Next
    End Sub

    ' A new Appearance shows at once as its own dot size and colours.
    <Fact>
    Public Sub ANewAppearanceShowsItsDotSizeAndColours()
        Dim d As MDisplay = Display("AB", w:=400, h:=130)
        Shot(d)
        d.Appearance = New MDisplayAppearance(Border3DStyle.Sunken, Sizes.Large, Color.Navy, Color.Yellow, 32)
        Dim built As MDisplay = Display("AB", Sizes.Large, 400, 130)
        built.Appearance.CharBackColor = Color.Navy
        built.Appearance.CharForeColor = Color.Yellow
        Assert.True(Same(Shot(d), Shot(built)))
    End Sub

    <Fact>
    Public Sub MatrixSizeChangesTheCellSize()
        ' The distance between the lit columns of two '|' is the cell pitch.
        Dim pitch = Function(s As Sizes)
                        Dim b As Bitmap = Shot(Display("||", s, 400, 130))
                        Dim lit As List(Of Integer) = Enumerable.Range(0, b.Width).Where(Function(x) Enumerable.Range(0, b.Height).Any(Function(y) b.GetPixel(x, y).ToArgb = Color.Red.ToArgb)).ToList()
                        Return lit.First(Function(x) x > lit(0) AndAlso Not lit.Contains(x - 1)) - lit(0)
                    End Function
        Assert.Equal(11, pitch(Sizes.Tiny))
        Assert.Equal(16, pitch(Sizes.Small))
        Assert.Equal(44, pitch(Sizes.Large))
    End Sub

    <Fact>
    Public Sub CharactersOutsideTheTableShowAsSpaces()
        Assert.True(Same(Shot(Display("A" & ChrW(0) & vbTab & ChrW(&H7F) & ChrW(&HE9) & "~")), Shot(Display("A    ~"))))
    End Sub

    <Fact>
    Public Sub EmptyTextShowsTheBackgroundCharacterAndTheBorder()
        Dim d As MDisplay = Display("")
        d.Appearance.BackgroundCharCode = Asc("#")
        Dim b As Bitmap = Shot(d)
        Assert.Equal(Color.Red.ToArgb, b.GetPixel(2 + 14 \ 5, 2).ToArgb)          ' dot 1 of the top row of '#'
        Assert.Equal(Color.Red.ToArgb, b.GetPixel(2 + 5 * 16 + 14 \ 5, 24).ToArgb)
        Assert.NotEqual(d.BackColor.ToArgb, b.GetPixel(0, 20).ToArgb)
    End Sub

    <Fact>
    Public Sub StoppedMarqueeShowsItsTextOnce()
        Dim d As MDisplay = Display("MDisplay")
        d.WordWrap = False
        Assert.True(Same(Shot(d), Shot(Display("MDisplay"))))
        ' A second Dispose, as when a form closes over a display already disposed, throws nothing.
        d.Dispose()
        d.Dispose()
    End Sub

    <Fact>
    Public Sub AResizedDisplayLaysItsTextOutAgain()
        Dim d As MDisplay = Display("MDisplay DraleVik", w:=100)
        d.WordWrap = False
        Shot(d)
        d.Width = 400
        Dim wide As MDisplay = Display("MDisplay DraleVik", w:=400)
        wide.WordWrap = False
        Assert.True(Same(Shot(d), Shot(wide)))
    End Sub


    <Fact>
    Public Sub DemoTextBoxSetsTheTextOfMDisplay5()
        Using f As New DemoMDisplay_VB.Form1()
            CType(f.Controls.Find("TextBox1", True)(0), TextBox).Text = "Hi"
            Assert.Equal("Hi", CType(f.Controls.Find("MDisplay5", True)(0), MDisplay).ScreenText)
        End Using
    End Sub

    ' A person's pointer and keys, through the X server that the program reads them from.
    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal name As IntPtr) As IntPtr
    Private Declare Function XFlush Lib "libX11.so.6" (ByVal display As IntPtr) As Integer
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal display As IntPtr) As Integer
    Private Declare Function XKeysymToKeycode Lib "libX11.so.6" (ByVal display As IntPtr, ByVal keysym As IntPtr) As Byte
    Private Declare Function XTestFakeMotionEvent Lib "libXtst.so.6" (ByVal display As IntPtr, ByVal screen As Integer, ByVal x As Integer, ByVal y As Integer, ByVal delay As IntPtr) As Integer
    Private Declare Function XTestFakeButtonEvent Lib "libXtst.so.6" (ByVal display As IntPtr, ByVal button As Integer, ByVal press As Integer, ByVal delay As IntPtr) As Integer
    Private Declare Function XTestFakeKeyEvent Lib "libXtst.so.6" (ByVal display As IntPtr, ByVal keycode As Integer, ByVal press As Integer, ByVal delay As IntPtr) As Integer

    ' Clicks at a point of the screen, then types the letters at twenty a second; gives the time since the last key.
    Private Shared Function ClickAndType(ByVal at As Point, ByVal letters As String) As Stopwatch
        Dim x As IntPtr = XOpenDisplay(IntPtr.Zero)
        XTestFakeMotionEvent(x, -1, at.X, at.Y, IntPtr.Zero)
        XTestFakeButtonEvent(x, 1, 1, IntPtr.Zero)
        XTestFakeButtonEvent(x, 1, 0, IntPtr.Zero)
        XFlush(x)
        Threading.Thread.Sleep(500)
        For Each k As Char In letters
            Dim key As Byte = XKeysymToKeycode(x, New IntPtr(AscW(k)))
            XTestFakeKeyEvent(x, key, 1, IntPtr.Zero)
            XTestFakeKeyEvent(x, key, 0, IntPtr.Zero)
            XFlush(x)
            Threading.Thread.Sleep(50)
        Next
        XCloseDisplay(x)
        Return Stopwatch.StartNew()
    End Function

    <Fact>
    Public Sub DemoWindowIsWholeWithNoInputDespiteItsFastMarqueesAndShowsTypedTextAtOnce()
        Dim f As New DemoMDisplay_VB.Form1()
        Dim box As TextBox = CType(f.Controls.Find("TextBox1", True)(0), TextBox)
        Dim black As New List(Of String)
        Dim typed As String = "abcdefghijklmnopqrst", shown As String = Nothing
        Dim person As Threading.Thread = Nothing, lastKey As Stopwatch = Nothing
        Dim look As New Timer With {.Interval = 2500, .Enabled = True}
        ' The look is taken from the running program's loop: Application.DoEvents never returns
        ' while the paint queue is stuck.
        AddHandler look.Tick, Sub()
                                  If person IsNot Nothing Then
                                      ' A second after the last key, the box and MDisplay5 hold all that was typed.
                                      If lastKey Is Nothing OrElse lastKey.ElapsedMilliseconds < 1000 Then Return
                                      look.Stop()
                                      shown = box.Text & "|" & CType(f.Controls.Find("MDisplay5", True)(0), MDisplay).ScreenText
                                      f.Close()
                                      Return
                                  End If
                                  look.Interval = 50
                                  ' A control that has had no paint yet shows the black of its bare window on the screen.
                                  For Each c As Control In f.Controls
                                      Dim r As Rectangle = Rectangle.Intersect(c.RectangleToScreen(c.ClientRectangle), Screen.PrimaryScreen.Bounds)
                                      Using bmp As New Bitmap(r.Width, r.Height), g As Graphics = Graphics.FromImage(bmp)
                                          g.CopyFromScreen(r.Location, Point.Empty, r.Size)
                                          If Not Enumerable.Range(0, r.Width * r.Height).Any(Function(i) bmp.GetPixel(i Mod r.Width, i \ r.Width).ToArgb() <> Color.Black.ToArgb()) Then black.Add(c.Name)
                                      End Using
                                  Next
                                  ' Then a click into the box and twenty letters at twenty a second.
                                  Dim at As Point = box.PointToScreen(New Point(box.Width \ 2, box.Height \ 2))
                                  person = New Threading.Thread(Sub() lastKey = ClickAndType(at, typed))
                                  person.Start()
                              End Sub
        Application.Run(f)
        Assert.Empty(black)
        Assert.Equal(typed & "|" & typed, shown)
    End Sub
End Class
