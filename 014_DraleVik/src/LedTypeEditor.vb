' Lets a property grid pick a Shapes value from a ShapeType drop-down and paints a small preview
' of the current shape. EditValue gets the editor service, shows the drop-down and, once it
' closes, returns the drop-down's shp value. Any runtime error is shown in a message box, and the
' original value is kept. Any mouse release on the drop-down closes it. PaintValue builds the
' shape path with Varie.CreateShapePathSmall, fills it yellow and outlines it red in an off-screen
' bitmap, then copies that bitmap into the grid's preview box.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports System.Drawing.Drawing2D

 Namespace DraleVik

Public Class LedTypeEditor

   Inherits System.Drawing.Design.UITypeEditor

   ''' <summary>
   ''' Created anew for each edit and disposed afterwards; WithEvents routes its mouse releases to
   ''' st_MouseUp.
   ''' </summary>
   Private WithEvents st As ShapeType
   Private edSvc As IWindowsFormsEditorService

   Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
      If (Not context Is Nothing) AndAlso (Not context.Instance Is Nothing) Then Return UITypeEditorEditStyle.DropDown
      Return MyBase.GetEditStyle(context)
   End Function

   Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal Value As Object) As Object
    ' Any error jumps to errore, which shows the message and returns the incoming value.
    On Error GoTo errore
      If (context Is Nothing) OrElse (context.Instance Is Nothing) OrElse (provider Is Nothing) Then Return Value

      edSvc = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
      If (edSvc Is Nothing) Then Return Value

      st = New ShapeType
      ' Waits until the drop-down closes; after that, shp holds the chosen shape.
      edSvc.DropDownControl(st)

      EditValue = st.shp
      st.Dispose() : st = Nothing
      ' Leaving here keeps a normal run from falling into the error handler below.
      Exit Function
errore:
      MsgBox(Err.Description, vbCritical, "EditValue")
      EditValue = Value
   End Function

   Private Sub st_MouseUp(ByVal e As Object, ByVal g As System.Windows.Forms.MouseEventArgs) Handles st.MouseUp
      ' Any release anywhere on the drop-down closes it, with no position check.
      If (edSvc IsNot Nothing) Then
         edSvc.CloseDropDown()
      End If
   End Sub

   Public Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
      Return True
   End Function

   Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
      ' The bitmap is 4 px larger than the box and the path 5 px smaller; for example, a 20 by 16
      ' box gives a 24 by 20 bitmap and a 15 by 11 shape.
      Dim w = e.Bounds.Width + 4
      Dim h = e.Bounds.Height + 4
      Dim myGraphics As New Bitmap(w, h, e.Graphics)

      Dim g As Graphics = Graphics.FromImage(myGraphics)
      Dim tipo As Shapes = CType(e.Value, Shapes)
      Dim gr_path As New GraphicsPath
      gr_path = Varie.CreateShapePathSmall(gr_path, tipo, e.Bounds.Width - 5, e.Bounds.Height - 5)
      g.FillPath(Brushes.Yellow, gr_path)
      g.DrawPath(Pens.Red, gr_path)

      ' Only the bounds-sized top-left part of the bitmap is copied, drawn 3 px in from the box's corner.
      e.Graphics.DrawImage(myGraphics, e.Bounds.X + 3, e.Bounds.Y + 3, New Rectangle(New Point(0, 0), New Size(e.Bounds.Width, e.Bounds.Height)), GraphicsUnit.Pixel)
      gr_path.Dispose()
      g.Dispose()
      myGraphics.Dispose()
   End Sub

End Class
End Namespace
