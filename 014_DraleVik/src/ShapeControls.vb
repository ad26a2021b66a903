' Holds the grouped drawing settings of a shape (hatch, gradient, text, border and texture) as
' small option classes. Each property setter stores its value and then raises that class's changed
' event with the property's name, so a listener can tell which setting moved. Hatch, gradient,
' text and border are tagged with their own TypeConverter, which reports expandable properties by
' returning the descriptors of its own type; texture uses ExpandableObjectConverter directly, so
' each group shows in the property grid as a node with sub-rows. The two drop-down editors get the
' grid's IWindowsFormsEditorService, show a picker control, close it on the control's MouseUp and
' return the picker's selection. TextPropertiesConverter turns a TextOptions into a "|"-joined
' string or an InstanceDescriptor over its five-argument constructor, and parses that string back.
Imports System.ComponentModel.Design
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Reflection
Imports System.Drawing.Design
Imports System.Globalization
Imports System.Windows.Forms.Design
Imports System.ComponentModel.Design.Serialization

Namespace DraleVik

    ''' <summary>
    ''' Four hatch settings kept together; the attribute makes the grid expand them through
    ''' HatchOptionsTypeConverter. There is no parameterless constructor, so every instance comes
    ''' from the four-argument New.
    ''' </summary>
    <TypeConverter(GetType(HatchOptionsTypeConverter))> _
    Public Class HatchOptions

        'Specifies whether to put a hatch
        Private bHatch As Boolean
        'Specifies pens foreground color
        Private penFore As Color

        'Specifies pens background color
        Private penBack As Color
        'Specifies the hatch style
        Private style As Drawing2D.HatchStyle

        ''' <summary>
        ''' Raised after a setter stores its value, with the property name as argument, e.g.
        ''' "PenColor". It fires on every set, even when the new value equals the old one.
        ''' </summary>
        Event HatchOptionsPropertyChanged(ByVal str As String)

        ''' <summary>
        ''' DefaultValue only tells the designer which value counts as unchanged (shown plain, not
        ''' serialized); it does not set the field, which keeps whatever the constructor passed.
        ''' </summary>
        <Category("Appearance"), Shape.Description("ShapeHatch"), DefaultValue(False), BrowsableAttribute(True)> _
        Public Property Hatch() As Boolean
            Get
                Return bHatch
            End Get
            Set(ByVal Value As Boolean)
                bHatch = Value
                RaiseEvent HatchOptionsPropertyChanged("Hatch")
            End Set
        End Property

        ''' <summary>
        ''' Colours are picked through SetColorEditor rather than the stock colour editor.
        ''' </summary>
        <Category("Appearance"), Shape.Description("ShapePenColor"), BrowsableAttribute(True), DefaultValue(False), Editor(GetType(SetColorEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        Public Property PenColor() As Color
            Get
                'Return pen
                Return penFore
            End Get
            Set(ByVal Value As Color)
                'Assign the pen
                penFore = Value
                RaiseEvent HatchOptionsPropertyChanged("PenColor")
            End Set
        End Property


        <Category("Appearance"), Shape.Description("ShapeHatchBackColor"), BrowsableAttribute(True), DefaultValue(False), Editor(GetType(SetColorEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        Public Property HatchBackColor() As Color
            Get
                'Return backcolor
                Return penBack
            End Get
            Set(ByVal Value As Color)
                'Assign background color
                penBack = Value
                RaiseEvent HatchOptionsPropertyChanged("HatchBackColor")
            End Set
        End Property

        ''' <summary>
        ''' HatchStyleEditor both picks the value from a drop-down and paints a swatch of it beside
        ''' the text.
        ''' </summary>
        <Category("Appearance"), Shape.Description("ShapeHatchStyle"), BrowsableAttribute(True), DefaultValue(False)> _
      <Editor(GetType(HatchStyleEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        Public Property HatchStyle() As Drawing2D.HatchStyle
            Get
                'Get the hatch style
                Return style
            End Get
            Set(ByVal Value As Drawing2D.HatchStyle)
                'Set the hatch style
                style = Value
                RaiseEvent HatchOptionsPropertyChanged("HatchStyle")
            End Set
        End Property

        ''' <summary>
        ''' Joins the four fields with commas in constructor order, e.g. "True,Color [Black],Color
        ''' [White],Cross"; the base TypeConverter's string conversion uses this text for the
        ''' collapsed grid row.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim str As String = "{0},{1},{2},{3}"
            Dim objs As Object() = {bHatch.ToString, penFore.ToString, penBack.ToString, style.ToString}
            Return String.Format(str, objs)
        End Function

        'Constructor that assigns user defined values to the default values
        Sub New(ByVal mHatch As Boolean, ByVal penColor As Color, ByVal BackColor As Color, ByVal HatchStyle As Drawing2D.HatchStyle)
            bHatch = mHatch
            penFore = penColor
            penBack = BackColor
            style = HatchStyle
        End Sub

    End Class

    ''' <summary>
    ''' Lets the grid show a HatchOptions value as an expandable node.
    ''' </summary>
    Public Class HatchOptionsTypeConverter
        Inherits TypeConverter

        ''' <summary>
        ''' True tells the grid to offer the expand sign and ask GetProperties for the sub-rows.
        ''' </summary>
        Public Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Returns every property descriptor of HatchOptions itself; neither the value nor the
        ''' attribute filter the grid passes is applied, so the sub-rows are the same for every
        ''' instance.
        ''' </summary>
        Public Overloads Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes As System.Attribute()) As PropertyDescriptorCollection
            Return TypeDescriptor.GetProperties(GetType(HatchOptions))
        End Function

    End Class

    ''' <summary>
    ''' Drop-down editor for a HatchStyle: shows a HatchStyleControl under the grid row and paints a
    ''' hatch swatch next to the value.
    ''' </summary>
    Public Class HatchStyleEditor
        Inherits System.Drawing.Design.UITypeEditor

        ''' <summary>
        ''' WithEvents so the Handles clause on OnSelected can hook the control's MouseUp; like esc
        ''' it is a field because that handler runs while EditValue is blocked inside
        ''' DropDownControl.
        ''' </summary>
        Private WithEvents hsc As HatchStyleControl
        Private esc As IWindowsFormsEditorService

        'Indicates whether the UITypeEditor provides a form-based (modal) dialog,  
        'drop-down dialog, or no UI dialog.
        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            ' Drop-down only when the grid edits a real instance; otherwise the base style
            ' applies, which offers no UI.
            If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then
                Return System.Drawing.Design.UITypeEditorEditStyle.DropDown
            End If
            Return MyBase.GetEditStyle(context)
        End Function

        'Edits the value of the specified object using the editor style indicated by GetEditStyle.
        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal Value As Object) As Object
            ' Without a context, instance or provider the value comes back unchanged, so the
            ' property keeps its current value.
            If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
                Return Value
            End If

            'Access the property browser's UI display service, IWindowsFormsEditorService
            esc = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

            'Was a value provided?
            If esc Is Nothing Then
                ' Without an editor service there is nowhere to show the drop-down, so the value
                ' is returned untouched.
                Return Value
            End If

            'Create an instance of the UI editor
            hsc = New HatchStyleControl

            'Show the editor control as a drop-down of the property browser
            esc.DropDownControl(hsc)

            'Return the selected hatch style
            Dim hs As Object = hsc.HatchStyleSelect

            ' DropDownControl returns only after the drop-down closes, so the selection read above
            ' is final and the control can be disposed.
            hsc.Dispose()
            ' Clearing the WithEvents field also detaches the MouseUp handler from the disposed
            ' control.
            hsc = Nothing

            ' Returned as Object; the grid assigns it back to the edited property.
            Return hs
        End Function

        ''' <summary>
        ''' A mouse-up anywhere on the picker ends the drop-down, which lets DropDownControl in
        ''' EditValue return.
        ''' </summary>
        Private Sub OnSelected(ByVal o As Object, ByVal e As MouseEventArgs) Handles hsc.MouseUp
            If esc IsNot Nothing Then
                esc.CloseDropDown()
            End If
        End Sub

        ' Indicates whether the specified context supports painting a representation of a property value.
        Public Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Always True, so the grid calls PaintValue to draw a swatch for the value.
            Return True
        End Function

        'Paints a representation of the value of an object using the System.Drawing.Graphics object specified.
        Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
            ' A value of Nothing draws nothing.
            If Not e.Value Is Nothing Then
                Dim rect As Rectangle = e.Bounds

                ' Draw a rectangle that is filled with the HatchBrush.
                Dim hB As New HatchBrush(CType(e.Value, Drawing2D.HatchStyle), SystemColors.WindowText, SystemColors.Window)
                Try
                    ' Saving the state keeps the RenderingOrigin change below out of the grid's
                    ' later drawing.
                    Dim s As Drawing2D.GraphicsState = e.Graphics.Save
                    ' Starts the hatch pattern at the swatch's corner so it looks the same on
                    ' every row; e.g. bounds at (1,40) put the origin at (1,40) instead of (0,0).
                    e.Graphics.RenderingOrigin = New Point(rect.X, rect.Y)
                    e.Graphics.FillRectangle(hB, rect)
                    e.Graphics.Restore(s)
                Finally
                    ' Dispose of the hatch brush.
                    hB.Dispose()
                End Try
            End If
        End Sub

    End Class

    ''' <summary>
    ''' Four gradient settings kept together and expanded in the grid through
    ''' GradientOptionsTypeConverter; built only through the four-argument New.
    ''' </summary>
    <TypeConverter(GetType(GradientOptionsTypeConverter))> _
    Public Class GradientOptions
        'Specifies whether to use gradient
        Private bGradient As Boolean
        'Specifies Start_Color to be used in gradient
        Private startCol As Color

        'Specifies End_Color to be used in gradient
        Private endCol As Color
        'Specifies The style of the Gradient
        Private gStyle As Drawing2D.LinearGradientMode

        ''' <summary>
        ''' Raised after each setter with the property name, e.g. "StartColor", even when the value
        ''' did not change.
        ''' </summary>
        Event GradientOptionsPropertyChanged(ByVal str As String)

        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Category("Design"), DefaultValue(False), Shape.Description("ShapeGradient")> _
        Public Property Gradient() As Boolean
            Get
                Return bGradient
            End Get
            Set(ByVal Value As Boolean)
                bGradient = Value
                RaiseEvent GradientOptionsPropertyChanged("Gradient")
            End Set
        End Property

        ''' <summary>
        ''' NotifyParentProperty makes the grid refresh the parent row when this sub-property
        ''' changes.
        ''' </summary>
        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Shape.Description("ShapeStartColor"), Editor(GetType(SetColorEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        <NotifyParentProperty(True)> _
        Public Property StartColor() As Color
            Get
                'Return the start color
                Return startCol
            End Get
            Set(ByVal Value As Color)
                startCol = Value
                RaiseEvent GradientOptionsPropertyChanged("StartColor")
            End Set
        End Property

        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Shape.Description("ShapeEndColor"), Editor(GetType(SetColorEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        <NotifyParentProperty(True)> _
        Public Property EndColor() As Color
            Get
                'Return the end color
                Return endCol
            End Get
            Set(ByVal Value As Color)
                endCol = Value
                RaiseEvent GradientOptionsPropertyChanged("EndColor")
            End Set
        End Property

        ''' <summary>
        ''' DefaultValue(0) is LinearGradientMode.Horizontal, the enum's zero member.
        ''' </summary>
        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), NotifyParentProperty(True), DefaultValue(0), Shape.Description("ShapeGradientStyle")> _
        Public Property GradientStyle() As Drawing2D.LinearGradientMode
            Get
                'Return the gradient style
                Return gStyle
            End Get
            Set(ByVal Value As Drawing2D.LinearGradientMode)
                gStyle = Value
                RaiseEvent GradientOptionsPropertyChanged("GradientStyle")
            End Set
        End Property

        ''' <summary>
        ''' Writes EndColor, Gradient, GradientStyle, StartColor in that order, which is not the
        ''' constructor's order; e.g. "Color [Blue],True,Vertical,Color [White]".
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim str As String = "{0},{1},{2},{3}"
            Dim objs As Object() = {endCol.ToString, bGradient.ToString, gStyle.ToString, startCol.ToString}
            Return String.Format(str, objs)
        End Function

        'Constructor to assign the default options to the user input
        Sub New(ByVal mGradient As Boolean, ByVal Start_Color As Color, ByVal End_Color As Color, ByVal Gradient_Style As Drawing2D.LinearGradientMode)
            bGradient = mGradient
            startCol = Start_Color
            endCol = End_Color
            gStyle = Gradient_Style
        End Sub
    End Class

    ''' <summary>
    ''' Lets the grid show a GradientOptions value as an expandable node.
    ''' </summary>
    Public Class GradientOptionsTypeConverter
        Inherits TypeConverter

        Public Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Returns all descriptors of GradientOptions, whatever value or attribute filter is
        ''' passed.
        ''' </summary>
        Public Overloads Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes As System.Attribute()) As PropertyDescriptorCollection
            Return TypeDescriptor.GetProperties(GetType(GradientOptions))
        End Function

    End Class

    ''' <summary>
    ''' Five text settings kept together and expanded in the grid through TextOptionsTypeConverter;
    ''' TextPropertiesConverter below handles the string and code forms.
    ''' </summary>
    <TypeConverter(GetType(TextOptionsTypeConverter))> _
    Public Class TextOptions

        'Default Option Values
        Const DEFAULT_TEXT As String = ""
        ''' <summary>
        ''' The designer treats MiddleCenter as TextAlignment's default; the constructor does not
        ''' apply it, so the field holds whatever is passed.
        ''' </summary>
        Const DEFAULT_TXT_ALIGN As ContentAlignment = ContentAlignment.MiddleCenter

        'Specifies if a Text has to be drawn
        Private bDrawText As Boolean
        'Specifies The Text to be drawn
        Private txt As String
        'Specifies The style in which the Text has to be drawn
        Private txtFont As Font
        'Specifies The forecolor to be used in drawing the Text
        Private txtColor As Color
        'Specifies The alignment of text
        Private txtAlign_ As Drawing.ContentAlignment

        ''' <summary>
        ''' Raised after each setter with the property name, e.g. "TextFont", on every set.
        ''' </summary>
        Event TextOptionsPropertyChanged(ByVal str As String)

        <BrowsableAttribute(True), DefaultValue(False), EditorBrowsableAttribute(EditorBrowsableState.Always), Shape.Description("ShapeDrawText")> _
        Public Property DrawText() As Boolean
            Get
                'Return bDrawText
                Return bDrawText
            End Get
            Set(ByVal Value As Boolean)
                'Assign bDrawText
                bDrawText = Value
                RaiseEvent TextOptionsPropertyChanged("DrawText")
            End Set
        End Property

        ''' <summary>
        ''' Text equal to DEFAULT_TEXT counts as unchanged for the designer and is shown plain.
        ''' </summary>
        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Shape.Description("ShapeText"), DefaultValue(DEFAULT_TEXT)> _
       <NotifyParentProperty(True)> _
        Public Property Text() As String
            Get
                'Return txt
                Return txt
            End Get
            Set(ByVal Value As String)
                'Assign txt
                txt = Value
                RaiseEvent TextOptionsPropertyChanged("Text")
            End Set
        End Property

        ''' <summary>
        ''' TextFont has no DefaultValue, so the designer always treats it as set; the Font is kept
        ''' by reference, not copied.
        ''' </summary>
        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Shape.Description("ShapeTextFont")> _
        <NotifyParentProperty(True)> _
        Public Property TextFont() As Font
            Get
                'Return txtFont
                Return txtFont
            End Get
            Set(ByVal Value As Font)
                'Assign txtFont
                txtFont = Value
                RaiseEvent TextOptionsPropertyChanged("TextFont")
            End Set
        End Property

        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Shape.Description("ShapeTextColor")> _
        <NotifyParentProperty(True), Editor(GetType(SetColorEditor), GetType(System.Drawing.Design.UITypeEditor))> _
      Public Property TextColor() As Color
            Get
                'Return txtColor
                Return txtColor
            End Get
            Set(ByVal Value As Color)
                'Assign txtColor
                txtColor = Value
                RaiseEvent TextOptionsPropertyChanged("TextColor")
            End Set
        End Property

        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Shape.Description("ShapeTextAlignment")> _
        <NotifyParentProperty(True), DefaultValue(DEFAULT_TXT_ALIGN)> _
      Public Property TextAlignment() As ContentAlignment
            Get
                'Return txtAlign_
                Return txtAlign_
            End Get
            Set(ByVal Value As ContentAlignment)
                'Assign txtAlign_
                txtAlign_ = Value
                RaiseEvent TextOptionsPropertyChanged("TextAlignment")
            End Set
        End Property

        ''' <summary>
        ''' Five comma-separated fields: DrawText, Text, alignment name, colour and font. A font's
        ''' own text holds commas too, so commas alone cannot tell the fields apart, unlike the "|"
        ''' form of TextPropertiesConverter.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim str As String = "{0},{1},{2},{3},{4}"
            ' A Text or TextFont that is Nothing gives an empty field.
            Dim objs As Object() = {bDrawText.ToString, txt, txtAlign_.ToString, txtColor.ToString(), txtFont}
            Return String.Format(str, objs)
        End Function

        'Constructor to assign user defined values to the default values
        Sub New(ByVal Draw_Text As Boolean, ByVal Text As String, ByVal TextFont As Font, ByVal TextColor As Color, ByVal TextAlignment As Drawing.ContentAlignment)
            ' Any exception while storing the arguments is replaced by an ArgumentException with
            ' no message; otherwise values are stored as given, including a Text or TextFont of
            ' Nothing.
            Try
                bDrawText = Draw_Text
                txt = Text
                txtFont = TextFont
                txtColor = TextColor
                txtAlign_ = TextAlignment
            Catch ex As Exception
                Throw New ArgumentException
            End Try
        End Sub

    End Class

    ''' <summary>
    ''' Lets the grid show a TextOptions value as an expandable node.
    ''' </summary>
    Public Class TextOptionsTypeConverter
        Inherits TypeConverter

        Public Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Returns all descriptors of TextOptions, whatever value or attribute filter is passed.
        ''' </summary>
        Public Overloads Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes As System.Attribute()) As PropertyDescriptorCollection
            Return TypeDescriptor.GetProperties(GetType(TextOptions))
        End Function

    End Class

    ''' <summary>
    ''' Converts TextOptions to and from a string of "|"-separated fields, and to an
    ''' InstanceDescriptor for code generation.
    ''' </summary>
    Public Class TextPropertiesConverter
        Inherits ExpandableObjectConverter

        ''' <summary>
        ''' Only strings are parsed here; other source types go to the base converter.
        ''' </summary>
        Public Overloads Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            If sourceType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, sourceType)
        End Function

        ''' <summary>
        ''' InstanceDescriptor is what the designer uses to write a constructor call into generated
        ''' code; strings use the "|" form.
        ''' </summary>
        Public Overloads Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
            If destinationType Is GetType(InstanceDescriptor) Or destinationType Is GetType(String) Then
                Return True
            End If
            Return MyBase.CanConvertTo(context, destinationType)
        End Function

        ''' <summary>
        ''' Parses DrawText|Text|TextFont|TextColor|TextAlignment; e.g. "True|Hi|Arial,
        ''' 9pt|#FF0000|32" gives DrawText True, Text "Hi", a 9 pt Arial font, red and MiddleCenter.
        ''' A value that converts to Nothing returns Nothing, a blank string goes to the base
        ''' converter, and any failure becomes an ArgumentException naming the trimmed string.
        ''' </summary>
        Public Overloads Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
            Dim str As String = ""

            Try

                ' A non-string value is turned into its text first; one that cannot be converted
                ' throws and lands in the Catch.
                str = CStr(value)
                If str IsNot Nothing Then

                    ' Trimming drops surrounding blanks, so a string of only spaces counts as
                    ' blank.
                    str = str.Trim()

                    If str.Length <> 0 Then
                        If culture Is Nothing Then
                            culture = CultureInfo.CurrentCulture
                        End If

                        ' The fields are DrawText, Text, TextFont, TextColor and TextAlignment,
                        ' split at "|" because a font's text holds commas. Input with fewer than
                        ' five fields makes the indexing below throw.
                        Dim strArray() As String = str.Split("|"c)
                        Dim DrawText As Boolean
                        ' Text is taken verbatim, inner spaces included; an empty field gives an
                        ' empty string, not Nothing.
                        Dim Text As String = strArray(1)
                        Dim TextFont As Font
                        Dim TextColor As Color
                        Dim TextAlignment As ContentAlignment

                        ' An empty field means False; otherwise CBool accepts "True", "False" or a
                        ' number, where non-zero is True.
                        If IsNothing(strArray(0)) OrElse strArray(0) = "" Then
                            DrawText = False
                        Else
                            DrawText = CBool(strArray(0))
                        End If

                        If IsNothing(strArray(2)) OrElse strArray(2) = "" Then
                            TextFont = Nothing
                        Else
                            ' FontConverter reads the same text form that the Font converter
                            ' writes in ConvertTo.
                            TextFont = CType(New FontConverter().ConvertFromString(strArray(2)), Font)
                        End If

                        If IsNothing(strArray(3)) OrElse strArray(3) = "" Then
                            TextColor = Color.Empty
                        Else
                            ' FromHtml takes "#RRGGBB" or a colour name, matching
                            ' ColorTranslator.ToHtml in ConvertTo; an empty field becomes
                            ' Color.Empty, which ToHtml writes back as an empty field.
                            TextColor = ColorTranslator.FromHtml(strArray(3))
                        End If

                        If IsNothing(strArray(4)) OrElse strArray(4) = "" Then
                            ' 0 matches no named ContentAlignment member, so an empty field gives
                            ' an alignment that is none of the nine positions.
                            TextAlignment = 0
                        Else
                            ' The field holds the numeric enum value, as CStr writes it in
                            ' ConvertTo; e.g. "1" is TopLeft and "1024" is BottomRight.
                            TextAlignment = CType(CInt(strArray(4)), ContentAlignment)
                        End If

                        Return New TextOptions(DrawText, Text, TextFont, TextColor, TextAlignment)
                    End If
                    ' Reached only for a blank string, which the base converter handles.
                    Return MyBase.ConvertFrom(context, culture, value)
                End If
            Catch ex As Exception
                Throw New ArgumentException("Invalid string for conversion - " & str)

            End Try

            ' Reached only when the value converted to a string of Nothing.
            Return Nothing
        End Function

        ''' <summary>
        ''' Any failure, including a value that is not a TextOptions, ends in an ArgumentException
        ''' without a message.
        ''' </summary>
        Public Overloads Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object, ByVal destinationType As Type) As Object
            Try
                Dim opt As TextOptions = CType(value, TextOptions)

                If destinationType Is GetType(InstanceDescriptor) Then
                    Dim types As Type() = {GetType(Boolean), GetType(String), GetType(Font), GetType(Color), GetType(ContentAlignment)}
                    ' The parameter types must match TextOptions' five-argument constructor in
                    ' order; if that constructor's signature changes, GetConstructor returns
                    ' Nothing.
                    Dim ci As ConstructorInfo = GetType(TextOptions).GetConstructor(types)
                    ' Arguments follow the same order as the constructor's parameters, so
                    ' generated code rebuilds an equal TextOptions.
                    Dim Ownership_args As Object() = {opt.DrawText, opt.Text, opt.TextFont, opt.TextColor(), opt.TextAlignment()}

                    Return New InstanceDescriptor(ci, Ownership_args)
                End If

                If destinationType Is GetType(String) Then
                    If culture Is Nothing Then
                        culture = CultureInfo.CurrentCulture
                    End If
                    ' Five slots, indices 0 to 4, one per field in ConvertFrom's order.
                    Dim ele(4) As String

                    ' CStr writes "True" or "False", which CBool reads back.
                    ele(0) = CStr(opt.DrawText)
                    ele(1) = opt.Text
                    ele(2) = TypeDescriptor.GetConverter(GetType(Font)).ConvertToString(opt.TextFont())
                    ' ToHtml writes a named colour as its name, e.g. "Red", and others as
                    ' "#RRGGBB" without alpha.
                    ele(3) = ColorTranslator.ToHtml(opt.TextColor)
                    ' CStr of an enum gives its number, e.g. MiddleCenter gives "32", which
                    ' ConvertFrom reads with CInt.
                    ele(4) = CStr(opt.TextAlignment())
                    ' Join puts "|" between the fields, e.g. "True|Hi|Arial, 9pt|#FF0000|32".
                    Return Join(ele, "|")

                End If

                Return MyBase.ConvertTo(context, culture, value, destinationType)
            Catch ex As Exception
                Throw New ArgumentException
            End Try

        End Function
    End Class

    ''' <summary>
    ''' Border settings kept together: on/off, gradient or plain colour, dash style, width, and the
    ''' gradient's colours and direction; expanded in the grid through BorderOptionsTypeConverter.
    ''' </summary>
    <TypeConverter(GetType(BorderOptionsTypeConverter))> _
    Public Class BorderOptions

        'Specifies whether to put a border around
        Private bBorder As Boolean

        'Specifies whether border should be displayed in gradient colors
        Private bBorderGradient As Boolean
        'Specifies the style in which the line should be drawn
        Private lStyle As Drawing2D.DashStyle
        Private b3DStyle As Border3DStyle

        'Specifies the width of the line
        Private lWidth As Int16
        'Specifies the color in which the line should be drawn
        Private lColor As Color

        'Specifies Start_Color to be used when Gradient is True. Else, i will be acting as a normal color
        Private startCol As Color

        'Specifies End_Color to be used when Gradient is True. Else, it will have no effect
        Private endCol As Color
        'Specifies The style of the Gradient
        Private gStyle As Drawing2D.LinearGradientMode

        ''' <summary>
        ''' Raised after each setter with the property name, e.g. "BorderWidth", on every set.
        ''' </summary>
        Event BorderOptionsPropertyChanged(ByVal str As String)

        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Shape.Description("ShapeBorder"), NotifyParentPropertyAttribute(True)> _
        Public Property Border() As Boolean
            Get
                'Return bBorder
                Return bBorder
            End Get
            Set(ByVal Value As Boolean)
                'Assign bBorder
                bBorder = Value
                RaiseEvent BorderOptionsPropertyChanged("Border")
            End Set
        End Property

        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Shape.Description("ShapeBorderGradient"), NotifyParentPropertyAttribute(True)> _
        Public Property BorderGradient() As Boolean
            Get
                'Return bBorderGradient
                Return bBorderGradient
            End Get
            Set(ByVal Value As Boolean)
                'Assign bBorderGradient
                bBorderGradient = Value
                RaiseEvent BorderOptionsPropertyChanged("BorderGradient")
            End Set
        End Property

        ''' <summary>
        ''' Dash style is picked from the DashStyleEditor drop-down defined below.
        ''' </summary>
        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Shape.Description("ShapeBorderDashStyle"), NotifyParentPropertyAttribute(True), Editor(GetType(DashStyleEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        Public Property BorderDashStyle() As Drawing2D.DashStyle
            Get
                'Return lStyle
                Return lStyle
            End Get
            Set(ByVal Value As Drawing2D.DashStyle)
                'Assign lStyle
                lStyle = Value
                RaiseEvent BorderOptionsPropertyChanged("BorderDashStyle")
            End Set
        End Property

        ''' <summary>
        ''' Edited through BorderWidthEditor; nothing here limits the Int16 value, so zero or
        ''' negative widths are stored as given.
        ''' </summary>
        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Shape.Description("ShapeBorderWidth"), NotifyParentPropertyAttribute(True), Editor(GetType(BorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        Public Property BorderWidth() As Int16
            Get
                'Return lWidth
                Return lWidth
            End Get
            Set(ByVal Value As Int16)
                'Assign lWidth
                lWidth = Value
                RaiseEvent BorderOptionsPropertyChanged("BorderWidth")
            End Set
        End Property

        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Shape.Description("ShapeBorderColor"), NotifyParentPropertyAttribute(True), Editor(GetType(SetColorEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        Public Property BorderColor() As Color
            Get
                'Return lColor
                Return lColor
            End Get
            Set(ByVal Value As Color)
                'Assign lColor
                lColor = Value
                RaiseEvent BorderOptionsPropertyChanged("BorderColor")
            End Set
        End Property

        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Shape.Description("ShapeStartColor"), NotifyParentPropertyAttribute(True), Editor(GetType(SetColorEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        Public Property StartColor() As Color
            Get
                'Return the start color
                Return startCol
            End Get
            Set(ByVal Value As Color)
                startCol = Value
                RaiseEvent BorderOptionsPropertyChanged("StartColor")
            End Set
        End Property

        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Shape.Description("ShapeEndColor"), NotifyParentPropertyAttribute(True), Editor(GetType(SetColorEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        Public Property EndColor() As Color
            Get
                'Return the end color
                Return endCol
            End Get
            Set(ByVal Value As Color)
                endCol = Value
                RaiseEvent BorderOptionsPropertyChanged("EndColor")
            End Set
        End Property

        ''' <summary>
        ''' DefaultValue(0) is LinearGradientMode.Horizontal, the enum's zero member.
        ''' </summary>
        <BrowsableAttribute(True), EditorBrowsableAttribute(EditorBrowsableState.Always), Shape.Description("ShapeGradientStyle"), NotifyParentPropertyAttribute(True), DefaultValue(0)> _
        Public Property GradientStyle() As Drawing2D.LinearGradientMode
            Get
                'Return the gradient style
                Return gStyle
            End Get
            Set(ByVal Value As Drawing2D.LinearGradientMode)
                gStyle = Value
                RaiseEvent BorderOptionsPropertyChanged("GradientStyle")
            End Set
        End Property

        ''' <summary>
        ''' Eight fields: Border, BorderGradient, dash style, width, colour, start, end, gradient
        ''' style; e.g. "True,False,Solid,2,Color [Black],Color [White],Color [Gray],Horizontal".
        ''' This differs from the constructor's order.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim str As String = "{0},{1},{2},{3},{4},{5},{6},{7}"
            Dim objs As Object() = {Border, bBorderGradient.ToString, lStyle.ToString, lWidth.ToString, lColor.ToString, startCol.ToString, endCol.ToString, gStyle.ToString}
            Return String.Format(str, objs)
        End Function

        'Constructor that assigns user defined values to the default values
        Sub New(ByVal mBorder As Boolean, ByVal Border_Width As Int16, ByVal Border_Color As Color, ByVal Border_Gradient As Boolean, ByVal Border_DashStyle As Drawing2D.DashStyle, ByVal Start_Color As Color, ByVal End_Color As Color, ByVal Gradient_Style As Drawing2D.LinearGradientMode)
            ' Arguments arrive as border, width, colour, gradient flag, dash style, start, end,
            ' gradient style; callers must follow this order rather than ToString's.
            bBorder = mBorder
            lWidth = Border_Width
            lColor = Border_Color
            bBorderGradient = Border_Gradient
            lStyle = Border_DashStyle
            startCol = Start_Color
            endCol = End_Color
            gStyle = Gradient_Style
        End Sub

    End Class

    ''' <summary>
    ''' Lets the grid show a BorderOptions value as an expandable node.
    ''' </summary>
    Public Class BorderOptionsTypeConverter
        Inherits TypeConverter

        Public Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Returns all descriptors of BorderOptions, whatever value or attribute filter is passed.
        ''' </summary>
        Public Overloads Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes As System.Attribute()) As PropertyDescriptorCollection
            Return TypeDescriptor.GetProperties(GetType(BorderOptions))
        End Function

    End Class

    ''' <summary>
    ''' The texture switch and its picture, shown as an expandable group in the grid.
    ''' </summary>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class TextureOptions

        'Specifies whether to fill with the texture
        Private bTexture As Boolean
        'Specifies the picture tiled inside the shape
        Private bmpTexture As Bitmap

        ''' <summary>
        ''' Raised after each setter with the property name, e.g. "Texture", on every set.
        ''' </summary>
        Event TextureOptionsPropertyChanged(ByVal str As String)

        <Category("Appearance"), Shape.Description("ShapeTexture"), DefaultValue(False), BrowsableAttribute(True)> _
        Public Property Texture() As Boolean
            Get
                Return bTexture
            End Get
            Set(ByVal Value As Boolean)
                bTexture = Value
                RaiseEvent TextureOptionsPropertyChanged("Texture")
            End Set
        End Property

        <Category("Appearance"), Shape.Description("ShapeBackgroundTexture"), BrowsableAttribute(True)> _
        Public Property BackgroundTexture() As Bitmap
            Get
                Return bmpTexture
            End Get
            Set(ByVal Value As Bitmap)
                ' The Bitmap is kept by reference, not copied, so the caller's image and this
                ' option share one object.
                bmpTexture = Value
                RaiseEvent TextureOptionsPropertyChanged("BackgroundTexture")
            End Set
        End Property

        ''' <summary>
        ''' Both values are stored as given; a Bitmap of Nothing is kept.
        ''' </summary>
        Sub New(ByVal mTexture As Boolean, ByVal Background_Texture As Bitmap)
            bTexture = mTexture
            bmpTexture = Background_Texture
        End Sub

    End Class

    ''' <summary>
    ''' The colour drop-down of the Shape properties: the SetColor editor of the core.
    ''' </summary>
    Public Class SetColorEditor
        Inherits LedColorEditor
    End Class

    ''' <summary>
    ''' Drops down a DashStyleControl and returns the dash style picked in it.
    ''' </summary>
    Public Class DashStyleEditor
        Inherits System.Drawing.Design.UITypeEditor

        ''' <summary>
        ''' WithEvents so OnSelected can handle the picker's MouseUp; a field so the handler can
        ''' reach it while EditValue waits in DropDownControl.
        ''' </summary>
        Private WithEvents dsc As DashStyleControl
        Private esc As IWindowsFormsEditorService

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            ' Drop-down only when the grid edits a real instance; otherwise the base style
            ' applies, which offers no UI.
            If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then
                Return System.Drawing.Design.UITypeEditorEditStyle.DropDown
            End If
            Return MyBase.GetEditStyle(context)
        End Function

        Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal Value As Object) As Object
            ' Without a context, instance or provider, or without an editor service below, the
            ' value is returned unchanged.
            If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
                Return Value
            End If
            esc = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
            If esc Is Nothing Then
                Return Value
            End If

            dsc = New DashStyleControl
            ' Blocks until the drop-down closes, which OnSelected triggers on mouse-up.
            esc.DropDownControl(dsc)
            Dim ds As Object = dsc.DashStyleSelect
            ' The selection has been read, so the control can go; clearing the WithEvents field
            ' also detaches the MouseUp handler.
            dsc.Dispose()
            dsc = Nothing
            Return ds
        End Function

        ''' <summary>
        ''' Any mouse-up on the picker closes the drop-down and lets EditValue continue.
        ''' </summary>
        Private Sub OnSelected(ByVal o As Object, ByVal e As MouseEventArgs) Handles dsc.MouseUp
            If esc IsNot Nothing Then
                esc.CloseDropDown()
            End If
        End Sub

    End Class

End Namespace
