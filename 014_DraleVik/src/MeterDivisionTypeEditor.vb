' Edits a division setting in a property grid with a drop-down slider bounded to 1..100 and paints
' a preview tick for it. EditValue waits in DropDownControl until tb_MouseUp closes the drop-down,
' then returns the slider value as a Short; the slider is disposed and cleared after each edit.
#Region "Imported Namespaces"

Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Design

#End Region

Namespace DraleVik

Friend Class MeterDivisionTypeEditor
    Inherits UITypeEditor

    Private WithEvents tb As TrackBarValue
    Private e As System.Windows.Forms.Design.IWindowsFormsEditorService
    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        ' With no context or instance there is nothing to edit, so the base style applies and no
        ' drop-down is offered.
        If Not context Is Nothing AndAlso Not context.Instance Is Nothing Then
            Return System.Drawing.Design.UITypeEditorEditStyle.DropDown
        End If
        Return MyBase.GetEditStyle(context)
    End Function
    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal Value As Object) As Object
        If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
            Return Value
        End If

        e = CType(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), System.Windows.Forms.Design.IWindowsFormsEditorService)

        If e Is Nothing Then Return Value
        tb = New TrackBarValue
        tb.Unita = ""
        tb.Max = 100
        tb.Min = 1
        ' The incoming value is converted to Short before it is given to the slider.
        tb.Value = CShort(CType(Value, Short))

        ' Returns once CloseDropDown is called or focus leaves, so the value read next is the
        ' final choice.
        e.DropDownControl(tb)
        EditValue = CType(tb.Value, Short)

        tb.Dispose()
        tb = Nothing
    End Function
    Private Sub tb_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tb.MouseUp
        If Not Me.e Is Nothing Then Me.e.CloseDropDown()
    End Sub
    Public Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function
    Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
        Dim r As Rectangle = e.Bounds
        Dim p1, p2 As PointF
        Dim s As Single = 14.0F
        ' Tick height from the top: 1 gives 13.87, 50 gives 7.5 and 100 gives 1.
        s -= (13 * CType(e.Value / 100, Single))
        e.Graphics.FillRectangle(Brushes.Black, r)
        e.Graphics.TranslateTransform(r.X, r.Y) ' what follows is drawn from the corner of the box the grid gives
        p1 = New PointF((r.Width / 2) + 1, 0)
        p2 = New PointF((r.Width / 2) + 1, r.Height)
        Dim p As New Pen(Color.White, 10)
        e.Graphics.DrawLine(p, p1, p2)
        p.Dispose()
        p1 = New PointF((r.Width / 2) - 5, s)
        p2 = New PointF((r.Width / 2) + 5, s)
        e.Graphics.DrawLine(Pens.Red, p1, p2)
        ' Restores the original transform for whatever draws next.
        e.Graphics.TranslateTransform(-r.X, -r.Y)
    End Sub

End Class
End Namespace
