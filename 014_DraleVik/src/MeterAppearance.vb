#Region "Imported Namespaces"

Imports System.ComponentModel
Imports System.Drawing.Drawing2D
#End Region

Namespace DraleVik

''' <summary>
''' Shown as an expandable entry. Every change, including changes inside the background scale,
''' cursor and divisions objects, is reported through AppearancePropertyChanged with the name of the
''' property or sub-object.
''' </summary>
<TypeConverter(GetType(MeterAppearanceTypeConverter))> _
Public Class MeterAppearance

#Region "Text Changed Event"

	'An appearance property has changed
	Public Event AppearancePropertyChanged(ByVal str As String)

#End Region

#Region "Enum Custom Types"

    Public Enum StyleMeter As Byte
        StyleFlat = 0
        Style3D = 1
        ' Names of demo 001's version
        Normal = 0
        Style2 = 1
    End Enum

#End Region

#Region "Variables"

	''' <summary>
	''' Set or get Background scale properties
	''' </summary>
    Dim WithEvents m_MeterBackgroundScale As New MeterBackgroundScale


	''' <summary>
	''' Set or get Cursor properties
	''' </summary>	
    Dim WithEvents m_MeterCursorProperties As New MeterCursorProperties

	''' <summary>
	''' Set' or get Divisions properties
	''' </summary>
    Dim WithEvents m_MeterDivisions As New MeterDivisions

	''' <summary>
	''' Set or get the color of the meter
	''' </summary>
	Dim a_Front_Color As Color

	''' <summary>
	''' Set or get the radius value 
	''' </summary>
	Dim a_Radius As Single

    ''' <summary>
    ''' Set or get the Stile of the meter
    ''' </summary>
    Dim a_Style As StyleMeter

    ''' <summary>
    ''' This is the text ToString shows for Style. Only the Style setter fills it. The constructor
    ''' writes a_Style directly, so it stays Nothing until Style is set.
    ''' </summary>
    Dim a_Style_String As String

    ''' <summary>
    ''' Set or get the gradient style of the meter
    ''' </summary>
    Dim a_Gradient_Style As LinearGradientMode

    ''' <summary>
    ''' This is the gradient text shown by ToString. Only the GradientStyle setter fills it. The
    ''' constructor writes the field directly, so it stays Nothing until GradientStyle is set.
    ''' </summary>
    Dim a_Gradient_Style_String As String

    ''' <summary>
    ''' Set or get the start arc of the meter
    ''' </summary>
    Dim a_Arc_Start As Single

    ''' <summary>
    ''' Set or get the end arc of the meter
    ''' </summary>
    Dim a_Arc_End As Single

    ''' <summary>
    ''' Set or get if the labels are shown
    ''' </summary>
    Dim a_Labels As Boolean

#End Region

#Region "Public Properties"

#Region "MeterBackgroundScale"

    ''' <summary>
    ''' Set or get Background scale properties
    ''' </summary>	
    <Meter.Description("BackgroundScale")> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    <RefreshProperties(RefreshProperties.Repaint)> _
    <Browsable(True)> _
    Public Property BackgroundScale() As MeterBackgroundScale
        Get
            Return Me.m_MeterBackgroundScale
        End Get
        Set(ByVal Value As MeterBackgroundScale)
            ' Because the field is WithEvents, assigning it moves the Handles link to the new
            ' object and drops the old one. The replacement itself raises no change event.
            Me.m_MeterBackgroundScale = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Lets a derived appearance (Knob's) report a change of a sub-object of its own.
    ''' </summary>
    Protected Sub OnAppearancePropertyChanged(ByVal str As String)
        RaiseEvent AppearancePropertyChanged(str)
    End Sub

#Region "background scale event handler"

    ''' <summary>
    ''' Forwards a change inside the background scale as a single appearance change named
    ''' "BackgroundScale".
    ''' </summary>
    Public Sub BackgroundScale_BackgroundScalePropertyChanged() Handles m_MeterBackgroundScale.BackgroundScalePropertyChanged
        'Riase the BackgroundScale_Changed Event
        RaiseEvent AppearancePropertyChanged("BackgroundScale")
    End Sub

#End Region

#Region "CursorProperties"

    ''' <summary>
    ''' Set or get Cursor properties
    ''' </summary>	
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    <RefreshProperties(RefreshProperties.Repaint)> _
    <Meter.Description("CursorProperties")> _
    <Browsable(True)> _
    Public Property CursorProperties() As MeterCursorProperties
        Get
            Return Me.m_MeterCursorProperties
        End Get
        Set(ByVal Value As MeterCursorProperties)
            ' The WithEvents link moves to the new cursor object. The assignment itself raises no
            ' change event.
            Me.m_MeterCursorProperties = Value
        End Set
    End Property

#End Region

#Region "cursor properties event handler"

    ''' <summary>
    ''' Forwards a cursor change as a single appearance change named "CursorProperties".
    ''' </summary>
    Public Sub CursorProperties_CursorPropertyChanged() Handles m_MeterCursorProperties.CursorPropertyChanged
        'Riase the Curposr_Changed Event
        RaiseEvent AppearancePropertyChanged("CursorProperties")
    End Sub

#End Region

#Region "MeterDivisions"

    ''' <summary>
    ''' Set' or get Divisions properties
    ''' </summary>
    <Meter.Description("Divisions")> _
    <Browsable(True)> _
    <RefreshProperties(RefreshProperties.Repaint)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property Divisions() As MeterDivisions
        Get
            Return Me.m_MeterDivisions
        End Get
        Set(ByVal Value As MeterDivisions)
            ' The WithEvents link moves to the new divisions object. The assignment itself raises
            ' no change event.
            Me.m_MeterDivisions = Value
        End Set
    End Property

#End Region

#Region "divisions event handler"

    ''' <summary>
    ''' Forwards a divisions change as a single appearance change named "Divisions".
    ''' </summary>
    Public Sub Divisions_DivisionsPropertyChanged() Handles m_MeterDivisions.DivisionsPropertyChanged
        RaiseEvent AppearancePropertyChanged("Divisions")
    End Sub

#End Region

#Region "FrontColor"

    ''' <summary>
    ''' Set or get the color of the meter
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Always)> _
    <Editor(GetType(MeterColorEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <Meter.Description("FrontColor")> _
    Public Property FrontColor() As Color
        Get
            Return Me.a_Front_Color
        End Get
        Set(ByVal Value As Color)
            Me.a_Front_Color = Value
            'Riase the FrontColor_Changed Event
            RaiseEvent AppearancePropertyChanged("FrontColor")
        End Set
    End Property
#End Region

#Region "Radius"

    ''' <summary>
    ''' Set or get the radius value 
    ''' </summary>
    <Meter.Description("Radius")> _
    <Editor(GetType(MeterRadiusEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property Radius() As Single
        Get
            Return Me.a_Radius
        End Get
        Set(ByVal Value As Single)
            ' Any Single is accepted here. Only the drop-down editor limits the radius to 1 to
            ' 1000.
            Me.a_Radius = Value
            'Riase the Radious_Changed Event
            RaiseEvent AppearancePropertyChanged("Radius")
        End Set
    End Property

#End Region

#Region "Style"

    ''' <summary>
    ''' The event is raised before a_Style_String is updated, so a listener that calls ToString
    ''' while handling it still sees the old style text.
    ''' </summary>
    <NotifyParentProperty(True)> _
    <Browsable(True)> _
    <DefaultValue(StyleMeter.StyleFlat)> _
    <Meter.Description("Style")> _
    Public Property Style() As StyleMeter
        Get
            Return Me.a_Style
        End Get
        Set(ByVal Value As StyleMeter)
            Me.a_Style = Value
            'Riase the Style_Changed Event
            RaiseEvent AppearancePropertyChanged("Style")
            If Value = StyleMeter.Style3D Then
                Me.a_Style_String = "3D"
            ElseIf Value = StyleMeter.StyleFlat Then
                Me.a_Style_String = "Flat"
            End If
        End Set
    End Property

#End Region

#Region "Gradient Style"

    ''' <summary>
    ''' The event is raised before the gradient text is updated, so a listener that calls ToString
    ''' while handling it still sees the old text.
    ''' </summary>
    <NotifyParentProperty(True)> _
    <Browsable(True)> _
    <DefaultValue(LinearGradientMode.Horizontal)> _
    <Meter.Description("GradientStyle")> _
    Public Property GradientStyle() As LinearGradientMode
        Get
            Return Me.a_Gradient_Style
        End Get
        Set(ByVal Value As LinearGradientMode)
            Me.a_Gradient_Style = Value
            'Riase you Gradient_Style_Changed Event
            RaiseEvent AppearancePropertyChanged("GradientStyle")
            ' Any mode other than the three named ones is shown as "Vertical".
            If Me.a_Gradient_Style = LinearGradientMode.ForwardDiagonal Then
                Me.a_Gradient_Style_String = "ForwardDiagonal"
            ElseIf Me.a_Gradient_Style = LinearGradientMode.BackwardDiagonal Then
                Me.a_Gradient_Style_String = "BackwardDiagonal"
            ElseIf Me.a_Gradient_Style = LinearGradientMode.Horizontal Then
                Me.a_Gradient_Style_String = "Horizontal"
            Else : Me.a_Gradient_Style_String = "Vertical"
            End If
        End Set
    End Property

#End Region

#Region "Arc start"

	''' <summary>
	''' Edited with the rotate-angle slider, which limits values to 0 to 360 degrees. The setter
	''' itself accepts any Single.
	''' </summary>
	<EditorAttribute(GetType(MeterRotateAngleEditor), GetType(System.Drawing.Design.UITypeEditor)), _
	DefaultValueAttribute(250.0F)> _
	<Meter.Description("ArcStart")> _
	<NotifyParentProperty(True)> _
	<Browsable(True)> _
	Public Property ArcStart() As Single
		Get
			Return Me.a_Arc_Start
		End Get
		Set(ByVal Value As Single)
			Me.a_Arc_Start = Value
			'Riase the Arc_Start_Changed Event
			RaiseEvent AppearancePropertyChanged("ArcStart")
		End Set
	End Property
#End Region

#Region "Arc End"

    <NotifyParentProperty(True)> _
    <Browsable(True)> _
    <DefaultValue(290.0F)> _
    <Meter.Description("ArcEnd")> _
    <EditorAttribute(GetType(MeterRotateAngleEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property ArcEnd() As Single
        Get
            Return Me.a_Arc_End
        End Get
        Set(ByVal Value As Single)
            Me.a_Arc_End = Value
            'Riase the Arc_End_Changed Event
            RaiseEvent AppearancePropertyChanged("ArcEnd")
        End Set
    End Property

#End Region

#Region "ShowLabels"

    ''' <summary>
    ''' Set or get if the labels are shown
    ''' </summary>
    <NotifyParentProperty(True)> _
    <Browsable(True)> _
    <Meter.Description("Labels")> _
    Public Property Labels() As Boolean
        Get
            Return Me.a_Labels
        End Get
        Set(ByVal Value As Boolean)
            Me.a_Labels = Value
            'Riase the Labels_Changed Event
            RaiseEvent AppearancePropertyChanged("Labels")
        End Set
    End Property

#End Region

#End Region

#Region "Public Methods"

#Region "ToString"

    ''' <summary>
    ''' Angles are written end first, then start, each with a degree sign, e.g. "290°,250°,...". The
    ''' sub-objects appear only as fixed names, and the colour is in HTML form.
    ''' </summary>
    Public Overrides Function ToString() As String
        'Format for the string
        Dim struct As String = "{0},{1},{2},{3},{4},{5},{6},{7},{8},{9},{10}"
        Dim objects(10) As Object
        objects(0) = Me.ArcEnd & "°"
        objects(1) = Me.ArcStart & "°"

        'The background scale
        objects(2) = "BackGroundScale"

        'The border properties
        objects(3) = "BorderProperties"

        'The cursor properties
        objects(4) = "CursorProperties"

        'The divisions
        objects(5) = "Divisions"

        'gaugecolor toHtml
        objects(6) = ColorTranslator.ToHtml(Me.FrontColor)
        'LblText
        objects(7) = CBool(Me.Labels)
        'gradient string
        objects(8) = CStr(Me.a_Gradient_Style_String)
        'string of the meter radius
        objects(9) = CSng(Me.Radius)
        'string of the meter style
        objects(10) = Me.a_Style_String
        Return String.Format(struct, objects)
    End Function

#End Region

#End Region

#Region "Public Constructor"
    ''' <summary>
    ''' Plain fields are written directly, bypassing their setters, so they raise no events.
    ''' Sub-object values go through their properties, so their clamping applies: a width below 1
    ''' becomes 1, and a circular type, set after the width, raises the width to at least 10.
    ''' Forwarded events raised here reach no listener, because no caller holds this instance yet.
    ''' </summary>
    Public Sub New(ByVal Arc_End As System.Single, _
                 ByVal Arc_Start As System.Single, _
                 ByVal FirstColor As System.Drawing.Color, _
                 ByVal SecondColor As System.Drawing.Color, _
                 ByVal ThirdColor As System.Drawing.Color, _
                 ByVal FourthColor As System.Drawing.Color, _
                 ByVal BackgroundScale As System.Boolean, _
                 ByVal BackgroundScaleWidth As System.Int32, _
                 ByVal Gradient As System.Boolean, _
                 ByVal Cursor_Color As System.Drawing.Color, _
                 ByVal Cursor_Radius As System.Int32, _
                 ByVal Cursor_Type As System.Byte, _
                 ByVal Trace_Cursor As System.Boolean, _
                 ByVal DivisionMayor_Color As System.Drawing.Color, _
                 ByVal DivisionMedium_Color As System.Drawing.Color, _
                 ByVal DivisionMinor_Color As System.Drawing.Color, _
                 ByVal ArcBase_Color As System.Drawing.Color, _
                 ByVal Division_Length As Short, _
                 ByVal Divisions As System.Boolean, _
                 ByVal Number_Of_Divisions As Short, _
                 ByVal Division_Width As Short, _
                 ByVal Front_Color As System.Drawing.Color, _
                 ByVal Gradient_Style As LinearGradientMode, _
                 ByVal Lbls As Boolean, _
                 ByVal Radius As Single, _
                 ByVal Stile As StyleMeter)
        ' Any failure jumps to the handler, and every assignment after the failing one is skipped.
        On Error GoTo ErrorHandler
        'Arc end property
        Me.a_Arc_End = Arc_End
        'Arc start property
        Me.a_Arc_Start = Arc_Start
        'Background scale color
        Me.m_MeterBackgroundScale.FirstColor = FirstColor
        Me.m_MeterBackgroundScale.SecondColor = SecondColor
        Me.m_MeterBackgroundScale.ThirdColor = ThirdColor
        Me.m_MeterBackgroundScale.FourthColor = FourthColor
        'Background scale proterty
        Me.m_MeterBackgroundScale.BackgroundScale = BackgroundScale
        'Background scale width property
        Me.m_MeterBackgroundScale.BackgroundScaleWidth = BackgroundScaleWidth
        'GradientStyle
        Me.m_MeterBackgroundScale.Gradient = Gradient
        'Cursor color
        Me.m_MeterCursorProperties.CursorColor = Cursor_Color
        'Cursor radius
        Me.m_MeterCursorProperties.CursorWidth = Cursor_Radius
        'Cursor type
        Me.m_MeterCursorProperties.CursorType = CType(Cursor_Type, MeterCursorProperties.CursorForm)
        'Cursor trace
        Me.m_MeterCursorProperties.TraceCursor = Trace_Cursor
        'DivisionsMayorColor
        Me.m_MeterDivisions.MayorColor = DivisionMayor_Color
        'DivisionsMediumColor
        Me.m_MeterDivisions.MediumColor = DivisionMedium_Color
        'DivisionsMinorColor
        Me.m_MeterDivisions.MinorColor = DivisionMinor_Color
        'ArcBaseColor Property
        Me.m_MeterDivisions.ArcBaseColor = ArcBase_Color
        'DivisionLength value
        Me.m_MeterDivisions.DivisionLength = Division_Length
        'Divisions property
        Me.m_MeterDivisions.Divisions = Divisions
        'NumberOfDivisions value
        Me.m_MeterDivisions.NumberOfDivisions = Number_Of_Divisions
        'DivisionsWidth value
        Me.m_MeterDivisions.DivisionWidth = Division_Width
        'DivisionsFrontColor Property
        Me.a_Front_Color = Front_Color
        'Get gradient stile 
        Me.a_Gradient_Style = Gradient_Style
        'Labels property
        Me.a_Labels = Lbls
        'Radius
        Me.a_Radius = Radius
        'Stile 
        Me.a_Style = Stile
        ' Stops the normal path from running into the error handler.
        Exit Sub
ErrorHandler:
        ' The error is only beeped and shown in a modal message box. It is not rethrown, so the
        ' caller receives a partly initialised object.
        Beep()
        MsgBox("Error n°" & Err.Number & "(" & Err.Description & ")", MsgBoxStyle.OkOnly, "Error: New")
    End Sub

#End Region

End Class


End Namespace
