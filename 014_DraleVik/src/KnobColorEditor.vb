' Provides a design-time property editor for Color values that opens a SetColor control as a
' drop-down with alpha, red, green and blue sliders, and paints a swatch of the current color in
' the property grid. EditValue loads the value into the control, waits while the drop-down is
' open, then builds the result from the four slider positions. A mouse-up in the control's
' top-left 16-pixel corner closes the drop-down early.
Imports System.Windows.Forms.Design

Namespace DraleVik
Public Class KnobColorEditor
    Inherits System.Drawing.Design.UITypeEditor
    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        ' The drop-down is offered only when a real instance is being edited; otherwise the base
        ' style applies.
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then
            Return System.Drawing.Design.UITypeEditorEditStyle.DropDown
        End If
        Return MyBase.GetEditStyle(context)
    End Function

    Dim WithEvents sc As SetColor
    Dim dbs As IWindowsFormsEditorService
    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal Value As Object) As Object
        ' Without a context, an instance or an editor service, the incoming value is returned
        ' unchanged.
        If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
            Return Value
        End If
        dbs = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
        If dbs Is Nothing Then
            Return Value
        End If
        sc = New SetColor

        sc.colore = CType(Value, System.Drawing.Color)
        sc.old_color = CType(Value, System.Drawing.Color)

        sc.trackBarAlpha.Value = Value.A
        sc.lblAlpha.Text = CStr(Value.A)
        sc.trackBarRed.Value = Value.R
        sc.lblRed.Text = CStr(Value.R)
        sc.trackBarGreen.Value = Value.G
        sc.lblGreen.Text = CStr(Value.G)
        sc.trackBarBlue.Value = Value.B
        sc.lblBlue.Text = CStr(Value.B)
        sc.labelColor.BackColor = CType(Value, System.Drawing.Color)
        ' DropDownControl returns only after the drop-down closes, so the sliders are read
        ' afterwards, and the result comes from their final positions rather than from colore.
        dbs.DropDownControl(sc)
        Dim smt As Object = Color.FromArgb(sc.trackBarAlpha.Value, sc.trackBarRed.Value, sc.trackBarGreen.Value, sc.trackBarBlue.Value)
        sc.Dispose()
        sc = Nothing
        Return smt
    End Function

    Private Sub labelCancel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sc.MouseUp
        If dbs IsNot Nothing Then
            ' A release at (10, 5) closes the drop-down, but one at (20, 5) does not.
            If e.X < 16 And e.Y < 16 Then
                dbs.CloseDropDown()
            End If
        End If
    End Sub

    Public Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
        Dim g As Graphics = e.Graphics
        Dim b As New SolidBrush(CType(e.Value, System.Drawing.Color))
        g.FillRectangle(b, e.Bounds)
        b.Dispose()
    End Sub

End Class
End Namespace
