' Launches the program by running this form on a single-threaded apartment thread, with the
' constructor building its designer-defined controls.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D.LinearGradientBrush
Imports DraleVik


Partial Public Class frmDemoShape

    <STAThread()> _
    Public Shared Sub Main()
        ' Blocks while pumping window messages until this form closes, after which Main returns
        ' and the program ends.
        Application.Run(New frmDemoShape)
    End Sub


    Public Sub New()
        MyBase.New
        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent
    End Sub

End Class
