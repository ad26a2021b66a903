Imports System.ComponentModel
Imports System.IO
Imports DraleVik
Imports Xunit

' Tests share Varie's state (cl, Lingua): they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class CoreTests

    ' A licence context that hands back the key its caller gives it (as the Register dialogs store it).
    Private Class SavedKeyContext
        Inherits LicenseContext
        Private ReadOnly key As String
        Public Sub New(ByVal key As String)
            Me.key = key
        End Sub
        Public Overrides Function GetSavedLicenseKey(ByVal type As Type, ByVal resourceAssembly As Reflection.Assembly) As String
            Return key
        End Function
    End Class

    <Fact>
    Public Sub LicenceProviderRefusesWithoutLicenceDataAndLeavesStateAsItIs()
        Dim provider As New LicWindowsFileLicenseProvider()
        Varie.cl = 0
        Dim context As New SavedKeyContext(Nothing)
        Assert.Null(provider.GetLicense(context, GetType(TextBox), Nothing, False))
        Assert.Throws(Of LicenseException)(Function() provider.GetLicense(context, GetType(TextBox), Nothing, True))
        Assert.Equal(0S, Varie.cl)
        Assert.Same(context, Varie.cntxt)
        Assert.Equal(GetType(TextBox), Varie.tp)
    End Sub

    <Fact>
    Public Sub LicenceProviderMarksAnExpiredDateAndRefuses()
        Dim provider As New LicWindowsFileLicenseProvider()
        Varie.cl = 0
        Assert.Null(provider.GetLicense(New SavedKeyContext(Varie.Shenmide(Varie.ls)), GetType(TextBox), Nothing, False))
        Assert.Equal(-1S, Varie.cl)
        Varie.cl = 0
    End Sub

    <Fact>
    Public Sub ColorWheelPicksHueAndBrightnessAndRaisesColorChanged()
        Dim wheel As New ColorWheel(New Rectangle(3, 1, 151, 151), New Rectangle(160, 2, 16, 151))
        Dim picked As New List(Of ColorHandler.RGB)
        AddHandler wheel.ColorChanged, Sub(s, e) picked.Add(e.RGB)
        Using bmp As New Bitmap(200, 160), g As Graphics = Graphics.FromImage(bmp)
            wheel.Draw(g, New ColorHandler.RGB(0, 0, 255))
            Assert.Equal(Color.FromArgb(255, 0, 0, 255), wheel.Color)
            ' The right edge of the wheel is hue 0 (red) at full saturation.
            wheel.Draw(g, New Point(150, 76))
            wheel.SetMouseUp()
            Assert.True(wheel.Color.R > 240 AndAlso wheel.Color.G < 20 AndAlso wheel.Color.B < 20, wheel.Color.ToString)
            ' The bottom of the strip is black.
            wheel.Draw(g, New Point(168, 152))
            wheel.SetMouseUp()
            Assert.Equal(Color.FromArgb(255, 0, 0, 0), wheel.Color)
        End Using
        Assert.Equal(3, picked.Count)
    End Sub

    <Fact>
    Public Sub LauncherButtonStartsTheNamedProgramFromTheWorkingDirectory()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "dralevik-launch-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim started As String = Path.Combine(folder, "started")
        File.WriteAllText(Path.Combine(folder, "Meter.exe"), "#!/bin/sh" & vbLf & "touch '" & started & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(folder, "Meter.exe")).WaitForExit()
        Dim before As String = Environment.CurrentDirectory
        Dim form As New Demo_All.frmDemoAll()
        Try
            Environment.CurrentDirectory = folder
            form.Show()
            CType(form.Controls.Find("btnMeter", True)(0), Button).PerformClick()
            Dim waited As Integer = 0
            While Not File.Exists(started) AndAlso waited < 10000
                Threading.Thread.Sleep(100)
                waited += 100
            End While
            Assert.True(File.Exists(started))
            Assert.Throws(Of FileNotFoundException)(Sub() CType(form.Controls.Find("btnKnob", True)(0), Button).PerformClick())
        Finally
            Environment.CurrentDirectory = before
            form.Close()
            Directory.Delete(folder, True)
        End Try
    End Sub

    ' A repaint sets no new Region once the outline stands: Windows repaints a window whose region is set, so a paint
    ' that sets one each time paints without end.
    <Theory>
    <InlineData("VSlider")> <InlineData("VSwitch")> <InlineData("HSlider")> <InlineData("HOldSwitch")> <InlineData("VOldSwitch")>
    <InlineData("Led")> <InlineData("Meter")> <InlineData("Shape")> <InlineData("Tank")>
    Public Sub ARepaintSetsNoNewRegion(ByVal name As String)
        For Each transparent As Boolean In {False, True}
            Dim c As Control = CType(Activator.CreateInstance(GetType(Meter).Assembly.GetType("DraleVik." & name)), Control)
            c.GetType().GetProperty("BackgroundTransparent").SetValue(c, transparent)
            Ui.Shot(c).Dispose()
            Dim changes As Integer = 0
            AddHandler c.RegionChanged, Sub() changes += 1
            Ui.Shot(c).Dispose()
            Assert.Equal(0, changes)
        Next
    End Sub
End Class
