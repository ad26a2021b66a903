' Holds appearance settings for a character display: background character code, 3D border style,
' matrix size, and character fore and back colours. Each property setter that stores a value
' raises one event carrying the property's name. A type converter lets a property grid expand
' these settings into sub-properties. Three drop-down UI type editors edit values in the grid: one
' edits colours through a SetColor control, and two edit numbers through a TrackBarValue control.
' Each editor opens its control with IWindowsFormsEditorService.DropDownControl, which waits until
' the drop-down closes, then reads the control back, disposes it, and paints a small preview
' swatch next to the value.
Imports DraleVik.MDisplay
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Imports System.Drawing
Imports DraleVik

Namespace DraleVik
''' <summary>
''' The converter below reports that it supports properties, so the grid shows an instance of this
''' class as an expandable node rather than as a single text value.
''' </summary>
<TypeConverter(GetType(MDisplayAppearanceTypeConverter))> _
Public Class MDisplayAppearance

#Region "   MatrixSizes Enumeration"

    ''' <summary>
    ''' Backed by Byte, so members take the values 0 to 5 in declaration order; ToString writes the
    ''' member name, not the number.
    ''' </summary>
    Public Enum MatrixSizes As Byte
        Tiny
        Small
        Medium
        Large
        ExtraLarge
        Huge
    End Enum

#End Region

