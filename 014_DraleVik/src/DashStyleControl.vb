' Provides a scrollable picker that previews every DashStyle as a drawn line with its name, plus
' event-argument classes and enums. On load, the control stacks one 40x25 bitmap PictureBox and
' one Label per style, 26 pixels apart. Both controls carry the style's numeric value as their
' Name. A mouse-down on either one sets DashStyleSelect from that Name and then sends an Escape
' keystroke.
Option Explicit On
Option Strict Off
Option Compare Binary

Imports System
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel

Namespace DraleVik
'-------------------------------------------------------------------------------
'
' DashStyleControl
'
'-------------------------------------------------------------------------------
Friend Class DashStyleControl
Inherits UserControl
''' <summary>
''' Last style the user clicked; it stays Solid (0) until a click occurs.
''' </summary>
Public DashStyleSelect As DashStyle

Public Sub New()
    MyBase.New()
    SetStyle(ControlStyles.DoubleBuffer, True)
    InitializeDropDown()
    InitializeComponent()
End Sub 'New

' ICI DESSOUS LE PRGM RELATIF AU COMBOBOX

Public Sub HSComboBox()
    MyBase.Dispose()
    Dispose(True)
End Sub

Protected Sub InitializeDropDown()
End Sub

Private Sub DashStyleControlLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
    Height = 150
    HScroll = True
    VScroll =  False
    AutoScroll = True


    Dim top As Single = 0

    ' Walks the enum names, and Enum.Parse turns each name back into its value, so the rows follow
    ' the order GetNames returns.
    For Each i As String In [Enum].GetNames(GetType(DashStyle))

        Dim Currdash As DashStyle = CType([Enum].Parse(GetType(DashStyle), i), DashStyle)

        Dim p As Pen = New Pen(Color.Black)
        p.Alignment = PenAlignment.Inset
        p.DashStyle = Currdash

        Dim bmp As Bitmap = New Bitmap(40, 25)
        Dim g As Graphics = Graphics.FromImage(CType(bmp, Image))
        Dim gp As GraphicsPath = New GraphicsPath()
        ' The line runs at y=12, near the middle of the 25-pixel bitmap, with a 2-pixel margin
        ' inside each side of the 40-pixel width.
        gp.AddLine(New PointF(2, 12), New PointF(38, 12))
        g.DrawPath(p, gp)
        gp.Dispose()
        g.Dispose()
        p.Dispose()

        Dim l As PictureBox = New PictureBox()
        ' CStr on an enum yields its number (for example "1" for Dash), which the click handlers
        ' convert back.
        l.Name = CStr(Currdash)
        l.Left = 1
        l.Top = CInt(top)
        l.Width = 40
        l.Height = 25
        l.Image = CType(bmp, Image)
        Controls.Add(l)
        AddHandler l.MouseDown, AddressOf LDashControlClick

        Dim l2 As Label = New Label()
        l2.Name = CStr(Currdash)
        l2.AutoSize = True
        l2.Left = 44
        ' The 5-pixel offset lowers the text toward the middle of the 25-pixel preview beside it.
        l2.Top = CInt(top + 5)
        l2.Text = i
        Controls.Add(l2)
        AddHandler l2.MouseDown, AddressOf LDashControlClick2

        ' Each step is 26 pixels, the 25-pixel row height plus a 1-pixel gap.
        top += 26
    Next
End Sub 'DashStyleControlLoad

Private Sub LDashControlClick(ByVal sender As Object, ByVal e As MouseEventArgs)
    ' Late-bound access to Name works because Option Strict is Off; the numeric string converts
    ' straight to DashStyle.
    DashStyleSelect = CType(sender.name, DashStyle)
    HSComboBoxSelectChange(sender, e)
End Sub

Private Sub LDashControlClick2(ByVal sender As Object, ByVal e As MouseEventArgs)
    DashStyleSelect = CType(sender.name, DashStyle)
    HSComboBoxSelectChange(sender, e)
End Sub

Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
End Sub 'OnPaint

Private Sub HSComboBoxSelectChange(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseUp
    ' Also runs on a MouseUp over the control itself, sending Escape to the active window.
    SendKeys.Send("{ESC}")
End Sub
End Class

Public Class ColorChangedEventArgs
    Inherits EventArgs
    Private _RGB As ColorHandler.RGB
    Private _HSV As ColorHandler.HSV

    Public Sub New(ByVal RGB As ColorHandler.RGB, ByVal HSV As ColorHandler.HSV)
        _RGB = RGB
        _HSV = HSV
    End Sub ' New

    Public ReadOnly Property RGB() As ColorHandler.RGB
        Get
            Return _RGB
        End Get
    End Property ' RGB

    Public ReadOnly Property HSV() As ColorHandler.HSV
        Get
            Return _HSV
        End Get
    End Property ' HSV
End Class ' ColorChangedEventArgs

Public Enum BorderStyles
    None = 0
    FixedSingle
    Fixed3D
    Sunken
End Enum

Public Class ControlEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' Holds a Device value as a Byte: 0 for Mouse, 1 for Keyboard.
    ''' </summary>
    Public DeviceInput As Byte
    Public MouseButton As MouseButtons

    Public Sub New(ByVal DeviceInput As Byte, ByVal MouseButton As MouseButtons)
        Me.DeviceInput = DeviceInput
        Me.MouseButton = MouseButton
    End Sub

    Public Enum Device As Byte
        Mouse = 0
        Keyboard
    End Enum

End Class

Public Enum Shapes
    Ellipse = 0
    TriangleUp
    TriangleDown
    TriangleLeft
    TriangleRight
    Rectangle
    RoundedRectangle
    Plate
    Diamond
    Pentagon
    Hexagon
    Octagon
    Star4Points
    Star4PointsDiagonal
    Star5Points
    Star6Points
    Heart
    BalloonSW
    BalloonSE
    BalloonNE
    BalloonNW
End Enum

Public Enum Shadowpositions As Integer
    TopLeft
    TopRight
    BottomRight
    BottomLeft
End Enum
End Namespace
