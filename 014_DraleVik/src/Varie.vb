Option Explicit On 
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Namespace DraleVik
Public Module Varie
    ' Definisce le costanti usate dai componenti FenteTro Tools
    '
    ' NORME:
    ' le costanti sono definite in Camel Case (tutto minuscolo, prima lettera maiuscola, 
    ' in caso sia richiesto l'uso di più parole all'interno del nome della funzione,
    ' la prima lettera di ogni parola dovrà essere maiuscola, anche la prima)
    '
    ' le costanti devono essere precedute dalle prime due lettere del Namespace: LdtLed --> Ld

    Public Function ConvertTime(ByVal tempo As Double, ByVal Formato As String) As String
        Dim sec, msec, st As String
        Dim len1 As Byte
        sec = CStr(Int(Math.Abs(tempo)))
        msec = CStr(Math.Abs(Math.Abs(tempo) - Int(Math.Abs(tempo))))
        st = ""

        len1 = Len(sec)
        If tempo < 0 Then st = "-"
        If Formato = "Long Time" Then
            If len1 >= 6 Then
                st = st & Mid(sec, 1, 2)
                st = st & ":" & Mid(sec, 3, 2)
                st = st & ":" & Mid(sec, 5, 2)
            ElseIf len1 = 5 Then
                st = st & Mid(sec, 1, 2)
                st = st & ":" & Mid(sec, 3, 2)
                st = st & ":" & Mid(sec, 5, 1)
                If Mid(msec, 3, 1) <> "" Then
                    st = st & Mid(msec, 3, 1)
                Else
                    st = st & "0"
                End If
            ElseIf len1 = 4 Then
                st = st & Mid(sec, 1, 2)
                st = st & ":" & Mid(sec, 3, 2)
                If Mid(msec, 3, 2) <> "" Then
                    st = st & ":" & Mid(msec, 3, 2)
                Else
                    st = st & ":00"
                End If
            ElseIf len1 = 3 Then
                st = st & Mid(sec, 1, 2)
                st = st & ":" & Mid(sec, 3, 1)
                If Mid(msec, 3, 1) <> "" Then
                    st = st & Mid(msec, 3, 1) & ":"
                    If Mid(msec, 4, 2) <> "" Then
                        st = st & Mid(msec, 4, 2)
                    Else
                        st = st & "00"
                    End If
                Else
                    st = st & "0:00"
                End If
            ElseIf len1 = 2 Then
                st = st & Mid(sec, 1, 2) & ":"
                If Mid(msec, 3, 2) <> "" Then
                    st = st & Mid(msec, 3, 2) & ":"
                Else
                    st = st & "00:"
                End If
                If Mid(msec, 5, 2) <> "" Then
                    st = st & Mid(msec, 5, 2)
                Else
                    st = st & "00"
                End If
            ElseIf len1 = 1 Then
                st = st & "0" & sec & ":"
                If Mid(msec, 3, 2) <> "" Then
                    st = st & Mid(msec, 3, 2) & ":"
                Else
                    st = st & "00:"
                End If
                If Mid(msec, 5, 2) <> "" Then
                    st = st & Mid(msec, 5, 2)
                Else
                    st = st & "00"
                End If
            End If
        ElseIf Formato = "Short Time" Then
            If len1 >= 4 Then
                st = st & Mid(sec, 1, 2)
                st = st & ":" & Mid(sec, 3, 2)
            ElseIf len1 = 3 Then
                st = st & Mid(sec, 1, 2)
                st = st & ":" & Mid(sec, 3, 1)
                If Mid(msec, 3, 1) <> "" Then
                    st = st & Mid(msec, 3, 1)
                Else
                    st = st & "0"
                End If
            ElseIf len1 = 2 Then
                st = st & Mid(sec, 1, 2) & ":"
                If Mid(msec, 3, 1) <> "" Then
                    st = st & Mid(msec, 3, 2)
                Else
                    st = st & "00"
                End If
            ElseIf len1 = 1 Then
                st = st & "0" & sec & ":"
                If Mid(msec, 3, 2) <> "" Then
                    st = st & Mid(msec, 3, 2)
                Else
                    st = st & "00"
                End If
            End If
        End If
        ConvertTime = st
    End Function
    Public Function ConvertDate(ByVal data As Double, ByVal Formato As String) As String
        Dim sec, msec, st As String
        Dim len1 As Byte
        sec = CStr(Int(Math.Abs(data)))
        msec = CStr(Math.Abs(Math.Abs(data) - Int(Math.Abs(data))))
        st = ""
        len1 = Len(sec)
        If data < 0 Then st = "-"
        If Formato = "Long Date" Then
            If len1 >= 6 Then
                st = st & Mid(sec, 1, 2)
                st = st & "/" & Mid(sec, 3, 2)
                st = st & "/" & Mid(sec, 5, 2)
            ElseIf len1 = 5 Then
                st = st & Mid(sec, 1, 2)
                st = st & "/" & Mid(sec, 3, 2)
                st = st & "/" & Mid(sec, 5, 1)
                If Mid(msec, 3, 1) <> "" Then
                    st = st & Mid(msec, 3, 1)
                Else
                    st = st & "0"
                End If
            ElseIf len1 = 4 Then
                st = st & Mid(sec, 1, 2)
                st = st & "/" & Mid(sec, 3, 2)
                If Mid(msec, 3, 2) <> "" Then
                    st = st & "/" & Mid(msec, 3, 2)
                Else
                    st = st & "/00"
                End If
            ElseIf len1 = 3 Then
                st = st & Mid(sec, 1, 2)
                st = st & "/" & Mid(sec, 3, 1)
                If Mid(msec, 3, 1) <> "" Then
                    st = st & Mid(msec, 3, 1) & "/"
                    If Mid(msec, 4, 2) <> "" Then
                        st = st & Mid(msec, 4, 2)
                    Else
                        st = st & "00"
                    End If
                Else
                    st = st & "0/00"
                End If
            ElseIf len1 = 2 Then
                st = st & Mid(sec, 1, 2) & "/"
                If Mid(msec, 3, 2) <> "" Then
                    st = st & Mid(msec, 3, 2) & "/"
                Else
                    st = st & "00/"
                End If
                If Mid(msec, 5, 2) <> "" Then
                    st = st & Mid(msec, 5, 2)
                Else
                    st = st & "00"
                End If
            ElseIf len1 = 1 Then
                st = st & "0" & sec & "/"
                If Mid(msec, 3, 2) <> "" Then
                    st = st & Mid(msec, 3, 2) & "/"
                Else
                    st = st & "00/"
                End If
                If Mid(msec, 5, 2) <> "" Then
                    st = st & Mid(msec, 5, 2)
                Else
                    st = st & "00"
                End If
            End If
        ElseIf Formato = "Short Date" Then
            If len1 >= 4 Then
                st = st & Mid(sec, 1, 2)
                st = st & "/" & Mid(sec, 3, 2)
            ElseIf len1 = 3 Then
                st = st & Mid(sec, 1, 2)
                st = st & "/" & Mid(sec, 3, 1)
                If Mid(msec, 3, 1) <> "" Then
                    st = st & Mid(msec, 3, 1)
                Else
                    st = st & "0"
                End If
            ElseIf len1 = 2 Then
                st = st & Mid(sec, 1, 2) & "/"
                If Mid(msec, 3, 1) <> "" Then
                    st = st & Mid(msec, 3, 2)
                Else
                    st = st & "00"
                End If
            ElseIf len1 = 1 Then
                st = st & "0" & sec & "/"
                If Mid(msec, 3, 2) <> "" Then
                    st = st & Mid(msec, 3, 2)
                Else
                    st = st & "00"
                End If
            End If
        End If
        ConvertDate = st
    End Function
    Public Function FormatOutput(ByVal Valore As Double, ByVal Unit As String, ByVal Formato As String) As String
        If Valore <> 0 Then
            If Formato = "Long Time" Then
                FormatOutput = ConvertTime(Valore, "Long Time") + Unit
            ElseIf Formato = "Short Time" Then
                FormatOutput = ConvertTime(Valore, "Short Time") + Unit
            ElseIf Formato = "Long Date" Then
                FormatOutput = ConvertDate(Valore, "Long Date") + Unit
            ElseIf Formato = "Short Date" Then
                FormatOutput = ConvertDate(Valore, "Short Date") + Unit
            ElseIf Formato = "ln" Then
                If Valore > 0 Then
                    FormatOutput = Math.Log(Valore) & Unit
                Else
                    FormatOutput = Math.Log(Math.Abs(Valore)) & " - i1,57" & Unit
                End If
            ElseIf Formato = "log10" Then
                If Valore > 0 Then
                    FormatOutput = Math.Log10(Valore) & Unit
                Else
                    FormatOutput = Math.Log10(Math.E) * Math.Log(Math.Abs(Valore)) & " - i0,68" & Unit
                End If
            Else
                FormatOutput = Format(Valore, CStr(IIf(Formato = "Default", "G", Formato))) & Unit
            End If
        Else
            If Formato = "Long Time" Then
                FormatOutput = "00:00:00" + Unit
            ElseIf Formato = "Short Time" Then
                FormatOutput = "00:00" + Unit
            ElseIf Formato = "Long Date" Then
                FormatOutput = "00/00/00" + Unit
            ElseIf Formato = "Short Date" Then
                FormatOutput = "00/00" + Unit
            ElseIf Formato = "ln" Then
                FormatOutput = "-" & "∞" & Unit
            ElseIf Formato = "log10" Then
                FormatOutput = "-" & "∞" & Unit
            Else
                FormatOutput = 0 & Unit
            End If
        End If
    End Function
    Public Function Data_in_ITA(ByVal adesso As DateTime) As String
        Return adesso.Date.Day.ToString & "/" & adesso.Date.Month.ToString & "/" & adesso.Date.Year.ToString
    End Function
    Public Function Atan3(ByVal y As Double, ByVal x As Double) As Double
        If Math.Atan2(y, x) >= 0 Then
            Atan3 = Math.Atan2(y, x)
        Else
            Atan3 = 2 * Math.PI + Math.Atan2(y, x)
        End If
    End Function
    ' data di inizio validita' della licenza
    Public li As String = "1/1/1000"
    ' data di conclusione validita' licenza
    Public lc As String = "1/1/9999"
    ' data di fine supporto software
    Public ls As String = "2/2/1000"

    ' Chiave randomica compilata
    ' NB: non cambiare questa chiave, perché éstato costruito l'algoritmo che genera le chiavi
    ' a partire da quella corrente
    Public cr As String = "ldt19592006"

    ' stabilisce la lingua dei messaggi di errore
    ' 1: Inglese
    ' 0: Italiano
    Dim mw As Byte
    Public Property Lingua() As Byte
        Get
            Lingua = mw

        End Get
        Set(ByVal Value As Byte)
            mw = Value
        End Set
    End Property
    '
    ' funzioni di licenza
    '
    Public cntxt As LicenseContext
    Public tp As Type

    ' 2008 dic - changed from Decrypt to Shenmide
    Public Function Shenmide(ByVal str As String) As String
        On Error GoTo Err
        If Not IsNothing(str) Then
            Dim st() As Char
            st = str.ToCharArray
            If st.Length = 10 Then
                st(0) = Chr(Asc(st(0)) + 18)
                st(1) = Chr(Asc(st(1)) - 8)
                st(2) = Chr(Asc(st(2)) - 5)
                st(3) = Chr(Asc(st(3)) + 28)
                st(4) = Chr(Asc(st(4)) + 3)
                st(5) = Chr(Asc(st(5)) + 21)
                st(6) = Chr(Asc(st(6)) - 11)
                st(7) = Chr(Asc(st(7)) - 9)
                st(8) = Chr(Asc(st(8)) + 34)
                st(9) = Chr(Asc(st(9)) + 17)
            ElseIf st.Length = 9 Then
                st(0) = Chr(Asc(st(0)) + 18)
                st(1) = Chr(Asc(st(1)) - 8)
                st(2) = Chr(Asc(st(2)) - 5)
                st(3) = Chr(Asc(st(3)) + 28)
                st(4) = Chr(Asc(st(4)) + 3)
                st(5) = Chr(Asc(st(5)) + 21)
                st(6) = Chr(Asc(st(6)) - 11)
                st(7) = Chr(Asc(st(7)) - 9)
                st(8) = Chr(Asc(st(8)) + 34)
            Else
                st(0) = Chr(Asc(st(0)) + 18)
                st(1) = Chr(Asc(st(1)) - 8)
                st(2) = Chr(Asc(st(2)) - 5)
                st(3) = Chr(Asc(st(3)) + 28)
                st(4) = Chr(Asc(st(4)) + 3)
                st(5) = Chr(Asc(st(5)) + 21)
                st(6) = Chr(Asc(st(6)) - 11)
                st(7) = Chr(Asc(st(7)) - 9)
            End If
            Return New String(st)
        End If
        Return ""
