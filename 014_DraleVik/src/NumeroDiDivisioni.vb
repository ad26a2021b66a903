' Edits a count from 1 to 1000 in the property grid through a drop-down TrackBarValue, and paints
' a marker whose height follows the count. EditValue keeps the editor service and the slider in
' fields so the slider's MouseUp handler can close the drop-down. Once the drop-down closes,
' EditValue reads the slider, converts its value to Short and disposes it.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports System.Windows.Forms.Design


Namespace DraleVik
Friend Class NumeroDiDivisioni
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

        ' Outside a grid with a selected object there is nothing to edit, so the incoming value is
        ' handed back untouched.
        If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
            Return value
        End If

        wind = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        If wind Is Nothing Then
            Return value
        End If

        tb = New TrackBarValue
        tb.Unita = ""
        tb.Max = 1000
        tb.Min = 1

        ' CDbl followed by CInt rounds a fractional value to the nearest whole number, with halves
        ' going to the even one, so 2.5 gives 2.
        tb.Value = CInt(CDbl(value))

        wind.DropDownControl(tb)

        ' A Short holds the whole 1 to 1000 range of the slider.
        Dim a As Object = CShort(tb.Value)


        tb.Dispose()
        tb = Nothing

        Return a

    End Function


    ''' <summary>
    ''' Releasing the mouse on the slider ends the edit. wind is assigned only in EditValue, after
    ''' the service has been found.
    ''' </summary>
    Private Sub tbmouseup(ByVal e As Object, _
                          ByVal g As System.Windows.Forms.MouseEventArgs) _
                          Handles tb.MouseUp

        If wind IsNot Nothing Then
            wind.CloseDropDown()
        End If

    End Sub

    ''' <summary>
    ''' Returning True makes the grid call PaintValue for the small box beside the value.
    ''' </summary>
    Public Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)

        Dim r As Rectangle = e.Bounds
        ' A count of 1 gives 13 - CInt(0.014) = 13, near the bottom of the box, and 500 gives 13 -
        ' 7 = 6.
        Dim bt As Single = 13 - CType(e.Value / 71.42857, Integer)
        Dim a As PointF
        Dim i As PointF

        e.Graphics.FillRectangle(Brushes.Black, r)
        e.Graphics.TranslateTransform(r.X, r.Y) ' what follows is drawn from the corner of the box the grid gives

        a = New PointF(r.Width / 2 + 1, 0)
        i = New PointF(r.Width / 2 + 1, r.Height)

        ' This pen is created here, so it is disposed after use; Pens.Red below is a shared pen
        ' and is not disposed.
        Dim scrittorino As New Pen(Color.White, 10.0F)

        e.Graphics.DrawLine(scrittorino, a, i)

        scrittorino.Dispose()

        Dim PiccoSup As PointF
        Dim piccoinf As PointF

        PiccoSup = New PointF(CSng(r.Width / 2 - 5), bt)
        piccoinf = New PointF(CSng(r.Width / 2 + 5), bt)

        e.Graphics.DrawLine(Pens.Red, PiccoSup, piccoinf)
        e.Graphics.TranslateTransform(-r.X, -r.Y)

    End Sub
End Class
End Namespace
