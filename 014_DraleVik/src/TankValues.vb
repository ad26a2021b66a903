' Holds a tank's numeric range and its current reading for the designer, and provides the
' drop-down editor used for those numbers. The setters of Max, Min and Value keep the range
' ordered and the reading inside it, and each raises TankValuesPropertyChanged with its property's
' name. ValuesEditorTank shows a TrackBarValue in a drop-down, closes it when the mouse is
' released over the track bar, and paints a small gauge preview in the property grid.
Imports DraleVik
Imports System.ComponentModel

Namespace DraleVik
<TypeConverter(GetType(TankValuesTypeConverter))> Public Class TankValues

#Region "TankValues"
#Region "Constructors"
    ''' <summary>
    ''' Fields are written directly, so the Max, Min and Value rules below do not apply and no event
    ''' is raised. For those rules to hold, pass Mn below Mx and Vlr between them.
    ''' </summary>
    Public Sub New(ByVal Mx As Single, ByVal Mn As Single, ByVal Tltp As Boolean, ByVal Vlr As Single)
        m_Max = Mx
        m_Min = Mn
        m_tooltip = Tltp
        m_Value = Vlr
    End Sub
#End Region
#End Region

#Region "Propiedades"
    Private m_Max As Single
    Private m_Min As Single
    Private m_Value As Single
    Private m_valor_string As String
    Private m_tooltip As Boolean
#End Region

#Region " Propiedades Publicas"

    'TankMax
    <Tank.DescriptionAttribute("TankMax"), EditorBrowsableAttribute(EditorBrowsableState.Always), BindableAttribute(True), NotifyParentPropertyAttribute(True), EditorAttribute(GetType(ValuesEditorTank), GetType(System.Drawing.Design.UITypeEditor))> Public Property Max() As Single
        Set(ByVal Value As Single)
            ' An upper bound not above Min is replaced by Min + 100: with Min 0, setting Max to -5
            ' stores 100.
            If (Value <= Min) Then
                m_Max = CSng(Min + 100)
            Else
                m_Max = Value
            End If
            RaiseEvent TankValuesPropertyChanged("Max")
        End Set
        Get
            Return m_Max
        End Get
    End Property

    'TankMin
    <Tank.DescriptionAttribute("TankMin"), EditorBrowsableAttribute(EditorBrowsableState.Always), BindableAttribute(True), NotifyParentPropertyAttribute(True), EditorAttribute(GetType(ValuesEditorTank), GetType(System.Drawing.Design.UITypeEditor))> Public Property Min() As Single
        Set(ByVal Value As Single)
            ' This mirrors Max: with Max 100, setting Min to 150 stores 0.
            If (Value >= Max) Then
                m_Min = CSng((Max - 100))
            Else
                m_Min = Value
            End If
            RaiseEvent TankValuesPropertyChanged("Min")
        End Set
        Get
            Return m_Min
        End Get
    End Property

    'TankValue
    <Tank.DescriptionAttribute("TankValue"), EditorBrowsableAttribute(EditorBrowsableState.Always), BindableAttribute(True), NotifyParentPropertyAttribute(True), EditorAttribute(GetType(ValuesEditorTank), GetType(System.Drawing.Design.UITypeEditor))> Public Property Value() As Single
        Set(ByVal Value As Single)
            ' The incoming value is checked against Min first and then Max: with a range of
            ' 0..100, 150 stores 100 and -3 stores 0.
            m_Value = Value
            If (Value < Min) Then
                m_Value = Min
            End If
            If (Value > [Max]) Then
                m_Value = [Max]
            End If
            RaiseEvent TankValuesPropertyChanged("Value")
        End Set
        Get
            Return m_Value
        End Get
    End Property


    <BindableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Tank.DescriptionAttribute("TankValueInString"), NotifyParentPropertyAttribute(True)> Public Property ValueInString() As String
        Set(ByVal Value As String)
            ' The string is stored as given; nothing here relates it to Value, and no change event
            ' is raised.
            m_valor_string = Value
        End Set
        Get
            Return m_valor_string
        End Get
    End Property

    <NotifyParentPropertyAttribute(True), Tank.DescriptionAttribute("Tooltip")> Public Property Tooltip() As Boolean
        Set(ByVal Value As Boolean)
            m_tooltip = Value
            RaiseEvent TankValuesPropertyChanged("Tooltip")
        End Set
        Get
            Return m_tooltip
        End Get
    End Property
