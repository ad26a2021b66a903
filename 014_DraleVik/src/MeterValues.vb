' Holds a meter's range and reading (maximum, minimum and current value) together with display
' switches, plus the drop-down editor the property grid uses for those three numbers. The Max and
' Min setters keep Min below Max and pull the current value back inside the new range, and the
' Value setter ignores anything outside the range. Apart from ValueInString, each setter raises
' ValuesPropertyChanged with the property's name when it accepts a value. MeterValuesEditor opens
' a track bar spanning minus to plus one billion and waits until a mouse-up closes it. It then
' hands the result back to the grid, and the setters decide whether the value is kept.
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.ComponentModel.Design

Namespace DraleVik
<System.ComponentModel.TypeConverter(GetType(MeterValuesTypeConverter))> Public Class MeterValues
    Public Event ValuesPropertyChanged(ByVal str As String)

    Private m_Maximum As Double
    <System.ComponentModel.Bindable(True), System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("Max"), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always), System.ComponentModel.EditorAttribute(GetType(MeterValuesEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Property Max() As Double
        Get
            Return m_Maximum
        End Get
        Set(ByVal value As Double)

            ' Accept only values above the minimum.
            If (value > m_Minimum) Then

                ' A value equal to or below Min is dropped without any event.
                m_Maximum = value
                ' The event fires before the current value is clamped, and no separate "Value"
                ' event follows, so a handler can still read the old value. For example, with Min
                ' 0, Max 100 and Value 80, setting Max to 50 raises "Max" while Value is still 80,
                ' and Value becomes 50 afterwards.
                RaiseEvent ValuesPropertyChanged("Max")

                ' Adjust value down to maximum.
                If (m_CurrentValue > value) Then
                    m_CurrentValue = value
                End If
            End If

        End Set
    End Property

    Private m_Minimum As Double
    <System.ComponentModel.Bindable(True), System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("Min"), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always), System.ComponentModel.EditorAttribute(GetType(MeterValuesEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Property Min() As Double
        Get
            Return m_Minimum
        End Get
        Set(ByVal value As Double)

            ' Accept only values below the maximum.
            If (value < m_Maximum) Then

                m_Minimum = value
                ' The order is the same as in Max: "Min" is raised before the current value is
                ' pulled up to the new minimum.
                RaiseEvent ValuesPropertyChanged("Min")

                ' Adjust value up to minimum.
                If (m_CurrentValue < value) Then
                    m_CurrentValue = value
                End If
            End If

        End Set
    End Property

    Private m_CurrentValue As Double
    <System.ComponentModel.Bindable(True), System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("Value"), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always), System.ComponentModel.EditorAttribute(GetType(MeterValuesEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Property Value() As Double
        Get
            Return m_CurrentValue
        End Get
        Set(ByVal value As Double)

            ' Assign value to current value.
            If m_Minimum <= value And value <= m_Maximum Then
                ' Both ends of the range are inclusive. With a range of 0 to 100, the values 0 and
                ' 100 are accepted, while 100.5 is ignored without any event.
                m_CurrentValue = value
                RaiseEvent ValuesPropertyChanged("Value")
            End If
        End Set
    End Property

    Private m_ValueInString As String
    <System.ComponentModel.Bindable(True), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always), System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("ValueInString")> Public Property ValueInString() As String
        Get
            Return m_ValueInString
        End Get
        Set(ByVal value As String)
            ' This is the only setter in the class that raises no event, so changing it notifies
            ' no listener.
            m_ValueInString = value
        End Set
    End Property

    Private m_MaximumVisible As Boolean
    <System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("Max_Visible"), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always), System.ComponentModel.Bindable(True)> Public Property Max_Visible() As Boolean
        Get
            Return m_MaximumVisible
        End Get
        Set(ByVal value As Boolean)
            m_MaximumVisible = value
            RaiseEvent ValuesPropertyChanged("Max_Visible")
        End Set
    End Property

    Private m_MinimumVisible As Boolean
    <System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("Min_Visible"), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Always)> Public Property Min_Visible() As Boolean
        Get
            Return m_MinimumVisible
        End Get
        Set(ByVal value As Boolean)
            m_MinimumVisible = value
            RaiseEvent ValuesPropertyChanged("Min_Visible")
        End Set
    End Property

    Private m_Tooltip As Boolean
    <System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("Tooltip")> Public Property Tooltip() As Boolean
        Get
            Return m_Tooltip
        End Get
        Set(ByVal value As Boolean)
            m_Tooltip = value
            RaiseEvent ValuesPropertyChanged("Tooltip")
        End Set
    End Property

    Public Overrides Function ToString() As String
        Dim s As String = "{0},{1},{2},{3},{4},{5}"
        ' This produces, for example, "100,True,0,False,True,50". CStr of a Boolean gives True or
        ' False, the same as formatting it directly.
        Return String.Format(s, CStr(Max), Max_Visible, CStr(Min), Min_Visible, CStr(Tooltip), CStr(Value))
    End Function

    ''' <summary>
    ''' The fields are assigned directly, so the setters' range checks do not run. Keeping Min below
    ''' Max and the value inside the range is up to the caller.
    ''' </summary>
    Public Sub New(ByVal Mx As Double, ByVal Mx_Visible As Boolean, ByVal Mn As Double, ByVal Mn_Visible As Boolean, ByVal Tltp As Boolean, ByVal Vlr As Double)
        m_Maximum = Mx
        m_MaximumVisible = Mx_Visible
        m_Minimum = Mn
        m_MinimumVisible = Mn_Visible
        m_Tooltip = Tltp
        m_CurrentValue = Vlr
    End Sub

End Class

Friend Class MeterValuesEditor
    Inherits UITypeEditor

    Public Overloads Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If Not (context Is Nothing) AndAlso Not (context.Instance Is Nothing) Then
            ' The drop-down is offered only when a live instance is being edited; EditValue checks
            ' the same condition again.
            Return UITypeEditorEditStyle.DropDown
        End If
        Return MyBase.GetEditStyle(context)
    End Function

    Private WithEvents tb As TrackBarValue
    ''' <summary>
    ''' This is kept in a field so that tb_MouseUp can close the drop-down opened in EditValue.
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
        ' These bounds are independent of the object's own Min and Max. Whatever the user picks
        ' still goes through the property's setter, which may ignore it.
        tb.Max = 1000000000
        tb.Min = -1000000000
        tb.Value = CDbl(value)
        ' This call blocks until tb_MouseUp or a click elsewhere closes the drop-down.
        wfes.DropDownControl(tb)
        ' The result is rounded as a Single, which keeps about seven significant digits, and
        ' comes back as the Double the properties take. For example, 123456789 becomes 123456792.
        value = CDbl(CSng(tb.Value))
        tb.Dispose()
        tb = Nothing
        Return value
    End Function

    ''' <summary>
    ''' Releasing the mouse commits the track bar's position by closing the drop-down.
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
        ' The mark moves up as the value grows: 0 gives 7 - 0 = 7, 1000000000 gives 7 - 5 = 2, and
        ' -1000000000 gives 7 + 5 = 12.
        Dim val As Single = 7 - CInt(e.Value / 200000000)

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
''' <summary>
''' Makes MeterValues expandable in the properties panel.
''' </summary>
Public Class MeterValuesTypeConverter
    Inherits System.ComponentModel.ExpandableObjectConverter
End Class
End Namespace
