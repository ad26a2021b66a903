' Adds or removes a named toolbox tab in Visual Studio 2008 through the EnvDTE automation model,
' depending on the first command-line argument. Main resolves the automation type by its ProgID.
' An argument of "R" calls UnistallControls, and any other argument is used as a folder prefix for
' InstallControls. Both start an IDE instance from that type, get the tab collection through
' GetTabs, delete a tab with a matching name, and quit the IDE in a Finally block. Any error in
' Main ends in one warning box.
Imports System
Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices

Module Install_Tab_in_ToolBox
#Region " Install Help and Controls"
    '**************************************************************************
    ' Install Add-in template and controls
    Private Sub InstallControls(ByVal tabName As String, ByVal assemblyName As String, ByVal typ As Type)
        ' Activator.CreateInstance on the COM type starts a new IDE instance, and the Finally
        ' block quits it whether or not a later step throws.
        Dim applicationObject As EnvDTE.DTE = Activator.CreateInstance(typ)

        Try
            Dim sln As EnvDTE.Solution = Nothing
            Dim prj As EnvDTE.Project = Nothing
            Dim tab As EnvDTE.ToolBoxTab = Nothing

            'Create a Dummy Windows Application solution 
            Dim projName As String = Path.GetFileNameWithoutExtension(Path.GetTempFileName)
            ' GetTempPath ends with a separator, so the two parts join directly: "C:\Temp\" with a
            ' temp file "tmp1A.tmp" gives "C:\Temp\tmp1A".
            Dim location = String.Format("{0}{1}", Path.GetTempPath, projName)
            Dim templatePath As String

            sln = applicationObject.Solution
            ' The call goes late-bound through CObj, so GetProjectTemplate is resolved at run time
            ' rather than against the declared Solution interface.
            templatePath = CObj(sln).GetProjectTemplate("WindowsApplication.zip", "CSharp")
            ' Passing False for Exclusive adds the project to the open solution instead of closing
            ' that solution first.
            prj = sln.AddFromTemplate(templatePath, location, "dummyproj", False)

            'Get the Toolbox tabs, delete DraleVik tab if it exists.
            Dim tabs As EnvDTE.ToolBoxTabs = GetTabs(applicationObject)

            ' Tab indexes start at 1. String.Equals is case-sensitive, and the loop stops after
            ' the first match, so only one tab is deleted.
            For i As Integer = 1 To tabs.Count
                tab = tabs.Item(i)
                If tab.Name.Equals(tabName) Then
                    tab.Delete()
                    Exit For
                End If
            Next i

            ' Add toolbox tab
            tab = tabs.Add(tabName)
            tab.Activate()
            tab.ToolBoxItems.Item(1).Select()
            ' The assembly path is registered as a .NET component item under the text tabName.
            tab.ToolBoxItems.Add(tabName, assemblyName, CType(EnvDTE.vsToolBoxItemFormat.vsToolBoxItemFormatDotNETComponent, EnvDTE.vsToolBoxItemFormat))
        Finally
            ' Close(False) discards the temporary project without saving before Quit ends the IDE.
            applicationObject.Solution.Close(False)
            applicationObject.Quit()
            ' Only a COM object is released: the stand-in for Visual Studio off Windows is none.
            If Marshal.IsComObject(applicationObject) Then Marshal.ReleaseComObject(applicationObject)
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try

    End Sub

    Private Sub UnistallControls(ByVal tabName As String, ByVal typ As Type)
        Dim dte2 As EnvDTE.DTE = Activator.CreateInstance(typ)
        Try
        Dim tab As EnvDTE.ToolBoxTab
        Dim tabs As EnvDTE.ToolBoxTabs = GetTabs(dte2)

        Dim toolbox As EnvDTE.Window = dte2.Windows.Item("{B1E99781-AB81-11D0-B683-00AA00A3EE26}")
        tabs = toolbox.Object.ToolBoxTabs

        tab = Nothing
        ' Delete toolbox tab
        For i As Integer = 1 To tabs.Count
            tab = tabs.Item(i)
            If tab.Name.Equals(tabName) Then
                tab.Delete()
                Exit For
            End If
        Next i
        Finally
            ' No solution was opened here, so only Quit and the release are needed.
            dte2.Quit()
            If Marshal.IsComObject(dte2) Then Marshal.ReleaseComObject(dte2)
        End Try

    End Sub

    Private Function GetTabs(ByVal dte As EnvDTE.DTE) As EnvDTE.ToolBoxTabs

        ' There are up to ten tries with a 5000 ms pause after each failure, so a caller can wait
        ' about 50 seconds before the exception is thrown. Any exception counts as a failed try.
        For tries As Integer = 0 To 9
            Try
                Dim toolbox As EnvDTE.Window = dte.Windows.Item("{B1E99781-AB81-11D0-B683-00AA00A3EE26}")
                Dim tabs As EnvDTE.ToolBoxTabs = toolbox.Object.ToolBoxTabs

                ' This command is part of the attempt, so if it fails the whole lookup is retried.
                dte.ExecuteCommand("View.PropertiesWindow", "")

                Return tabs
            Catch ex As Exception
                System.Threading.Thread.Sleep(5000)
            End Try
        Next

        ' This is reached only after all ten tries fail, and Main reports it through
        ' Err.Description.
        Throw New Exception("Cannot obtain toolbox from the IDE.")

    End Function

    ' Under Mono GetTypeFromProgID throws (no unmanaged activation); CreateObject finds the class carrying the ProgID.
    Private Function TypeFromProgID(ByVal progID As String) As Type
        ' For an unregistered ProgID this overload returns Nothing rather than throwing, and Main
        ' checks for that.
        Try
            Return Type.GetTypeFromProgID(progID)
        Catch ex As NotImplementedException
            Return CreateObject(progID).GetType()
        End Try
    End Function

    Sub Main(ByVal Args As String())

        ' Every runtime error from here on jumps to ErrLarge, including a missing argument or the
        ' exception from GetTabs.
        On Error GoTo ErrLarge
        Dim typ1 As Type = TypeFromProgID("VisualStudio.DTE.9.0")

        Dim s As String
        If Not IsNothing(typ1) Then
            Dim arguments As String() = Environment.GetCommandLineArgs()
            ' arguments(0) is the program path. A missing argument raises an error that goes to
            ' ErrLarge. The install folder must end with "\", so "C:\Lib\" gives
            ' "C:\Lib\DraleVik\WinForm Suite\DraleVik.dll".
            s = arguments(1)
            ' Only an exact "R" uninstalls. Any other value is used as a folder prefix.
            If s = "R" Then
                UnistallControls("DraleVik", typ1)

                Exit Sub
            Else
                InstallControls("DraleVik", s + "DraleVik\WinForm Suite\DraleVik.dll", typ1)
            End If
        Else

            Dim typ2 As Type = Type.GetTypeFromProgID("VisualStudio.DTE.9.0")
            If Not IsNothing(typ2) Then
                Dim arguments As String() = Environment.GetCommandLineArgs()
                s = arguments(1)
                If s = "R" Then

                    UnistallControls("DraleVik", typ2)

                Else
                    InstallControls("DraleVik", s + "DraleVik\WinForm Suite\DraleVik.dll", typ2)
                End If
            Else
                Dim typ3 As Type = Type.GetTypeFromProgID("VisualStudio.DTE.9.0")
                If Not IsNothing(typ3) Then
                    Dim arguments As String() = Environment.GetCommandLineArgs()
                    s = arguments(1)
                    If s = "R" Then

                        UnistallControls("DraleVik", typ3)

                    Else
                        InstallControls("DraleVik", s + "DraleVik\WinForm Suite\DraleVik.dll", typ3)
                    End If
                Else
                    ' No Visual Studio 2008 is registered: the warning below says so.
                    GoTo ErrLarge
                End If

            End If

        End If

        ' Each successful path ends here, so the warning block is not reached.
        Exit Sub

ErrLarge:

        Beep()
        ' Err.Description is empty when the jump comes from the explicit GoTo, so only the advice
        ' text is shown in that case.
        MsgBox(Err.Description & vbCrLf & "If you have installed Visual Studio 2008 repeat the installation, otherwise manually install the file: DRALEVIK.DLL.", MsgBoxStyle.Exclamation, "Warning")
    End Sub
#End Region

End Module
