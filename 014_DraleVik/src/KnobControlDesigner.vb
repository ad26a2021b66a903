Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32
Namespace DraleVik
<DesignerAttribute("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(KnobControlDesigner))> Partial Friend Class KnobControlDesigner
    Inherits ControlDesigner
    Private Contr As Knob
    ''' <summary>
    ''' Three boxes told apart by Name: "nud0" drives ArcStart, "nud1" ArcEnd and "nud2" the border
    ''' width of the preview. A VB array bound of 2 gives indexes 0 to 2.
    ''' </summary>
    Private nud(2) As NumericUpDown
    Private cboStyle, cboGradientStyle As ComboBox
    ''' <summary>
    ''' Five color swatch labels. lblCol_Click reacts only to the names "col0", "col1" and "col2"; a
    ''' label with any other name opens no dialog.
    ''' </summary>
    Private lblCol(4) As Label
    Private cboLabels As ComboBox
    ''' <summary>
    ''' Four swatches named "col0" to "col3" for the background scale colors. They reuse the names
    ''' of lblCol, so the handler attached to each group decides which properties change, not the
    ''' name alone.
    ''' </summary>
    Private lblBgckSclColor(3) As Label
    Private nudBckgSclWdth As NumericUpDown
    Private cboGradient As ComboBox
    Private cboCursorType As ComboBox
    Private nudCursorWidth As NumericUpDown
    Private cboTraceCursor As ComboBox
    Private cboAux1 As ComboBox
    ''' <summary>
    ''' Named "val0" (maximum), "val1" (minimum) and "val2" (current value). nudValues_ValueChanged
    ''' keeps the bounds of "val2" equal to the preview's Min and Max.
    ''' </summary>
    Private nudValues(2) As NumericUpDown
    Private cboMax_Visible, cboMin_Visible, cboTooltip As ComboBox
    Private cboAux2 As ComboBox
    Private nudRadius, nudNofD As NumericUpDown
    Private txtUnit As TextBox
    Private cboFormat As ComboBox
    Private lblFontKnob As Label
    Private lblFontSclMsr As Label
    Private cboInvert As ComboBox
    Private cboLanguage, cboBackgroundTransparent As ComboBox
    Private nudIncrement As NumericUpDown
    ''' <summary>
    ''' Four swatches "col0" to "col3" for the arc base, major, medium and minor division colors.
    ''' </summary>
    Private lblDivisionsColo(3) As Label
    Private lblFrontColo As Label
    Private nudDivisionLength, nudDivisionWidth As NumericUpDown
    Private cboKeyIncrement, cboKeyDecrement As ComboBox
    Private cboAux3 As ComboBox
    ''' <summary>
    ''' Most editor handlers write to this separate preview Knob rather than to the designed
    ''' Control. Only the font, language, background and key handlers touch the designed control.
    ''' </summary>
    Private KnobPreview As Knob
    ''' <summary>
    ''' Holds the About form while it is shown, so the picture click handlers can close it even
    ''' though their sender is not the form. It is cleared once the dialog ends.
    ''' </summary>
    Public frmPtr As Form
    ''' <summary>
    ''' Created only when cl is 1 or -1, and positioned by frmAbout_Paint during each paint.
    ''' </summary>
    Private llTr As LinkLabel
    ''' <summary>
    ''' The registration form, kept so that the button handlers can close it.
    ''' </summary>
    Private frmPwd As Form
    ''' <summary>
    ''' InserireCodice replaces both text boxes each time it runs, so bottone0_Click always reads
    ''' the boxes on the form that is currently open.
    ''' </summary>
    Private txtUser As TextBox = New TextBox
    Private txtRegCode As TextBox = New TextBox
    ''' <summary>
    ''' ANSI ShellExecute from shell32. The handlers use show command 5 (SW_SHOW) for the mail link
    ''' and 1 (SW_SHOWNORMAL) for the web links.
    ''' </summary>
    Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Long

    ''' <summary>
    ''' The designer reads this property to build the verb list. The captions follow the designed
    ''' control's Language, and the verbs are rebuilt on every read.
    ''' </summary>
    Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection
        Get
            '--- Set a command in the Project Components window ---
            Dim Ln As String
            Dim _DVC As New DesignerVerbCollection()
            ' frmAbout_Paint centers this name in its title band, so it must be set before the
            ' About verb can run.
            NomeControllo = "Knob/Meter"
            Dim t, t1, TrInf As String
            Dim _K As Knob = CType(Control, Knob)
            If _K.Language = Knob.LocalLanguage.Italian Then
                t = "Impostazione delle proprietà"
                t1 = "Proprietà di default"
                TrInf = "Registrazione"
                Ln = "Informazione su..."
            ElseIf _K.Language = Knob.LocalLanguage.Chinese Then
                t = "特性的公式化"
                t1 = "缺省的特征"
                TrInf = "记数器"
                Ln = "关于"
            Else
                t = "Initiation of the properties"
                t1 = "Set default properties"
                TrInf = "Register"
                Ln = "About"
            End If
            _DVC.Add(New DesignerVerb(t, AddressOf InitProperties))
            _DVC.Add(New DesignerVerb(t1, AddressOf SetDefaultProperties))
            ' The Register verb is left out while cl equals 2, which bottone0_Click assigns after
            ' an accepted entry. It shows up again only when this property is read once more.
            If cl <> 2 Then _DVC.Add(New DesignerVerb(TrInf, AddressOf InserireCodice))
            _DVC.Add(New DesignerVerb(Ln, AddressOf frmAbout))
            Return _DVC
        End Get
    End Property

    ''' <summary>
    ''' Each SetProp overload follows the same steps: find the property descriptor by name, raise
    ''' ComponentChanging, assign the value, then raise ComponentChanged with the old and new
    ''' values. This lets the designer host record the edit for undo and serialization. This
    ''' overload also caches the control in Contr, and SetDefaultProperties reads that cache later.
    ''' </summary>
    Private Sub SetProp(ByVal Appearance As Appearance)
        Dim _Contr As Knob = CType(Control, Knob)
        Contr = _Contr
        Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(_Contr)
        Dim pd As PropertyDescriptor = pdc.Find("Appearance", True)
        ' ComponentChanging must come before the assignment, so the change service can capture the
        ' old state first.
        MyBase.RaiseComponentChanging(pd)
        Dim OldAppearance As Appearance = _Contr.Appearance
        _Contr.Appearance = Appearance
        MyBase.RaiseComponentChanged(pd, OldAppearance, _Contr.Appearance)
    End Sub
    Private Sub SetProp(ByVal Values As Values)
        Dim _Contr As Knob = CType(Control, Knob)
        Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(_Contr)
        Dim pd As PropertyDescriptor = pdc.Find("Values", True)
        MyBase.RaiseComponentChanging(pd)
        Dim OldValues As Values = _Contr.Values
        _Contr.Values = Values
        MyBase.RaiseComponentChanged(pd, OldValues, _Contr.Values)
    End Sub
    ''' <summary>
    ''' Writes ScaleProperties through the same changing/changed pair as the other overloads.
    ''' </summary>
    Private Sub SetProp(ByVal ScaleProperties As ScaleMeasurement)
        Dim _Contr As Knob = CType(Control, Knob)
        Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(_Contr)
        Dim pd As PropertyDescriptor = pdc.Find("ScaleProperties", True)
        MyBase.RaiseComponentChanging(pd)
        Dim OldValues As Values = _Contr.Values
        _Contr.ScaleProperties = ScaleProperties
        MyBase.RaiseComponentChanged(pd, OldValues, _Contr.ScaleProperties)
    End Sub
    Private Sub SetProp(ByVal Font As Font)
        Dim _Contr As Knob = CType(Control, Knob)
        Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(_Contr)
        Dim pd As PropertyDescriptor = pdc.Find("Font", True)
        MyBase.RaiseComponentChanging(pd)
        Dim OldFont As Font = _Contr.Font
        _Contr.Font = Font
        MyBase.RaiseComponentChanged(pd, OldFont, _Contr.Font)
    End Sub
    ''' <summary>
    ''' Reached by any Color argument. Back colors go through SetBGProp, because a second Color
    ''' overload of SetProp could not coexist with this one.
    ''' </summary>
    Private Sub SetProp(ByVal ForeColor As Color)
        Dim _Contr As Knob = CType(Control, Knob)
        Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(_Contr)
        Dim pd As PropertyDescriptor = pdc.Find("ForeColor", True)
        MyBase.RaiseComponentChanging(pd)
        Dim OldForeColor As Color = _Contr.ForeColor
        _Contr.ForeColor = ForeColor
        MyBase.RaiseComponentChanged(pd, OldForeColor, _Contr.ForeColor)
        Dim pd1 As PropertyDescriptor = pdc.Find("BackColor", True)
    End Sub
    Private Sub SetBGProp(ByVal BackColor As Color)
        Dim _Contr As Knob = CType(Control, Knob)
        Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(_Contr)
        Dim pd As PropertyDescriptor = pdc.Find("BackColor", True)
        MyBase.RaiseComponentChanging(pd)
        Dim OldBackColor As Color = _Contr.BackColor
        _Contr.BackColor = BackColor
        MyBase.RaiseComponentChanged(pd, OldBackColor, _Contr.BackColor)
    End Sub
    ''' <summary>
    ''' Takes the language as a Byte so it doesn't clash with the Boolean overload.
    ''' SetDefaultProperties passes CByte of the enum, and the value is cast back to LocalLanguage
    ''' here.
    ''' </summary>
    Private Sub SetProp(ByVal Language As Byte)
        Dim _Contr As Knob = CType(Control, Knob)
        Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(_Contr)
        Dim pd As PropertyDescriptor = pdc.Find("Language", True)
        MyBase.RaiseComponentChanging(pd)
        Dim OldLanguage As Byte = _Contr.Language
        _Contr.Language = CType(Language, Knob.LocalLanguage)
        MyBase.RaiseComponentChanged(pd, OldLanguage, _Contr.Language)
    End Sub
    ''' <summary>
    ''' Reached by a Boolean argument, such as the SetProp(False) call in SetDefaultProperties.
    ''' </summary>
    Private Sub SetProp(ByVal BckgTra As Boolean)
        Dim _Contr As Knob = CType(Control, Knob)
        Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(_Contr)
        Dim pd As PropertyDescriptor = pdc.Find("BackgroundTransparent", True)
        MyBase.RaiseComponentChanging(pd)
        Dim OldBackgroungTransparent As Boolean = _Contr.BackgroundTransparent
        _Contr.BackgroundTransparent = BckgTra
        MyBase.RaiseComponentChanged(pd, OldBackgroungTransparent, _Contr.BackgroundTransparent)
    End Sub

    ''' <summary>
    ''' Resets the designed control to a fixed set of defaults. Each value goes through a SetProp
    ''' overload so the host sees each change. Overload choice depends only on the argument type:
    ''' Appearance, Values, ScaleMeasurement, Color (fore color), Font, Byte (language) and Boolean
    ''' (transparency).
    ''' </summary>
    Sub SetDefaultProperties(ByVal sender As Object, ByVal e As EventArgs)
        ' With Resume Next, any step that throws is skipped and the remaining defaults are still
        ' applied.
        On Error Resume Next
        SetProp(New Appearance(290, 250, Color.Blue, Color.Green, Color.Yellow, Color.Red, _
        False, 50, True, Color.White, Color.Black, 10, Color.Black, 1, 0, False, Color.Black, Color.Black, _
        Color.Black, Color.Black, 10, True, 10, 1, Color.Gray, LinearGradientMode.ForwardDiagonal, True, Knob.raggio, Appearance.StyleKnob.Style3D))

        SetProp(New Values(10, True, 0, True, True, 0))
        SetProp(New ScaleMeasurement("Default", False, ""))
        ' A Color argument binds to the ForeColor overload. The back color needs SetBGProp on the
        ' next line.
        SetProp(Color.Black)
        SetBGProp(Color.Transparent)
        SetProp(New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point))
        SetProp((CByte(Knob.LocalLanguage.English)))
        ' Contr was filled in by the Appearance overload called first in this method, so that call
        ' must stay ahead of this test.
        If Contr.BackgroundTransparent = True Then
            ' A transparent background leaves a shaped Region on the control. Resetting the Region
            ' to the full client rectangle, for example 0,0 to 150,150 on a 150-pixel control,
            ' restores normal painting before transparency is turned off.
            Dim pth As New Drawing2D.GraphicsPath
            pth.StartFigure()
            pth.AddRectangle(New Rectangle(0, 0, Control.Width, Control.Height))
            pth.CloseAllFigures()
            Dim CtrlRegion As New Region(pth)
            ' The Region keeps its own copy of the path's geometry, so the path can be disposed
            ' right after use.
            pth.Dispose()
            Control.Region = CtrlRegion
            ' False binds to the Boolean overload, which clears BackgroundTransparent with
            ' notifications.
            SetProp(False) : End If
        Control.Refresh()
    End Sub

    ''' <summary>
    ''' The boxes are dispatched by Name through late binding on sender. LostFocus repeats the same
    ''' assignment, so the value is applied again when the user leaves a box.
    ''' </summary>
    Sub nud_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.name
            Case "nud0"
                KnobPreview.Appearance.ArcStart = sender.Value
            Case "nud1"
                KnobPreview.Appearance.ArcEnd = sender.Value
            Case "nud2"
                KnobPreview.Appearance.BorderProperties.BorderWidth = sender.Value
        End Select
    End Sub
    Sub nud_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.name
            Case "nud0"
                KnobPreview.Appearance.ArcStart = sender.Value
            Case "nud1"
                KnobPreview.Appearance.ArcEnd = sender.Value
            Case "nud2"
                KnobPreview.Appearance.BorderProperties.BorderWidth = sender.Value
        End Select

    End Sub
    ''' <summary>
    ''' Item indexes map to styles in list order: 0 is 3D, 1 is flat, 2 is dial. Any other index
    ''' leaves the style as it is.
    ''' </summary>
    Sub cboStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Select sender.SelectedIndex
            Case 0
                KnobPreview.Appearance.Style = Appearance.StyleKnob.Style3D
            Case 1
                KnobPreview.Appearance.Style = Appearance.StyleKnob.StyleFlat
            Case 2
                KnobPreview.Appearance.Style = Appearance.StyleKnob.StyleDial
        End Select


    End Sub
    ''' <summary>
    ''' The dialog opens on the current preview color. Only OK copies the choice to the preview and
    ''' to the clicked label's BackColor, which serves as a swatch.
    ''' </summary>
    Sub lblCol_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim CD As New ColorDialog
        CD.FullOpen = True
        With CD
            Select Case sender.name
                Case "col0"
                    .Color = KnobPreview.Appearance.BorderProperties.BorderLight
                    If .ShowDialog() = DialogResult.OK Then KnobPreview.Appearance.BorderProperties.BorderLight = .Color : sender.backcolor = .Color
                Case "col1"
                    .Color = KnobPreview.Appearance.BorderProperties.BorderShadow
                    If .ShowDialog() = DialogResult.OK Then KnobPreview.Appearance.BorderProperties.BorderShadow = .Color : sender.backcolor = .Color
                Case "col2"
                    .Color = KnobPreview.Appearance.CursorProperties.CursorColor
                    If .ShowDialog() = DialogResult.OK Then KnobPreview.Appearance.CursorProperties.CursorColor = .Color : sender.backcolor = .Color
            End Select
        End With
        ' The dialog is disposed after a single use; every click creates a new one.
        CD.Dispose()
        CD = Nothing
    End Sub
    ''' <summary>
    ''' Indexes 0 to 3 select the Horizontal, Vertical, ForwardDiagonal and BackwardDiagonal
    ''' gradient modes. Other indexes change nothing.
    ''' </summary>
    Sub cboGradientStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.SelectedIndex
            Case 0
                KnobPreview.Appearance.GradientStyle = LinearGradientMode.Horizontal
            Case 1
                KnobPreview.Appearance.GradientStyle = LinearGradientMode.Vertical
            Case 2
                KnobPreview.Appearance.GradientStyle = LinearGradientMode.ForwardDiagonal
            Case 3
                KnobPreview.Appearance.GradientStyle = LinearGradientMode.BackwardDiagonal
        End Select
        
    End Sub
    ''' <summary>
    ''' Same pattern as lblCol_Click, for the single front color.
    ''' </summary>
    Sub lblFrontColo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim CD As New ColorDialog
        CD.FullOpen = True
        With CD
            .Color = KnobPreview.Appearance.FrontColor
            If .ShowDialog() = DialogResult.OK Then KnobPreview.Appearance.FrontColor = .Color : sender.backcolor = .Color
        End With
        CD.Dispose()
        CD = Nothing
    End Sub
    ''' <summary>
    ''' Only index 0 turns labels off. Any other index, including -1 for an empty selection, turns
    ''' them on. The yes/no combos below follow the same rule.
    ''' </summary>
    Sub cboLabels_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.SelectedIndex
            Case 0
                KnobPreview.Appearance.Labels = False
            Case Else
                KnobPreview.Appearance.Labels = True
        End Select
    End Sub
    ''' <summary>
    ''' Radius follows every value change and is applied again on focus loss.
    ''' </summary>
    Sub nudRadius_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        KnobPreview.Appearance.Radius = sender.Value
    End Sub
    Sub nudRadius_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        KnobPreview.Appearance.Radius = sender.Value
    End Sub
    ''' <summary>
    ''' Same dialog pattern as lblCol_Click, covering all four background scale colors.
    ''' </summary>
    Sub lblBgckSclColor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim CD As New ColorDialog
        CD.FullOpen = True
        With CD
            Select Case sender.name
                Case "col0"
                    .Color = KnobPreview.Appearance.BackgroundScale.FirstColor
                    If .ShowDialog() = DialogResult.OK Then KnobPreview.Appearance.BackgroundScale.FirstColor = .Color : sender.backcolor = .Color
                Case "col1"
                    .Color = KnobPreview.Appearance.BackgroundScale.SecondColor
                    If .ShowDialog() = DialogResult.OK Then KnobPreview.Appearance.BackgroundScale.SecondColor = .Color : sender.backcolor = .Color
                Case "col2"
                    .Color = KnobPreview.Appearance.BackgroundScale.ThirdColor
                    If .ShowDialog() = DialogResult.OK Then KnobPreview.Appearance.BackgroundScale.ThirdColor = .Color : sender.backcolor = .Color
                Case "col3"
                    .Color = KnobPreview.Appearance.BackgroundScale.FourthColor
                    If .ShowDialog() = DialogResult.OK Then KnobPreview.Appearance.BackgroundScale.FourthColor = .Color : sender.backcolor = .Color
            End Select
        End With
        CD.Dispose()
        CD = Nothing
    End Sub
    ''' <summary>
    ''' The background scale width is set from the box both on change and on focus loss.
    ''' </summary>
    Sub nudBckgSclWdth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        KnobPreview.Appearance.BackgroundScale.BackgroundScaleWidth = sender.Value
    End Sub
    Sub nudBckgSclWdth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        KnobPreview.Appearance.BackgroundScale.BackgroundScaleWidth = sender.Value
    End Sub
    Sub cboGradient_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.SelectedIndex
            Case 0
                KnobPreview.Appearance.BackgroundScale.Gradient = False
            Case Else
                KnobPreview.Appearance.BackgroundScale.Gradient = True
        End Select

    End Sub
    ''' <summary>
    ''' Index 0 selects Linear and 1 Triangular. Index 2, and any other index, falls to Circular.
    ''' </summary>
    Sub cboCursorType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.SelectedIndex
            Case 0
                KnobPreview.Appearance.CursorProperties.CursorType = CursorProperties.CursorForm.Linear
            Case 1
                KnobPreview.Appearance.CursorProperties.CursorType = CursorProperties.CursorForm.Triangular
            Case Else
                KnobPreview.Appearance.CursorProperties.CursorType = CursorProperties.CursorForm.Circular
        End Select

    End Sub
    Sub nudCursorWidth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        KnobPreview.Appearance.CursorProperties.CursorWidth = sender.Value
    End Sub
    Sub nudCursorWidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        KnobPreview.Appearance.CursorProperties.CursorWidth = sender.Value
    End Sub
    Sub cboTraceCursor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.SelectedIndex
            Case 0
                KnobPreview.Appearance.CursorProperties.TraceCursor = False
            Case Else
                KnobPreview.Appearance.CursorProperties.TraceCursor = True
        End Select
    End Sub
    Sub nudDivisionLength_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        KnobPreview.Appearance.Divisions.DivisionLength = sender.Value

    End Sub
    Sub nudDivisionLength_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        KnobPreview.Appearance.Divisions.DivisionLength = sender.Value

    End Sub
    Sub nudDivisionWidth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        KnobPreview.Appearance.Divisions.DivisionWidth = sender.Value
    End Sub
    Sub nudDivisionWidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        KnobPreview.Appearance.Divisions.DivisionWidth = sender.Value
    End Sub
    ''' <summary>
    ''' Each of the four division colors is edited in the dialog and shown back on its swatch.
    ''' </summary>
    Sub lblDivisionsColo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim CD As New ColorDialog
        CD.FullOpen = True
        With CD
            Select Case sender.name
                Case "col0"
                    .Color = KnobPreview.Appearance.Divisions.ArcBaseColor
                    If .ShowDialog() = DialogResult.OK Then KnobPreview.Appearance.Divisions.ArcBaseColor = .Color : sender.backcolor = .Color
                Case "col1"
                    .Color = KnobPreview.Appearance.Divisions.MayorColor
                    If .ShowDialog() = DialogResult.OK Then KnobPreview.Appearance.Divisions.MayorColor = .Color : sender.backcolor = .Color
                Case "col2"
                    .Color = KnobPreview.Appearance.Divisions.MediumColor
                    If .ShowDialog() = DialogResult.OK Then KnobPreview.Appearance.Divisions.MediumColor = .Color : sender.backcolor = .Color
                Case "col3"
                    .Color = KnobPreview.Appearance.Divisions.MinorColor
                    If .ShowDialog() = DialogResult.OK Then KnobPreview.Appearance.Divisions.MinorColor = .Color : sender.backcolor = .Color
            End Select
        End With
        CD.Dispose()
        CD = Nothing
    End Sub
    ''' <summary>
    ''' Keeps Min &lt; Max and Min &lt;= Value &lt;= Max. Example with Min 0 and Max 10: entering 20
    ''' in "val0" sets Max to 20, raises the value box's Maximum to 20 and resets it to 0. Entering
    ''' 0 in "val0" fails the strict test and reverts the box to 10.
    ''' </summary>
    Sub nudValues_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.name
            Case "val0"
                ' Setting nudValues(2).Value raises this handler again for "val2", which stores
                ' the value and realigns that box's bounds. The Maximum must change before Value,
                ' or a NumericUpDown value outside its range would throw.
                If sender.Value > KnobPreview.Values.Min Then KnobPreview.Values.Max = sender.Value : nudValues(2).Maximum = sender.Value : nudValues(2).Value = KnobPreview.Values.Min Else sender.Value = KnobPreview.Values.Max
            Case "val1"
                ' A new minimum is accepted only if it is below Max. The value box's Minimum and
                ' Value then jump to it; otherwise the box reverts to the current Min.
                If sender.Value < KnobPreview.Values.Max Then KnobPreview.Values.Min = sender.Value : nudValues(2).Minimum = sender.Value : nudValues(2).Value = sender.Value Else sender.Value = KnobPreview.Values.Min
            Case "val2"
                ' The inclusive range check uses the preview's bounds. A value outside them is
                ' replaced by the preview's current value, which raises ValueChanged again, and
                ' that second pass succeeds.
                If KnobPreview.Values.Min <= sender.Value And sender.Value <= KnobPreview.Values.Max Then KnobPreview.Values.Value = sender.Value : sender.Maximum = KnobPreview.Values.Max : sender.Minimum = KnobPreview.Values.Min _
                Else sender.Value = KnobPreview.Values.Value
        End Select
     
    End Sub
    ''' <summary>
    ''' Repeats the checks of nudValues_ValueChanged when a box loses focus.
    ''' </summary>
    Sub nudValues_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.name
            Case "val0"
                If sender.Value > KnobPreview.Values.Min Then KnobPreview.Values.Max = sender.Value : nudValues(2).Maximum = sender.Value : nudValues(2).Value = KnobPreview.Values.Min Else sender.Value = KnobPreview.Values.Max
            Case "val1"
                If sender.Value < KnobPreview.Values.Max Then KnobPreview.Values.Min = sender.Value : nudValues(2).Minimum = sender.Value : nudValues(2).Value = sender.Value Else sender.Value = KnobPreview.Values.Min
            Case "val2"
                If KnobPreview.Values.Min <= sender.Value And sender.Value <= KnobPreview.Values.Max Then KnobPreview.Values.Value = sender.Value : sender.Maximum = KnobPreview.Values.Max : sender.Minimum = KnobPreview.Values.Min _
                Else sender.Value = KnobPreview.Values.Value
        End Select
    End Sub
    ''' <summary>
    ''' Index 0 hides the maximum label; any other index shows it.
    ''' </summary>
    Sub cboMax_Visible_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.SelectedIndex
            Case 0
                KnobPreview.Values.Max_Visible = False
            Case Else
                KnobPreview.Values.Max_Visible = True
        End Select
    End Sub
    Sub cboMin_Visible_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.SelectedIndex
            Case 0
                KnobPreview.Values.Min_Visible = False
            Case Else
                KnobPreview.Values.Min_Visible = True
        End Select
    End Sub
    Sub cboTooltip_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.SelectedIndex
            Case 0
                KnobPreview.Values.Tooltip = False
            Case Else
                KnobPreview.Values.Tooltip = True
        End Select
    End Sub
    ''' <summary>
    ''' The bracketed entries are shortcuts. Each is replaced in the text box by its format string,
    ''' which is also stored; for example "&lt;Scientific&gt;" becomes "e". Any other text,
    ''' including text typed by hand, is stored as-is.
    ''' </summary>
    Sub cboFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If cboFormat.Text = "<Numeric>" Then
            cboFormat.Text = "G" : KnobPreview.ScaleProperties.Format = "G"
        ElseIf cboFormat.Text = "<Logarithm>" Then
            cboFormat.Text = "ln" : KnobPreview.ScaleProperties.Format = "ln"
        ElseIf cboFormat.Text = "<Scientific>" Then
            cboFormat.Text = "e" : KnobPreview.ScaleProperties.Format = "e"
        ElseIf cboFormat.Text = "<Time>" Then
            cboFormat.Text = "Long Time" : KnobPreview.ScaleProperties.Format = "Long Time"
        ElseIf cboFormat.Text = "<Date>" Then
            cboFormat.Text = "Long Date" : KnobPreview.ScaleProperties.Format = "Long Date"
        Else
            KnobPreview.ScaleProperties.Format = cboFormat.Text
        End If
    End Sub
    ''' <summary>
    ''' Index 0 keeps the scale normal; any other index inverts it.
    ''' </summary>
    Sub cboInvert_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case sender.SelectedIndex
            Case 0
                KnobPreview.ScaleProperties.Invert = False
            Case Else
                KnobPreview.ScaleProperties.Invert = True
        End Select
    End Sub
    ''' <summary>
    ''' The number of divisions is set on change and again on focus loss.
    ''' </summary>
    Sub nudNofD_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        KnobPreview.Appearance.Divisions.NumberOfDivisions = sender.Value
    End Sub
    Sub nudNofD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        KnobPreview.Appearance.Divisions.NumberOfDivisions = sender.Value
    End Sub
    ''' <summary>
    ''' The unit is updated on every keystroke, so the preview shows partial text as it is typed.
    ''' </summary>
    Sub txtUnit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        KnobPreview.ScaleProperties.Unit = sender.text
    End Sub
    ''' <summary>
    ''' The font dialog opens on the preview's font and fore color. On OK, the preview and the
    ''' caption label are updated. Unlike most editor handlers, the new font and color are then
    ''' pushed to the designed control through SetProp, so the host records them.
    ''' </summary>
    Sub lblFontKnob_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim fd As New FontDialog
        fd.Font = KnobPreview.Font
        fd.ShowColor = True : fd.Color = KnobPreview.ForeColor
        If fd.ShowDialog() = DialogResult.OK Then
            KnobPreview.Font = fd.Font
            KnobPreview.ForeColor = fd.Color
            lblFontKnob.ForeColor = fd.Color
            ' Example caption: an 8.25-point font shows as its name followed by " - 8.25".
            lblFontKnob.Text = KnobPreview.Font.Name & " - " & KnobPreview.Font.Size

            SetProp(fd.Font)
            ' A Color binds to the ForeColor overload, so this call sets ForeColor and does not
            ' touch the back color.
            SetProp(fd.Color)
        End If
        fd.Dispose()
        fd = Nothing
    End Sub
    ''' <summary>
    ''' Writes the designed control directly, without the changing/changed notifications that
    ''' SetProp raises. Index 0 is English, 1 Italian, anything else Chinese.
    ''' </summary>
    Sub cboLanguage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim _Contr As Knob = CType(Control, Knob)
        Select Case sender.SelectedIndex
            Case 0 : _Contr.Language = Knob.LocalLanguage.English
            Case 1 : _Contr.Language = Knob.LocalLanguage.Italian
            Case Else : _Contr.Language = Knob.LocalLanguage.Chinese
        End Select

    End Sub
    ''' <summary>
    ''' Also assigns the designed control directly. Index 0 is opaque, any other index transparent.
    ''' </summary>
    Sub cboBackgroundTransparent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim _Contr As Knob = CType(Control, Knob)
        Select Case sender.SelectedIndex
            Case 0 : _Contr.BackgroundTransparent = False
            Case Else : _Contr.BackgroundTransparent = True
        End Select
    End Sub
    ''' <summary>
    ''' KeyInput.Increment on the preview follows the box.
    ''' </summary>
    Sub nudIncrement_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        KnobPreview.KeyInput.Increment = sender.Value
    End Sub
    Sub nudIncrement_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        KnobPreview.KeyInput.Increment = sender.Value
    End Sub
    ''' <summary>
    ''' The selected Keys name is parsed case-insensitively, turned into its integer code and stored
    ''' as a decimal string. For example "Left" gives Keys.Left = 37, stored as "37". A name that is
    ''' not a Keys member makes Enum.Parse throw.
    ''' </summary>
    Sub cboKeyDecrement_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim _Contr As Knob = CType(Control, Knob)
        _Contr.KeyInput.KeyDecrement = CInt(System.Enum.Parse(GetType(Keys), cboKeyDecrement.SelectedValue.ToString, True)).ToString
    End Sub
    Sub cboKeyIncrement_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim _Contr As Knob = CType(Control, Knob)
        _Contr.KeyInput.KeyIncrement = CInt(System.Enum.Parse(GetType(Keys), cboKeyIncrement.SelectedValue.ToString, True)).ToString
    End Sub
    ''' <summary>
    ''' The combos get their text from the designed control before the handlers are attached. If the
    ''' order were reversed, loading the text could trigger the handlers and write a value back.
    ''' </summary>
    Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim _Contr As Knob = CType(Control, Knob)
        cboKeyIncrement.Text = _Contr.KeyInput.KeyIncrement.ToString
        cboKeyDecrement.Text = _Contr.KeyInput.KeyDecrement.ToString
        AddHandler cboKeyDecrement.SelectedIndexChanged, AddressOf cboKeyDecrement_SelectedIndexChanged
        AddHandler cboKeyIncrement.SelectedIndexChanged, AddressOf cboKeyIncrement_SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' Reloads the value box from the preview, whose Value may have changed outside the box.
    ''' </summary>
    Private Sub nud_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        nudValues(2).Value = KnobPreview.Values.Value
    End Sub
    Private Sub Button2_MouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        nudValues(2).Value = KnobPreview.Values.Value
    End Sub
    Private Sub Button2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        nudValues(2).Value = KnobPreview.Values.Value
    End Sub
    ''' <summary>
    ''' Builds a borderless 600x351 About form in code and shows it modally. Once ShowDialog
    ''' returns, it detaches every handler and disposes the images, fonts and form. frmAbout_Paint
    ''' draws the text; clicking the form, the picture or the logo, or pressing any key, closes it.
    ''' </summary>
    Public Sub frmAbout(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim fr As Reflection.Assembly
        Dim frA As System.IO.Stream
        Dim frm As New Form
        frm.Text = "About Knob control"
        frm.Width = 600 : frm.Height = 351 : frm.KeyPreview = True
        frm.FormBorderStyle = FormBorderStyle.None : frm.StartPosition = FormStartPosition.CenterScreen
        Dim llAbout As LinkLabel
        Dim PictureBox As New PictureBox
        fr = System.Reflection.Assembly.GetExecutingAssembly
        ' Reads an embedded resource. If the name is not found, GetManifestResourceStream returns
        ' Nothing and the Bitmap constructor throws.
        frA = fr.GetManifestResourceStream("DraleVik.About.gif")
        PictureBox.Width = 250 : PictureBox.Height = 350 : PictureBox.Top = 1 : PictureBox.Left = 1
        Using gif As New System.Drawing.Bitmap(frA)
            ' The Bitmap is copied so the image no longer depends on the stream. GDI+ needs the
            ' source stream open for the life of a Bitmap built from it, and this stream is closed
            ' just after.
            PictureBox.Image = New System.Drawing.Bitmap(gif)
        End Using
        frA.Close()
        frm.Controls.Add(PictureBox)
        ' Stored so that QuitAbout_Mouse and QuitAbout_Mouse1 can reach the form.
        frmPtr = frm
        AddHandler PictureBox.Click, AddressOf QuitAbout_Mouse
        Dim Logo As New PictureBox
        frA = fr.GetManifestResourceStream("DraleVik.Logo.gif")
        Logo.Width = 46 : Logo.Height = 45 : Logo.Top = 35
        Logo.Left = 280
        Using gif As New System.Drawing.Bitmap(frA)
            Logo.Image = New System.Drawing.Bitmap(gif)
        End Using
        Logo.Refresh()

        frA.Close()
        frm.Controls.Add(Logo)
        AddHandler Logo.Click, AddressOf QuitAbout_Mouse1

        llAbout = New LinkLabel
        Dim llfn As New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Point)
        llAbout.Font = llfn
        llAbout.Text = "info@controls-vendor.example"
        llAbout.AutoSize = True
        llAbout.Top = 190
        ' Centers the link within the area right of the picture, using the form width plus 265.
        ' For a link 300 wide: (600 + 265 - 300) / 2 = 282.5, which VB rounds to even, giving 282.
        llAbout.Left = (((frm.Width + 265) - llAbout.Width) / 2)
        llAbout.LinkColor = Color.Blue
        llAbout.ActiveLinkColor = Color.Red
        frm.Controls.Add(llAbout)
        AddHandler frm.Paint, AddressOf frmAbout_Paint
        ' Clicking the form closes it. With KeyPreview set, KeyDown reaches the form first, so any
        ' key closes it too.
        AddHandler frm.Click, AddressOf QuitAbout_Keyboard
        AddHandler frm.KeyDown, AddressOf QuitAbout_Keyboard1
        AddHandler llAbout.Click, AddressOf LinkAbout_Click
        ' The second link exists only for these two values of cl. frmAbout_Paint sets its
        ' position, so it has none until the first paint.
        If cl = 1 Or cl = -1 Then
            llTr = New LinkLabel
            Dim llfy As New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Point)
            llTr.Font = llfy
            llTr.Text = "www.controls-vendor.example"
            llTr.AutoSize = True
            llTr.LinkColor = Color.Blue
            llTr.ActiveLinkColor = Color.Red
            AddHandler llTr.Click, AddressOf LinkSito_Click
            frm.Controls.Add(llTr)
        End If
        ' Modal call. Everything below runs only after one of the close handlers has closed the
        ' form.
        frm.ShowDialog()
        RemoveHandler frm.Paint, AddressOf frmAbout_Paint
        RemoveHandler frm.Click, AddressOf QuitAbout_Keyboard
        RemoveHandler frm.KeyDown, AddressOf QuitAbout_Keyboard1
        RemoveHandler PictureBox.Click, AddressOf QuitAbout_Mouse
        RemoveHandler Logo.Click, AddressOf QuitAbout_Mouse1
        RemoveHandler llAbout.Click, AddressOf LinkAbout_Click
        llfn.Dispose()
        llfn = Nothing
        ' Disposing the form does not dispose a PictureBox's Image, so both bitmaps are released
        ' here.
        PictureBox.Image.Dispose()
        Logo.Image.Dispose()
        frm.Dispose()
        frm = Nothing
        llAbout = Nothing
        ' Uses the same test as the creation, so llTr is not Nothing when it is cleaned up.
        If cl = 1 Or cl = -1 Then
            RemoveHandler llTr.Click, AddressOf LinkSito_Click
            llTr.Font.Dispose()
            llTr = Nothing
        End If
        PictureBox = Nothing
        frA = Nothing
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Draws each string three times: white at offset -1, dark gray at +1 and the main color in
    ''' between, which gives an embossed look. The license block depends on Language and on cl. Only
    ''' cl values of 1 and -1 draw a license block; every other value draws none.
    ''' </summary>
    Private Sub frmAbout_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Contr As Knob = CType(Control, Knob)
        Dim Testo As String = "DraleVik™1.5"
        Dim g As Graphics = sender.CreateGraphics
        Dim f As New Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Point)
        g.DrawString(Testo, f, Brushes.White, 327, 41)
        g.DrawString(Testo, f, Brushes.DarkGray, 329, 43)
        g.DrawString(Testo, f, Brushes.Blue, 328, 42)
        f.Dispose()
        f = Nothing
        Dim f1 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
        g.DrawString("All rights reserved", f1, Brushes.White, 361, 74)
        g.DrawString("All rights reserved", f1, Brushes.DarkGray, 363, 76)
        g.DrawString("All rights reserved", f1, Brushes.Black, 362, 75)
        f1.Dispose()
        f1 = Nothing
        Dim f2 As New Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Point)

        ' Centers the control name in a 370-pixel band that starts at x 250, just right of the
        ' picture. A name measuring 250 wide gives 250 + (370 - 250) / 2 = 310.
        Dim Cen As Single = 250 + ((370 - g.MeasureString(NomeControllo, f2).Width) / 2)
        g.DrawString(NomeControllo, f2, Brushes.White, Cen, 109)
        g.DrawString(NomeControllo, f2, Brushes.DarkGray, Cen + 2, 111)
        g.DrawString(NomeControllo, f2, Brushes.Brown, Cen + 1, 110)
        f2.Dispose()
        f2 = Nothing
        Dim f3 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
        g.DrawString("Copyright © 2007", f3, Brushes.White, 367, 159)
        g.DrawString("Copyright © 2007", f3, Brushes.DarkGray, 369, 161)
        g.DrawString("Copyright © 2007", f3, Brushes.Red, 368, 160)
        f3.Dispose()
        f3 = Nothing
        If Contr.Language = Knob.LocalLanguage.Italian Then
            If cl = 1 Then
                Dim f4 As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("Copia di valutazione", f4, Brushes.White, 300, 235)
                g.DrawString("Copia di valutazione", f4, Brushes.DarkGray, 302, 237)
                g.DrawString("Copia di valutazione", f4, Brushes.Crimson, 301, 236)
                f4.Dispose()
                f4 = Nothing
                Dim f5 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                ' Counts the days from today to the expiry read from the "scdnz" registry value.
                ' It is positive while the expiry lies ahead; for example, an expiry ten days away
                ' draws "10".
                Dim Giorni As String = CStr(DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz")))))
                g.DrawString("Ti rimangono " & Giorni & " giorni di prova", f5, Brushes.White, 313, 270)
                g.DrawString("Ti rimangono " & Giorni & " giorni di prova", f5, Brushes.DarkGray, 315, 272)
                g.DrawString("Ti rimangono " & Giorni & " giorni di prova", f5, Brushes.Black, 314, 271)
                g.DrawString("Acquista la licenza presso:", f5, Brushes.White, 264, 295)
                g.DrawString("Acquista la licenza presso:", f5, Brushes.DarkGray, 266, 297)
                g.DrawString("Acquista la licenza presso:", f5, Brushes.Purple, 265, 296)
                ' Places the site link on the prompt's row, to the right of the measured prompt
                ' width.
                llTr.Top = 295
                llTr.Left = 284 + g.MeasureString("Buys the licence near:", f5).Width
                f5.Dispose()
                f5 = Nothing
            End If
            ' This branch prints the expired-license wording and the purchase prompt instead of
            ' the day count.
            If cl = -1 Then
                Dim f7 As New Font("Arial", 25 - 5, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("LA TUA LICENZA E' SCADUTA", f7, Brushes.White, 285, 265)
                g.DrawString("LA TUA LICENZA E' SCADUTA", f7, Brushes.DarkGray, 287, 267)
                g.DrawString("LA TUA LICENZA E' SCADUTA", f7, Brushes.Black, 286, 266)
                f7.Dispose()
                f7 = Nothing
                Dim f6 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("Acquista la licenza presso:", f6, Brushes.White, 264, 295)
                g.DrawString("Acquista la licenza presso:", f6, Brushes.DarkGray, 266, 297)
                g.DrawString("Acquista la licenza presso:", f6, Brushes.Purple, 265, 296)
                llTr.Top = 295
                llTr.Left = 284 + g.MeasureString("Buys the licence near:", f6).Width
                f6.Dispose()
                f6 = Nothing
            End If
        ElseIf Contr.Language = Knob.LocalLanguage.Chinese Then
            If cl = 1 Then
                Dim f8 As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("评估拷贝", f8, Brushes.White, 368, 235)
                g.DrawString("评估拷贝", f8, Brushes.DarkGray, 370, 237)
                g.DrawString("评估拷贝", f8, Brushes.Crimson, 369, 236)
                f8.Dispose()
                f8 = Nothing
                Dim f9 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                Dim Giorni As String = CStr(DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz")))))
                g.DrawString("他们保留 " & Giorni & " 几天测试", f9, Brushes.White, 342, 270)
                g.DrawString("他们保留 " & Giorni & " 几天测试", f9, Brushes.DarkGray, 344, 272)
                g.DrawString("他们保留 " & Giorni & " 几天测试", f9, Brushes.Black, 343, 271)
                f9.Dispose()
                f9 = Nothing
                Dim f10 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("买执照近 :", f10, Brushes.White, 316, 295)
                g.DrawString("买执照近 :", f10, Brushes.DarkGray, 318, 297)
                g.DrawString("买执照近 :", f10, Brushes.Purple, 317, 296)
                llTr.Top = 295
                ' The link goes 10 pixels past the end of the measured Chinese prompt, which
                ' starts near x 320.
                llTr.Left = 320 + g.MeasureString("买执照近 :", f10).Width + 10
                f10.Dispose()
                f10 = Nothing
            End If
            If cl = -1 Then
                Dim f12 As New Font("Arial", 25 - 5, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("您的执照到期", f12, Brushes.White, 352, 265)
                g.DrawString("您的执照到期", f12, Brushes.DarkGray, 354, 267)
                g.DrawString("您的执照到期", f12, Brushes.Black, 353, 266)
                f12.Dispose()
                f12 = Nothing
                Dim f11 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("买执照近:", f11, Brushes.White, 316, 295)
                g.DrawString("买执照近:", f11, Brushes.DarkGray, 318, 297)
                g.DrawString("买执照近:", f11, Brushes.Purple, 317, 296)
                llTr.Top = 295
                llTr.Left = 320 + g.MeasureString("买执照近:", f11).Width + 10
                f11.Dispose()
                f11 = Nothing
            End If
        Else
            If cl = 1 Then
                Dim f4 As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("Evaluation copy", f4, Brushes.White, 325, 235)
                g.DrawString("Evaluation copy", f4, Brushes.DarkGray, 327, 237)
                g.DrawString("Evaluation copy", f4, Brushes.Crimson, 326, 236)
                f4.Dispose()
                f4 = Nothing
                Dim f5 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                Dim Giorni As String = CStr(DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz")))))
                g.DrawString("They remain " & Giorni & " days of test", f5, Brushes.White, 325, 270)
                g.DrawString("They remain " & Giorni & " days of test", f5, Brushes.DarkGray, 327, 272)
                g.DrawString("They remain " & Giorni & " days of test", f5, Brushes.Black, 326, 271)
                f5.Dispose()
                f5 = Nothing
                Dim f6 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("Buys the licence near:", f6, Brushes.White, 286, 295)
                g.DrawString("Buys the licence near:", f6, Brushes.DarkGray, 288, 297)
                g.DrawString("Buys the licence near:", f6, Brushes.Purple, 287, 296)
                llTr.Top = 295
                ' The link starts 10 pixels past the prompt's measured width, counted from x 270.
                llTr.Left = 270 + g.MeasureString("Buys the licence near:", f6).Width + 10
                f6.Dispose()
                f6 = Nothing
            End If
            If cl = -1 Then
                Dim f7 As New Font("Arial", 25 - 5, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("YOUR LICENSE IS EXPIRED", f7, Brushes.White, 292, 265)
                g.DrawString("YOUR LICENSE IS EXPIRED", f7, Brushes.DarkGray, 294, 267)
                g.DrawString("YOUR LICENSE IS EXPIRED", f7, Brushes.Black, 293, 266)
                f7.Dispose()
                f7 = Nothing
                Dim f6 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("Buys the licence near:", f6, Brushes.White, 286, 295)
                g.DrawString("Buys the licence near:", f6, Brushes.DarkGray, 288, 297)
                g.DrawString("Buys the licence near:", f6, Brushes.Purple, 287, 296)
                llTr.Top = 295
                llTr.Left = 270 + g.MeasureString("Buys the licence near:", f6).Width + 10
                f6.Dispose()
                f6 = Nothing
            End If
        End If
        ' The Graphics comes from CreateGraphics rather than from e, so this method owns it and
        ' must dispose it.
        g.Dispose()
    End Sub
    ''' <summary>
    ''' Opens HKEY_LOCAL_MACHINE\SOFTWARE\CILFLDT for writing and returns one of two values, passed
    ''' through Laoruode. A missing value becomes "" through CStr(Nothing), and an unrecognized name
    ''' also returns "". A missing key shows an error box and returns "". Opening HKEY_LOCAL_MACHINE
    ''' for writing without rights throws instead of returning Nothing.
    ''' </summary>
    Function GetReg(ByVal Key As String) As String
        GetReg = ""
        Dim regkey As Microsoft.Win32.RegistryKey
        regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
        If Not IsNothing(regkey) Then
            If Key = "scdnz" Then
                GetReg = Laoruode(CStr(regkey.GetValue("scdnz")))
            ElseIf Key = "adss" Then
                GetReg = Laoruode(CStr(regkey.GetValue("adss")))
            End If
            regkey.Close()
        Else
            MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
        End If
    End Function
    ''' <summary>
    ''' Here sender is the About form itself, so it can be closed directly.
    ''' </summary>
    Private Sub QuitAbout_Keyboard(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Here sender is the picture box, so the form is reached through frmPtr, which frmAbout sets
    ''' before showing the dialog.
    ''' </summary>
    Private Sub QuitAbout_Mouse(ByVal sender As Object, ByVal e As System.EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub
    Private Sub QuitAbout_Mouse1(ByVal sender As Object, ByVal e As System.EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub
    Private Sub QuitAbout_Keyboard1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        sender.close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Opens the mail link through the shell with show command 5, using the link label's handle as
    ''' the owner window.
    ''' </summary>
    Private Sub LinkAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShellExecute(sender.Handle, "open", "mailto:info@controls-vendor.example?subject=Comunications on the DraleVik controls", vbNullString, vbNullString, 5)
    End Sub
    Private Sub LinkSito_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShellExecute(sender.Handle, "open", "http://www.controls-vendor.example", vbNullString, vbNullString, 1)
    End Sub
    ''' <summary>
    ''' Builds the registration dialog in code. It has two text boxes, three buttons captioned by
    ''' Language, and frmPwd_Paint for the text. The method blocks in ShowDialog while
    ''' bottone0_Click, bottone1_Click and bottone2_Click act on frmPwd and txtRegCode, then
    ''' detaches the handlers and releases everything.
    ''' </summary>
    Public Sub InserireCodice(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim _Contr As Knob = CType(Control, Knob)
        Dim frm As New Form
        Dim fnt As New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point)
        frm.Width = 500 : frm.Height = 250
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.MaximizeBox = False : frm.MinimizeBox = False
        frm.FormBorderStyle = FormBorderStyle.FixedSingle
        AddHandler frm.Paint, AddressOf frmPwd_Paint
        ' The new boxes replace the field instances, which bottone0_Click reads for the entered
        ' code.
        txtUser = New TextBox
        txtUser.Location = New Point(113, 100)
        txtUser.Width = 375
        frm.Controls.Add(txtUser)
        txtRegCode = New TextBox
        txtRegCode.Location = New Point(113, 140)
        txtRegCode.Width = 375
        frm.Controls.Add(txtRegCode)

        Dim bottone0 As New Button
        If _Contr.Language = Knob.LocalLanguage.Italian Then
            bottone0.Text = "&OK"
        ElseIf _Contr.Language = Knob.LocalLanguage.Chinese Then
            bottone0.Text = "好"
        Else
            bottone0.Text = "&OK"
        End If
        bottone0.Location = New Point(37, 190)
        bottone0.Width = 100
        AddHandler bottone0.Click, AddressOf bottone0_Click
        frm.Controls.Add(bottone0)
        Dim bottone1 As New Button
        If _Contr.Language = Knob.LocalLanguage.Italian Then
            bottone1.Text = "&Acquista ora"
        ElseIf _Contr.Language = Knob.LocalLanguage.Chinese Then
            bottone1.Text = "现在购买"
        Else
            bottone1.Text = "&Buy Now"
        End If
        bottone1.Location = New Point(197, 190)
        bottone1.Width = 100
        AddHandler bottone1.Click, AddressOf bottone1_Click
        frm.Controls.Add(bottone1)
        Dim bottone2 As New Button
        If _Contr.Language = Knob.LocalLanguage.Italian Then
            bottone2.Text = "&Cancella"
        ElseIf _Contr.Language = Knob.LocalLanguage.Chinese Then
            bottone2.Text = "取消"
        Else
            bottone2.Text = "&Cancel"
        End If
        bottone2.Location = New Point(357, 190)
        bottone2.Width = 100
        AddHandler bottone2.Click, AddressOf bottone2_Click
        frm.Controls.Add(bottone2)

        ' Must be set before ShowDialog, because the OK and Cancel handlers close the form through
        ' this field.
        frmPwd = frm

        frm.ShowDialog()

        ' ShowDialog has returned, so the form is closed and the handlers can be removed safely.
        RemoveHandler frm.Paint, AddressOf frmPwd_Paint
        RemoveHandler bottone0.Click, AddressOf bottone0_Click
        RemoveHandler bottone1.Click, AddressOf bottone1_Click
        RemoveHandler bottone2.Click, AddressOf bottone2_Click
        txtUser = Nothing
        txtRegCode = Nothing
        bottone0 = Nothing
        bottone1 = Nothing
        bottone2 = Nothing
        fnt.Dispose()
        fnt = Nothing
        frm.Dispose()
        frm = Nothing
        frmPwd = Nothing
    End Sub
    ''' <summary>
    ''' Draws the instructions with the same three-pass emboss as the About form. The captions at y
    ''' 102 and 143 line up with the text boxes placed at y 100 and 140.
    ''' </summary>
    Private Sub frmPwd_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = sender.CreateGraphics
        Dim f As New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim Contr As Knob = CType(Control, Knob)
        If Contr.Language = Knob.LocalLanguage.Italian Then
            g.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", f, Brushes.White, 3, 20)
            g.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", f, Brushes.DarkGray, 5, 22)
            g.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", f, Brushes.Black, 4, 21)
            g.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", f, Brushes.White, 3, 35)
            g.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", f, Brushes.DarkGray, 5, 37)
            g.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", f, Brushes.Black, 4, 36)
            g.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", f, Brushes.White, 3, 50)
            g.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", f, Brushes.DarkGray, 5, 52)
            g.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", f, Brushes.Black, 4, 51)
            g.DrawString("zione.", f, Brushes.White, 3, 64)
            g.DrawString("zione.", f, Brushes.DarkGray, 5, 66)
            g.DrawString("zione.", f, Brushes.Black, 4, 65)
            g.DrawString("Nome utente:", f, Brushes.Black, 0, 102)
            g.DrawString("Codice di registraz.:", f, Brushes.Black, 0, 143)
        ElseIf Contr.Language = Knob.LocalLanguage.Chinese Then
            g.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", f, Brushes.White, 0, 20)
            g.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", f, Brushes.DarkGray, 2, 22)
            g.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", f, Brushes.Black, 1, 21)
            g.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", f, Brushes.White, 0, 35)
            g.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", f, Brushes.DarkGray, 2, 37)
            g.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", f, Brushes.Black, 1, 36)
            g.DrawString("用户名     :", f, Brushes.Black, 6, 102)
            g.DrawString("注册代码 :", f, Brushes.Black, 6, 143)
        Else
            g.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", f, Brushes.White, 0, 20)
            g.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", f, Brushes.DarkGray, 2, 22)
            g.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", f, Brushes.Black, 1, 21)
            g.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", f, Brushes.White, 0, 35)
            g.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", f, Brushes.DarkGray, 2, 37)
            g.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", f, Brushes.Black, 1, 36)
            g.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", f, Brushes.White, 0, 50)
            g.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", f, Brushes.DarkGray, 2, 52)
            g.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", f, Brushes.Black, 1, 51)
            g.DrawString("User name:", f, Brushes.Black, 6, 102)
            g.DrawString("Registration code:", f, Brushes.Black, 6, 143)
        End If
        f.Dispose()
        f = Nothing
        g.Dispose()
    End Sub
    ''' <summary>
    ''' Lower-cases the entry and compares it against cr and two fixed words. Each accepted case
    ''' writes the "scdnz" registry value, saves a license key through cntxt for tp.BaseType, sets
    ''' cl and closes the form. Any other entry shows a message and leaves the form open for another
    ''' try.
    ''' </summary>
    Private Sub bottone0_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim regkey As Microsoft.Win32.RegistryKey
        Dim w As String
        w = txtRegCode.Text.ToLower
        Dim app As String = System.Environment.SystemDirectory & "\zalicen.dll"
        Dim _Contr As Knob = CType(Control, Knob)
        ' Select Case takes the first matching branch, so cr is tested before the two fixed words.
        Select Case w
            Case Is = cr
                Beep()
                If _Contr.Language = Knob.LocalLanguage.Italian Then
                    MsgBox("Grazie per avere scelto DraleVik.", MsgBoxStyle.Information, "Register")
                ElseIf _Contr.Language = Knob.LocalLanguage.Chinese Then
                    MsgBox("有感谢挑选DraleVik。", MsgBoxStyle.Information, "Register")
                Else
                    MsgBox("Thanks to have choice DraleVik.", MsgBoxStyle.Information, "Register")
                End If
                Xie(app, lc)
                ' Needs the key to exist and be writable. OpenSubKey returns Nothing for a missing
                ' key, and SetValue would then throw.
                regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
                regkey.SetValue("scdnz", Shenmide(lc))
                regkey.Close()
                cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(lc))
                ' Setting 2 makes the Verbs property leave out the Register verb the next time it
                ' is read.
                cl = 2
                frmPwd.Close()
            Case Is = "inizio"
                Beep()
                If _Contr.Language = Knob.LocalLanguage.Italian Then
                    MsgBox("Reimpostato le condizioni iniziali di licenza.", MsgBoxStyle.Information, "Register")
                ElseIf _Contr.Language = Knob.LocalLanguage.Chinese Then
                    MsgBox("设立牌照的最初的条件。", MsgBoxStyle.Information, "Register")
                Else
                    MsgBox("Set up the initial conditions of license.", MsgBoxStyle.Information, "Register")
                End If
                ' The expiry is 30 days after today's date; .Date drops the time part, so the
                ' count starts at midnight. The same date goes to the registry, to Xie and to the
                ' saved license key.
                Dim Dat As Date = Now.Date.AddDays(30)
                regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
                regkey.SetValue("scdnz", Shenmide(Data_in_ITA(Dat)))
                ' Also records the current date under "adss", which GetReg can read back.
                regkey.SetValue("adss", Shenmide(Data_in_ITA(Now)))
                regkey.Close()
                regkey = Nothing
                Xie(app, Data_in_ITA(Dat))
                cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(Data_in_ITA(Dat)))
                Dat = Nothing
                ' With 1 set, the About form shows the evaluation text and the day count.
                cl = 1
                frmPwd.Close()
            Case Is = "scaduto"
                Beep()
                If _Contr.Language = Knob.LocalLanguage.Italian Then
                    MsgBox("Impostato le condizioni di licenza scaduta.", MsgBoxStyle.Information, "Register")
                ElseIf _Contr.Language = Knob.LocalLanguage.Chinese Then
                    MsgBox("设定过期的执照的条件。", MsgBoxStyle.Information, "Register")
                Else
                    MsgBox("Set up the conditions of expired licence.", MsgBoxStyle.Information, "Register")
                End If
                Xie(app, ls)
                regkey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
                regkey.SetValue("scdnz", Shenmide(ls))
                regkey.Close()
                cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(ls))
                ' With -1 set, the About form shows the expired-license text.
                cl = -1
                frmPwd.Close()
          
            ' The form stays open, so the user can correct the entry and press OK again.
            Case Else
                Beep()
                If _Contr.Language = Knob.LocalLanguage.Italian Then
                    MsgBox("Codice non valido.", MsgBoxStyle.Exclamation)
                ElseIf _Contr.Language = Knob.LocalLanguage.Chinese Then
                    MsgBox("无效代码。", MsgBoxStyle.Exclamation)
                Else
                    MsgBox("Not valid code.", MsgBoxStyle.Exclamation)
                End If

        End Select
        app = Nothing
        regkey = Nothing
    End Sub
    ''' <summary>
    ''' Opens the web page through the shell with show command 1.
    ''' </summary>
    Private Sub bottone1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShellExecute(sender.Handle, "open", "http://www.controls-vendor.example", vbNullString, vbNullString, 1)
    End Sub
    ''' <summary>
    ''' Closing frmPwd ends the ShowDialog call in InserireCodice, which then runs its cleanup.
    ''' </summary>
    Private Sub bottone2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        frmPwd.Close()
    End Sub
End Class
End Namespace