Err:
        MsgBox(Err.Number & ": " & Err.Description, MsgBoxStyle.Critical, "Error")
    End Function
    Public Function Laoruode(ByVal str As String) As String
        If Not IsNothing(str) Then
            Dim st() As Char
            st = str.ToCharArray
            If st.Length = 10 Then
                st(0) = Chr(Asc(st(0)) - 18)
                st(1) = Chr(Asc(st(1)) + 8)
                st(2) = Chr(Asc(st(2)) + 5)
                st(3) = Chr(Asc(st(3)) - 28)
                st(4) = Chr(Asc(st(4)) - 3)
                st(5) = Chr(Asc(st(5)) - 21)
                st(6) = Chr(Asc(st(6)) + 11)
                st(7) = Chr(Asc(st(7)) + 9)
                st(8) = Chr(Asc(st(8)) - 34)
                st(9) = Chr(Asc(st(9)) - 17)
            ElseIf st.Length = 9 Then
                st(0) = Chr(Asc(st(0)) - 18)
                st(1) = Chr(Asc(st(1)) + 8)
                st(2) = Chr(Asc(st(2)) + 5)
                st(3) = Chr(Asc(st(3)) - 28)
                st(4) = Chr(Asc(st(4)) - 3)
                st(5) = Chr(Asc(st(5)) - 21)
                st(6) = Chr(Asc(st(6)) + 11)
                st(7) = Chr(Asc(st(7)) + 9)
                st(8) = Chr(Asc(st(8)) - 34)
            Else
                st(0) = Chr(Asc(st(0)) - 18)
                st(1) = Chr(Asc(st(1)) + 8)
                st(2) = Chr(Asc(st(2)) + 5)
                st(3) = Chr(Asc(st(3)) - 28)
                st(4) = Chr(Asc(st(4)) - 3)
                st(5) = Chr(Asc(st(5)) - 21)
                st(6) = Chr(Asc(st(6)) + 11)
                st(7) = Chr(Asc(st(7)) + 9)
            End If
            Return New String(st)
        End If

        Return ""
    End Function
    Public Sub Xie(ByVal strCammino As String, ByVal dscd As String)
        On Error GoTo Err
        Dim outFile As New IO.StreamWriter(strCammino)
        outFile.Write(Shenmide(dscd))
        outFile.Close()
        Exit Sub
