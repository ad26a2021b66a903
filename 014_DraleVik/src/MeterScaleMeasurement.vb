' Holds the measurement settings of a meter's scale (a unit string, an invert switch and a format
' string) and shows them in the property grid as one expandable entry. Each setter stores its
' value and raises ScaleMeasurementPropertyChanged with the property's name, so a listener can
' react to that one setting. The nested converter offers a list of formats, and the Format setter
' turns the list's bracketed headings into real format names.
Imports System.ComponentModel

Namespace DraleVik
<System.ComponentModel.TypeConverter(GetType(MeterScaleMeasurementTypeConverter))> Public Class MeterScaleMeasurement
    Public Event ScaleMeasurementPropertyChanged(ByVal str As String)

    Private m_Unit As String = ""
    <System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("Unit")> Public Property Unit() As String
        Get
            Return m_Unit
        End Get
        Set(ByVal value As String)
            m_Unit = value
            RaiseEvent ScaleMeasurementPropertyChanged("Unit")
        End Set
    End Property

    Private m_Invert As Boolean
    <System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("Invert")> Public Property Invert() As Boolean
        Get
            Return m_Invert
        End Get
        Set(ByVal value As Boolean)
            m_Invert = value
            RaiseEvent ScaleMeasurementPropertyChanged("Invert")
        End Set
    End Property

    Private m_Format As String
    <System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("Format"), System.ComponentModel.TypeConverter(GetType(MeterNumericFormatConverter))> Public Property Format() As String
        Get
            Return m_Format
        End Get
        Set(ByVal value As String)
            ' The bracketed entries are group headings in the list below, and picking one stores
            ' the first entry listed under it; for example, "<Logarithm>" becomes "ln". Any other
            ' text, including a custom format typed by the user, is stored unchanged.
            If value = "<Numeric>" Then
                m_Format = "Default"
            ElseIf value = "<Logarithm>" Then
                m_Format = "ln"
            ElseIf value = "<Scientific>" Then
                m_Format = "e"
            ElseIf value = "<Time>" Then
                m_Format = "Long Time"
            ElseIf value = "<Date>" Then
                m_Format = "Long Date"
            Else : m_Format = value
            End If
            RaiseEvent ScaleMeasurementPropertyChanged("Format")
        End Set
    End Property
    Public Class MeterNumericFormatConverter
        Inherits StringConverter
        Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As TypeConverter.StandardValuesCollection
            Return New StandardValuesCollection(New String() {"<Numeric>", "Default", "f", "N", ".#0", ".##0", ".###0", ".####0", ".#####0", ".######0", "<Logarithm>", "ln", "log10", "<Scientific>", "e", "E", "<Time>", "Long Time", "Short Time", "<Date>", "Long Date", "Short Date"})
        End Function
        Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
            ' False lets the user type a format that is not in the list, and the setter then keeps
            ' it as typed.
            Return False
        End Function
    End Class

    Public Overrides Function ToString() As String
        ' With "Default", False and "V" this gives "Default,False,V".
        Dim s As String = String.Format("{0},{1},{2}", Format, Invert, Unit)
        Return s
    End Function

    ''' <summary>
    ''' The fields are written directly, so no event is raised and a heading such as "&lt;Time&gt;"
    ''' passed here is kept verbatim, not mapped.
    ''' </summary>
    Public Sub New(ByVal Frmt As String, ByVal Inv As Boolean, ByVal Unt As String)
        m_Format = Frmt
        m_Invert = Inv
        m_Unit = Unt
    End Sub
End Class
''' <summary>
''' Makes MeterScaleMeasurement expandable in the properties panel.
''' </summary>
Public Class MeterScaleMeasurementTypeConverter
    Inherits System.ComponentModel.ExpandableObjectConverter
End Class
End Namespace
