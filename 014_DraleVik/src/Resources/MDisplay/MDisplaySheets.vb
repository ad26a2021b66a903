Imports System.Drawing.Imaging
Imports System.Resources

Namespace DraleVik
''' <summary>
''' Draws MDisplay's six glyph sheets from MatrixFont, as MDisplay.SetMatrixSize and GetCharRect read them: 32 x 3 cells for
''' the codes &H20-&H7E, the 5x7 dots of a character in the top-left charWidth x charHeight of each cell, the gap of the
''' cell after it; lit dots (63,181,255), unlit dots (23,64,103), the rest black. Each sheet goes to NAME.png and to the
''' resource set MDisplayResources.resources, which the library embeds as DraleVik.MDisplayResources.
''' </summary>
Module MDisplaySheets
    Private risorse As New ResourceWriter("MDisplayResources.resources")

    Sub Main()
        Foglio("MATRIXTINY", 10, 14, 1)
        Foglio("MATRIXSMALL", 14, 20, 2)
        Foglio("MATRIXMEDIUM", 19, 27, 3)
        Foglio("MATRIXLARGE", 38, 54, 6)
        Foglio("MATRIXEXTRALARGE", 76, 108, 12)
        Foglio("MATRIXHUGE", 152, 216, 24)
        risorse.Close()
    End Sub

    Sub Foglio(ByVal nome As String, ByVal cw As Integer, ByVal ch As Integer, ByVal spazio As Integer)
        Dim bmp As New Bitmap(32 * (cw + spazio), 3 * (ch + spazio))
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.Clear(Color.Black)
        Dim acceso As New SolidBrush(Color.FromArgb(63, 181, 255)), spento As New SolidBrush(Color.FromArgb(23, 64, 103))
        Dim gap As Integer = Math.Max(1, cw \ 20)                  ' dark line between dots
        For code As Integer = &H20 To &H7E
            Dim x0 As Integer = ((code - &H20) Mod 32) * (cw + spazio), y0 As Integer = ((code - &H20) \ 32) * (ch + spazio)
            Dim righe() As Byte = DotRows(ChrW(code))
            For r As Integer = 0 To 6
                For c As Integer = 0 To 4
                    Dim x As Integer = x0 + c * cw \ 5, y As Integer = y0 + r * ch \ 7
                    g.FillRectangle(If(((righe(r) >> (4 - c)) And 1) = 1, acceso, spento), x, y, x0 + (c + 1) * cw \ 5 - x - gap, y0 + (r + 1) * ch \ 7 - y - gap)
                Next
            Next
        Next
        g.Dispose()
        bmp.Save(nome & ".png", ImageFormat.Png)
        risorse.AddResource(nome, bmp)
    End Sub
End Module
End Namespace