Err:
        MsgBox("Error number=" & Err.Number & "  " & Err.Description, MsgBoxStyle.OkOnly, "Errore in XIE")
    End Sub
    Public Function AnnoMeseGiorno(ByVal data As String) As String
        Dim dg() As String
        Dim dst As String
        dg = Split(data, "/")
        dst = dg(2) & "/" & dg(1) & "/" & dg(0)
        Return dst
    End Function
    Public Function Du(ByVal strCammino As String) As String
        On Error GoTo Err
        Dim inFile As New System.IO.StreamReader(strCammino)
        Du = inFile.ReadLine()
        Du = Laoruode(Du)
        Du = AnnoMeseGiorno(Du)
        inFile.Close()
        Exit Function
Err:
        MsgBox("Error number=" & Err.Number & "  " & Err.Description, MsgBoxStyle.OkOnly)
        If Not inFile Is Nothing Then inFile.Close()
    End Function

    Public NomeControllo As String

    Public IniziaProprieta As Boolean

    Public cl As Short
    'Function che crea i percorsi per le varie forme dalle quali ereditiamo
    Public Function CreateShapePathSmall(ByVal Shape_path As GraphicsPath, ByVal shp As Byte, ByVal w As Single, ByVal h As Single) As GraphicsPath

        Dim npoint1, npoint2, npoint3 As Single
        Dim rx, ry, xr, yr As Single

        Try
            Select Case shp
                Case 10
                    Shape_path.AddPolygon(New Point() {New Point(CInt(w / 2), 0), _
                                    New Point(CInt(w), CInt((h - (w / 2)) / 2)), _
                                    New Point(CInt(w), CInt((h + (w / 2)) / 2)), _
                                    New Point(CInt(w / 2), CInt(h)), _
                                    New Point(0, CInt((h + (w / 2)) / 2)), _
                                    New Point(0, CInt((h - (w / 2)) / 2))})
                Case 5
                    Shape_path.AddRectangle(New Rectangle(0, 0, CInt(w), CInt(h)))
                Case 0
                    Shape_path.AddEllipse(New Rectangle(0, 0, CInt(w), CInt(h)))

                Case 1 'Triangolo con il vertice sulla base superiore
                    Shape_path.AddPolygon(New Point() {New Point(CInt(w / 2), 0), _
                                          New Point(CInt(w), CInt(h)), _
                                          New Point(0, CInt(h))})

                Case 2 'Triangolo con il vertice sulla base inferiore
                    Shape_path.AddPolygon(New Point() {New Point(0, 0), _
                                          New Point(CInt(w), 0), _
                                          New Point(CInt(w / 2), CInt(h))})

                Case 3 'Triangolo con il vertice sulla base destra
                    Shape_path.AddPolygon(New Point() {New Point(CInt(w), 0), _
                                          New Point(0, CInt(h / 2)), _
                                          New Point(CInt(w), CInt(h))})

                Case 4 'Triangolo con il vertice sulla base sinistra
                    Shape_path.AddPolygon(New Point() {New Point(0, 0), _
                                          New Point(CInt(w), CInt(h / 2)), _
                                          New Point(0, CInt(h))})


                Case 8
                    Shape_path.AddPolygon(New Point() {New Point(0, CInt(h / 2)), _
                                          New Point(CInt(w / 2), 0), _
                                          New Point(CInt(w), CInt(h / 2)), _
                                          New Point(CInt(w / 2), CInt(h))})
                Case 6

                    npoint1 = w / 4
                    ' arco 90, 0 primo angolo, 0 ripartenza di disegno
                    Shape_path.AddArc(0, 0, npoint1, npoint1, 180, 90)


                    npoint1 = w
                    npoint2 = w / 8
                    npoint1 -= npoint2

                    'prima tratta
                    Shape_path.AddLine(npoint2, 0, npoint1, 0)

                    npoint1 = w
                    npoint2 = w / 4
                    npoint1 -= npoint2

                    ' secondo arco
                    Shape_path.AddArc(npoint1, 0, npoint2, npoint2, 270, 90)

                    npoint1 = w
                    npoint2 = w / 8
                    npoint3 = h
                    npoint3 -= npoint2

                    'seconda tratta
                    Shape_path.AddLine(npoint1, npoint2, npoint1, npoint3)

                    npoint1 = w - (w / 4)
                    npoint2 = w / 4
                    npoint3 = h - (w / 4)


                    ' terzo arco
                    Shape_path.AddArc(npoint1, npoint3, npoint2, npoint2, 0, 90)


                    npoint1 = w - (w / 8)
                    npoint2 = w / 8
                    npoint3 = h

                    'terza tratta
                    Shape_path.AddLine(npoint1, npoint3, npoint2, npoint3)

                    npoint1 = h - (w / 4)
                    npoint2 = w / 4

                    ' quarto arco
                    Shape_path.AddArc(0, npoint1, npoint2, npoint2, 90, 90)

                    npoint1 = h - (w / 8)
                    npoint2 = w / 8

                    'quarta tratta
                    Shape_path.AddLine(0, npoint1, 0, npoint2)

                    ' Cloudcallout octogonal
                Case 17

                    ' Cloudcallout octogonal

                    npoint1 = w / 4
                    ' arco in alto a destra
                    Shape_path.AddArc(0, 0, npoint1, npoint1, 180, 90)

                    npoint1 = w / 8
                    npoint2 = w - (w / 8)
                    ' Linea superiore
                    Shape_path.AddLine(npoint1, 0, npoint2, 0)

                    npoint1 = w / 4
                    npoint2 = w - (w / 4)
                    ' arco in alto a sinistra
                    Shape_path.AddArc(npoint2, 0, npoint1, npoint1, 270, 90)

                    npoint1 = w - (w / 4)
                    npoint2 = h * 0.75F - (w / 4)
                    npoint3 = w / 4
                    ' arco in basso a sinistra
                    Shape_path.AddArc(npoint1, npoint2, npoint3, npoint3, 0, 90)

                    npoint1 = w - (w / 8)
                    npoint2 = h * 0.75F
                    npoint3 = (w / 8) + (w / 4)
                    ' Prima linea in basso
                    Shape_path.AddLine(npoint1, npoint2, npoint3, npoint2)

                    npoint1 = (w / 8) + (w / 4)
                    npoint2 = h * 0.75F
                    npoint3 = (w / 8) + (w / 8)
                    ' id cloudcallout
                    Shape_path.AddLine(npoint1, npoint2, npoint3, h)

                    npoint1 = (w / 8) + (w / 8)
                    npoint2 = h * 0.75F

                    ' id cloudcallout
                    Shape_path.AddLine(npoint1, h, npoint1, npoint2)

                    npoint1 = (w / 8) + (w / 8)
                    npoint2 = h * 0.75F

                    npoint3 = w / 8

                    ' Seconda linea in basso
                    Shape_path.AddLine(npoint1, npoint2, npoint3, npoint2)

                    npoint1 = h * 0.75F - (w / 4)
                    npoint2 = w / 4
                    ' arco in basso a sinistra
                    Shape_path.AddArc(0, npoint1, npoint2, npoint2, 90, 90)


                    npoint1 = h * 0.75F - (w / 8)
                    npoint2 = w / 8
                    ' ultima linea
                    Shape_path.AddLine(0, npoint1, 0, npoint2)


                    ' Cloudcallout octogonal
                Case 18

                    ' Cloudcallout octogonal

                    npoint1 = w / 4
                    ' arco in alto a destra
                    Shape_path.AddArc(0, 0, npoint1, npoint1, 180, 90)

                    npoint1 = w / 8
                    npoint2 = w - (w / 8)
                    ' Linea superiore
                    Shape_path.AddLine(npoint1, 0, npoint2, 0)

                    npoint1 = w - (w / 4)
                    npoint2 = w / 4
                    ' arco in alto a sinistra
                    Shape_path.AddArc(npoint1, 0, npoint2, npoint2, 270, 90)

                    npoint1 = w / 8
                    npoint2 = h * 0.75F - (w / 8)
                    ' Linea verticale a destra
                    Shape_path.AddLine(w, npoint1, w, npoint2)
                    npoint1 = w - (w / 4)
                    npoint2 = h * 0.75F - (w / 4)
                    npoint3 = w / 4
                    ' arco in basso a sinistra
                    Shape_path.AddArc(npoint1, npoint2, npoint3, npoint3, 0, 90)

                    npoint1 = w - (w / 8)
                    npoint2 = h * 0.75F
                    npoint3 = w - (w / 4)
                    ' Prima linea in basso
                    Shape_path.AddLine(npoint1, npoint2, npoint3, npoint2)

                    npoint1 = w - (w / 4)
                    npoint2 = h * 0.75F
                    ' id cloudcallout
                    Shape_path.AddLine(npoint1, npoint2, npoint1, h)
                    npoint1 = w - (w / 4)
                    npoint2 = w - (3 * w / 8)
                    npoint3 = h * 0.75F
                    ' id cloudcallout
                    Shape_path.AddLine(npoint1, h, npoint2, npoint3)

                    npoint1 = w - (3 * (w / 8))
                    npoint2 = h * 0.75F
                    npoint3 = w / 8

                    ' Terza linea in basso
                    Shape_path.AddLine(npoint1, npoint2, npoint3, npoint2)

                    npoint1 = h * 0.75F - (w / 4)
                    npoint2 = w / 4
                    ' arco in basso a sinistra
                    Shape_path.AddArc(0, npoint1, npoint2, npoint2, 90, 90)

                    npoint1 = h * 0.75F - (w / 8)
                    npoint2 = w / 8
                    ' ultima linea
                    Shape_path.AddLine(0, npoint1, 0, npoint2)
                Case 20


                    npoint1 = w - (w / 4)
                    npoint2 = h - (w / 4)
                    npoint3 = w / 4
                    ' arco in basso a sinistra
                    Shape_path.AddArc(npoint1, npoint2, npoint3, npoint3, 0, 90)

                    npoint1 = w - (w / 8)
                    npoint2 = w - (w / 4)
                    ' Prima linea in basso
                    Shape_path.AddLine(npoint1, h, npoint2, h)

                    npoint1 = h - (w / 4)
                    npoint2 = w / 4
                    ' arco in basso a destra
                    Shape_path.AddArc(0, npoint1, npoint2, npoint2, 90, 90)

                    npoint1 = h - (w / 8)
                    npoint2 = (h * 0.25F) + (w / 8)
                    ' ultima linea
                    Shape_path.AddLine(0, npoint1, 0, npoint2)


                    npoint1 = h * 0.25F
                    npoint2 = w / 4
                    ' arco in alto a destra
                    Shape_path.AddArc(0, npoint1, npoint2, npoint2, 180, 90)

                    npoint1 = w / 8
                    npoint2 = h * 0.25F
                    npoint3 = w / 4
                    ' Linea superiore
                    Shape_path.AddLine(npoint1, npoint2, npoint3, npoint2)

                    npoint1 = w / 4
                    npoint2 = h * 0.25F
                    ' Linea verticale destra
                    Shape_path.AddLine(npoint1, npoint2, npoint1, 0)
                    npoint1 = w / 4
                    npoint2 = 3 * (w / 8)
                    npoint3 = h * 0.25F
                    ' id cloudcallout
                    Shape_path.AddLine(npoint1, 0, npoint2, npoint3)


                    npoint1 = 3 * (w / 8)
                    npoint2 = h * 0.25F
                    npoint3 = w - (w / 8)

                    ' Prima linea in alto
                    Shape_path.AddLine(npoint1, npoint2, npoint3, npoint2)


                    npoint1 = w - (w / 4)
                    npoint2 = h * 0.25F
                    npoint3 = w / 4
                    ' arco in alto a sinistra
                    Shape_path.AddArc(npoint1, npoint2, npoint3, npoint3, 270, 90)


                    npoint1 = (w / 8) + (h * 0.25F)
                    npoint2 = h - (w / 8)

                    ' ultima linea di destra
                    Shape_path.AddLine(w, npoint1, w, npoint2)

                Case 19
                    ' Cloudcallout octogonal


                    npoint1 = w - (w / 4)
                    npoint2 = h - (w / 4)
                    npoint3 = w / 4
                    ' arco in basso a sinistra
                    Shape_path.AddArc(npoint1, npoint2, npoint3, npoint3, 0, 90)

                    npoint1 = w - (w / 8)
                    npoint2 = w - (w / 4)
                    ' Prima linea in basso
                    Shape_path.AddLine(npoint1, h, npoint2, h)

                    npoint1 = h - (w / 4)
                    npoint2 = w / 4
                    ' arco in basso a destra
                    Shape_path.AddArc(0, npoint1, npoint2, npoint2, 90, 90)

                    npoint1 = h - (w / 8)
                    npoint2 = (h * 0.25F) + (w / 8)
                    ' ultima linea
                    Shape_path.AddLine(0, npoint1, 0, npoint2)


                    npoint1 = h * 0.25F
                    npoint2 = w / 4
                    ' arco in alto a destra
                    Shape_path.AddArc(0, npoint1, npoint2, npoint2, 180, 90)

                    npoint1 = w / 8
                    npoint2 = h * 0.25F
                    npoint3 = (5 * (w / 8))
                    ' Linea superiore
                    Shape_path.AddLine(npoint1, npoint2, npoint3, npoint2)

                    npoint1 = 5 * (w / 8)
                    npoint2 = h * 0.25F
                    npoint3 = (3 * (w / 4))
                    ' Linea verso destra
                    Shape_path.AddLine(npoint1, npoint2, npoint3, 0)
                    npoint1 = (3 * (w / 4))
                    npoint2 = h * 0.25F
                    ' id cloudcallout
                    Shape_path.AddLine(npoint1, 0, npoint1, npoint2)

                    npoint1 = (3 * (w / 4))
                    npoint2 = h * 0.25F
                    npoint3 = w - (w / 8)
                    ' Prima linea in alto
                    Shape_path.AddLine(npoint1, npoint2, npoint3, npoint2)


                    npoint1 = w - (w / 4)
                    npoint2 = h * 0.25F
                    npoint3 = w / 4
                    ' arco in alto a sinistra
                    Shape_path.AddArc(npoint1, npoint2, npoint3, npoint3, 270, 90)


                    npoint1 = (w / 8) + (h * 0.25)
                    npoint2 = h - (w / 8)

                    ' ultima linea di destra
                    Shape_path.AddLine(w, npoint1, w, npoint2)

                Case 12

                    Shape_path.AddPolygon(New Point() {New Point(CInt(w / 2), 0), _
                                           New Point(CInt((5 * w) / 8), CInt((3 * h) / 8)), _
                                         New Point(CInt(w), CInt(h / 2)), _
                                        New Point(CInt((5 * w) / 8), CInt((5 * h) / 8)), _
                                      New Point(CInt(w / 2), CInt(h)), _
                                       New Point(CInt((3 * w) / 8), CInt((5 * h) / 8)), _
                                     New Point(0, CInt(h / 2)), _
                                      New Point(CInt((3 * w) / 8), CInt((3 * h) / 8))})
                Case 13
                    '         1
                    '8                   2
                    '  7                 3
                    '     6          4
                    '
                    '           5
                    Shape_path.AddPolygon(New Point() {New Point(0, 0), _
                                       New Point(CInt(w / 2), CInt(h / 4)), _
                                         New Point(CInt(w), 0), _
                                         New Point(CInt(w * 3 / 4), CInt(h / 2)), _
                                         New Point(CInt(w), CInt(h)), _
                                        New Point(CInt(w / 2), CInt(h * 3 / 4)), _
                                         New Point(0, CInt(h)), _
                                         New Point(CInt(w / 4), CInt(h / 2))})
                Case 9

                    ' Calculate the vertices' coordinates.
                    Shape_path.AddPolygon(New Point() {New Point(CInt(w / 2), 0), _
                                                       New Point(CInt(w), CInt(((h) / 2) - (0.3 * ((h) / 2)) * Math.Cos(2 * Math.PI * 4 / 20))), _
                                                       New Point(CInt((w) / 2 + ((w / 2) * Math.Sin(2 * Math.PI * 2 / 5))), CInt(h)), _
                                                       New Point(CInt((w) / 2 - ((w / 2) * Math.Sin(2 * Math.PI * 2 / 5))), CInt(h)), _
                                                       New Point(0, CInt(((h) / 2) - (0.3 * ((h) / 2)) * Math.Cos(2 * Math.PI * 4 / 20)))})

                Case 11

                    ' Calculate the vertices' coordinates.
                    Shape_path.AddPolygon(New Point() {New Point(CInt((w / 2) - (1.6 * (w / 2) * Math.Sin(2 * Math.PI * 1 / 16))), 0), _
                                                      New Point(CInt((w / 2) + (1.6 * (w / 2) * Math.Sin(2 * Math.PI * 1 / 16))), 0), _
                                                      New Point(CInt(w), CInt((h / 2))), _
                                                      New Point(CInt((w / 2) + (1.6 * (w / 2) * Math.Sin(2 * Math.PI * 1 / 16))), CInt(h)), _
                                                      New Point(CInt((w / 2) - (1.6 * (w / 2) * Math.Sin(2 * Math.PI * 1 / 16))), CInt(h)), _
                                                       New Point(0, CInt((h / 2)))})
                Case 14

                    Const halfSides As Integer = 5
                    Dim Angle5 As Single = 2 * Math.PI / halfSides
                    Dim AngleMid As Single = Angle5 / 2.0
                    Dim CX As Single = w / 2
                    Dim CY As Single = h / 1.8
                    Dim Z2 As Single = 0.5 * w
                    Dim Z1 As Single = (w / 5)

                    Shape_path.AddPolygon(New Point() {New Point(CInt((w / 2)), 0), _
                                                     New Point(CInt(CX + Z1 * Math.Sin(AngleMid)), CInt(CY - Z1 * Math.Cos(AngleMid))), _
                                                     New Point(CInt(w), CInt(((h) / 2) - (0.3 * ((h) / 2)) * Math.Cos(2 * Math.PI * 4 / 20))), _
                                                     New Point(CInt(CX + Z1 * Math.Sin(Angle5)), CInt(CY + Z1 * Math.Cos(Angle5))), _
                                                     New Point(CInt(((w) / 2) + ((w / 2) * Math.Sin(2 * Math.PI * 2 / 5))), CInt(h)), _
                                                      New Point(CInt(CX), CInt(CY + Z1)), _
                                                       New Point(CInt(((w) / 2) - ((w / 2) * Math.Sin(2 * Math.PI * 2 / 5))), CInt(h)), _
                                                       New Point(CInt(CX - Z1 * Math.Sin(Angle5)), CInt(CY + Z1 * Math.Cos(Angle5))), _
                                                       New Point(0, CInt(((h) / 2) - (0.3 * ((h) / 2)) * Math.Cos(2 * Math.PI * 4 / 20))), _
                                                       New Point(CInt(CX - Z1 * Math.Sin(AngleMid)), CInt(CY - Z1 * Math.Cos(AngleMid)))})
                Case 15

                    Shape_path.AddPolygon(New Point() {New Point(CInt(w / 2), 0), _
                                                       New Point(CInt(7 * w / 10.5), CInt(h / 5)), _
                                                       New Point(CInt(w), CInt(((h) - (w / 2)) / 2)), _
                                                       New Point(CInt(5 * w / 6), CInt(h / 2)), _
                                                       New Point(CInt(w), CInt(((h) + (w / 2)) / 2)), _
                                                       New Point(CInt(2 * w / 3), CInt(4 * h / 5)), _
                                                       New Point(CInt(w / 2), CInt(h)), _
                                                       New Point(CInt(w / 3), CInt(4 * h / 5)), _
                                                       New Point(0, CInt(((h) + (w / 2)) / 2)), _
                                                       New Point(CInt(w / 6), CInt(h / 2)), _
                                                       New Point(0, CInt(((h) - (w / 2)) / 2)), _
                                                       New Point(CInt(3 * w / 9.5), CInt(h / 5))})


                Case 7

                    Shape_path.StartFigure()
                    Shape_path.AddArc(New Rectangle(CInt(-w / 4), CInt(-h / 4), CInt(w / 2), CInt(h / 2)), 0, 90)

                    ry = h / 4
                    yr = 3 * h / 4
                    Shape_path.AddLine(0, ry, 0, yr)
                    Shape_path.AddArc(New Rectangle(CInt(-w / 4), CInt(3 * h / 4), CInt(w / 2), CInt(h / 2)), 270, 90)

                    rx = w / 4
                    xr = 3 * w / 4
                    Shape_path.AddLine(rx, h, xr, h)

                    Shape_path.AddArc(New Rectangle(CInt(3 * w / 4), CInt(3 * h / 4), CInt(w / 2), CInt(h / 2)), 180, 90)

                    ry = 3 * h / 4
                    yr = h / 4
                    Shape_path.AddLine(w, ry, w, yr)
                    Shape_path.AddArc(New Rectangle(CInt(3 * w / 4), CInt(-h / 4), CInt(w / 2), CInt(h / 2)), 90, 90)

                    rx = 3 * w / 4
                    xr = w / 4
                    Shape_path.AddLine(rx, 0, xr, 0)


                    Shape_path.CloseFigure()

                Case 16

                    ' Cuore
                    Dim xMezzo As Single = w / 2
                    Dim yQuarto As Single = h / 4
                    Dim angolo As Single = Math.Atan(h / w)
                    Dim dx As Single = (w / 2) * Math.Cos(angolo)
                    Dim dy As Single = (h / 2) * Math.Sin(angolo)
                    Dim px As Single = (w / 2) - dx
                    Dim py As Single = (h / 2) - dy

                    Shape_path.StartFigure()
                    Shape_path.AddArc(New Rectangle(CInt(w / 2), 0, CInt(w / 2), CInt(h / 2)), 180, 180)
                    Shape_path.AddLine(w, yQuarto, xMezzo, h)
                    Shape_path.AddLine(xMezzo, h, 0, yQuarto)
                    Shape_path.AddArc(New Rectangle(0, 0, CInt(w / 2), CInt(h / 2)), 180, 180)
                    Shape_path.CloseFigure()

            End Select
            Return Shape_path

        Catch ex As Exception
            Throw ex
        Finally

        End Try

    End Function

    Public Enum SliderCursors As Byte
        None
        Led
        Value
        Image
        ' Names of VSlider.vb and of demo 004.
        Rectangular = Led
        Circolare = Value
        Immagine = Image
        PointerTriangle = Led
        Arrow_Rectangle_Interno = Value
        Bar = None
    End Enum

End Module

End Namespace
