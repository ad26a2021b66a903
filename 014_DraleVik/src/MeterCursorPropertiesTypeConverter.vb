#Region "Imported Namespaces"

Imports System.ComponentModel
Imports System.ComponentModel.design
Imports System.Reflection
Imports System.ComponentModel.Design.Serialization
Imports System.CodeDom
#End Region

Namespace DraleVik

''' <summary>
''' MeterCursorPropertiesTypeConverter
''' Shows the cursor properties as expandable properties
''' </summary>
Public Class MeterCursorPropertiesTypeConverter
    Inherits TypeConverter

#Region "GetPropertiesSupported"

    Overloads Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        'Return true to indicate this type converter supports properties
        Return True
    End Function

#End Region

#Region "GetProperties"

    ''' <summary>
    ''' Always lists the properties of the MeterCursorProperties type, whatever value or attribute
    ''' filter is passed, so the cursor shows as an expandable entry.
    ''' </summary>
    Overloads Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes As Attribute()) As PropertyDescriptorCollection
        'Return the properties of the cursor
        Return System.ComponentModel.TypeDescriptor.GetProperties(GetType(MeterCursorProperties))
    End Function

#End Region

End Class
End Namespace
