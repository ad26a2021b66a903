' Lets a property grid show a MeterDivisions value as an expandable node; GetPropertiesSupported
' returning True is what enables the expansion.
#Region "Imported Namespace"

Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design

#End Region

Namespace DraleVik

#Region "Meter Divisions TypeConverter"
''' <summary>
''' MeterDivisionsTypeConverter
''' 
''' </summary>
Public Class MeterDivisionsTypeConverter
    Inherits TypeConverter

#Region "GetPropertiesSupported"

    Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        'Return true to indicate this type converter supports properties
        Return True
    End Function

#End Region

#Region "GetProperties"

    Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes As Attribute()) As PropertyDescriptorCollection
        ' Ignores value and attributes: the rows always come from the MeterDivisions type itself,
        ' so every instance shows the same set.
        Return TypeDescriptor.GetProperties(GetType(MeterDivisions))
    End Function

#End Region

End Class
#End Region

End Namespace
