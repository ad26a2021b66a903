Imports System.Drawing.Drawing2D

Namespace DraleVik
''' <summary>
''' Aspetto del TGraph: quello dell' XYPlotter più la fascia (TopRange..BottomRange, in percento
''' dell' altezza dall' alto) e i colori della traccia dentro e fuori di essa.
''' </summary>
Public Class TGraphAppearance
    Inherits XYPlotterAppearance

    Private m_InRangeColor, m_OutRangeColor, m_RangeBackcolor As Color
    Private m_BottomRange, m_TopRange As Short

    Public Sub New(ByVal AxisX As Boolean, ByVal AxisY As Boolean, ByVal AxisColor As Color, ByVal Border3DStyle As Border3DStyle, _
                   ByVal Grid As Boolean, ByVal GridColor As Color, ByVal GridXSize As Short, ByVal GridYSize As Short, ByVal GridStyle As DashStyle, _
                   ByVal LabelAxisX As String, ByVal LabelAxisY As String, ByVal NumericalLabelsLink As LinkLabels, ByVal XLabels As Boolean, _
                   ByVal YLabels As Boolean, ByVal OriginLabel As String, ByVal Ox As Single, ByVal Oy As Single, _
                   ByVal XLabelsMultiplier As Single, ByVal YLabelsMultiplier As Single, ByVal InRangeColor As Color, _
                   ByVal OutRangeColor As Color, ByVal BottomRange As Short, ByVal TopRange As Short, ByVal RangeBackcolor As Color)
        MyBase.New(AxisX, AxisY, AxisColor, Border3DStyle, Grid, GridColor, GridXSize, GridYSize, GridStyle, LabelAxisX, LabelAxisY, _
                   NumericalLabelsLink, XLabels, YLabels, OriginLabel, Ox, Oy, XLabelsMultiplier, YLabelsMultiplier)
        m_InRangeColor = InRangeColor
        m_OutRangeColor = OutRangeColor
        m_BottomRange = BottomRange
        m_TopRange = TopRange
        m_RangeBackcolor = RangeBackcolor
    End Sub

    Public Property InRangeColor() As Color
        Get
            Return m_InRangeColor
        End Get
        Set(ByVal Value As Color)
            m_InRangeColor = Value
            RaisePropertyChanged("InRangeColor")
        End Set
    End Property

    Public Property OutRangeColor() As Color
        Get
            Return m_OutRangeColor
        End Get
        Set(ByVal Value As Color)
            m_OutRangeColor = Value
            RaisePropertyChanged("OutRangeColor")
        End Set
    End Property

    Public Property RangeBackcolor() As Color
        Get
            Return m_RangeBackcolor
        End Get
        Set(ByVal Value As Color)
            m_RangeBackcolor = Value
            RaisePropertyChanged("RangeBackcolor")
        End Set
    End Property

    Public Property BottomRange() As Short
        Get
            Return m_BottomRange
        End Get
        Set(ByVal Value As Short)
            m_BottomRange = Value
            RaisePropertyChanged("BottomRange")
        End Set
    End Property

    Public Property TopRange() As Short
        Get
            Return m_TopRange
        End Get
        Set(ByVal Value As Short)
            m_TopRange = Value
            RaisePropertyChanged("TopRange")
        End Set
    End Property

End Class
End Namespace