#Region "   Variables"

    ''' <summary>
    ''' The setter keeps this within 32 to 127, but the constructor stores its argument unchecked.
    ''' </summary>
    Private m_BackgroundCharCode As Integer
    Private m_Border3DStyle As Border3DStyle

    Private m_MatrixSize As MatrixSizes
    Private m_CharForeColor As Color
    Private m_CharBackColor As Color

#End Region

#Region "   Public Events"
    ''' <summary>
    ''' The argument is the name of the property that was just set, so one handler can react to
    ''' every setting.
    ''' </summary>
    Public Event MDisplayAppearancePropertyChanged(ByVal str As String)

#End Region

#Region "   Properties"


    <CategoryAttribute("Appearance"), MDisplay.DescriptionAttribute("MDisplayBackgroundCharCode")> _
    Public Property BackgroundCharCode() As Integer

        Get
            Return Me.m_BackgroundCharCode
        End Get
        Set(ByVal value As Integer)
            ' Accepts 32 through 127 only. For example, 65 is stored and the event is raised; 200
            ' shows the warning and is stored as 127; 10 is stored as 32. Neither clamped path
            ' raises the event.
            If value > 31 And value < 128 Then
                Me.m_BackgroundCharCode = value
                RaiseEvent MDisplayAppearancePropertyChanged("BackgroundCharCode ")
            Else
                ' MsgBox is modal, so this blocks whichever UI thread is setting the property,
                ' including a designer's property grid.
                MsgBox("32 <= BackgroundCharCode <= 127", MsgBoxStyle.Exclamation, "Warning ")
                If value < 32 Then
                    Me.m_BackgroundCharCode = 32
                ElseIf value > 127 Then
                    Me.m_BackgroundCharCode = 127
                End If
            End If
        End Set

    End Property

    <CategoryAttribute("Appearance"), BrowsableAttribute(True), MDisplay.DescriptionAttribute("XYPlotterBorder3DStyle")> _
    Public Property Border3DStyle() As Border3DStyle
        Get
            Return Me.m_Border3DStyle
        End Get
        Set(ByVal Value As Border3DStyle)
            Me.m_Border3DStyle = Value
            RaiseEvent MDisplayAppearancePropertyChanged("Border3DStyle")
        End Set
    End Property

    <CategoryAttribute("Appearance"), BrowsableAttribute(True), MDisplay.DescriptionAttribute("MDisplayMatrixSize")> _
    Public Property MatrixSize() As MatrixSizes
        Get
            Return Me.m_MatrixSize
        End Get
        Set(ByVal Value As MatrixSizes)
            Me.m_MatrixSize = Value
            RaiseEvent MDisplayAppearancePropertyChanged("MatrixSize")
        End Set
    End Property

    <CategoryAttribute("Appearance"), BrowsableAttribute(True), MDisplay.DescriptionAttribute("MDisplayCharForeColor")> _
    <EditorAttribute(GetType(MDisplayColorEditor), GetType(UITypeEditor))> _
    Public Property CharForeColor() As Color
        Get
            Return Me.m_CharForeColor
        End Get
        Set(ByVal Value As Color)
            Me.m_CharForeColor = Value
            RaiseEvent MDisplayAppearancePropertyChanged("CharForeColor")
        End Set
    End Property

    <CategoryAttribute("Appearance"), BrowsableAttribute(True), MDisplay.DescriptionAttribute("MDisplayCharBackColor")> _
    <EditorAttribute(GetType(MDisplayColorEditor), GetType(UITypeEditor))> _
    Public Property CharBackColor() As Color
        Get
            Return Me.m_CharBackColor
        End Get
        Set(ByVal Value As Color)
            Me.m_CharBackColor = Value
            RaiseEvent MDisplayAppearancePropertyChanged("CharBackColor")
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Fields are written in this order: code, border, back colour, fore colour, size. This differs
    ''' from the constructor's parameter order. Color.ToString for an unnamed colour contains commas
    ''' of its own, so the text does not split cleanly into five fields.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return String.Format("{0},{1},{2},{3},{4}", m_BackgroundCharCode.ToString, _
                                                    m_Border3DStyle.ToString, _
                                                    m_CharBackColor.ToString, _
                                                    m_CharForeColor.ToString, _
                                                    m_MatrixSize.ToString)
    End Function
    ''' <summary>
    ''' Assigns the fields directly, with no range check and no event, so a code outside 32 to 127
    ''' can enter through here.
    ''' </summary>
    Public Sub New(ByVal Border3DStyle As Border3DStyle, ByVal MatrixSize As MatrixSizes, ByVal CharBackColor As Color, ByVal CharForeColor As Color, ByVal BackgroundCharCode As Integer)
        Me.m_MatrixSize = MatrixSize
        Me.m_Border3DStyle = Border3DStyle
        Me.m_CharBackColor = CharBackColor
        Me.m_CharForeColor = CharForeColor
        Me.m_BackgroundCharCode = BackgroundCharCode
    End Sub

End Class

#Region "   MDisplayAppearance TypeConverter"

Public Class MDisplayAppearanceTypeConverter : Inherits TypeConverter

    Public Overloads Overrides Function GetPropertiesSupported( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True

    End Function

    Public Overloads Overrides Function GetProperties( _
        ByVal context As ITypeDescriptorContext, _
        ByVal value As Object, _
        ByVal attributes() As Attribute) As PropertyDescriptorCollection

        ' Ignores both the instance and the attribute filter, and returns the descriptors of the
        ' class's own public properties for every value.
        Return TypeDescriptor.GetProperties(GetType(MDisplayAppearance))

    End Function

End Class

#End Region

#Region "   MDisplay ColorEditor"
Public Class MDisplayColorEditor : Inherits UITypeEditor

    ''' <summary>
    ''' Declared WithEvents so that Control_MouseUp can handle the MouseUp event of each new
    ''' SetColor control assigned here.
    ''' </summary>
    Private WithEvents sc As SetColor
    Private m_Interface As IWindowsFormsEditorService

    Public Overloads Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        ' A drop-down is offered only while a real object is being edited; otherwise the base
        ' style is used.
        If Not (context Is Nothing) AndAlso Not (context.Instance Is Nothing) Then
            Return UITypeEditorEditStyle.DropDown
        End If
        Return MyBase.GetEditStyle(context)
    End Function

    Public Overloads Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal Value As Object) As Object
        If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
            Return Value
        End If

        ' Without this service there is nowhere to host the drop-down, so the value is returned
        ' unchanged.
        Me.m_Interface = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        If Me.m_Interface Is Nothing Then
            Return Value
        End If

        ' A new control is built for every edit and preloaded from the current colour. Value is
        ' typed Object, so Value.A and the other channel reads are resolved at run time.
        Me.sc = New SetColor()
        Me.sc.colore = CType(Value, Color)
        Me.sc.old_color = CType(Value, Color)
        Me.sc.trackBarAlpha.Value = Value.A
        Me.sc.lblAlpha.Text = Value.A
        Me.sc.trackBarRed.Value = Value.R
        Me.sc.lblRed.Text = Value.R
        Me.sc.trackBarGreen.Value = Value.G
        Me.sc.lblGreen.Text = Value.G
        Me.sc.trackBarBlue.Value = Value.B
        Me.sc.lblBlue.Text = Value.B
        Me.sc.labelColor.BackColor = CType(Value, Color)

        ' Returns only after CloseDropDown is called or the drop-down loses focus.
        Me.m_Interface.DropDownControl(Me.sc)

        ' The result comes from the four trackbars, not from colore. For example, trackbars at
        ' 255, 0, 128, 0 give opaque Color.FromArgb(255, 0, 128, 0), even when the user makes no
        ' change.
        Dim colore As Object = Drawing.Color.FromArgb(Me.sc.trackBarAlpha.Value, Me.sc.trackBarRed.Value, Me.sc.trackBarGreen.Value, Me.sc.trackBarBlue.Value)

        ' The control is disposed only after its trackbars have been read, and the field is
        ' cleared so the next edit starts fresh.
        Me.sc.Dispose()
        Me.sc = Nothing
        Return colore
    End Function

    ''' <summary>
    ''' Closes the drop-down only when the mouse is released inside the 16 by 16 pixel top-left
    ''' corner of the control. A release at (10, 5) closes it; a release at (20, 5) does not.
    ''' </summary>
    Private Sub Control_MouseUp(ByVal e As System.Object, ByVal g As MouseEventArgs) Handles sc.MouseUp
        If Not (Me.m_Interface Is Nothing) AndAlso (g.X < 16 And g.Y < 16) Then
            Me.m_Interface.CloseDropDown()
        End If
    End Sub

    Public Overloads Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overloads Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
        Dim g As Graphics = e.Graphics

        ' Fills the whole preview box with the colour, and the brush is disposed right after
        ' drawing.
        Dim SB As SolidBrush = New SolidBrush(CType(e.Value, Color))
        g.FillRectangle(SB, e.Bounds)
        SB.Dispose()
    End Sub
End Class
#End Region

#Region "   MDisplay GridEditor"
''' <summary>
''' Edits a whole number from 0 to 100 in a drop-down slider and returns it as a Short.
''' </summary>
Friend Class MDisplayGridEditor : Inherits UITypeEditor

    Private WithEvents tb As TrackBarValue
    Private m_Interface As IWindowsFormsEditorService

    Public Overloads Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If Not (context Is Nothing) AndAlso Not (context.Instance Is Nothing) Then
            Return UITypeEditorEditStyle.DropDown
        End If
        Return MyBase.GetEditStyle(context)
    End Function

    Public Overloads Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal Value As Object) As Object
        If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
            Return Value
        End If

        Me.m_Interface = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        If Me.m_Interface Is Nothing Then
            Return Value
        End If

        Me.tb = New TrackBarValue()
        Me.tb.Unita = ""
        Me.tb.Max = 100
        Me.tb.Min = 0
        Me.tb.Value = CShort(Value)

        Me.m_Interface.DropDownControl(Me.tb)

        ' The value is boxed as Short, so the edited property must accept a Short.
        Dim valore As Object = CShort(Me.tb.Value)
        Me.tb.Dispose()
        Me.tb = Nothing
        Return valore

    End Function

    ''' <summary>
    ''' Any mouse release on the slider closes the drop-down, which ends DropDownControl in
    ''' EditValue.
    ''' </summary>
    Private Sub Control_MouseUp(ByVal e As System.Object, ByVal g As MouseEventArgs) Handles tb.MouseUp
        If Not (Me.m_Interface Is Nothing) Then
            Me.m_Interface.CloseDropDown()
        End If
    End Sub

    Public Overloads Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overloads Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
        Dim r As Rectangle = e.Bounds
        ' Maps 0 to 100 onto a tick height from 14 down to 0. For example, 100 / 7.142 rounds to
        ' 14, giving 0 (top); 50 gives 7; 0 gives 14.
        Dim off As Single = 14 - CInt(e.Value / 7.142)
        e.Graphics.FillRectangle(Brushes.Black, r)
        e.Graphics.TranslateTransform(r.X, r.Y) ' what follows is drawn from the corner of the box the grid gives
        ' A white bar 10 pixels wide runs down the middle of the box, one pixel right of centre,
        ' to serve as the slider track.
        Dim p1 As PointF = New PointF(r.Width / 2.0! + 1, 0)
        Dim p2 As PointF = New PointF(r.Width / 2.0! + 1, r.Height)

        Dim penn As Pen = New Pen(Color.White, 10)
        e.Graphics.DrawLine(penn, p1, p2)
        penn.Dispose()

        ' A red tick 10 pixels wide crosses the track at height off to mark the value.
        Dim p3 As PointF = New PointF(r.Width / 2.0! - 5, off)
        Dim p4 As PointF = New PointF(r.Width / 2.0! + 5, off)
        e.Graphics.DrawLine(Pens.Red, p3, p4)
        ' Reverses the earlier translation so later painting on the same Graphics is not shifted.
        e.Graphics.TranslateTransform(-r.X, -r.Y)
    End Sub

