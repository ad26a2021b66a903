Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace DraleVik
''' <summary>
''' Aspetto dell' XYPlotter: assi, griglia, etichette e origine. Ogni modifica solleva
''' XYPlotterAppearancePropertyChanged, che fa ridisegnare il controllo.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class XYPlotterAppearance

    ''' <summary>
    ''' Con No le etichette numeriche seguono la griglia (GridXSize, GridYSize) e valgono i volte il
    ''' moltiplicatore; Grid e Multiplied sono la stessa scelta sotto altri nomi.
    ''' </summary>
    Public Enum LinkLabels As Byte
        No = 0
        Grid = No
        Multiplied = No
    End Enum

    Private m_AxisX, m_AxisY, m_Grid, m_XLabels, m_YLabels As Boolean
    Private m_AxisColor, m_GridColor As Color
    Private m_Border3DStyle As Border3DStyle
    Private m_GridXSize, m_GridYSize As Short
    Private m_GridStyle As DashStyle
    Private m_LabelAxisX, m_LabelAxisY, m_OriginLabel As String
    Private m_NumericalLabelsLink As LinkLabels
    Private m_Ox, m_Oy, m_XLabelsMultiplier, m_YLabelsMultiplier As Single

    Public Event XYPlotterAppearancePropertyChanged(ByVal name As String)

    Public Sub New(ByVal AxisX As Boolean, ByVal AxisY As Boolean, ByVal AxisColor As Color, ByVal Border3DStyle As Border3DStyle, _
                   ByVal Grid As Boolean, ByVal GridColor As Color, ByVal GridXSize As Short, ByVal GridYSize As Short, ByVal GridStyle As DashStyle, _
                   ByVal LabelAxisX As String, ByVal LabelAxisY As String, ByVal NumericalLabelsLink As LinkLabels, ByVal XLabels As Boolean, _
                   ByVal YLabels As Boolean, ByVal OriginLabel As String, ByVal Ox As Single, ByVal Oy As Single, _
                   ByVal XLabelsMultiplier As Single, ByVal YLabelsMultiplier As Single)
        m_AxisX = AxisX
        m_AxisY = AxisY
        m_AxisColor = AxisColor
        m_Border3DStyle = Border3DStyle
        m_Grid = Grid
        m_GridColor = GridColor
        m_GridXSize = GridXSize
        m_GridYSize = GridYSize
        m_GridStyle = GridStyle
        m_LabelAxisX = LabelAxisX
        m_LabelAxisY = LabelAxisY
        m_NumericalLabelsLink = NumericalLabelsLink
        m_XLabels = XLabels
        m_YLabels = YLabels
        m_OriginLabel = OriginLabel
        m_Ox = Ox
        m_Oy = Oy
        m_XLabelsMultiplier = XLabelsMultiplier
        m_YLabelsMultiplier = YLabelsMultiplier
    End Sub

    ''' <summary>
    ''' Per le classi derivate, che non possono sollevare l' evento direttamente.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal name As String)
        RaiseEvent XYPlotterAppearancePropertyChanged(name)
    End Sub

    Public Property AxisX() As Boolean
        Get
            Return m_AxisX
        End Get
        Set(ByVal Value As Boolean)
            m_AxisX = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("AxisX")
        End Set
    End Property

    Public Property AxisY() As Boolean
        Get
            Return m_AxisY
        End Get
        Set(ByVal Value As Boolean)
            m_AxisY = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("AxisY")
        End Set
    End Property

    Public Property AxisColor() As Color
        Get
            Return m_AxisColor
        End Get
        Set(ByVal Value As Color)
            m_AxisColor = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("AxisColor")
        End Set
    End Property

    Public Property Border3DStyle() As Border3DStyle
        Get
            Return m_Border3DStyle
        End Get
        Set(ByVal Value As Border3DStyle)
            m_Border3DStyle = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("Border3DStyle")
        End Set
    End Property

    Public Property Grid() As Boolean
        Get
            Return m_Grid
        End Get
        Set(ByVal Value As Boolean)
            m_Grid = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("Grid")
        End Set
    End Property

    Public Property GridColor() As Color
        Get
            Return m_GridColor
        End Get
        Set(ByVal Value As Color)
            m_GridColor = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("GridColor")
        End Set
    End Property

    Public Property GridXSize() As Short
        Get
            Return m_GridXSize
        End Get
        Set(ByVal Value As Short)
            m_GridXSize = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("GridXSize")
        End Set
    End Property

    Public Property GridYSize() As Short
        Get
            Return m_GridYSize
        End Get
        Set(ByVal Value As Short)
            m_GridYSize = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("GridYSize")
        End Set
    End Property

    Public Property GridStyle() As DashStyle
        Get
            Return m_GridStyle
        End Get
        Set(ByVal Value As DashStyle)
            m_GridStyle = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("GridStyle")
        End Set
    End Property

    Public Property LabelAxisX() As String
        Get
            Return m_LabelAxisX
        End Get
        Set(ByVal Value As String)
            m_LabelAxisX = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("LabelAxisX")
        End Set
    End Property

    Public Property LabelAxisY() As String
        Get
            Return m_LabelAxisY
        End Get
        Set(ByVal Value As String)
            m_LabelAxisY = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("LabelAxisY")
        End Set
    End Property

    Public Property NumericalLabelsLink() As LinkLabels
        Get
            Return m_NumericalLabelsLink
        End Get
        Set(ByVal Value As LinkLabels)
            m_NumericalLabelsLink = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("NumericalLabelsLink")
        End Set
    End Property

    Public Property XLabels() As Boolean
        Get
            Return m_XLabels
        End Get
        Set(ByVal Value As Boolean)
            m_XLabels = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("XLabels")
        End Set
    End Property

    Public Property YLabels() As Boolean
        Get
            Return m_YLabels
        End Get
        Set(ByVal Value As Boolean)
            m_YLabels = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("YLabels")
        End Set
    End Property

    Public Property OriginLabel() As String
        Get
            Return m_OriginLabel
        End Get
        Set(ByVal Value As String)
            m_OriginLabel = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("OriginLabel")
        End Set
    End Property

    Public Property Ox() As Single
        Get
            Return m_Ox
        End Get
        Set(ByVal Value As Single)
            m_Ox = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("Ox")
        End Set
    End Property

    Public Property Oy() As Single
        Get
            Return m_Oy
        End Get
        Set(ByVal Value As Single)
            m_Oy = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("Oy")
        End Set
    End Property

    Public Property XLabelsMultiplier() As Single
        Get
            Return m_XLabelsMultiplier
        End Get
        Set(ByVal Value As Single)
            m_XLabelsMultiplier = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("XLabelsMultiplier")
        End Set
    End Property

    Public Property YLabelsMultiplier() As Single
        Get
            Return m_YLabelsMultiplier
        End Get
        Set(ByVal Value As Single)
            m_YLabelsMultiplier = Value
            RaiseEvent XYPlotterAppearancePropertyChanged("YLabelsMultiplier")
        End Set
    End Property

End Class

End Namespace
