' Implements a property-grid editor for color values. It opens a drop-down SetColor control whose
' alpha, red, green and blue track bars and labels are seeded from the current value. The result
' is then rebuilt from the final track bar positions. Releasing the mouse in the control's
' top-left 16x16 corner closes the drop-down. The editor also paints a swatch of the value beside
' the property.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms


Namespace DraleVik

    Public Class MeterColorEditor
        Inherits System.Drawing.Design.UITypeEditor

        Private WithEvents sc As SetColor
        Private aih As System.Windows.Forms.Design.IWindowsFormsEditorService

        Public Sub New()
            MyBase.New()
        End Sub

        Overloads Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            ' Offers the drop-down only when an object is being edited; otherwise falls back to
            ' the base style.
            If Not (context Is Nothing) AndAlso Not (context.Instance Is Nothing) Then
                Return System.Drawing.Design.UITypeEditorEditStyle.DropDown
            End If

            Return MyBase.GetEditStyle(context)
        End Function

        Overloads Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal Value As [Object]) As [Object]
            ' Without a context, instance or provider, the value is returned unchanged, so the
            ' property keeps its color.
            If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
                Return Value
            End If

            aih = CType(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)),  _
            System.Windows.Forms.Design.IWindowsFormsEditorService)

            If aih Is Nothing Then
                Return Value
            End If

            ' A new control is made for each edit; the field lets sc_MouseUp see it.
            sc = New SetColor
            sc.colore = Value
            sc.old_color = Value
            sc.trackBarAlpha.Value = Value.A
            sc.lblAlpha.Text = Value.A
            sc.trackBarRed.Value = Value.R
            sc.lblRed.Text = Value.R
            sc.trackBarGreen.Value = Value.G
            sc.lblGreen.Text = Value.G
            sc.trackBarBlue.Value = Value.B
            sc.lblBlue.Text = Value.B
            sc.labelColor.BackColor = Value

            ' DropDownControl blocks until the drop-down closes, so the track bars read next hold
            ' the user's final choice.
            aih.DropDownControl(sc)

            ' Alpha 255, red 0, green 128, blue 0 yields an opaque color with green 128.
            Dim val As Object = Color.FromArgb(sc.trackBarAlpha.Value, sc.trackBarRed.Value, _
                                     sc.trackBarGreen.Value, sc.trackBarBlue.Value)

            sc.Dispose()
            sc = Nothing

            Return val

        End Function

        Private Sub sc_MouseUp(ByVal e As Object, ByVal g As System.Windows.Forms.MouseEventArgs) Handles sc.MouseUp
            ' A release at (10,5) closes the drop-down; one at (20,5) does not.
            If aih IsNot Nothing AndAlso (g.X < 16 And g.Y < 16) Then aih.CloseDropDown()
        End Sub

        Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
            Dim g As Graphics = e.Graphics
            Dim b As New SolidBrush(e.Value)
            g.FillRectangle(b, e.Bounds)
            b.Dispose()
        End Sub

    End Class

End Namespace
