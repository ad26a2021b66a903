Imports System.ComponentModel


Namespace DraleVik

''' <summary>
''' Shown as an expandable entry. Every setter raises CursorPropertyChanged, which the owning
''' MeterAppearance forwards as one change.
''' </summary>
<TypeConverter(GetType(MeterCursorPropertiesTypeConverter))> _
Public Class MeterCursorProperties


#Region "Property Changed Event"

	'A cursor property has changed
	Public Event CursorPropertyChanged()

#End Region

#Region "Castom Type"

    Enum CursorForm As Byte
        Linear = 0
        Triangular = 1
        Circular = 2
        ' Names of the demos' versions: 001 Line, Needle, Rectangle; 010 Square, Bevel, Point
        Line = 0
        Needle = 1
        Rectangle = 2
        Square = 0
        Bevel = 1
        Point = 2
    End Enum

#End Region

#Region "Variables"


	''' <summary>
	''' Set or get the color of the cursor
	''' </summary>
	Dim Cursor_Color As Color

	''' <summary>
	''' Set or get if the trace of the cursor is shown
	''' </summary>
	Dim Trace_Cursor As Boolean

	''' <summary>
	''' Set or get the cursor type
	''' </summary>
	Dim Cursor_Type As CursorForm

	''' <summary>
	''' This is the text that ToString shows for the cursor type. Only the CursorType setter fills
	''' it, so it stays Nothing (formatted as empty) until CursorType is assigned, or if the type is
	''' outside the three known forms.
	''' </summary>
	Dim a_Cursor_Form As String

	''' <summary>
	''' Set or get the cursor width
	''' </summary>
	Dim Cursor_Width As Integer

#End Region

#Region "Public Properties"


#Region "Cursor color"
	''' <summary>
	''' Set or get the color of the cursor
	''' </summary>
	<EditorBrowsable(EditorBrowsableState.Always)> _
	<Editor(GetType(MeterColorEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	<Meter.Description("CursorColor")> _
	Public Property CursorColor() As Color
		Get
			Return Me.Cursor_Color
		End Get
		Set(ByVal Value As Color)
			Me.Cursor_Color = Value
			'Raise the Cursor_Color_Changed Event
			RaiseEvent CursorPropertyChanged()
		End Set
	End Property
#End Region

#Region "trace cursor"

	''' <summary>
	''' Set or get if the trace of the cursor is shown
	''' </summary>
	<NotifyParentProperty(True)> _
	<Browsable(True)> _
	<Meter.Description("TraceCursor")> _
	Public Property TraceCursor() As Boolean
		Get
			Return Me.Trace_Cursor
		End Get
		Set(ByVal Value As Boolean)
			Me.Trace_Cursor = Value
			'Riase the Cursor_Trace_Changed Event
			RaiseEvent CursorPropertyChanged()
		End Set
	End Property
#End Region

#Region "cursor type"

	''' <summary>
	''' Set or get the cursor type
	''' </summary>
	<NotifyParentProperty(True)> _
	<Browsable(True)> _
	<RefreshProperties(CType(-1, RefreshProperties))> _
	<Meter.Description("CursorType")> _
	Public Property CursorType() As CursorForm
		Get
			Return Me.Cursor_Type
		End Get
		Set(ByVal Value As CursorForm)
			Me.Cursor_Type = Value
			If Value = CursorForm.Linear Then
				Me.a_Cursor_Form = "Linear"
			ElseIf Value = CursorForm.Triangular Then
				Me.a_Cursor_Form = "Triangular"
			ElseIf Value = CursorForm.Circular Then
				Me.a_Cursor_Form = "Circular"
				' A circular cursor needs a width of at least 10. Switching back to another form
				' does not shrink it again.
				If Me.Cursor_Width < 10 Then Me.Cursor_Width = 10
			End If
			'Riase the Cursor_Type_Changed Event
			RaiseEvent CursorPropertyChanged()
		End Set
	End Property
#End Region

#Region "cursor width"

	''' <summary>
	''' Set or get the cursor width
	''' </summary>
	<NotifyParentProperty(True)> _
	<Browsable(True)> _
	<Editor(GetType(MeterCursorWidthEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	<Meter.Description("CursorWidth")> _
	Public Property CursorWidth() As Integer
		Get
			Return Me.Cursor_Width
		End Get
		Set(ByVal Value As Integer)
			' Zero and negative widths are clamped to 1, so the width is never below 1.
			If Value >= 1 Then
				Me.Cursor_Width = Value
			Else
				Me.Cursor_Width = 1
			End If
			'Raise the cursor_Width_Changed Event
			RaiseEvent CursorPropertyChanged()
		End Set
	End Property
#End Region

#End Region

#Region "Public Methods"

#Region "ToString"
	''' <summary>
	''' Produces "colour,form,width,trace", e.g. "Red,Circular,10,True". The colour is in HTML form:
	''' a name for known colours, otherwise #RRGGBB.
	''' </summary>
	Public Overrides Function ToString() As String
		Dim struct As String = "{0},{1},{2},{3}"
		Dim objects(3) As Object
		objects(0) = ColorTranslator.ToHtml(Me.CursorColor)
		objects(1) = Me.a_Cursor_Form
		objects(2) = CStr(Me.CursorWidth)
		objects(3) = Me.TraceCursor
		Return String.Format(struct, objects)
	End Function
#End Region

#End Region

End Class

End Namespace