End Class
#End Region

#Region "   MDisplay ValuesEditor"
''' <summary>
''' Edits a number from -3000 to 3000 in a drop-down slider and returns it as a Single.
''' </summary>
Friend Class MDisplayValuesEditor : Inherits UITypeEditor

    Private WithEvents tb As TrackBarValue
    Private m_Interface As IWindowsFormsEditorService

    Public Overloads Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If Not (context Is Nothing) AndAlso Not (context.Instance Is Nothing) Then
            Return UITypeEditorEditStyle.DropDown
        End If
        Return MyBase.GetEditStyle(context)
    End Function

    Public Overloads Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        If (context Is Nothing) OrElse (context.Instance Is Nothing) OrElse (provider Is Nothing) Then
            Return value
        End If
        Me.m_Interface = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
        If (Me.m_Interface Is Nothing) Then
            Return value
        End If
        Me.tb = New TrackBarValue()
        Me.tb.Unita = ""
        Me.tb.Max = 3000
        Me.tb.Min = -3000
        ' CInt rounds the Single to the nearest integer, with halves going to the even integer.
        ' For example, 2.5 becomes 2 and 3.5 becomes 4, so fractions are lost after an edit.
        Me.tb.Value = CInt(CSng(value))
        Me.m_Interface.DropDownControl(Me.tb)
        ' Boxed as Single, so the edited property must accept a Single.
        Dim d As Object = CSng(Me.tb.Value)
        Me.tb.Dispose()
        Me.tb = Nothing
        Return d
    End Function

    Private Sub Control_MouseUp(ByVal e As System.Object, ByVal g As System.Windows.Forms.MouseEventArgs) Handles tb.MouseUp
        If Not (Me.m_Interface Is Nothing) Then
            Me.m_Interface.CloseDropDown()
        End If
    End Sub

    Public Overloads Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overloads Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
        Dim r As Rectangle = e.Bounds
        ' For any value from -3000 to 3000, the quotient is far below 0.5 and CInt gives 0, so the
        ' tick sits at 7. Moving it would take a magnitude of at least 100 million.
        Dim off As Single = 7 - CInt(e.Value / 200000000)
        e.Graphics.FillRectangle(Brushes.Black, r)
        e.Graphics.TranslateTransform(r.X, r.Y) ' what follows is drawn from the corner of the box the grid gives
        Dim p1 As PointF = New PointF(r.Width / 2.0! + 1, 0)
        Dim p2 As PointF = New PointF(r.Width / 2.0! + 1, r.Height)

        Dim penn As Pen = New Pen(Color.White, 10)
        e.Graphics.DrawLine(penn, p1, p2)
        penn.Dispose()

        Dim p3 As PointF = New PointF(r.Width / 2.0! - 5, off)
        Dim p4 As PointF = New PointF(r.Width / 2.0! + 5, off)
        e.Graphics.DrawLine(Pens.Red, p3, p4)
        ' Restores the original origin, as in the grid editor.
        e.Graphics.TranslateTransform(-r.X, -r.Y)
    End Sub

End Class
#End Region

End Namespace
