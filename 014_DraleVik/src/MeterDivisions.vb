' Groups the settings for a meter's scale divisions and supplies the property-grid pieces that
' edit them. MeterDivisions raises DivisionsPropertyChanged from each setter that accepts a value,
' and only NumberOfDivisions can refuse input. MeterDivisionsTypeConverter hands the grid the
' class's properties so the entry can expand. MeterNumeroDiDivisioni edits the count in a
' drop-down track bar: EditValue opens the drop-down and waits until it closes, which a mouse-up
' on the track bar triggers, then reads the position back as a Short. PaintValue draws a small
' thumbnail next to the value in the grid.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing

Namespace DraleVik
<System.ComponentModel.TypeConverter(GetType(MeterDivisionsTypeConverter))> Public Class MeterDivisions
    Public Event DivisionsPropertyChanged()

    Private m_MayorColor As Color
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always), System.ComponentModel.Editor(GetType(MeterColorEditor), GetType(UITypeEditor)), Meter.Description("MayorColor")> Public Property MayorColor() As Color
        Get
            Return m_MayorColor
        End Get
        Set(ByVal value As Color)
            m_MayorColor = value
            RaiseEvent DivisionsPropertyChanged()
        End Set
    End Property

    Private m_MediumColor As Color
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always), System.ComponentModel.Editor(GetType(MeterColorEditor), GetType(UITypeEditor)), Meter.Description("MediumColor")> Public Property MediumColor() As Color
        Get
            Return m_MediumColor
        End Get
        Set(ByVal value As Color)
            m_MediumColor = value
            RaiseEvent DivisionsPropertyChanged()
        End Set
    End Property

    Private m_MinorColor As Color
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always), System.ComponentModel.Editor(GetType(MeterColorEditor), GetType(UITypeEditor)), Meter.Description("MinorColor")> Public Property MinorColor() As Color
        Get
            Return m_MinorColor
        End Get
        Set(ByVal value As Color)
            m_MinorColor = value
            RaiseEvent DivisionsPropertyChanged()
        End Set
    End Property

    Private m_ArcBaseColor As Color
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always), System.ComponentModel.Editor(GetType(MeterColorEditor), GetType(UITypeEditor)), Meter.Description("ArcBaseColor")> Public Property ArcBaseColor() As Color
        Get
            Return m_ArcBaseColor
        End Get
        Set(ByVal value As Color)
            m_ArcBaseColor = value
            RaiseEvent DivisionsPropertyChanged()
        End Set
    End Property

    Private m_Divisions As Boolean
    <System.ComponentModel.Browsable(True), System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("DivisionsProperty")> Public Property Divisions() As Boolean
        Get
            Return m_Divisions
        End Get
        Set(ByVal value As Boolean)
            m_Divisions = value
            RaiseEvent DivisionsPropertyChanged()
        End Set
    End Property

    Private m_Divisions_Lenght As Short
    <System.ComponentModel.Browsable(True), System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("DivisionLength"), System.ComponentModel.EditorAttribute(GetType(BorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Property DivisionLength() As Short
        Get
            Return m_Divisions_Lenght
        End Get
        Set(ByVal value As Short)
            m_Divisions_Lenght = value
            RaiseEvent DivisionsPropertyChanged()
        End Set
    End Property

    Private m_NumberOfDivisions As Short
    <System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("NumberOfDivisions"), System.ComponentModel.EditorAttribute(GetType(MeterNumeroDiDivisioni), GetType(System.Drawing.Design.UITypeEditor))> Public Property NumberOfDivisions() As Short
        Get
            Return m_NumberOfDivisions
        End Get
        Set(ByVal value As Short)
            ' Only counts above zero are stored and announced. Zero or a negative count keeps the
            ' old count, beeps and shows a modal message box, whether the value comes from the
            ' grid or from code.
            If value > 0 Then
                m_NumberOfDivisions = value
                RaiseEvent DivisionsPropertyChanged()
            Else
                Beep()
                MsgBox("NumberOfDivisions <= 0", MsgBoxStyle.Exclamation, "Error in NumberOfDivisions")
            End If
        End Set
    End Property

    Private m_Divisions_Width As Short
    <System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("DivisionWidth"), System.ComponentModel.EditorAttribute(GetType(BorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Property DivisionWidth() As Short
        Get
            Return m_Divisions_Width
        End Get
        Set(ByVal value As Short)
            m_Divisions_Width = value
            RaiseEvent DivisionsPropertyChanged()
        End Set
    End Property

    Public Overrides Function ToString() As String
        Dim s As String = "{0},{1},{2},{3},{4},{5},{6},{7}"
        ' The fields are written in a different order from their declarations: base color, switch,
        ' length, width, the three division colors, then the count. For example:
        ' "Gray,True,10,2,White,Silver,Gray,12".
        Return String.Format(s, ColorTranslator.ToHtml(ArcBaseColor), Divisions, CStr(DivisionLength), CStr(DivisionWidth), ColorTranslator.ToHtml(MayorColor), ColorTranslator.ToHtml(MediumColor), ColorTranslator.ToHtml(MinorColor), CStr(NumberOfDivisions))
    End Function
End Class

''' <summary>
''' Unlike the other settings classes here, which inherit ExpandableObjectConverter, this converter
''' makes the entry expandable by answering True to GetPropertiesSupported. GetProperties then
''' returns the descriptors of the MeterDivisions type and ignores the instance and the attribute
''' filter passed in.
''' </summary>
Public Class MeterDivisionsTypeConverter
    Inherits System.ComponentModel.TypeConverter
    Public Overloads Overrides Function GetPropertiesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function
    Public Overloads Overrides Function GetProperties(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
        Return System.ComponentModel.TypeDescriptor.GetProperties(GetType(MeterDivisions))
    End Function
End Class

Friend Class MeterNumeroDiDivisioni
    Inherits System.Drawing.Design.UITypeEditor

    Public Overloads Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        ' The drop-down style is offered only when the grid supplies a context with a live
        ' instance; otherwise the base editor's style applies. EditValue repeats the same check
        ' before it opens anything.
        If Not (context Is Nothing) AndAlso Not (context.Instance Is Nothing) Then
            Return UITypeEditorEditStyle.DropDown
        End If
        Return MyBase.GetEditStyle(context)
    End Function

    ''' <summary>
    ''' WithEvents lets the Handles clause hook tb_MouseUp to each new track bar, and setting the
    ''' field to Nothing after use unhooks it.
    ''' </summary>
    Private WithEvents tb As TrackBarValue
    ''' <summary>
    ''' This is kept in a field, not a local, so that tb_MouseUp can close the drop-down that
    ''' EditValue opened.
    ''' </summary>
    Private wfes As IWindowsFormsEditorService

    Public Overloads Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        If (context Is Nothing) OrElse (context.Instance Is Nothing) OrElse (provider Is Nothing) Then
            Return value
        End If

        wfes = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        If wfes Is Nothing Then
            Return value
        End If

        tb = New TrackBarValue
        tb.Unita = ""
        ' The bounds 1 to 1000 are positive, which matches the NumberOfDivisions setter's check,
        ' and they fit within a Short for the conversion after the drop-down closes.
        tb.Max = 1000
        tb.Min = 1
        tb.Value = CDbl(value)
        ' DropDownControl does not return until the drop-down closes, either through tb_MouseUp or
        ' because the user clicks elsewhere, so the next line reads the final position.
        wfes.DropDownControl(tb)
        value = CShort(tb.Value)
        tb.Dispose()
        tb = Nothing
        Return value
    End Function

    ''' <summary>
    ''' Releasing the mouse on the track bar commits the choice: closing the drop-down lets
    ''' DropDownControl in EditValue return.
    ''' </summary>
    Private Sub tb_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tb.MouseUp
        If Not (wfes Is Nothing) Then
            wfes.CloseDropDown()
        End If
    End Sub

    Overloads Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Overloads Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
        Dim r As Rectangle = e.Bounds
        ' The red mark's height follows the value, and larger counts move it up. A count of 1
        ' gives 13 - CInt(0.014) = 13, 500 gives 13 - 7 = 6, and 1000 gives 13 - 14 = -1.
        Dim val As Single = 13 - CInt(e.Value / 71.42857)

        e.Graphics.FillRectangle(Brushes.Black, r)
        e.Graphics.TranslateTransform(r.X, r.Y) ' what follows is drawn from the corner of the box the grid gives

        Dim p1 = New PointF(r.Width / 2 + 1, 0)
        Dim p2 = New PointF(r.Width / 2 + 1, r.Height)
        Dim curve_pen = New Pen(Color.White, 10.0)
        e.Graphics.DrawLine(curve_pen, p1, p2)
        curve_pen.Dispose()

        Dim p3 = New PointF(r.Width / 2 - 5, val)
        Dim p4 = New PointF(r.Width / 2 + 5, val)
        e.Graphics.DrawLine(Pens.Red, p3, p4)
        ' The translation is undone so that later drawing on the same Graphics is not shifted.
        e.Graphics.TranslateTransform(-r.X, -r.Y)
    End Sub

End Class
End Namespace
