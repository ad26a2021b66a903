' Edits an angle in degrees in a property grid with a drop-down slider from 0 to 360 and paints a
' dial preview. EditValue waits in DropDownControl until tb_MouseUp closes the drop-down and
' returns the slider value as a Single; PaintValue draws a white disc with a red radius pointing
' at the angle.
#Region "Imported Namespace"

Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Design
#End Region

Namespace DraleVik

Friend Class MeterRotateAngleEditor
    Inherits UITypeEditor
    Private WithEvents tb As TrackBarValue
    Private e As System.Windows.Forms.Design.IWindowsFormsEditorService

#Region "GetEditStyle"
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If Not context Is Nothing AndAlso Not context.Instance Is Nothing Then
            Return UITypeEditorEditStyle.DropDown
        End If
        Return MyBase.GetEditStyle(context)
    End Function
#End Region

#Region "EditValue"
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
            Return value
        End If

        e = CType(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), _
        System.Windows.Forms.Design.IWindowsFormsEditorService)

        If e Is Nothing Then Return value
        tb = New TrackBarValue
        tb.Unita = "°"
        tb.Max = 360
        tb.Min = 0
        ' CInt rounds the Single angle, so 250.5 starts the slider at 250.
        tb.Value = CInt(value)

        e.DropDownControl(tb)
        EditValue = CSng(tb.Value)

        tb.Dispose()
        tb = Nothing
    End Function

    Private Sub tb_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tb.MouseUp
        If Not Me.e Is Nothing Then Me.e.CloseDropDown()
    End Sub
#End Region

#Region "GetPaintValueSupported"
    Public Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
#End Region

#Region "ValuePaint"
    Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
        ' Degrees to radians: 90 becomes about 1.571.
        Dim i As Single = CSng(e.Value) * CSng(System.Math.PI) / 180
        Dim r As Rectangle = e.Bounds
        Dim cx As Single = System.Math.Min(r.Width, r.Height) / 2.0!
        ' The centre is in box-local coordinates, which the TranslateTransform below makes
        ' correct.
        Dim c As PointF = New PointF(r.Width / 2.0!, r.Height / 2.0!)
        ' Y is subtracted because screen Y grows downward, so angles run anticlockwise from the
        ' right: 0 points right and 90 points straight up.
        Dim p As PointF = New PointF(CSng(c.X + System.Math.Cos(i) * cx), CSng(c.Y - System.Math.Sin(i) * cx))

        e.Graphics.FillRectangle(Brushes.Black, r)
        e.Graphics.TranslateTransform(r.X, r.Y) ' what follows is drawn from the corner of the box the grid gives
        ' The disc's diameter is the shorter side of the box, so the pointer tip lands on its
        ' edge.
        e.Graphics.FillEllipse(Brushes.White, (r.Width / 2.0!) - cx, (r.Height / 2.0!) - cx, cx * 2, cx * 2)
        e.Graphics.DrawLine(Pens.Red, c, p)
        e.Graphics.TranslateTransform(-r.X, -r.Y)
    End Sub
#End Region
End Class
End Namespace
