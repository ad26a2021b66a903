' Provides PropertyGrid design-time support: two type converters make option objects expandable,
' and two drop-down editors let a user pick a color or a Shapes value and show a preview. Each
' editor gets the IWindowsFormsEditorService from the provider and shows its control with
' DropDownControl, which blocks until the drop-down closes. It then reads the chosen value back
' from the control and disposes the control. The service is kept in a field so that the control's
' MouseUp handler, wired through a WithEvents field, can close the drop-down.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

Namespace DraleVik

''' <summary>
''' Makes the grid show an expand box whose children are the descriptors of SwitchColorOptions; the
''' context, value and attributes arguments are ignored.
''' </summary>
Public Class SwitchColorOptionsTypeConverter
    Inherits TypeConverter

    Public Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function


    ' Define custom properties to appear in the PropertyGrid and their attributes.
    Public Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As Attribute) As PropertyDescriptorCollection

        'Return the properties of the options type.
        Return TypeDescriptor.GetProperties(GetType(SwitchColorOptions))
    End Function
End Class
''' <summary>
''' Same expandable-property pattern as above, exposing the descriptors of TextOptionsHS.
''' </summary>
Public Class TextOptionsHSTypeConverter
    Inherits TypeConverter

    Public Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function


    ' Define custom properties to appear in the PropertyGrid and their attributes.
    Public Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As Attribute) As PropertyDescriptorCollection

        'Return the properties of the options type.
        Return TypeDescriptor.GetProperties(GetType(TextOptionsHS))
    End Function

End Class
Public Class HSwitchColorEditor

    Inherits UITypeEditor
    ''' <summary>
    ''' Offers a drop-down only when there is a live instance being edited, otherwise defers to the
    ''' base style.
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If (Not context Is Nothing) AndAlso (Not context.Instance Is Nothing) Then
            Return UITypeEditorEditStyle.DropDown
        End If

        Return MyBase.GetEditStyle(context)
    End Function 'GetEditStyle

    Private WithEvents sc As SetColor
    Dim res As IWindowsFormsEditorService
    ''' <summary>
    ''' Any missing context, instance, provider or editor service returns the incoming value
    ''' unchanged, so the property keeps its old color.
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal Value As Object) As Object
        If (context Is Nothing) OrElse (context.Instance Is Nothing) OrElse (provider Is Nothing) Then
            Return Value
        End If
        ' Get IWindowsFormsEditorService to display Drop down Window.

        res = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
        If (res Is Nothing) Then
            Return Value
        End If
        ' Display DropDown Window.
        sc = New SetColor
        ' The control is preloaded with the current color; each trackbar and label gets one ARGB
        ' byte (0–255), and labelColor shows the color itself.
        sc.colore = CType(Value, Color)
        sc.old_color = CType(Value, Color)
        sc.trackBarAlpha.Value = Value.A
        sc.lblAlpha.Text = CStr(Value.A)
        sc.trackBarRed.Value = Value.R
        sc.lblRed.Text = CStr(Value.R)
        sc.trackBarGreen.Value = Value.G
        sc.lblGreen.Text = CStr(Value.G)
        sc.trackBarBlue.Value = Value.B
        sc.lblBlue.Text = CStr(Value.B)
        sc.labelColor.BackColor = CType(Value, Color)
        ' After DropDownControl returns, the result is rebuilt from the four trackbars, not from
        ' colore, so the slider positions decide the color: A=255, R=0, G=128, B=0 gives the same
        ' ARGB as Color.Green.
        res.DropDownControl(sc)
        ' After using Window.
        Dim retval As Object = Drawing.Color.FromArgb(sc.trackBarAlpha.Value, sc.trackBarRed.Value, sc.trackBarGreen.Value, sc.trackBarBlue.Value)
        ' Disposed only after the trackbar values have been read.
        sc.Dispose()
        sc = Nothing

        Return retval


    End Function

    ''' <summary>
    ''' Closes the drop-down only when the mouse is released inside the control's top-left 16×16
    ''' pixel corner: (10,5) closes it, (20,5) does not.
    ''' </summary>
    Private Sub Panel2_MouseUp(ByVal e As Object, ByVal g As MouseEventArgs) Handles sc.MouseUp
        If res IsNot Nothing Then
            If (g.X < 16) And (g.Y < 16) Then
                res.CloseDropDown()
            End If

        End If
    End Sub

    ' Indicates whether this editor supports painting a representation
    ' of an object's value.
    Public Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean

        Return True
    End Function

    ''' <summary>
    ''' Fills a rectangle of the cell's size starting at (1,1) with the current color.
    ''' </summary>
    Public Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
        Dim gr As Graphics = e.Graphics()
        Dim brush As New SolidBrush(CType(e.Value, Color))

        gr.FillRectangle(brush, 1, 1, e.Bounds.Width, e.Bounds.Height)
        brush.Dispose()
    End Sub

