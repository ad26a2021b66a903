' Drop-down property editor for a value from 1 to 1000. EditValue opens a track bar under the
' grid, waits until a mouse release on it closes the drop-down, and returns the track bar value as
' Short. PaintValue previews the current value as a red tick on a white bar, drawn higher for
' larger values.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.Drawing

Namespace DraleVik
    Friend Class RadiusEditor
        Inherits UITypeEditor

        Private WithEvents tb As TrackBarValue
        Private acf As IWindowsFormsEditorService

        Overloads Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If (Not context Is Nothing) AndAlso (Not context.Instance Is Nothing) Then
                Return UITypeEditorEditStyle.DropDown
            End If
            Return MyBase.GetEditStyle(context)
        End Function
        Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal Value As Object) As Object

            ' Without a component instance or service provider there is no drop-down to open, so
            ' the value is returned unchanged.
            If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
                Return Value
            End If

            ' Stored in a field because tb_MouseUp needs it to close the drop-down that
            ' DropDownControl is blocked on.
            acf = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

            If acf Is Nothing Then Return Value
            tb = New TrackBarValue
            tb.Unita = ""
            tb.Max = 1000
            tb.Min = 1
            tb.Value = CShort(Value)
            acf.DropDownControl(tb)

            ' Converted to Short, matching the CShort conversion applied to the incoming value.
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
            ' 1000 maps to 14 - 13 = 1, 500 to 7.5, and 1 to about 13.99, so the tick climbs
            ' toward the top of the box as the radius grows.
            Dim scala As Single = 14 - 13 * CSng(e.Value / 1000)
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
            e.Graphics.TranslateTransform(-r1.X, -r1.Y)
        End Sub

    End Class
End Namespace
