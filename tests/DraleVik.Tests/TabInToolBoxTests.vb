Imports System.IO
Imports Xunit

' 006's Main reads the install folder from its process's command line, so each test starts
' TabInToolBox.exe (beside the tests through the ProjectReference) on the EnvDTE stand-in, with a state
' folder of its own. With no display a warning box cannot open: MsgBox throws instead of waiting.
Public Class TabInToolBoxTests
    Implements IDisposable

    Private ReadOnly state As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Private Function Run(ByVal args As String) As String
        Dim start As New ProcessStartInfo("mono", "TabInToolBox.exe " & args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory}
        start.EnvironmentVariables("ENVDTE_STANDIN_DIR") = state
        start.EnvironmentVariables.Remove("DISPLAY")
        Using p As Process = Process.Start(start)
            Dim errors = p.StandardError.ReadToEndAsync()
            Return p.StandardOutput.ReadToEnd() & errors.Result
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(state, True)
    End Sub

    <Fact>
    Public Sub InstallAddsTheTabWithTheLibraryAndRemoveDeletesIt()
        Assert.Equal("Toolbox: tab DraleVik added" & vbLf & "Toolbox: item /suite/DraleVik\WinForm Suite\DraleVik.dll added to tab DraleVik" & vbLf, Run("/suite/"))
        Assert.StartsWith("Toolbox: tab DraleVik deleted", Run("/suite/"))
        Assert.Equal("Toolbox: tab DraleVik deleted, items: /suite/DraleVik\WinForm Suite\DraleVik.dll" & vbLf, Run("R"))
        Assert.Equal("", File.ReadAllText(Path.Combine(state, "EnvDTE.ToolBox.txt")))
    End Sub

    <Fact>
    Public Sub MissingFolderEndsInTheWarningBox()
        Dim output As String = Run("")
        Assert.Contains("at Microsoft.VisualBasic.Interaction.MsgBox", output)
        Assert.DoesNotContain("Toolbox:", output)
    End Sub
End Class
