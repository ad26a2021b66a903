Imports System.ComponentModel

Namespace DraleVik
''' <summary>
''' The attribute decorates the designer type itself rather than the Meter. It names
''' ParentControlDesigner by its string type name and passes KnobControlDesigner as the designer
''' base type key. What the Meter shows at design time comes from the verbs and handlers of this
''' class.
''' </summary>
<Designer("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(KnobControlDesigner))> _
Friend Class MeterControlDesigner
    Inherits System.Windows.Forms.Design.ControlDesigner

    ''' <summary>
    ''' Imports Win32 ShellExecute through its ANSI entry point. The link and button handlers call
    ''' it with the "open" verb, so the shell starts whatever program is registered for a mail or
    ''' web address. The last argument is the show command: 1 shows a normal window and 5 shows it
    ''' in its current state.
    ''' </summary>
    Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Long

    ''' <summary>
    ''' The list is rebuilt on every read and nothing is cached. Captions therefore follow the
    ''' Meter's current Language, and the registration verb appears or disappears as cl changes. The
    ''' verbs always come out in the same order: editor, defaults, optional registration, about.
    ''' </summary>
    Public Overrides ReadOnly Property Verbs() As System.ComponentModel.Design.DesignerVerbCollection
        Get

            ' Stored whenever the verbs are listed, so form_Paint has a name to measure and draw
            ' as the large centered title of the about box.
            Varie.NomeControllo = "Meter"

            Dim dvc As New System.ComponentModel.Design.DesignerVerbCollection
            Dim s0, s1, s2, s3 As String

            ' Only Italian and Chinese get their own captions; any other Language value, English
            ' included, falls through to the English strings.
            If (CType(Me.Control, Meter).Language = Meter.LocalLanguage.Italian) Then
                s0 = "Impostazione delle proprietà"
                s1 = "Proprietà di default"
                s2 = "Registrazione"
                s3 = "Informazione su..."
            ElseIf (CType(Me.Control, Meter).Language = Meter.LocalLanguage.Chinese) Then
                s0 = "特性的公式化"
                s1 = "缺省的特征"
                s2 = "记数器"
                s3 = "关于"
            Else
                s0 = "Initiation of the properties"
                s1 = "Set default properties"
                s2 = "Register"
                s3 = "About"
            End If

            ' Each DesignerVerb pairs a caption with the EventHandler that runs when the verb is
            ' chosen from the design-time menu.
            dvc.Add(New System.ComponentModel.Design.DesignerVerb(s0, AddressOf Me.InitProperties))
            dvc.Add(New System.ComponentModel.Design.DesignerVerb(s1, AddressOf Me.SetDefaultProperties))
            ' Y0clic sets cl to 2 after accepting a code that matches cr. From then on the
            ' registration verb is left out of the list.
            If cl <> 2 Then
                dvc.Add(New System.ComponentModel.Design.DesignerVerb(s2, AddressOf Me.InserireCodice))
            End If
            dvc.Add(New System.ComponentModel.Design.DesignerVerb(s3, AddressOf Me.frmAbout))
            Return dvc

        End Get
    End Property

    ''' <summary>
    ''' Only the MeterAppearance overload of changeAppearance writes this field.
    ''' SetDefaultProperties calls that overload first and reads the field later, so the order of
    ''' those calls matters.
    ''' </summary>
    Private meterTarget As Meter
    ''' <summary>
    ''' Every changeAppearance overload follows the same pattern. It looks the property up by name
    ''' through TypeDescriptor (ignoring case), raises ComponentChanging, captures the old value,
    ''' assigns the new one, then raises ComponentChanged with both values. Going through this path
    ''' instead of assigning directly lets the designer host record undo and regenerate the form's
    ''' code. The argument type alone picks which property is written.
    ''' </summary>
    Private Sub changeAppearance(ByVal value As MeterAppearance)
        Dim S As Meter = CType(Me.Control, Meter)
        meterTarget = S
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(S)
        Dim changedProperty As PropertyDescriptor = properties.Find("Appearance", True)
        Me.RaiseComponentChanging(changedProperty)
        Dim oldValue As MeterAppearance = S.Appearance
        S.Appearance = value
        Me.RaiseComponentChanged(changedProperty, oldValue, S.Appearance)
    End Sub
    ''' <summary>
    ''' Same notification pattern, applied to the Values group, so the host persists max, min,
    ''' current value and their visibility flags.
    ''' </summary>
    Private Sub changeAppearance(ByVal value As MeterValues)
        Dim S As Meter = CType(Me.Control, Meter)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(S)
        Dim changedProperty As PropertyDescriptor = properties.Find("Values", True)
        Me.RaiseComponentChanging(changedProperty)
        Dim oldValue As MeterValues = S.Values
        S.Values = value
        Me.RaiseComponentChanged(changedProperty, oldValue, S.Values)
    End Sub
    ''' <summary>
    ''' Notifies the host about the ScaleProperties group, which carries the format string, the
    ''' invert flag and the unit text.
    ''' </summary>
    Private Sub changeAppearance(ByVal value As MeterScaleMeasurement)
        Dim S As Meter = CType(Me.Control, Meter)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(S)
        Dim changedProperty As PropertyDescriptor = properties.Find("ScaleProperties", True)
        Me.RaiseComponentChanging(changedProperty)
        Dim oldValue As MeterValues = S.Values
        S.ScaleProperties = value
        Me.RaiseComponentChanged(changedProperty, oldValue, S.ScaleProperties)
    End Sub
    ''' <summary>
    ''' Font overload. lblFontKnob_Click and btnSetDefault_Click also call it, so a font picked in
    ''' the editor reaches the designed control at once instead of waiting for the dialog to close.
    ''' </summary>
    Private Sub changeAppearance(ByVal value As System.Drawing.Font)
        Dim S As Meter = CType(Me.Control, Meter)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(S)
        Dim changedProperty As PropertyDescriptor = properties.Find("Font", True)
        Me.RaiseComponentChanging(changedProperty)
        Dim oldValue As System.Drawing.Font = S.Font
        S.Font = value
        Me.RaiseComponentChanged(changedProperty, oldValue, S.Font)
    End Sub
    ''' <summary>
    ''' The Color overload writes ForeColor. BackColor needs the separate name changeAppearance2,
    ''' because a second overload taking the same Color parameter could not be told apart from this
    ''' one.
    ''' </summary>
    Private Sub changeAppearance(ByVal value As System.Drawing.Color)
        Dim S As Meter = CType(Me.Control, Meter)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(S)
        Dim changedProperty As PropertyDescriptor = properties.Find("ForeColor", True)
        Me.RaiseComponentChanging(changedProperty)
        Dim oldValue As System.Drawing.Color = S.ForeColor
        S.ForeColor = value
        Me.RaiseComponentChanged(changedProperty, oldValue, S.ForeColor)
        changedProperty = properties.Find("BackColor", True)
    End Sub
    ''' <summary>
    ''' BackColor counterpart of the Color overload above. SetDefaultProperties calls it with
    ''' Color.Transparent.
    ''' </summary>
    Private Sub changeAppearance2(ByVal value As System.Drawing.Color)
        Dim S As Meter = CType(Me.Control, Meter)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(S)
        Dim changedProperty As PropertyDescriptor = properties.Find("BackColor", True)
        Me.RaiseComponentChanging(changedProperty)
        Dim oldValue As System.Drawing.Color = S.BackColor
        S.BackColor = value
        Me.RaiseComponentChanged(changedProperty, oldValue, S.BackColor)
    End Sub
    ''' <summary>
    ''' Language is passed as a Byte, so callers wrap the LocalLanguage value in CByte to make
    ''' overload resolution choose this overload.
    ''' </summary>
    Private Sub changeAppearance(ByVal value As Byte)
        Dim S As Meter = CType(Me.Control, Meter)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(S)
        Dim changedProperty As PropertyDescriptor = properties.Find("Language", True)
        Me.RaiseComponentChanging(changedProperty)
        Dim oldValue As Byte = S.Language
        S.Language = value
        Me.RaiseComponentChanged(changedProperty, oldValue, S.Language)
    End Sub
    ''' <summary>
    ''' This is the only Boolean overload, so any plain True or False passed to changeAppearance
    ''' ends up in BackgroundTransparent. SetDefaultProperties and btnSetDefault_Click rely on this
    ''' when they call changeAppearance(False).
    ''' </summary>
    Private Sub changeAppearance(ByVal value As Boolean)
        Dim S As Meter = CType(Me.Control, Meter)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(S)
        Dim changedProperty As PropertyDescriptor = properties.Find("BackgroundTransparent", True)
        Me.RaiseComponentChanging(changedProperty)
        Dim oldValue As Boolean = S.BackgroundTransparent
        S.BackgroundTransparent = value
        Me.RaiseComponentChanged(changedProperty, oldValue, S.BackgroundTransparent)
    End Sub
    ''' <summary>
    ''' Verb handler that restores default settings directly on the designed control, each group
    ''' through its notifying overload. On Error Resume Next skips a failing step silently and runs
    ''' the rest, so a partial reset can happen without any message.
    ''' </summary>
    Public Sub SetDefaultProperties(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        ' Passes the full positional default set to the MeterAppearance constructor, with the
        ' radius argument derived as Meter.RaggioMeter less 25. This call must stay first because
        ' it is the one that fills meterTarget, which is read further down.
        changeAppearance(New MeterAppearance(290, 250, Color.Blue, Color.Green, Color.Yellow, Color.Red, True, 50, True, Color.Black, 1, 0, _
            False, Color.Black, Color.Black, Color.Black, Color.Black, 10, True, 10, 1, Color.White, _
            System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal, True, _
            Meter.RaggioMeter - 25, MeterAppearance.StyleMeter.StyleFlat))

        ' Defaults for the Values group, passed positionally to the MeterValues constructor.
        changeAppearance(New MeterValues(10, True, 0, True, True, 0))

        ' Scale defaults: the "Default" format string, invert off and an empty unit.
        changeAppearance(New MeterScaleMeasurement("Default", False, ""))

        ' Sets a black foreground, then a transparent background through changeAppearance2, since
        ' both calls take a Color.
        changeAppearance(Color.Black)
        changeAppearance2(Color.Transparent)
        changeAppearance(New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point))
        ' English is the default language; CByte makes the call use the Byte overload.
        changeAppearance(CByte(Meter.LocalLanguage.English))
        ' Runs only when the background had been made transparent. The control's Region is
        ' replaced by a plain rectangle covering its full Width and Height, so the whole control
        ' area shows again, and only then is the flag cleared through the Boolean overload. For a
        ' 300 by 200 meter the region becomes the rectangle from 0,0 to 300,200.
        If (meterTarget.BackgroundTransparent) Then
            Dim GP As New System.Drawing.Drawing2D.GraphicsPath
            Dim rg As System.Drawing.Region
            GP.StartFigure()
            GP.AddRectangle(New Rectangle(0, 0, meterTarget.Width, meterTarget.Height))
            GP.CloseAllFigures()
            rg = New Region(GP)
            GP.Dispose()
            meterTarget.Region = rg
            changeAppearance(False)
        End If
        ' Forces a repaint so the designer surface shows the reset values at once.
        Control.Refresh()
    End Sub
    ''' <summary>
    ''' Opens the modal property editor. A new Meter, S1, gets the designed control's Appearance,
    ''' size, font and fore color and sits at the form's top left as a live preview. Every editor is
    ''' built in two columns to its right and wired to a handler that writes into meterPtr, which
    ''' points at S1. After the dialog closes, the handlers are detached, the fields cleared, and
    ''' each group is passed back through the notifying overloads so the host records it.
    ''' </summary>
    Public Sub InitProperties(ByVal sender As Object, ByVal e As System.EventArgs)
        Varie.IniziaProprieta = True
        Dim S As Meter = CType(Me.Control, Meter)
        Dim S1 As New Meter
        S1.Appearance = S.Appearance

        S1.Top = 0
        S1.Left = 0
        S1.Size = Me.Control.Size
        S1.Font = Me.Control.Font
        S1.ForeColor = Me.Control.ForeColor

        Dim frm As New System.Windows.Forms.Form
        ' The width leaves room for both editor columns, 270 plus 175 pixels beyond the preview.
        ' The height never goes below 613; above that it follows the control's width. A 300 pixel
        ' wide meter gives a 745 by 613 form, and a 700 pixel wide one gives 1145 by 700.
        ' AutoScroll covers anything that still does not fit.
        frm.Width = Me.Control.Width + (270 + 175)
        If (Me.Control.Width < 613) Then
            frm.Height = 613
        Else
            frm.Height = Me.Control.Width
        End If
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.AutoScroll = True
        frm.Text = "Set Meter's Properties"
        ' Must be set before any handler can fire, because every editor handler writes through
        ' meterPtr. It is cleared only after the dialog has closed and the handlers are gone.
        meterPtr = S1
        frm.Controls.Add(S1)
        ' Clicking, dragging or pressing keys on the preview changes its current value. These
        ' handlers copy that value back into the Value editor so the two stay in step.
        AddHandler S1.MouseDown, AddressOf frm_MouseClick
        AddHandler S1.MouseMove, AddressOf frm_MouseMove
        AddHandler S1.KeyDown, AddressOf frm_KeyDown
        ' The key combo boxes get their text and their SelectedIndexChanged handlers only in
        ' frm_Load, when the form loads, not here.
        AddHandler frm.Load, AddressOf frm_Load
        '--------------------------------------------------------------------
        'APPEARANCE
        '--------------------------------------------------------------------

        'ArcStart
        'ArcEnd
        For i As Byte = 0 To 1
            ' Left-column labels start at Me.Control.Width + 10, just right of the preview, and
            ' their editors sit 110 pixels further right. Each pass of the loop places one label
            ' and one editor, on rows 22 and 20 pixels apart.
            Dim lb As New Label
            lb.Name = "lab" & i
            lb.ForeColor = Color.Blue
            lb.AutoSize = True
            lb.Left = Me.Control.Width + 10
            lb.Top = (i * 22)
            If i = 0 Then
                lb.Text = "ArcStart [0° - 360°]  :"
            ElseIf i = 1 Then
                lb.Text = "ArcEnd  [0° - 360°]  :"
            ElseIf i = 2 Then
                lb.Text = "BorderWidth            :"
                lb.ForeColor = Color.Black
            End If
            frm.Controls.Add(lb)
            ' The editors are named nud0 and nud1. nud_ValueChanged tells arc start from arc end
            ' only by that name.
            NumericUpD(i) = New NumericUpDown
            NumericUpD(i).Left = Me.Control.Width + 10 + 100 + 10
            NumericUpD(i).Top = (i * 20)
            NumericUpD(i).Width = 100
            NumericUpD(i).ForeColor = Color.Red
            NumericUpD(i).Name = "nud" & i
            If i = 0 Then
                ' The range is set before Value so that a stored angle between 0 and 360 is
                ' accepted; NumericUpDown throws ArgumentOutOfRangeException for a Value outside
                ' its range. The handlers are attached only after the Value is loaded, so this
                ' first assignment writes nothing back.
                NumericUpD(i).Maximum = 360
                NumericUpD(i).Minimum = 0
                NumericUpD(i).Value = S1.Appearance.ArcStart
            ElseIf i = 1 Then
                NumericUpD(i).Maximum = 360
                NumericUpD(i).Minimum = 0
                NumericUpD(i).Value = S1.Appearance.ArcEnd
            End If
            frm.Controls.Add(NumericUpD(i))
            AddHandler NumericUpD(i).ValueChanged, AddressOf nud_ValueChanged
            AddHandler NumericUpD(i).LostFocus, AddressOf nud_LostFocus
        Next i
        'BackgroundScale
        Dim lb2 As New Label
        lb2.ForeColor = Color.Crimson
        lb2.AutoSize = True
        lb2.Location = New System.Drawing.Point(Me.Control.Width + 10, 42)
        lb2.Text = "BackgroundScale   :"
        frm.Controls.Add(lb2)
        ' The item order is the contract with the handler: index 0 means False and any other index
        ' means True.
        cboBackground = New ComboBox()
        cboBackground.ForeColor = Color.Brown
        cboBackground.Items.AddRange(New Object() {"False", "True"})
        cboBackground.Location = New System.Drawing.Point(Me.Control.Width + 110 + 10, 40)
        cboBackground.Size = New System.Drawing.Size(100, 21)
        ' SelectedItem is given a Boolean while the items are strings, so it finds no matching
        ' item. The text the user sees comes from the SelectedText assignment that follows.
        cboBackground.SelectedItem = S1.Appearance.BackgroundScale.BackgroundScale
        If (S1.Appearance.BackgroundScale.BackgroundScale = True) Then
            cboBackground.SelectedText = "True"
        Else
            cboBackground.SelectedText = "False"
        End If
        frm.Controls.Add(cboBackground)
        ' Attached after the initial text is set, so filling the combo writes nothing to the
        ' preview.
        AddHandler cboBackground.SelectedIndexChanged, AddressOf cboBackground_SelectedIndexChanged

        'BackgroundScaleWidth
        Dim lb4 As New Label
        lb4.ForeColor = Color.Crimson
        lb4.AutoSize = True
        lb4.Left = Me.Control.Width + 10
        lb4.Top = 63
        lb4.Text = "BckgrndScaleWidth:"
        frm.Controls.Add(lb4)
        ' No Minimum or Maximum is set, so this editor keeps the NumericUpDown default range of 0
        ' to 100. A stored width must lie inside that range for the Value assignment to succeed.
        nudBckgSclWdth = New NumericUpDown
        nudBckgSclWdth.Left = Me.Control.Width + 100 + 10 + 10
        nudBckgSclWdth.Top = 61
        nudBckgSclWdth.Width = 100
        nudBckgSclWdth.ForeColor = Color.Brown
        nudBckgSclWdth.Name = "nudBckgSclWdth"
        nudBckgSclWdth.Value = S1.Appearance.BackgroundScale.BackgroundScaleWidth
        frm.Controls.Add(nudBckgSclWdth)
        AddHandler nudBckgSclWdth.ValueChanged, AddressOf nudBckgSclWdth_ValueChanged
        AddHandler nudBckgSclWdth.LostFocus, AddressOf nudBckgSclWdth_LostFocus


        'colors
        For i As Byte = 0 To 3
            Dim lb0 As New Label
            lb0.Name = "lbl" & i
            lb0.ForeColor = Color.Crimson
            lb0.AutoSize = True
            lb0.Left = Me.Control.Width + 10
            lb0.Top = 85 + (i * 26)
            If i = 0 Then
                lb0.Text = "FirstColor                 :"
            ElseIf i = 1 Then
                lb0.Text = "SecondColor           :"
            ElseIf i = 2 Then
                lb0.Text = "ThirdColor                :"
            ElseIf i = 3 Then
                lb0.Text = "FourthColor              :"
            End If
            frm.Controls.Add(lb0)

            colorlabels(i) = New Label
            ' Each swatch shows its color only as its BackColor. Clicking it opens a ColorDialog,
            ' and the handler repaints the swatch with the chosen color.
            colorlabels(i).Location = New System.Drawing.Point(Me.Control.Width + 110 + 10, 83 + (i * 26))
            colorlabels(i).Width = 100
            colorlabels(i).Height = 20
            colorlabels(i).Name = "col" & i
            If i = 0 Then
                colorlabels(i).BackColor = S1.Appearance.BackgroundScale.FirstColor
            ElseIf i = 1 Then
                colorlabels(i).BackColor = S1.Appearance.BackgroundScale.SecondColor
            ElseIf i = 2 Then
                colorlabels(i).BackColor = S1.Appearance.BackgroundScale.ThirdColor
            ElseIf i = 3 Then
                colorlabels(i).BackColor = S1.Appearance.BackgroundScale.FourthColor
            End If
            frm.Controls.Add(colorlabels(i))
            AddHandler colorlabels(i).Click, AddressOf Me.lblBgckSclColor_Click
        Next i

        'Gradient
        Dim lb5 As New Label
        lb5.ForeColor = Color.Crimson
        lb5.AutoSize = True
        lb5.Location = New System.Drawing.Point(Me.Control.Width + 10, 185)
        lb5.Text = "Gradient                   :"
        frm.Controls.Add(lb5)
        cboGradient = New ComboBox()
        cboGradient.ForeColor = Color.Brown
        cboGradient.Items.AddRange(New Object() {"False", "True"})
        cboGradient.Location = New System.Drawing.Point(Me.Control.Width + 110 + 10, 183)
        cboGradient.Size = New System.Drawing.Size(100, 21)
        cboGradient.SelectedItem = S1.Appearance.BackgroundScale.Gradient
        If (S1.Appearance.BackgroundScale.Gradient = True) Then
            cboGradient.SelectedText = "True"
        Else
            cboGradient.SelectedText = "False"
        End If
        frm.Controls.Add(cboGradient)
        AddHandler cboGradient.SelectedIndexChanged, AddressOf cboGradient_SelectedIndexChanged

        'Cursor
        Dim colorlab2 As New Label
        colorlab2.Name = "lbl" & 2
        colorlab2.ForeColor = Color.DarkCyan
        colorlab2.AutoSize = True
        colorlab2.Left = Me.Control.Width + 10
        colorlab2.Top = 207
        colorlab2.Text = "CursorColor              :"
        frm.Controls.Add(colorlab2)
        lblCursorCol = New Label
        lblCursorCol.Location = New System.Drawing.Point(Me.Control.Width + 110 + 10, 205)
        lblCursorCol.Width = 100
        lblCursorCol.Height = 20
        ' lblCursorCol also carries the name col2, but lblCursorColor_Click ignores names and
        ' always edits the cursor color.
        lblCursorCol.Name = "col" & 2
        lblCursorCol.BackColor = S1.Appearance.CursorProperties.CursorColor
        frm.Controls.Add(lblCursorCol)
        AddHandler lblCursorCol.Click, AddressOf Me.lblCursorColor_Click

        'CursorType
        Dim lb6 As New Label
        lb6.Name = "CurTyp"
        lb6.AutoSize = True
        lb6.ForeColor = Color.DarkCyan
        lb6.Left = Me.Control.Width + 10
        lb6.Top = 229
        lb6.Text = "CursorType              :"
        frm.Controls.Add(lb6)

        cboCursorType = New ComboBox()
        cboCursorType.ForeColor = Color.DarkOliveGreen
        ' The order matters: cboCursorType_SelectedIndexChanged maps index 0 to Linear, 1 to
        ' Triangular and anything else to Circular.
        cboCursorType.Items.AddRange(New Object() {"Linear", "Triangular", "Circular"})
        cboCursorType.Location = New System.Drawing.Point(Me.Control.Width + 110 + 10, 227)
        cboCursorType.Size = New System.Drawing.Size(100, 21)
        cboCursorType.SelectedItem = S1.Appearance.CursorProperties.CursorType
        ' The initial text is chosen the same way, with Circular as the fallback for any value
        ' that is neither Linear nor Triangular.
        If (S1.Appearance.CursorProperties.CursorType = MeterCursorProperties.CursorForm.Linear) Then
            cboCursorType.SelectedText = "Linear"
        ElseIf (S1.Appearance.CursorProperties.CursorType = MeterCursorProperties.CursorForm.Triangular) Then
            cboCursorType.SelectedText = "Triangular"
        Else
            cboCursorType.SelectedText = "Circular"
        End If
        frm.Controls.Add(cboCursorType)
        AddHandler cboCursorType.SelectedIndexChanged, AddressOf cboCursorType_SelectedIndexChanged

        'cursorWidth
        Dim lb8 As New Label
        lb8.Name = "CurTyp"
        lb8.AutoSize = True
        lb8.ForeColor = Color.DarkCyan
        lb8.Left = Me.Control.Width + 10
        lb8.Top = 251
        lb8.Text = "CursorWidth             :"
        frm.Controls.Add(lb8)
        ' Also keeps the default range of 0 to 100.
        nudCursorWidth = New NumericUpDown
        nudCursorWidth.Left = Me.Control.Width + 10 + 100 + 10
        nudCursorWidth.Top = 248
        nudCursorWidth.Width = 100
        nudCursorWidth.ForeColor = Color.DarkOliveGreen
        nudCursorWidth.Name = "CursorWidth"
        nudCursorWidth.Value = S1.Appearance.CursorProperties.CursorWidth
        frm.Controls.Add(nudCursorWidth)
        AddHandler nudCursorWidth.ValueChanged, AddressOf nudCursorWidth_ValueChanged
        AddHandler nudCursorWidth.LostFocus, AddressOf nudCursorWidth_LostFocus

        'TraceCursor
        Dim lb9 As New Label
        lb9.ForeColor = Color.DarkCyan
        lb9.AutoSize = True
        lb9.Location = New System.Drawing.Point(Me.Control.Width + 10, 271)
        lb9.Text = "TraceCursor             :"
        frm.Controls.Add(lb9)
        cboTraceCursor = New ComboBox()
        cboTraceCursor.ForeColor = Color.DarkOliveGreen
        cboTraceCursor.Items.AddRange(New Object() {"False", "True"})
        cboTraceCursor.Location = New System.Drawing.Point(Me.Control.Width + 110 + 10, 269)
        cboTraceCursor.Size = New System.Drawing.Size(100, 21)
        cboTraceCursor.SelectedItem = S1.Appearance.CursorProperties.TraceCursor
        If (S1.Appearance.CursorProperties.TraceCursor = True) Then
            cboTraceCursor.SelectedText = "True"
        Else
            cboTraceCursor.SelectedText = "False"
        End If
        frm.Controls.Add(cboTraceCursor)
        AddHandler cboTraceCursor.SelectedIndexChanged, AddressOf cboTraceCursor_SelectedIndexChanged

        'Divisions
        Dim lb10 As New Label
        lb10.ForeColor = Color.DarkMagenta
        lb10.AutoSize = True
        lb10.Location = New System.Drawing.Point(Me.Control.Width + 10, 292)
        lb10.Text = "Divisions                  :"
        frm.Controls.Add(lb10)
        cboDivisions = New ComboBox()
        cboDivisions.ForeColor = Color.Black
        cboDivisions.Items.AddRange(New Object() {"False", "True"})
        cboDivisions.Location = New System.Drawing.Point(Me.Control.Width + 110 + 10, 290)
        cboDivisions.Size = New System.Drawing.Size(100, 21)
        cboDivisions.SelectedItem = S1.Appearance.Divisions
        ' The combo's text comes from Divisions.Divisions, the flag inside the group, which is the
        ' same flag cboDivisions_SelectedIndexChanged writes.
        If (S1.Appearance.Divisions.Divisions = True) Then
            cboDivisions.SelectedText = "True"
        Else
            cboDivisions.SelectedText = "False"
        End If
        frm.Controls.Add(cboDivisions)
        AddHandler cboDivisions.SelectedIndexChanged, AddressOf cboDivisions_SelectedIndexChanged

        'Divisions Length & Width & NumberOfDivision & ArcBaseColor & MayorColor & MediumColor & MinorColor
        Dim lb12 As New Label
        lb12.ForeColor = Color.DarkMagenta
        lb12.AutoSize = True
        lb12.Location = New System.Drawing.Point(Me.Control.Width + 10, 314)
        lb12.Text = "DivisionLength         :"
        frm.Controls.Add(lb12)
        ' The DivisionLength editor keeps the default range of 0 to 100, so lengths must stay
        ' inside it.
        nudDivisionLength = New NumericUpDown
        nudDivisionLength.Left = Me.Control.Width + 110 + 10
        nudDivisionLength.Top = 311
        nudDivisionLength.Width = 100
        nudDivisionLength.ForeColor = Color.Black
        nudDivisionLength.Name = "DivisionLength"
        nudDivisionLength.Value = S1.Appearance.Divisions.DivisionLength
        frm.Controls.Add(nudDivisionLength)
        AddHandler nudDivisionLength.ValueChanged, AddressOf nudDivisionLength_ValueChanged
        AddHandler nudDivisionLength.LostFocus, AddressOf nudDivisionLength_LostFocus

        'ArcBase
        'MayorColor
        'MediumColor
        'MinorColor
        For i As Byte = 0 To 3
            Dim lb11 As New Label
            lb11.Name = "lbl" & i
            lb11.ForeColor = Color.DarkMagenta
            lb11.AutoSize = True
            lb11.Left = Me.Control.Width + 10
            lb11.Top = 335 + (i * 26)
            If i = 0 Then
                lb11.Text = Trim("ArcBaseColor           :")
            ElseIf i = 1 Then
                lb11.Text = Trim("MayorColor              :")
            ElseIf i = 2 Then
                lb11.Text = Trim("MediumColor           :")
            ElseIf i = 3 Then
                lb11.Text = Trim("MinorColor               :")
            End If
            frm.Controls.Add(lb11)

            ' Division swatches col0 to col3 stand for the arc base, major, medium and minor
            ' colors, in that order. lblDivisionsColo_Click relies on the same mapping.
            divisionlabel(i) = New Label
            divisionlabel(i).Location = New System.Drawing.Point(Me.Control.Width + 110 + 10, 334 + (i * 26))
            divisionlabel(i).Width = 100
            divisionlabel(i).Height = 20
            divisionlabel(i).Name = "col" & i
            If i = 0 Then
                divisionlabel(i).BackColor = S1.Appearance.Divisions.ArcBaseColor
            ElseIf i = 1 Then
                divisionlabel(i).BackColor = S1.Appearance.Divisions.MayorColor
            ElseIf i = 2 Then
                divisionlabel(i).BackColor = S1.Appearance.Divisions.MediumColor
            ElseIf i = 3 Then
                divisionlabel(i).BackColor = S1.Appearance.Divisions.MinorColor
            End If
            frm.Controls.Add(divisionlabel(i))
            AddHandler divisionlabel(i).Click, AddressOf Me.lblDivisionsColo_Click
        Next i

        'NumberOfDivision
        Dim lb13 As New Label
        lb13.ForeColor = Color.DarkMagenta
        lb13.AutoSize = True
        lb13.Left = Me.Control.Width + 10
        lb13.Top = 437
        lb13.Text = "NumberOfDivisions  :"
        frm.Controls.Add(lb13)
        ' NumberOfDivisions is held between 1 and 10000, so zero divisions can never be entered
        ' here.
        nudNofD = New NumericUpDown
        nudNofD.Left = Me.Control.Width + 110 + 10
        nudNofD.Top = 435
        nudNofD.Width = 100
        nudNofD.ForeColor = Color.Black
        nudNofD.Maximum = 10000
        nudNofD.Minimum = 1
        nudNofD.Value = S1.Appearance.Divisions.NumberOfDivisions
        frm.Controls.Add(nudNofD)
        AddHandler nudNofD.ValueChanged, AddressOf nudNofD_ValueChanged
        AddHandler nudNofD.LostFocus, AddressOf nudNofD_LostFocus

        'DivWdth
        Dim lb14 As New Label
        lb14.ForeColor = Color.DarkMagenta
        lb14.AutoSize = True
        lb14.Left = Me.Control.Width + 10
        lb14.Top = 457
        lb14.Text = "DivisonsWidth         :"
        frm.Controls.Add(lb14)
        ' DivisionWidth gets the same 1 to 10000 range as the division count.
        nudDivisionWidth = New NumericUpDown
        nudDivisionWidth.Left = Me.Control.Width + 110 + 10
        nudDivisionWidth.Top = 455
        nudDivisionWidth.Width = 100
        nudDivisionWidth.ForeColor = Color.Black
        nudDivisionWidth.Maximum = 10000
        nudDivisionWidth.Minimum = 1
        nudDivisionWidth.Value = S1.Appearance.Divisions.DivisionWidth
        frm.Controls.Add(nudDivisionWidth)
        AddHandler nudDivisionWidth.ValueChanged, AddressOf nudDivisionWidth_ValueChanged
        AddHandler nudDivisionWidth.LostFocus, AddressOf nudDivisionWidth_LostFocus

        'FrontColor
        Dim lb15 As New Label
        lb15.ForeColor = Color.Blue
        lb15.AutoSize = True
        lb15.Left = Me.Control.Width + 10
        lb15.Top = 479
        lb15.Text = "FrontColor                :"
        frm.Controls.Add(lb15)

        lblFrontCol = New Label
        lblFrontCol.Location = New System.Drawing.Point(Me.Control.Width + 110 + 10, 477)
        lblFrontCol.Width = 100
        lblFrontCol.Height = 20
        lblFrontCol.Name = "col"
        lblFrontCol.BackColor = S1.Appearance.FrontColor
        frm.Controls.Add(lblFrontCol)
        AddHandler lblFrontCol.Click, AddressOf Me.lblFrontColo_Click

        'Gradientstyle
        Dim lb16 As New Label
        lb16.ForeColor = Color.Blue
        lb16.AutoSize = True
        lb16.Text = "GradientStyle           :"
        lb16.Location = New System.Drawing.Point(Me.Control.Width + 10, 502)
        frm.Controls.Add(lb16)
        cboGradientStyle = New ComboBox()
        cboGradientStyle.ForeColor = Color.Red
        ' The four gradient modes are listed in the order cboGradientStyle_SelectedIndexChanged
        ' expects for indices 0 to 3: Horizontal, Vertical, ForwardDiagonal, BackwardDiagonal.
        cboGradientStyle.Items.AddRange(New Object() {"Horizontal", "Vertical", "ForwardDiagonal", "BackwardDiagonal"})
        cboGradientStyle.Location = New System.Drawing.Point(Me.Control.Width + 110 + 10, 500)
        cboGradientStyle.Size = New System.Drawing.Size(100, 21)
        cboGradientStyle.SelectedItem = S1.Appearance.GradientStyle
        If (S1.Appearance.GradientStyle = Drawing2D.LinearGradientMode.BackwardDiagonal) Then
            cboGradientStyle.SelectedText = "BackwardDiagonal"
        ElseIf (S1.Appearance.GradientStyle = Drawing2D.LinearGradientMode.ForwardDiagonal) Then
            cboGradientStyle.SelectedText = "ForwardDiagonal"
        ElseIf (S1.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.Horizontal) Then
            cboGradientStyle.SelectedText = "Horizontal"
        ElseIf (S1.Appearance.GradientStyle = System.Drawing.Drawing2D.LinearGradientMode.Vertical) Then
            cboGradientStyle.SelectedText = "Vertical"
        End If
        frm.Controls.Add(cboGradientStyle)
        AddHandler cboGradientStyle.SelectedIndexChanged, AddressOf cboGradientStyle_SelectedIndexChanged

        'Labels
        Dim lb17 As New Label
        lb17.ForeColor = Color.Blue
        lb17.AutoSize = True
        lb17.Location = New System.Drawing.Point(Me.Control.Width + 10, 524)
        lb17.Text = "Labels                      :"
        frm.Controls.Add(lb17)
        cboLabels = New ComboBox()
        cboLabels.ForeColor = Color.Red
        cboLabels.Items.AddRange(New Object() {"False", "True"})
        cboLabels.Location = New System.Drawing.Point(Me.Control.Width + 110 + 10, 521)
        cboLabels.Size = New System.Drawing.Size(100, 21)
        cboLabels.SelectedItem = S1.Appearance.Labels
        If (S1.Appearance.Labels = True) Then
            cboLabels.SelectedText = "True"
        Else
            cboLabels.SelectedText = "False"
        End If
        frm.Controls.Add(cboLabels)
        AddHandler cboLabels.SelectedIndexChanged, AddressOf cboLabels_SelectedIndexChanged

        'Style
        Dim lb18 As New Label
        lb18.ForeColor = Color.Blue
        lb18.AutoSize = True
        lb18.Text = "Style                         :"
        lb18.Location = New System.Drawing.Point(Me.Control.Width + 10, 546)
        frm.Controls.Add(lb18)
        cboStyle = New ComboBox()
        cboStyle.ForeColor = Color.Red
        ' cboStyle_SelectedIndexChanged treats index 0 as StyleFlat and index 1 as Style3D.
        cboStyle.Items.AddRange(New Object() {"StyleFlat", "Style3D"})
        cboStyle.Location = New System.Drawing.Point(Me.Control.Width + 110 + 10, 542)
        cboStyle.Size = New System.Drawing.Size(100, 21)
        cboStyle.SelectedItem = S1.Appearance.Style
        If (S1.Appearance.Style = MeterAppearance.StyleMeter.StyleFlat) Then
            cboStyle.SelectedText = "StyleFlat"
        ElseIf (S1.Appearance.Style = MeterAppearance.StyleMeter.Style3D) Then
            cboStyle.SelectedText = "Style3D"
        End If
        frm.Controls.Add(cboStyle)
        AddHandler cboStyle.SelectedIndexChanged, AddressOf cboStyle_SelectedIndexChanged


        'Radius
        Dim lb19 As New Label
        lb19.Name = "Radius"
        lb19.AutoSize = True
        lb19.ForeColor = Color.Blue
        lb19.Left = Me.Control.Width + 10
        lb19.Top = 567
        lb19.Text = "Radius                      :"
        frm.Controls.Add(lb19)
        nudRadius = New NumericUpDown
        nudRadius.Left = Me.Control.Width + 110 + 10
        nudRadius.Top = 563
        nudRadius.Width = 100
        nudRadius.ForeColor = Color.Red
        nudRadius.Name = "Radius"
        ' The radius can grow up to the preview's width and never drops below 10. For a 300 pixel
        ' wide meter the range is 10 to 300.
        nudRadius.Maximum = S1.Width
        nudRadius.Minimum = 10
        nudRadius.Value = S1.Appearance.Radius
        frm.Controls.Add(nudRadius)
        AddHandler nudRadius.ValueChanged, AddressOf nudRadius_ValueChanged
        AddHandler nudRadius.LostFocus, AddressOf nudRadius_LostFocus

        '--------------------------------------------------------------------
        'VALUES
        '--------------------------------------------------------------------
        S1.Values = S.Values

        'Max & Min & Value
        For i As Byte = 0 To 2
            Dim lb3 As New Label
            lb3.ForeColor = Color.Maroon
            lb3.AutoSize = True
            lb3.Left = Me.Control.Width + 215 + 10
            lb3.Top = (i * 22)
            If i = 0 Then
                lb3.Text = "Max                         :"
            ElseIf i = 1 Then
                lb3.Text = "Min                          :"
            ElseIf i = 2 Then
                lb3.Text = "Value                       :"
            End If
            frm.Controls.Add(lb3)
            ' The editors are named val0, val1 and val2 for Max, Min and Value.
            ' nudValues_ValueChanged uses the name to choose which rule to apply, and other
            ' handlers reach the Value editor directly as nudValues(2).
            nudValues(i) = New NumericUpDown
            nudValues(i).Left = Me.Control.Width + 215 + 110 + 10
            nudValues(i).Top = (i * 20)
            nudValues(i).Width = 100
            nudValues(i).ForeColor = Color.Purple
            nudValues(i).Name = "val" & i
            If i = 0 Then
                ' All three editors share the same wide symmetric bounds, so the ordering between
                ' max, min and value is enforced by the handler's checks, not by the editors.
                nudValues(i).Maximum = 79000443902449389746650087424D
                nudValues(i).Minimum = -79000443902449389746650087424D
                nudValues(i).Value = S1.Values.Max
            ElseIf i = 1 Then
                nudValues(i).Maximum = 79000443902449389746650087424D
                nudValues(i).Minimum = -79000443902449389746650087424D
                nudValues(i).Value = S1.Values.Min
            ElseIf i = 2 Then
                nudValues(i).Maximum = 79000443902449389746650087424D
                nudValues(i).Minimum = -79000443902449389746650087424D
                nudValues(i).Value = S1.Values.Value
            End If
            frm.Controls.Add(nudValues(i))
            AddHandler nudValues(i).ValueChanged, AddressOf nudValues_ValueChanged
            AddHandler nudValues(i).LostFocus, AddressOf nudValues_LostFocus
        Next i

        'Max_Visible
        Dim lb20 As New Label
        lb20.ForeColor = Color.Maroon
        lb20.AutoSize = True
        lb20.Left = Me.Control.Width + 215 + 10
        lb20.Top = 63
        lb20.Text = "Max_Visible             :"
        frm.Controls.Add(lb20)
        cboMax_Visible = New ComboBox()
        cboMax_Visible.ForeColor = Color.Purple
        cboMax_Visible.Items.AddRange(New Object() {"False", "True"})
        cboMax_Visible.Location = New System.Drawing.Point(Me.Control.Width + 215 + 110 + 10, 60)
        cboMax_Visible.Size = New System.Drawing.Size(100, 21)
        cboMax_Visible.SelectedItem = S1.Values.Max_Visible
        If (S1.Values.Max_Visible = True) Then
            cboMax_Visible.SelectedText = "True"
        Else
            cboMax_Visible.SelectedText = "False"
        End If
        frm.Controls.Add(cboMax_Visible)
        AddHandler cboMax_Visible.SelectedIndexChanged, AddressOf cboMax_Visible_SelectedIndexChanged
        'Min_Visible
        Dim lb20a As New Label
        lb20a.ForeColor = Color.Maroon
        lb20a.AutoSize = True
        lb20a.Left = Me.Control.Width + 215 + 10
        lb20a.Top = 85
        lb20a.Text = "Min_Visible              :"
        frm.Controls.Add(lb20a)
        cboMin_Visible = New ComboBox()
        cboMin_Visible.ForeColor = Color.Purple
        cboMin_Visible.Items.AddRange(New Object() {"False", "True"})
        cboMin_Visible.Location = New System.Drawing.Point(Me.Control.Width + 215 + 110 + 10, 81)
        cboMin_Visible.Size = New System.Drawing.Size(100, 21)
        cboMin_Visible.SelectedItem = S1.Values.Min_Visible
        If (S1.Values.Min_Visible = True) Then
            cboMin_Visible.SelectedText = "True"
        Else
            cboMin_Visible.SelectedText = "False"
        End If
        frm.Controls.Add(cboMin_Visible)
        AddHandler cboMin_Visible.SelectedIndexChanged, AddressOf cboMin_Visible_SelectedIndexChanged
        'Tooltip
        Dim lb20b As New Label
        lb20b.ForeColor = Color.Maroon
        lb20b.AutoSize = True
        lb20b.Left = Me.Control.Width + 215 + 10
        lb20b.Top = 107
        lb20b.Text = "Tooltip                     :"
        frm.Controls.Add(lb20b)
        cboTooltip = New ComboBox()
        cboTooltip.ForeColor = Color.Purple
        cboTooltip.Items.AddRange(New Object() {"False", "True"})
        cboTooltip.Location = New System.Drawing.Point(Me.Control.Width + 215 + 110 + 10, 102)
        cboTooltip.Size = New System.Drawing.Size(100, 21)
        cboTooltip.SelectedItem = S1.Values.Tooltip
        If (S1.Values.Tooltip = True) Then
            cboTooltip.SelectedText = "True"
        Else
            cboTooltip.SelectedText = "False"
        End If
        frm.Controls.Add(cboTooltip)
        AddHandler cboTooltip.SelectedIndexChanged, AddressOf cboTooltip_SelectedIndexChanged

        '--------------------------------------------------------------------
        'SCALEPROPERTIES
        '--------------------------------------------------------------------
        S1.ScaleProperties = S.ScaleProperties

        'Format
        Dim lb21 As New Label
        lb21.ForeColor = Color.Green
        lb21.AutoSize = True
        lb21.Text = "Format                     :"
        lb21.Location = New System.Drawing.Point(Me.Control.Width + 215 + 10, 128)
        frm.Controls.Add(lb21)
        cboFormat = New ComboBox()
        cboFormat.ForeColor = Color.DarkCyan
        ' The list mixes format strings with angle-bracket headings that group them. Picking a
        ' heading makes the handler select that group's first format instead.
        cboFormat.Items.AddRange(New Object() {"<Numeric>", "Default", "f", "N", ".#0", ".##0", ".###0", ".####0", ".#####0", _
           ".######0", "<Logarithm>", "ln", "log10", "<Scientific>", "e", "E", "<Time>", "Long Time", _
           "Short Time", "<Date>", "Long Date", "Short Date"})
        ' A stored format that appears in the list shows as selected. Headings are never stored,
        ' because cboFormat_SelectedIndexChanged replaces them.
        cboFormat.SelectedItem = S1.ScaleProperties.Format
        cboFormat.Location = New System.Drawing.Point(Me.Control.Width + 215 + 110 + 10, 123)
        cboFormat.Size = New System.Drawing.Size(100, 21)
        frm.Controls.Add(cboFormat)
        AddHandler cboFormat.SelectedIndexChanged, AddressOf cboFormat_SelectedIndexChanged

        'Invert
        Dim lb22 As New Label
        lb22.ForeColor = Color.Green
        lb22.AutoSize = True
        lb22.Left = Me.Control.Width + 215 + 10
        lb22.Top = 149
        lb22.Text = "Invert                       :"
        frm.Controls.Add(lb22)
        cboInvert = New ComboBox()
        cboInvert.ForeColor = Color.DarkCyan
        cboInvert.Items.AddRange(New Object() {"False", "True"})
        cboInvert.Location = New System.Drawing.Point(Me.Control.Width + 215 + 110 + 10, 144)
        cboInvert.Size = New System.Drawing.Size(100, 21)
        cboInvert.SelectedItem = S1.ScaleProperties.Invert
        If (S1.ScaleProperties.Invert = True) Then
            cboInvert.SelectedText = "True"
        Else
            cboInvert.SelectedText = "False"
        End If
        frm.Controls.Add(cboInvert)
        AddHandler cboInvert.SelectedIndexChanged, AddressOf cboInvert_SelectedIndexChanged

        'Unit
        Dim lb24 As New Label
        lb24.ForeColor = Color.Green
        lb24.AutoSize = True
        lb24.Left = Me.Control.Width + 215 + 10
        lb24.Top = 169
        lb24.Text = "Unit                          :"
        frm.Controls.Add(lb24)
        txtUnit = New TextBox
        txtUnit.ForeColor = Color.DarkCyan
        ' The unit text is copied in before the TextChanged handler is attached, so loading it
        ' does not write back.
        txtUnit.Text = S1.ScaleProperties.Unit
        txtUnit.Location = New System.Drawing.Point(Me.Control.Width + 215 + 110 + 10, 165)
        txtUnit.Size = New System.Drawing.Size(100, 21)
        frm.Controls.Add(txtUnit)
        AddHandler txtUnit.TextChanged, AddressOf txtUnit_TextChanged

        '--------------------------------------------------------------------
        'KEYINPUT
        '--------------------------------------------------------------------
        S1.KeyInput = S.KeyInput

        'KeyInput
        Dim lb25 As New Label
        lb25.ForeColor = Color.Black
        lb25.AutoSize = True
        lb25.Left = Me.Control.Width + 215 + 10
        lb25.Top = 189
        lb25.Text = "KeyInput                   :"
        frm.Controls.Add(lb25)
        cboKeyInput = New ComboBox()
        cboKeyInput.ForeColor = Color.Red
        cboKeyInput.Items.AddRange(New Object() {"False", "True"})
        cboKeyInput.Location = New System.Drawing.Point(Me.Control.Width + 215 + 110 + 10, 185)
        cboKeyInput.Size = New System.Drawing.Size(100, 21)
        cboKeyInput.SelectedItem = S1.KeyInput.KeyInput
        If (S1.KeyInput.KeyInput = True) Then
            cboKeyInput.SelectedText = "True"
        Else
            cboKeyInput.SelectedText = "False"
        End If
        frm.Controls.Add(cboKeyInput)
        AddHandler cboKeyInput.SelectedIndexChanged, AddressOf cboKeyInput_SelectedIndexChanged

        'cboIncrement
        Dim lb26 As New Label
        lb26.Name = "Increment"
        lb26.AutoSize = True
        lb26.ForeColor = Color.Black
        lb26.Left = Me.Control.Width + 215 + 10
        lb26.Top = 209
        lb26.Text = "Increment                 :"
        frm.Controls.Add(lb26)
        nudIncrement = New NumericUpDown
        nudIncrement.Left = Me.Control.Width + 215 + 110 + 10
        nudIncrement.Top = 206
        nudIncrement.Width = 100
        nudIncrement.ForeColor = Color.Red
        nudIncrement.Name = "Increment"
        ' Two decimals with a step of 0.1, so the arrows move the key increment by tenths while
        ' the handler stores the exact decimal.
        nudIncrement.DecimalPlaces = 2
        nudIncrement.Increment = 0.1D
        nudIncrement.Maximum = 79000443902449389746650087424D
        nudIncrement.Minimum = -79000443902449389746650087424D
        nudIncrement.Value = S1.KeyInput.Increment
        frm.Controls.Add(nudIncrement)
        AddHandler nudIncrement.ValueChanged, AddressOf nudIncrement_ValueChanged
        AddHandler nudIncrement.LostFocus, AddressOf nudIncrement_LostFocus

        'KeyDecrement
        Dim lb27 As New Label
        lb27.ForeColor = Color.Black
        lb27.Left = Me.Control.Width + 215 + 10
        lb27.Top = 229
        lb27.AutoSize = True
        lb27.Text = "KeyDecrement         :"
        frm.Controls.Add(lb27)
        cboKeyDecrement = New ComboBox()
        cboKeyDecrement.ForeColor = Color.Red
        cboKeyDecrement.Left = Me.Control.Width + 215 + 110 + 10
        cboKeyDecrement.Top = 226
        cboKeyDecrement.Size = New System.Drawing.Size(100, 21)
        ' Bound to every value of the Keys enumeration. Unlike the other combos, no handler is
        ' attached here; frm_Load attaches it after setting the text.
        cboKeyDecrement.DataSource = [Enum].GetValues(GetType(Keys))
        ' The initial key comes from the designed control rather than from the preview copy, and
        ' is set both as the item and as the text.
        cboKeyDecrement.SelectedItem = CType(Me.Control, Meter).KeyInput.KeyDecrement
        cboKeyDecrement.SelectedText = CType(Me.Control, Meter).KeyInput.KeyDecrement.ToString
        cboKeyDecrement.Text = CType(Me.Control, Meter).KeyInput.KeyDecrement.ToString
        frm.Controls.Add(cboKeyDecrement)

        'KeyIncrement
        Dim lb28 As New Label
        lb28.Left = Me.Control.Width + 215 + 10
        lb28.Top = 250
        lb28.AutoSize = True
        lb28.ForeColor = Color.Black
        lb28.Text = "KeyIncrement           :"
        frm.Controls.Add(lb28)
        cboKeyIncrement = New ComboBox()
        ' Same Keys list as above. Its text is filled in only in frm_Load.
        cboKeyIncrement.DataSource = [Enum].GetValues(GetType(Keys))
        cboKeyIncrement.ForeColor = Color.Red
        cboKeyIncrement.Left = Me.Control.Width + 215 + 110 + 10
        cboKeyIncrement.Top = 247
        cboKeyIncrement.Size = New System.Drawing.Size(100, 21)
        frm.Controls.Add(cboKeyIncrement)

        '----------------------------------------------------------------------------------------------
        'FONT
        '----------------------------------------------------------------------------------------------

        'fontKnob
        Dim lb29 As New Label
        lb29.Name = "Font"
        lb29.ForeColor = Color.Crimson
        lb29.AutoSize = True
        lb29.Left = Me.Control.Width + 215 + 10
        lb29.Top = 278
        lb29.Text = "Font/Forecolor         :"
        frm.Controls.Add(lb29)
        ' Shows the current font as "name - size" in the current fore color, for example "Arial -
        ' 12". Clicking it opens a FontDialog.
        lblFontKnob = New Label
        lblFontKnob.Location = New System.Drawing.Point(Me.Control.Width + 215 + 110 + 10, 270)
        lblFontKnob.Width = 100
        lblFontKnob.Height = 25
        lblFontKnob.Name = "FontKnob"
        lblFontKnob.ForeColor = S1.ForeColor
        lblFontKnob.BackColor = Color.White
        lblFontKnob.TextAlign = ContentAlignment.MiddleCenter
        lblFontKnob.Text = S1.Font.Name & " - " & S1.Font.Size
        frm.Controls.Add(lblFontKnob)
        AddHandler lblFontKnob.Click, AddressOf Me.lblFontKnob_Click


        'Language
        S1.Language = S.Language
        ' Language has just been copied to the preview, but cboLanguage_SelectedIndexChanged
        ' writes the user's choice straight to the designed control.
        Dim lb31 As New Label
        lb31.ForeColor = Color.Fuchsia
        lb31.AutoSize = True
        lb31.Left = Me.Control.Width + 215 + 10
        lb31.Top = 300
        lb31.Text = "Language                 :"
        frm.Controls.Add(lb31)
        cboLanguage = New ComboBox()
        cboLanguage.ForeColor = Color.Blue
        cboLanguage.Items.AddRange(New Object() {"English", "Italian", "Chinese"})
        cboLanguage.Location = New System.Drawing.Point(Me.Control.Width + 215 + 110 + 10, 297)
        cboLanguage.Size = New System.Drawing.Size(100, 21)
        ' As with the Boolean combos, the enum value matches no string item. The visible text
        ' comes from the If block below, with English as the fallback.
        cboLanguage.SelectedItem = CType(Me.Control, Meter).Language
        If (CType(Me.Control, Meter).Language = Meter.LocalLanguage.Italian) Then
            cboLanguage.SelectedText = "Italian"
        ElseIf (CType(Me.Control, Meter).Language = Meter.LocalLanguage.Chinese) Then
            cboLanguage.SelectedText = "Chinese"
        Else
            cboLanguage.SelectedText = "English"
        End If
        frm.Controls.Add(cboLanguage)
        AddHandler cboLanguage.SelectedIndexChanged, AddressOf cboLanguage_SelectedIndexChanged

        'BackGroundTransparent
        S1.BackgroundTransparent = S.BackgroundTransparent
        Dim lb32 As New Label
        lb32.ForeColor = Color.DarkBlue
        lb32.AutoSize = True
        lb32.Left = Me.Control.Width + 215 + 10
        lb32.Top = 322
        lb32.Text = "BckgrndTransparent:"
        frm.Controls.Add(lb32)
        cboBackgroundTransparent = New ComboBox()
        cboBackgroundTransparent.ForeColor = Color.DarkRed
        cboBackgroundTransparent.Items.AddRange(New Object() {"False", "True"})
        cboBackgroundTransparent.Location = New System.Drawing.Point(Me.Control.Width + 215 + 110 + 10, 318)
        cboBackgroundTransparent.Size = New System.Drawing.Size(100, 21)
        ' Read from the designed control. cboBackgroundTransparent_SelectedIndexChanged also
        ' writes to the designed control, not to the preview.
        cboBackgroundTransparent.SelectedItem = CType(Me.Control, Meter).BackgroundTransparent
        If (CType(Me.Control, Meter).BackgroundTransparent = True) Then
            cboBackgroundTransparent.SelectedText = "True"
        Else
            cboBackgroundTransparent.SelectedText = "False"
        End If
        frm.Controls.Add(cboBackgroundTransparent)
        AddHandler cboBackgroundTransparent.SelectedIndexChanged, AddressOf cboBackgroundTransparent_SelectedIndexChanged

        '--------------------------------------------------------------------
        ' BUTTON
        '--------------------------------------------------------------------
        Dim btn As New Button
        If (CType(Me.Control, Meter).Language = Meter.LocalLanguage.Italian) Then
            btn.Text = "Proprietà di default"
        ElseIf (CType(Me.Control, Meter).Language = Meter.LocalLanguage.Chinese) Then
            btn.Text = "缺省的特征"
        Else
            btn.Text = "Set default properties"
        End If
        ' The button spans the right column, 210 pixels wide, below the last right-column row at y
        ' 322.
        btn.Location = New System.Drawing.Point(Me.Control.Width + 215 + 11, 345)
        btn.Size = New System.Drawing.Size(210, 25)
        frm.Controls.Add(btn)
        AddHandler btn.Click, AddressOf Me.btnSetDefault_Click

        ' Blocks until the editor is closed; everything after this line runs once, as teardown.
        frm.ShowDialog()

        ' Each handler added above is removed and its field cleared, so the designer holds no
        ' references to controls of a disposed form between runs. The preview's mouse and key
        ' handlers are removed last, before the form itself is disposed.
        RemoveHandler frm.Load, AddressOf Me.frm_Load

        For i As Byte = 0 To 1
            RemoveHandler NumericUpD(i).ValueChanged, AddressOf nud_ValueChanged
            RemoveHandler NumericUpD(i).LostFocus, AddressOf nud_LostFocus
            NumericUpD(i) = Nothing
        Next
        RemoveHandler cboStyle.SelectedIndexChanged, AddressOf cboStyle_SelectedIndexChanged
        cboStyle = Nothing

        RemoveHandler cboGradientStyle.SelectedIndexChanged, AddressOf cboGradientStyle_SelectedIndexChanged
        cboGradientStyle = Nothing

        For i As Byte = 0 To 2
            RemoveHandler nudValues(i).ValueChanged, AddressOf nudValues_ValueChanged
            RemoveHandler nudValues(i).LostFocus, AddressOf nudValues_LostFocus
            nudValues(i) = Nothing
        Next

        RemoveHandler cboBackground.SelectedIndexChanged, AddressOf cboBackground_SelectedIndexChanged
        cboBackground = Nothing

        For i As Byte = 0 To 3
            RemoveHandler colorlabels(i).Click, AddressOf Me.lblBgckSclColor_Click
            colorlabels(i) = Nothing
        Next i

        RemoveHandler nudBckgSclWdth.ValueChanged, AddressOf nudBckgSclWdth_ValueChanged
        RemoveHandler nudBckgSclWdth.LostFocus, AddressOf nudBckgSclWdth_LostFocus
        nudBckgSclWdth = Nothing

        RemoveHandler cboGradient.SelectedIndexChanged, AddressOf cboGradient_SelectedIndexChanged
        cboGradient = Nothing

        RemoveHandler cboDivisions.SelectedIndexChanged, AddressOf cboDivisions_SelectedIndexChanged
        cboDivisions = Nothing

        RemoveHandler nudDivisionLength.ValueChanged, AddressOf nudDivisionLength_ValueChanged
        RemoveHandler nudDivisionLength.LostFocus, AddressOf nudDivisionLength_LostFocus
        nudDivisionLength = Nothing

        RemoveHandler nudDivisionWidth.ValueChanged, AddressOf nudDivisionWidth_ValueChanged
        RemoveHandler nudDivisionWidth.LostFocus, AddressOf nudDivisionWidth_LostFocus
        nudDivisionWidth = Nothing

        RemoveHandler cboLabels.SelectedIndexChanged, AddressOf cboLabels_SelectedIndexChanged
        cboLabels = Nothing

        RemoveHandler cboTraceCursor.SelectedIndexChanged, AddressOf cboTraceCursor_SelectedIndexChanged
        cboTraceCursor = Nothing

        RemoveHandler cboMax_Visible.SelectedIndexChanged, AddressOf cboMax_Visible_SelectedIndexChanged
        cboMax_Visible = Nothing

        RemoveHandler cboMin_Visible.SelectedIndexChanged, AddressOf cboMin_Visible_SelectedIndexChanged
        cboMin_Visible = Nothing

        RemoveHandler cboTooltip.SelectedIndexChanged, AddressOf cboTooltip_SelectedIndexChanged
        cboTooltip = Nothing

        RemoveHandler nudNofD.ValueChanged, AddressOf nudNofD_ValueChanged
        RemoveHandler nudNofD.LostFocus, AddressOf nudNofD_LostFocus
        nudNofD = Nothing


        RemoveHandler txtUnit.TextChanged, AddressOf txtUnit_TextChanged
        txtUnit = Nothing

        RemoveHandler cboFormat.SelectedIndexChanged, AddressOf cboFormat_SelectedIndexChanged
        cboFormat = Nothing

        RemoveHandler btn.Click, AddressOf Me.btnSetDefault_Click
        btn = Nothing

        RemoveHandler lblFontKnob.Click, AddressOf Me.lblFontKnob_Click
        lblFontKnob = Nothing

        RemoveHandler nudRadius.ValueChanged, AddressOf nudRadius_ValueChanged
        RemoveHandler nudRadius.LostFocus, AddressOf nudRadius_LostFocus
        nudRadius = Nothing

        RemoveHandler lblCursorCol.Click, AddressOf Me.lblCursorColor_Click
        RemoveHandler cboCursorType.SelectedIndexChanged, AddressOf cboCursorType_SelectedIndexChanged

        RemoveHandler nudCursorWidth.ValueChanged, AddressOf nudCursorWidth_ValueChanged
        RemoveHandler nudCursorWidth.LostFocus, AddressOf nudCursorWidth_LostFocus
        nudCursorWidth = Nothing

        For i As Byte = 0 To 3
            RemoveHandler divisionlabel(i).Click, AddressOf lblDivisionsColo_Click
            divisionlabel(i) = Nothing
        Next i

        RemoveHandler lblFrontCol.Click, AddressOf lblFrontColo_Click

        RemoveHandler cboLanguage.SelectedIndexChanged, AddressOf cboLanguage_SelectedIndexChanged
        cboLanguage = Nothing

        RemoveHandler cboBackgroundTransparent.SelectedIndexChanged, AddressOf cboBackgroundTransparent_SelectedIndexChanged
        cboBackgroundTransparent = Nothing

        RemoveHandler cboKeyInput.SelectedIndexChanged, AddressOf cboKeyInput_SelectedIndexChanged
        cboKeyInput = Nothing

        RemoveHandler nudIncrement.ValueChanged, AddressOf nudIncrement_ValueChanged
        RemoveHandler nudIncrement.LostFocus, AddressOf nudIncrement_LostFocus
        nudIncrement = Nothing

        RemoveHandler cboKeyDecrement.SelectedIndexChanged, AddressOf cboKeyDecrement_SelectedIndexChanged
        cboKeyDecrement = Nothing

        RemoveHandler cboKeyIncrement.SelectedIndexChanged, AddressOf cboKeyIncrement_SelectedIndexChanged
        cboKeyDecrement = Nothing

        RemoveHandler S1.MouseDown, AddressOf frm_MouseClick
        RemoveHandler S1.MouseMove, AddressOf frm_MouseMove
        RemoveHandler S1.KeyDown, AddressOf frm_KeyDown

        ' Disposing the form also disposes the controls it contains, the preview Meter among them.
        frm.Dispose()
        frm = Nothing

        ' Each group is reassigned to the designed control through the notifying overloads, so the
        ' host records whatever state the control holds after the dialog. Language and
        ' BackgroundTransparent are included because their combos wrote to the designed control
        ' directly, without notification.
        changeAppearance(S.Appearance)
        changeAppearance(S.Values)
        changeAppearance(S.ScaleProperties)
        changeAppearance(CByte(S.Language))
        changeAppearance(S.BackgroundTransparent)
        S.Refresh()

        ' Cleared last, when no editor handler remains attached to read it.
        meterPtr = Nothing

    End Sub
    ''' <summary>
    ''' VB array sizes are upper indices. NumericUpD(1) holds two editors, for arc start and end;
    ''' colorlabels(3) and divisionlabel(3) hold four swatches each; nudValues(2) holds three
    ''' editors. These fields point at live controls only while the editor dialog is open.
    ''' </summary>
    Private NumericUpD(1) As NumericUpDown
    Private cboStyle As ComboBox
    Private cboGradientStyle As ComboBox
    Private lblFrontCol As Label
    Private cboBackground As ComboBox
    Private colorlabels(3) As Label
    Private lblCursorCol As Label
    Private nudBckgSclWdth As NumericUpDown
    Private cboGradient As ComboBox
    Private cboCursorType As ComboBox
    Private nudCursorWidth As NumericUpDown
    Private cboTraceCursor As ComboBox
    Private cboDivisions As ComboBox
    Private nudDivisionLength As NumericUpDown
    Private nudDivisionWidth As NumericUpDown
    Private divisionlabel(3) As Label
    Private nudNofD As NumericUpDown
    Private cboLabels As ComboBox

    Private nudValues(2) As NumericUpDown
    Private cboMax_Visible As ComboBox
    Private cboMin_Visible As ComboBox
    Private cboTooltip As ComboBox

    Private cboFormat As ComboBox
    Private cboInvert As ComboBox
    Private txtUnit As TextBox
    Private cboKeyInput As ComboBox
    Private nudIncrement As NumericUpDown
    Private cboKeyDecrement As ComboBox
    Private cboKeyIncrement As ComboBox

    Private lblFontKnob As Label
    Private lblSpare As Label
    Private nudRadius As NumericUpDown
    Private cboLanguage As ComboBox
    Private cboBackgroundTransparent As ComboBox

    ''' <summary>
    ''' The preview Meter inside the editor dialog; Nothing outside InitProperties.
    ''' </summary>
    Private meterPtr As Meter
    ''' <summary>
    ''' The about form while it is shown. The picture-box click handlers close it through this
    ''' field.
    ''' </summary>
    Public frmPtr As System.Windows.Forms.Form
    ''' <summary>
    ''' frmAbout creates it only when cl is 1 or -1, and form_Paint moves it only under the same
    ''' condition, so it is never read when it does not exist.
    ''' </summary>
    Private lnkSite As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' The sender is an Object, and its Name and Value are reached by late binding, which needs
    ''' Option Strict to be off. The name picks ArcStart or ArcEnd; any other name is ignored. The
    ''' LostFocus handler below repeats the same write when the editor loses focus.
    ''' </summary>
    Public Sub nud_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.name = "nud0") Then
            meterPtr.Appearance.ArcStart = sender.Value
        ElseIf (sender.name = "nud1") Then
            meterPtr.Appearance.ArcEnd = sender.Value
        End If
    End Sub
    Public Sub nud_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.name = "nud0") Then
            meterPtr.Appearance.ArcStart = sender.Value
        ElseIf (sender.name = "nud1") Then
            meterPtr.Appearance.ArcEnd = sender.Value
        End If
    End Sub
    ''' <summary>
    ''' An index of -1, meaning no item is chosen, leaves the style unchanged.
    ''' </summary>
    Public Sub cboStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = 0) Then
            meterPtr.Appearance.Style = MeterAppearance.StyleMeter.StyleFlat
        ElseIf (sender.SelectedIndex = 1) Then
            meterPtr.Appearance.Style = MeterAppearance.StyleMeter.Style3D
        End If
    End Sub
    ''' <summary>
    ''' The dialog opens on the current cursor color. Only OK writes the new color into the preview
    ''' and repaints the swatch; Cancel leaves both unchanged. The dialog is disposed either way.
    ''' </summary>
    Public Sub lblCursorColor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim colorodialog As ColorDialog
        colorodialog = New ColorDialog
        colorodialog.FullOpen = True
        colorodialog.Color = meterPtr.Appearance.CursorProperties.CursorColor
        If (colorodialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            meterPtr.Appearance.CursorProperties.CursorColor = colorodialog.Color
            sender.backcolor = colorodialog.Color
        End If
        colorodialog.Dispose()
        colorodialog = Nothing
    End Sub
    ''' <summary>
    ''' Indices follow the item order of cboGradientStyle; -1 changes nothing.
    ''' </summary>
    Public Sub cboGradientStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = 0) Then
            meterPtr.Appearance.GradientStyle = Drawing2D.LinearGradientMode.Horizontal
        ElseIf (sender.SelectedIndex = 1) Then
            meterPtr.Appearance.GradientStyle = Drawing2D.LinearGradientMode.Vertical
        ElseIf (sender.SelectedIndex = 2) Then
            meterPtr.Appearance.GradientStyle = Drawing2D.LinearGradientMode.ForwardDiagonal
        ElseIf (sender.SelectedIndex = 3) Then
            meterPtr.Appearance.GradientStyle = Drawing2D.LinearGradientMode.BackwardDiagonal
        End If
    End Sub
    Public Sub lblFrontColo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim colorodialog As ColorDialog
        colorodialog = New ColorDialog
        colorodialog.FullOpen = True
        With colorodialog
            .Color = meterPtr.Appearance.FrontColor
            If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                meterPtr.Appearance.FrontColor = .Color
                sender.backcolor = .Color
            End If
        End With
        colorodialog.Dispose()
        colorodialog = Nothing
    End Sub
    ''' <summary>
    ''' Any index other than 0 sets True.
    ''' </summary>
    Public Sub cboLabels_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = 0) Then
            meterPtr.Appearance.Labels = False
        Else
            meterPtr.Appearance.Labels = True
        End If
    End Sub
    ''' <summary>
    ''' Writes the decimal editor value into Radius. The editor range keeps it between 10 and the
    ''' preview width.
    ''' </summary>
    Public Sub nudRadius_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        meterPtr.Appearance.Radius = sender.Value

    End Sub
    Public Sub nudRadius_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        meterPtr.Appearance.Radius = sender.Value

    End Sub
    Public Sub cboBackground_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = 0) Then
            meterPtr.Appearance.BackgroundScale.BackgroundScale = False
        Else
            meterPtr.Appearance.BackgroundScale.BackgroundScale = True
        End If
    End Sub
    ''' <summary>
    ''' Picks which of the four background-scale colors to edit from the swatch name. A name outside
    ''' col0 to col3 shows no dialog at all.
    ''' </summary>
    Public Sub lblBgckSclColor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim colorodialog As ColorDialog

        colorodialog = New ColorDialog
        colorodialog.FullOpen = True
        With colorodialog

            If (sender.name = "col0") Then
                .Color = meterPtr.Appearance.BackgroundScale.FirstColor
                If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    meterPtr.Appearance.BackgroundScale.FirstColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf (sender.name = "col1") Then
                .Color = meterPtr.Appearance.BackgroundScale.SecondColor
                If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    meterPtr.Appearance.BackgroundScale.SecondColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf (sender.name = "col2") Then
                .Color = meterPtr.Appearance.BackgroundScale.ThirdColor
                If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    meterPtr.Appearance.BackgroundScale.ThirdColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf (sender.name = "col3") Then
                .Color = meterPtr.Appearance.BackgroundScale.FourthColor
                If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    meterPtr.Appearance.BackgroundScale.FourthColor = .Color
                    sender.backcolor = .Color
                End If
            End If
        End With
        colorodialog.Dispose()
        colorodialog = Nothing
    End Sub
    ''' <summary>
    ''' Width of the background scale, inside the editor's 0 to 100 range.
    ''' </summary>
    Public Sub nudBckgSclWdth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        meterPtr.Appearance.BackgroundScale.BackgroundScaleWidth = sender.Value
    End Sub
    Public Sub nudBckgSclWdth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        meterPtr.Appearance.BackgroundScale.BackgroundScaleWidth = sender.Value
    End Sub
    Public Sub cboGradient_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = 0) Then
            meterPtr.Appearance.BackgroundScale.Gradient = False
        Else
            meterPtr.Appearance.BackgroundScale.Gradient = True
        End If
    End Sub
    ''' <summary>
    ''' Index 0 gives Linear, 1 gives Triangular, and every other index, -1 included, gives
    ''' Circular.
    ''' </summary>
    Public Sub cboCursorType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = 0) Then
            meterPtr.Appearance.CursorProperties.CursorType = MeterCursorProperties.CursorForm.Linear
        ElseIf (sender.SelectedIndex = 1) Then
            meterPtr.Appearance.CursorProperties.CursorType = MeterCursorProperties.CursorForm.Triangular
        Else
            meterPtr.Appearance.CursorProperties.CursorType = MeterCursorProperties.CursorForm.Circular
        End If
    End Sub
    Public Sub nudCursorWidth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        meterPtr.Appearance.CursorProperties.CursorWidth = sender.Value

    End Sub
    Public Sub nudCursorWidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        meterPtr.Appearance.CursorProperties.CursorWidth = sender.Value

    End Sub
    Public Sub cboTraceCursor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = 0) Then
            meterPtr.Appearance.CursorProperties.TraceCursor = False
        Else
            meterPtr.Appearance.CursorProperties.TraceCursor = True
        End If
    End Sub
    Public Sub cboDivisions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = 0) Then
            meterPtr.Appearance.Divisions.Divisions = False
        Else
            meterPtr.Appearance.Divisions.Divisions = True
        End If
    End Sub
    Public Sub nudDivisionLength_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        meterPtr.Appearance.Divisions.DivisionLength = sender.Value

    End Sub
    Public Sub nudDivisionLength_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        meterPtr.Appearance.Divisions.DivisionLength = sender.Value

    End Sub
    Public Sub nudDivisionWidth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        meterPtr.Appearance.Divisions.DivisionWidth = sender.Value
    End Sub
    Public Sub nudDivisionWidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        meterPtr.Appearance.Divisions.DivisionWidth = sender.Value
    End Sub
    ''' <summary>
    ''' Same pattern as lblBgckSclColor_Click, but for the division colors: col0 arc base, col1
    ''' major, col2 medium, col3 minor.
    ''' </summary>
    Public Sub lblDivisionsColo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim colord As ColorDialog

        colord = New ColorDialog
        colord.FullOpen = True
        With colord

            If (sender.name = "col0") Then
                .Color = meterPtr.Appearance.Divisions.ArcBaseColor
                If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    meterPtr.Appearance.Divisions.ArcBaseColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf (sender.name = "col1") Then
                .Color = meterPtr.Appearance.Divisions.MayorColor
                If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    meterPtr.Appearance.Divisions.MayorColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf (sender.name = "col2") Then
                .Color = meterPtr.Appearance.Divisions.MediumColor
                If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    meterPtr.Appearance.Divisions.MediumColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf (sender.name = "col3") Then
                .Color = meterPtr.Appearance.Divisions.MinorColor
                If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    meterPtr.Appearance.Divisions.MinorColor = .Color
                    sender.backcolor = .Color
                End If
            End If
        End With
        colord.Dispose()
        colord = Nothing
    End Sub
    ''' <summary>
    ''' Keeps Min below Max and Value between them. With Min 0 and Max 10, entering 5 in the Max
    ''' editor sets Max to 5, caps the Value editor at 5 and moves it to Min, 0; entering -2 puts
    ''' the Max editor back to 10. A new Min is accepted only if below Max, and it drags Value down
    ''' to it. A new Value is accepted only inside Min to Max. A rejected entry writes the stored
    ''' number back, which runs this handler again with a value that passes.
    ''' </summary>
    Public Sub nudValues_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.name = "val0") Then
            If (sender.Value > meterPtr.Values.Min) Then
                meterPtr.Values.Max = sender.Value
                nudValues(2).Maximum = sender.Value
                ' Moving the Value editor runs this handler again for val2, which stores the new
                ' current value in the preview.
                nudValues(2).Value = meterPtr.Values.Min
            Else
                sender.Value = meterPtr.Values.Max
            End If
        ElseIf (sender.name = "val1") Then
            If (sender.Value < meterPtr.Values.Max) Then
                meterPtr.Values.Min = sender.Value
                nudValues(2).Minimum = sender.Value
                nudValues(2).Value = sender.Value
            Else
                sender.Value = meterPtr.Values.Min
            End If
        ElseIf (sender.name = "val2") Then
            If (meterPtr.Values.Min <= sender.Value And sender.Value <= meterPtr.Values.Max) Then
                meterPtr.Values.Value = sender.Value
                sender.Maximum = meterPtr.Values.Max
                sender.Minimum = meterPtr.Values.Min
            Else
                sender.Value = meterPtr.Values.Value
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the same rules as nudValues_ValueChanged again when an editor loses focus.
    ''' </summary>
    Public Sub nudValues_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        If (sender.name = "val0") Then
            If (sender.Value > meterPtr.Values.Min) Then
                meterPtr.Values.Max = sender.Value
                nudValues(2).Maximum = sender.Value
                nudValues(2).Value = meterPtr.Values.Min
            Else
                sender.Value = meterPtr.Values.Max
            End If
        ElseIf (sender.name = "val1") Then
            If (sender.Value < meterPtr.Values.Max) Then
                meterPtr.Values.Min = sender.Value
                nudValues(2).Minimum = sender.Value
                nudValues(2).Value = sender.Value
            Else
                sender.Value = meterPtr.Values.Min
            End If
        ElseIf (sender.name = "val2") Then
            If (meterPtr.Values.Min <= sender.Value And sender.Value <= meterPtr.Values.Max) Then
                meterPtr.Values.Value = sender.Value
                sender.Maximum = meterPtr.Values.Max
                sender.Minimum = meterPtr.Values.Min
            Else
                sender.Value = meterPtr.Values.Value
            End If
        End If
    End Sub
    ''' <summary>
    ''' Index 0 clears Max_Visible; any other index sets it.
    ''' </summary>
    Public Sub cboMax_Visible_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = 0) Then
            meterPtr.Values.Max_Visible = False
        Else
            meterPtr.Values.Max_Visible = True
        End If
    End Sub
    Public Sub cboMin_Visible_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = 0) Then
            meterPtr.Values.Min_Visible = False
        Else
            meterPtr.Values.Min_Visible = True
        End If
    End Sub
    Public Sub cboTooltip_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = 0) Then
            meterPtr.Values.Tooltip = False
        Else
            meterPtr.Values.Tooltip = True
        End If
    End Sub
    ''' <summary>
    ''' Headings in angle brackets are swapped for a concrete format, which is also written back
    ''' into the combo's text: "&lt;Numeric&gt;" becomes "G", "&lt;Logarithm&gt;" becomes "ln",
    ''' "&lt;Scientific&gt;" becomes "e", "&lt;Time&gt;" becomes "Long Time" and "&lt;Date&gt;"
    ''' becomes "Long Date". Any other entry is stored as its own text, so choosing ".##0" stores
    ''' ".##0".
    ''' </summary>
    Public Sub cboFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If (cboFormat.Text = "<Numeric>") Then
            cboFormat.Text = "G"
            meterPtr.ScaleProperties.Format = "G"
        ElseIf (cboFormat.Text = "<Logarithm>") Then
            cboFormat.Text = "ln"
            meterPtr.ScaleProperties.Format = "ln"
        ElseIf (cboFormat.Text = "<Scientific>") Then
            cboFormat.Text = "e"
            meterPtr.ScaleProperties.Format = "e"
        ElseIf (cboFormat.Text = "<Time>") Then
            cboFormat.Text = "Long Time"
            meterPtr.ScaleProperties.Format = "Long Time"
        ElseIf (cboFormat.Text = "<Date>") Then
            cboFormat.Text = "Long Date"
            meterPtr.ScaleProperties.Format = "Long Date"
        Else
            meterPtr.ScaleProperties.Format = cboFormat.Text
        End If
    End Sub
    Public Sub cboInvert_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = 0) Then
            meterPtr.ScaleProperties.Invert = False
        Else
            meterPtr.ScaleProperties.Invert = True
        End If
    End Sub
    ''' <summary>
    ''' The division count, inside the editor's 1 to 10000 range.
    ''' </summary>
    Public Sub nudNofD_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        meterPtr.Appearance.Divisions.NumberOfDivisions = sender.Value

    End Sub
    Public Sub nudNofD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        meterPtr.Appearance.Divisions.NumberOfDivisions = sender.Value

    End Sub
    ''' <summary>
    ''' Runs on every keystroke, so the preview's unit follows the text as it is typed. An empty box
    ''' stores an empty unit.
    ''' </summary>
    Public Sub txtUnit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        meterPtr.ScaleProperties.Unit = sender.text
    End Sub
    ''' <summary>
    ''' The chosen font and color go to the preview and, through the notifying overloads, to the
    ''' designed control at once; Cancel changes nothing. The label is refreshed in its "name -
    ''' size" form.
    ''' </summary>
    Public Sub lblFontKnob_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim d As New Windows.Forms.FontDialog

        d.Font = meterPtr.Font
        d.ShowColor = True
        d.Color = meterPtr.ForeColor
        If d.ShowDialog() = DialogResult.OK Then
            meterPtr.Font = d.Font
            meterPtr.ForeColor = d.Color

            lblFontKnob.ForeColor = d.Color
            lblFontKnob.Text = meterPtr.Font.Name & " - " & meterPtr.Font.Size

            changeAppearance(d.Font)
            changeAppearance(d.Color)
        End If

        d.Dispose()
        d = Nothing
    End Sub
    ''' <summary>
    ''' Writes straight to the designed control, not to the preview, and raises no change
    ''' notification; that happens only after the dialog closes. Index 0 gives English, 1 gives
    ''' Italian and any other index gives Chinese.
    ''' </summary>
    Public Sub cboLanguage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim S As Meter = CType(Me.Control, Meter)
        If (sender.SelectedIndex = 0) Then
            S.Language = Meter.LocalLanguage.English
        ElseIf (sender.SelectedIndex = 1) Then
            S.Language = Meter.LocalLanguage.Italian
        Else
            S.Language = Meter.LocalLanguage.Chinese
        End If
    End Sub
    ''' <summary>
    ''' Also targets the designed control directly. Index 0 turns transparency off; any other index
    ''' turns it on.
    ''' </summary>
    Public Sub cboBackgroundTransparent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim S As Meter = CType(Me.Control, Meter)
        If (sender.SelectedIndex = 0) Then
            S.BackgroundTransparent = False
        Else
            S.BackgroundTransparent = True
        End If
    End Sub
    Public Sub cboKeyInput_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (sender.SelectedIndex = 0) Then
            meterPtr.KeyInput.KeyInput = False
        Else
            meterPtr.KeyInput.KeyInput = True
        End If
    End Sub
    Public Sub nudIncrement_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        meterPtr.KeyInput.Increment = sender.Value

    End Sub
    Public Sub nudIncrement_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        meterPtr.KeyInput.Increment = sender.Value

    End Sub
    ''' <summary>
    ''' Turns the selected Keys value into its numeric code. The value's name is parsed back into
    ''' Keys ignoring case, converted to Integer, then to text and to Integer again. For PageDown
    ''' this goes "PageDown", Keys.PageDown, 34, "34", 34. The result is stored on the designed
    ''' control, not on the preview.
    ''' </summary>
    Public Sub cboKeyDecrement_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim S As Meter = CType(Me.Control, Meter)
        S.KeyInput.KeyDecrement = CInt(CInt(System.Enum.Parse(GetType(Keys), cboKeyDecrement.SelectedValue.ToString, True)).ToString)
    End Sub
    Public Sub cboKeyIncrement_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim S As Meter = CType(Me.Control, Meter)
        S.KeyInput.KeyIncrement = CInt(CInt(System.Enum.Parse(GetType(Keys), cboKeyIncrement.SelectedValue.ToString, True)).ToString)
    End Sub
    ''' <summary>
    ''' Runs when the editor form loads. It writes the current keys as the combos' text and only
    ''' then attaches their SelectedIndexChanged handlers, so filling the combos triggers no
    ''' handler.
    ''' </summary>
    Public Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim S As Meter = CType(Me.Control, Meter)
        cboKeyIncrement.Text = S.KeyInput.KeyIncrement.ToString
        cboKeyDecrement.Text = S.KeyInput.KeyDecrement.ToString
        AddHandler cboKeyDecrement.SelectedIndexChanged, AddressOf cboKeyDecrement_SelectedIndexChanged
        AddHandler cboKeyIncrement.SelectedIndexChanged, AddressOf cboKeyIncrement_SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' Resets the preview and every editor to defaults. For each property the preview is written
    ''' first and the editor after. Because the editor handlers are attached, moving an editor runs
    ''' its handler again with the same value, so the two stay consistent. Font, fore color and
    ''' language are also sent to the designed control through the notifying overloads.
    ''' </summary>
    Public Sub btnSetDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        '-----------------------------------------------------------------------------------------------
        'APPEARANCE
        '-----------------------------------------------------------------------------------------------
        'ArcStart
        'ArcEnd
        meterPtr.Appearance.ArcStart = 250
        NumericUpD(0).Value = 250
        meterPtr.Appearance.ArcEnd = 290
        NumericUpD(1).Value = 290

        'BackgroundScale
        meterPtr.Appearance.BackgroundScale.BackgroundScale = False
        cboBackground.Text = "False"

        'colors
        meterPtr.Appearance.BackgroundScale.FirstColor = Color.Blue
        colorlabels(0).BackColor = Color.Blue
        meterPtr.Appearance.BackgroundScale.SecondColor = Color.Green
        colorlabels(1).BackColor = Color.Green
        meterPtr.Appearance.BackgroundScale.ThirdColor = Color.Yellow
        colorlabels(2).BackColor = Color.Yellow
        meterPtr.Appearance.BackgroundScale.FourthColor = Color.Red
        colorlabels(3).BackColor = Color.Red

        'BackgroundScaleWidth
        meterPtr.Appearance.BackgroundScale.BackgroundScaleWidth = 50
        nudBckgSclWdth.Value = 50

        'Gradient
        meterPtr.Appearance.BackgroundScale.Gradient = True
        cboGradient.Text = "True"

        'Cursor
        meterPtr.Appearance.CursorProperties.CursorColor = Color.Black
        lblCursorCol.BackColor = Color.Black

        'TraceCursor
        meterPtr.Appearance.CursorProperties.TraceCursor = False
        cboTraceCursor.Text = "False"

        'CursorType
        meterPtr.Appearance.CursorProperties.CursorType = MeterCursorProperties.CursorForm.Linear
        cboCursorType.Text = "Linear"

        'cursorWidth
        meterPtr.Appearance.CursorProperties.CursorWidth = 1
        nudCursorWidth.Value = 1

        'Divisions
        meterPtr.Appearance.Divisions.Divisions = True
        cboDivisions.Text = "True"

        'Divisions Length & Width & NumberOfDivision & ArcBaseColor & MayorColor & MediumColor & MinorColor
        meterPtr.Appearance.Divisions.DivisionLength = 10
        nudDivisionLength.Value = 10
        meterPtr.Appearance.Divisions.DivisionWidth = 1
        nudDivisionWidth.Value = 1
        meterPtr.Appearance.Divisions.ArcBaseColor = Color.Black
        divisionlabel(0).BackColor = Color.Black
        meterPtr.Appearance.Divisions.MayorColor = Color.Black
        divisionlabel(1).BackColor = Color.Black
        meterPtr.Appearance.Divisions.MediumColor = Color.Black
        divisionlabel(2).BackColor = Color.Black
        meterPtr.Appearance.Divisions.MinorColor = Color.Black
        divisionlabel(3).BackColor = Color.Black

        'NumberOfDivision
        meterPtr.Appearance.Divisions.NumberOfDivisions = 10
        nudNofD.Value = 10

        'Labels
        meterPtr.Appearance.Labels = True
        cboLabels.Text = "True"

        'FrontColor
        meterPtr.Appearance.FrontColor = Color.Gray
        lblFrontCol.BackColor = Color.Gray

        'Gradientstyle
        meterPtr.Appearance.GradientStyle = Drawing2D.LinearGradientMode.ForwardDiagonal
        cboGradientStyle.Text = "ForwardDiagonal"

        'Style
        meterPtr.Appearance.Style = MeterAppearance.StyleMeter.Style3D
        cboStyle.Text = "Style3D"

        'Radius
        meterPtr.Appearance.Radius = CType(meterPtr.Width / 4, Single)
        ' The default radius is a quarter of the preview width: 300 pixels gives 75 and 302 gives
        ' 75.5, which the decimal editor holds exactly.
        nudRadius.Value = meterPtr.Width / 4

        '-----------------------------------------------------------------------------------------------
        'VALUES
        '-----------------------------------------------------------------------------------------------
        'Max & Min & Value
        meterPtr.Values.Max = 10
        ' Each value is written to the preview before its editor, in the order Max, Min, Value.
        ' Whichever branch nudValues_ValueChanged takes, the editor ends on the number just
        ' stored, 10 for Max and 0 for Min and Value.
        nudValues(0).Value = 10
        meterPtr.Values.Max_Visible = True
        cboMax_Visible.Text = "True"

        meterPtr.Values.Min = 0
        nudValues(1).Value = 0
        meterPtr.Values.Min_Visible = True
        cboMin_Visible.Text = "True"


        meterPtr.Values.Value = 0
        nudValues(2).Value = 0

        'Tooltip
        meterPtr.Values.Tooltip = True
        cboTooltip.Text = "True"

        '-----------------------------------------------------------------------------------------------
        'SCALEPROPERTIES
        '-----------------------------------------------------------------------------------------------
        'Format
        meterPtr.ScaleProperties.Format = "Default"
        cboFormat.Text = "Default"

        'Invert
        meterPtr.ScaleProperties.Invert = False
        cboInvert.Text = "False"

        'Unit
        meterPtr.ScaleProperties.Unit = ""
        txtUnit.Text = ""


        '-----------------------------------------------------------------------------------------------
        'KeyInput
        '-----------------------------------------------------------------------------------------------

        'KeyInput
        meterPtr.KeyInput.KeyInput = True
        cboKeyInput.Text = "True"

        'KeyDecrement
        meterPtr.KeyInput.KeyDecrement = MeterKeyInput.Keys.PageDown
        ' KeyDecrement is set on the preview, and the combo text is then set by the key's name.
        cboKeyDecrement.Text = "PageDown"

        'KeyIncrement
        meterPtr.KeyInput.KeyIncrement = MeterKeyInput.Keys.PageUp
        cboKeyIncrement.Text = "PageUp"

        'Increment
        meterPtr.KeyInput.Increment = 1.0
        nudIncrement.Value = 1


        '-----------------------------------------------------------------------------------------------
        'FONT
        '-----------------------------------------------------------------------------------------------
        'Font
        meterPtr.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point)
        'Forecolor
        meterPtr.ForeColor = Color.Black
        changeAppearance(New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point))
        changeAppearance(Color.Black)
        lblFontKnob.Text = meterPtr.Font.Name & " - " & meterPtr.Font.Size
        lblFontKnob.ForeColor = Color.Black


        'Language
        changeAppearance(CByte(Meter.LocalLanguage.English))
        ' Selecting index 0 runs cboLanguage_SelectedIndexChanged, which writes English to the
        ' designed control a second time.
        cboLanguage.SelectedIndex = 0
        ' The Boolean overload clears BackgroundTransparent on the designed control with
        ' notification. The combo below is moved to index 0 to match, and its handler writes False
        ' again.
        changeAppearance(False)

        'BackGroundTransparent
        cboBackgroundTransparent.SelectedIndex = 0

        ' Gives the preview a transparent background and repaints it so the reset shows
        ' immediately.
        meterPtr.BackColor = Color.Transparent
        meterPtr.Refresh()
    End Sub
    ''' <summary>
    ''' Copies the preview's current value into the Value editor. That runs the val2 rule of
    ''' nudValues_ValueChanged, which stores the value back and resets the editor's bounds to Min
    ''' and Max.
    ''' </summary>
    Private Sub frm_MouseClick(ByVal e As Object, ByVal E1 As System.Windows.Forms.MouseEventArgs)
        nudValues(2).Value = meterPtr.Values.Value
    End Sub
    Private Sub frm_MouseMove(ByVal e As Object, ByVal E1 As System.Windows.Forms.MouseEventArgs)
        nudValues(2).Value = meterPtr.Values.Value
    End Sub
    Private Sub frm_KeyDown(ByVal e As Object, ByVal E1 As System.Windows.Forms.KeyEventArgs)
        nudValues(2).Value = meterPtr.Values.Value
    End Sub
    ''' <summary>
    ''' Builds and shows a borderless about box. Two images are loaded from the assembly's manifest
    ''' resources, and the text is drawn by form_Paint rather than placed in labels. Clicking the
    ''' form or a picture closes it, and so does any key, since KeyPreview routes keystrokes to the
    ''' form first.
    ''' </summary>
    Public Sub frmAbout(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim form As Windows.Forms.Form
        form = New System.Windows.Forms.Form
        form.Text = "About Meter control"
        form.Width = 600
        form.Height = 351
        form.KeyPreview = True
        form.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        form.StartPosition = Windows.Forms.FormStartPosition.CenterScreen

        Dim LinkAbout As Windows.Forms.LinkLabel
        Dim myPictureBox1 As Windows.Forms.PictureBox
        Dim myAssembly As Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        Dim myStream As System.IO.Stream = myAssembly.GetManifestResourceStream("DraleVik.About.gif")

        myPictureBox1 = New System.Windows.Forms.PictureBox()
        myPictureBox1.Width = 250
        myPictureBox1.Height = 350
        myPictureBox1.Top = 1
        myPictureBox1.Left = 1
        ' The Bitmap copied from gif inside the Using block is what the picture keeps, so the
        ' bitmap read from the stream can be disposed and the stream closed right after.
        Using gif As New System.Drawing.Bitmap(myStream)
            myPictureBox1.Image = New System.Drawing.Bitmap(gif)
        End Using
        myStream.Close()
        form.Controls.Add(myPictureBox1)
        frmPtr = form
        AddHandler myPictureBox1.Click, AddressOf myPictureBox1_Click


        Dim logoB As Windows.Forms.PictureBox
        logoB = New System.Windows.Forms.PictureBox()
        myStream = myAssembly.GetManifestResourceStream("DraleVik.Logo.gif")
        logoB.Width = 46
        logoB.Height = 45
        logoB.Top = 35
        logoB.Left = 280
        Using gif As New System.Drawing.Bitmap(myStream)
            logoB.Image = New System.Drawing.Bitmap(gif)
        End Using
        logoB.Refresh()
        myStream.Close()
        form.Controls.Add(logoB)
        AddHandler logoB.Click, AddressOf logoB_Click


        Dim f As New System.Drawing.Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Point)
        LinkAbout = New Windows.Forms.LinkLabel()
        LinkAbout.Font = f
        LinkAbout.Text = "info@dralevik.example"
        LinkAbout.AutoSize = True
        LinkAbout.Top = 190
        ' Centers the link over the area right of the picture. For a 200 pixel wide link, (600 +
        ' 265 - 200) / 2 is 332.5, which CInt rounds to 332.
        LinkAbout.Left = CInt((form.Width + 265 - LinkAbout.Width) / 2)

        LinkAbout.LinkColor = Color.Blue
        LinkAbout.ActiveLinkColor = Color.Red
        form.Controls.Add(LinkAbout)
        AddHandler form.Paint, AddressOf form_Paint
        AddHandler form.Click, AddressOf form_Click
        AddHandler form.KeyDown, AddressOf form_KeyDown
        AddHandler LinkAbout.Click, AddressOf LinkAbout_Click

        ' The site link exists only while cl is 1 or -1. The same test guards its cleanup, and
        ' form_Paint places it under the prompt drawn in those cases.
        If (cl = 1) Or (cl = -1) Then
            lnkSite = New Windows.Forms.LinkLabel()
            Dim ff As New System.Drawing.Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Point)
            lnkSite.Font = ff
            lnkSite.Text = "www.dralevik.example"
            lnkSite.AutoSize = True

            lnkSite.LinkColor = Color.Blue
            lnkSite.ActiveLinkColor = Color.Red
            AddHandler lnkSite.Click, AddressOf lnkSite_Click
            form.Controls.Add(lnkSite)
        End If

        form.ShowDialog()

        ' After the modal box closes, the handlers are removed and the images, fonts and form are
        ' disposed. The link's font is disposed through lnkSite.Font.
        RemoveHandler form.Paint, AddressOf form_Paint
        RemoveHandler form.Click, AddressOf form_Click
        RemoveHandler form.KeyDown, AddressOf form_KeyDown
        RemoveHandler myPictureBox1.Click, AddressOf myPictureBox1_Click
        RemoveHandler logoB.Click, AddressOf logoB_Click
        RemoveHandler LinkAbout.Click, AddressOf LinkAbout_Click
        f.Dispose()
        f = Nothing
        myPictureBox1.Image.Dispose()
        logoB.Image.Dispose()
        form.Dispose()
        form = Nothing
        LinkAbout = Nothing

        If (cl = 1) Or (cl = -1) Then
            RemoveHandler lnkSite.Click, AddressOf lnkSite_Click
            lnkSite.Font.Dispose()
            lnkSite = Nothing
        End If

        myPictureBox1 = Nothing
        myStream = Nothing
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Paints the about box text with CreateGraphics on the sender, which is the about form. Each
    ''' string is drawn three times: white one pixel up and left, dark gray one pixel down and
    ''' right, then the color at the center, giving an embossed look. Further messages depend on
    ''' Language and on cl: 1 adds a remaining-days line, -1 an expiry line, and both place lnkSite
    ''' after a prompt.
    ''' </summary>
    Private Sub form_Paint(ByVal e As Object, ByVal g As System.Windows.Forms.PaintEventArgs)
        Dim MyControl As Meter = CType(Me.Control, Meter)
        Dim P1 As String
        Dim G1 As Drawing.Graphics
        Dim x As Single
        P1 = "DraleVik™1.5"
        G1 = e.CreateGraphics
        Dim fTitle As New System.Drawing.Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Point)
        G1.DrawString(P1, fTitle, System.Drawing.Brushes.White, 327, 41)
        G1.DrawString(P1, fTitle, System.Drawing.Brushes.DarkGray, 329, 43)
        G1.DrawString(P1, fTitle, System.Drawing.Brushes.Blue, 328, 42)
        fTitle.Dispose()
        fTitle = Nothing
        Dim fRights As New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
        G1.DrawString("All rights reserved", fRights, System.Drawing.Brushes.White, 361, 74)
        G1.DrawString("All rights reserved", fRights, System.Drawing.Brushes.DarkGray, 363, 76)
        G1.DrawString("All rights reserved", fRights, System.Drawing.Brushes.Black, 362, 75)
        fRights.Dispose()
        fRights = Nothing

        Dim fName As New System.Drawing.Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Point)
        ' Centers the control name in the 370 pixel band that starts at x 250, right of the 250
        ' pixel picture. A name measuring 170 pixels starts at 250 + 100 = 350.
        x = 250 + ((370 - G1.MeasureString(Varie.NomeControllo, fName).Width) / 2)
        G1.DrawString(Varie.NomeControllo, fName, System.Drawing.Brushes.White, x, 109)
        G1.DrawString(Varie.NomeControllo, fName, System.Drawing.Brushes.DarkGray, x + 2, 111)
        G1.DrawString(Varie.NomeControllo, fName, System.Drawing.Brushes.Brown, x + 1, 110)
        fName.Dispose()
        fName = Nothing

        Dim fCopy As New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
        G1.DrawString("Copyright © 2007", fCopy, System.Drawing.Brushes.White, 367, 159)
        G1.DrawString("Copyright © 2007", fCopy, System.Drawing.Brushes.DarkGray, 369, 161)
        G1.DrawString("Copyright © 2007", fCopy, System.Drawing.Brushes.Red, 368, 160)
        fCopy.Dispose()
        fCopy = Nothing
        If (MyControl.Language = Meter.LocalLanguage.Italian) Then

            If (Varie.cl = 1) Then
                Dim F5 As New System.Drawing.Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Point)
                G1.DrawString("Copia di valutazione", F5, System.Drawing.Brushes.White, 300, 235)
                G1.DrawString("Copia di valutazione", F5, System.Drawing.Brushes.DarkGray, 302, 237)
                G1.DrawString("Copia di valutazione", F5, System.Drawing.Brushes.Crimson, 301, 236)
                F5.Dispose()
                F5 = Nothing

                Dim F4 As New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                ' Days remaining is DateDiff in days from today to the date read under "scdnz" by
                ' GetReg. Today goes through Data_in_ITA and AnnoMeseGiorno, the stored value
                ' through AnnoMeseGiorno, and DateValue parses both. A stored date ten days ahead
                ' prints 10, and a date already passed prints a negative number.
                Dim sot As String = DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz"))))
                G1.DrawString("Ti rimangono " & sot & " giorni di prova", F4, System.Drawing.Brushes.White, 313, 270)
                G1.DrawString("Ti rimangono " & sot & " giorni di prova", F4, System.Drawing.Brushes.DarkGray, 315, 272)
                G1.DrawString("Ti rimangono " & sot & " giorni di prova", F4, System.Drawing.Brushes.Black, 314, 271)
                G1.DrawString("Acquista la licenza presso:", F4, System.Drawing.Brushes.White, 264, 295)
                G1.DrawString("Acquista la licenza presso:", F4, System.Drawing.Brushes.DarkGray, 266, 297)
                G1.DrawString("Acquista la licenza presso:", F4, System.Drawing.Brushes.Purple, 265, 296)

                ' Puts the site link on the prompt's row, to the right of the measured prompt
                ' width.
                lnkSite.Top = 295
                lnkSite.Left = 284 + G1.MeasureString("Buys the licence near:", F4).Width
                F4.Dispose()
                F4 = Nothing
            End If

            If (Varie.cl = -1) Then
                Dim F5 As New System.Drawing.Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Point)
                G1.DrawString("LA TUA LICENZA E' SCADUTA", F5, System.Drawing.Brushes.White, 285, 265)
                G1.DrawString("LA TUA LICENZA E' SCADUTA", F5, System.Drawing.Brushes.DarkGray, 287, 267)
                G1.DrawString("LA TUA LICENZA E' SCADUTA", F5, System.Drawing.Brushes.Black, 286, 266)
                F5.Dispose()
                F5 = Nothing

                Dim F4 As New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                G1.DrawString("Acquista la licenza presso:", F4, System.Drawing.Brushes.White, 264, 295)
                G1.DrawString("Acquista la licenza presso:", F4, System.Drawing.Brushes.DarkGray, 266, 297)
                G1.DrawString("Acquista la licenza presso:", F4, System.Drawing.Brushes.Purple, 265, 296)

                lnkSite.Top = 295
                lnkSite.Left = 284 + G1.MeasureString("Buys the licence near:", F4).Width
                F4.Dispose()
                F4 = Nothing

            End If

        ElseIf (MyControl.Language = Meter.LocalLanguage.Chinese) Then
            If (Varie.cl = 1) Then
                Dim F5 As New System.Drawing.Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Point)
                G1.DrawString("评估拷贝", F5, System.Drawing.Brushes.White, 368, 235)
                G1.DrawString("评估拷贝", F5, System.Drawing.Brushes.DarkGray, 370, 237)
                G1.DrawString("评估拷贝", F5, System.Drawing.Brushes.Crimson, 369, 236)
                F5.Dispose()
                F5 = Nothing

                Dim F4 As New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                Dim sot As String = DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz"))))
                G1.DrawString("他们保留 " & sot & " 几天测试", F4, System.Drawing.Brushes.White, 342, 270)
                G1.DrawString("他们保留 " & sot & " 几天测试", F4, System.Drawing.Brushes.DarkGray, 344, 272)
                G1.DrawString("他们保留 " & sot & " 几天测试", F4, System.Drawing.Brushes.Black, 343, 271)
                F4.Dispose()
                F4 = Nothing

                Dim F3 As New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                G1.DrawString("买执照近 :", F3, System.Drawing.Brushes.White, 316, 295)
                G1.DrawString("买执照近 :", F3, System.Drawing.Brushes.DarkGray, 318, 297)
                G1.DrawString("买执照近 :", F3, System.Drawing.Brushes.Purple, 317, 296)
                lnkSite.Top = 295
                ' Places the link 10 pixels past the measured width of the Chinese prompt,
                ' starting from x 320.
                lnkSite.Left = 320 + G1.MeasureString("买执照近 :", F3).Width + 10
                F3.Dispose()
                F3 = Nothing

            End If

            If (Varie.cl = -1) Then
                Dim F5 As New System.Drawing.Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Point)
                G1.DrawString("您的执照到期", F5, System.Drawing.Brushes.White, 352, 265)
                G1.DrawString("您的执照到期", F5, System.Drawing.Brushes.DarkGray, 354, 267)
                G1.DrawString("您的执照到期", F5, System.Drawing.Brushes.Black, 353, 266)
                F5.Dispose()
                F5 = Nothing

                Dim F4 As New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                G1.DrawString("买执照近:", F4, System.Drawing.Brushes.White, 316, 295)
                G1.DrawString("买执照近:", F4, System.Drawing.Brushes.DarkGray, 318, 297)
                G1.DrawString("买执照近:", F4, System.Drawing.Brushes.Purple, 317, 296)

                lnkSite.Top = 295
                lnkSite.Left = 320 + G1.MeasureString("买执照近:", F4).Width + 10
                F4.Dispose()
                F4 = Nothing
            End If

        Else
            If (Varie.cl = 1) Then

                Dim F5 As New System.Drawing.Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Point)
                G1.DrawString("Evaluation copy", F5, System.Drawing.Brushes.White, 325, 235)
                G1.DrawString("Evaluation copy", F5, System.Drawing.Brushes.DarkGray, 327, 237)
                G1.DrawString("Evaluation copy", F5, System.Drawing.Brushes.Crimson, 326, 236)
                F5.Dispose()
                F5 = Nothing

                Dim F4 As New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                Dim sot As String = DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz"))))
                G1.DrawString("They remain " & sot & " days of test", F4, System.Drawing.Brushes.White, 325, 270)
                G1.DrawString("They remain " & sot & " days of test", F4, System.Drawing.Brushes.DarkGray, 327, 272)
                G1.DrawString("They remain " & sot & " days of test", F4, System.Drawing.Brushes.Black, 326, 271)

                F4.Dispose()
                F4 = Nothing

                Dim F3 As New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                G1.DrawString("Buys the licence near:", F3, System.Drawing.Brushes.White, 286, 295)
                G1.DrawString("Buys the licence near:", F3, System.Drawing.Brushes.DarkGray, 288, 297)
                G1.DrawString("Buys the licence near:", F3, System.Drawing.Brushes.Purple, 287, 296)

                lnkSite.Top = 295
                lnkSite.Left = 270 + G1.MeasureString("Buys the licence near:", F3).Width + 10
                F3.Dispose()
                F3 = Nothing
            End If

            If (Varie.cl = -1) Then
                Dim F5 As New System.Drawing.Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Point)
                G1.DrawString("YOUR LICENSE IS EXPIRED", F5, System.Drawing.Brushes.White, 292, 265)
                G1.DrawString("YOUR LICENSE IS EXPIRED", F5, System.Drawing.Brushes.DarkGray, 294, 267)
                G1.DrawString("YOUR LICENSE IS EXPIRED", F5, System.Drawing.Brushes.Black, 293, 266)
                F5.Dispose()
                F5 = Nothing

                Dim F4 As New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                G1.DrawString("Buys the licence near:", F4, System.Drawing.Brushes.White, 286, 295)
                G1.DrawString("Buys the licence near:", F4, System.Drawing.Brushes.DarkGray, 288, 297)
                G1.DrawString("Buys the licence near:", F4, System.Drawing.Brushes.Purple, 287, 296)
                lnkSite.Top = 295
                lnkSite.Left = 270 + G1.MeasureString("Buys the licence near:", F4).Width + 10
                F4.Dispose()
                F4 = Nothing
            End If

        End If

        ' The Graphics came from CreateGraphics, so it is disposed here; the one carried in
        ' PaintEventArgs is left alone.
        G1.Dispose()
    End Sub
    ''' <summary>
    ''' Opens the key under LocalMachine for writing and reads one of two known value names, passing
    ''' the stored value through Laoruode. Any other name returns an empty string. A missing
    ''' registry key also returns an empty string, after a critical message box.
    ''' </summary>
    Public Function GetReg(ByVal Key As String) As String
        Dim RegObj As Microsoft.Win32.RegistryKey
        GetReg = ""
        RegObj = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
        If Not IsNothing(RegObj) Then
            If Key = "scdnz" Then
                GetReg = Laoruode(RegObj.GetValue("scdnz"))
            ElseIf Key = "adss" Then
                GetReg = Laoruode(RegObj.GetValue("adss"))
            End If
            RegObj.Close()
        Else
            MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
        End If
    End Function
    ''' <summary>
    ''' The sender is the about form. Closing it ends the ShowDialog call in frmAbout, which then
    ''' does the cleanup.
    ''' </summary>
    Private Sub form_Click(ByVal e As Object, ByVal g As System.EventArgs)
        e.close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Closes the about form through frmPtr, because the sender here is the picture, not the form.
    ''' </summary>
    Private Sub myPictureBox1_Click(ByVal e As Object, ByVal g As System.EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub
    Private Sub logoB_Click(ByVal e As Object, ByVal g As System.EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub

    Private Sub form_KeyDown(ByVal e As Object, ByVal g As System.Windows.Forms.KeyEventArgs)
        e.close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Asks the shell to open a mailto address with a preset subject, using show command 5.
    ''' </summary>
    Private Sub LinkAbout_Click(ByVal e As Object, ByVal g As System.EventArgs)
        ShellExecute(e.Handle, "open", "mailto:info@dralevik.example?subject=Comunications on the DraleVik controls", vbNullString, vbNullString, 5)
    End Sub
    ''' <summary>
    ''' Asks the shell to open the site address with its registered handler, using show command 1.
    ''' </summary>
    Private Sub lnkSite_Click(ByVal e As Object, ByVal g As System.EventArgs)
        ShellExecute(e.Handle, "open", "http://www.dralevik.example", vbNullString, vbNullString, 1)
    End Sub

    ''' <summary>
    ''' txt1 and txt2 are recreated on each InserireCodice call. Y0clic reads only txt2, the code
    ''' box.
    ''' </summary>
    Private txt1 As New TextBox
    Private txt2 As New TextBox
    ''' <summary>
    ''' The open registration form, kept so that Y0clic and Z0clic can close it.
    ''' </summary>
    Private frmvecchio As System.Windows.Forms.Form
    ''' <summary>
    ''' Shows the modal registration dialog. PreLabel_Screen2 paints the instructions and captions,
    ''' two text boxes take a name and a code, and three localized buttons run Y0clic to check the
    ''' code, X0clic to open the site and Z0clic to close. After the dialog closes, the handlers are
    ''' removed and the form disposed.
    ''' </summary>
    Public Sub InserireCodice(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctrl As Meter = CType(Me.Control, Meter)
        Dim frm As System.Windows.Forms.Form
        frm = New System.Windows.Forms.Form
        frm.Width = 500
        frm.Height = 250
        frm.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
        frm.MaximizeBox = False
        frm.MinimizeBox = False
        frm.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        AddHandler frm.Paint, AddressOf PreLabel_Screen2

        Dim f0 As New System.Drawing.Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point)
        txt1 = New TextBox
        txt1.Location = New System.Drawing.Point(113, 100)
        txt1.Width = 375
        frm.Controls.Add(txt1)

        txt2 = New TextBox
        txt2.Location = New System.Drawing.Point(113, 140)
        txt2.Width = 375
        frm.Controls.Add(txt2)

        Dim Y0 As New System.Windows.Forms.Button
        ' Italian and English share the "&OK" caption; only Chinese differs.
        If (ctrl.Language = Meter.LocalLanguage.Italian) Then
            Y0.Text = "&OK"
        ElseIf (ctrl.Language = Meter.LocalLanguage.Chinese) Then
            Y0.Text = "好"
        Else
            Y0.Text = "&OK"
        End If
        Y0.Location = New System.Drawing.Point(37, 190)
        Y0.Width = 100
        AddHandler Y0.Click, AddressOf Y0clic
        frm.Controls.Add(Y0)

        Dim X0 As New System.Windows.Forms.Button
        If (ctrl.Language = Meter.LocalLanguage.Italian) Then
            X0.Text = "&Acquista ora"
        ElseIf (ctrl.Language = Meter.LocalLanguage.Chinese) Then
            X0.Text = "现在购买"
        Else
            X0.Text = "&Buy Now"
        End If
        X0.Location = New System.Drawing.Point(197, 190)
        X0.Width = 100
        AddHandler X0.Click, AddressOf X0clic
        frm.Controls.Add(X0)

        Dim Z0 As New System.Windows.Forms.Button
        If (ctrl.Language = Meter.LocalLanguage.Italian) Then
            Z0.Text = "&Cancella"
        ElseIf (ctrl.Language = Meter.LocalLanguage.Chinese) Then
            Z0.Text = "取消"
        Else
            Z0.Text = "&Cancel"
        End If
        Z0.Location = New System.Drawing.Point(357, 190)
        Z0.Width = 100
        AddHandler Z0.Click, AddressOf Z0clic
        frm.Controls.Add(Z0)

        ' Stored before ShowDialog so the button handlers can close the form while it is modal.
        frmvecchio = frm
        frm.ShowDialog()

        RemoveHandler frm.Paint, AddressOf PreLabel_Screen2
        RemoveHandler Y0.Click, AddressOf Y0clic
        RemoveHandler X0.Click, AddressOf X0clic
        RemoveHandler Z0.Click, AddressOf Z0clic
        txt1 = Nothing
        txt2 = Nothing
        Y0 = Nothing
        X0 = Nothing
        Z0 = Nothing
        f0.Dispose()
        f0 = Nothing
        frm.Dispose()
        frm = Nothing
        frmvecchio = Nothing
    End Sub
    ''' <summary>
    ''' Draws the localized instructions with the same three-pass emboss as the about box. The
    ''' captions at y 102 and 143 line up with the text boxes at y 100 and 140.
    ''' </summary>
    Private Sub PreLabel_Screen2(ByVal e As Object, ByVal g As System.Windows.Forms.PaintEventArgs)
        Dim G1 As Drawing.Graphics
        G1 = e.CreateGraphics
        Dim f0 As New System.Drawing.Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim c As Meter = CType(Me.Control, Meter)
        If (c.Language = Meter.LocalLanguage.Italian) Then
            G1.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", f0, System.Drawing.Brushes.White, 3, 20)
            G1.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", f0, System.Drawing.Brushes.DarkGray, 5, 22)
            G1.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", f0, System.Drawing.Brushes.Black, 4, 21)

            G1.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", f0, System.Drawing.Brushes.White, 3, 35)
            G1.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", f0, System.Drawing.Brushes.DarkGray, 5, 37)
            G1.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", f0, System.Drawing.Brushes.Black, 4, 36)

            G1.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", f0, System.Drawing.Brushes.White, 3, 50)
            G1.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", f0, System.Drawing.Brushes.DarkGray, 5, 52)
            G1.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", f0, System.Drawing.Brushes.Black, 4, 51)

            G1.DrawString("zione.", f0, System.Drawing.Brushes.White, 3, 64)
            G1.DrawString("zione.", f0, System.Drawing.Brushes.DarkGray, 5, 66)
            G1.DrawString("zione.", f0, System.Drawing.Brushes.Black, 4, 65)

            G1.DrawString("Nome utente:", f0, System.Drawing.Brushes.Black, 0, 102)
            G1.DrawString("Codice di registraz.:", f0, System.Drawing.Brushes.Black, 0, 143)

        ElseIf (c.Language = Meter.LocalLanguage.Chinese) Then
            G1.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", f0, System.Drawing.Brushes.White, 0, 20)
            G1.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", f0, System.Drawing.Brushes.DarkGray, 2, 22)
            G1.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", f0, System.Drawing.Brushes.Black, 1, 21)

            G1.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", f0, System.Drawing.Brushes.White, 0, 35)
            G1.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", f0, System.Drawing.Brushes.DarkGray, 2, 37)
            G1.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", f0, System.Drawing.Brushes.Black, 1, 36)

            G1.DrawString("用户名     :", f0, System.Drawing.Brushes.Black, 6, 102)
            G1.DrawString("注册代码 :", f0, System.Drawing.Brushes.Black, 6, 143)

        Else
            G1.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", f0, System.Drawing.Brushes.White, 0, 20)
            G1.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", f0, System.Drawing.Brushes.DarkGray, 2, 22)
            G1.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", f0, System.Drawing.Brushes.Black, 1, 21)

            G1.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", f0, System.Drawing.Brushes.White, 0, 35)
            G1.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", f0, System.Drawing.Brushes.DarkGray, 2, 37)
            G1.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", f0, System.Drawing.Brushes.Black, 1, 36)

            G1.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", f0, System.Drawing.Brushes.White, 0, 50)
            G1.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", f0, System.Drawing.Brushes.DarkGray, 2, 52)
            G1.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", f0, System.Drawing.Brushes.Black, 1, 51)

            G1.DrawString("User name:", f0, System.Drawing.Brushes.Black, 6, 102)
            G1.DrawString("Registration code:", f0, System.Drawing.Brushes.Black, 6, 143)

        End If
        f0.Dispose()
        f0 = Nothing
        G1.Dispose()
    End Sub
    ''' <summary>
    ''' Compares the lower-cased code with cr and with two fixed words. A match on cr writes lc
    ''' through Xie to a file in the system directory, stores Shenmide(lc) in the "scdnz" value and
    ''' in cntxt.SetSavedLicenseKey, and sets cl to 2. "inizio" stores an end date 30 days from
    ''' today together with today's date and sets cl to 1. "scaduto" stores ls and sets cl to -1.
    ''' Each accepted branch closes the dialog.
    ''' </summary>
    Private Sub Y0clic(ByVal e As Object, ByVal g As System.EventArgs)
        Dim RegObj As Microsoft.Win32.RegistryKey
        ' Lower-casing the typed code lets mixed-case input such as "INIZIO" still match the fixed
        ' words below.
        Dim c2 As String = txt2.Text.ToLower
        Dim M As Meter = CType(Me.Control, Meter)
        Dim Percorso As String = Environment.SystemDirectory & "\zalicen.dll"
        If c2 = cr Then
            Beep()
            If (M.Language = Meter.LocalLanguage.Italian) Then
                MsgBox("Grazie per avere scelto DraleVik.", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Register")
            ElseIf (M.Language = Meter.LocalLanguage.Chinese) Then
                MsgBox("有感谢挑选DraleVik。", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Register")
            Else
                MsgBox("Thanks to have choice DraleVik.", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Register")
            End If
            Xie(Percorso, lc)
            RegObj = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            RegObj.SetValue("scdnz", Shenmide(lc))
            RegObj.Close()
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(lc))
            cl = 2
            frmvecchio.Close()
        ElseIf c2 = "inizio" Then
            Beep()
            If (M.Language = Meter.LocalLanguage.Italian) Then
                MsgBox("Reimpostato le condizioni iniziali di licenza.", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Register")
            ElseIf (M.Language = Meter.LocalLanguage.Chinese) Then
                MsgBox("设立牌照的最初的条件。", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Register")
            Else
                MsgBox("Set up the initial conditions of license.", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Register")
            End If

            RegObj = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            Dim validita, adessoval As Date
            adessoval = Now.Date
            ' The window ends on today's date plus 30 days. Both that date and the current moment
            ' are formatted by Data_in_ITA and passed through Shenmide before being stored.
            validita = adessoval.AddDays(30)
            RegObj.SetValue("scdnz", Shenmide(Data_in_ITA(validita)))
            RegObj.SetValue("adss", Shenmide(Data_in_ITA(Now)))
            RegObj.Close()
            RegObj = Nothing
            Xie(Percorso, Data_in_ITA(validita))
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(Data_in_ITA(validita)))
            adessoval = Nothing
            validita = Nothing
            ' With cl at 1, form_Paint shows the remaining-days line and frmAbout creates the site
            ' link.
            cl = 1
            frmvecchio.Close()
        ElseIf c2 = "scaduto" Then
            Beep()
            If (M.Language = Meter.LocalLanguage.Italian) Then
                MsgBox("Impostato le condizioni di licenza scaduta.", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Register")
            ElseIf (M.Language = Meter.LocalLanguage.Chinese) Then
                MsgBox("设定过期的执照的条件。", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Register")
            Else
                MsgBox("Set up the conditions of expired licence.", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Register")
            End If

            Xie(Percorso, ls)
            RegObj = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            RegObj.SetValue("scdnz", Shenmide(ls))
            RegObj.Close()
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(ls))
            ' With cl at -1, the about box shows the expiry message and the site link.
            cl = -1
            frmvecchio.Close()
        Else
            ' Unrecognized code: a beep and a localized message, and the dialog stays open for
            ' another try.
            Beep()
            If (M.Language = Meter.LocalLanguage.Italian) Then
                MsgBox("Codice non valido.")
            ElseIf (M.Language = Meter.LocalLanguage.Chinese) Then
                MsgBox("无效代码。")
            Else
                MsgBox("Not valid code.")
            End If

        End If
        Percorso = Nothing
        RegObj = Nothing
    End Sub
    ''' <summary>
    ''' Opens the site through the shell, passing the sender's Handle as the owner window.
    ''' </summary>
    Private Sub X0clic(ByVal e As Object, ByVal g As System.EventArgs)
        ShellExecute(e.Handle, "open", "http://www.dralevik.example", vbNullString, vbNullString, 1)

    End Sub
    ''' <summary>
    ''' Closing the form returns control to InserireCodice after its ShowDialog call, which then
    ''' disposes the form.
    ''' </summary>
    Private Sub Z0clic(ByVal e As Object, ByVal g As System.EventArgs)
        frmvecchio.Close()

    End Sub
End Class
End Namespace