End Class
Public Class HSwitchTypeEditor

    Inherits UITypeEditor
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If (Not context Is Nothing) AndAlso (Not context.Instance Is Nothing) Then
            Return UITypeEditorEditStyle.DropDown
        End If

        Return MyBase.GetEditStyle(context)
    End Function 'GetEditStyle

    Private WithEvents st As ShapeType
    Dim res As IWindowsFormsEditorService
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal Value As Object) As Object
        ' Any runtime error shows a message box, disposes the drop-down control if it exists and
        ' returns the original value.
        On Error GoTo gestErrore
        If (context Is Nothing) OrElse (context.Instance Is Nothing) OrElse (provider Is Nothing) Then
            Return Value
        End If
        ' Get IWindowsFormsEditorService to display Drop down Window.

        res = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
        If (res Is Nothing) Then
            Return Value
        End If
        ' Display DropDown Window.
        st = New ShapeType
        ' Once the drop-down closes, the chosen shape is read from the control's shp field before
        ' the control is disposed.
        res.DropDownControl(st)
        ' After using Window.
        Dim retval As Object = st.shp
        st.Dispose()
        st = Nothing

        Return retval

gestErrore:
        MsgBox(Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "EditValue")
        If st IsNot Nothing Then
            st.Dispose()
            st = Nothing
        End If
        Return Value

    End Function

    ''' <summary>
    ''' Unlike the color editor, any mouse release on the shape control closes the drop-down.
    ''' </summary>
    Private Sub ShapeType_MouseUp(ByVal e As Object, ByVal g As MouseEventArgs) Handles st.MouseUp
        If res IsNot Nothing Then


            res.CloseDropDown()

        End If
    End Sub
    ' Indicates whether this editor supports painting a representation
    ' of an object's value.
    Public Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean

        Return True
    End Function

    Public Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
        ' Draws off-screen on a bitmap 4 pixels larger than the cell, with the path sized 5 pixels
        ' smaller. A 20×13 cell gives a 24×17 bitmap and a 15×8 path, filled yellow and outlined
        ' red. A cell-sized part of the bitmap is then copied at offset (3,3).
        Dim bm As New Bitmap(e.Bounds.Width + 4, e.Bounds.Height + 4, e.Graphics)
        Dim gra As Graphics = Graphics.FromImage(bm)
        Dim shap As Shapes = CType(e.Value, Shapes)


        Dim grip As New Drawing2D.GraphicsPath
        grip = Varie.CreateShapePathSmall(grip, shap, e.Bounds.Width - 5, e.Bounds.Height - 5)
        gra.FillPath(Brushes.Yellow, grip)
        gra.DrawPath(Pens.Red, grip)
        e.Graphics.DrawImage(bm, 3, 3, New Rectangle(New Point(0, 0), New Size(e.Bounds.Width, e.Bounds.Height)), GraphicsUnit.Pixel)
        grip.Dispose()
        gra.Dispose()
        bm.Dispose()
    End Sub
End Class
End Namespace
