' Implements a Windows Forms plotting control that draws a grid, two axes with numeric tick
' labels, and user-supplied shapes in one of five coordinate mappings. Each public Draw or Fill
' call converts its input from plot units to control pixels at once. The conversion uses the
' origin held in Appearance, the current CoordinatesType and the unit sizes, and the result is
' appended to an array for that shape type before the control is invalidated. OnPaint then runs
' OnPaintByMe, which draws the grid, axes, labels, every stored shape and finally the 3D border,
' in that fixed order. Shapes are stored in pixel form, so changing the origin, unit sizes or
' coordinate type later moves the grid and labels but not shapes already added; Clear empties all
' the arrays. A nested DescriptionAttribute supplies property descriptions in the language chosen
' through Language.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Namespace DraleVik
''' <summary>
''' LicenseManager.Validate in the constructor consults the LicenseProvider attribute to choose its
''' provider; the designer and toolbox bitmap attributes only affect design time.
''' </summary>
<Designer(GetType(XYPlotterControlDesigner)), _
ToolboxItem(True), _
DefaultProperty("Appearance"), _
DefaultEvent("Load"), _
LicenseProvider(GetType(LicWindowsFileLicenseProvider)), _
ToolboxBitmap(GetType(Bitmap), "XYPlotter.bmp")> _
Public Class XYPlotter


