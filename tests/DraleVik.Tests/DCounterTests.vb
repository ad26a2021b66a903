Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Reflection
Imports DraleVik
Imports Xunit

Public Class DCounterTests

    Private Const Inst As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    <Fact>
    Public Sub DCounterShowsValueThroughFormatAndSign()
        Dim d As New DCounter With {.Size = New Size(80, 60), .Format = "0", .Signed = True, .Value = -1}
        d.Appearance.SegmentBackground = False
        ' Two cells of 40, a digit 38 x 58 in each: the sign's middle bar lit, then the "1" (right bars only).
        Dim red = Color.Red.ToArgb(), black = Color.Black.ToArgb()
        Assert.Equal({red, red, black}, {Px(d, 20, 30), Px(d, 76, 15), Px(d, 60, 30)})
        d.Value = 8
        Assert.Equal({black, red}, {Px(d, 20, 30), Px(d, 60, 30)})
        ' Transparent: the window keeps the lit segments only.
        d.BackgroundTransparent = True
        Px(d, 0, 0)
        Assert.Equal({True, False}, {d.Region.IsVisible(60, 30), d.Region.IsVisible(20, 30)})
        d.Format = "0000.000"
        d.Value = -9999.888D
        d.Value += 0.001
        Assert.Equal("-9999.887", d.Testo)
        d.Signed = False
        Assert.Equal("9999.887", d.Testo)
        ' A point widens its cell by the room Led7 keeps for it (1.5 SegmentSize): with "0.0" the
        ' "1." cell is 47.5 wide, its point lit about (37, 52); the "5" cell follows.
        d.Format = "0.0"
        d.Value = 1.5D
        d.BackgroundTransparent = False
        Assert.Equal({red, red, black}, {Px(d, 37, 52), Px(d, 76, 45), Px(d, 45, 45)})
    End Sub

    <Fact>
    Public Sub DCounterStepsByItsKeysOnlyWhenKeyInputIsOn()
        Dim d As New DCounter
        d.KeyInput.Increment = 0.1!
        d.KeyInput.KeyIncrement = DCounterKeyInput.Keys.Up
        d.KeyInput.KeyDecrement = DCounterKeyInput.Keys.Down
        Dim key = Sub(k As Keys) GetType(Control).GetMethod("OnKeyDown", Inst).Invoke(d, {New KeyEventArgs(k)})
        key(Keys.Up)
        Assert.Equal(0D, d.Value)
        d.KeyInput.KeyInput = True
        key(Keys.Up)
        key(Keys.PageUp)
        Assert.Equal(0.1D, d.Value)
        key(Keys.Down)
        key(Keys.Down)
        Assert.Equal(-0.1D, d.Value)
    End Sub


    ''' <summary>
    ''' The demo form as its InitializeComponent builds it: every part but the Digits, whose first
    ''' New throws the licence refusal.
    ''' </summary>
    <Fact>
    Public Sub DemoTickDrivesItsCountersLampsAndText()
        Dim t = GetType(DemoDigitDisplay_VB.frmDemoDigitDispaly)
        Dim f = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(t), Form)
        GetType(Form).GetConstructor(Type.EmptyTypes).Invoke(f, Nothing)
        Dim ex = Assert.Throws(Of TargetInvocationException)(Sub() t.GetMethod("InitializeComponent", Inst).Invoke(f, Nothing))
        Assert.IsType(Of LicenseException)(ex.InnerException)
        Using f
            CType(t.GetProperty("tmrDigit", Inst).GetValue(f), Timer).Enabled = False
            Dim c = Function(n As String) f.Controls.Find(n, True)(0)
            Dim txt = Function(n As String) String.Concat(n.Split(" "c).Select(Function(x) CType(c(x), MChar).CharText)).Replace(ChrW(0), "_")
            Dim run = Sub(m As String) t.GetMethod(m, Inst).Invoke(f, {f, EventArgs.Empty})
            run("frmDemoDigitDispaly_Load")
            Assert.Equal({"Red", "_"}, {CType(c("MChar6"), MChar).CharColor.Name, txt("MChar11")})
            run("tmrDigit_Tick")
            Assert.Equal("H_A_", txt("MChar1 MChar6 MChar11 MChar12"))
            For i = 2 To 10
                run("tmrDigit_Tick")
            Next
            ' Ten ticks: the units wrap and carry into the tens, the lamps toggle, the words swap, the
            ' formula starts again after its clearing tick, the counters step.
            Assert.Equal({0, 1, 0}, {CType(c("Led71"), Led7).Value, CType(c("Led72"), Led7).Value, CType(c("Led73"), Led7).Value})
            Assert.Equal({True, True}, {CType(c("PushButton1"), PushButton).Value, CType(c("PushButton4"), PushButton).Value})
            Assert.Equal("_WA=_", txt("MChar1 MChar6 MChar11 MChar12 MChar13"))
            Assert.Equal({"-9999.878", "001.0"}, {CType(c("DCounter1"), DCounter).Testo, CType(c("DCounter2"), DCounter).Testo})
        End Using
    End Sub
End Class
