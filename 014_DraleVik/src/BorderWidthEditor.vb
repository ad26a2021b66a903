' Lets a property grid edit a whole-number value from 0 to 100 with a drop-down TrackBarValue, and
' draws a small gauge beside the value. EditValue stores the editor service in wind and the slider
' in tb. The MouseUp handler uses wind to close the drop-down, which lets EditValue read the
' slider and return it as a Short. PaintValue works only from the value it is given.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms.Design


Namespace DraleVik
Friend Class BorderWidthEditor
    Inherits UITypeEditor


    ''' <summary>
    ''' WithEvents ties tbmouseup to whichever TrackBarValue is held here, and clearing it after
    ''' editing unhooks the handler.
    ''' </summary>
    Dim WithEvents tb As TrackBarValue
    Dim wind As IWindowsFormsEditorService

    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then
            Return UITypeEditorEditStyle.DropDown
        Else
            Return MyBase.GetEditStyle(context)
        End If
    End Function

    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal Value As Object) As Object

        If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
            Return Value
        End If

        ' Without the editor service there is no way to show a drop-down, so the value comes back
        ' unchanged.
        wind = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        If wind Is Nothing Then
            Return Value
        End If

        tb = New TrackBarValue
        tb.Unita = ""
        tb.Max = 100
        tb.Min = 0

        ' CShort throws if the current value cannot be turned into a Short.
        tb.Value = CShort(Value)

        ' DropDownControl blocks until the drop-down closes, normally through tbmouseup, so the
        ' next line reads the final slider position.
        wind.DropDownControl(tb)

        Dim a As Object = CShort(tb.Value)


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
        ' Maps the value to the height of the red tick: 0 gives 14, 50 gives 14 - 7 = 7, and 100
        ' gives 14 - CInt(14.0016) = 0, so larger widths sit higher.
        Dim bt As Single = 14 - CType(e.Value / 7.142, Integer)
        Dim a As PointF
        Dim i As PointF

        e.Graphics.FillRectangle(Brushes.Black, r)
        e.Graphics.TranslateTransform(r.X, r.Y) ' what follows is drawn from the corner of the box the grid gives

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
        ' Undoes the shift so that the grid's later drawing on the same Graphics is not offset.
        e.Graphics.TranslateTransform(-r.X, -r.Y)

    End Sub

End Class
End Namespace
