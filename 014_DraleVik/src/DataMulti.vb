' Two plain value structures: DataMulti holds three arrays and a Double, and YCenter holds a
' Boolean and a Single.
Namespace DraleVik
    Friend Structure DataMulti
        Public AB() As Double
        Public Gain(,) As Double
        Public Marker(,) As Double
        Public Factor As Double
    End Structure
    Friend Structure YCenter
        Public AB As Boolean
        Public Spectrum As Single
    End Structure
End Namespace
