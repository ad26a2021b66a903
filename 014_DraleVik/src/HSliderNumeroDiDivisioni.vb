' Lets a property grid edit a whole-number value from 1 to 1000 through a drop-down TrackBarValue,
' and shows a small slider preview beside the value. EditValue converts the incoming value, shows
' the track bar and returns its final position as a Short. Tb_MouseUp closes the drop-down through
' the editor service saved in a field, and PaintValue turns the value into a tick height.
Imports System.ComponentModel.Design
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports DraleVik.TrackBarValue
Imports System.Drawing
Imports System.Drawing.Design
Imports System.Windows.Forms

Namespace DraleVik
Class HSliderNumeroDiDivisioni
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        ' With no component instance there is nothing to edit, so the base style is used.
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then
            Return UITypeEditorEditStyle.DropDown
        End If
        Return MyBase.GetEditStyle(context)
    End Function

    Private WithEvents tb As TrackBarValue
    Private IWindowsFormsEditorService1 As IWindowsFormsEditorService
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
        If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
            Return value
        End If
        IWindowsFormsEditorService1 = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
        If IWindowsFormsEditorService1 Is Nothing Then
            Return value
        End If

        tb = New TrackBarValue

        tb.Unita = ""
        tb.Max = 1000
        tb.Min = 1
        ' Going through CDbl first also accepts numeric text or floating-point values and rounds
        ' them to a whole number, so 2.6 becomes 3.
        tb.Value = CInt(CDbl(value))
        IWindowsFormsEditorService1.DropDownControl(tb)
        ' A Short can hold the 1000 maximum, and the position is read before the control is
        ' disposed.
        Dim tmp As Object = CShort(tb.Value)
        tb.Dispose()
        tb = Nothing
        Return tmp
    End Function

    ''' <summary>
    ''' Releasing the mouse on the slider ends the modal drop-down, so EditValue continues past
    ''' DropDownControl.
    ''' </summary>
    Private Sub Tb_MouseUp(sender As Object, e As MouseEventArgs) Handles tb.MouseUp
        If IWindowsFormsEditorService1 IsNot Nothing Then
            IWindowsFormsEditorService1.CloseDropDown()
        End If
    End Sub

    Public Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Sub PaintValue(e As PaintValueEventArgs)
        Dim i As Single
        ' Splits the 1–1000 range into steps of about 71.4. Value 500 gives 7.0, so the tick sits
        ' at y = 6, and value 1 gives 0, so it sits at y = 13.
        i = 13 - CInt(e.Value / 71.42857)
        With e

            Dim r As Rectangle = .Bounds
            .Graphics.FillRectangle(Brushes.Black, r)
            .Graphics.TranslateTransform(r.X, r.Y) ' what follows is drawn from the corner of the box the grid gives


            Dim p1 As New PointF(r.Width / 2 + 1, 0)
            Dim p2 As New PointF(r.Width / 2 + 1, r.Height)

            ' A 10-pixel white pen draws the slider's track down the middle of the box, and the
            ' red tick is then drawn across it.
            Dim myp As New Pen(Color.White, 10)
            .Graphics.DrawLine(myp, p1, p2)
            myp.Dispose()

            Dim p3 As New PointF(r.Width / 2 - 5, i)
            Dim p4 As New PointF(r.Width / 2 + 5, i)

            .Graphics.DrawLine(Pens.Red, p3, p4)
            .Graphics.TranslateTransform(-r.X, -r.Y)
        End With
    End Sub

End Class
End Namespace