#End Region

#Region "Eventos"
    Public Event TankValuesPropertyChanged(ByVal str As String)
#End Region

#Region "Funciones"
#Region "To String"
    Public Overrides Function ToString() As String
        Return String.Format("{0},{1},{2},{3}", [Max].ToString, Min.ToString, Tooltip.ToString, Value.ToString)
    End Function
#End Region

#End Region

End Class

Friend Class ValuesEditorTank
    Inherits System.Drawing.Design.UITypeEditor

#Region "Start"
    Public Sub New()
    End Sub
#End Region

#Region "get editstyle"
    ''' <summary>
    ''' A drop-down is offered only when the grid supplies a context with an instance; otherwise the
    ''' base style applies.
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        If Not context Is Nothing Then
            If Not context.Instance Is Nothing Then
                Return System.Drawing.Design.UITypeEditorEditStyle.DropDown
            End If
        End If
        Return MyBase.GetEditStyle(context)
    End Function
#End Region

#Region "edit"
    ''' <summary>
    ''' These are fields so that tb_MouseUp can reach the open drop-down through edSvc.
    ''' </summary>
    Private WithEvents tb As TrackBarValue
    Private edSvc As System.Windows.Forms.Design.IWindowsFormsEditorService
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        If Not (context Is Nothing) Then
            If Not (context.Instance Is Nothing) Then
                If Not (provider Is Nothing) Then

                    ' Without an editor service there is no drop-down to show, so the value is
                    ' returned unchanged.
                    edSvc = CType(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), System.Windows.Forms.Design.IWindowsFormsEditorService)
                    If (edSvc Is Nothing) Then
                        Return value
                    End If
                    'Seteando el valor devuelto a ser editado 
                    tb = New TrackBarValue
                    tb.Unita = ""
                    tb.Max = 1000000000
                    tb.Min = -1000000000
                    ' The Single is converted to Integer for the track bar, so any fractional part
                    ' is rounded off.
                    tb.Value = CInt(CSng(value))
                    ' DropDownControl blocks until the drop-down closes, which happens here when
                    ' tb_MouseUp calls CloseDropDown. After that, the track bar's position is read
                    ' back.
                    edSvc.DropDownControl(tb)

                    ' The result is returned as Single to match the property type, and the control
                    ' is disposed after each edit.
                    Dim retorno As Object = CSng(Me.tb.Value)
                    tb.Dispose()
                    tb = Nothing
                    Return retorno
                End If
            End If
        End If
        ' If the context, instance or provider is missing, the value is left untouched.
        Return value
    End Function
#End Region
#Region "Cliked"
    Private Sub tb_MouseUp(ByVal e As Object, ByVal g As MouseEventArgs) Handles tb.MouseUp
        If Not (edSvc Is Nothing) Then
            edSvc.CloseDropDown()
        End If
    End Sub
#End Region
#Region "GetPaintValueSupported"
    Public Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
#End Region
#Region "PaintValue"
    Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
        Dim r As Rectangle = e.Bounds

        ' Maps the value to a y offset: 1,000,000,000 gives 7 - 5 = 2, 0 gives 7 and
        ' -1,000,000,000 gives 12, so larger values place the pointer higher.
        Dim Val As Single = 7 - CInt(e.Value / 200000000)

        'Clear the rectangle
        e.Graphics.FillRectangle(Brushes.Black, r)
        e.Graphics.TranslateTransform(r.X, r.Y) ' what follows is drawn from the corner of the box the grid gives

        'Find start and end points for the line	
        Dim st As New PointF(((r.Width / 2) + 1), CSng(0))
        Dim en As New PointF(((r.Width / 2) + 1), CSng(r.Height))
        Dim pn As New Pen(Color.White, 10)

        'draw the line
        e.Graphics.DrawLine(pn, st, en)
        pn.Dispose()

        'Draw the pointer
        Dim tnza As New PointF(((r.Width / 2) - 5), CSng(Val))
        Dim tnzb As New PointF(((r.Width / 2) + 5), CSng(Val))
        e.Graphics.DrawLine(Pens.Red, tnza, tnzb)
        ' Undoes the translation so the grid's Graphics is left as it was received.
        e.Graphics.TranslateTransform(-r.X, -r.Y)

    End Sub
#End Region
End Class
End Namespace