#Region "DEFINITIONS"
    ''' <summary>
    ''' Selects how plot values map to pixels. Cartesian is linear on both axes. Polar treats X as a
    ''' radius and Y as an angle in radians. Logarithmic applies log10 to both axes, while Log10Y
    ''' and Log10X apply it only to the named axis, which must then hold a positive value.
    ''' </summary>
    Public Enum Coordinates As Byte
        Cartesian = 0
        Polar = 1
        Logarithmic = 2
        Log10Y = 3
        Log10X = 4
    End Enum
    ''' <summary>
    ''' Values 1 and 2 are the ones DescriptionAttribute.Description tests through Lingua to pick
    ''' the Italian or Chinese resource set; any other value falls back to English.
    ''' </summary>
    Public Enum LocalLanguage As Byte
        English = 0
        Italian = 1
        Chinese = 2
    End Enum
    ''' <summary>
    ''' Declared WithEvents so that assigning a new object through the Appearance setter
    ''' automatically moves the change handler below onto the new instance.
    ''' </summary>
    Private WithEvents m_Appearance As XYPlotterAppearance
    Private m_License As License
    Private m_Language As Byte
    ''' <summary>
    ''' Read by every conversion routine at the moment a shape is added, not at paint time, so it
    ''' fixes how each stored shape was mapped.
    ''' </summary>
    Private localCoordinatesType As Coordinates
    ''' <summary>
    ''' Pixels per plot unit on each axis. The setters keep these at 1 or more, so conversions never
    ''' multiply by zero or flip the sign of an axis.
    ''' </summary>
    Private localUnitXSize As Short
    Private localUnitYSize As Short

    ' STRUCTURES -------------------------------------------------------------
    Private Structure PixelP
        ''' <summary>
        ''' Holds one point already converted to control pixels; the coordinates stay Double here
        ''' and are rounded to Integer only when painted.
        ''' </summary>
        Dim Colore As Color
        Dim X As Double
        Dim Y As Double
    End Structure
    Private Structure SplineC
        ''' <summary>
        ''' Shared by open and closed splines. C holds pixel points and Tensione is passed unchanged
        ''' to the GDI+ curve call.
        ''' </summary>
        Dim C() As PointF
        Dim Colore As Color
        Dim Tensione As Single
    End Structure
    Private Structure LinesL
        Dim Colore As Color
        Dim S() As PointF
    End Structure
    Private Structure RectangleR
        ''' <summary>
        ''' Uses the Integer Rectangle, so converted positions and scaled sizes are rounded when
        ''' stored, unlike the RectangleF kept for ellipses and arcs.
        ''' </summary>
        Dim Colore As Color
        Dim R As Rectangle
    End Structure
    Private Structure EllipseE
        Dim Colore As Color
        Dim R As RectangleF
    End Structure
    Private Structure ArcA
        Dim Colore As Color
        ''' <summary>
        ''' The angles are kept as supplied, in degrees; only the bounding rectangle goes through
        ''' the coordinate mapping.
        ''' </summary>
        Dim StartAngle As Single
        Dim SweepAngle As Single
        Dim R As RectangleF
    End Structure
    Private Structure PolygonP
        Dim Colore As Color
        Dim P() As PointF
    End Structure
    Private Structure PathP
        ''' <summary>
        ''' Holds a reference to the caller's GraphicsPath after it has been transformed in place by
        ''' DrawPath or FillPath.
        ''' </summary>
        Dim Colore As Color
        Dim P As GraphicsPath
    End Structure
    Private Structure FillEllipseE
        Dim Colore As Color
        Dim R As RectangleF
    End Structure
    Private Structure FillRectangleR
        Dim Colore As Color
        Dim R As Rectangle
    End Structure
    Private Structure FillPolygonP
        Dim Colore As Color
        Dim P() As PointF
    End Structure
    Private Structure FillPathP
        Dim Colore As Color
        Dim P As GraphicsPath
    End Structure
    Private Structure FillClosedSplineC
        Dim C() As PointF
        Dim Colore As Color
        Dim Tensione As Single
    End Structure
#End Region

    ' DICHIARAZIONI DELLE VARIABILI
    Private m_Pixels() As PixelP
    ''' <summary>
    ''' Each array starts as Nothing, grows by one element per add through ReDim Preserve, and is
    ''' set back to Nothing by Clear; every paint loop checks for Nothing before iterating.
    ''' </summary>
    Private m_Splines() As SplineC
    Private m_ClosedSplines() As SplineC
    Private m_Lines() As LinesL
    Private m_Rectangles() As RectangleR
    Private m_Ellipses() As EllipseE
    Private m_Arcs() As ArcA
    Private m_Polygons() As PolygonP
    Private m_Paths() As PathP
    Private m_FilledEllipses() As FillEllipseE
    Private m_FilledRectangles() As FillRectangleR
    Private m_FilledPolygons() As FillPolygonP
    Private m_FilledPaths() As FillPathP
    Private m_FilledClosedSplines() As FillClosedSplineC


#Region "CONSTRUCTION CODE"

    ''' <summary>
    ''' Order matters here. Appearance is created first because LoadDefaults and the paint routines
    ''' dereference it. LoadDefaults runs last, so the origin it computes uses the size in effect
    ''' after InitializeComponent.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' The origin passed here is half the width and height at construction time; LoadDefaults
        ' overwrites Ox and Oy again at the end of the constructor.
        m_Appearance = New XYPlotterAppearance(True, True, Color.White, Border3DStyle.Sunken, False, Color.DarkGreen, CType(15, Short), CType(15, Short), System.Drawing.Drawing2D.DashStyle.Solid, "x", "y", XYPlotterAppearance.LinkLabels.No, False, False, "o", CType(Me.Width / 2, Single), CType(Me.Height / 2, Single), 1, 1)

        ' Varie.
        NomeControllo = "XYPlotter"

        ' ActiveX Licensing:
        On Error Resume Next
        ' The On Error Resume Next above stays in force for the rest of the constructor. A failed
        ' license check therefore leaves m_License as Nothing, and any later runtime error in this
        ' procedure is skipped rather than raised.
        m_License = LicenseManager.Validate(GetType(XYPlotter), Me)

        ' Limita il flickering dei grafici
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        ' UserPaint together with AllPaintingInWmPaint and DoubleBuffer lets OnPaint draw
        ' everything into an off-screen buffer before it is shown, and ResizeRedraw repaints the
        ' whole control on every resize.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserMouse, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

        ' This call is required by the Win Form Designer.
        InitializeComponent()

        ' Resets language, colours, origin and unit sizes. Because it is public, callers can also
        ' use it later to restore these defaults.
        LoadDefaults()

    End Sub
#End Region

    ''' <summary>
    ''' Content serialization makes the designer write out the inner Appearance properties rather
    ''' than a single object. The setter does not invalidate, so a replaced object shows up on the
    ''' next repaint.
    ''' </summary>
    <Description("Appearance")> _
   <System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.Repaint)> _
   <Browsable(True)> _
   <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
   <Category("Appearance")> <Bindable(False)> _
   Public Shadows Property Appearance() As XYPlotterAppearance
        Get
            Return m_Appearance
        End Get
        Set(ByVal Value As XYPlotterAppearance)

            m_Appearance = Value

        End Set

    End Property
    ''' <summary>
    ''' Any property change reported by the current Appearance object triggers a full repaint, so
    ''' grid, axes and labels follow edits made in the property grid.
    ''' </summary>
    Private Sub m_Appearance_XYPlotterAppearancePropertyChanged(ByVal Proprieta As String) Handles m_Appearance.XYPlotterAppearancePropertyChanged
        ' Indispensabile x ridisegnare il grafico quando si modificano alcune modalità di
        ' visualizzazione dell' XYPlotter nell' editor delle proprietà.
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' The setter also copies the value into Lingua, which DescriptionAttribute reads every time a
    ''' description is requested.
    ''' </summary>
    <Description("Language")> _
 <System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.All)> _
 <Browsable(True)> _
 <EditorBrowsable(EditorBrowsableState.Always)> _
 <MergableProperty(True)> _
 Public Shadows Property Language() As LocalLanguage
        Get
            Return m_Language
        End Get
        Set(ByVal Value As LocalLanguage)
            m_Language = Value
            Lingua = Value
        End Set
    End Property

    ''' <summary>
    ''' Changing the mapping repaints the grid and labels in the new mode. Shapes already stored
    ''' keep the pixel positions computed under the old mode.
    ''' </summary>
    <Description("XYPlotterCoordinatesType")> _
 <Category("Data")> _
 <System.ComponentModel.RefreshProperties(System.ComponentModel.RefreshProperties.Repaint)> _
 <Browsable(True)> _
 Public Property CoordinatesType() As Coordinates
        Get
            Return localCoordinatesType
        End Get
        Set(ByVal Value As Coordinates)
            localCoordinatesType = Value
            Me.Invalidate()
        End Set
    End Property

    <Description("XYPlotterUnitXSize")> _
    <Category("Data")> _
    <Browsable(True)> _
    <Editor(GetType(MDisplayGridEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property UnitXSize() As Short
        Get
            Return localUnitXSize
        End Get
        Set(ByVal Value As Short)
            ' Zero or negative sizes become 1, so setting -5 stores 1. Invalidate then redraws the
            ' labels, which depend on the unit when NumericalLabelsLink ties them to it.
            If Value > 0 Then
                localUnitXSize = Value
            Else
                localUnitXSize = 1
            End If
            Me.Invalidate()
        End Set
    End Property

    <Description("XYPlotterUnitYSize")> _
    <Category("Data")> _
    <Browsable(True)> _
    <Editor(GetType(MDisplayGridEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property UnitYSize() As Short
        Get
            Return localUnitYSize
        End Get
        Set(ByVal Value As Short)
            If Value > 0 Then
                localUnitYSize = Value
            Else
                localUnitYSize = 1
            End If
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Puts the origin at the centre of the current size and sets one pixel per unit on both axes.
    ''' For example, a 300 by 200 control gets Ox 150 and Oy 100.
    ''' </summary>
    Public Sub LoadDefaults()

        Me.Language = LocalLanguage.English
        Me.Enabled = True
        Me.BackColor = Color.Black
        Me.Appearance.Ox = CType(Me.Size.Width / 2, Single)
        Me.Appearance.Oy = CType(Me.Size.Height / 2, Single)
        Me.ForeColor = Color.White
        Me.UnitXSize = 1
        Me.UnitYSize = 1
    End Sub

    ''' <summary>
    ''' Rewrites each element of Points from plot units to control pixels using x = Ox +
    ''' f(X)*UnitXSize and y = Oy - g(Y)*UnitYSize; the minus makes positive Y go up. With Ox 100,
    ''' Oy 80 and both unit sizes 10, Cartesian (3, 2) becomes (130, 60) and Log10X (100, 2) becomes
    ''' (120, 60). The array is shared with the caller, so the caller's points are changed too.
    ''' </summary>
    Private Sub ConvertPoints(ByRef Points() As PointF)
        Dim i As Integer
        Dim nX, nY As Single
        ' An empty array skips the loop and comes back empty but not Nothing, so the calling Draw
        ' or Fill method still stores an empty shape.
        For i = 0 To Points.Length - 1
            If CoordinatesType = Coordinates.Logarithmic Then
                If (Points(i).X > 0) And (Points(i).Y > 0) Then
                    nX = CType(Me.Appearance.Ox + (Math.Log10(Points(i).X) * UnitXSize), Single)
                    nY = CType(Me.Appearance.Oy - (Math.Log10(Points(i).Y) * UnitYSize), Single)
                Else
                    ' Non-positive input has no logarithm. A modal message box is shown, and
                    ' Points is set to Nothing so the caller stores no shape, instead of
                    ' throwing.
                    Beep()
                    MsgBox("CoordinatesType = Coordinates.Logarithmic:    Points(i).X<=0 or Points(i).Y<=0", MsgBoxStyle.Critical, "XYPlotter")
                    ' When this branch runs, elements before index i have already been converted
                    ' in place. Only the reference passed ByRef from the Draw or Fill method is
                    ' cleared.
                    Points = Nothing
                    Exit Sub
                End If
            ElseIf CoordinatesType = Coordinates.Log10X Then
                ' Only X must be positive in this mode; Y stays linear and may be zero or
                ' negative.
                If Points(i).X > 0 Then
                    nX = CType(Me.Appearance.Ox + (Math.Log10(Points(i).X) * UnitXSize), Single)
                    nY = CType(Me.Appearance.Oy - (Points(i).Y * UnitYSize), Single)
                Else
                    Beep()
                    MsgBox("CoordinatesType = Coordinates.Log10X:     Points(i).X<=0", MsgBoxStyle.Critical, "XYPlotter")
                    Points = Nothing
                    Exit Sub
                End If
            ElseIf CoordinatesType = Coordinates.Log10Y Then
                If Points(i).Y > 0 Then
                    nX = CType(Me.Appearance.Ox + (Points(i).X * UnitXSize), Single)
                    nY = CType(Me.Appearance.Oy - (Math.Log10(Points(i).Y) * UnitYSize), Single)
                Else
                    Beep()
                    MsgBox("CoordinatesType = Coordinates.Log10Y:    Points(i).Y<=0", MsgBoxStyle.Critical, "XYPlotter")
                    Points = Nothing
                    Exit Sub
                End If
            ElseIf CoordinatesType = Coordinates.Polar Then
                ' X is the radius and Y the angle in radians, turning counter-clockwise on screen
                ' because of the Y flip. Radius 2 at angle 0 lands at (Ox + 2*UnitXSize, Oy), and
                ' at angle pi/2 it lands at (Ox, Oy - 2*UnitYSize).
                nX = CType(Me.Appearance.Ox + (Points(i).X * Math.Cos(Points(i).Y) * UnitXSize), Single)
                nY = CType(Me.Appearance.Oy - (Points(i).X * Math.Sin(Points(i).Y) * UnitYSize), Single)
            Else ' Cartesiane
                nX = CType(Me.Appearance.Ox + (Points(i).X * UnitXSize), Single)
                nY = CType(Me.Appearance.Oy - (Points(i).Y * UnitYSize), Single)
            End If
            Points(i).X = nX
            Points(i).Y = nY
        Next i
    End Sub

    ''' <summary>
    ''' Converts one value pair with the same formulas as ConvertPoints, but in Double precision and
    ''' with its own error messages, then appends a pixel record. In Log10X mode with Ox 50, Oy 50
    ''' and unit sizes 20, the pair (1000, 1) becomes (50 + 3*20, 50 - 20) = (110, 30).
    ''' </summary>
    Public Sub DrawPoint(ByVal x As Double, ByVal y As Double, ByVal PointColor As Color)
        Dim xN, yN As Double
        If CoordinatesType = Coordinates.Polar Then
            xN = x * Math.Cos(y) * UnitXSize
            yN = x * Math.Sin(y) * UnitYSize
        ElseIf CoordinatesType = Coordinates.Logarithmic Then
            If (x > 0) And (y > 0) Then
                xN = Math.Log10(x) * UnitXSize
                yN = Math.Log10(y) * UnitYSize
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Logarithmic:    X<=0 or Y<=0", MsgBoxStyle.Critical, "XYPlotter - DrawPoint")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Log10X Then
            If x > 0 Then
                xN = Math.Log10(x) * UnitXSize
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Log10X:    X<=0", MsgBoxStyle.Critical, "XYPlotter - DrawPoint")
                Exit Sub
            End If
            yN = y * UnitYSize
        ElseIf CoordinatesType = Coordinates.Log10Y Then
            xN = x * UnitXSize
            If y > 0 Then
                yN = Math.Log10(y) * UnitYSize
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Log10Y:    Y<=0", MsgBoxStyle.Critical, "XYPlotter - DrawPoint")
                Exit Sub
            End If
        Else
            xN = x * UnitXSize
            yN = y * UnitYSize
        End If
        ' The offset from the origin is applied last; the Y offset is subtracted because screen Y
        ' grows downward.
        xN = Me.Appearance.Ox + xN
        yN = Me.Appearance.Oy - yN


        ' The first add creates a one-element array. Each later add copies the whole array into
        ' one that is a slot longer, so the cost of an add grows with the number of points already
        ' stored.
        If IsNothing(m_Pixels) Then
            ReDim m_Pixels(0)
        Else
            ReDim Preserve m_Pixels(UBound(m_Pixels) + 1)
        End If
        m_Pixels(UBound(m_Pixels)).X = xN
        m_Pixels(UBound(m_Pixels)).Y = yN
        m_Pixels(UBound(m_Pixels)).Colore = PointColor
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Points are converted in place. If ConvertPoints rejected a value, the shape is dropped after
    ''' its message box. The converted array itself is stored, not a copy, so later changes to the
    ''' caller's array also alter the stored spline.
    ''' </summary>
    Public Sub DrawSpline(ByVal Points() As PointF, ByVal Color As Color, ByVal tension As Single)
        ConvertPoints(Points)
        If IsNothing(Points) Then Exit Sub
        If IsNothing(m_Splines) Then
            ReDim m_Splines(0)
        Else
            ReDim Preserve m_Splines(UBound(m_Splines) + 1)
        End If
        m_Splines(UBound(m_Splines)).C = Points
        m_Splines(UBound(m_Splines)).Colore = Color
        m_Splines(UBound(m_Splines)).Tensione = tension
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Follows the same flow as DrawSpline but stores into m_ClosedSplines. Paint passes these to
    ''' DrawClosedCurve, so the last point joins back to the first.
    ''' </summary>
    Public Sub DrawClosedSpline(ByVal Points() As PointF, ByVal Color As Color, ByVal tension As Single)
        ConvertPoints(Points)
        If IsNothing(Points) Then Exit Sub
        If IsNothing(m_ClosedSplines) Then
            ReDim m_ClosedSplines(0)
        Else
            ReDim Preserve m_ClosedSplines(UBound(m_ClosedSplines) + 1)
        End If
        m_ClosedSplines(UBound(m_ClosedSplines)).C = Points
        m_ClosedSplines(UBound(m_ClosedSplines)).Colore = Color
        m_ClosedSplines(UBound(m_ClosedSplines)).Tensione = tension
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Stores a polyline joining consecutive converted points; nothing joins the last point back to
    ''' the first.
    ''' </summary>
    Public Sub DrawLines(ByVal Points() As PointF, ByVal Color As Color)
        ConvertPoints(Points)
        If IsNothing(Points) Then Exit Sub
        If IsNothing(m_Lines) Then
            ReDim m_Lines(0)
        Else
            ReDim Preserve m_Lines(UBound(m_Lines) + 1)
        End If
        m_Lines(UBound(m_Lines)).S = Points
        m_Lines(UBound(m_Lines)).Colore = Color
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Only the top-left corner goes through the coordinate mapping; width and height are scaled
    ''' linearly by the unit sizes in every mode, including log and polar. With Ox 100, Oy 100 and
    ''' unit sizes 10, rect (2, 3, 4, 1) becomes X 120, Y 70, Width 40, Height 10. Because height
    ''' grows downward on screen, it spans from plot y 3 down to plot y 2.
    ''' </summary>
    Public Sub DrawRectangle(ByVal rect As Rectangle, ByVal Color As Color)
        Dim xN, yN As Single
        ' Rectangle coordinates are Integer, so the log tests reject zero and negatives and only
        ' whole plot positions can be given in this overload.
        If CoordinatesType = Coordinates.Logarithmic Then
            If (rect.X > 0) And (rect.Y > 0) Then
                xN = CType(Me.Appearance.Ox + (Math.Log10(rect.X) * UnitXSize), Single)
                yN = CType(Me.Appearance.Oy - (Math.Log10(rect.Y) * UnitYSize), Single)
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Logarithmic: rect.X<=0 or rect.Y<=0", MsgBoxStyle.Critical, "XYPlotter")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Log10X Then
            If rect.X > 0 Then
                xN = CType(Me.Appearance.Ox + (Math.Log10(rect.X) * UnitXSize), Single)
                yN = CType(Me.Appearance.Oy - (rect.Y * UnitYSize), Single)
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Log10X: rect.X<=0", MsgBoxStyle.Critical, "XYPlotter")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Log10Y Then
            If rect.Y > 0 Then
                xN = CType(Me.Appearance.Ox + (rect.X * UnitXSize), Single)
                yN = CType(Me.Appearance.Oy - (Math.Log10(rect.Y) * UnitYSize), Single)
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Log10Y: rect.Y<=0", MsgBoxStyle.Critical, "XYPlotter")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Polar Then
            ' In polar mode, rect.X is the radius and rect.Y the angle in radians, applied to the
            ' corner only.
            xN = CType(Me.Appearance.Ox + (rect.X * Math.Cos(rect.Y) * UnitXSize), Single)
            yN = CType(Me.Appearance.Oy - (rect.X * Math.Sin(rect.Y) * UnitYSize), Single)
        Else ' Cartesiane
            xN = CType(Me.Appearance.Ox + (rect.X * UnitXSize), Single)
            yN = CType(Me.Appearance.Oy - (rect.Y * UnitYSize), Single)
        End If
        ' Converting Single to Integer rounds to the nearest value, with halves going to the even
        ' integer, so the corner can move by up to half a pixel.
        rect.X = CType(xN, Integer)
        rect.Y = CType(yN, Integer)
        rect.Width = CType(rect.Width * UnitXSize, Integer)
        rect.Height = CType(rect.Height * UnitYSize, Integer)
        If IsNothing(m_Rectangles) Then
            ReDim m_Rectangles(0)
        Else
            ReDim Preserve m_Rectangles(UBound(m_Rectangles) + 1)
        End If
        m_Rectangles(UBound(m_Rectangles)).R = rect
        m_Rectangles(UBound(m_Rectangles)).Colore = Color
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Uses the same corner mapping and linear size scaling as DrawRectangle but keeps Single
    ''' precision. The ellipse is inscribed in the resulting rectangle, whose top edge is the
    ''' converted Y.
    ''' </summary>
    Public Sub DrawEllipse(ByVal rect As RectangleF, ByVal Color As Color)
        Dim xN, yN As Single
        If CoordinatesType = Coordinates.Logarithmic Then
            If (rect.X > 0) And (rect.Y > 0) Then
                xN = CType(Me.Appearance.Ox + (Math.Log10(rect.X) * UnitXSize), Single)
                yN = CType(Me.Appearance.Oy - (Math.Log10(rect.Y) * UnitYSize), Single)
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Logarithmic: rect.X<=0 or rect.Y<=0", MsgBoxStyle.Critical, "XYPlotter")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Log10X Then
            If rect.X > 0 Then
                xN = CType(Me.Appearance.Ox + (Math.Log10(rect.X) * UnitXSize), Single)
                yN = CType(Me.Appearance.Oy - (rect.Y * UnitYSize), Single)
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Log10X: rect.X<=0", MsgBoxStyle.Critical, "XYPlotter")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Log10Y Then
            If rect.Y > 0 Then
                xN = CType(Me.Appearance.Ox + (rect.X * UnitXSize), Single)
                yN = CType(Me.Appearance.Oy - (Math.Log10(rect.Y) * UnitYSize), Single)
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Log10Y: rect.Y<=0", MsgBoxStyle.Critical, "XYPlotter")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Polar Then
            xN = CType(Me.Appearance.Ox + (rect.X * Math.Cos(rect.Y) * UnitXSize), Single)
            yN = CType(Me.Appearance.Oy - (rect.X * Math.Sin(rect.Y) * UnitYSize), Single)
        Else ' Cartesiane
            xN = CType(Me.Appearance.Ox + (rect.X * UnitXSize), Single)
            yN = CType(Me.Appearance.Oy - (rect.Y * UnitYSize), Single)
        End If
        rect.X = xN
        rect.Y = yN
        rect.Width = CType(rect.Width * UnitXSize, Single)
        rect.Height = CType(rect.Height * UnitYSize, Single)
        If IsNothing(m_Ellipses) Then
            ReDim m_Ellipses(0)
        Else
            ReDim Preserve m_Ellipses(UBound(m_Ellipses) + 1)
        End If
        m_Ellipses(UBound(m_Ellipses)).R = rect
        m_Ellipses(UBound(m_Ellipses)).Colore = Color
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Maps the bounding rectangle the same way DrawEllipse does. StartAngle and SweepAngle go
    ''' straight to Graphics.DrawArc, so they are in degrees, measured clockwise on screen and not
    ''' affected by the plot's Y flip.
    ''' </summary>
    Public Sub DrawArc(ByVal rect As RectangleF, ByVal StartAngle As Single, ByVal SweepAngle As Single, ByVal color As Color)
        Dim xN, yN As Single
        If CoordinatesType = Coordinates.Logarithmic Then
            If (rect.X > 0) And (rect.Y > 0) Then
                xN = CType(Me.Appearance.Ox + (Math.Log10(rect.X) * UnitXSize), Single)
                yN = CType(Me.Appearance.Oy - (Math.Log10(rect.Y) * UnitYSize), Single)
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Logarithmic: rect.X<=0 or rect.Y<=0", MsgBoxStyle.Critical, "XYPlotter")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Log10X Then
            If rect.X > 0 Then
                xN = CType(Me.Appearance.Ox + (Math.Log10(rect.X) * UnitXSize), Single)
                yN = CType(Me.Appearance.Oy - (rect.Y * UnitYSize), Single)
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Log10X: rect.X<=0", MsgBoxStyle.Critical, "XYPlotter")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Log10Y Then
            If rect.Y > 0 Then
                xN = CType(Me.Appearance.Ox + (rect.X * UnitXSize), Single)
                yN = CType(Me.Appearance.Oy - (Math.Log10(rect.Y) * UnitYSize), Single)
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Log10Y: rect.Y<=0", MsgBoxStyle.Critical, "XYPlotter")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Polar Then
            xN = CType(Me.Appearance.Ox + (rect.X * Math.Cos(rect.Y) * UnitXSize), Single)
            yN = CType(Me.Appearance.Oy - (rect.X * Math.Sin(rect.Y) * UnitYSize), Single)
        Else ' Cartesiane
            xN = CType(Me.Appearance.Ox + (rect.X * UnitXSize), Single)
            yN = CType(Me.Appearance.Oy - (rect.Y * UnitYSize), Single)
        End If
        rect.X = xN
        rect.Y = yN
        rect.Width = CType(rect.Width * UnitXSize, Single)
        rect.Height = CType(rect.Height * UnitYSize, Single)
        If IsNothing(m_Arcs) Then
            ReDim m_Arcs(0)
        Else
            ReDim Preserve m_Arcs(UBound(m_Arcs) + 1)
        End If
        m_Arcs(UBound(m_Arcs)).R = rect
        m_Arcs(UBound(m_Arcs)).StartAngle = StartAngle
        m_Arcs(UBound(m_Arcs)).SweepAngle = SweepAngle
        m_Arcs(UBound(m_Arcs)).Colore = color
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Converted points are stored as a polygon; paint draws the closing edge from the last point
    ''' back to the first.
    ''' </summary>
    Public Sub DrawPolygon(ByVal Points() As PointF, ByVal color As Color)
        ConvertPoints(Points)
        If IsNothing(Points) Then Exit Sub
        If IsNothing(m_Polygons) Then
            ReDim m_Polygons(0)
        Else
            ReDim Preserve m_Polygons(UBound(m_Polygons) + 1)
        End If
        m_Polygons(UBound(m_Polygons)).P = Points
        m_Polygons(UBound(m_Polygons)).Colore = color
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Applies the Cartesian mapping as a matrix whatever CoordinatesType is: x' = UnitXSize*x + Ox
    ''' and y' = -UnitYSize*y + Oy. The caller's path object is transformed in place and stored by
    ''' reference. Passing the same path twice therefore applies the matrix twice and also moves the
    ''' entry stored the first time.
    ''' </summary>
    Public Sub DrawPath(ByVal Path As GraphicsPath, ByVal color As Color)
        ' The negative Y scale flips the path so that positive plot Y points up, matching the
        ' other Draw methods.
        Dim m As New Matrix(CType(UnitXSize, Single), 0, 0, -UnitYSize, Me.Appearance.Ox, Me.Appearance.Oy)
        Path.Transform(m)
        m.Dispose()
        If IsNothing(m_Paths) Then
            ReDim m_Paths(0)
        Else
            ReDim Preserve m_Paths(UBound(m_Paths) + 1)
        End If
        m_Paths(UBound(m_Paths)).P = Path
        m_Paths(UBound(m_Paths)).Colore = color
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Uses the same corner mapping and scaling as DrawEllipse. Filled ellipses are painted after
    ''' every outline shape, so they cover any outline beneath them.
    ''' </summary>
    Public Sub FillEllipse(ByVal rect As RectangleF, ByVal Color As Color)
        Dim xN, yN As Single
        If CoordinatesType = Coordinates.Logarithmic Then
            If (rect.X > 0) And (rect.Y > 0) Then
                xN = CType(Me.Appearance.Ox + (Math.Log10(rect.X) * UnitXSize), Single)
                yN = CType(Me.Appearance.Oy - (Math.Log10(rect.Y) * UnitYSize), Single)
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Logarithmic: rect.X<=0 or rect.Y<=0", MsgBoxStyle.Critical, "XYPlotter")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Log10X Then
            If rect.X > 0 Then
                xN = CType(Me.Appearance.Ox + (Math.Log10(rect.X) * UnitXSize), Single)
                yN = CType(Me.Appearance.Oy - (rect.Y * UnitYSize), Single)
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Log10X: rect.X<=0", MsgBoxStyle.Critical, "XYPlotter")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Log10Y Then
            If rect.Y > 0 Then
                xN = CType(Me.Appearance.Ox + (rect.X * UnitXSize), Single)
                yN = CType(Me.Appearance.Oy - (Math.Log10(rect.Y) * UnitYSize), Single)
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Log10Y: rect.Y<=0", MsgBoxStyle.Critical, "XYPlotter")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Polar Then
            xN = CType(Me.Appearance.Ox + (rect.X * Math.Cos(rect.Y) * UnitXSize), Single)
            yN = CType(Me.Appearance.Oy - (rect.X * Math.Sin(rect.Y) * UnitYSize), Single)
        Else ' Cartesiane
            xN = CType(Me.Appearance.Ox + (rect.X * UnitXSize), Single)
            yN = CType(Me.Appearance.Oy - (rect.Y * UnitYSize), Single)
        End If
        rect.X = xN
        rect.Y = yN
        rect.Width = CType(rect.Width * UnitXSize, Single)
        rect.Height = CType(rect.Height * UnitYSize, Single)
        If IsNothing(m_FilledEllipses) Then
            ReDim m_FilledEllipses(0)
        Else
            ReDim Preserve m_FilledEllipses(UBound(m_FilledEllipses) + 1)
        End If
        m_FilledEllipses(UBound(m_FilledEllipses)).R = rect
        m_FilledEllipses(UBound(m_FilledEllipses)).Colore = Color
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Uses the same conversion and Integer rounding as DrawRectangle; the result goes to the
    ''' filled list, which paint draws with a solid brush.
    ''' </summary>
    Public Sub FillRectangle(ByVal rect As Rectangle, ByVal Color As Color)
        Dim xN, yN As Single
        If CoordinatesType = Coordinates.Logarithmic Then
            If (rect.X > 0) And (rect.Y > 0) Then
                xN = CType(Me.Appearance.Ox + (Math.Log10(rect.X) * UnitXSize), Single)
                yN = CType(Me.Appearance.Oy - (Math.Log10(rect.Y) * UnitYSize), Single)
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Logarithmic: rect.X<=0 or rect.Y<=0", MsgBoxStyle.Critical, "XYPlotter")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Log10X Then
            If rect.X > 0 Then
                xN = CType(Me.Appearance.Ox + (Math.Log10(rect.X) * UnitXSize), Single)
                yN = CType(Me.Appearance.Oy - (rect.Y * UnitYSize), Single)
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Log10X: rect.X<=0", MsgBoxStyle.Critical, "XYPlotter")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Log10Y Then
            If rect.Y > 0 Then
                xN = CType(Me.Appearance.Ox + (rect.X * UnitXSize), Single)
                yN = CType(Me.Appearance.Oy - (Math.Log10(rect.Y) * UnitYSize), Single)
            Else
                Beep()
                MsgBox("CoordinatesType = Coordinates.Log10Y: rect.Y<=0", MsgBoxStyle.Critical, "XYPlotter")
                Exit Sub
            End If
        ElseIf CoordinatesType = Coordinates.Polar Then
            xN = CType(Me.Appearance.Ox + (rect.X * Math.Cos(rect.Y) * UnitXSize), Single)
            yN = CType(Me.Appearance.Oy - (rect.X * Math.Sin(rect.Y) * UnitYSize), Single)
        Else ' Cartesiane
            xN = CType(Me.Appearance.Ox + (rect.X * UnitXSize), Single)
            yN = CType(Me.Appearance.Oy - (rect.Y * UnitYSize), Single)
        End If
        rect.X = CType(xN, Integer)
        rect.Y = CType(yN, Integer)
        rect.Width = CType(rect.Width * UnitXSize, Integer)
        rect.Height = CType(rect.Height * UnitYSize, Integer)
        If IsNothing(m_FilledRectangles) Then
            ReDim m_FilledRectangles(0)
        Else
            ReDim Preserve m_FilledRectangles(UBound(m_FilledRectangles) + 1)
        End If
        m_FilledRectangles(UBound(m_FilledRectangles)).R = rect
        m_FilledRectangles(UBound(m_FilledRectangles)).Colore = Color
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Converts the points like DrawPolygon but stores them for FillPolygon. A rejected value drops
    ''' the shape after the message box.
    ''' </summary>
    Public Sub FillPolygon(ByVal Points() As PointF, ByVal Color As Color)
        ConvertPoints(Points)
        If IsNothing(Points) Then Exit Sub
        If IsNothing(m_FilledPolygons) Then
            ReDim m_FilledPolygons(0)
        Else
            ReDim Preserve m_FilledPolygons(UBound(m_FilledPolygons) + 1)
        End If
        m_FilledPolygons(UBound(m_FilledPolygons)).P = Points
        m_FilledPolygons(UBound(m_FilledPolygons)).Colore = Color
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Applies the same in-place matrix as DrawPath, so the same rules hold. The caller's path is
    ''' changed, and reusing one path object transforms it again.
    ''' </summary>
    Public Sub FillPath(ByVal Path As GraphicsPath, ByVal color As Color)
        Dim m As New Matrix(CType(UnitXSize, Single), 0, 0, -UnitYSize, Me.Appearance.Ox, Me.Appearance.Oy)
        Path.Transform(m)
        m.Dispose()
        If IsNothing(m_FilledPaths) Then
            ReDim m_FilledPaths(0)
        Else
            ReDim Preserve m_FilledPaths(UBound(m_FilledPaths) + 1)
        End If
        m_FilledPaths(UBound(m_FilledPaths)).P = Path
        m_FilledPaths(UBound(m_FilledPaths)).Colore = color
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Paint fills these with the stored tension and the Winding fill mode, so overlapping regions
    ''' are filled by the nonzero winding rule rather than by alternation.
    ''' </summary>
    Public Sub FillClosedSpline(ByVal Points() As PointF, ByVal Color As Color, ByVal tension As Single)
        ConvertPoints(Points)
        If IsNothing(Points) Then Exit Sub
        If IsNothing(m_FilledClosedSplines) Then
            ReDim m_FilledClosedSplines(0)
        Else
            ReDim Preserve m_FilledClosedSplines(UBound(m_FilledClosedSplines) + 1)
        End If
        m_FilledClosedSplines(UBound(m_FilledClosedSplines)).C = Points
        m_FilledClosedSplines(UBound(m_FilledClosedSplines)).Colore = Color
        m_FilledClosedSplines(UBound(m_FilledClosedSplines)).Tensione = tension
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Renders the control into an off-screen bitmap of the control's size by calling the
    ''' background and paint routines directly, then saves it with an extension chosen from the
    ''' format. FileName should be given without an extension, since one is appended: "plot" with
    ''' ImageFormat.Png is written as "plot.Png". A format not matched in the chain writes no file.
    ''' </summary>
    Public Sub SavePicture(ByVal FileName As String, ByVal ImageFormat As ImageFormat)
        Dim bmp As Bitmap = New Bitmap(Me.Width, Me.Height)
        Dim g As Graphics
        Dim eg As PaintEventArgs
        Dim r As Rectangle = New Rectangle()
        r = Me.ClientRectangle
        g = Graphics.FromImage(bmp)
        ' The clip rectangle starts at 0,0 because the bitmap is addressed in client coordinates,
        ' whatever the control's position on its form.
        eg = New PaintEventArgs(g, New Rectangle(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height))
        Try
        ' The background must be painted first so that the grid and data land on the control's
        ' back colour; without it the paint would go onto the new bitmap's transparent pixels.
        InvokePaintBackground(Me, eg)
        InvokePaint(Me, eg)
        If ImageFormat Is ImageFormat.Bmp Then
            bmp.Save(FileName & ".Bmp", ImageFormat)
        ElseIf ImageFormat Is ImageFormat.Emf Then
            bmp.Save(FileName & ".Emf", ImageFormat)
        ElseIf ImageFormat Is ImageFormat.Exif Then
            bmp.Save(FileName & ".Exif", ImageFormat)
        ElseIf ImageFormat Is ImageFormat.Gif Then
            bmp.Save(FileName & ".Gif", ImageFormat)
        ElseIf ImageFormat Is ImageFormat.Icon Then
            bmp.Save(FileName & ".Ico", ImageFormat)
        ElseIf ImageFormat Is ImageFormat.Jpeg Then
            bmp.Save(FileName & ".Jpg", ImageFormat)
        ElseIf ImageFormat Is ImageFormat.Png Then
            bmp.Save(FileName & ".Png", ImageFormat)
        ElseIf ImageFormat Is ImageFormat.Tiff Then
            bmp.Save(FileName & ".Tiff", ImageFormat)
        ElseIf ImageFormat Is ImageFormat.Wmf Then
            bmp.Save(FileName & ".Wmf", ImageFormat)
        ElseIf ImageFormat Is ImageFormat.MemoryBmp Then
            ' MemoryBmp gets the same .Bmp extension as Bmp.
            bmp.Save(FileName & ".Bmp", ImageFormat)
        End If
        Finally
        ' The Finally block disposes the Graphics, bitmap and event arguments even when painting
        ' or saving throws.
        g.Dispose()
        bmp.Dispose()
        eg.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Discards every stored shape and keeps the appearance, coordinate type, unit sizes and
    ''' origin. Clearing a temporary Graphics blanks the screen at once, and Invalidate then queues
    ''' a normal repaint of the grid, axes and labels.
    ''' </summary>
    Public Sub Clear()
        m_Pixels = Nothing
        m_Splines = Nothing
        m_ClosedSplines = Nothing
        m_Lines = Nothing
        m_Rectangles = Nothing
        m_Ellipses = Nothing
        m_Arcs = Nothing
        m_Polygons = Nothing
        m_Paths = Nothing
        m_FilledEllipses = Nothing
        m_FilledRectangles = Nothing
        m_FilledPolygons = Nothing
        m_FilledPaths = Nothing
        m_FilledClosedSplines = Nothing
        Dim g As Graphics = Me.CreateGraphics
        g.Clear(Me.BackColor)
        g.Dispose()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Painting is skipped entirely when Varie.cl is -1. The base OnPaint is not called, so
    ''' handlers attached to the Paint event are not raised.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If cl <> -1 Then
            e.Graphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias
            OnPaintByMe(e.Graphics)
        End If
    End Sub
    ''' <summary>
    ''' Draws vertical and horizontal grid lines outward from the origin in both directions, so
    ''' lines pass through the axes. In log modes each grid cell holds one decade with nine lines at
    ''' offsets of log10(h) times the grid size, for h from 1 to 9. With a size of 50 those fall
    ''' about 0, 15.1, 23.9, 30.1, 35.0, 38.9, 42.3, 45.2 and 47.7 pixels from the start of the
    ''' decade.
    ''' </summary>
    Friend Sub DisegnaGriglia(ByVal e As Graphics)
        Dim i As Single
        Dim g, h As Single
        Dim Matita As New Pen(Me.Appearance.GridColor, 1)
        Matita.DashStyle = Me.Appearance.GridStyle

        ' Disegna le linee verticali
        If (Me.CoordinatesType = Coordinates.Logarithmic) Or (Me.CoordinatesType = Coordinates.Log10X) Then
            ' The upper bound is extended by one grid size so that the minor lines of a partly
            ' visible last decade at the right edge are still drawn.
            For i = Me.Appearance.Ox To CType(Me.Width + Me.Appearance.GridXSize, Single) Step Me.Appearance.GridXSize
                For h = 1 To 9 Step 1
                    g = CType(Math.Log10(h) * Me.Appearance.GridXSize, Single)
                    e.DrawLine(Matita, i + g, 0, i + g, Me.Height)
                Next h
            Next i
            ' Walks left from the origin to one grid size past zero. The step is the negated grid
            ' size rounded to Short, so GridXSize is expected to be at least 1 for the loop to
            ' move.
            For i = Me.Appearance.Ox To CType(-Me.Appearance.GridXSize, Short) Step CType(-Me.Appearance.GridXSize, Short)
                For h = 1 To 9 Step 1
                    g = CType(Math.Log10(h) * Me.Appearance.GridXSize, Single)
                    e.DrawLine(Matita, i + g, 0, i + g, Me.Height)
                Next h
            Next i
        Else
            ' In the linear case there is one line per grid size from Ox to the right edge, then
            ' from Ox to the left edge. The line at Ox is drawn by both loops.
            For i = Me.Appearance.Ox To Me.Width Step Me.Appearance.GridXSize
                e.DrawLine(Matita, i, 0, i, Me.Height)
            Next
            For i = Me.Appearance.Ox To CType(0, Single) Step CType(-Me.Appearance.GridXSize, Short)
                e.DrawLine(Matita, i, 0, i, Me.Height)
            Next i
        End If

        ' Disegna le linee orizzontali
        If (Me.CoordinatesType = Coordinates.Logarithmic) Or (Me.CoordinatesType = Coordinates.Log10Y) Then
            ' Horizontal decades are laid out upward from each base line i, with minor lines at i
            ' - log10(h)*GridYSize. This loop starts one grid size below the origin, so the decade
            ' just under the X axis reaches up to it.
            For i = Me.Appearance.Oy + Me.Appearance.GridYSize To CType(Me.Height + Me.Appearance.GridYSize, Single) Step Me.Appearance.GridYSize
                For h = 1 To 9 Step 1
                    g = CType(Math.Log10(h) * Me.Appearance.GridYSize, Single)
                    e.DrawLine(Matita, 0, i - g, CType(Me.Width, Single), i - g)
                Next h
            Next i
            ' Draws the decades whose base line is at or above the origin, walking up to the top
            ' edge.
            For i = Me.Appearance.Oy To 0 Step CType(-Me.Appearance.GridYSize, Short)
                For h = 1 To 9 Step 1
                    g = CType(Math.Log10(h) * Me.Appearance.GridYSize, Single)
                    e.DrawLine(Matita, 0, i - g, CType(Me.Width, Single), i - g)
                Next h
            Next i
        Else
            ' In the linear case lines go every GridYSize from Oy down to the bottom, then from Oy
            ' up to the top; Oy itself is drawn twice.
            For i = Me.Appearance.Oy To Me.Height Step Me.Appearance.GridYSize
                e.DrawLine(Matita, 0, i, CType(Me.Width, Single), i)
            Next
            For i = Me.Appearance.Oy To CType(0, Single) Step CType(-Me.Appearance.GridYSize, Short)
                e.DrawLine(Matita, 0, i, CType(Me.Width, Single), i)
            Next i
        End If
        Matita.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the X axis across the full width at Oy, with a filled arrow tip at the right edge
    ''' through (Width, Oy), (Width-10, Oy-5) and (Width-10, Oy+5). The axis caption is
    ''' right-aligned 2 pixels from the edge just below the axis. The origin label sits just left of
    ''' Ox, below the axis, in ForeColor.
    ''' </summary>
    Friend Sub DisegnaAsseX(ByVal e As Graphics)
        Dim Matita As New Pen(Me.Appearance.AxisColor, 1)
        Dim Pennello As New SolidBrush(Me.Appearance.AxisColor)
        Dim PennelloFondoControl As New SolidBrush(Me.ForeColor)
        Dim Freccia As Point()
        e.DrawLine(Matita, 0, Me.Appearance.Oy, CType(Me.Width, Single), Me.Appearance.Oy)
        Dim GP As New Drawing2D.GraphicsPath()
        GP.StartFigure()

        ' Disegna la freccia e il testo dell' asse X
        Freccia = New Point() {New Point(Me.Width, CType(Me.Appearance.Oy, Integer)), New Point(Me.Width - 10, CType(Me.Appearance.Oy - 5, Integer)), New Point(Me.Width - 10, CType(Me.Appearance.Oy + 5, Integer))}
        GP.AddPolygon(Freccia)
        GP.CloseFigure()
        e.FillPath(Pennello, GP)
        GP.Dispose()
        e.DrawString(Me.Appearance.LabelAxisX, Me.Font, PennelloFondoControl, Me.Width - e.MeasureString(Me.Appearance.LabelAxisX, Me.Font).Width - 2, Me.Appearance.Oy + 2)
        e.DrawString(Me.Appearance.OriginLabel, Me.Font, PennelloFondoControl, Me.Appearance.Ox - e.MeasureString(Me.Appearance.OriginLabel, Me.Font).Width, Me.Appearance.Oy + 1)
        Pennello.Dispose()
        PennelloFondoControl.Dispose()
        Matita.Dispose()
    End Sub

    ''' <summary>
    ''' Works like DisegnaAsseX but for the vertical axis at Ox, with the arrow tip at the top edge
    ''' and the caption left of it. The origin label goes to the same spot as in DisegnaAsseX, so
    ''' with both axes on it is painted twice in one place.
    ''' </summary>
    Friend Sub DisegnaAsseY(ByVal e As Graphics)
        Dim Matita As New Pen(Me.Appearance.AxisColor, 1)
        Dim Pennello As New SolidBrush(Me.Appearance.AxisColor)
        Dim PennelloFondoControl As New SolidBrush(Me.ForeColor)
        Dim Freccia As Point()
        e.DrawLine(Matita, Me.Appearance.Ox, 0, Me.Appearance.Ox, CType(Me.Height, Single))

        Dim GP As New Drawing2D.GraphicsPath()
        GP.StartFigure()

        ' Disegna la freccia e il testo dell' asse Y
        Freccia = New Point() {New Point(CType(Me.Appearance.Ox, Integer), 0), New Point(CType(Me.Appearance.Ox - 5, Integer), 10), New Point(CType(Me.Appearance.Ox + 5, Integer), 10)}
        GP.AddPolygon(Freccia)
        GP.CloseFigure()
        e.FillPath(Pennello, GP)
        GP.Dispose()
        e.DrawString(Me.Appearance.LabelAxisY, Me.Font, PennelloFondoControl, Me.Appearance.Ox - e.MeasureString(Me.Appearance.LabelAxisY, Me.Font).Width - 3, 0)
        e.DrawString(Me.Appearance.OriginLabel, Me.Font, PennelloFondoControl, Me.Appearance.Ox - e.MeasureString(Me.Appearance.OriginLabel, Me.Font).Width, Me.Appearance.Oy + 1)
        Pennello.Dispose()
        PennelloFondoControl.Dispose()
        Matita.Dispose()
    End Sub

    ''' <summary>
    ''' Tick spacing comes from Appearance: when NumericalLabelsLink is No the ticks follow
    ''' GridXSize, otherwise they follow UnitXSize so that labels line up with plotted values.
    ''' Linear modes print i times XLabelsMultiplier at each tick. Log modes print 10 with a small
    ''' exponent, so tick k stands for 10 to the power k. Tick marks are short strokes just below
    ''' the axis.
    ''' </summary>
    Friend Sub DisegnaLabelX(ByVal e As Graphics)
        Dim i As Short
        Dim Pennello As New SolidBrush(Me.ForeColor)
        Dim Matita As New Pen(Me.Appearance.AxisColor, 1)
        Dim MaxPosX, MinPosX As Short

        Dim st As String
        Dim font_piccolo As Font
        Dim MaxLogX, Log As Short
        Dim NomeX As String
        Dim F As System.Drawing.Font
        Dim MinPosLogX, MaxLogPosX As Short

        If Me.Appearance.NumericalLabelsLink = XYPlotterAppearance.LinkLabels.No Then
            If (Me.CoordinatesType = Coordinates.Cartesian) Or (Me.CoordinatesType = Coordinates.Polar) Or (Me.CoordinatesType = Coordinates.Log10Y) Then
                ' The positive tick count keeps a margin of three caption widths before the right
                ' edge. With Width 400, Ox 200, a 10-pixel caption and GridXSize 15, (400 - 200 -
                ' 30) / 15 = 11.3, which rounds to 11 ticks.
                MaxPosX = CType((Me.Width - Me.Appearance.Ox - (3 * e.MeasureString(Me.Appearance.LabelAxisX, Me.Font).Width)) / Me.Appearance.GridXSize, Short)  ' Limite dei valori positivi dell' asse X
                ' Negative ticks fill all the space left of the origin: Ox 200 with size 15 gives
                ' 13.3, rounded to 13, labelled -1 to -13 times the multiplier.
                MinPosX = CType(Me.Appearance.Ox / Me.Appearance.GridXSize, Short)  ' Limite dei valori negativi dell' asse X
                For i = 1 To MaxPosX Step 1
                    st = CStr(i * Me.Appearance.XLabelsMultiplier)
                    ' Each label is centred on its tick by subtracting half its measured width,
                    ' and placed 3 pixels below the axis.
                    e.DrawString(st, Me.Font, Pennello, CType(Me.Appearance.Ox + (i * Me.Appearance.GridXSize) - (e.MeasureString(st, Me.Font).Width / 2), Single), CType(Me.Appearance.Oy + 3, Single))
                    e.DrawLine(Matita, CType(Me.Appearance.Ox + (i * Me.Appearance.GridXSize), Single), Me.Appearance.Oy + 1, CType(Me.Appearance.Ox + (i * Me.Appearance.GridXSize), Single), Me.Appearance.Oy + 3)
                Next i
                For i = -1 To -MinPosX Step -1
                    st = CStr(i * Me.Appearance.XLabelsMultiplier)
                    e.DrawString(st, Me.Font, Pennello, Me.Appearance.Ox + (i * Me.Appearance.GridXSize) - (e.MeasureString(st, Me.Font).Width / 2), Me.Appearance.Oy + 3)
                    e.DrawLine(Matita, CType(Me.Appearance.Ox + (i * Me.Appearance.GridXSize), Single), Me.Appearance.Oy + 1, CType(Me.Appearance.Ox + (i * Me.Appearance.GridXSize), Single), Me.Appearance.Oy + 3)
                Next i
            ElseIf (Me.CoordinatesType = Coordinates.Log10X) Or (Me.CoordinatesType = Coordinates.Logarithmic) Then
                ' The exponent font is the control font divided by 1.15. It is created on every
                ' paint and disposed at the end of this branch.
                font_piccolo = New Font(Me.Font.FontFamily, CType(Me.Font.SizeInPoints / 1.15, Single))

                ' Log mode reserves two caption widths at the right edge instead of three.
                MaxLogX = CType((Me.Width - Me.Appearance.Ox - (2 * e.MeasureString(Me.Appearance.LabelAxisX, Me.Font).Width)) / Me.Appearance.GridXSize, Short)
                MinPosLogX = CType(Me.Appearance.Ox / Me.Appearance.GridXSize, Short)
                '10 elevato....
                e.DrawString("10", Me.Font, Pennello, CType(Me.Appearance.Ox + Me.Appearance.GridXSize - (e.MeasureString("10", Me.Font).Width / 2), Single), CType(Me.Appearance.Oy + 6, Single))
                e.DrawLine(Matita, CType(Me.Appearance.Ox + Me.Appearance.GridXSize, Single), Me.Appearance.Oy + 1, CType(Me.Appearance.Ox + Me.Appearance.GridXSize, Single), Me.Appearance.Oy + 3)
                ' The first decade, 10 to the power 1, is labelled with a plain 10. From the
                ' second decade on, the exponent is drawn in the small font at axis level, shifted
                ' right of the 10 by half its width plus 3 pixels so it reads as a superscript.
                For Log = 2 To MaxLogX Step 1
                    e.DrawString("10", Me.Font, Pennello, CType(Me.Appearance.Ox + (Log * Me.Appearance.GridXSize) - (e.MeasureString("10", Me.Font).Width / 2), Single), Me.Appearance.Oy + 6)
                    e.DrawString(CStr(Log), font_piccolo, Pennello, CType(Me.Appearance.Ox + (Log * Me.Appearance.GridXSize) - (e.MeasureString(CStr(Log), font_piccolo).Width / 2) + (e.MeasureString("10", Me.Font).Width / 2) + 3, Single), Me.Appearance.Oy)
                    e.DrawLine(Matita, Me.Appearance.Ox + (Log * Me.Appearance.GridXSize), Me.Appearance.Oy + 1, Me.Appearance.Ox + (Log * Me.Appearance.GridXSize), Me.Appearance.Oy + 3)
                Next Log
                '10 elevato....
                For Log = -1 To -MinPosLogX Step -1
                    ' Decades left of the origin carry negative exponents, starting with -1 at one
                    ' grid size left of Ox.
                    e.DrawString("10", Me.Font, Pennello, CType(Me.Appearance.Ox + (Log * Me.Appearance.GridXSize) - (e.MeasureString("10", Me.Font).Width / 2), Single), CType(Me.Appearance.Oy + 6, Single))
                    e.DrawString(CStr(Log), font_piccolo, Pennello, CType(Me.Appearance.Ox + (Log * Me.Appearance.GridXSize) - (e.MeasureString(CStr(Log), font_piccolo).Width / 2) + (e.MeasureString("10", Me.Font).Width / 2) + 3, Single), Me.Appearance.Oy)
                    e.DrawLine(Matita, Me.Appearance.Ox + (Log * Me.Appearance.GridXSize), Me.Appearance.Oy + 1, Me.Appearance.Ox + (Log * Me.Appearance.GridXSize), Me.Appearance.Oy + 3)
                Next Log
                font_piccolo.Dispose()
            End If
        Else
            ' Linked labels put one tick per plot unit. With UnitXSize 20 the ticks are 20 pixels
            ' apart, and label k times the multiplier marks where a plotted value k lands.
            If (Me.CoordinatesType = Coordinates.Cartesian) Or (Me.CoordinatesType = Coordinates.Polar) Or (Me.CoordinatesType = Coordinates.Log10Y) Then
                MaxPosX = CType((Me.Width - Me.Appearance.Ox - (3 * e.MeasureString(Me.Appearance.LabelAxisX, Me.Font).Width)) / Me.UnitXSize, Short)  ' Limite dei valori positivi dell' asse X
                MinPosX = CType(Me.Appearance.Ox / Me.UnitXSize, Short)  ' Limite dei valori negativi dell' asse X
                For i = 1 To MaxPosX Step 1
                    NomeX = CStr(i * Me.Appearance.XLabelsMultiplier)
                    e.DrawString(NomeX, Me.Font, Pennello, CType(Me.Appearance.Ox + (i * Me.UnitXSize) - (e.MeasureString(NomeX, Me.Font).Width / 2), Single), CType(Me.Appearance.Oy + 3, Single))
                    e.DrawLine(Matita, CType(Me.Appearance.Ox + (i * Me.UnitXSize), Single), Me.Appearance.Oy + 1, CType(Me.Appearance.Ox + (i * Me.UnitXSize), Single), Me.Appearance.Oy + 3)
                Next i
                For i = -1 To -MinPosX Step -1
                    NomeX = CStr(i * Me.Appearance.XLabelsMultiplier)
                    e.DrawString(NomeX, Me.Font, Pennello, CType(Me.Appearance.Ox + (i * Me.UnitXSize) - (e.MeasureString(NomeX, Me.Font).Width / 2), Single), CType(Me.Appearance.Oy + 3, Single))
                    e.DrawLine(Matita, CType(Me.Appearance.Ox + (i * Me.UnitXSize), Single), Me.Appearance.Oy + 1, CType(Me.Appearance.Ox + (i * Me.UnitXSize), Single), Me.Appearance.Oy + 3)
                Next i
            ElseIf (Me.CoordinatesType = Coordinates.Log10X) Or (Me.CoordinatesType = Coordinates.Logarithmic) Then
                F = New Font(Me.Font.FontFamily, CType(Me.Font.SizeInPoints / 1.15, Single))

                ' Positive decades here keep five caption widths clear of the right edge. In this
                ' branch MaxLogX holds the count of decades left of the origin.
                MaxLogPosX = CType((Me.Width - Me.Appearance.Ox - (5 * e.MeasureString(Me.Appearance.LabelAxisX, Me.Font).Width)) / Me.UnitXSize, Short)
                MaxLogX = CType(Me.Appearance.Ox / Me.UnitXSize, Short)

                '10 elevato....
                e.DrawString("10", Me.Font, Pennello, CType(Me.Appearance.Ox + Me.UnitXSize - (e.MeasureString("10", Me.Font).Width / 2), Single), CType(Me.Appearance.Oy + 6, Single))
                e.DrawLine(Matita, CType(Me.Appearance.Ox + Me.UnitXSize, Single), Me.Appearance.Oy + 1, CType(Me.Appearance.Ox + Me.UnitXSize, Single), Me.Appearance.Oy + 3)
                For Log = 2 To MaxLogPosX Step 1
                    e.DrawString("10", Me.Font, Pennello, CType(Me.Appearance.Ox + (Log * Me.UnitXSize) - (e.MeasureString("10", Me.Font).Width / 2), Single), CType(Me.Appearance.Oy + 6, Single))
                    e.DrawString(CStr(Log), F, Pennello, CType(Me.Appearance.Ox + (Log * Me.UnitXSize) - (e.MeasureString(CStr(Log), F).Width / 2) + (e.MeasureString("10", Me.Font).Width / 2) + 3, Single), Me.Appearance.Oy)
                    e.DrawLine(Matita, CType(Me.Appearance.Ox + (Log * Me.UnitXSize), Single), Me.Appearance.Oy + 1, CType(Me.Appearance.Ox + (Log * Me.UnitXSize), Single), Me.Appearance.Oy + 4)
                Next Log
                '10 elevato....
                For Log = -1 To -MaxLogX Step -1
                    e.DrawString("10", Me.Font, Pennello, CType(Me.Appearance.Ox + (Log * Me.UnitXSize) - (e.MeasureString("10", Me.Font).Width / 2), Single), CType(Me.Appearance.Oy + 6, Single))
                    e.DrawString(CStr(Log), F, Pennello, CType(Me.Appearance.Ox + (Log * Me.UnitXSize) - (e.MeasureString(CStr(Log), F).Width / 2) + (e.MeasureString("10", Me.Font).Width / 2) + 3, Single), Me.Appearance.Oy)
                    e.DrawLine(Matita, CType(Me.Appearance.Ox + (Log * Me.UnitXSize), Single), Me.Appearance.Oy + 1, CType(Me.Appearance.Ox + (Log * Me.UnitXSize), Single), Me.Appearance.Oy + 3)
                Next Log
                F.Dispose()
            End If
        End If
        Matita.Dispose()
        Pennello.Dispose()
    End Sub

    ''' <summary>
    ''' Does for the Y axis what DisegnaLabelX does for X. Ticks run up from Oy for positive values
    ''' and down for negative ones. Labels are right-aligned 3 pixels left of the Y axis and centred
    ''' vertically on their tick, and tick marks run from Ox-1 to Ox-3. Spacing comes from GridYSize
    ''' unless NumericalLabelsLink ties it to UnitYSize.
    ''' </summary>
    Friend Sub DisegnaLabelY(ByVal e As Graphics)
        Dim Pennello As New SolidBrush(Me.ForeColor)
        Dim Matita As New Pen(Me.Appearance.AxisColor, 1)
        Dim i As Short
        Dim MaxPosY, MinPosY As Short
        Dim NomeY As String
        Dim F As Font
        Dim MaxLogY, MaxLogPosY, MinPosLogY, Log As Short
        If Me.Appearance.NumericalLabelsLink = XYPlotterAppearance.LinkLabels.No Then
            If (Me.CoordinatesType = Coordinates.Cartesian) Or (Me.CoordinatesType = Coordinates.Polar) Or (Me.CoordinatesType = Coordinates.Log10X) Then
                ' The positive count leaves three caption heights clear at the top for the arrow
                ' and caption. With Oy 150, a 12-pixel caption and GridYSize 15, (150 - 36) / 15 =
                ' 7.6, which rounds to 8 ticks.
                MaxPosY = CType((Me.Appearance.Oy - (3 * e.MeasureString(Me.Appearance.LabelAxisY, Me.Font).Height)) / Me.Appearance.GridYSize, Short)  ' Limite dei valori positivi dell' asse Y
                ' The negative count covers the space from the origin to the bottom edge; Height
                ' 300 and Oy 150 give 10 ticks at size 15.
                MinPosY = CType((Me.Height - Me.Appearance.Oy) / Me.Appearance.GridYSize, Short)  ' Limite dei valori negativi dell' asse Y
                For i = 1 To CType(MaxPosY, Short) Step 1
                    NomeY = CStr(i * Me.Appearance.YLabelsMultiplier)
                    e.DrawString(NomeY, Me.Font, Pennello, CType(Me.Appearance.Ox - e.MeasureString(NomeY, Me.Font).Width - 3, Single), CType(Me.Appearance.Oy - (i * Me.Appearance.GridYSize) - (e.MeasureString(NomeY, Me.Font).Height / 2), Single))
                    e.DrawLine(Matita, Me.Appearance.Ox - 1, CType(Me.Appearance.Oy - (i * Me.Appearance.GridYSize), Single), Me.Appearance.Ox - 3, CType(Me.Appearance.Oy - (i * Me.Appearance.GridYSize), Single))
                Next i
                For i = -1 To -MinPosY Step -1
                    NomeY = CStr(i * Me.Appearance.YLabelsMultiplier)
                    e.DrawString(NomeY, Me.Font, Pennello, Me.Appearance.Ox - e.MeasureString(NomeY, Me.Font).Width - 3, CType(Me.Appearance.Oy - (i * Me.Appearance.GridYSize) - (e.MeasureString(NomeY, Me.Font).Height / 2), Single))
                    e.DrawLine(Matita, Me.Appearance.Ox - 1, CType(Me.Appearance.Oy - (i * Me.Appearance.GridYSize), Single), Me.Appearance.Ox - 3, CType(Me.Appearance.Oy - (i * Me.Appearance.GridYSize), Single))
                Next i
            ElseIf (Me.CoordinatesType = Coordinates.Log10Y) Or (Me.CoordinatesType = Coordinates.Logarithmic) Then
                Dim Pos As Integer
                Dim F1 As System.Drawing.Font

                ' In log mode the 10 is drawn left of the tick and the smaller exponent
                ' right-aligned against the axis, 7 pixels above the tick centre, so it reads as a
                ' superscript.
                F1 = New Font(Me.Font.FontFamily, CType(Me.Font.SizeInPoints / 1.15, Single))
                MaxLogY = CType((Me.Appearance.Oy - (3 * e.MeasureString(Me.Appearance.LabelAxisY, Me.Font).Height)) / Me.Appearance.GridYSize, Short) ' Limite dei valori positivi dell' asse Y
                MinPosLogY = CType((Me.Height - Me.Appearance.Oy) / Me.Appearance.GridYSize, Short) ' Limite dei valori negativi dell' asse Y
                ' 10 elevato....
                e.DrawString("10", Me.Font, Pennello, CType(Me.Appearance.Ox - e.MeasureString("10", Me.Font).Width - 3, Single), CType(Me.Appearance.Oy - Me.Appearance.GridYSize - (e.MeasureString(CStr(Pos), Me.Font).Height / 2), Single))
                e.DrawLine(Matita, CType(Me.Appearance.Ox - 1, Single), CType(Me.Appearance.Oy - Me.Appearance.GridYSize, Single), CType(Me.Appearance.Ox - 3, Single), CType(Me.Appearance.Oy - Me.Appearance.GridYSize, Single))
                For Log = 2 To MaxLogY Step 1
                    e.DrawString("10", Me.Font, Pennello, Me.Appearance.Ox - e.MeasureString("10", Me.Font).Width - (e.MeasureString(CStr(Log), Me.Font).Width / 2) - 2, CType(Me.Appearance.Oy - (Log * Me.Appearance.GridYSize) - (e.MeasureString(CStr(Log), Me.Font).Height / 2), Single))
                    e.DrawString(CStr(Log), F1, Pennello, CType(Me.Appearance.Ox - e.MeasureString(CStr(Log), F1).Width, Single), CType(Me.Appearance.Oy - (Log * Me.Appearance.GridYSize) - (e.MeasureString(CStr(Log), F1).Height / 2) - 7, Single))
                    e.DrawLine(Matita, CType(Me.Appearance.Ox - 1, Single), CType(Me.Appearance.Oy - (Log * Me.Appearance.GridYSize), Single), CType(Me.Appearance.Ox - 3, Single), CType(Me.Appearance.Oy - (Log * Me.Appearance.GridYSize), Single))
                Next Log
                ' Decades below the origin carry exponents -1, -2 and onward, going down.
                For Log = -1 To -MinPosLogY Step -1
                    e.DrawString("10", Me.Font, Pennello, Me.Appearance.Ox - e.MeasureString("10", Me.Font).Width - (e.MeasureString(CStr(Log), Me.Font).Width / 2) - 2, CType(Me.Appearance.Oy - (Log * Me.Appearance.GridYSize) - (e.MeasureString(CStr(Log), Me.Font).Height / 2), Single))
                    e.DrawString(CStr(Log), F1, Pennello, CType(Me.Appearance.Ox - e.MeasureString(CStr(Log), F1).Width, Single), CType(Me.Appearance.Oy - (Log * Me.Appearance.GridYSize) - (e.MeasureString(CStr(Log), F1).Height / 2) - 7, Single))
                    e.DrawLine(Matita, CType(Me.Appearance.Ox - 1, Single), CType(Me.Appearance.Oy - (Log * Me.Appearance.GridYSize), Single), CType(Me.Appearance.Ox - 3, Single), CType(Me.Appearance.Oy - (Log * Me.Appearance.GridYSize), Single))
                Next Log
                F1.Dispose()
            End If
        Else
            If (Me.CoordinatesType = Coordinates.Cartesian) Or (Me.CoordinatesType = Coordinates.Polar) Or (Me.CoordinatesType = Coordinates.Log10X) Then
                MaxPosY = CType((Me.Appearance.Oy - (3 * e.MeasureString(Me.Appearance.LabelAxisY, Me.Font).Height)) / Me.UnitYSize, Short)  ' Limite dei valori positivi dell' asse Y
                MinPosY = CType((Me.Height - Me.Appearance.Oy) / Me.UnitYSize, Short)  ' Limite dei valori negativi dell' asse Y
                For i = 1 To MaxPosY Step 1
                    NomeY = CStr(i * Me.Appearance.YLabelsMultiplier)
                    e.DrawString(NomeY, Me.Font, Pennello, CType(Me.Appearance.Ox - e.MeasureString(NomeY, Me.Font).Width - 3, Single), CType(Me.Appearance.Oy - (i * Me.UnitYSize) - (e.MeasureString(NomeY, Me.Font).Height / 2), Single))
                    e.DrawLine(Matita, Me.Appearance.Ox - 1, CType(Me.Appearance.Oy - (i * Me.UnitYSize), Single), Me.Appearance.Ox - 3, CType(Me.Appearance.Oy - (i * Me.UnitYSize), Single))
                Next i
                For i = -1 To -MinPosY Step -1
                    NomeY = CStr(i * Me.Appearance.YLabelsMultiplier)
                    e.DrawString(NomeY, Me.Font, Pennello, CType(Me.Appearance.Ox - e.MeasureString(NomeY, Me.Font).Width - 3, Single), CType(Me.Appearance.Oy - (i * Me.UnitYSize) - (e.MeasureString(NomeY, Me.Font).Height / 2), Single))
                    e.DrawLine(Matita, Me.Appearance.Ox - 1, CType(Me.Appearance.Oy - (i * Me.UnitYSize), Single), Me.Appearance.Ox - 3, CType(Me.Appearance.Oy - (i * Me.UnitYSize), Single))
                Next i
            ElseIf (Me.CoordinatesType = Coordinates.Log10Y) Or (Me.CoordinatesType = Coordinates.Logarithmic) Then
                F = New Font(Me.Font.FontFamily, CType(Me.Font.SizeInPoints / 1.15, Single))

                ' In this branch MaxLogPosY counts decades above the origin and MaxLogY those
                ' below it, both measured in UnitYSize steps.
                MaxLogPosY = CType((Me.Appearance.Oy - (3 * e.MeasureString(Me.Appearance.LabelAxisY, Me.Font).Height)) / CType(Me.UnitYSize, Single), Short) ' Limite dei valori positivi dell' asse Y
                MaxLogY = CType((Me.Height - Me.Appearance.Oy) / CType(Me.UnitYSize, Single), Short) ' Limite dei valori negativi dell' asse Y
                ' 10 elevato....
                e.DrawString("10", Me.Font, Pennello, CType(Me.Appearance.Ox - e.MeasureString("10", Me.Font).Width - 3, Single), CType(Me.Appearance.Oy - Me.UnitYSize - (e.MeasureString(CStr(i), Me.Font).Height / 2), Single))
                e.DrawLine(Matita, CType(Me.Appearance.Ox - 1, Single), CType(Me.Appearance.Oy - Me.UnitYSize, Single), CType(Me.Appearance.Ox - 3, Single), CType(Me.Appearance.Oy - Me.UnitYSize, Single))
                For Log = 2 To MaxLogPosY Step 1
                    e.DrawString("10", Me.Font, Pennello, CType(Me.Appearance.Ox - e.MeasureString("10", Me.Font).Width - (e.MeasureString(CStr(Log), Me.Font).Width / 2) - 2, Single), CType(Me.Appearance.Oy - (Log * Me.UnitYSize) - (e.MeasureString(CStr(Log), Me.Font).Height / 2), Single))
                    e.DrawString(CStr(Log), F, Pennello, CType(Me.Appearance.Ox - e.MeasureString(CStr(Log), F).Width, Single), CType(Me.Appearance.Oy - (Log * Me.UnitYSize) - (e.MeasureString(CStr(Log), F).Height / 2) - 7, Single))
                    e.DrawLine(Matita, CType(Me.Appearance.Ox - 1, Single), CType(Me.Appearance.Oy - (Log * Me.UnitYSize), Single), CType(Me.Appearance.Ox - 3, Single), CType(Me.Appearance.Oy - (Log * Me.UnitYSize), Single))
                Next Log
                For Log = -1 To -MaxLogY Step -1
                    e.DrawString("10", Me.Font, Pennello, Me.Appearance.Ox - e.MeasureString("10", Me.Font).Width - (e.MeasureString(CStr(Log), Me.Font).Width / 2) - 2, CType(Me.Appearance.Oy - (Log * Me.UnitYSize) - (e.MeasureString(CStr(Log), Me.Font).Height / 2), Single))
                    e.DrawString(CStr(Log), F, Pennello, CType(Me.Appearance.Ox - e.MeasureString(CStr(Log), F).Width, Single), CType(Me.Appearance.Oy - (Log * Me.UnitYSize) - (e.MeasureString(CStr(Log), F).Height / 2) - 7, Single))
                    e.DrawLine(Matita, CType(Me.Appearance.Ox - 1, Single), CType(Me.Appearance.Oy - (Log * Me.UnitYSize), Single), CType(Me.Appearance.Ox - 3, Single), CType(Me.Appearance.Oy - (Log * Me.UnitYSize), Single))
                Next Log
                F.Dispose()
            End If
        End If
        Pennello.Dispose()
        Matita.Dispose()
    End Sub

    ''' <summary>
    ''' Paints stored shapes grouped by type in a fixed order. Points, open splines, closed splines,
    ''' polylines, rectangles, ellipses, arcs, polygons and paths come first as outlines. Filled
    ''' ellipses, rectangles, polygons, paths and closed splines follow. Later groups cover earlier
    ''' ones whatever order the Draw and Fill calls came in, so every filled shape lies above every
    ''' outline. Each outline uses a new 1-pixel pen and each fill a new solid brush, disposed after
    ''' use.
    ''' </summary>
    Private Sub DisegnaDatiNormali(ByVal e As Graphics)
        Dim X As Integer
        Dim Bmp As Bitmap
        Dim posX, posY As Integer


        'disegna il punto come immagine
        If Not IsNothing(m_Pixels) Then
            If m_Pixels.Length > 0 Then
                ' One 1 by 1 bitmap is reused. Its single pixel is recoloured for each point and
                ' drawn unscaled at the point's rounded position, so a point is exactly one device
                ' pixel whatever the smoothing mode.
                Bmp = New Bitmap(1, 1)
                For X = 0 To m_Pixels.Length - 1
                    Bmp.SetPixel(0, 0, m_Pixels(X).Colore)
                    e.DrawImageUnscaled(Bmp, CType(m_Pixels(X).X, Integer), CType(m_Pixels(X).Y, Integer))
                Next X
                Bmp.Dispose()
            End If
        End If

        ' Disegno delle Spline
        If Not IsNothing(m_Splines) Then
            For X = 0 To m_Splines.Length - 1
                Dim p As New Pen(m_Splines(X).Colore, 1)
                ' The stored tension is passed through unchanged; 0 gives straight segments
                ' between points and larger values bend the curve more.
                e.DrawCurve(p, m_Splines(X).C, m_Splines(X).Tensione)
                p.Dispose()
            Next X
        End If

        ' Disegno delle Spline chiusa
        If Not IsNothing(m_ClosedSplines) Then
            For X = 0 To m_ClosedSplines.Length - 1
                Dim p As New Pen(m_ClosedSplines(X).Colore, 1)
                Dim fillMode As Drawing2D.FillMode = Drawing2D.FillMode.Winding
                ' The closed curve runs through every converted point and returns from the last
                ' one to the first.
                e.DrawClosedCurve(p, m_ClosedSplines(X).C, m_ClosedSplines(X).Tensione, fillMode)
                p.Dispose()
            Next X
        End If

        ' Disegno delle Linee
        If Not IsNothing(m_Lines) Then
            For X = 0 To m_Lines.Length - 1
                Dim p As New Pen(m_Lines(X).Colore, 1)
                e.DrawLines(p, m_Lines(X).S)
                p.Dispose()
            Next X
        End If

        ' Disegno di rettangoli
        If Not IsNothing(m_Rectangles) Then
            For X = 0 To m_Rectangles.Length - 1
                Dim p As New Pen(m_Rectangles(X).Colore, 1)
                e.DrawRectangle(p, m_Rectangles(X).R)
                p.Dispose()
            Next X
        End If

        ' Disegno di ellissi
        If Not IsNothing(m_Ellipses) Then
            For X = 0 To m_Ellipses.Length - 1
                Dim p As New Pen(m_Ellipses(X).Colore, 1)
                e.DrawEllipse(p, m_Ellipses(X).R)
                p.Dispose()
            Next
        End If

        ' Disegno di archi
        If Not IsNothing(m_Arcs) Then
            For X = 0 To m_Arcs.Length - 1
                Dim p As New Pen(m_Arcs(X).Colore, 1)
                e.DrawArc(p, m_Arcs(X).R, m_Arcs(X).StartAngle, m_Arcs(X).SweepAngle)
                p.Dispose()
            Next
        End If

        ' Disegno di poligoni
        If Not IsNothing(m_Polygons) Then
            For X = 0 To m_Polygons.Length - 1
                Dim p As New Pen(m_Polygons(X).Colore, 1)
                e.DrawPolygon(p, m_Polygons(X).P)
                p.Dispose()
            Next X
        End If

        ' Disegno dei GraphicsPath
        If Not IsNothing(m_Paths) Then
            For posX = 0 To m_Paths.Length - 1
                Dim p As New Pen(m_Paths(posX).Colore, 1)
                e.DrawPath(p, m_Paths(posX).P)
                p.Dispose()
            Next posX
        End If

        ' Disegno di un' ellisse pieno
        If Not IsNothing(m_FilledEllipses) Then
            For posX = 0 To m_FilledEllipses.Length - 1
                Dim Largo As New SolidBrush(m_FilledEllipses(posX).Colore)
                e.FillEllipse(Largo, m_FilledEllipses(posX).R)
                Largo.Dispose()
            Next posX
        End If

        ' Disegno di zone rettangolari riempiti di colore
        If Not IsNothing(m_FilledRectangles) Then
            For posY = 0 To m_FilledRectangles.Length - 1
                Dim Largo As New SolidBrush(m_FilledRectangles(posY).Colore)
                e.FillRectangle(Largo, m_FilledRectangles(posY).R)
                Largo.Dispose()
            Next posY
        End If

        ' Disegno di poligoni riempiti di colore
        If Not IsNothing(m_FilledPolygons) Then
            For posY = 0 To m_FilledPolygons.Length - 1
                Dim Largo As New SolidBrush(m_FilledPolygons(posY).Colore)
                e.FillPolygon(Largo, m_FilledPolygons(posY).P)
                Largo.Dispose()
            Next posY
        End If

        ' Disegno dei GraphicsPath riempiti
        If Not IsNothing(m_FilledPaths) Then
            For posY = 0 To m_FilledPaths.Length - 1
                Dim Largo As New SolidBrush(m_FilledPaths(posY).Colore)
                e.FillPath(Largo, m_FilledPaths(posY).P)
                Largo.Dispose()
            Next posY
        End If

        ' Disegno delle Spline riempita
        If Not IsNothing(m_FilledClosedSplines) Then
            Dim fillMode As Drawing2D.FillMode = Drawing2D.FillMode.Winding
            For X = 0 To m_FilledClosedSplines.Length - 1
                Dim Largo As New SolidBrush(m_FilledClosedSplines(X).Colore)
                e.FillClosedCurve(Largo, m_FilledClosedSplines(X).C, fillMode, m_FilledClosedSplines(X).Tensione)
                Largo.Dispose()
            Next X
        End If
    End Sub

    ''' <summary>
    ''' Layering follows the order of these calls. The grid comes first so everything covers it,
    ''' then axes, labels and data. The 3D border comes last so no shape can draw over the frame.
    ''' Every layer except the data is switched on or off by its Appearance flag.
    ''' </summary>
    Private Sub OnPaintByMe(ByRef e As Graphics)

        If Me.Appearance.Grid Then
            DisegnaGriglia(e)
        End If
        If Me.Appearance.AxisX Then
            DisegnaAsseX(e)
        End If
        If Me.Appearance.AxisY Then
            DisegnaAsseY(e)
        End If
        If Me.Appearance.XLabels Then
            DisegnaLabelX(e)
        End If
        If Me.Appearance.YLabels Then
            DisegnaLabelY(e)
        End If
        DisegnaDatiNormali(e)

        ControlPaint.DrawBorder3D(e, 0, 0, Me.Width, Me.Height, Me.Appearance.Border3DStyle)

    End Sub

#Region "PreservePropertyDescription"

    ''' <summary>
    ''' Shares its name with System.ComponentModel.DescriptionAttribute and is nested in this class,
    ''' so the Description attributes on the control's properties resolve to this type. The text is
    ''' read from resources each time it is requested rather than fixed when compiled, which lets
    ''' the property grid show it in the language chosen through Language.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)> _
    Public Class DescriptionAttribute
        Inherits System.ComponentModel.DescriptionAttribute
        ''' <summary>
        ''' Holds the resource key to look up, supplied by the string argument of each Description
        ''' attribute above.
        ''' </summary>
        Dim Proprieta As String

        Public Sub New(ByVal Proprieta As String)
            Me.Proprieta = Proprieta
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                ' Resources are loaded from this assembly, with a base name built from the
                ' assembly's own name plus a language suffix.
                Dim Assembly As Reflection.Assembly = Assembly.GetExecutingAssembly
                Dim NomeRisorsa As String = ""
                ' Lingua 1 picks the Italian set and 2 the Chinese set; any other value, including
                ' 0, uses the English one.
                If Lingua = 1 Then
                    NomeRisorsa = Assembly.GetName().Name + ".Knob_it"
                ElseIf Lingua = 2 Then
                    NomeRisorsa = Assembly.GetName().Name + ".Knob_zh-CHS"
                Else
                    NomeRisorsa = Assembly.GetName().Name + ".Knob_en-GB"
                End If
                ' A new ResourceManager is built on every call, so a change of Lingua shows the
                ' next time the property grid asks for a description.
                Dim RM As Resources.ResourceManager = New Resources.ResourceManager(NomeRisorsa, Assembly)
                ' For the Language property, a fixed note in the chosen language is appended on a
                ' new line after the resource text.
                If Proprieta = "Language" Then
                    If Lingua = 1 Then
                        Return RM.GetString(Me.Proprieta) & Chr(13) & Chr(10) & "N.B.: Affinché le modifiche apportate al controllo vengano visualizzate in tutte le finestre di progettazione aperte, è necessario ricompilare il progetto."
                    ElseIf Lingua = 2 Then
                        Return RM.GetString(Me.Proprieta) & Chr(13) & Chr(10) & "注： 您在其中任一必须重建您的项目为对控制的变动出现开放设计师。"
                    Else
                        Return RM.GetString(Me.Proprieta) & Chr(13) & Chr(10) & "Note: You must rebuild your project for the changes to control to show up in any open designers."
                    End If
                Else
                    Return RM.GetString(Me.Proprieta)
                End If
            End Get
        End Property
    End Class

#End Region

End Class
End Namespace
