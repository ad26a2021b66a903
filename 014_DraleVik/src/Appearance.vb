' Property-grid support for design-time editing: two type converters make Appearance and
' CursorProperties values expand into their sub-properties, and a drop-down editor lets a width be
' picked on a track bar and previews it as a small gauge. The editor keeps the editor service and
' the track bar in fields so that the MouseUp handler can close the drop-down that EditValue is
' waiting on.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.Drawing

Namespace DraleVik
    ''' <summary>
    ''' Reporting properties as supported makes the grid show an expand node, and GetProperties then
    ''' returns the descriptors of the Appearance type itself, ignoring the instance passed in value
    ''' and the attributes filter.
    ''' </summary>
    Public Class AppearanceTypeConverter
        Inherits TypeConverter

        Overloads Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As Attribute) As PropertyDescriptorCollection
            Return TypeDescriptor.GetProperties(GetType(Appearance))
        End Function
    End Class

    Friend Class CursorWidthEditor
        Inherits UITypeEditor

        ''' <summary>
        ''' Declared WithEvents so that tb_MouseUp is wired to each new track bar as soon as it is
        ''' assigned.
        ''' </summary>
        Private WithEvents tb As TrackBarValue
        Private acf As IWindowsFormsEditorService

        Overloads Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If (Not context Is Nothing) AndAlso (Not context.Instance Is Nothing) Then
                Return UITypeEditorEditStyle.DropDown
            End If
            Return MyBase.GetEditStyle(context)
        End Function
        Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal Value As Object) As Object

            ' With no component instance or service provider there is no grid drop-down to show,
            ' so the value comes back unchanged.
            If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
                Return Value
            End If

            ' Kept in a field rather than a local because tb_MouseUp needs the same service to end
            ' the drop-down.
            acf = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

            If acf Is Nothing Then Return Value
            tb = New TrackBarValue
            tb.Unita = ""
            tb.Max = 100
            tb.Min = 1
            tb.Value = CShort(Value)
            ' Blocks until the drop-down closes, which tb_MouseUp triggers when the mouse is
            ' released on the track bar, so letting go of the slider commits the value.
            acf.DropDownControl(tb)

            EditValue = CShort(tb.Value)
            tb.Dispose()
            tb = Nothing

        End Function

        Private Sub tb_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tb.MouseUp
            If acf IsNot Nothing Then
                acf.CloseDropDown()
            End If
        End Sub

        Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
            ' Maps the value to a y position inside the preview box: 1 gives 13 - 0.11 = 12.89, 50
            ' gives 7.5, and 100 gives 2, so the red tick rises as the width grows.
            Dim scala As Single = 13 - 11 * CSng(e.Value / 100)
            Dim r1 As Rectangle = e.Bounds
            Dim p1, p2 As PointF
            Dim pn As Pen

            e.Graphics.FillRectangle(Brushes.Black, r1)
            e.Graphics.TranslateTransform(r1.X, r1.Y) ' what follows is drawn from the corner of the box the grid gives
            p1 = New PointF(r1.Width / 2 + 1, 0)
            p2 = New PointF(r1.Width / 2 + 1, r1.Height)
            pn = New Pen(Color.White, 10)

            e.Graphics.DrawLine(pn, p1, p2)
            pn.Dispose()
            p1 = New PointF(r1.Width / 2 - 5, scala)
            p2 = New PointF(r1.Width / 2 + 5, scala)
            e.Graphics.DrawLine(Pens.Red, p1, p2)
            ' Undoes the earlier translation so the Graphics handed in by the grid is left as it
            ' was received.
            e.Graphics.TranslateTransform(-r1.X, -r1.Y)
        End Sub

    End Class
    ''' <summary>
    ''' Follows the same pattern as AppearanceTypeConverter but exposes the descriptors of
    ''' CursorProperties.
    ''' </summary>
    Public Class CursorPropertiesTypeConverter
        Inherits TypeConverter

        Overloads Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As Attribute) As PropertyDescriptorCollection
            Return TypeDescriptor.GetProperties(GetType(CursorProperties))
        End Function
    End Class


End Namespace
