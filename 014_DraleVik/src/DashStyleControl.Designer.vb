Option Explicit On
Option Strict Off
Option Compare Binary

Imports System.ComponentModel

Namespace DraleVik
Partial Class DashStyleControl

Private Components As IContainer

Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
        If (Not (Components Is Nothing)) Then
            Components.Dispose()
        End If
    End If
    MyBase.Dispose(disposing)
End Sub

<DebuggerStepThrough()> Private Sub InitializeComponent()
    AutoScroll = True
    Name = "DashStyleControl"
    Size = New Size(166, 178)
End Sub 'InitializeComponent

End Class
End Namespace
