' A demo window that drives two plotting controls from buttons. Each handler for the first control
' builds a fixed set of points, a rectangle or a GraphicsPath and passes it with a color to one
' draw or fill call, while Clear and SavePicture reset or export that control. The second control
' is set up again by each of its two handlers. The Bode handler gives it a logarithmic X axis and
' draws one polyline of gain values, and the Nyquist handler gives it polar coordinates and draws
' two spline curves. The form keeps no fields of its own, so every handler works only on local
' arrays and the two controls.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Entry point that runs the Windows Forms message loop on a new Form1 and returns when that
    ''' form closes.
    ''' </summary>
    Shared Sub Main()
        System.Windows.Forms.Application.Run(New Form1)
    End Sub

    Private Sub btnDrawPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrawPoint.Click
        Dim i As Single
        ' In polar coordinates (radius 7 * i, angle i) these 3000 points trace a spiral.
        For i = 0.01 To 30 Step 0.01
            XYPlotter1.DrawPoint(7 * i, i, Color.Red)
        Next
    End Sub


    Private Sub btnDrawSpline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrawSpline.Click
        ' These nine points have X values that rise and then fall back (250, then 100, then 200),
        ' so the curve doubles back on itself; 0.5 is passed through as the third argument.
        Dim aPoints As PointF() = {New PointF(1, 0), New PointF(20, 1), New PointF(30, 1.5), New PointF(40, 1.75), New PointF(100, 0.7), _
                                        New PointF(250, 2.75), New PointF(100, 5), New PointF(200, 0.2), New PointF(250, 1)}
        XYPlotter1.DrawSpline(aPoints, Color.Magenta, 0.5)
    End Sub
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' This clears only XYPlotter1; the Bode and Nyquist handlers clear XYPlotter2 themselves.
        XYPlotter1.Clear()
    End Sub

    Private Sub btnDrawPolygon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrawPolygon.Click
        ' btnFillPolygon_Click uses the same seven points, so drawing and then filling gives the
        ' outline and interior of one shape.
        Dim aPoints As PointF() = {New PointF(70, 0.5), New PointF(120, 1), New PointF(120, 2.3), New PointF(100, 3), _
                     New PointF(120, 4.5), New PointF(170, 6), New PointF(170, 6.75)}

        XYPlotter1.DrawPolygon(aPoints, Color.LemonChiffon)
    End Sub

    Private Sub btnDrawPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrawPath.Click
        ' One path made of three figures: a 50×50 square, a 100×50 ellipse, and a 30° wedge
        ' starting at 30° of an ellipse whose bounding box lies wholly in negative coordinates
        ' (-200 to 0 on both axes). btnFillPath_Click builds the same path again.
        Dim myPath As New GraphicsPath
        myPath.StartFigure()
        myPath.AddRectangle(New Rectangle(10, 10, 50, 50))
        myPath.AddEllipse(New Rectangle(100, 100, 100, 50))
        myPath.AddPie(New Rectangle(-200, -200, 200, 200), 30, 30)
        myPath.CloseFigure()
        XYPlotter1.DrawPath(myPath, Color.Blue)

    End Sub

    Private Sub btnDrawEllipse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrawEllipse.Click
        ' In VB, 1 / 2 is floating division and gives 0.5. The Double results are narrowed to
        ' Single for RectangleF: √12500 ≈ 111.80 is the length of (-100, 50) and π − atan(0.5) ≈
        ' 2.678 rad is its angle. Read as radius and angle, like the spiral points, they place the
        ' corner at (-100, 50). Width 200 and height 100 follow.
        XYPlotter1.DrawEllipse(New RectangleF(Math.Sqrt(12500), (Math.PI - Math.Atan(1 / 2)), 200, 100), Color.Green)

    End Sub

    Private Sub btnDrawClosedSpline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrawClosedSpline.Click
        ' These nine points equal the ones in btnFillClosedSpline_Click, so both buttons shape the
        ' same outline.
        Dim aPoints As PointF() = {New PointF(1, 0), New PointF(30, 1), New PointF(40, 1.5), New PointF(60, 1.75), New PointF(120, 0.7), _
                                          New PointF(270, 2.75), New PointF(120, 5), New PointF(220, 0.2), New PointF(230, 0.5)}
        XYPlotter1.DrawClosedSpline(aPoints, Color.DeepPink, 0.5)
    End Sub

    Private Sub btnFillPolygon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFillPolygon.Click
        Dim aPoints As PointF() = {New PointF(70, 0.5), New PointF(120, 1), New PointF(120, 2.3), New PointF(100, 3), _
                          New PointF(120, 4.5), New PointF(170, 6), New PointF(170, 6.75)}
        XYPlotter1.FillPolygon(aPoints, Color.LemonChiffon)
    End Sub

    Private Sub btnFillPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFillPath.Click
        Dim myPath As New GraphicsPath
        myPath.StartFigure()
        myPath.AddRectangle(New Rectangle(10, 10, 50, 50))
        myPath.AddEllipse(New Rectangle(100, 100, 100, 50))
        myPath.AddPie(New Rectangle(-200, -200, 200, 200), 30, 30)
        myPath.CloseFigure()
        XYPlotter1.FillPath(myPath, Color.Blue)

    End Sub

    Private Sub btnFillEllipse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFillEllipse.Click
        ' This is the same rectangle as in btnDrawEllipse_Click, so the numbers worked there apply
        ' here too.
        XYPlotter1.FillEllipse(New RectangleF(Math.Sqrt(12500), (Math.PI - Math.Atan(1 / 2)), 200, 100), Color.Green)

    End Sub

    Private Sub btnFillClosedSpline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFillClosedSpline.Click
        Dim aPoints As PointF() = {New PointF(1, 0), New PointF(30, 1), New PointF(40, 1.5), New PointF(60, 1.75), New PointF(120, 0.7), _
                                         New PointF(270, 2.75), New PointF(120, 5), New PointF(220, 0.2), New PointF(230, 0.5)}
        XYPlotter1.FillClosedSpline(aPoints, Color.DeepPink, 0.5)
    End Sub

    Private Sub btnDrawLines_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrawLines.Click
        ' These nine points equal the ones in btnDrawSpline_Click, so the two buttons show
        ' straight segments and a curve through the same data.
        Dim aPoints As PointF() = {New PointF(1, 0), New PointF(20, 1), New PointF(30, 1.5), New PointF(40, 1.75), New PointF(100, 0.7), _
                                    New PointF(250, 2.75), New PointF(100, 5), New PointF(200, 0.2), New PointF(250, 1)}

        XYPlotter1.DrawLines(aPoints, Color.Black)
    End Sub

    Private Sub btnSavePicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSavePicture.Click
        Dim aFileDialog As New SaveFileDialog
        aFileDialog.InitialDirectory = System.Environment.CurrentDirectory
        ' The filter has ten entries, which FilterIndex numbers from 1. Entries 1 to 9 match the
        ' ImageFormat branches below, and MemoryBmp reuses the .Bmp pattern.
        aFileDialog.Filter = "*.Bmp|*.Bmp|*.Gif|*.Gif|*.Jpeg|*.Jpeg|*.Png|*.Png|*.Tiff|*.Tiff|*.Wmf|*.Wmf|*.Exif|*.Exif|*.Emf|*.Emf|MemoryBmp|*.Bmp|All files (*.*)|*.*"
        aFileDialog.FilterIndex = 1
        ' The suggested file name is the control's Name.
        aFileDialog.FileName = XYPlotter1.Name
        Dim imf As ImageFormat
        ' Nothing is saved when the dialog is cancelled, and the dialog is still disposed below.
        If aFileDialog.ShowDialog = DialogResult.OK Then
            ' FilterIndex holds the entry chosen when the dialog closed. For index 10 ("All
            ' files") no branch runs, so imf stays Nothing and is passed that way.
            If aFileDialog.FilterIndex = 1 Then
                imf = ImageFormat.Bmp
            ElseIf aFileDialog.FilterIndex = 2 Then
                imf = ImageFormat.Gif
            ElseIf aFileDialog.FilterIndex = 3 Then
                imf = ImageFormat.Jpeg
            ElseIf aFileDialog.FilterIndex = 4 Then
                imf = ImageFormat.Png
            ElseIf aFileDialog.FilterIndex = 5 Then
                imf = ImageFormat.Tiff
            ElseIf aFileDialog.FilterIndex = 6 Then
                imf = ImageFormat.Wmf
            ElseIf aFileDialog.FilterIndex = 7 Then
                imf = ImageFormat.Exif
            ElseIf aFileDialog.FilterIndex = 8 Then
                imf = ImageFormat.Emf
            ElseIf aFileDialog.FilterIndex = 9 Then
                imf = ImageFormat.MemoryBmp
            End If
            ' The name is cut at its last dot, so "Plot1.png" becomes "Plot1" before SavePicture
            ' receives it. A name with no dot makes LastIndexOf return -1, and Substring then
            ' throws ArgumentOutOfRangeException.
            XYPlotter1.SavePicture(aFileDialog.FileName.Substring(0, aFileDialog.FileName.LastIndexOf(".")), imf)
        End If
        aFileDialog.Dispose()

    End Sub

    Private Sub btnDiagramBode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBodeDiagram.Click
        'Clear Bode Diagram
        XYPlotter2.Clear()
        ' This handler sets every property that the Nyquist handler changes on XYPlotter2, so the
        ' Bode view looks the same whichever button was pressed before.
        XYPlotter2.BackColor = Color.Black
        XYPlotter2.ForeColor = Color.White
        XYPlotter2.Appearance.AxisColor = Color.White
        XYPlotter2.CoordinatesType = DraleVik.XYPlotter.Coordinates.Log10X
        XYPlotter2.Appearance.Ox = 80
        XYPlotter2.Appearance.Oy = 380
        XYPlotter2.Appearance.Grid = True
        XYPlotter2.Appearance.GridXSize = 50
        XYPlotter2.Appearance.GridYSize = 50
        XYPlotter2.Appearance.XLabels = True
        XYPlotter2.Appearance.YLabels = True
        XYPlotter2.Appearance.XLabelsMultiplier = 1
        XYPlotter2.Appearance.YLabelsMultiplier = 10
        XYPlotter2.Appearance.LabelAxisX = "log w"
        XYPlotter2.Appearance.LabelAxisY = "dB"
        XYPlotter2.Appearance.OriginLabel = "1"
        XYPlotter2.Appearance.NumericalLabelsLink = DraleVik.XYPlotterAppearance.LinkLabels.Multiplied
        XYPlotter2.UnitXSize = 50
        XYPlotter2.UnitYSize = 5
        'Bode Diagram
        Dim Q, Dbd, W, Dbg1, Dbg2, Dbg3, FI As Single
        Dim aPoints() As PointF
        ' The frequency range is sampled in nine loops: 0.01–1 in steps of 0.001, 1–100 in steps
        ' of 1, each later decade up to 10^8 in ten steps of its lower bound, and 10^8–10^9 in
        ' steps of 10^7 (91 points). Both ends of each loop are inclusive, so W = 100, 1000, up to
        ' 10^8 are each appended twice.
        For W = 0.01 To 1 Step 0.001
            Q = W ^ 2
            ' Each term is 20·log10 of √(1 + c·W²), which equals 10·log10(1 + c·W²). At W = 1: Dbd
            ' ≈ 0.170, Dbg1 ≈ 4.3e-6 and Dbg2 ≈ 0, giving FI ≈ 26.19. At W = 1000: Dbd =
            ' 10·log10(40001) ≈ 46.02, Dbg1 = 10·log10(2) ≈ 3.01 and Dbg2 ≈ 0.009, giving FI ≈
            ' 69.02.
            Dbd = 20 * Math.Log10(Math.Sqrt(1 + 0.4 * 0.1 * Q))
            Dbg1 = 20 * Math.Log10(Math.Sqrt(1 + 0.2 * 0.000005 * Q))
            Dbg2 = 20 * Math.Log10(Math.Sqrt(1 + 2 * 0.000000001 * Q))
            FI = 26.02 + Dbd - Dbg1 - Dbg2
            ' aPoints starts as Nothing, so the first pass creates a one-element array. Each later
            ' pass grows it by one with ReDim Preserve, which keeps the earlier points, and the
            ' new point is written at UBound.
            If IsNothing(aPoints) = True Then
                ReDim aPoints(0)
            Else
                ReDim Preserve aPoints(UBound(aPoints) + 1)
            End If
            aPoints(UBound(aPoints)).X = W
            aPoints(UBound(aPoints)).Y = FI
        Next

        ' From here on there is no Nothing check, because the first loop has already created the
        ' array.
        For W = 1 To 100 Step 1
            Q = W ^ 2
            Dbd = 20 * Math.Log10(Math.Sqrt(1 + 0.4 * 0.1 * Q))
            Dbg1 = 20 * Math.Log10(Math.Sqrt(1 + 0.2 * 0.000005 * Q))
            Dbg2 = 20 * Math.Log10(Math.Sqrt(1 + 2 * 0.000000001 * Q))
            FI = 26.02 + Dbd - Dbg1 - Dbg2
            ReDim Preserve aPoints(UBound(aPoints) + 1)
            aPoints(UBound(aPoints)).X = W
            aPoints(UBound(aPoints)).Y = FI
        Next

        For W = 100 To 1000 Step 100
            Q = W ^ 2
            Dbd = 20 * Math.Log10(Math.Sqrt(1 + 0.4 * 0.1 * Q))
            Dbg1 = 20 * Math.Log10(Math.Sqrt(1 + 0.2 * 0.000005 * Q))
            Dbg2 = 20 * Math.Log10(Math.Sqrt(1 + 2 * 0.000000001 * Q))
            FI = 26.02 + Dbd - Dbg1 - Dbg2
            ReDim Preserve aPoints(UBound(aPoints) + 1)
            aPoints(UBound(aPoints)).X = W
            aPoints(UBound(aPoints)).Y = FI
        Next
        For W = 1000 To 10000 Step 1000
            Q = W ^ 2
            Dbd = 20 * Math.Log10(Math.Sqrt(1 + 0.4 * 0.1 * Q))
            Dbg1 = 20 * Math.Log10(Math.Sqrt(1 + 0.2 * 0.000005 * Q))
            Dbg2 = 20 * Math.Log10(Math.Sqrt(1 + 2 * 0.000000001 * Q))
            FI = 26.02 + Dbd - Dbg1 - Dbg2
            ReDim Preserve aPoints(UBound(aPoints) + 1)
            aPoints(UBound(aPoints)).X = W
            aPoints(UBound(aPoints)).Y = FI
        Next
        For W = 10000 To 100000 Step 10000
            Q = W ^ 2
            Dbd = 20 * Math.Log10(Math.Sqrt(1 + 0.4 * 0.1 * Q))
            Dbg1 = 20 * Math.Log10(Math.Sqrt(1 + 0.2 * 0.000005 * Q))
            Dbg2 = 20 * Math.Log10(Math.Sqrt(1 + 2 * 0.000000001 * Q))
            FI = 26.02 + Dbd - Dbg1 - Dbg2
            ReDim Preserve aPoints(UBound(aPoints) + 1)
            aPoints(UBound(aPoints)).X = W
            aPoints(UBound(aPoints)).Y = FI
        Next
        For W = 100000 To 1000000 Step 100000
            Q = W ^ 2
            Dbd = 20 * Math.Log10(Math.Sqrt(1 + 0.4 * 0.1 * Q))
            Dbg1 = 20 * Math.Log10(Math.Sqrt(1 + 0.2 * 0.000005 * Q))
            Dbg2 = 20 * Math.Log10(Math.Sqrt(1 + 2 * 0.000000001 * Q))
            FI = 26.02 + Dbd - Dbg1 - Dbg2
            ReDim Preserve aPoints(UBound(aPoints) + 1)
            aPoints(UBound(aPoints)).X = W
            aPoints(UBound(aPoints)).Y = FI
        Next
        For W = 1000000 To 10000000 Step 1000000
            Q = W ^ 2
            Dbd = 20 * Math.Log10(Math.Sqrt(1 + 0.4 * 0.1 * Q))
            Dbg1 = 20 * Math.Log10(Math.Sqrt(1 + 0.2 * 0.000005 * Q))
            Dbg2 = 20 * Math.Log10(Math.Sqrt(1 + 2 * 0.000000001 * Q))
            FI = 26.02 + Dbd - Dbg1 - Dbg2
            ReDim Preserve aPoints(UBound(aPoints) + 1)
            aPoints(UBound(aPoints)).X = W
            aPoints(UBound(aPoints)).Y = FI
        Next
        For W = 10000000 To 100000000 Step 10000000
            Q = W ^ 2
            Dbd = 20 * Math.Log10(Math.Sqrt(1 + 0.4 * 0.1 * Q))
            Dbg1 = 20 * Math.Log10(Math.Sqrt(1 + 0.2 * 0.000005 * Q))
            Dbg2 = 20 * Math.Log10(Math.Sqrt(1 + 2 * 0.000000001 * Q))
            FI = 26.02 + Dbd - Dbg1 - Dbg2
            ReDim Preserve aPoints(UBound(aPoints) + 1)
            aPoints(UBound(aPoints)).X = W
            aPoints(UBound(aPoints)).Y = FI
        Next
        For W = 100000000 To 1000000000 Step 10000000
            Q = W ^ 2
            Dbd = 20 * Math.Log10(Math.Sqrt(1 + 0.4 * 0.1 * Q))
            Dbg1 = 20 * Math.Log10(Math.Sqrt(1 + 0.2 * 0.000005 * Q))
            Dbg2 = 20 * Math.Log10(Math.Sqrt(1 + 2 * 0.000000001 * Q))
            FI = 26.02 + Dbd - Dbg1 - Dbg2
            ReDim Preserve aPoints(UBound(aPoints) + 1)
            aPoints(UBound(aPoints)).X = W
            aPoints(UBound(aPoints)).Y = FI
        Next
        ' X is passed as raw W, not log10(W); the control was switched to Log10X above.
        XYPlotter2.DrawLines(aPoints, Color.Yellow)

    End Sub

    Private Sub btnDrawRectangle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrawRectangle.Click
        XYPlotter1.DrawRectangle(New Rectangle(100, 5, 200, 100), Color.DarkViolet)
    End Sub

    Private Sub btnFillRectangle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFillRectangle.Click
        XYPlotter1.FillRectangle(New Rectangle(100, 5, 200, 100), Color.DarkViolet)
    End Sub

    Private Sub btnNyquistDiagram_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNyquistDiagram.Click
        'Clear Nyquist Diagram
        XYPlotter2.Clear()
        ' The points below carry a magnitude in X and an angle in radians in Y. This is the same
        ' radius-then-angle order as the spiral in btnDrawPoint_Click.
        XYPlotter2.CoordinatesType = DraleVik.XYPlotter.Coordinates.Polar
        XYPlotter2.BackColor = Color.White
        XYPlotter2.Appearance.AxisColor = Color.Black
        XYPlotter2.ForeColor = Color.Black
        XYPlotter2.Appearance.Ox = 247
        XYPlotter2.Appearance.Oy = 250
        XYPlotter2.Appearance.Grid = False
        XYPlotter2.Appearance.XLabels = False
        XYPlotter2.Appearance.YLabels = False
        XYPlotter2.Appearance.LabelAxisX = "Re[G(jw)]"
        XYPlotter2.Appearance.LabelAxisY = "Im[G(jw)]"
        XYPlotter2.Appearance.OriginLabel = "o"
        XYPlotter2.UnitXSize = 2
        XYPlotter2.UnitYSize = 2
        'Nyquist Diagram
        Dim P1, P2, P3, P4, W, Q, K, Re, Im As Single
        Dim aPointsRe(0) As PointF
        Dim aPointsIm(0) As PointF
        Dim Re_Im As Single
        ' Both curves start at (100, 0), which is the magnitude 100·P1/(P2·P3·P4) and the angle
        ' sum when W is 0.
        Re_Im = 100
        aPointsRe(UBound(aPointsRe)).X = Re_Im
        aPointsRe(UBound(aPointsRe)).Y = 0
        aPointsIm(UBound(aPointsIm)).X = Re_Im
        aPointsIm(UBound(aPointsIm)).Y = 0
        ' Sampling runs 0.01–3 in steps of 0.001, then 3–1000 in steps of 1, then 1000–10000 in
        ' steps of 10 for aPointsRe only. Because both loop ends are inclusive, W = 1000 goes into
        ' aPointsRe twice.
        For W = 0.01 To 3 Step 0.001
            Q = W ^ 2
            P1 = Math.Sqrt(1 + 0.0004 * Q)
            P2 = Math.Sqrt(1 + 0.01 * Q)
            P3 = Math.Sqrt(1 + 0.0025 * Q)
            P4 = Math.Sqrt(1 + 0.0001 * Q)
            ' For example, at W = 10: Q = 100, P1 = √1.04 ≈ 1.020, P2 = √2 ≈ 1.414, P3 = √1.25 ≈
            ' 1.118 and P4 = √1.01 ≈ 1.005. That gives Re_Im ≈ 100·1.020/1.589 ≈ 64.2, and the
            ' angle is 0.197 − 0.785 − 0.464 − 0.100 ≈ −1.151 rad.
            Re_Im = 100 * P1 / (P2 * P3 * P4)
            Re = Math.Atan(0.02 * W)
            Im = Math.Atan(0.1 * W)
            K = Math.Atan(0.05 * W)
            ' Q is reused here: after holding W² for the square roots it is overwritten with
            ' atan(0.01·W). The square roots must therefore be computed before this line.
            Q = Math.Atan(0.01 * W)
            ReDim Preserve aPointsRe(UBound(aPointsRe) + 1)
            ReDim Preserve aPointsIm(UBound(aPointsIm) + 1)
            aPointsRe(UBound(aPointsRe)).X = Re_Im
            aPointsRe(UBound(aPointsRe)).Y = Re - Im - K - Q
            aPointsIm(UBound(aPointsIm)).X = Re_Im
            ' aPointsIm stores the negated angle with the same magnitude, which gives the mirror
            ' image of the blue curve across the zero-angle axis.
            aPointsIm(UBound(aPointsIm)).Y = Im + K + Q - Re
        Next
        For W = 3 To 1000 Step 1
            Q = W ^ 2
            P1 = Math.Sqrt(1 + 0.0004 * Q)
            P2 = Math.Sqrt(1 + 0.01 * Q)
            P3 = Math.Sqrt(1 + 0.0025 * Q)
            P4 = Math.Sqrt(1 + 0.0001 * Q)
            Re_Im = 100 * P1 / (P2 * P3 * P4)
            Re = Math.Atan(0.02 * W)
            Im = Math.Atan(0.1 * W)
            K = Math.Atan(0.05 * W)
            Q = Math.Atan(0.01 * W)
            ' aPointsRe already has elements from the first loop, so the Else branch runs here and
            ' both arrays grow together.
            If IsNothing(aPointsRe) = True Then
                ReDim aPointsRe(0)
                ReDim aPointsIm(0)
            Else
                ReDim Preserve aPointsRe(UBound(aPointsRe) + 1)
                ReDim Preserve aPointsIm(UBound(aPointsIm) + 1)
            End If
            aPointsRe(UBound(aPointsRe)).X = Re_Im
            aPointsRe(UBound(aPointsRe)).Y = Re - Im - K - Q
            aPointsIm(UBound(aPointsIm)).X = Re_Im
            aPointsIm(UBound(aPointsIm)).Y = Im + K + Q - Re
        Next
        For W = 1000 To 10000 Step 10
            Q = W ^ 2
            P1 = Math.Sqrt(1 + 0.0004 * Q)
            P2 = Math.Sqrt(1 + 0.01 * Q)
            P3 = Math.Sqrt(1 + 0.0025 * Q)
            P4 = Math.Sqrt(1 + 0.0001 * Q)
            Re_Im = 100 * P1 / (P2 * P3 * P4)
            Re = Math.Atan(0.02 * W)
            Im = Math.Atan(0.1 * W)
            K = Math.Atan(0.05 * W)
            Q = Math.Atan(0.01 * W)
            ' Only aPointsRe grows in this loop, so the red curve ends at W = 1000 while the blue
            ' one continues to W = 10000.
            ReDim Preserve aPointsRe(UBound(aPointsRe) + 1)
            aPointsRe(UBound(aPointsRe)).X = Re_Im
            aPointsRe(UBound(aPointsRe)).Y = Re - Im - K - Q
        Next
        ' Both arrays are drawn as splines with 0.5 as the third argument: aPointsRe in blue and
        ' aPointsIm in red.
        XYPlotter2.DrawSpline(aPointsRe, Color.Blue, 0.5)
        XYPlotter2.DrawSpline(aPointsIm, Color.Red, 0.5)
    End Sub

  
End Class
