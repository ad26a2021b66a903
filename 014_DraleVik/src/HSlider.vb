' Provides the Windows Forms property-grid support for a horizontal slider's grouped settings:
' value editors, a color editor, and three expandable settings classes. HSliderCursor,
' HSliderScaleMeasurement and HSliderDivisions hold their values in private fields. Their setters
' store the value and then raise a change event, so an owner can react to each edit. Each class
' has a TypeConverter attribute whose converter lets the grid expand it into sub-properties. The
' UITypeEditor classes keep the drop-down control and the editor service in fields shared between
' EditValue and a MouseUp handler, which closes the drop-down so that EditValue can read back the
' edited value. Each editor also paints a small preview box beside the value in the grid.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports System.Windows.Forms

Namespace DraleVik
''' <summary>
''' Drop-down editor that edits a number with a TrackBarValue spanning -1,000,000,000 to
''' 1,000,000,000 and returns the result as a Single.
''' </summary>
Class ValuesEditorHSlider

    Inherits UITypeEditor
    ''' <summary>
    ''' Declared WithEvents so tb_MouseUp is attached to whichever TrackBarValue is assigned here,
    ''' and detached again when the field is set to Nothing.
    ''' </summary>
    Dim WithEvents tb As TrackBarValue
    ''' <summary>
    ''' Kept as a field rather than a local because tb_MouseUp needs the same service instance to
    ''' close the drop-down that EditValue opened.
    ''' </summary>
    Dim wfes As IWindowsFormsEditorService

    Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        ' The drop-down style is offered only when the grid supplies a context with a live
        ' instance, which matches the guard in EditValue; otherwise the base class decides the
        ' style.
        If Not (context Is Nothing) AndAlso Not (context.Instance Is Nothing) Then
            Return UITypeEditorEditStyle.DropDown
        End If
        Return MyBase.GetEditStyle(context)
    End Function

    ''' <summary>
    ''' Returns the incoming value unchanged whenever the context, instance, provider or editor
    ''' service is missing. In every other case it returns the track bar's final value.
    ''' </summary>
    Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object

        If (context Is Nothing) OrElse (context.Instance Is Nothing) OrElse (provider Is Nothing) Then
            ' Retur n the existing value the provider  
            ' cannot be called. 
            Return value
        End If

        ' Retrieve the IwindowsFormsEditorService from 
        ' the IServiceProvider instance. 
        ' The service will maange opening and 
        ' closing of drop-down controls on the properties window. 
        wfes = CType(provider.GetService( _
            GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        ' Without the editor service there is no way to host the drop-down, so the value passes
        ' through untouched.
        If wfes Is Nothing Then
            Return value
        End If


        tb = New TrackBarValue
        tb.Unita = ""
        ' The range is wide enough that typical values fit without clamping. The current value is
        ' converted with CSng, so it must be numeric or convertible to Single.
        tb.Max = 1000000000
        tb.Min = -1000000000
        tb.Value = CSng(value)

        ' DropDownControl does not return until the drop-down closes, either through tb_MouseUp or
        ' because the grid closes it, so the next line sees the value the user left on the track
        ' bar.
        wfes.DropDownControl(tb)
        ' The value is read before Dispose, because the control cannot be relied on once it is
        ' disposed.
        Dim val As Object = CSng(tb.Value)
        tb.Dispose()
        ' Clearing the WithEvents field also unhooks tb_MouseUp from the disposed control.
        tb = Nothing
        Return val
    End Function

    ''' <summary>
    ''' Releasing the mouse on the track bar ends the edit. CloseDropDown makes the blocked
    ''' DropDownControl call in EditValue return.
    ''' </summary>
    Private Sub tb_MouseUp(ByVal e As Object, ByVal g As MouseEventArgs) Handles tb.MouseUp
        If Not (wfes Is Nothing) Then
            wfes.CloseDropDown()
        End If
    End Sub

#Region "Metodi PaintValue"

    ''' <summary>
    ''' Returning True makes the grid call PaintValue to draw a preview box next to the value.
    ''' </summary>
    Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
        'Creo un rettangolo di destinazione
        Dim area As Rectangle = e.Bounds
        ' Maps the value to a vertical pixel offset of 7 minus the rounded quotient. For example,
        ' 1,000,000,000 / 200,000,000 = 5 gives y 2, 0 gives y 7, and -1,000,000,000 gives y 12,
        ' so larger values sit higher in the box.
        Dim posizione As Single = 7 - CInt(e.Value / 200000000)
        e.Graphics.FillRectangle(Brushes.Black, area)
        e.Graphics.TranslateTransform(area.X, area.Y) ' what follows is drawn from the corner of the box the grid gives
        ' A 10-pixel-wide white vertical bar through the middle of the box serves as the slider
        ' track, drawn in the translated coordinates.
        Dim HpointTop As New PointF(CSng(area.Width / 2) + 1, 0)
        Dim HpointBottom As New PointF(CSng(area.Width / 2) + 1, area.Height)
        Dim p As New Pen(Color.White, 10)
        e.Graphics.DrawLine(p, HpointTop, HpointBottom)

        p.Dispose()
        ' Draw the thumb mark of the level indicator. 
        Dim zero As New PointF(CSng(area.Width / 2) - 5, posizione)
        ' The red mark spans 10 pixels horizontally, centred on the bar, at the computed height.
        Dim zero2 As New PointF(CSng(area.Width / 2) + 5, posizione)
        e.Graphics.DrawLine(Pens.Red, zero, zero2)
        ' Undoes the translation so the grid gets its Graphics back with the original origin.
        e.Graphics.TranslateTransform(-area.X, -area.Y)
    End Sub
#End Region

End Class

''' <summary>
''' Makes the grid show an expander for its property and list the public properties of HSliderValues
''' as sub-entries.
''' </summary>
Public Class HSliderValuesTypeConverter
    Inherits TypeConverter
    Public Overrides Function GetPropertiesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function
    Public Overrides Function GetProperties(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
        ' Always describes the HSliderValues type itself; context, value and the attribute filter
        ' are not consulted.
        Return TypeDescriptor.GetProperties(GetType(HSliderValues))
    End Function

End Class

''' <summary>
''' Cursor settings shown as one expandable grid entry. Each setter reports the name of the changed
''' property through HSliderCursorPropertyChanged.
''' </summary>
<TypeConverter(GetType(HSliderCursorTypeConverter))> _
Public Class HSliderCursor
    ''' <summary>
    ''' The string argument is the name of the property that changed, such as "CursorWidth".
    ''' </summary>
    Public Event HSliderCursorPropertyChanged(ByVal str As String)

    Private _cursorWidth As Single
    Private _cursorHeight As Single

    Private _cursorImage As Bitmap
    Private _cursorType As Varie.SliderCursors

    Private _InactiveLedColor As Color
    Private _ActiveLedColor As Color
    Private _CursorColor As Color


    ''' <summary>
    ''' NotifyParentProperty(True) tells the grid to refresh the parent entry, including its
    ''' ToString summary, when this sub-property changes.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Always), _
       HSlider.Description("SliderCursorWidth"), _
      NotifyParentProperty(True), _
      Editor(GetType(CursorEditorHSlider), GetType(UITypeEditor)), _
      Bindable(True)> _
    Public Property CursorWidth() As Single
        Get
            Return _cursorWidth
        End Get
        Set(ByVal Value As Single)
            _cursorWidth = CSng(Value)
            RaiseEvent HSliderCursorPropertyChanged("CursorWidth")
        End Set
    End Property


    <EditorBrowsable(EditorBrowsableState.Always), _
   HSlider.Description("SliderCursorHeight"), _
  NotifyParentProperty(True), _
  Editor(GetType(CursorEditorHSlider), GetType(UITypeEditor)), _
  Bindable(True)> _
    Public Property CursorHeight() As Single
        Get
            Return _cursorHeight
        End Get
        Set(ByVal Value As Single)
            _cursorHeight = CSng(Value)
            RaiseEvent HSliderCursorPropertyChanged("CursorHeight")
        End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Always), _
        HSlider.Description("SliderCursorImage"), _
        NotifyParentProperty(True), _
        Bindable(True)> _
    Public Property CursorImage() As Bitmap
        Get
            Return _cursorImage
        End Get
        Set(ByVal Value As Bitmap)
            _cursorImage = CType(Value, Bitmap)
            RaiseEvent HSliderCursorPropertyChanged("CursorImage")
        End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Always), _
       HSlider.Description("SliderCursorType"), _
       NotifyParentProperty(True), _
       Bindable(True)> _
    Public Property CursorType() As Varie.SliderCursors
        Get
            Return _cursorType
        End Get
        Set(ByVal Value As Varie.SliderCursors)
            ' The type is stored before the width is adjusted, so a handler reacting to the width
            ' change already sees the new type.
            _cursorType = CType(Value, Varie.SliderCursors)
            If Value = Varie.SliderCursors.Value Then
                ' The Value cursor needs at least 24 units of width. A width of 10 is raised to 24
                ' through the property, so listeners receive "CursorWidth" before "CursorType";
                ' widths of 24 or more are left alone.
                If CursorWidth < 24.0! Then CursorWidth = 24.0!
            End If
            RaiseEvent HSliderCursorPropertyChanged("CursorType")
        End Set
    End Property


#Region "AggiuntaPerSblocco"

    ''' <summary>
    ''' Each of the three color properties uses HSliderColorEditor for drop-down ARGB editing in the
    ''' grid.
    ''' </summary>
    <HSlider.Description("SliderInactiveLedColor"), _
       NotifyParentProperty(True), _
       Editor(GetType(HSliderColorEditor), GetType(UITypeEditor)) _
     > _
    Public Property InactiveLedColor() As Color
        Get
            Return _InactiveLedColor
        End Get
        Set(ByVal Value As Color)
            _InactiveLedColor = CType(Value, Color)
            RaiseEvent HSliderCursorPropertyChanged("InactiveLedColor")
        End Set

    End Property

    <HSlider.Description("SliderActiveLedColor"), _
 NotifyParentProperty(True), _
 Editor(GetType(HSliderColorEditor), GetType(UITypeEditor)) _
> _
    Public Property ActiveLedColor() As Color
        Get
            Return _ActiveLedColor
        End Get
        Set(ByVal Value As Color)
            _ActiveLedColor = CType(Value, Color)
            RaiseEvent HSliderCursorPropertyChanged("ActiveLedColor")
        End Set

    End Property

    <HSlider.Description("SliderCursorColor"), _
NotifyParentProperty(True), _
Editor(GetType(HSliderColorEditor), GetType(UITypeEditor)) _
> _
   Public Property CursorColor() As Color
        Get
            Return _CursorColor
        End Get
        Set(ByVal Value As Color)
            _CursorColor = CType(Value, Color)
            RaiseEvent HSliderCursorPropertyChanged("CursorColor")
        End Set

    End Property


#End Region 'Fine Aggiunta

    ''' <summary>
    ''' The summary shown on the collapsed grid entry has six comma-separated fields. CursorImage is
    ''' not part of it.
    ''' </summary>
    Overrides Function ToString() As String
        Dim myFormat As String = _
            "{0},{1},{2},{3},{4},{5}"
        Return String.Format(myFormat, _
                             _ActiveLedColor.ToString(), _
                             _CursorColor.ToString(), _
                             _cursorHeight.ToString(), _
                             _cursorType.ToString(), _
                             _cursorWidth.ToString(), _
                             _InactiveLedColor.ToString())
    End Function

End Class


''' <summary>
''' Same drop-down pattern as ValuesEditorHSlider, but the track bar spans only -100 to 100. It is
''' attached to CursorWidth and CursorHeight.
''' </summary>
Class CursorEditorHSlider

    Inherits UITypeEditor
    WithEvents tb As TrackBarValue
    Dim wfes As IWindowsFormsEditorService

    Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If Not (context Is Nothing) AndAlso Not (context.Instance Is Nothing) Then
            Return UITypeEditorEditStyle.DropDown
        End If
        Return MyBase.GetEditStyle(context)
    End Function

    Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object

        If (context Is Nothing) OrElse (context.Instance Is Nothing) OrElse (provider Is Nothing) Then
            ' Retur n the existing value the provider  
            ' cannot be called. 
            Return value
        End If

        ' Retrieve the IwindowsFormsEditorService from 
        ' the IServiceProvider instance. 
        ' The service will maange opening and 
        ' closing of drop-down controls on the properties window. 
        wfes = CType(provider.GetService( _
            GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        If wfes Is Nothing Then
            Return value
        End If


        tb = New TrackBarValue
        tb.Unita = ""
        ' This range bounds what the drop-down can produce; values typed directly into the grid
        ' bypass it.
        tb.Max = 100
        tb.Min = -100


        tb.Value = CSng(value)

        ' The call blocks until MouseUp closes the drop-down or the grid dismisses it, after which
        ' tb.Value holds the chosen number.
        wfes.DropDownControl(tb)
        Dim val As Object = CSng(tb.Value)
        tb.Dispose()
        tb = Nothing
        Return val
    End Function

    ''' <summary>
    ''' Handles tb.MouseUp, so it fires for each TrackBarValue EditValue creates, and ends the edit
    ''' on mouse release.
    ''' </summary>
    Private Sub MouseUp(ByVal sen As Object, _
                        ByVal e As System.Windows.Forms.MouseEventArgs) _
                        Handles tb.MouseUp
        If Not (wfes Is Nothing) Then
            wfes.CloseDropDown()
        End If
    End Sub

#Region "Metodi PaintValue"

    Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
        'Creo un rettangolo di destinazione
        Dim area As Rectangle = e.Bounds
        ' Uses the same divisor as ValuesEditorHSlider. Within this editor's ±100 range the
        ' quotient is at most 0.0000005 and rounds to 0, so the mark is drawn at y 7.
        Dim posizione As Single = 7 - CInt(e.Value / 200000000)
        e.Graphics.FillRectangle(Brushes.Black, area)
        e.Graphics.TranslateTransform(area.X, area.Y) ' what follows is drawn from the corner of the box the grid gives
        Dim zeroTop As New PointF(CSng(area.Width / 2) + 1, 0)
        Dim zeroBottom As New PointF(CSng(area.Width / 2) + 1, area.Height)
        Dim p As New Pen(Color.White, 10)
        e.Graphics.DrawLine(p, zeroTop, zeroBottom)

        p.Dispose()
        ' Draw the thumb mark of the level indicator. 
        Dim zero As New PointF(CSng(area.Width / 2) - 5, posizione)
        Dim zero2 As New PointF(CSng(area.Width / 2) + 5, posizione)
        e.Graphics.DrawLine(Pens.Red, zero, zero2)
        ' Restores the origin that the earlier TranslateTransform moved to the box corner.
        e.Graphics.TranslateTransform(-area.X, -area.Y)
    End Sub
#End Region
End Class

''' <summary>
''' Lets the grid expand an HSliderCursor into its individual properties.
''' </summary>
Public Class HSliderCursorTypeConverter

    Inherits TypeConverter

    Public Overrides Function GetPropertiesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetProperties(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
        Return TypeDescriptor.GetProperties(GetType(HSliderCursor))
    End Function

End Class

''' <summary>
''' Drop-down color editor that shows a SetColor panel preloaded with the current color's alpha,
''' red, green and blue. It builds the result from those four track bars.
''' </summary>
Public Class HSliderColorEditor
    Inherits UITypeEditor
    ''' <summary>
    ''' WithEvents links setc_MouseUp to the panel currently being shown.
    ''' </summary>
    WithEvents setc As SetColor
    Dim wfes As IWindowsFormsEditorService

    Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        If Not (context Is Nothing) AndAlso Not (context.Instance Is Nothing) Then
            Return UITypeEditorEditStyle.DropDown
        End If
        Return MyBase.GetEditStyle(context)
    End Function

    Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal Value As Object) As Object

        If (context Is Nothing) OrElse (context.Instance Is Nothing) OrElse (provider Is Nothing) Then
            ' Restituisce direttamente il valore corrente 
            ' Se IserviceProvider non è disponibile 
            Return Value
        End If

        ' Tenta di recuperare IWindowFormsEditorService dall' istanza 
        ' IServiceProvider.   Questo  si occupa di visualizzare i controlli 
        ' dropdown sulla finestra delle proprieta'. 
        wfes = CType(provider.GetService( _
          GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        ' Verifica che set non sia vuoto 
        If wfes Is Nothing Then
            Return Value
        End If

        'istanzia un nuovo editor 
        setc = New SetColor
        'proprietà del colore 
        setc.colore = CType(Value, Color)
        setc.old_color = CType(Value, Color)

#Region "SetTrakBarLabel"
        'alpha 
        setc.trackBarAlpha.Value = Value.A
        setc.lblAlpha.Text = Value.A
        'rosso 
        setc.trackBarRed.Value = Value.R
        setc.lblRed.Text = Value.R
        'verde 
        setc.trackBarGreen.Value = Value.G
        setc.lblGreen.Text = Value.G
        'blu 
        setc.trackBarBlue.Value = Value.B
        ' Each track bar starts at the matching channel of the current color, with its label
        ' showing the same number. After the drop-down closes, all four are read back to build the
        ' returned color, whichever way the panel was closed.
        setc.lblBlue.Text = Value.B
#End Region

        'Colore della label 
        setc.labelColor.BackColor = CType(Value, Color)

        'visualizza il controllo dropdown setc 
        wfes.DropDownControl(setc)

        'ottiene il nuovocolore dalle textbox della pagina SetColor 
        Dim col As Object = Color.FromArgb(setc.trackBarAlpha.Value, _
            setc.trackBarRed.Value, _
            setc.trackBarGreen.Value, _
            setc.trackBarBlue.Value)

        'Elimina il form nascosto setc 
        setc.Dispose()
        ' Setting the field to Nothing detaches setc_MouseUp from the disposed panel.
        setc = Nothing

        'restituisce il nuovo set colorec 
        Return col

    End Function

    Private Sub setc_MouseUp(ByVal e As Object, ByVal g As MouseEventArgs) Handles setc.MouseUp

        ' Only a release inside the panel's top-left 16 by 16 pixel corner closes the drop-down. A
        ' release at (10, 5) closes it; one at (20, 5) leaves it open for more adjustment.
        If Not (wfes Is Nothing) AndAlso (g.X < 16 And g.Y < 16) Then
            wfes.CloseDropDown()
        End If
    End Sub

#Region "Metodi PaintValue"

    Overrides Function GetPaintValueSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The preview is a box filled solid with the property's color, alpha included.
    ''' </summary>
    Overrides Sub PaintValue(ByVal e As PaintValueEventArgs)
        Dim g As Graphics = e.Graphics
        Dim b As New SolidBrush(CType(e.Value, Color))
        g.FillRectangle(b, e.Bounds)
        b.Dispose()
    End Sub

#End Region

End Class

''' <summary>
''' Scale settings (number format, unit, side and offset) shown as one expandable grid entry. Each
''' setter raises HSliderScaleMeasurementPropertyChanged with the property name.
''' </summary>
<TypeConverter(GetType(HSliderScaleMeasurementTypeConverter))> _
Public Class HSliderScaleMeasurement

    Public Event HSliderScaleMeasurementPropertyChanged(ByVal str As String)

    Private _Format As String
    Private _Unit As String = ""
    Private _ScalePosition As ScalePositions
    Private _offsetFromBar As Short

    ''' <summary>
    ''' Stored as a Byte. None, Up, Down and Both take the values 0 to 3.
    ''' </summary>
    Public Enum ScalePositions As Byte
        None
        Up
        Down
        Both
        ' Names of the control body (Lic_HSlider.vb), of VSlider, whose scale sides these are, and
        ' of demo 004's VSliders.
        AbovePosition = Up
        BelowPosition = Down
        TwoSides = Both
        Left = Up
        Right = Down
        Bottom = Both
        Top = Up
    End Enum

    <HSlider.Description("Unit"), _
       NotifyParentProperty(True)> _
    Public Property Unit() As String
        Get
            Return _Unit
        End Get
        Set(ByVal Value As String)
            _Unit = CType(Value, String)
            RaiseEvent HSliderScaleMeasurementPropertyChanged("Unit")
        End Set
    End Property

    <TypeConverter(GetType(NumericFormatConverter)), _
       HSlider.Description("Format"), _
         NotifyParentProperty(True)> _
    Public Property Format() As String
        Get
            Return _Format
        End Get
        Set(ByVal Value As String)
            ' The angle-bracketed header entries from NumericFormatConverter's list are replaced
            ' by the first real format of their group. For example, choosing "<Time>" stores "Long
            ' Time" and "<Scientific>" stores "e".
            If Value = "<Numeric>" Then
                _Format = "Default"
            ElseIf Value = "<Logarithm>" Then
                _Format = "ln"
            ElseIf Value = "<Scientific>" Then
                _Format = "e"
            ElseIf Value = "<Time>" Then
                _Format = "Long Time"
            ElseIf Value = "<Date>" Then
                _Format = "Long Date"
            Else
                ' Any other text, including free text typed into the grid, is stored as it is.
                _Format = CType(Value, String)
            End If
            RaiseEvent HSliderScaleMeasurementPropertyChanged("Format")
        End Set
    End Property

    <NotifyParentProperty(True), _
  HSlider.Description("ScalePosition")> _
Public Property ScalePosition() As ScalePositions
        Get
            Return _ScalePosition
        End Get
        Set(ByVal Value As ScalePositions)
            _ScalePosition = CType(Value, ScalePositions)
            RaiseEvent HSliderScaleMeasurementPropertyChanged("ScalePosition")
        End Set
    End Property

    <HSlider.Description("SliderOffsetFromBar"), _
Editor(GetType(HSliderBorderWidthEditor), GetType(UITypeEditor)), _
NotifyParentProperty(True)> _
Public Property OffsetFromBar() As Short
        Get
            Return _offsetFromBar
        End Get
        Set(ByVal Value As Short)
            _offsetFromBar = CType(Value, Short)
            RaiseEvent HSliderScaleMeasurementPropertyChanged("OffsetFromBar")
        End Set
    End Property

    ''' <summary>
    ''' The format string skips placeholder {2}, so the offset is passed but not shown. With format
    ''' "N", offset 5, position Up and unit "mm", the result is "Divisions,N,Up,mm".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim myFormat As String = _
            "{0},{1},{3},{4}"
        Return String.Format(myFormat, _
                             "Divisions", _
                             _Format.ToString(), _
                            _offsetFromBar.ToString(), _
                            _ScalePosition.ToString(), _
                             _Unit.ToString())
    End Function

    ''' <summary>
    ''' The only constructor writes the fields directly, so no change events fire while an instance
    ''' is being built.
    ''' </summary>
    Public Sub New( _
                       ByVal Formato As String, _
                       ByVal Offset_From_Glass As Short, _
                       ByVal Scale_Position As ScalePositions, _
                       ByVal Unita As String)
        _Format = CType(Formato, String)
        _Unit = CType(Unita, String)
        _offsetFromBar = CType(Offset_From_Glass, Short)
        _ScalePosition = CType(Scale_Position, ScalePositions)
    End Sub

    ''' <summary>
    ''' Supplies the grid's drop-down list for Format. Group headers in angle brackets sit next to
    ''' concrete format strings.
    ''' </summary>
    Public Class NumericFormatConverter
        Inherits StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            Return New StandardValuesCollection(New String() {"<Numeric>", _
                                                              "Default", _
                                                              "f", _
                                                              "N", _
                                                              ".#0", _
                                                              ".##0", _
                                                              ".###0", _
                                                              ".####0", _
                                                              ".#####0", _
                                                              ".######0", _
                                                              "<Logarithm>", _
                                                              "ln", _
                                                              "log10", _
                                                              "<Scientific>", _
                                                              "e", _
                                                              "E", _
                                                              "<Time>", _
                                                              "Long Time", _
                                                              "Short Time", _
                                                              "<Date>", _
                                                              "Long Date", _
                                                              "Short Date"})

        End Function
        ''' <summary>
        ''' False makes the list a set of suggestions only, so the grid still accepts any typed
        ''' format string.
        ''' </summary>
        Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
            Return False
        End Function
    End Class
End Class

''' <summary>
''' Lets the grid expand an HSliderScaleMeasurement into its individual properties.
''' </summary>
Public Class HSliderScaleMeasurementTypeConverter

    Inherits TypeConverter

    Public Overrides Function GetPropertiesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetProperties(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
        Return TypeDescriptor.GetProperties(GetType(HSliderScaleMeasurement))
    End Function

End Class

''' <summary>
''' Tick-division settings shown as one expandable grid entry. Every accepted change raises a single
''' argument-less event, so listeners cannot tell which property changed.
''' </summary>
<TypeConverter(GetType(HSliderDivisionsTypeConverter))> _
Public Class HSliderDivisions

    Public Event HSliderDivisionsPropertyChanged()

    Private _MayorColor As Color
    Private _MediumColor As Color
    Private _MinorColor As Color
    Private _ArcDefaultColor As Color

    Private _Division As Boolean
    Private _DivisionLength As Short
    ''' <summary>
    ''' Starts at 0 until assigned; only the property setter enforces the positive rule.
    ''' </summary>
    Private _NumberOfDivisions As Short
    Private _DivisionWidth As Short

    <EditorBrowsable(EditorBrowsableState.Always), _
   HSlider.Description("MayorColor"), _
Editor(GetType(HSliderColorEditor), GetType(UITypeEditor))> _
    Public Property MayorColor() As Color
        Get
            Return _MayorColor
        End Get
        Set(ByVal Value As Color)
            _MayorColor = CType(Value, Color)
            RaiseEvent HSliderDivisionsPropertyChanged()
        End Set

    End Property
    <EditorBrowsable(EditorBrowsableState.Always), _
   HSlider.Description("MediumColor"), _
Editor(GetType(HSliderColorEditor), GetType(UITypeEditor))> _
    Public Property MediumColor() As Color
        Get
            Return _MediumColor
        End Get
        Set(ByVal Value As Color)
            _MediumColor = CType(Value, Color)
            RaiseEvent HSliderDivisionsPropertyChanged()
        End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Always), _
       HSlider.Description("MinorColor"), _
    Editor(GetType(HSliderColorEditor), GetType(UITypeEditor))> _
    Public Property MinorColor() As Color
        Get
            Return _MinorColor
        End Get
        Set(ByVal Value As Color)
            _MinorColor = CType(Value, Color)
            RaiseEvent HSliderDivisionsPropertyChanged()
        End Set
    End Property

    ''' <summary>
    ''' ArcBaseColor is stored in _ArcDefaultColor, which is the name ToString reads.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Always), _
   HSlider.Description("ArcBaseColor"), _
Editor(GetType(HSliderColorEditor), GetType(UITypeEditor))> _
    Public Property ArcBaseColor() As Color
        Get
            Return _ArcDefaultColor
        End Get
        Set(ByVal Value As Color)
            _ArcDefaultColor = CType(Value, Color)
            RaiseEvent HSliderDivisionsPropertyChanged()
        End Set

    End Property

    <NotifyParentProperty(True), _
         HSlider.Description("DivisionsProperty"), _
         Browsable(True)> _
     Public Property Divisions() As Boolean
        Get
            Return _Division
        End Get
        Set(ByVal Value As Boolean)
            _Division = CType(Value, Boolean)
            RaiseEvent HSliderDivisionsPropertyChanged()
        End Set
    End Property
    <Browsable(True), _
        Editor(GetType(HSliderBorderWidthEditor), GetType(UITypeEditor)), _
        HSlider.Description("DivisionLength"), _
     NotifyParentProperty(True)> _
    Public Property DivisionLength() As Short
        Get
            Return _DivisionLength
        End Get
        Set(ByVal Value As Short)
            _DivisionLength = CType(Value, Short)
            RaiseEvent HSliderDivisionsPropertyChanged()
        End Set
    End Property

    <Editor(GetType(HSliderNumeroDiDivisioni), GetType(UITypeEditor)), _
    HSlider.Description("NumberOfDivisions"), _
     NotifyParentProperty(True)> _
    Public Property NumberOfDivisions() As Short
        Get
            Return _NumberOfDivisions
        End Get
        Set(ByVal Value As Short)
            ' Values of 0 or less are rejected with a beep and a message box. The previous count
            ' is kept and no change event is raised, so setting 0 over 10 leaves 10.
            If Value > 0 Then
                _NumberOfDivisions = CType(Value, Short)
                RaiseEvent HSliderDivisionsPropertyChanged()
            Else
                Beep()
                MsgBox("NumberOfDivisions <= 0", MsgBoxStyle.Exclamation, "Error in NumberOfDivisions")
            End If
        End Set
    End Property

    <HSlider.Description("DivisionWidth"), _
    Editor(GetType(HSliderBorderWidthEditor), GetType(UITypeEditor)), _
       NotifyParentProperty(True)> _
    Public Property DivisionWidth() As Short
        Get
            Return _DivisionWidth
        End Get
        Set(ByVal Value As Short)
            _DivisionWidth = CType(Value, Short)
            RaiseEvent HSliderDivisionsPropertyChanged()
        End Set
    End Property

    ''' <summary>
    ''' The summary has eight comma-separated fields in backing-field name order, starting with the
    ''' arc base color.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim myFormat As String = _
            "{0},{1},{2},{3},{4},{5},{6},{7}"
        Return String.Format(myFormat, _
                            _ArcDefaultColor.ToString(), _
                            _Division.ToString(), _
                            _DivisionLength.ToString(), _
                            _DivisionWidth.ToString(), _
                            _MayorColor.ToString(), _
                            _MediumColor.ToString(), _
                            _MinorColor.ToString(), _
                            _NumberOfDivisions.ToString())
    End Function

End Class

''' <summary>
''' Lets the grid expand an HSliderDivisions into its individual properties.
''' </summary>
Public Class HSliderDivisionsTypeConverter

    Inherits TypeConverter

    Public Overrides Function GetPropertiesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetProperties(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
        Return TypeDescriptor.GetProperties(GetType(HSliderDivisions))
    End Function

End Class
End Namespace
