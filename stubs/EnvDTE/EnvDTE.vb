' Stand-in for Visual Studio's automation object (ProgID "VisualStudio.DTE.9.0", the EnvDTE interfaces),
' which the toolbox installer (006, TabInToolBox.exe) drives. Visual Studio is a host program that is not
' rebuilt here. The package served as EnvDTE only forwards its types into the whole Visual Studio interop
' assembly, whose interfaces a Visual Basic stand-in would have to implement member by member, far past
' what 006 calls; so this library holds just the interfaces and members that 006 calls (the late-bound
' Solution.GetProjectTemplate and Window.Object.ToolBoxTabs included) and DTEClass, which implements them.
' The toolbox's tabs and items are kept in EnvDTE.ToolBox.txt, one tab a line (its name, then its items,
' tab-separated), in the folder named by ENVDTE_STANDIN_DIR (the temporary folder by default); each tab
' and item added or deleted is printed.
Public Enum vsToolBoxItemFormat
    vsToolBoxItemFormatDotNETComponent = 8
End Enum

Public Interface DTE
    ReadOnly Property Solution As Solution
    ReadOnly Property Windows As Windows
    Sub ExecuteCommand(ByVal CommandName As String, ByVal CommandArgs As String)
    Sub Quit()
End Interface

Public Interface Solution
    Function AddFromTemplate(ByVal FileName As String, ByVal Destination As String, ByVal ProjectName As String, ByVal Exclusive As Boolean) As Project
    Sub Close(ByVal SaveFirst As Boolean)
End Interface

Public Interface Project
End Interface

Public Interface Windows
    Function Item(ByVal index As Object) As Window
End Interface

Public Interface Window
    ReadOnly Property [Object] As Object
End Interface

Public Interface ToolBoxTabs
    ReadOnly Property Count As Integer
    Function Item(ByVal index As Object) As ToolBoxTab
    Function Add(ByVal Name As String) As ToolBoxTab
End Interface

Public Interface ToolBoxTab
    ReadOnly Property Name As String
    ReadOnly Property ToolBoxItems As ToolBoxItems
    Sub Activate()
    Sub Delete()
End Interface

Public Interface ToolBoxItems
    Function Item(ByVal index As Object) As ToolBoxItem
    Function Add(ByVal Name As String, ByVal Data As Object, ByVal Format As vsToolBoxItemFormat) As ToolBoxItem
End Interface

Public Interface ToolBoxItem
    Sub [Select]()
End Interface

' The IDE with its one solution and project (nothing is saved) and the toolbox window, the only one asked for.
<System.Runtime.InteropServices.ProgId("VisualStudio.DTE.9.0")>
Public Class DTEClass
    Implements DTE, Solution, Project, Windows, Window

    Public ReadOnly Property Solution As Solution Implements DTE.Solution
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property Windows As Windows Implements DTE.Windows
        Get
            Return Me
        End Get
    End Property

    Public Sub ExecuteCommand(ByVal CommandName As String, ByVal CommandArgs As String) Implements DTE.ExecuteCommand
    End Sub

    Public Sub Quit() Implements DTE.Quit
    End Sub

    Public Function GetProjectTemplate(ByVal TemplateName As String, ByVal Language As String) As String
        Return TemplateName
    End Function

    Public Function AddFromTemplate(ByVal FileName As String, ByVal Destination As String, ByVal ProjectName As String, ByVal Exclusive As Boolean) As Project Implements Solution.AddFromTemplate
        Return Me
    End Function

    Public Sub Close(ByVal SaveFirst As Boolean) Implements Solution.Close
    End Sub

    Public Function Item(ByVal index As Object) As Window Implements Windows.Item
        Return Me
    End Function

    Public ReadOnly Property [Object] As Object Implements Window.Object
        Get
            Return Me
        End Get
    End Property

    ' The toolbox's tabs as the state file holds them now.
    Public ReadOnly Property ToolBoxTabs As ToolBoxTabs
        Get
            Return New ToolBoxTabsClass()
        End Get
    End Property
End Class

Public Class ToolBoxTabsClass
    Implements ToolBoxTabs

    Private ReadOnly file As String = IO.Path.Combine(If(Environment.GetEnvironmentVariable("ENVDTE_STANDIN_DIR"), IO.Path.GetTempPath()), "EnvDTE.ToolBox.txt")
    Friend ReadOnly tabs As New List(Of ToolBoxTabClass)

    Public Sub New()
        If IO.File.Exists(file) Then
            For Each line As String In IO.File.ReadAllLines(file)
                tabs.Add(New ToolBoxTabClass(Me, line.Split(ControlChars.Tab)))
            Next
        End If
    End Sub

    Friend Sub Save(ByVal change As String)
        IO.File.WriteAllLines(file, tabs.ConvertAll(Function(t) String.Join(ControlChars.Tab, t.fields)))
        Console.WriteLine("Toolbox: " & change)
    End Sub

    Public ReadOnly Property Count As Integer Implements ToolBoxTabs.Count
        Get
            Return tabs.Count
        End Get
    End Property

    Public Function Item(ByVal index As Object) As ToolBoxTab Implements ToolBoxTabs.Item
        Return tabs(CInt(index) - 1)
    End Function

    Public Function Add(ByVal Name As String) As ToolBoxTab Implements ToolBoxTabs.Add
        Dim tab As New ToolBoxTabClass(Me, {Name})
        tabs.Add(tab)
        Save("tab " & Name & " added")
        Return tab
    End Function
End Class

Public Class ToolBoxTabClass
    Implements ToolBoxTab, ToolBoxItems, ToolBoxItem

    Private ReadOnly owner As ToolBoxTabsClass
    Friend ReadOnly fields As List(Of String) ' the tab's name, then its items

    Friend Sub New(ByVal owner As ToolBoxTabsClass, ByVal fields As String())
        Me.owner = owner
        Me.fields = New List(Of String)(fields)
    End Sub

    Public ReadOnly Property Name As String Implements ToolBoxTab.Name
        Get
            Return fields(0)
        End Get
    End Property

    Public ReadOnly Property ToolBoxItems As ToolBoxItems Implements ToolBoxTab.ToolBoxItems
        Get
            Return Me
        End Get
    End Property

    Public Sub Activate() Implements ToolBoxTab.Activate
    End Sub

    Public Sub Delete() Implements ToolBoxTab.Delete
        owner.tabs.Remove(Me)
        owner.Save("tab " & Name & " deleted, items: " & String.Join(", ", fields.GetRange(1, fields.Count - 1)))
    End Sub

    ' Selecting an item (006 selects the first, Visual Studio's Pointer) changes nothing here.
    Public Function Item(ByVal index As Object) As ToolBoxItem Implements ToolBoxItems.Item
        Return Me
    End Function

    Public Function Add(ByVal Name As String, ByVal Data As Object, ByVal Format As vsToolBoxItemFormat) As ToolBoxItem Implements ToolBoxItems.Add
        fields.Add(CStr(Data))
        owner.Save("item " & CStr(Data) & " added to tab " & Me.Name)
        Return Me
    End Function

    Public Sub [Select]() Implements ToolBoxItem.Select
    End Sub
End Class
