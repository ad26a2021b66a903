' Lets a property grid edit a Color through a SetColor drop-down and paints the current colour as
' a swatch beside the value. EditValue gets the editor service and loads the incoming colour into
' the drop-down's four track bars, their labels and the preview label. It then waits in
' DropDownControl until the drop-down closes. A mouse release in the drop-down's top-left 16 by 16
' pixel corner closes it through the stored service, and the ARGB colour is then rebuilt from the
' track bar positions.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Namespace DraleVik

Public Class LedColorEditor

   Inherits System.Drawing.Design.UITypeEditor

   ''' <summary>
   ''' Created anew for each edit and disposed afterwards; WithEvents routes its mouse releases to
   ''' sc_MouseUp.
   ''' </summary>
   Private WithEvents sc As SetColor
   ''' <summary>
   ''' Kept as a field so the mouse handler can close the drop-down that EditValue opened.
   ''' </summary>
   Private edSvc As IWindowsFormsEditorService

   Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
      ' A drop-down is offered only when the grid supplies an instance; otherwise the base style
      ' applies.
      If (Not context Is Nothing) AndAlso (Not context.Instance Is Nothing) Then Return UITypeEditorEditStyle.DropDown
      Return MyBase.GetEditStyle(context)
   End Function

   Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal Value As Object) As Object

      ' Without a context, an instance or a provider, the value comes back unchanged.
      If (context Is Nothing) OrElse (context.Instance Is Nothing) OrElse (provider Is Nothing) Then Return Value

      edSvc = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

      If (edSvc Is Nothing) Then Return Value
      sc = New SetColor
      sc.colore = DirectCast(Value, Drawing.Color)
      sc.old_color = DirectCast(Value, Drawing.Color)

      '-- set current controls values
      sc.trackBarAlpha.Value = Value.A : sc.lblAlpha.Text = Value.A
      sc.trackBarRed.Value = Value.R : sc.lblRed.Text = Value.R
      sc.trackBarGreen.Value = Value.G : sc.lblGreen.Text = Value.G
      sc.trackBarBlue.Value = Value.B : sc.lblBlue.Text = Value.B
      sc.labelColor.BackColor = DirectCast(Value, Drawing.Color)
      ' DropDownControl returns only after the drop-down closes, so the next line reads the final
      ' track bar positions.
      edSvc.DropDownControl(sc)

      ' The result comes from the four track bars; for example, positions 255, 255, 0, 0 give
      ' opaque red.
      EditValue = Color.FromArgb(sc.trackBarAlpha.Value, sc.trackBarRed.Value, sc.trackBarGreen.Value, sc.trackBarBlue.Value)

      sc.Dispose() : sc = Nothing
   End Function

   Private Sub sc_MouseUp(ByVal e As Object, ByVal g As MouseEventArgs) Handles sc.MouseUp
      ' Only a release inside the 16 by 16 corner closes the drop-down; for example, X 10 and Y 20
      ' leave it open.
      If (edSvc IsNot Nothing) AndAlso (g.X < 16 And g.Y < 16) Then
         edSvc.CloseDropDown()
      End If
   End Sub

   Public Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return True
   End Function

   Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
      Dim g As Graphics = e.Graphics
      Dim blackbrush As New SolidBrush(DirectCast(e.Value, Drawing.Color))
      ' The swatch fills the preview box the grid gives with the current colour.
      g.FillRectangle(blackbrush, e.Bounds)
      blackbrush.Dispose()
   End Sub

End Class
End Namespace
