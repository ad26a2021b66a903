' Lets a property grid edit a whole-number value from 0 to 100 through a TrackBarValue shown in a
' drop-down, and draws a small slider preview beside the value. EditValue saves the editor service
' and the track bar in fields so that Tb_MouseUp can close the drop-down when the mouse is
' released. PaintValue turns the current value into a tick height inside the preview box.
Imports System.Windows.Forms.Design
Imports DraleVik.TrackBarValue
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Design
Imports System.Windows.Forms

Namespace DraleVik
Class HSliderBorderWidthEditor
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle

        If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then

            Return UITypeEditorEditStyle.DropDown

        End If
        Return MyBase.GetEditStyle(context)
    End Function

    ''' <summary>
    ''' WithEvents ties Tb_MouseUp to whichever track bar is assigned here, and a new one is
    ''' assigned on each edit.
    ''' </summary>
    Private WithEvents tb As TrackBarValue
    Private IWindowsFormsEditorService1 As IWindowsFormsEditorService

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, provider As IServiceProvider, Value As Object) As Object

        If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then

            Return Value

        End If

        IWindowsFormsEditorService1 = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        If IWindowsFormsEditorService1 Is Nothing Then

            Return Value

        End If

        tb = New TrackBarValue

        tb.Unita = ""
        tb.Max = 100
        tb.Min = 0
        tb.Value = CShort(Value)

        ' Blocks until CloseDropDown runs, normally from Tb_MouseUp, so one mouse release on the
        ' slider commits the value.
        IWindowsFormsEditorService1.DropDownControl(tb)

        ' The position is read before the control is disposed and is boxed as a Short.
        Dim tmp As Object = CShort(tb.Value)

        tb.Dispose()
        tb = Nothing

        Return tmp

    End Function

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
        ' Maps 0–100 onto a tick height from 14 down to 0. Value 50 gives 50 / 7.142 ≈ 7.0, so i =
        ' 7, and value 100 gives 14.0017, which rounds to 14, so i = 0.
        i = 14 - CInt(e.Value / 7.142)
        With e
            Dim r As Rectangle = .Bounds
            .Graphics.FillRectangle(Brushes.Black, r)
            .Graphics.TranslateTransform(r.X, r.Y) ' what follows is drawn from the corner of the box the grid gives


            Dim p1 As New PointF(r.Width / 2 + 1, 0)
            Dim p2 As New PointF(r.Width / 2 + 1, r.Height)

            Dim myp As New Pen(Color.White, 10)
            .Graphics.DrawLine(myp, p1, p2)
            myp.Dispose()

            Dim p3 As New PointF(r.Width / 2 - 5, i)
            Dim p4 As New PointF(r.Width / 2 + 5, i)

            .Graphics.DrawLine(Pens.Red, p3, p4)
            ' Undoes the earlier shift so the caller's Graphics keeps its original transform.
            .Graphics.TranslateTransform(-r.X, -r.Y)

        End With

    End Sub

End Class
End Namespace
