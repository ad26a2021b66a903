' Drop-down property editor for an angle. EditValue shows a 0 to 360 track bar with a degree sign,
' waits for a mouse release to close it, and returns the result as Single, even though the
' incoming value is rounded to Integer first. PaintValue draws the angle as a red radius on a
' white disc.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.Runtime.InteropServices
Imports System.Drawing

Namespace DraleVik
    Friend Class RotateAngleEditor
        Inherits UITypeEditor

        Private WithEvents tb As TrackBarValue
        Private acf As IWindowsFormsEditorService

        Overloads Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If (Not context Is Nothing) AndAlso (Not context.Instance Is Nothing) Then
                Return UITypeEditorEditStyle.DropDown
            End If
            Return MyBase.GetEditStyle(context)
        End Function
        Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object

            If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
                Return value
            End If

            acf = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

            If acf Is Nothing Then Return value
            tb = New TrackBarValue
            tb.Unita = "°"
            tb.Max = 360
            tb.Min = 0
            ' CInt rounds to the nearest even integer on halves, so an angle of 45.5 shows as 46
            ' and 44.5 shows as 44.
            tb.Value = CInt(value)
            acf.DropDownControl(tb)

            EditValue = CSng(tb.Value)
            tb.Dispose()
            tb = Nothing

        End Function

        ''' <summary>
        ''' Closing on mouse release ends the wait inside DropDownControl in EditValue, which then
        ''' reads the chosen angle.
        ''' </summary>
        Private Sub tb_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tb.MouseUp
            If acf IsNot Nothing Then
                acf.CloseDropDown()
            End If
        End Sub

        Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
            Dim rad As Single = (CSng(e.Value) * CSng(Math.PI)) / 180
            Dim r1 As Rectangle = e.Bounds
            Dim raggio As Single
            Dim p1, p2 As PointF

            ' The disc radius is half the shorter side of the box, so the disc still fits when the
            ' box is not square.
            raggio = Math.Min(r1.Width, r1.Height) / 2.0F
            p1 = New PointF((r1.Width) / 2, (r1.Height) / 2)

            ' Y is subtracted because screen y grows downward, which makes angles turn
            ' counter-clockwise from the right: 0° points right, and 90° gives cos 0 and sin 1, a
            ' line straight up to the top of the disc.
            p2 = New PointF(p1.X + Math.Cos(rad) * raggio, _
                p1.Y - Math.Sin(rad) * raggio)

            e.Graphics.FillRectangle(Brushes.Black, r1)
            e.Graphics.TranslateTransform(r1.X, r1.Y) ' what follows is drawn from the corner of the box the grid gives
            e.Graphics.FillEllipse(Brushes.White, (r1.Width / 2.0F) - raggio, (r1.Height / 2.0F) - raggio, raggio * 2, raggio * 2)
            e.Graphics.DrawLine(Pens.Red, p1, p2)
            e.Graphics.TranslateTransform(-r1.X, -r1.Y)

        End Sub
    End Class


End Namespace
