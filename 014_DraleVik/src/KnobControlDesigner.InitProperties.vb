Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Namespace DraleVik
Partial Friend Class KnobControlDesigner
    ''' <summary>
    ''' The "Initiation of the properties" verb: a modal "Set Knob's Properties" form with a preview
    ''' knob that shares the control's option objects, and one editor per property, each wired to its
    ''' handler above. When the form closes the changes are committed through SetProp.
    ''' </summary>
    Public Sub InitProperties(ByVal sender As Object, ByVal e As EventArgs)
        Dim _Contr As Knob = CType(Control, Knob)
        Contr = _Contr
        KnobPreview = New Knob
        KnobPreview.Appearance = _Contr.Appearance
        KnobPreview.Values = _Contr.Values
        KnobPreview.ScaleProperties = _Contr.ScaleProperties
        KnobPreview.KeyInput = _Contr.KeyInput
        KnobPreview.Size = _Contr.Size
        KnobPreview.Font = _Contr.Font
        KnobPreview.ForeColor = _Contr.ForeColor
        Dim frm As New Form
        frm.Text = "Set Knob's Properties"
        frm.Size = New Size(_Contr.Width + 460, Math.Max(640, _Contr.Height + 40))
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.AutoScroll = True
        frm.Controls.Add(KnobPreview)
        AddHandler KnobPreview.MouseDown, AddressOf nud_Click
        AddHandler KnobPreview.MouseMove, AddressOf Button2_MouseEnter
        AddHandler KnobPreview.KeyUp, AddressOf Button2_KeyUp
        AddHandler frm.Load, AddressOf frm_Load
        Dim A As Appearance = KnobPreview.Appearance
        Dim V As Values = KnobPreview.Values
        Dim i As Integer
        '   Appearance, first column
        Dim testi() As String = {"ArcStart [0° - 360°]:", "ArcEnd [0° - 360°]:", "BorderWidth:"}
        Dim valori() As Single = {A.ArcStart, A.ArcEnd, A.BorderProperties.BorderWidth}
        For i = 0 To 2
            nud(i) = Riga(frm, 0, i, testi(i), Numero("nud" & i, 0, If(i = 2, 100, 360), valori(i), AddressOf nud_ValueChanged, AddressOf nud_LostFocus))
        Next
        testi = New String() {"BorderLight:", "BorderShadow:", "CursorColor:"}
        Dim colori() As Color = {A.BorderProperties.BorderLight, A.BorderProperties.BorderShadow, A.CursorProperties.CursorColor}
        For i = 0 To 2
            lblCol(i) = Riga(frm, 0, 3 + i, testi(i), Colore("col" & i, colori(i), AddressOf lblCol_Click))
        Next
        cboCursorType = Riga(frm, 0, 6, "CursorType:", Scelta(New Object() {"Linear", "Triangular", "Circular"}, A.CursorProperties.CursorType, AddressOf cboCursorType_SelectedIndexChanged))
        nudCursorWidth = Riga(frm, 0, 7, "CursorWidth:", Numero("CursorWidth", 1, 100, A.CursorProperties.CursorWidth, AddressOf nudCursorWidth_ValueChanged, AddressOf nudCursorWidth_LostFocus))
        cboTraceCursor = Riga(frm, 0, 8, "TraceCursor:", Scelta(New Object() {"False", "True"}, If(A.CursorProperties.TraceCursor, 1, 0), AddressOf cboTraceCursor_SelectedIndexChanged))
        lblFrontColo = Riga(frm, 0, 9, "FrontColor:", Colore("col", A.FrontColor, AddressOf lblFrontColo_Click))
        cboGradientStyle = Riga(frm, 0, 10, "GradientStyle:", Scelta(New Object() {"Horizontal", "Vertical", "ForwardDiagonal", "BackwardDiagonal"}, A.GradientStyle, AddressOf cboGradientStyle_SelectedIndexChanged))
        cboLabels = Riga(frm, 0, 11, "Labels:", Scelta(New Object() {"False", "True"}, If(A.Labels, 1, 0), AddressOf cboLabels_SelectedIndexChanged))
        ' The list runs Style3D, StyleFlat, StyleDial, as cboStyle_SelectedIndexChanged reads it.
        cboStyle = Riga(frm, 0, 12, "Style:", Scelta(New Object() {"Style3D", "StyleFlat", "StyleDial"}, New Integer() {1, 0, 2}(A.Style), AddressOf cboStyle_SelectedIndexChanged))
        nudRadius = Riga(frm, 0, 13, "Radius:", Numero("Radius", 1, _Contr.Width, A.Radius, AddressOf nudRadius_ValueChanged, AddressOf nudRadius_LostFocus))
        testi = New String() {"FirstColor:", "SecondColor:", "ThirdColor:", "FourthColor:"}
        colori = New Color() {A.BackgroundScale.FirstColor, A.BackgroundScale.SecondColor, A.BackgroundScale.ThirdColor, A.BackgroundScale.FourthColor}
        For i = 0 To 3
            lblBgckSclColor(i) = Riga(frm, 0, 14 + i, testi(i), Colore("col" & i, colori(i), AddressOf lblBgckSclColor_Click))
        Next
        nudBckgSclWdth = Riga(frm, 0, 18, "BckgrndScaleWidth:", Numero("nudBckgSclWdth", 0, 100, A.BackgroundScale.BackgroundScaleWidth, AddressOf nudBckgSclWdth_ValueChanged, AddressOf nudBckgSclWdth_LostFocus))
        cboGradient = Riga(frm, 0, 19, "Gradient:", Scelta(New Object() {"False", "True"}, If(A.BackgroundScale.Gradient, 1, 0), AddressOf cboGradient_SelectedIndexChanged))
        nudDivisionLength = Riga(frm, 0, 20, "DivisionLength:", Numero("DivisionLength", 0, 100, A.Divisions.DivisionLength, AddressOf nudDivisionLength_ValueChanged, AddressOf nudDivisionLength_LostFocus))
        nudDivisionWidth = Riga(frm, 0, 21, "DivisionWidth:", Numero("DivisionWidth", 1, 100, A.Divisions.DivisionWidth, AddressOf nudDivisionWidth_ValueChanged, AddressOf nudDivisionWidth_LostFocus))
        nudNofD = Riga(frm, 0, 22, "NumberOfDivisions:", Numero("NumberOfDivisions", 1, 1000, A.Divisions.NumberOfDivisions, AddressOf nudNofD_ValueChanged, AddressOf nudNofD_LostFocus))
        testi = New String() {"ArcBaseColor:", "MayorColor:", "MediumColor:", "MinorColor:"}
        colori = New Color() {A.Divisions.ArcBaseColor, A.Divisions.MayorColor, A.Divisions.MediumColor, A.Divisions.MinorColor}
        For i = 0 To 3
            lblDivisionsColo(i) = Riga(frm, 0, 23 + i, testi(i), Colore("col" & i, colori(i), AddressOf lblDivisionsColo_Click))
        Next
        '   Values, scale, keys, font and language, second column
        testi = New String() {"Max:", "Min:", "Value:"}
        Dim numeri() As Double = {V.Max, V.Min, V.Value}
        For i = 0 To 2
            nudValues(i) = Riga(frm, 1, i, testi(i), Numero("val" & i, -1000000000, 1000000000, numeri(i), AddressOf nudValues_ValueChanged, AddressOf nudValues_LostFocus))
        Next
        cboMax_Visible = Riga(frm, 1, 3, "Max_Visible:", Scelta(New Object() {"False", "True"}, If(V.Max_Visible, 1, 0), AddressOf cboMax_Visible_SelectedIndexChanged))
        cboMin_Visible = Riga(frm, 1, 4, "Min_Visible:", Scelta(New Object() {"False", "True"}, If(V.Min_Visible, 1, 0), AddressOf cboMin_Visible_SelectedIndexChanged))
        cboTooltip = Riga(frm, 1, 5, "Tooltip:", Scelta(New Object() {"False", "True"}, If(V.Tooltip, 1, 0), AddressOf cboTooltip_SelectedIndexChanged))
        Dim formati() As Object = {"<Numeric>", "Default", "f", "N", ".#0", ".##0", ".###0", ".####0", ".#####0", ".######0", "<Logarithm>", "ln", "log10", "<Scientific>", "e", "E", "<Time>", "Long Time", "Short Time", "<Date>", "Long Date", "Short Date"}
        cboFormat = Riga(frm, 1, 6, "Format:", Scelta(formati, Array.IndexOf(formati, KnobPreview.ScaleProperties.Format), AddressOf cboFormat_SelectedIndexChanged))
        cboInvert = Riga(frm, 1, 7, "Invert:", Scelta(New Object() {"False", "True"}, If(KnobPreview.ScaleProperties.Invert, 1, 0), AddressOf cboInvert_SelectedIndexChanged))
        txtUnit = Riga(frm, 1, 8, "Unit:", New TextBox)
        txtUnit.Text = KnobPreview.ScaleProperties.Unit
        AddHandler txtUnit.TextChanged, AddressOf txtUnit_TextChanged
        nudIncrement = Riga(frm, 1, 9, "Increment:", Numero("Increment", -1000000000, 1000000000, KnobPreview.KeyInput.Increment, AddressOf nudIncrement_ValueChanged, AddressOf nudIncrement_LostFocus))
        nudIncrement.DecimalPlaces = 2
        nudIncrement.Increment = 0.1D
        ' The key lists are bound when they join the form (under Mono, when their windows are
        ' made); frm_Load shows the control's keys and then hooks their handlers.
        cboKeyDecrement = New ComboBox
        cboKeyDecrement.DataSource = [Enum].GetValues(GetType(Keys))
        Riga(frm, 1, 10, "KeyDecrement:", cboKeyDecrement)
        cboKeyIncrement = New ComboBox
        cboKeyIncrement.DataSource = [Enum].GetValues(GetType(Keys))
        Riga(frm, 1, 11, "KeyIncrement:", cboKeyIncrement)
        lblFontKnob = Riga(frm, 1, 12, "Font/Forecolor:", Colore("FontKnob", Color.White, AddressOf lblFontKnob_Click))
        lblFontKnob.ForeColor = KnobPreview.ForeColor
        lblFontKnob.Text = KnobPreview.Font.Name & " - " & KnobPreview.Font.Size
        cboLanguage = Riga(frm, 1, 13, "Language:", Scelta(New Object() {"English", "Italian", "Chinese"}, If(_Contr.Language > 2, 0, _Contr.Language), AddressOf cboLanguage_SelectedIndexChanged))
        cboBackgroundTransparent = Riga(frm, 1, 14, "BckgrndTransparent:", Scelta(New Object() {"False", "True"}, If(_Contr.BackgroundTransparent, 1, 0), AddressOf cboBackgroundTransparent_SelectedIndexChanged))

        frm.ShowDialog()

        SetProp(_Contr.Appearance)
        SetProp(_Contr.Values)
        SetProp(_Contr.ScaleProperties)
        SetProp(CByte(_Contr.Language))
        SetProp(_Contr.BackgroundTransparent)
        _Contr.Refresh()
        frm.Dispose()
    End Sub

    ' A caption and its editor in column col (0 or 1), row r of the set-up form.
    Private Function Riga(ByVal frm As Form, ByVal col As Integer, ByVal r As Integer, ByVal testo As String, ByVal ctl As Control) As Control
        Dim x As Integer = Control.Width + 10 + col * 225
        Dim lb As New Label
        lb.AutoSize = True
        lb.Text = testo
        lb.Location = New Point(x, r * 22 + 3)
        ctl.Location = New Point(x + 115, r * 22)
        ctl.Size = New Size(100, 21)
        frm.Controls.Add(lb)
        frm.Controls.Add(ctl)
        Return ctl
    End Function

    Private Function Numero(ByVal nome As String, ByVal min As Decimal, ByVal max As Decimal, ByVal valore As Decimal, ByVal cambia As EventHandler, ByVal esce As EventHandler) As NumericUpDown
        Dim n As New NumericUpDown
        n.Name = nome
        n.Minimum = min
        n.Maximum = max
        n.Value = Math.Max(min, Math.Min(max, valore))
        AddHandler n.ValueChanged, cambia
        AddHandler n.LostFocus, esce
        Return n
    End Function

    Private Function Scelta(ByVal voci() As Object, ByVal indice As Integer, ByVal cambia As EventHandler) As ComboBox
        Dim cbo As New ComboBox
        cbo.Items.AddRange(voci)
        cbo.SelectedIndex = indice
        AddHandler cbo.SelectedIndexChanged, cambia
        Return cbo
    End Function

    Private Function Colore(ByVal nome As String, ByVal c As Color, ByVal clic As EventHandler) As Label
        Dim lb As New Label
        lb.Name = nome
        lb.BackColor = c
        lb.TextAlign = ContentAlignment.MiddleCenter
        AddHandler lb.Click, clic
        Return lb
    End Function
End Class
End Namespace
