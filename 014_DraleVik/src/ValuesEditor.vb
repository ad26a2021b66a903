' Lets the property grid set a value between -1,000,000,000 and 1,000,000,000 through a drop-down
' TrackBarValue, and shows a marker for it. EditValue fetches the editor service before showing
' the slider. The MouseUp handler relies on that same stored service to close the drop-down and
' return control to EditValue, which then hands back the slider position as a Single.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms.Design


Namespace DraleVik
Friend Class ValuesEditor
    Inherits UITypeEditor


    Dim WithEvents tb As TrackBarValue
    Dim wind As IWindowsFormsEditorService

    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then
            Return UITypeEditorEditStyle.DropDown
        Else
            Return MyBase.GetEditStyle(context)
        End If
    End Function

    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object

        If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
            Return value
        End If

        wind = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        If wind Is Nothing Then
            Return value
        End If

        ' A fresh slider is built on every edit and disposed at the end, so no slider state
        ' carries over between edits.
        tb = New TrackBarValue
        tb.Unita = ""
        tb.Max = 1000000000
        tb.Min = -1000000000

        tb.Value = CInt(CDbl(value))

        wind.DropDownControl(tb)

        ' The result is returned as a Single, which keeps about seven significant digits at this
        ' range, so 123456789 comes back as 123456792.
        Dim a As Object = CSng(tb.Value)


        tb.Dispose()
        tb = Nothing

        Return a

    End Function


    Private Sub tbmouseup(ByVal e As Object, _
                          ByVal g As System.Windows.Forms.MouseEventArgs) _
                          Handles tb.MouseUp

        If wind IsNot Nothing Then
            wind.CloseDropDown()
        End If

    End Sub

    Public Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)

        Dim r As Rectangle = e.Bounds
        ' CType rounds value / 200,000,000 to a whole step. So 0 gives 7, 1,000,000,000 gives 7 -
        ' 5 = 2, and -1,000,000,000 gives 7 + 5 = 12, while every value within ±100,000,000 stays
        ' at 7.
        Dim bt As Single = 7 - CType(e.Value / 200000000, Integer)
        Dim a As PointF
        Dim i As PointF

        e.Graphics.FillRectangle(Brushes.Black, r)
        e.Graphics.TranslateTransform(r.X, r.Y) ' what follows is drawn from the corner of the box the grid gives


        ' The white stripe runs the full height of the box near its horizontal centre, forming the
        ' track that the red tick crosses.
        a = New PointF(r.Width / 2 + 1, 0)
        i = New PointF(r.Width / 2 + 1, r.Height)

        Dim scrittorino As New Pen(Color.White, 10.0F)

        e.Graphics.DrawLine(scrittorino, a, i)

        scrittorino.Dispose()

        Dim PiccoSup As PointF
        Dim piccoinf As PointF

        PiccoSup = New PointF(CSng(r.Width / 2 - 5), bt)
        piccoinf = New PointF(CSng(r.Width / 2 + 5), bt)

        e.Graphics.DrawLine(Pens.Red, PiccoSup, piccoinf)
        ' Restores the Graphics origin that was shifted above, before the grid draws anything
        ' else.
        e.Graphics.TranslateTransform(-r.X, -r.Y)

    End Sub
End Class
End Namespace
