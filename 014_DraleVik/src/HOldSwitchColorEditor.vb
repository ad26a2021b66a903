Imports System.ComponentModel.Design
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design



Namespace DraleVik

    ''' <summary>
    ''' Provides support for a custom type editor.
    ''' </summary>

    Public Class HOldSwitchColorEditor
        Inherits UITypeEditor

        ''' <summary>
        ''' A dropdown is offered only when a component instance is being edited; otherwise the base
        ''' editor decides the style.
        ''' </summary>
        Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle

            If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then

                ' We're going to use a fancy dropdown.
                Return UITypeEditorEditStyle.DropDown
            Else

                ' Use whatever the base tells us.
                Return MyBase.GetEditStyle(context)
            End If
        End Function


        '/// <summary>
        '/// Holds the current selector control.
        '/// </summary>
        Dim WithEvents sc As SetColor

        ''' <summary>
        ''' Returns the incoming value unchanged when there is no context, instance, provider or
        ''' editor service.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal Value As [Object]) As [Object]

            ' We really need these.
            If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then Return Value

            ' Get an editor service.
            editorService = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If editorService Is Nothing Then Return Value

            ' A fresh SetColor is built for each edit and disposed once the dropdown closes, so sc
            ' only holds a control while it is open.
            sc = New SetColor()

            sc.colore = CType(Value, Color)
            sc.old_color = CType(Value, Color)

            ' Each slider and label is seeded with the current channel (0 to 255), so closing
            ' without moving anything returns the same colour.
            sc.trackBarAlpha.Value = (Value.A)
            sc.lblAlpha.Text = Value.A



            sc.trackBarRed.Value = Value.R
            sc.lblRed.Text = Value.R

            sc.trackBarGreen.Value = Value.G
            sc.lblGreen.Text = Value.G

            sc.trackBarBlue.Value = Value.B
            sc.lblBlue.Text = Value.B

            sc.labelColor.BackColor = CType(Value, Color)

            ' This call blocks until the dropdown closes; the slider values are read only after
            ' that.
            editorService.DropDownControl(sc)
            ' The result comes from the four slider positions, e.g. 255, 255, 0, 0 gives opaque
            ' red.
            Dim ret As Object = Color.FromArgb(sc.trackBarAlpha.Value, sc.trackBarRed.Value, sc.trackBarGreen.Value, sc.trackBarBlue.Value)

            sc.Dispose()
            sc = Nothing
            Return ret
        End Function ' EditValue

        '/// <summary>
        '/// Handles the MouseUp event of the SetColor control.
        '/// </summary>
        '/// <param name="sender">The source of the event.</param>
        '/// <param name="e">The <see cref="MouseEventArgs" /> instance containing the event data.</param>
        Private Sub sc_MouseUp(ByVal sender As [Object], ByVal e As MouseEventArgs) Handles sc.MouseUp
            ' A mouse-up inside the top-left 16 by 16 pixel corner of the selector closes the
            ' dropdown.
            If editorService IsNot Nothing AndAlso (e.X < 16) And (e.Y < 16) Then editorService.CloseDropDown()
        End Sub

        Dim editorService As IWindowsFormsEditorService
        ''' <summary>
        ''' Returning True makes the property grid call PaintValue to draw a swatch beside the
        ''' value.
        ''' </summary>
        Public Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
            Dim g As Graphics = e.Graphics
            Dim br As New SolidBrush(CType(e.Value, Color))
            g.FillRectangle(br, e.Bounds)
            br.Dispose()
        End Sub
    End Class
End Namespace
