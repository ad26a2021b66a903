' Holds the settings for a meter's background scale (four colors, an on/off switch, a gradient
' switch and a width) and shows them in the property grid as one expandable entry through the
' converter at the end of the file. Every setter stores its value and then raises
' BackgroundScalePropertyChanged. It does this without arguments and even when the value is
' unchanged, so a listener learns only that something changed and has to reread the properties it
' needs. ToString joins all seven values into one comma-separated line, which the grid shows
' beside the collapsed entry.
Namespace DraleVik
''' <summary>
''' The TypeConverter attribute makes the grid show an instance as a node that opens into its
''' properties, not as a single text box.
''' </summary>
<System.ComponentModel.TypeConverter(GetType(MeterBackgroundScaleTypeConverter))> Public Class MeterBackgroundScale
    ''' <summary>
    ''' Handlers run after the field has been written, so they read the new value.
    ''' </summary>
    Public Event BackgroundScalePropertyChanged()

    Private m_BackColor As Color
    ''' <summary>
    ''' NotifyParentProperty(True) makes the property grid refresh the owning property's row when
    ''' this color is edited inside the expanded entry. The same attribute is on every property
    ''' below.
    ''' </summary>
    <System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("FirstColor"), System.ComponentModel.EditorAttribute(GetType(MeterColorEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Property FirstColor() As Color
        Get
            Return m_BackColor
        End Get
        Set(ByVal value As Color)
            m_BackColor = value
            RaiseEvent BackgroundScalePropertyChanged()
        End Set
    End Property

    Private m_BackColor_Gradient As Color
    <System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("SecondColor"), System.ComponentModel.EditorAttribute(GetType(MeterColorEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Property SecondColor() As Color
        Get
            Return m_BackColor_Gradient
        End Get
        Set(ByVal value As Color)
            m_BackColor_Gradient = value
            RaiseEvent BackgroundScalePropertyChanged()
        End Set
    End Property

    Private m_BackColor_Gradient_Backward As Color
    <System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("ThirdColor"), System.ComponentModel.EditorAttribute(GetType(MeterColorEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Property ThirdColor() As Color
        Get
            Return m_BackColor_Gradient_Backward
        End Get
        Set(ByVal value As Color)
            m_BackColor_Gradient_Backward = value
            RaiseEvent BackgroundScalePropertyChanged()
        End Set
    End Property

    Private m_BackColor_Gradient_Center As Color
    <System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("FourthColor"), System.ComponentModel.EditorAttribute(GetType(MeterColorEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Property FourthColor() As Color
        Get
            Return m_BackColor_Gradient_Center
        End Get
        Set(ByVal value As Color)
            m_BackColor_Gradient_Center = value
            RaiseEvent BackgroundScalePropertyChanged()
        End Set
    End Property

    Private m_UseBackgroundScale As Boolean
    <System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("BackgroundScaleProperty")> Public Property BackgroundScale() As Boolean
        Get
            Return m_UseBackgroundScale
        End Get
        Set(ByVal value As Boolean)
            m_UseBackgroundScale = value
            RaiseEvent BackgroundScalePropertyChanged()
        End Set
    End Property

    Private m_Gradient As Boolean
    <System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("Gradient")> Public Property Gradient() As Boolean
        Get
            Return m_Gradient
        End Get
        Set(ByVal value As Boolean)
            m_Gradient = value
            RaiseEvent BackgroundScalePropertyChanged()
        End Set
    End Property

    ''' <summary>
    ''' There is no range check here: zero or a negative width is stored and announced as given.
    ''' </summary>
    Private m_BackColor_Width As Integer
    <System.ComponentModel.NotifyParentPropertyAttribute(True), Meter.Description("BackgroundScaleWidth"), System.ComponentModel.EditorAttribute(GetType(BorderWidthEditor), GetType(System.Drawing.Design.UITypeEditor))> Public Property BackgroundScaleWidth() As Integer
        Get
            Return m_BackColor_Width
        End Get
        Set(ByVal value As Integer)
            m_BackColor_Width = value
            RaiseEvent BackgroundScalePropertyChanged()
        End Set
    End Property

    Public Overrides Function ToString() As String
        Dim s As String = "{0},{1},{2},{3},{4},{5},{6}"
        ' ColorTranslator.ToHtml writes named colors by name and other colors as #RRGGBB, dropping
        ' alpha. For example, Color.Red gives "Red" and Color.FromArgb(0, 128, 255) gives
        ' "#0080FF". The two Booleans appear as True or False, and the width comes last.
        Return String.Format(s, ColorTranslator.ToHtml(FirstColor), ColorTranslator.ToHtml(SecondColor), ColorTranslator.ToHtml(ThirdColor), ColorTranslator.ToHtml(FourthColor), BackgroundScale, Gradient, CStr(BackgroundScaleWidth))
    End Function

End Class
''' <summary>
''' Makes MeterBackgroundScale expandable in the properties panel.
''' </summary>
Public Class MeterBackgroundScaleTypeConverter
    Inherits System.ComponentModel.ExpandableObjectConverter
End Class
End Namespace
