Imports System.ComponentModel.Design
' The host's part of Visual Studio's Windows Forms designer, no more: a DesignSurface with a Form,
' the control named on the command line (DesignHost.exe Meter) made through IDesignerHost.CreateComponent,
' the design view beside a PropertyGrid of that control, and a button for each of its designer's verbs.
Public Module DesignHost
    Function Create(ByVal surface As DesignSurface, ByVal name As String) As Control
        surface.BeginLoad(GetType(Form))
        Dim host As IDesignerHost = surface.GetService(GetType(IDesignerHost))
        Dim c As Control = host.CreateComponent(GetType(DraleVik.Shape).Assembly.GetType("DraleVik." & name, True, True))
        CType(host.RootComponent, Form).Controls.Add(c)
        Return c
    End Function

    Function Verbs(ByVal surface As DesignSurface, ByVal c As Control) As DesignerVerbCollection
        Return CType(surface.GetService(GetType(IDesignerHost)), IDesignerHost).GetDesigner(c).Verbs
    End Function

    ' Listed alphabetically, with no toolbar to sort by category: Mono's PropertyGrid drops a category named
    ' Appearance that holds a property named Appearance, and switched to categories it ends the program.
    Function Properties(ByVal c As Control) As PropertyGrid
        Return New PropertyGrid With {.Dock = DockStyle.Right, .Width = 360, .PropertySort = PropertySort.Alphabetical, .ToolbarVisible = False, .SelectedObject = c}
    End Function

    <STAThread()> Sub Main(ByVal args() As String)
        Dim name As String = If(args.Length > 0, args(0), "Shape")
        Dim surface As New DesignSurface
        Dim c As Control = Create(surface, name)
        Dim frm As New Form With {.Text = "Design host: " & name, .Size = New Size(1000, 640)}
        Dim view As Control = surface.View
        view.Dock = DockStyle.Fill
        Dim grid As PropertyGrid = Properties(c)
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        Dim list As Action = Nothing
        list = Sub()
                   bar.Controls.Clear()
                   For Each v As DesignerVerb In Verbs(surface, c)
                       Dim b As New Button With {.Text = v.Text, .AutoSize = True}
                       Dim verb As DesignerVerb = v
                       AddHandler b.Click, Sub()
                                               verb.Invoke()
                                               grid.Refresh()
                                               list()
                                           End Sub
                       bar.Controls.Add(b)
                   Next
               End Sub
        list()
        frm.Controls.AddRange(New Control() {view, grid, bar})
        Application.Run(frm)
    End Sub
End Module
