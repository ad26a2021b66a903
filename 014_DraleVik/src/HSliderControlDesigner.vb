' Provides the design-time support for the HSlider control: the entries on its designer context
' menu, an About box, a registration dialog, and a large property form with a live preview slider.
' Verbs links each menu entry to a handler. InitProperties builds the property form and stores the
' preview in the shared slider field, and most editor handlers write into that preview while the
' modal form is open. The Chg_ helpers wrap each property write on the designed control in
' changing and changed notifications, so the designer host sees the edit. Form-level fields hold
' the editors, the open dialogs and the mouse state only while a dialog is showing, and are set
' back to Nothing when it closes.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.ComponentModel.Design
Imports Microsoft.Win32

Namespace DraleVik


''' <summary>
''' Nearly every method reads settings by casting the inherited Control property to HSlider. The
''' designer therefore only works when it is attached to an HSlider; with any other control type,
''' that cast throws InvalidCastException the first time a verb or paint handler runs.
''' </summary>
<Designer("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(HSliderControlDesigner))> Friend Class HSliderControlDesigner

    Inherits ControlDesigner
    ''' <summary>
    ''' Set to the open About form so that the picture click handlers can close the form itself.
    ''' Those handlers receive the clicked picture as sender, not the form. Each close path sets the
    ''' field back to Nothing, and frmAbout clears it again after ShowDialog returns.
    ''' </summary>
    Public frmPtr As Form
    ''' <summary>
    ''' Created only when frmAbout runs with cl equal to 1 or -1. Label_Paint reads it only inside
    ''' those same two cl branches, where it moves the label beside the purchase prompt on every
    ''' repaint.
    ''' </summary>
    Dim Label6 As LinkLabel
    ''' <summary>
    ''' Holds the registration form only while InserireCodice is showing it, so that btn1_Click and
    ''' btn3_Click can close that form from a button click.
    ''' </summary>
    Dim frmInserireCodice As Form               'Form per inserire il codice di registrazione

    ''' <summary>
    ''' The boxes created here are replaced by new ones each time InserireCodice runs and are set to
    ''' Nothing afterwards. Only btn1_Click reads from these boxes, and it reads just the
    ''' registration code box; nothing in this class reads the text of the name box.
    ''' </summary>
    Dim txtNomeDellUtente As New TextBox        'Casella di testo che conterrà il nome dell'utente
    Dim txtCodiceDiRegistrazione As New TextBox 'Casella di testo che conterrà il codice di registrazione

#Region " Variabili per la Maschera: Impostazione delle proprietà"
    ''' <summary>
    ''' These editor fields are created in InitProperties and read by their own handlers and by
    ''' btnSetDefault_Click. Most of them are set back to Nothing once the property form has closed.
    ''' </summary>
    Dim nudOffsetFromExtremes As NumericUpDown                'NumericUpDown OffsetFromExtremes
    Dim nudBarWidth As NumericUpDown                          'NumericUpDown BarWidth 

    Dim cboEndRound As ComboBox                               'ComboBox EndsRound 
    ''' <summary>
    ''' A VB array bound of 1 gives two swatches: index 0 shows InactiveBarColor and index 1 shows
    ''' ActiveBarColor. Their names, col0 and col1, tell lblCol_Click which bar color to edit.
    ''' </summary>
    Dim lblCol(1) As Label                                    '2 Label colori 
    Dim cboStyle3D As ComboBox

    Dim cboBackground As ComboBox
    ''' <summary>
    ''' A bound of 3 gives four slots, but InitProperties fills only 0 to 2, with StartColor,
    ''' MiddleColor and EndColor of the background scale.
    ''' </summary>
    Dim lblBgckSclColor(3) As Label
    Dim nudBckgSclWdth As NumericUpDown
    ''' <summary>
    ''' Index 0 edits MiddleColorPercent and index 1 edits EndColorPercent. The handlers tell them
    ''' apart by the names bcnu0 and bcnu1.
    ''' </summary>
    Dim nudColorPercent(1) As NumericUpDown

    ''' <summary>
    ''' Three swatches, in this order: CursorColor, InactiveLedColor and ActiveLedColor, named col0
    ''' to col2.
    ''' </summary>
    Dim lblCursorColor(2) As Label
    Dim cboCursorType As ComboBox
    Dim lblCursorImage As Label
    ''' <summary>
    ''' Index 0 edits CursorWidth and index 1 edits CursorHeight. nudCursor_ValueChanged chooses the
    ''' target from the names l0 and l1.
    ''' </summary>
    Dim nudCursor(1) As NumericUpDown

    Dim cboDivisions As ComboBox
    ''' <summary>
    ''' Four swatches, for ArcBaseColor, MayorColor, MediumColor and MinorColor, named col0 to col3
    ''' and read by lblDivisionsColo_Click.
    ''' </summary>
    Dim lblDivisionsColo(3) As Label
    Dim nudNofD As NumericUpDown
    Dim nudDivisionWidth As NumericUpDown
    Dim nudDivisionLength As NumericUpDown

    Dim cboKeyInput As ComboBox
    Dim nudIncremet As NumericUpDown
    Dim cboKeyDecrement As ComboBox
    Dim cboKeyIncrement As ComboBox

    ''' <summary>
    ''' Index 0 edits Max, index 1 edits Min and index 2 edits Value. The handlers keep box 2's
    ''' Minimum and Maximum equal to the preview's Min and Max, so that Value stays between them.
    ''' </summary>
    Dim nudValues(2) As NumericUpDown
    Dim cboTooltip As ComboBox

    Dim cboFormat As ComboBox
    Dim nudOffsetFromBar As NumericUpDown
    Dim cboScalePosition As ComboBox
    Dim txtUnit As System.Windows.Forms.TextBox

    Private lblFontHSlider As Label
    Private btnSetDefaulti As Label
    Private cboLanguage As ComboBox
    Private cboBackgroundTransparent As ComboBox
    'Slider
    Private slider As HSlider

    ''' <summary>
    ''' The position of the value text drawn beside the pointer. Slider_MouseDown and
    ''' Slider_MouseMove compute it from the mouse coordinates.
    ''' </summary>
    Dim xText As Single
    Dim yText As Single
    ''' <summary>
    ''' Slider_MouseMove copies the preview's value to its box only while this is True.
    ''' </summary>
    Dim b_mouseDown As Boolean

    ''' <summary>
    ''' Slider_KeyDown sets this to True when the pressed key is one of the configured step keys,
    ''' and Slider_KeyUp resets it on every key release.
    ''' </summary>
    Dim KeyDecrement_KeyIncrement As Boolean = False

#End Region

    ''' <summary>
    ''' Binds the ANSI entry point of the shell's ShellExecute. Callers pass the clicked control's
    ''' window handle, the open verb and a target. nShowCmd sets how the launched window appears.
    ''' </summary>
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Long

    ''' <summary>
    ''' The collection is rebuilt on every read, so a change of Language shows up the next time the
    ''' menu is built. Captions follow the designed control's Language: any value other than Italian
    ''' or Chinese falls through to English.
    ''' </summary>
    Public Overrides ReadOnly Property Verbs() As System.ComponentModel.Design.DesignerVerbCollection

        Get

            Dim v As New System.ComponentModel.Design.DesignerVerbCollection
            Dim ss1, ss2, ss3, ss4 As String

            ' Stored on every read for Label_Paint, which draws this name as the centred title of
            ' the About box.
            NomeControllo = "HSlider"

            Dim fentetro As HSlider = CType(Control, HSlider)

            If fentetro.Language = HSlider.LocalLanguage.Italian Then
                ss1 = "Impostazione delle proprietà"
                ss2 = "Proprietà di default"
                ss3 = "Registrazione"

                ss4 = "Informazione su..."

            ElseIf fentetro.Language = HSlider.LocalLanguage.Chinese Then
                ss1 = "特性的公式化"
                ss2 = "缺省的特征"
                ss3 = "记数器"

                ss4 = "关于"
            Else
                ss1 = "Initiation of the properties"
                ss2 = "Set default properties"
                ss3 = "Register"

                ss4 = "About"
            End If

            ' Each DesignerVerb pairs a caption with the handler the designer calls when that menu
            ' entry is chosen. The handler receives the verb as sender and an empty EventArgs.
            v.Add(New DesignerVerb(ss1, AddressOf InitProperties))
            v.Add(New DesignerVerb(ss2, AddressOf SetDefaultProperties))

            ' The registration entry is left out when cl is 2. btn1_Click sets cl to 2 when a code
            ' matches cr, so the entry disappears the next time this collection is built.
            If cl <> 2 Then
                'Eccezione per la distribuzione della versione d'installazione
                v.Add(New DesignerVerb(ss3, AddressOf InserireCodice))
            End If
            v.Add(New DesignerVerb(ss4, AddressOf frmAbout))

            Return v
        End Get
    End Property
    ''' <summary>
    ''' Builds a borderless About box, shows it modally, then unhooks its handlers and disposes it.
    ''' A click on the form surface, a click on either picture, or any key closes the form;
    ''' ShowDialog then returns here and the teardown below runs.
    ''' </summary>
    Public Sub frmAbout(ByVal sender As Object, ByVal e As EventArgs)

        'Creazione del form About
        'per questo form non creo delle variabili come VAR(i form nel codice)
        'invece li creo direttamente all'interno della red

        Dim aForm As Form = New Form
        aForm.Text = "About HSlider control"
        aForm.Width = 600
        aForm.Height = 351

        ' KeyPreview sends key presses to the form's KeyDown even when a child, such as the link
        ' label, has focus. This way every key reaches img_KeyDown.
        aForm.KeyPreview = True
        aForm.FormBorderStyle = FormBorderStyle.None
        aForm.StartPosition = FormStartPosition.CenterScreen

        Dim imglef As PictureBox = New PictureBox()
        Dim asm As System.Reflection.Assembly
        asm = System.Reflection.Assembly.GetExecutingAssembly()

        Dim strImagePathleft As String = "DraleVik.About.gif"
        ' Reads the image embedded in this assembly under that resource name. If no resource has
        ' that name, the stream is Nothing and the Bitmap constructor below throws.
        Dim iostreamimglef As System.IO.Stream = asm.GetManifestResourceStream(strImagePathleft)
        imglef.Width = 250
        imglef.Height = 350
        imglef.Top = 1
        imglef.Left = 1
        imglef.Image = New System.Drawing.Bitmap(iostreamimglef)
        aForm.Controls.Add(imglef)
        ' Stored before ShowDialog so that img_DoubleClick and img_Click_ can reach the form from
        ' a picture's click.
        frmPtr = aForm

        ' Despite its name, img_DoubleClick is wired to a single Click on the left picture.
        AddHandler imglef.Click, AddressOf img_DoubleClick

        Dim imgrig As PictureBox = New PictureBox()
        Dim strImagePathrig As String = "DraleVik.Logo.gif"
        Dim iostreamimgrig As System.IO.Stream = asm.GetManifestResourceStream(strImagePathrig)
        imgrig.Width = 46
        imgrig.Height = 45
        imgrig.Top = 35
        imgrig.Left = 280
        imgrig.Image = New System.Drawing.Bitmap(iostreamimgrig)
        imgrig.Refresh()
        aForm.Controls.Add(imgrig)

        AddHandler imgrig.Click, AddressOf img_Click_

        Dim Label5 As LinkLabel = New LinkLabel
        Dim fnt5 As Font = New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Point)

        Label5.Font = fnt5
        Label5.Text = "info@sliderworks.example"
        Label5.AutoSize = True
        Label5.Top = 190
        ' Centres the label roughly over the area right of the 250-pixel picture. With the
        ' 600-pixel form and a label 250 wide, (600 + 265 - 250) / 2 = 307.5, which the Integer
        ' property stores as 308.
        Label5.Left = (((aForm.Width) + 265 - Label5.Width) / 2)

        Label5.LinkColor = Color.Blue
        Label5.ActiveLinkColor = Color.Red

        aForm.Controls.Add(Label5)
        ' The heading text is painted instead of being put in labels. Label_Paint therefore runs
        ' on every repaint, and it also moves Label6 into place at that point.
        AddHandler aForm.Paint, AddressOf Label_Paint

        AddHandler aForm.Click, AddressOf img_Click
        AddHandler aForm.KeyDown, AddressOf img_KeyDown


        AddHandler Label5.Click, AddressOf Label_Click

        ' The second link is added only in these two cl cases, which are the same cases in which
        ' Label_Paint positions it.
        If cl = 1 Or cl = -1 Then

            Label6 = New LinkLabel
            Dim fnt6 As Font = New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Point)

            Label6.Font = fnt6
            Label6.Text = "www.sliderworks.example"
            Label6.AutoSize = True

            Label6.LinkColor = Color.Blue
            Label6.ActiveLinkColor = Color.Red

            AddHandler Label6.Click, AddressOf Label6_Click

            aForm.Controls.Add(Label6)
        End If

        ' Blocks until one of the close handlers shuts the form; everything after this call is
        ' teardown.
        aForm.ShowDialog()

        RemoveHandler aForm.Paint, AddressOf Label_Paint

        RemoveHandler aForm.Click, AddressOf img_Click
        RemoveHandler aForm.KeyDown, AddressOf img_KeyDown

        RemoveHandler imglef.Click, AddressOf img_DoubleClick
        RemoveHandler imgrig.Click, AddressOf img_Click_
        RemoveHandler Label5.Click, AddressOf Label_Click

        fnt5.Dispose()
        fnt5 = Nothing
        aForm.Dispose()
        aForm = Nothing
        Label5 = Nothing

        If cl = 1 Or cl = -1 Then

            RemoveHandler Label6.Click, AddressOf Label6_Click
            Label6 = Nothing

        End If
        imglef = Nothing
        ' The streams are closed only after the form, and the Bitmaps made from them, are gone.
        ' GDI+ needs a Bitmap's source stream to stay open for as long as the Bitmap is in use.
        iostreamimglef.Close()
        iostreamimgrig.Close()
        iostreamimglef = Nothing
        frmPtr = Nothing

    End Sub
    ''' <summary>
    ''' Paints the About box text. Each string is drawn three times: white one pixel up and left,
    ''' dark gray one pixel down and right, then the coloured pass in between, which gives an
    ''' embossed look. The lower block depends on the designed control's Language and on cl: 1 draws
    ''' the evaluation text with the day count, -1 draws the expired text, and any other value draws
    ''' nothing there.
    ''' </summary>
    Private Sub Label_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)

        Dim CType1Label6 As HSlider = CType(Control, HSlider)

        'AboutLibrary
        Dim strTitle As String = "DraleVik™1.5"

        Dim graphics As Graphics = sender.CreateGraphics()

        'Part1
        Dim fnt1 As Font = New Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Point)

        ' Example of the three-pass pattern: the blue title sits at (328, 42), between its white
        ' copy at (327, 41) and its gray copy at (329, 43).
        graphics.DrawString(strTitle, fnt1, Brushes.White, 327, 41)
        graphics.DrawString(strTitle, fnt1, Brushes.DarkGray, 329, 43)
        graphics.DrawString(strTitle, fnt1, Brushes.Blue, 328, 42)

        fnt1.Dispose()
        fnt1 = Nothing

        'Part2
        Dim fnt2 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)

        graphics.DrawString("All rights reserved", fnt2, Brushes.White, 361, 74)
        graphics.DrawString("All rights reserved", fnt2, Brushes.DarkGray, 363, 76)
        graphics.DrawString("All rights reserved", fnt2, Brushes.Black, 362, 75)

        fnt2.Dispose()
        fnt2 = Nothing

        'Part2_1
        Dim fnt2_1 As Font = New Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Point)
        Dim CenteredPoint As Single
        ' Centres the control name in the 370-pixel band that starts at x = 250, right of the
        ' picture. A name that measures 170 pixels starts at 250 + (370 - 170) / 2 = 350.
        CenteredPoint = 250 + ((370 - graphics.MeasureString(NomeControllo, fnt2_1).Width) / 2)

        graphics.DrawString(NomeControllo, fnt2_1, Brushes.White, CenteredPoint, 109)
        graphics.DrawString(NomeControllo, fnt2_1, Brushes.DarkGray, CenteredPoint + 2, 111)
        graphics.DrawString(NomeControllo, fnt2_1, Brushes.Brown, CenteredPoint + 1, 110)

        fnt2_1.Dispose()
        fnt2_1 = Nothing

        'Part3
        Dim fnt3 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)

        graphics.DrawString("Copyright © 2007", fnt3, Brushes.White, 367, 159)
        graphics.DrawString("Copyright © 2007", fnt3, Brushes.DarkGray, 369, 161)
        graphics.DrawString("Copyright © 2007", fnt3, Brushes.Red, 368, 160)


        fnt3.Dispose()
        fnt3 = Nothing

        'Part6
        If CType1Label6.Language = HSlider.LocalLanguage.Italian Then


            ' Only when cl is 1 do Italian texts show the day count and the purchase prompt. The
            ' font is created and disposed inside the branch so that no GDI handle outlives the
            ' paint.
            If cl = 1 Then

                Dim fnt6 As Font = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Point)

                graphics.DrawString("Copia di valutazione", fnt6, Brushes.White, 300, 235)
                graphics.DrawString("Copia di valutazione", fnt6, Brushes.DarkGray, 302, 237)
                graphics.DrawString("Copia di valutazione", fnt6, Brushes.Crimson, 301, 236)

                fnt6.Dispose()
                fnt6 = Nothing

                Dim fnt7 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)

                ' DateDiff counts whole days from the first date to the second. It compares today,
                ' passed through Data_in_ITA and AnnoMeseGiorno, with the value GetReg returns for
                ' scdnz, passed through AnnoMeseGiorno. A stored date 12 days ahead gives 12, and
                ' one already past gives a negative count.
                Dim nGiorni As String = CStr(DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz")))))

                graphics.DrawString("Ti rimangono " & nGiorni & " giorni di prova", fnt7, Brushes.White, 313, 270)

                graphics.DrawString("Ti rimangono " & nGiorni & " giorni di prova", fnt7, Brushes.DarkGray, 315, 272)
                graphics.DrawString("Ti rimangono " & nGiorni & " giorni di prova", fnt7, Brushes.Black, 314, 271)

                graphics.DrawString("Acquista la licenza presso:", fnt7, Brushes.White, 264, 295)
                graphics.DrawString("Acquista la licenza presso:", fnt7, Brushes.DarkGray, 266, 297)
                graphics.DrawString("Acquista la licenza presso:", fnt7, Brushes.Purple, 265, 296)

                ' Set on every paint, so the link always ends up 284 pixels plus the measured
                ' prompt width from the left edge, on the prompt's line at y = 295.
                Label6.Top = 295
                Label6.Left = 284 + graphics.MeasureString("Buys the licence near:", fnt7).Width

                fnt7.Dispose()
                fnt7 = Nothing
            End If

            ' When cl is -1, the expired text replaces the day count and the same purchase prompt
            ' follows it.
            If cl = -1 Then


                Dim fnt6 As Font = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Point)

                graphics.DrawString("LA TUA LICENZA E' SCADUTA", fnt6, Brushes.White, 285, 265)
                graphics.DrawString("LA TUA LICENZA E' SCADUTA", fnt6, Brushes.DarkGray, 287, 267)
                graphics.DrawString("LA TUA LICENZA E' SCADUTA", fnt6, Brushes.Black, 286, 266)

                fnt6.Dispose()
                fnt6 = Nothing

                Dim fnt7 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)

                graphics.DrawString("Acquista la licenza presso:", fnt7, Brushes.White, 264, 295)
                graphics.DrawString("Acquista la licenza presso:", fnt7, Brushes.DarkGray, 266, 297)
                graphics.DrawString("Acquista la licenza presso:", fnt7, Brushes.Purple, 265, 296)

                Label6.Top = 295
                Label6.Left = 284 + graphics.MeasureString("Buys the licence near:", fnt7).Width

                fnt7.Dispose()
                fnt7 = Nothing
            End If
        ElseIf CType1Label6.Language = HSlider.LocalLanguage.Chinese Then


            If cl = 1 Then

                Dim fnt6 As Font = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Point)

                graphics.DrawString("评估拷贝", fnt6, Brushes.White, 368, 235)
                graphics.DrawString("评估拷贝", fnt6, Brushes.DarkGray, 370, 237)
                graphics.DrawString("评估拷贝", fnt6, Brushes.Crimson, 369, 236)

                fnt6.Dispose()
                fnt6 = Nothing

                Dim fnt7 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)

                Dim nGiorni As String = CStr(DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz")))))

                graphics.DrawString("他们保留 " & nGiorni & " 几天测试", fnt7, Brushes.White, 342, 270)

                graphics.DrawString("他们保留 " & nGiorni & " 几天测试", fnt7, Brushes.DarkGray, 344, 272)
                graphics.DrawString("他们保留 " & nGiorni & " 几天测试", fnt7, Brushes.Black, 343, 271)

                fnt7.Dispose()
                fnt7 = Nothing

                Dim fnt8 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)

                graphics.DrawString("买执照近 :", fnt8, Brushes.White, 316, 295)
                graphics.DrawString("买执照近 :", fnt8, Brushes.DarkGray, 318, 297)
                graphics.DrawString("买执照近 :", fnt8, Brushes.Purple, 317, 296)

                Label6.Top = 295
                ' Here the link sits 10 pixels past the end of the prompt. Its position is
                ' measured from x = 320 using the same string that was drawn.
                Label6.Left = 320 + graphics.MeasureString("买执照近 :", fnt8).Width + 10

                fnt8.Dispose()
                fnt8 = Nothing
            End If

            If cl = -1 Then


                Dim fnt6 As Font = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Point)

                graphics.DrawString("您的执照到期", fnt6, Brushes.White, 352, 265)
                graphics.DrawString("您的执照到期", fnt6, Brushes.DarkGray, 354, 267)
                graphics.DrawString("您的执照到期", fnt6, Brushes.Black, 353, 266)

                fnt6.Dispose()
                fnt6 = Nothing

                Dim fnt7 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)

                graphics.DrawString("买执照近:", fnt7, Brushes.White, 316, 295)
                graphics.DrawString("买执照近:", fnt7, Brushes.DarkGray, 318, 297)
                graphics.DrawString("买执照近:", fnt7, Brushes.Purple, 317, 296)

                Label6.Top = 295
                Label6.Left = 320 + graphics.MeasureString("买执照近:", fnt7).Width + 10

                fnt7.Dispose()
                fnt7 = Nothing
            End If
        Else


            If cl = 1 Then

                Dim fnt6 As Font = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Point)

                graphics.DrawString("Evaluation copy", fnt6, Brushes.White, 325, 235)
                graphics.DrawString("Evaluation copy", fnt6, Brushes.DarkGray, 327, 237)
                graphics.DrawString("Evaluation copy", fnt6, Brushes.Crimson, 326, 236)

                fnt6.Dispose()
                fnt6 = Nothing

                Dim fnt7 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)

                Dim nGiorni As String = CStr(DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz")))))

                graphics.DrawString("They remain " & nGiorni & " days of test", fnt7, Brushes.White, 325, 270)

                graphics.DrawString("They remain " & nGiorni & " days of test", fnt7, Brushes.DarkGray, 327, 272)
                graphics.DrawString("They remain " & nGiorni & " days of test", fnt7, Brushes.Black, 326, 271)

                fnt7.Dispose()
                fnt7 = Nothing

                Dim fnt8 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)

                graphics.DrawString("Buys the licence near:", fnt8, Brushes.White, 286, 295)
                graphics.DrawString("Buys the licence near:", fnt8, Brushes.DarkGray, 288, 297)
                graphics.DrawString("Buys the licence near:", fnt8, Brushes.Purple, 287, 296)

                Label6.Top = 295
                ' With a prompt that measures 190 pixels, the link's Left becomes 270 + 190 + 10 =
                ' 470.
                Label6.Left = 270 + graphics.MeasureString("Buys the licence near:", fnt8).Width + 10

                fnt8.Dispose()
                fnt8 = Nothing
            End If

            If cl = -1 Then


                Dim fnt6 As Font = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Point)


                graphics.DrawString("YOUR LICENSE IS EXPIRED", fnt6, Brushes.White, 292, 265)
                graphics.DrawString("YOUR LICENSE IS EXPIRED", fnt6, Brushes.DarkGray, 294, 267)
                graphics.DrawString("YOUR LICENSE IS EXPIRED", fnt6, Brushes.Black, 293, 266)

                fnt6.Dispose()
                fnt6 = Nothing

                Dim fnt7 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)

                graphics.DrawString("Buys the licence near:", fnt7, Brushes.White, 286, 295)
                graphics.DrawString("Buys the licence near:", fnt7, Brushes.DarkGray, 288, 297)
                graphics.DrawString("Buys the licence near:", fnt7, Brushes.Purple, 287, 296)

                Label6.Top = 295
                Label6.Left = 270 + graphics.MeasureString("Buys the licence near:", fnt7).Width + 10

                fnt7.Dispose()
                fnt7 = Nothing
            End If
        End If


        ' Disposes the Graphics that CreateGraphics returned. The Graphics in the PaintEventArgs
        ' is not used here, and the framework looks after it.
        graphics.Dispose()
    End Sub
    ''' <summary>
    ''' Returns the stored value for the key scdnz or adss, after passing it through Laoruode. Any
    ''' other key name gives an empty string. A missing SOFTWARE\CILFLDT key under
    ''' HKEY_LOCAL_MACHINE also gives an empty string, and it first shows an error box. The subkey
    ''' is opened for writing, although this method only reads from it.
    ''' </summary>
    Public Function GetReg(ByVal Key As String) As String
        Dim tmpa As String = ""
        Dim keyyewa As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)

        If Not IsNothing(keyyewa) Then
            If Key = "scdnz" Then
                tmpa = Laoruode(keyyewa.GetValue("scdnz"))
            ElseIf Key = "adss" Then
                tmpa = Laoruode(keyyewa.GetValue("adss"))
            End If
            ' The key is closed only in the branch where it was opened. When OpenSubKey returned
            ' Nothing, there is nothing to close.
            keyyewa.Close()
        Else
            MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
        End If
        Return tmpa
    End Function
    ''' <summary>
    ''' Wired to the About form's own Click, so sender is the form and the late-bound close shuts
    ''' it. ShowDialog in frmAbout then returns.
    ''' </summary>
    Private Sub img_Click(ByVal sender As Object, ByVal e As EventArgs)

        sender.close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Wired to the left picture's Click. The picture is the sender here, so the form is reached
    ''' through frmPtr.
    ''' </summary>
    Private Sub img_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)

        frmPtr.Close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Wired to the right picture's Click, and closes the form through frmPtr in the same way as
    ''' img_DoubleClick.
    ''' </summary>
    Private Sub img_Click_(ByVal sender As Object, ByVal e As EventArgs)

        frmPtr.Close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Wired to the form's KeyDown, so any key closes the About box. KeyPreview guarantees the form
    ''' receives the key.
    ''' </summary>
    Private Sub img_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        sender.close()
        frmPtr = Nothing

    End Sub
    ''' <summary>
    ''' Asks the shell to open a new mail message with a preset subject, using the mailto handler.
    ''' An nShowCmd of 5 shows the launched window at its current size and position.
    ''' </summary>
    Private Sub Label_Click(ByVal sender As Object, ByVal e As EventArgs)

        ShellExecute(sender.Handle, "open", "mailto:info@sliderworks.example?subject=Comunications on the DraleVik controls", Nothing, Nothing, 5)
    End Sub
    ''' <summary>
    ''' Opens the site in the default browser. An nShowCmd of 1 shows the launched window normally.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As Object, ByVal e As EventArgs)

        ShellExecute(sender.Handle, "open", "http://www.sliderworks.example", Nothing, Nothing, 1)


    End Sub
    ''' <summary>
    ''' Shows the modal registration dialog: two text boxes, then OK, Buy Now and Cancel buttons
    ''' whose captions follow the designed control's Language. After ShowDialog returns, the button
    ''' and paint handlers are removed and the form, its font and the shared fields are released.
    ''' </summary>
    Public Sub InserireCodice(ByVal sender As Object, ByVal e As EventArgs)


        Dim CType1Label6 As HSlider = CType(Control, HSlider)


        Dim btn1 As Button
        Dim btn2 As Button
        Dim btn3 As Button

        Dim frm As New Form
        frm.Width = 500
        frm.Height = 250
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.MaximizeBox = False
        frm.MinimizeBox = False
        frm.FormBorderStyle = FormBorderStyle.FixedSingle

        AddHandler frm.Paint, AddressOf frmPaint


        Dim fnt6 As Font = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point)

        txtNomeDellUtente = New TextBox()
        ' Both boxes start at x = 113, leaving room for the captions that frmPaint draws at x = 0
        ' to 6. They sit at y = 100 and y = 140, lining up with those captions at 102 and 143.
        txtNomeDellUtente.Location = New Point(113, 100)
        txtNomeDellUtente.Width = 375
        frm.Controls.Add(txtNomeDellUtente)

        txtCodiceDiRegistrazione = New TextBox()
        txtCodiceDiRegistrazione.Location = New Point(113, 140)
        txtCodiceDiRegistrazione.Width = 375
        frm.Controls.Add(txtCodiceDiRegistrazione)

        btn1 = New Button()
        If CType1Label6.Language = HSlider.LocalLanguage.Italian Then
            btn1.Text = "&OK"
        ElseIf CType1Label6.Language = HSlider.LocalLanguage.Chinese Then
            btn1.Text = "好"
        Else
            btn1.Text = "&OK"

        End If
        btn1.Location = New Point(37, 190)
        btn1.Width = 100
        AddHandler btn1.Click, AddressOf btn1_Click
        frm.Controls.Add(btn1)

        btn2 = New Button()
        If CType1Label6.Language = HSlider.LocalLanguage.Italian Then
            btn2.Text = "&Acquista ora"
        ElseIf CType1Label6.Language = HSlider.LocalLanguage.Chinese Then
            btn2.Text = "现在购买"
        Else
            btn2.Text = "&Buy Now"

        End If
        btn2.Location = New Point(197, 190)
        btn2.Width = 100
        AddHandler btn2.Click, AddressOf btn2_Click
        frm.Controls.Add(btn2)

        btn3 = New Button()
        If CType1Label6.Language = HSlider.LocalLanguage.Italian Then
            btn3.Text = "&Cancella"
        ElseIf CType1Label6.Language = HSlider.LocalLanguage.Chinese Then
            btn3.Text = "取消"
        Else
            btn3.Text = "&Cancel"

        End If
        btn3.Location = New Point(357, 190)
        btn3.Width = 100
        AddHandler btn3.Click, AddressOf btn3_Click
        frm.Controls.Add(btn3)

        ' Published before ShowDialog so that the button handlers can close this form.
        frmInserireCodice = frm

        ' Stays open until btn1_Click accepts a code, btn3_Click cancels, or the user closes the
        ' window. An unrecognised code leaves it open.
        frm.ShowDialog()

        RemoveHandler frm.Paint, AddressOf frmPaint
        RemoveHandler btn1.Click, AddressOf btn1_Click
        RemoveHandler btn2.Click, AddressOf btn2_Click
        RemoveHandler btn3.Click, AddressOf btn3_Click

        txtNomeDellUtente = Nothing
        txtCodiceDiRegistrazione = Nothing
        btn1 = Nothing
        btn2 = Nothing
        btn3 = Nothing

        fnt6.Dispose()
        fnt6 = Nothing
        frm.Dispose()
        frm = Nothing
        frmInserireCodice = Nothing

    End Sub
    ''' <summary>
    ''' Draws the localized instructions and field captions on the registration form at every
    ''' repaint. The paragraph uses the same three-pass embossed text as the About box; the two
    ''' captions are drawn once in black.
    ''' </summary>
    Private Sub frmPaint(ByVal sender As Object, ByVal e As PaintEventArgs)

        Dim graphics As Graphics = sender.CreateGraphics()

        Dim fnt6 As Font = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point)

        Dim CType1Label6 As HSlider = CType(Control, HSlider)
        If CType1Label6.Language = HSlider.LocalLanguage.Italian Then
            graphics.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", fnt6, Brushes.White, 3, 20)
            graphics.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", fnt6, Brushes.DarkGray, 5, 22)
            graphics.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", fnt6, Brushes.Black, 4, 21)

            graphics.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", fnt6, Brushes.White, 3, 35)
            graphics.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", fnt6, Brushes.DarkGray, 5, 37)
            graphics.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", fnt6, Brushes.Black, 4, 36)

            graphics.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", fnt6, Brushes.White, 3, 50)
            graphics.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", fnt6, Brushes.DarkGray, 5, 52)
            graphics.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", fnt6, Brushes.Black, 4, 51)

            graphics.DrawString("zione.", fnt6, Brushes.White, 3, 64)
            graphics.DrawString("zione.", fnt6, Brushes.DarkGray, 5, 66)
            graphics.DrawString("zione.", fnt6, Brushes.Black, 4, 65)

            ' The captions sit just left of the text boxes at x = 113, two to three pixels lower
            ' than each box's top.
            graphics.DrawString("Nome utente:", fnt6, Brushes.Black, 0, 102)
            graphics.DrawString("Codice di registraz.:", fnt6, Brushes.Black, 0, 143)


        ElseIf CType1Label6.Language = HSlider.LocalLanguage.Chinese Then
            graphics.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", fnt6, Brushes.White, 0, 20)
            graphics.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", fnt6, Brushes.DarkGray, 2, 22)
            graphics.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", fnt6, Brushes.Black, 1, 21)

            graphics.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", fnt6, Brushes.White, 0, 35)
            graphics.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", fnt6, Brushes.DarkGray, 2, 37)
            graphics.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", fnt6, Brushes.Black, 1, 36)

            graphics.DrawString("用户名     :", fnt6, Brushes.Black, 6, 102)
            graphics.DrawString("注册代码 :", fnt6, Brushes.Black, 6, 143)
        Else
            graphics.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", fnt6, Brushes.White, 0, 20)
            graphics.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", fnt6, Brushes.DarkGray, 2, 22)
            graphics.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", fnt6, Brushes.Black, 1, 21)

            graphics.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", fnt6, Brushes.White, 0, 35)
            graphics.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", fnt6, Brushes.DarkGray, 2, 37)
            graphics.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", fnt6, Brushes.Black, 1, 36)

            graphics.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", fnt6, Brushes.White, 0, 50)
            graphics.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", fnt6, Brushes.DarkGray, 2, 52)
            graphics.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", fnt6, Brushes.Black, 1, 51)

            graphics.DrawString("User name:", fnt6, Brushes.Black, 6, 102)
            graphics.DrawString("Registration code:", fnt6, Brushes.Black, 6, 143)
        End If

        fnt6.Dispose()
        fnt6 = Nothing
        graphics.Dispose()
    End Sub
    ''' <summary>
    ''' Compares the lowercased text of the registration code box with cr, then with the words
    ''' inizio and scaduto. Each match shows a localized message, writes the stored values, sets cl
    ''' and closes the dialog. Any other text beeps, reports an invalid code and leaves the dialog
    ''' open with nothing written.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As Object, ByVal e As EventArgs)

        ' Despite the variable's name, the text comes from the registration code box, not the user
        ' name box.
        Dim NomeDellUtenteDigitatoDallUtente As String = txtCodiceDiRegistrazione.Text.ToLower


        Dim registro As Microsoft.Win32.RegistryKey

        ' A file path in the Windows system directory. Each successful branch passes it to Xie
        ' together with the value being stored.
        Dim qr As String = System.Environment.SystemDirectory & "\zalicen.dll"

        Dim CType1Label6 As HSlider = CType(Control, HSlider)

        ' The input is lowercased before the comparison. A code typed in upper case therefore
        ' matches only if cr holds the lower-case form.
        If NomeDellUtenteDigitatoDallUtente = cr Then
            Beep()
            If CType1Label6.Language = HSlider.LocalLanguage.Italian Then

                MsgBox("Grazie per avere scelto DraleVik.", MsgBoxStyle.OkOnly, "Register")
            ElseIf CType1Label6.Language = HSlider.LocalLanguage.Chinese Then

                MsgBox("有感谢挑选DraleVik。", MsgBoxStyle.OkOnly, "Register")
            Else

                MsgBox("Thanks to have choice DraleVik.", MsgBoxStyle.OkOnly, "Register")
            End If

            'Scrittura
            Xie(qr, lc)
            ' Writes the value, passed through Shenmide, to the scdnz entry that GetReg later
            ' reads back through Laoruode.
            registro = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            registro.SetValue("scdnz", Shenmide(lc))
            registro.Close()

            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(lc))

            ' Setting cl to 2 removes the registration verb the next time Verbs is read.
            cl = 2
            frmInserireCodice.Close()

        ElseIf NomeDellUtenteDigitatoDallUtente = "inizio" Then

            Beep()

            If CType1Label6.Language = HSlider.LocalLanguage.Italian Then

                MsgBox("Reimpostato le condizioni iniziali di licenza.", MsgBoxStyle.OkOnly, "Register")
            ElseIf CType1Label6.Language = HSlider.LocalLanguage.Chinese Then

                MsgBox("设立牌照的最初的条件。", MsgBoxStyle.OkOnly, "Register")
            Else

                MsgBox("Set up the initial conditions of license.", MsgBoxStyle.OkOnly, "Register")
            End If

            registro = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)

            ' The date stored in scdnz is today's date plus 30 days. adss receives today's date;
            ' both pass through Data_in_ITA and Shenmide before they are written.
            Dim ORA As Date = (Now.Date).AddDays(30)
            registro.SetValue("scdnz", Shenmide(Data_in_ITA(ORA)))
            registro.SetValue("adss", Shenmide(Data_in_ITA(Now)))
            registro.Close()
            registro = Nothing

            ' Xie receives the date in its Data_in_ITA text form, while the registry and the saved
            ' key receive the Shenmide form.
            Xie(qr, Data_in_ITA(ORA))

            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(Data_in_ITA(ORA)))


            ORA = Nothing

            ' A cl of 1 selects the evaluation branches in Label_Paint, so the About box then
            ' shows the day count derived from the new scdnz value.
            cl = 1
            frmInserireCodice.Close()

        ElseIf NomeDellUtenteDigitatoDallUtente = "scaduto" Then

            Beep()
            If CType1Label6.Language = HSlider.LocalLanguage.Italian Then

                MsgBox("Impostato le condizioni di licenza scaduta.", MsgBoxStyle.OkOnly, "Register")
            ElseIf CType1Label6.Language = HSlider.LocalLanguage.Chinese Then

                MsgBox("设定过期的执照的条件。", MsgBoxStyle.OkOnly, "Register")
            Else

                MsgBox("Set up the conditions of expired licence.", MsgBoxStyle.OkOnly, "Register")
            End If

            Xie(qr, ls)

            registro = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            registro.SetValue("scdnz", Shenmide(ls))
            registro.Close()

            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(ls))

            ' A cl of -1 selects the expired-text branches in Label_Paint and keeps the
            ' registration verb in the menu.
            cl = -1
            frmInserireCodice.Close()

        Else

            ' No stored value changes and the dialog stays open, so the code can be corrected and
            ' OK pressed again.
            Beep()

            If CType1Label6.Language = HSlider.LocalLanguage.Italian Then
                MsgBox("Codice non valido.", MsgBoxStyle.OkOnly)
            ElseIf CType1Label6.Language = HSlider.LocalLanguage.Chinese Then
                MsgBox("无效代码。", MsgBoxStyle.OkOnly)
            Else
                MsgBox("Not valid code.", MsgBoxStyle.OkOnly)
            End If

        End If

        qr = Nothing
        registro = Nothing

    End Sub
    ''' <summary>
    ''' Opens the purchase site in the default browser. The registration dialog stays open behind
    ''' it.
    ''' </summary>
    Private Sub btn2_Click(ByVal sender As Object, ByVal e As EventArgs)

        ShellExecute(sender.Handle, "open", "http://www.sliderworks.example", Nothing, Nothing, 1)

    End Sub
    ''' <summary>
    ''' Closing the modal form makes ShowDialog in InserireCodice return and run its cleanup.
    ''' </summary>
    Private Sub btn3_Click(ByVal sender As Object, ByVal e As EventArgs)

        frmInserireCodice.Close()

    End Sub

    ''' <summary>
    ''' Assigns KeyInput on the designed control using the designer notification pattern. The
    ''' PropertyDescriptor is looked up by name; RaiseComponentChanging is sent before the write,
    ''' and RaiseComponentChanged is sent after it with the old and new values. The designer host
    ''' uses these notifications to mark the document as modified and to record undo. A plain
    ''' assignment would change the control without either.
    ''' </summary>
    Private Sub Chg_KeyInput(ByVal value As HSliderKeyInput)

        Dim propDescriptor As PropertyDescriptor
        Dim oldValue As HSliderKeyInput
        Dim props As PropertyDescriptorCollection
        Dim CType1 As HSlider = CType(Control, HSlider)

        props = TypeDescriptor.GetProperties(CType1)
        ' Passing True makes the name lookup ignore case.
        propDescriptor = props.Find("KeyInput", True)
        RaiseComponentChanging(propDescriptor)

        ' The old value is read before the assignment so both values can be reported. The new
        ' value is read back from the control, so any adjustment its setter makes is what gets
        ' reported.
        oldValue = CType1.KeyInput
        'assign the new value
        CType1.KeyInput = value
        'Send notifications that the property changed
        RaiseComponentChanged(propDescriptor, oldValue, CType1.KeyInput)

    End Sub
    ''' <summary>
    ''' Applies the same changing, set and changed sequence as Chg_KeyInput, here to the Values
    ''' group with its Max, Min, Value and Tooltip.
    ''' </summary>
    Private Sub Chg_Values(ByVal value As HSliderValues)

        Dim propDescriptor As PropertyDescriptor
        Dim oldValue As HSliderValues
        Dim props As PropertyDescriptorCollection
        Dim CType1 As HSlider = CType(Control, HSlider)

        props = TypeDescriptor.GetProperties(CType1)
        propDescriptor = props.Find("Values", True)
        RaiseComponentChanging(propDescriptor)

        oldValue = CType1.Values
        'assign the new value
        CType1.Values = value
        'Send notifications that the property changed
        RaiseComponentChanged(propDescriptor, oldValue, CType1.Values)

    End Sub
    ''' <summary>
    ''' Applies the same notification sequence to the ScaleProperties group: Format, OffsetFromBar,
    ''' ScalePosition and Unit.
    ''' </summary>
    Private Sub Chg_ScaleProperties(ByVal value As HSliderScaleMeasurement)

        Dim propDescriptor As PropertyDescriptor
        Dim oldValue As HSliderScaleMeasurement
        Dim props As PropertyDescriptorCollection
        Dim CType1 As HSlider = CType(Control, HSlider)

        props = TypeDescriptor.GetProperties(CType1)
        propDescriptor = props.Find("ScaleProperties", True)
        RaiseComponentChanging(propDescriptor)

        oldValue = CType1.ScaleProperties
        'assign the new value
        CType1.ScaleProperties = value
        'Send notifications that the property changed
        RaiseComponentChanged(propDescriptor, oldValue, CType1.ScaleProperties)

    End Sub
    ''' <summary>
    ''' Takes a Byte and assigns it to Language, relying on implicit conversion to the enum.
    ''' SetDefaultProperties and btnSetDefault_Click both pass 1.
    ''' </summary>
    Private Sub Chg_Language(ByVal value As Byte)

        Dim propDescriptor As PropertyDescriptor
        Dim oldValue As Byte
        Dim props As PropertyDescriptorCollection
        Dim CType1 As HSlider = CType(Control, HSlider)

        props = TypeDescriptor.GetProperties(CType1)
        propDescriptor = props.Find("Language", True)
        RaiseComponentChanging(propDescriptor)

        oldValue = CType1.Language
        'assign the new value
        CType1.Language = value
        'Send notifications that the property changed
        RaiseComponentChanged(propDescriptor, oldValue, CType1.Language)

    End Sub
    ''' <summary>
    ''' Applies the same notification sequence to BackgroundTransparent. InitProperties calls it
    ''' after the form closes, to report what cboBackgroundTransparent assigned directly.
    ''' </summary>
    Private Sub Chg_BackgroundTransparent(ByVal value As Boolean)

        Dim propDescriptor As PropertyDescriptor
        Dim oldValue As Boolean
        Dim props As PropertyDescriptorCollection
        Dim CType1 As HSlider = CType(Control, HSlider)

        props = TypeDescriptor.GetProperties(CType1)
        propDescriptor = props.Find("BackgroundTransparent", True)
        RaiseComponentChanging(propDescriptor)

        oldValue = CType1.BackgroundTransparent
        'assign the new value
        CType1.BackgroundTransparent = value
        'Send notifications that the property changed
        RaiseComponentChanged(propDescriptor, oldValue, CType1.BackgroundTransparent)

    End Sub
    ''' <summary>
    ''' Applies the same notification sequence to the whole Appearance group. InitProperties calls
    ''' it after the form closes, and SetDefaultProperties calls it with a new default instance.
    ''' </summary>
    Private Sub Chg_Appearance(ByVal value As HSliderAppearance)

        Dim propDescriptor As PropertyDescriptor
        Dim oldValue As HSliderAppearance
        Dim props As PropertyDescriptorCollection
        Dim CType1 As HSlider = CType(Control, HSlider)

        props = TypeDescriptor.GetProperties(CType1)
        propDescriptor = props.Find("Appearance", True)
        RaiseComponentChanging(propDescriptor)

        oldValue = CType1.Appearance
        'assign the new value
        CType1.Appearance = value
        'Send notifications that the property changed
        RaiseComponentChanged(propDescriptor, oldValue, CType1.Appearance)

    End Sub
    ''' <summary>
    ''' Applies the same notification sequence to Font. lblFontHSlider_Click and btnSetDefault_Click
    ''' call it, so those font changes reach the designed control while the form is still open.
    ''' </summary>
    Private Sub Chg_Font(ByVal value As Font)

        Dim propDescriptor As PropertyDescriptor
        Dim oldValue As Font
        Dim props As PropertyDescriptorCollection
        Dim CType1 As HSlider = CType(Control, HSlider)

        props = TypeDescriptor.GetProperties(CType1)
        propDescriptor = props.Find("Font", True)
        RaiseComponentChanging(propDescriptor)

        oldValue = CType1.Font
        'assign the new value
        CType1.Font = value
        'Send notifications that the property changed
        RaiseComponentChanged(propDescriptor, oldValue, CType1.Font)

    End Sub
    ''' <summary>
    ''' Applies the same notification sequence to ForeColor, paired with Chg_Font wherever the font
    ''' dialog or the default reset changes the text color.
    ''' </summary>
    Private Sub Chg_ForeColor(ByVal value As Color)

        Dim propDescriptor As PropertyDescriptor
        Dim oldValue As Color
        Dim props As PropertyDescriptorCollection
        Dim CType1 As HSlider = CType(Control, HSlider)

        props = TypeDescriptor.GetProperties(CType1)
        propDescriptor = props.Find("ForeColor", True)
        RaiseComponentChanging(propDescriptor)

        oldValue = CType1.ForeColor
        'assign the new value
        CType1.ForeColor = value
        'Send notifications that the property changed
        RaiseComponentChanged(propDescriptor, oldValue, CType1.ForeColor)

        propDescriptor = props.Find("BackColor", True)

    End Sub
    ''' <summary>
    ''' Applies the same notification sequence to BackColor. btnSetDefault_Click and
    ''' SetDefaultProperties use it to make the background transparent.
    ''' </summary>
    Private Sub Chg_BackColor(ByVal value As Color)

        Dim propDescriptor As PropertyDescriptor
        Dim oldValue As Color
        Dim props As PropertyDescriptorCollection
        Dim CType1 As HSlider = CType(Control, HSlider)

        props = TypeDescriptor.GetProperties(CType1)
        propDescriptor = props.Find("BackColor", True)
        RaiseComponentChanging(propDescriptor)

        oldValue = CType1.BackColor
        'assign the new value
        CType1.BackColor = value
        'Send notifications that the property changed
        RaiseComponentChanged(propDescriptor, oldValue, CType1.BackColor)

    End Sub

    ''' <summary>
    ''' Resets the designed control's property groups to fixed defaults through the Chg_ helpers, so
    ''' the host is told about each reset, then repaints the control.
    ''' </summary>
    Public Sub SetDefaultProperties(ByVal sender As Object, ByVal e As EventArgs)

        ' With On Error Resume Next, a step that throws is skipped silently and the remaining
        ' groups are still reset.
        On Error Resume Next
        Chg_BackgroundTransparent(False)
        Chg_KeyInput(New HSliderKeyInput(1, HSliderKeyInput.Keys.PageDown, HSliderKeyInput.Keys.PageUp, False))
        Chg_Language(1)
        Chg_ScaleProperties(New HSliderScaleMeasurement("Default", 7, HSliderScaleMeasurement.ScalePositions.Both, ""))

        Dim HSlideroLabel_Appearance As HSlider = CType(Control, HSlider)
        ' The arguments are positional, in HSliderAppearance's constructor order: bar sizes, end
        ' rounding, colors, background-scale values, divisions, the Nothing cursor image, the Led
        ' cursor type and its size and color. Any reordering must follow that constructor.
        Chg_Appearance(New HSliderAppearance(10, 10, HSliderAppearance.EndRound.None, Color.Gray, Color.Red, True, False, 20, Color.Yellow, 33, Color.Blue, Color.Red, 33, Color.Black, True, 15, Color.Black, Color.Black, Color.Black, 1, 10, Color.Lime, Color.Gray, 20, Nothing, SliderCursors.Led, 20, Color.Green))

        Chg_Values(New HSliderValues(100, 0, True, 0))
        Chg_ForeColor(Color.Black)
        Chg_BackColor(Color.Transparent)

        Chg_Font(New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Point))

        'refresh del slider
        Control.Refresh()

    End Sub
    ''' <summary>
    ''' Opens the modal property form. A new HSlider preview copies the designed control's settings
    ''' and sits at the form's top left, at the control's size. Labels and editors are laid out in
    ''' two columns to its right; each editor starts from the preview's value, and its handler is
    ''' attached only after that value is set. Once the form closes, the handlers are removed, the
    ''' fields are released, and the designed control's groups are sent through the Chg_ helpers
    ''' before it repaints.
    ''' </summary>
    Public Sub InitProperties(ByVal sender As Object, ByVal e As EventArgs)


        IniziaProprieta = True

        Dim btn0 As Button
        Dim frm As Form

        Dim lbl As Label

        Dim i As Byte
        Dim j As Byte
        Dim k As Byte
        Dim d As Byte
        Dim foot As Byte

        'Slider
        Dim previewSlider As HSlider

        Dim HSliderControl As HSlider = CType(Control, HSlider)

        previewSlider = New HSlider


        'Appearance
        previewSlider.Appearance = HSliderControl.Appearance
        previewSlider.Top = 0
        previewSlider.Left = 0

        ' The preview has the same size as the designed control, so the editor columns placed from
        ' Control.Width + 10 begin just right of it.
        previewSlider.Size = Control.Size
        previewSlider.Font = Control.Font
        previewSlider.ForeColor = Control.ForeColor
        previewSlider.Values = HSliderControl.Values
        previewSlider.KeyInput = HSliderControl.KeyInput
        previewSlider.ScaleProperties = HSliderControl.ScaleProperties
        previewSlider.BackgroundTransparent = HSliderControl.BackgroundTransparent
        previewSlider.Language = HSliderControl.Language

        previewSlider.Font = HSliderControl.Font
        previewSlider.ForeColor = HSliderControl.ForeColor
        previewSlider.BackgroundImage = HSliderControl.BackgroundImage


        frm = New Form
        ' The extra 445 pixels hold two label and editor pairs: labels at +10 and +225, and
        ' 100-wide editors at +120 and +335. The last editor's right edge is therefore
        ' Control.Width + 435. For a 200-pixel control the form is 645 wide.
        frm.Width = Control.Width + 445

        ' A height of 670 leaves room below the lowest editor row, DivisionLength at y = 617. A
        ' taller control gives the form its own height, and AutoScroll adds scroll bars if the
        ' content overflows.
        If Control.Height < 670 Then
            frm.Height = 670
        Else
            frm.Height = Control.Height
        End If

        frm.StartPosition = FormStartPosition.CenterScreen

        frm.AutoScroll = True

        frm.Text = "Set HSlider's Properties"

        ' frm_Load runs as the form is first shown, and only then are the two key-selection boxes
        ' hooked.
        AddHandler frm.Load, AddressOf frm_Load

        ' Most editor handlers write through this field. It has to be set before ShowDialog, and
        ' it stays valid only until InitProperties clears it at the end.
        slider = previewSlider


        frm.Controls.Add(previewSlider)

        ' The mouse and key handlers keep the Value box in step with the preview while it is
        ' dragged or stepped with the keyboard.
        AddHandler previewSlider.MouseDown, AddressOf Slider_MouseDown
        AddHandler previewSlider.MouseMove, AddressOf Slider_MouseMove
        AddHandler previewSlider.MouseUp, AddressOf Slider_MouseUp

        AddHandler previewSlider.KeyDown, AddressOf Slider_KeyDown
        AddHandler previewSlider.KeyUp, AddressOf Slider_KeyUp

        '***************************************** Appearance***********************************

        '0 EndsRound**************************************************************************
        Dim lblEndRound As Label = New Label
        lblEndRound.ForeColor = Color.Blue
        lblEndRound.AutoSize = True
        lblEndRound.Location = New Point(Control.Width + 10, 2)
        lblEndRound.Text = "EndsRound"
        frm.Controls.Add(lblEndRound)

        cboEndRound = New ComboBox()
        cboEndRound.ForeColor = Color.Red
        cboEndRound.Items.AddRange(New Object() {"None", "Left", "Right", "Both"})
        cboEndRound.Location = New Point(Control.Width + 110 + 10, 0)
        cboEndRound.Size = New Size(100, 21)
        ' SelectedItem is given the enum value, which is not one of the string items, so nothing
        ' becomes selected. The If chain below then writes the matching item text into the box's
        ' editable portion instead.
        cboEndRound.SelectedItem = previewSlider.Appearance.EndsRound
        If previewSlider.Appearance.EndsRound = HSliderAppearance.EndRound.None Then
            cboEndRound.SelectedText = "None"
        ElseIf previewSlider.Appearance.EndsRound = HSliderAppearance.EndRound.Left Then
            cboEndRound.SelectedText = "Left"
        ElseIf previewSlider.Appearance.EndsRound = HSliderAppearance.EndRound.Right Then
            cboEndRound.SelectedText = "Right"
        ElseIf previewSlider.Appearance.EndsRound = HSliderAppearance.EndRound.Both Then
            cboEndRound.SelectedText = "Both"
        End If
        frm.Controls.Add(cboEndRound)
        ' Hooked after the initial text is in place, so setting up the box does not write back to
        ' the preview.
        AddHandler cboEndRound.SelectedIndexChanged, AddressOf cboEndRound_SelectedIndexChanged

        '1  OffsetFromExtremes************************************************************************
        Dim lblOffsetFromExtremes As Label = New Label
        lblOffsetFromExtremes.Name = "lab"
        lblOffsetFromExtremes.ForeColor = Color.Blue
        lblOffsetFromExtremes.AutoSize = True
        lblOffsetFromExtremes.Left = Control.Width + 10
        lblOffsetFromExtremes.Top = 22
        lblOffsetFromExtremes.Text = "OffsetFromExtremes"
        frm.Controls.Add(lblOffsetFromExtremes)

        nudOffsetFromExtremes = New NumericUpDown()
        nudOffsetFromExtremes.Left = Control.Width + 110 + 10
        nudOffsetFromExtremes.Top = 21
        nudOffsetFromExtremes.Width = 100
        nudOffsetFromExtremes.ForeColor = Color.Red
        nudOffsetFromExtremes.Name = "nudOffsetFromExtremes"

        ' The bounds are set before Value, because assigning a value outside Minimum..Maximum
        ' throws ArgumentOutOfRangeException, and the default range is only 0 to 100.
        nudOffsetFromExtremes.Maximum = 1000000
        nudOffsetFromExtremes.Minimum = 0

        nudOffsetFromExtremes.Value = previewSlider.Appearance.OffsetFromExtremes
        frm.Controls.Add(nudOffsetFromExtremes)
        ' ValueChanged applies each change as it happens. LostFocus writes the box's current value
        ' to the preview again when the box loses focus.
        AddHandler nudOffsetFromExtremes.ValueChanged, AddressOf nudOffsetFromExtremes_ValueChanged
        AddHandler nudOffsetFromExtremes.LostFocus, AddressOf nudOffsetFromExtremes_LostFocus

        '2 BarWidth************************************************************************
        Dim lblBarWidth As Label = New Label
        lblBarWidth.Name = "BarWidth"
        lblBarWidth.ForeColor = Color.Blue
        lblBarWidth.AutoSize = True
        lblBarWidth.Left = Control.Width + 10
        lblBarWidth.Top = 43
        lblBarWidth.Text = "BarWidth"
        frm.Controls.Add(lblBarWidth)

        nudBarWidth = New NumericUpDown()
        nudBarWidth.Left = Control.Width + 110 + 10
        nudBarWidth.Top = 41
        nudBarWidth.Width = 100
        nudBarWidth.ForeColor = Color.Red
        nudBarWidth.Name = "nudBarWidth"

        nudBarWidth.Maximum = 1000000
        nudBarWidth.Minimum = 0

        nudBarWidth.Value = previewSlider.Appearance.BarWidth
        frm.Controls.Add(nudBarWidth)
        AddHandler nudBarWidth.ValueChanged, AddressOf nudBarWidth_ValueChanged
        AddHandler nudBarWidth.LostFocus, AddressOf nudBarWidth_LostFocus


        '3 CursorStyle3D************************************************************************
        Dim lblStyle3D As Label = New Label
        lblStyle3D.ForeColor = Color.Blue
        lblStyle3D.AutoSize = True
        lblStyle3D.Text = "Style3D"
        lblStyle3D.Location = New Point(Control.Width + 10, 63)
        frm.Controls.Add(lblStyle3D)

        cboStyle3D = New ComboBox()
        cboStyle3D.ForeColor = Color.Red
        cboStyle3D.Items.AddRange(New Object() {"False", "True"})
        cboStyle3D.Location = New Point(Control.Width + 110 + 10, 60)
        cboStyle3D.Size = New Size(100, 21)
        cboStyle3D.SelectedItem = previewSlider.Appearance.Style3D
        If previewSlider.Appearance.Style3D Then
            cboStyle3D.SelectedText = "True"
        Else
            cboStyle3D.SelectedText = "False"
        End If
        frm.Controls.Add(cboStyle3D)
        AddHandler cboStyle3D.SelectedIndexChanged, AddressOf cboStyle3D_SelectedIndexChanged

        '4 BarColor************************************************************************
        For i = 0 To 1

            lbl = New Label
            lbl.Name = "lbl" & (i)
            lbl.ForeColor = Color.Blue
            lbl.AutoSize = True

            lbl.Left = Control.Width + 10
            ' Rows are 25 pixels apart. InactiveBarColor's label is at y = 87 and ActiveBarColor's
            ' at 112, with their swatches four pixels higher, at 83 and 108.
            lbl.Top = 87 + (i * 25)

            If i = 0 Then
                lbl.Text = "InactiveBarColor"
            ElseIf i = 1 Then
                lbl.Text = "ActiveBarColor"
            End If

            frm.Controls.Add(lbl)

            lblCol(i) = New Label
            lblCol(i).Location = New Point(Control.Width + 110 + 10, 83 + (i * 25))
            lblCol(i).Width = 100
            lblCol(i).Height = 20
            ' The swatch arrays all reuse the names col0, col1 and so on. This causes no clash
            ' because each array has its own click handler, which checks the name only within that
            ' array.
            lblCol(i).Name = "col" & (i)

            If i = 0 Then
                lblCol(i).BackColor = previewSlider.Appearance.InactiveBarColor
            ElseIf i = 1 Then
                lblCol(i).BackColor = previewSlider.Appearance.ActiveBarColor
            End If

            frm.Controls.Add(lblCol(i))
            AddHandler lblCol(i).Click, AddressOf lblCol_Click

        Next i

        '***************************Background Scale***************************** 
        ' background scale appear in the background of the cursor and divisions. it is a scale
        ' of color beyond the bar


        'favoring the lectures of the software in first respect, the background of the cursor and
        ' the bar will be a transparent object a little bit as it raises the softness and the
        ' comprehension; the negative thing is that the grip will be not very visible at the time of
        ' the movement of the bar or the cursor.

        '5 BackgroundScale == False************************************************************************
        Dim lblBackgroundScale As Label = New Label
        lblBackgroundScale.ForeColor = Color.Crimson
        lblBackgroundScale.AutoSize = True
        lblBackgroundScale.Location = New Point(Control.Width + 10, 132)
        lblBackgroundScale.Text = "BackgroundScale"
        frm.Controls.Add(lblBackgroundScale)

        cboBackground = New ComboBox()
        cboBackground.ForeColor = Color.DarkGreen
        cboBackground.Items.AddRange(New Object() {"False", "True"})
        cboBackground.Location = New Point(Control.Width + 110 + 10, 131)
        cboBackground.Size = New Size(100, 21)
        cboBackground.SelectedItem = previewSlider.Appearance.BackgroundProperties.BackgroundScale
        If previewSlider.Appearance.BackgroundProperties.BackgroundScale Then
            cboBackground.SelectedText = "True"
        Else
            cboBackground.SelectedText = "False"
        End If
        frm.Controls.Add(cboBackground)
        AddHandler cboBackground.SelectedIndexChanged, AddressOf cboBackground_SelectedIndexChanged

        '******************************************************
        '6 BackgroundScaleWidth************************************************************************
        Dim lblBckgSclWdth As Label = New Label
        lblBckgSclWdth.ForeColor = Color.Crimson
        lblBckgSclWdth.AutoSize = True
        lblBckgSclWdth.Left = Control.Width + 10
        lblBckgSclWdth.Top = 153
        lblBckgSclWdth.Text = "BackgrndScaleWidth"
        frm.Controls.Add(lblBckgSclWdth)

        nudBckgSclWdth = New NumericUpDown()
        nudBckgSclWdth.Left = Control.Width + 110 + 10
        nudBckgSclWdth.Top = 151
        nudBckgSclWdth.Width = 100
        nudBckgSclWdth.ForeColor = Color.DarkGreen
        nudBckgSclWdth.Name = "nudBckgSclWdth"

        ' No Minimum or Maximum is set here, so the NumericUpDown default range of 0 to 100
        ' applies. A stored width above 100 makes this assignment throw.
        nudBckgSclWdth.Value = previewSlider.Appearance.BackgroundProperties.BackgroundScaleWidth
        frm.Controls.Add(nudBckgSclWdth)
        AddHandler nudBckgSclWdth.ValueChanged, AddressOf nudBckgSclWdth_ValueChanged
        AddHandler nudBckgSclWdth.LostFocus, AddressOf nudBckgSclWdth_LostFocus

        '************************************************************************
        '7 BackgroundColor************************************************************************
        For i = 0 To 2

            lbl = New Label
            lbl.Name = "lbl" & (i)
            lbl.ForeColor = Color.Crimson
            lbl.AutoSize = True

            lbl.Left = Control.Width + 10
            lbl.Top = 178 + (i * 24)
            If i = 0 Then
                lbl.Text = "StartColor"
            ElseIf i = 1 Then
                lbl.Text = "MiddleColor"
            ElseIf i = 2 Then
                lbl.Text = "EndColor"
            End If
            frm.Controls.Add(lbl)

            lblBgckSclColor(i) = New Label
            lblBgckSclColor(i).Location = New Point(Control.Width + 110 + 10, 174 + (i * 26))
            lblBgckSclColor(i).Width = 100
            lblBgckSclColor(i).Height = 20
            lblBgckSclColor(i).Name = "col" & (i)

            If i = 0 Then
                lblBgckSclColor(i).BackColor = previewSlider.Appearance.BackgroundProperties.StartColor
            ElseIf i = 1 Then
                lblBgckSclColor(i).BackColor = previewSlider.Appearance.BackgroundProperties.MiddleColor
            ElseIf i = 2 Then
                lblBgckSclColor(i).BackColor = previewSlider.Appearance.BackgroundProperties.EndColor
            End If
            frm.Controls.Add(lblBgckSclColor(i))
            AddHandler lblBgckSclColor(i).Click, AddressOf lblBgckSclColor_Click
        Next i

        ''************************************************************************
        '8 ColorPercent************************************************************************
        For i = 0 To 1
            lbl = New Label
            lbl.Name = "bc" & (i)
            lbl.ForeColor = Color.Crimson
            lbl.AutoSize = True

            lbl.Location = New Point(Control.Width + 10, 250 + (i * 22))
            If i = 0 Then
                lbl.Text = "MiddleColorPercent"
            Else
                lbl.Text = "EndClorPercent"
            End If
            frm.Controls.Add(lbl)

            nudColorPercent(i) = New NumericUpDown()
            nudColorPercent(i).Left = Control.Width + 110 + 10
            nudColorPercent(i).Top = 249 + (i * 20)
            nudColorPercent(i).Width = 100
            nudColorPercent(i).ForeColor = Color.DarkGreen
            nudColorPercent(i).Name = "bcnu" & (i)
            If i = 0 Then
                ' Both percentage boxes keep the default range of 0 to 100, which the stored
                ' percentages must fall within for these assignments.
                nudColorPercent(i).Value = previewSlider.Appearance.BackgroundProperties.MiddleColorPercent
            Else
                nudColorPercent(i).Value = previewSlider.Appearance.BackgroundProperties.EndColorPercent
            End If

            frm.Controls.Add(nudColorPercent(i))
            AddHandler nudColorPercent(i).ValueChanged, AddressOf nudColorPercent_ValueChanged
            AddHandler nudColorPercent(i).LostFocus, AddressOf nudColorPercent_LostFocus
        Next i

        '9 Cursor3D************************************************************************
        For i = 0 To 2

            lbl = New Label
            lbl.Name = "Cursor" & (i)
            lbl.ForeColor = Color.DarkSlateGray
            lbl.AutoSize = True

            lbl.Left = Control.Width + 10
            lbl.Top = 294 + (i * 25)
            If i = 0 Then
                lbl.Text = "CursorColor"
            ElseIf i = 1 Then
                lbl.Text = "InactiveLedColor"
            ElseIf i = 2 Then
                lbl.Text = "ActiveLedColor"
            End If
            frm.Controls.Add(lbl)

            lblCursorColor(i) = New Label
            lblCursorColor(i).Location = New Point(Control.Width + 110 + 10, 292 + (i * 26))
            lblCursorColor(i).Width = 100
            lblCursorColor(i).Height = 20
            lblCursorColor(i).Name = "col" & (i)

            If i = 0 Then
                lblCursorColor(i).BackColor = previewSlider.Appearance.CursorProperties.CursorColor
            ElseIf i = 1 Then
                lblCursorColor(i).BackColor = previewSlider.Appearance.CursorProperties.InactiveLedColor
            ElseIf i = 2 Then
                lblCursorColor(i).BackColor = previewSlider.Appearance.CursorProperties.ActiveLedColor
            End If
            frm.Controls.Add(lblCursorColor(i))
            AddHandler lblCursorColor(i).Click, AddressOf lblCursorColor_Click
        Next i
        '10 CursorType************************************************************************
        Dim lblCursorType As Label = New Label
        lblCursorType.ForeColor = Color.DarkSlateGray
        lblCursorType.AutoSize = True
        lblCursorType.Left = Control.Width + 10
        lblCursorType.Top = 369
        lblCursorType.Text = "CursorType"
        frm.Controls.Add(lblCursorType)

        cboCursorType = New ComboBox()
        cboCursorType.ForeColor = Color.DarkGoldenrod
        ' The item order None, Led, Value, Image must match the indices that
        ' cboCursorType_SelectedIndexChanged maps to SliderCursors values.
        cboCursorType.Items.AddRange(New Object() {"None", "Led", "Value", "Image"})
        cboCursorType.Location = New Point(Control.Width + 110 + 10, 366)
        cboCursorType.Size = New Size(100, 21)
        cboCursorType.SelectedItem = previewSlider.Appearance.CursorProperties.CursorType
        If previewSlider.Appearance.CursorProperties.CursorType = SliderCursors.None Then
            cboCursorType.SelectedText = "None"
        ElseIf previewSlider.Appearance.CursorProperties.CursorType = SliderCursors.Led Then
            cboCursorType.SelectedText = "Led"
        ElseIf previewSlider.Appearance.CursorProperties.CursorType = SliderCursors.Value Then
            cboCursorType.SelectedText = "Value"
        ElseIf previewSlider.Appearance.CursorProperties.CursorType = SliderCursors.Image Then
            cboCursorType.SelectedText = "Image"
        End If
        frm.Controls.Add(cboCursorType)
        AddHandler cboCursorType.SelectedIndexChanged, AddressOf cboCursorType_SelectedIndexChanged

        '11 CursorImage************************************************************************
        Dim lblCursorImage2 As Label = New Label
        lblCursorImage2.Name = "CursorImage"
        lblCursorImage2.ForeColor = Color.DarkSlateGray
        lblCursorImage2.AutoSize = True
        lblCursorImage2.Left = Control.Width + 10
        lblCursorImage2.Top = 392
        lblCursorImage2.Text = "CursorImage"
        frm.Controls.Add(lblCursorImage2)

        lblCursorImage = New Label
        lblCursorImage.Location = New Point(Control.Width + 110 + 10, 390)
        lblCursorImage.Width = 100
        lblCursorImage.Height = 20
        lblCursorImage.Name = "Image"
        lblCursorImage.BackColor = Color.White
        lblCursorImage.ForeColor = Color.DarkGoldenrod
        lblCursorImage.TextAlign = ContentAlignment.MiddleCenter
        ' Shows only whether an image is set, not its file name. lblCursorImage_Click updates the
        ' text after a file is loaded.
        If Not IsNothing(previewSlider.Appearance.CursorProperties.CursorImage) Then
            lblCursorImage.Text = "Bitmap"
        Else
            lblCursorImage.Text = "None"
        End If
        frm.Controls.Add(lblCursorImage)
        AddHandler lblCursorImage.Click, AddressOf lblCursorImage_Click

        '12 CursorWidth************************************************************************
        For i = 0 To 1
            lbl = New Label
            lbl.Name = "bc" & (i)
            lbl.ForeColor = Color.DarkSlateGray
            lbl.AutoSize = True

            lbl.Location = New Point(Control.Width + 10, 416 + (i * 22))
            If i = 0 Then
                lbl.Text = "CursorWidth"
            Else
                lbl.Text = "CursorHeight"
            End If
            frm.Controls.Add(lbl)

            nudCursor(i) = New NumericUpDown()
            nudCursor(i).Left = Control.Width + 110 + 10
            nudCursor(i).Top = 413 + (i * 20)
            nudCursor(i).Width = 100
            nudCursor(i).ForeColor = Color.DarkGoldenrod
            nudCursor(i).Name = "l" & (i)

            ' Width and height accept 0 up to one million, set before Value so that a large stored
            ' size does not throw.
            nudCursor(i).Maximum = 1000000
            nudCursor(i).Minimum = 0

            If i = 0 Then
                nudCursor(i).Value = previewSlider.Appearance.CursorProperties.CursorWidth

            Else
                nudCursor(i).Value = previewSlider.Appearance.CursorProperties.CursorHeight

            End If

            frm.Controls.Add(nudCursor(i))
            AddHandler nudCursor(i).ValueChanged, AddressOf nudCursor_ValueChanged
            AddHandler nudCursor(i).LostFocus, AddressOf nudCursor_LostFocus
        Next i


        '13 Divisions***************************************************************************
        Dim lblDivisions As Label = New Label
        lblDivisions.ForeColor = Color.DarkMagenta
        lblDivisions.AutoSize = True
        lblDivisions.Location = New Point(Control.Width + 10, 456)
        lblDivisions.Text = "Divisions"
        frm.Controls.Add(lblDivisions)

        cboDivisions = New ComboBox()
        cboDivisions.ForeColor = Color.Black
        cboDivisions.Items.AddRange(New Object() {"False", "True"})
        cboDivisions.Location = New Point(Control.Width + 110 + 10, 453)
        cboDivisions.Size = New Size(100, 21)
        cboDivisions.SelectedItem = previewSlider.Appearance.Divisions.Divisions
        If previewSlider.Appearance.Divisions.Divisions Then
            cboDivisions.SelectedText = "True"
        Else
            cboDivisions.SelectedText = "False"
        End If

        frm.Controls.Add(cboDivisions)
        AddHandler cboDivisions.SelectedIndexChanged, AddressOf cboDivisions_SelectedIndexChanged

        '***************************DIVISION COLOR***************************** 
        ' the division line make reference between the cursor and the color of the bar,
        ' representing the ratio of the width of the cursor and these
        ' siblings, and the color is the background color when  the
        ' backgroundscale is disable
        'the color of the divisions are 0-Divisionscolor, 1-majorcolor, 2-mediumcolor, 3-minorcolor.
        'the color shows the height of the divisions. 

        '14 DivisionColors************************************************************************
        For i = 0 To 3

            lbl = New Label
            lbl.Name = "lbl" & (i)
            lbl.ForeColor = Color.DarkMagenta
            lbl.AutoSize = True

            lbl.Left = Control.Width + 10
            lbl.Top = 480 + (i * 26)
            If i = 0 Then
                lbl.Text = Trim("ArcBaseColor")
            ElseIf i = 1 Then
                lbl.Text = Trim("MayorColor")
            ElseIf i = 2 Then
                lbl.Text = Trim("MediumColor")
            ElseIf i = 3 Then
                lbl.Text = Trim("MinorColor")
            End If
            frm.Controls.Add(lbl)

            lblDivisionsColo(i) = New Label
            lblDivisionsColo(i).Location = New Point(Control.Width + 110 + 10, 477 + (i * 26))
            lblDivisionsColo(i).Width = 100
            lblDivisionsColo(i).Height = 20
            lblDivisionsColo(i).Name = "col" & (i)

            If i = 0 Then
                lblDivisionsColo(i).BackColor = previewSlider.Appearance.Divisions.ArcBaseColor
            ElseIf i = 1 Then
                lblDivisionsColo(i).BackColor = previewSlider.Appearance.Divisions.MayorColor
            ElseIf i = 2 Then
                lblDivisionsColo(i).BackColor = previewSlider.Appearance.Divisions.MediumColor
            ElseIf i = 3 Then
                lblDivisionsColo(i).BackColor = previewSlider.Appearance.Divisions.MinorColor
            End If
            frm.Controls.Add(lblDivisionsColo(i))
            AddHandler lblDivisionsColo(i).Click, AddressOf lblDivisionsColo_Click
        Next i

        '15 NumberOfDivisions************************************************************************
        Dim lblNumberOfDivisions As Label = New Label
        lblNumberOfDivisions.ForeColor = Color.DarkMagenta
        lblNumberOfDivisions.AutoSize = True
        lblNumberOfDivisions.Left = Control.Width + 10
        lblNumberOfDivisions.Top = 580
        lblNumberOfDivisions.Text = "NumberOfDivisions"
        frm.Controls.Add(lblNumberOfDivisions)

        nudNofD = New NumericUpDown()
        nudNofD.Left = Control.Width + 110 + 10
        nudNofD.Top = 577
        nudNofD.Width = 100
        nudNofD.ForeColor = Color.Black
        ' NumberOfDivisions is limited to 1 through 10000 here, so the box can never pass zero
        ' divisions to the preview.
        nudNofD.Maximum = 10000
        nudNofD.Minimum = 1
        nudNofD.Value = previewSlider.Appearance.Divisions.NumberOfDivisions
        frm.Controls.Add(nudNofD)
        AddHandler nudNofD.ValueChanged, AddressOf nudNofD_ValueChanged
        AddHandler nudNofD.LostFocus, AddressOf nudNofD_LostFocus


        '16 DivisonsWidth************************************************************************
        Dim lblDivisonsWidth As Label = New Label
        lblDivisonsWidth.ForeColor = Color.DarkMagenta
        lblDivisonsWidth.AutoSize = True
        lblDivisonsWidth.Left = Control.Width + 10
        lblDivisonsWidth.Top = 602
        lblDivisonsWidth.Text = "DivisonsWidth"
        frm.Controls.Add(lblDivisonsWidth)

        nudDivisionWidth = New NumericUpDown()
        nudDivisionWidth.Left = Control.Width + 110 + 10
        nudDivisionWidth.Top = 597
        nudDivisionWidth.Width = 100
        nudDivisionWidth.ForeColor = Color.Black
        nudDivisionWidth.Maximum = 10000
        nudDivisionWidth.Minimum = 1
        nudDivisionWidth.Value = previewSlider.Appearance.Divisions.DivisionWidth
        frm.Controls.Add(nudDivisionWidth)
        AddHandler nudDivisionWidth.ValueChanged, AddressOf nudDivisionWidth_ValueChanged
        AddHandler nudDivisionWidth.LostFocus, AddressOf nudDivisionWidth_LostFocus


        '17 DivisionLength************************************************************************
        Dim lblCurTyp As Label = New Label
        lblCurTyp.Name = "CurTyp"
        lblCurTyp.AutoSize = True
        lblCurTyp.ForeColor = Color.DarkMagenta
        lblCurTyp.Left = Control.Width + 10
        lblCurTyp.Top = 621
        lblCurTyp.Text = "DivisionLength"
        frm.Controls.Add(lblCurTyp)

        nudDivisionLength = New NumericUpDown()
        nudDivisionLength.Left = Control.Width + 110 + 10
        nudDivisionLength.Top = 617
        nudDivisionLength.Width = 100
        nudDivisionLength.ForeColor = Color.Black

        nudDivisionLength.Name = "CursorWidth"
        ' Like the background-scale width, this box keeps the default range of 0 to 100. Its Name
        ' is not checked by its handlers.
        nudDivisionLength.Value = previewSlider.Appearance.Divisions.DivisionLength
        frm.Controls.Add(nudDivisionLength)
        AddHandler nudDivisionLength.ValueChanged, AddressOf nudDivisionLength_ValueChanged
        AddHandler nudDivisionLength.LostFocus, AddressOf nudDivisionLength_LostFocus


        '***************************************** Key input***********************************

        previewSlider.KeyInput = HSliderControl.KeyInput

        '0 KeyInput************************************************************************
        Dim lblKeyInput As Label = New Label
        lblKeyInput.ForeColor = Color.Black
        lblKeyInput.AutoSize = True
        ' Second column: labels at Control.Width + 225 and editors at Control.Width + 335,
        ' starting again from the top.
        lblKeyInput.Left = Control.Width + 215 + 10
        lblKeyInput.Top = 2
        lblKeyInput.Text = "KeyInput"
        frm.Controls.Add(lblKeyInput)

        cboKeyInput = New ComboBox()
        cboKeyInput.ForeColor = Color.DarkOrange
        cboKeyInput.Items.AddRange(New Object() {"False", "True"})
        cboKeyInput.Location = New Point(Control.Width + 215 + 110 + 10, 0)
        cboKeyInput.Size = New Size(100, 21)
        cboKeyInput.SelectedItem = previewSlider.KeyInput.KeyInput
        If previewSlider.KeyInput.KeyInput Then
            cboKeyInput.SelectedText = "True"
        Else
            cboKeyInput.SelectedText = "False"
        End If
        frm.Controls.Add(cboKeyInput)
        AddHandler cboKeyInput.SelectedIndexChanged, AddressOf cboKeyInput_SelectedIndexChanged


        '1 Increment************************************************************************
        Dim lblIncrement As Label = New Label
        lblIncrement.Name = "Increment"
        lblIncrement.AutoSize = True
        lblIncrement.ForeColor = Color.Black
        lblIncrement.Left = Control.Width + 215 + 10
        lblIncrement.Top = 23
        lblIncrement.Text = "Increment"
        frm.Controls.Add(lblIncrement)

        nudIncremet = New NumericUpDown()
        nudIncremet.Left = Control.Width + 215 + 110 + 10
        nudIncremet.Top = 21
        nudIncremet.Width = 100
        nudIncremet.ForeColor = Color.DarkOrange
        nudIncremet.Name = "Increment"

        nudIncremet.DecimalPlaces = 2
        nudIncremet.Increment = 0.1
        ' Bounds near the Decimal limit leave the step size practically unrestricted, including
        ' negative values. Two decimal places and a 0.1 step allow fractional increments.
        nudIncremet.Maximum = 79000000000000000000000000000D
        nudIncremet.Minimum = -79000000000000000000000000000D

        nudIncremet.Value = previewSlider.KeyInput.Increment
        frm.Controls.Add(nudIncremet)
        AddHandler nudIncremet.ValueChanged, AddressOf nudIncrement_ValueChanged
        AddHandler nudIncremet.LostFocus, AddressOf nudIncrement_LostFocus


        '2KeyDecrement************************************************************************
        Dim lblKeyDecrement As Label = New Label
        lblKeyDecrement.Left = Control.Width + 215 + 10
        lblKeyDecrement.Top = 43
        lblKeyDecrement.AutoSize = True
        lblKeyDecrement.ForeColor = Color.Black
        lblKeyDecrement.Text = "KeyDecrement"
        frm.Controls.Add(lblKeyDecrement)

        cboKeyDecrement = New ComboBox()

        cboKeyDecrement.ForeColor = Color.DarkOrange
        cboKeyDecrement.Left = Control.Width + 215 + 110 + 10
        cboKeyDecrement.Top = 41
        cboKeyDecrement.Size = New Size(100, 21)

        ' Binding lists every Keys value by name. The three lines below try to show the stored
        ' key; frm_Load writes it again once the bound list exists.
        cboKeyDecrement.DataSource = System.Enum.GetValues(GetType(System.Windows.Forms.Keys))
        cboKeyDecrement.SelectedItem = HSliderControl.KeyInput.KeyDecrement
        cboKeyDecrement.SelectedText = HSliderControl.KeyInput.KeyDecrement.ToString
        cboKeyDecrement.Text = HSliderControl.KeyInput.KeyDecrement.ToString

        frm.Controls.Add(cboKeyDecrement)


        '3 KeyIncrement************************************************************************
        Dim lblKeyIncrement As Label = New Label
        lblKeyIncrement.Left = Control.Width + 215 + 10
        lblKeyIncrement.Top = 64
        lblKeyIncrement.AutoSize = True
        lblKeyIncrement.ForeColor = Color.Black
        lblKeyIncrement.Text = "KeyIncrement"
        frm.Controls.Add(lblKeyIncrement)

        cboKeyIncrement = New ComboBox()

        ' Unlike the decrement box, this one gets no initial selection here. frm_Load writes the
        ' stored key into it.
        cboKeyIncrement.DataSource = System.Enum.GetValues(GetType(System.Windows.Forms.Keys))
        cboKeyIncrement.ForeColor = Color.DarkOrange
        cboKeyIncrement.Left = Control.Width + 215 + 110 + 10
        cboKeyIncrement.Top = 62
        cboKeyIncrement.Size = New Size(100, 21)
        frm.Controls.Add(cboKeyIncrement)


        '***************************************** Values***********************************


        previewSlider.Values = HSliderControl.Values

        '0 Max************************************************************************
        '1 Min************************************************************************
        '2 Value************************************************************************
        For i = 0 To 2

            lbl = New Label
            lbl.ForeColor = Color.SaddleBrown
            lbl.AutoSize = True
            lbl.Left = Control.Width + 215 + 10
            lbl.Top = 85 + (i * 22)
            If i = 0 Then
                lbl.Text = "Max"
            ElseIf i = 1 Then
                lbl.Text = "Min"
            ElseIf i = 2 Then
                lbl.Text = "Value"
            End If
            frm.Controls.Add(lbl)

            nudValues(i) = New NumericUpDown()
            nudValues(i).Left = Control.Width + 215 + 110 + 10
            nudValues(i).Top = 83 + (i * 20)
            nudValues(i).Width = 100
            nudValues(i).ForeColor = Color.Magenta
            nudValues(i).Name = "val" & i

            ' Max and Min accept almost any Decimal. The Value box is bounded by the preview's
            ' current Min and Max, so it cannot start outside them.
            If i = 0 Then
                nudValues(i).Maximum = 79000000000000000000000000000D
                nudValues(i).Minimum = -79000000000000000000000000000D
                nudValues(i).Value = previewSlider.Values.Max
            ElseIf i = 1 Then
                nudValues(i).Maximum = 79000000000000000000000000000D
                nudValues(i).Minimum = -79000000000000000000000000000D
                nudValues(i).Value = previewSlider.Values.Min

            ElseIf i = 2 Then
                ' Min must not exceed Max here; NumericUpDown adjusts the other bound when one
                ' crosses it, and the Value assignment must then fit the resulting range.
                nudValues(i).Maximum = previewSlider.Values.Max
                nudValues(i).Minimum = previewSlider.Values.Min
                nudValues(i).Value = previewSlider.Values.Value
            End If

            frm.Controls.Add(nudValues(i))
            AddHandler nudValues(i).ValueChanged, AddressOf nudValues_ValueChanged
            AddHandler nudValues(i).LostFocus, AddressOf nudValues_LostFocus

        Next i

        '3 Tooltip************************************************************************
        Dim lblTooltip As Label = New Label
        lblTooltip.ForeColor = Color.SaddleBrown
        lblTooltip.AutoSize = True
        lblTooltip.Left = Control.Width + 215 + 10
        lblTooltip.Top = 148
        lblTooltip.Text = "Tooltip"
        frm.Controls.Add(lblTooltip)

        cboTooltip = New ComboBox()
        cboTooltip.ForeColor = Color.Magenta
        cboTooltip.Items.AddRange(New Object() {"False", "True"})
        cboTooltip.Location = New Point(Control.Width + 215 + 110 + 10, 143)
        cboTooltip.Size = New Size(100, 21)
        cboTooltip.SelectedItem = previewSlider.Values.Tooltip
        If previewSlider.Values.Tooltip Then
            cboTooltip.SelectedText = "True"
        Else
            cboTooltip.SelectedText = "False"
        End If
        frm.Controls.Add(cboTooltip)
        AddHandler cboTooltip.SelectedIndexChanged, AddressOf cboTooltip_SelectedIndexChanged


        '***************************************** Scale Measurement***********************************


        '0 Format*************************************************************************
        '1 OffsetFromBar************************************************************************
        '2 ScalePosition************************************************************************

        '3 Font/Forecolor************************************************************************
        '4 Language************************************************************************
        '5 BackgrndTransparent************************************************************************


        '0 Format*************************************************************************
        Dim lblFormat As Label = New Label
        lblFormat.ForeColor = Color.DarkCyan
        lblFormat.AutoSize = True
        lblFormat.Text = "Format"
        lblFormat.Location = New Point(Control.Width + 215 + 10, 167)
        frm.Controls.Add(lblFormat)

        cboFormat = New ComboBox()
        cboFormat.ForeColor = Color.Red
        ' The entries in angle brackets are group headings. cboFormat_SelectedIndexChanged
        ' replaces each of them with a concrete format when it is picked.
        cboFormat.Items.AddRange(New Object() {"<Numeric>", "Default", "f", "N", ".#0", ".##0", ".###0", ".####0", ".#####0", ".######0", "<Logarithm>", "ln", "log10", "<Scientific>", "e", "E", "<Time>", "Long Time", "Short Time", "<Date>", "Long Date", "Short Date"})
        ' Format is a string, so this selects the matching item when the stored format is in the
        ' list, and leaves nothing selected otherwise.
        cboFormat.SelectedItem = previewSlider.ScaleProperties.Format
        cboFormat.Location = New Point(Control.Width + 215 + 110 + 10, 163)
        cboFormat.Size = New Size(100, 21)
        frm.Controls.Add(cboFormat)
        AddHandler cboFormat.SelectedIndexChanged, AddressOf cboFormat_SelectedIndexChanged

        '1 OffsetFromBar************************************************************************
        Dim lblOffsetFromBar As Label = New Label
        lblOffsetFromBar.Name = "OffsetFromBar"
        lblOffsetFromBar.AutoSize = True
        lblOffsetFromBar.ForeColor = Color.DarkCyan
        lblOffsetFromBar.Left = Control.Width + 215 + 10
        lblOffsetFromBar.Top = 187
        lblOffsetFromBar.Text = "OffsetFromBar"
        frm.Controls.Add(lblOffsetFromBar)

        nudOffsetFromBar = New NumericUpDown()
        nudOffsetFromBar.Left = Control.Width + 215 + 110 + 10
        nudOffsetFromBar.Top = 184
        nudOffsetFromBar.Width = 100
        nudOffsetFromBar.ForeColor = Color.Red
        nudOffsetFromBar.Name = "OffsetFromBar"

        nudOffsetFromBar.Maximum = 79000000000000000000000000000D
        nudOffsetFromBar.Minimum = -79000000000000000000000000000D

        nudOffsetFromBar.Value = previewSlider.ScaleProperties.OffsetFromBar
        frm.Controls.Add(nudOffsetFromBar)
        AddHandler nudOffsetFromBar.ValueChanged, AddressOf nudOffsetFromBar_ValueChanged
        AddHandler nudOffsetFromBar.LostFocus, AddressOf nudOffsetFromBar_LostFocus


        '2 ScalePosition************************************************************************
        Dim lblScalePosition As Label = New Label
        lblScalePosition.ForeColor = Color.DarkCyan
        lblScalePosition.AutoSize = True
        lblScalePosition.Left = Control.Width + 215 + 10
        lblScalePosition.Top = 207
        lblScalePosition.Text = "ScalePosition"
        frm.Controls.Add(lblScalePosition)

        cboScalePosition = New ComboBox()
        cboScalePosition.ForeColor = Color.Red
        cboScalePosition.Items.AddRange(New Object() {"None", "Up", "Down", "Both"})
        cboScalePosition.Location = New Point(Control.Width + 215 + 110 + 10, 204)
        cboScalePosition.Size = New Size(100, 21)
        cboScalePosition.SelectedItem = previewSlider.ScaleProperties.ScalePosition
        If previewSlider.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.None Then
            cboScalePosition.SelectedText = "None"
        ElseIf previewSlider.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.Up Then
            cboScalePosition.SelectedText = "Up"
        ElseIf previewSlider.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.Down Then
            cboScalePosition.SelectedText = "Down"
        ElseIf previewSlider.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.Both Then
            cboScalePosition.SelectedText = "Both"
        End If
        frm.Controls.Add(cboScalePosition)
        AddHandler cboScalePosition.SelectedIndexChanged, AddressOf cboScalePosition_SelectedIndexChanged

        '3 Unit************************************************************************
        Dim lblUnit As Label = New Label
        lblUnit.ForeColor = Color.DarkCyan
        lblUnit.AutoSize = True
        lblUnit.Left = Control.Width + 215 + 10
        lblUnit.Top = 228
        lblUnit.Text = "Unit"
        frm.Controls.Add(lblUnit)

        txtUnit = New TextBox
        txtUnit.ForeColor = Color.Red
        txtUnit.Text = previewSlider.ScaleProperties.Unit
        txtUnit.Location = New Point(Control.Width + 215 + 110 + 10, 225)
        txtUnit.Size = New Size(100, 21)
        frm.Controls.Add(txtUnit)
        ' TextChanged writes every keystroke straight into the preview's Unit.
        AddHandler txtUnit.TextChanged, AddressOf txtUnit_TextChanged

        Dim lblFonti As Label = New Label
        lblFonti.Name = "Font"
        lblFonti.ForeColor = Color.Crimson
        lblFonti.AutoSize = True
        lblFonti.Left = Control.Width + 215 + 10
        lblFonti.Top = 251
        lblFonti.Text = "Font/Forecolor"
        frm.Controls.Add(lblFonti)

        lblFontHSlider = New Label
        lblFontHSlider.Location = New Point(Control.Width + 215 + 110 + 10, 247)
        lblFontHSlider.Width = 100
        lblFontHSlider.Height = 25

        lblFontHSlider.Name = "FontKnob"
        lblFontHSlider.ForeColor = previewSlider.ForeColor
        lblFontHSlider.BackColor = Color.White
        lblFontHSlider.TextAlign = ContentAlignment.MiddleCenter
        ' Shows the font name and size joined by a dash, for example Arial - 10.
        lblFontHSlider.Text = previewSlider.Font.Name & " - " & previewSlider.Font.Size
        frm.Controls.Add(lblFontHSlider)
        AddHandler lblFontHSlider.Click, AddressOf lblFontHSlider_Click

        previewSlider.Language = HSliderControl.Language

        Dim lblLanguage As Label = New Label
        lblLanguage.ForeColor = Color.Fuchsia
        lblLanguage.AutoSize = True
        lblLanguage.Left = Control.Width + 215 + 10
        lblLanguage.Top = 277
        lblLanguage.Text = "Language"
        frm.Controls.Add(lblLanguage)

        cboLanguage = New ComboBox()
        cboLanguage.ForeColor = Color.Blue
        cboLanguage.Items.AddRange(New Object() {"English", "Italian", "Chinese"})
        cboLanguage.SelectedItem = HSliderControl.Language
        cboLanguage.Location = New Point(Control.Width + 215 + 110 + 10, 274)
        cboLanguage.Size = New Size(100, 21)
        ' Any Language other than Italian or Chinese is shown as English, matching the fallback
        ' used for captions elsewhere.
        If HSliderControl.Language = HSlider.LocalLanguage.Italian Then
            cboLanguage.SelectedText = "Italian"
        ElseIf HSliderControl.Language = HSlider.LocalLanguage.Chinese Then
            cboLanguage.SelectedText = "Chinese"
        Else
            cboLanguage.SelectedText = "English"
        End If

        frm.Controls.Add(cboLanguage)
        AddHandler cboLanguage.SelectedIndexChanged, AddressOf cboLanguage_SelectedIndexChanged

        previewSlider.BackgroundTransparent = HSliderControl.BackgroundTransparent
        Dim lblBackgroundTransparent As Label = New Label
        lblBackgroundTransparent.ForeColor = Color.DarkBlue
        lblBackgroundTransparent.AutoSize = True
        lblBackgroundTransparent.Left = Control.Width + 215 + 10
        lblBackgroundTransparent.Top = 299
        lblBackgroundTransparent.Text = "BckgrndTransparent"
        frm.Controls.Add(lblBackgroundTransparent)

        cboBackgroundTransparent = New ComboBox()
        cboBackgroundTransparent.ForeColor = Color.DarkRed
        cboBackgroundTransparent.Items.AddRange(New Object() {"False", "True"})
        cboBackgroundTransparent.SelectedItem = HSliderControl.BackgroundTransparent
        cboBackgroundTransparent.Location = New Point(Control.Width + 215 + 110 + 10, 296)
        cboBackgroundTransparent.Size = New Size(100, 21)
        If HSliderControl.BackgroundTransparent = True Then
            cboBackgroundTransparent.SelectedText = "True"
        Else
            cboBackgroundTransparent.SelectedText = "False"
        End If
        frm.Controls.Add(cboBackgroundTransparent)
        AddHandler cboBackgroundTransparent.SelectedIndexChanged, AddressOf cboBackgroundTransparent_SelectedIndexChanged

        '***********************
        btn0 = New Button()
        If HSliderControl.Language = HSlider.LocalLanguage.Italian Then
            btn0.Text = "Proprietà di default"
        ElseIf HSliderControl.Language = HSlider.LocalLanguage.Chinese Then
            btn0.Text = "缺省的特征"
        Else
            btn0.Text = "Set default properties"
        End If
        btn0.Location = New Point(Control.Width + 215 + 11, 322)
        btn0.Size = New Size(210, 25)
        frm.Controls.Add(btn0)
        ' The reset button edits the preview together with every mirrored editor, through
        ' btnSetDefault_Click.
        AddHandler btn0.Click, AddressOf btnSetDefault_Click

        ' Modal: all editing happens in handlers while this call blocks, and the code after it
        ' runs once the form closes.
        frm.ShowDialog()


        ' Handlers are removed before the fields are cleared, so no editor keeps a delegate
        ' pointing back at this designer after the form is disposed.
        RemoveHandler frm.Load, AddressOf frm_Load

        RemoveHandler cboEndRound.SelectedIndexChanged, AddressOf cboEndRound_SelectedIndexChanged
        cboEndRound = Nothing
        RemoveHandler nudOffsetFromExtremes.ValueChanged, AddressOf nudOffsetFromExtremes_ValueChanged
        RemoveHandler nudOffsetFromExtremes.LostFocus, AddressOf nudOffsetFromExtremes_LostFocus
        nudOffsetFromExtremes = Nothing
        RemoveHandler nudBarWidth.ValueChanged, AddressOf nudBarWidth_ValueChanged
        RemoveHandler nudBarWidth.LostFocus, AddressOf nudBarWidth_LostFocus

        RemoveHandler cboStyle3D.SelectedIndexChanged, AddressOf cboStyle3D_SelectedIndexChanged
        cboStyle3D = Nothing
        For i = 0 To 1
            RemoveHandler lblCol(i).Click, AddressOf lblCol_Click
            lblCol(i) = Nothing
        Next i
        RemoveHandler cboBackground.SelectedIndexChanged, AddressOf cboBackground_SelectedIndexChanged
        cboBackground = Nothing
        RemoveHandler nudBckgSclWdth.ValueChanged, AddressOf nudBckgSclWdth_ValueChanged
        RemoveHandler nudBckgSclWdth.LostFocus, AddressOf nudBckgSclWdth_LostFocus
        nudBckgSclWdth = Nothing
        For j = 0 To 2
            RemoveHandler lblBgckSclColor(j).Click, AddressOf lblBgckSclColor_Click
            lblBgckSclColor(j) = Nothing
        Next j
        For k = 0 To 1
            RemoveHandler nudColorPercent(k).ValueChanged, AddressOf nudColorPercent_ValueChanged
            RemoveHandler nudColorPercent(k).LostFocus, AddressOf nudColorPercent_LostFocus

            nudColorPercent(k) = Nothing
        Next k
        For d = 0 To 1
            RemoveHandler lblCursorColor(d).Click, AddressOf lblCursorColor_Click
            lblCursorColor(d) = Nothing
        Next d
        RemoveHandler cboCursorType.SelectedIndexChanged, AddressOf cboCursorType_SelectedIndexChanged
        cboCursorType = Nothing
        RemoveHandler lblCursorImage.Click, AddressOf lblCursorImage_Click
        lblCursorImage = Nothing

        For foot = 0 To 2
            RemoveHandler nudValues(foot).ValueChanged, AddressOf nudValues_ValueChanged
            RemoveHandler nudValues(foot).LostFocus, AddressOf nudValues_LostFocus
            nudValues(foot) = Nothing
        Next
        RemoveHandler cboTooltip.SelectedIndexChanged, AddressOf cboTooltip_SelectedIndexChanged
        cboTooltip = Nothing
        RemoveHandler cboFormat.SelectedIndexChanged, AddressOf cboFormat_SelectedIndexChanged
        cboFormat = Nothing
        RemoveHandler nudOffsetFromBar.ValueChanged, AddressOf nudOffsetFromBar_ValueChanged
        RemoveHandler nudOffsetFromBar.LostFocus, AddressOf nudOffsetFromBar_LostFocus
        nudOffsetFromBar = Nothing
        RemoveHandler cboScalePosition.SelectedIndexChanged, AddressOf cboScalePosition_SelectedIndexChanged
        cboScalePosition = Nothing
        RemoveHandler txtUnit.TextChanged, AddressOf txtUnit_TextChanged
        txtUnit = Nothing


        For i = 0 To 3
            RemoveHandler lblDivisionsColo(i).Click, AddressOf lblDivisionsColo_Click
            lblDivisionsColo(i) = Nothing
        Next i
        RemoveHandler cboDivisions.SelectedIndexChanged, AddressOf cboDivisions_SelectedIndexChanged
        cboDivisions = Nothing
        RemoveHandler nudNofD.ValueChanged, AddressOf nudNofD_ValueChanged
        RemoveHandler nudNofD.LostFocus, AddressOf nudNofD_LostFocus
        nudNofD = Nothing

        RemoveHandler nudDivisionWidth.ValueChanged, AddressOf nudDivisionWidth_ValueChanged
        RemoveHandler nudDivisionWidth.LostFocus, AddressOf nudDivisionWidth_LostFocus
        nudDivisionWidth = Nothing

        RemoveHandler nudDivisionLength.ValueChanged, AddressOf nudDivisionLength_ValueChanged
        RemoveHandler nudDivisionLength.LostFocus, AddressOf nudDivisionLength_LostFocus
        nudDivisionLength = Nothing

        RemoveHandler btn0.Click, AddressOf btnSetDefault_Click
        btn0 = Nothing

        RemoveHandler lblFontHSlider.Click, AddressOf lblFontHSlider_Click
        lblFontHSlider = Nothing

        RemoveHandler cboLanguage.SelectedIndexChanged, AddressOf cboLanguage_SelectedIndexChanged
        cboLanguage = Nothing

        RemoveHandler cboBackgroundTransparent.SelectedIndexChanged, AddressOf cboBackgroundTransparent_SelectedIndexChanged
        cboBackgroundTransparent = Nothing

        RemoveHandler previewSlider.MouseDown, AddressOf Slider_MouseDown
        RemoveHandler previewSlider.MouseMove, AddressOf Slider_MouseMove
        RemoveHandler previewSlider.MouseUp, AddressOf Slider_MouseUp

        RemoveHandler previewSlider.KeyDown, AddressOf Slider_KeyDown
        RemoveHandler previewSlider.KeyUp, AddressOf Slider_KeyUp


        frm.Dispose()
        frm = Nothing

        ' These calls pass the designed control's current groups back to the control through the
        ' Chg_ helpers. The host then receives a changing and changed pair for each group,
        ' including the edits that cboLanguage and cboBackgroundTransparent assigned directly
        ' while the form was open.
        Chg_Appearance(HSliderControl.Appearance)
        Chg_KeyInput(HSliderControl.KeyInput)
        Chg_Values(HSliderControl.Values)
        Chg_ScaleProperties(HSliderControl.ScaleProperties)
        Chg_Language(HSliderControl.Language)
        Chg_BackgroundTransparent(HSliderControl.BackgroundTransparent)


        HSliderControl.Refresh()
        ' Cleared last. Any handler fired after this point would find slider set to Nothing.
        slider = Nothing
    End Sub


    '*******************Appearance
    Public Sub cboEndRound_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' SelectedIndex follows the item order None, Left, Right, Both set in InitProperties. An
        ' index of -1 (no selection) matches no branch and changes nothing.
        If sender.SelectedIndex = 0 Then
            slider.Appearance.EndsRound = HSliderAppearance.EndRound.None
        ElseIf sender.SelectedIndex = 1 Then
            slider.Appearance.EndsRound = HSliderAppearance.EndRound.Left
        ElseIf sender.SelectedIndex = 2 Then
            slider.Appearance.EndsRound = HSliderAppearance.EndRound.Right
        ElseIf sender.SelectedIndex = 3 Then
            slider.Appearance.EndsRound = HSliderAppearance.EndRound.Both
        End If
    End Sub
    Public Sub nudOffsetFromExtremes_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' The sender is late-bound. Its Value is the NumericUpDown's Decimal, converted to the
        ' property's type on assignment.
        slider.Appearance.OffsetFromExtremes = sender.Value
    End Sub
    Public Sub nudOffsetFromExtremes_LostFocus(ByVal sender As Object, ByVal e As EventArgs)

        slider.Appearance.OffsetFromExtremes = sender.Value
    End Sub

    Public Sub nudBarWidth_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

        slider.Appearance.BarWidth = sender.Value
    End Sub
    Public Sub nudBarWidth_LostFocus(ByVal sender As Object, ByVal e As EventArgs)

        slider.Appearance.BarWidth = sender.Value
    End Sub


    Public Sub cboStyle3D_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        If sender.SelectedIndex = 0 Then
            slider.Appearance.Style3D = False
        Else
            slider.Appearance.Style3D = True
        End If
    End Sub
    ''' <summary>
    ''' Opens a full color dialog seeded with the current color of the chosen bar. On OK, the color
    ''' goes to the preview and to the swatch's BackColor; on cancel, neither changes. The swatch's
    ''' Name, col0 or col1, decides which bar color is edited.
    ''' </summary>
    Public Sub lblCol_Click(ByVal sender As Object, ByVal e As EventArgs)

        'Set your ColorDialog properties
        Dim CD As New ColorDialog
        CD.FullOpen = True

        'Prepare and show the dialog...
        With CD
            If sender.name = "col0" Then
                .Color = slider.Appearance.InactiveBarColor
                If .ShowDialog = DialogResult.OK Then
                    slider.Appearance.InactiveBarColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col1" Then
                .Color = slider.Appearance.ActiveBarColor
                If .ShowDialog = DialogResult.OK Then
                    slider.Appearance.ActiveBarColor = .Color
                    sender.backcolor = .Color
                End If
            End If

        End With


        CD.Dispose()
        CD = Nothing
    End Sub


    ''' <summary>
    ''' Index 0 (False) turns the background scale off; any other index, including -1, turns it on.
    ''' </summary>
    Public Sub cboBackground_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        If sender.SelectedIndex = 0 Then
            slider.Appearance.BackgroundProperties.BackgroundScale = False
        Else
            slider.Appearance.BackgroundProperties.BackgroundScale = True

        End If
    End Sub
    Public Sub nudBckgSclWdth_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

        slider.Appearance.BackgroundProperties.BackgroundScaleWidth = sender.Value
    End Sub
    Public Sub nudBckgSclWdth_LostFocus(ByVal sender As Object, ByVal e As EventArgs)

        slider.Appearance.BackgroundProperties.BackgroundScaleWidth = sender.Value
    End Sub
    ''' <summary>
    ''' Uses the same seeded dialog as lblCol_Click, for the background scale. The names col0, col1
    ''' and col2 select StartColor, MiddleColor and EndColor.
    ''' </summary>
    Public Sub lblBgckSclColor_Click(ByVal sender As Object, ByVal e As EventArgs)

        'Set your ColorDialog properties
        Dim CD As New ColorDialog
        CD.FullOpen = True

        'Prepare and show the dialog...
        With CD
            If sender.name = "col0" Then
                .Color = slider.Appearance.BackgroundProperties.StartColor
                If .ShowDialog = DialogResult.OK Then
                    slider.Appearance.BackgroundProperties.StartColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col1" Then
                .Color = slider.Appearance.BackgroundProperties.MiddleColor
                If .ShowDialog = DialogResult.OK Then
                    slider.Appearance.BackgroundProperties.MiddleColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col2" Then
                .Color = slider.Appearance.BackgroundProperties.EndColor
                If .ShowDialog = DialogResult.OK Then
                    slider.Appearance.BackgroundProperties.EndColor = .Color
                    sender.backcolor = .Color
                End If
            End If

        End With


        CD.Dispose()
        CD = Nothing
    End Sub

    ''' <summary>
    ''' The box's Name selects the target: bcnu0 writes MiddleColorPercent and bcnu1 writes
    ''' EndColorPercent. Any other name is ignored.
    ''' </summary>
    Public Sub nudColorPercent_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

        If sender.name = "bcnu0" Then
            slider.Appearance.BackgroundProperties.MiddleColorPercent = sender.Value

        ElseIf sender.name = "bcnu1" Then
            slider.Appearance.BackgroundProperties.EndColorPercent = sender.Value

        End If
    End Sub
    Public Sub nudColorPercent_LostFocus(ByVal sender As Object, ByVal e As EventArgs)

        If sender.name = "bcnu0" Then
            slider.Appearance.BackgroundProperties.MiddleColorPercent = sender.Value

        ElseIf sender.name = "bcnu1" Then
            slider.Appearance.BackgroundProperties.EndColorPercent = sender.Value

        End If
    End Sub
    ''' <summary>
    ''' Uses the same seeded color dialog for the cursor. The names col0, col1 and col2 select
    ''' CursorColor, InactiveLedColor and ActiveLedColor.
    ''' </summary>
    Public Sub lblCursorColor_Click(ByVal sender As Object, ByVal e As EventArgs)

        'Set your ColorDialog properties
        Dim CD As New ColorDialog
        CD.FullOpen = True

        'Prepare and show the dialog...
        With CD
            If sender.name = "col0" Then
                .Color = slider.Appearance.CursorProperties.CursorColor
                If .ShowDialog = DialogResult.OK Then
                    slider.Appearance.CursorProperties.CursorColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col1" Then
                .Color = slider.Appearance.CursorProperties.InactiveLedColor
                If .ShowDialog = DialogResult.OK Then
                    slider.Appearance.CursorProperties.InactiveLedColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col2" Then
                .Color = slider.Appearance.CursorProperties.ActiveLedColor
                If .ShowDialog = DialogResult.OK Then
                    slider.Appearance.CursorProperties.ActiveLedColor = .Color
                    sender.backcolor = .Color
                End If
            End If

        End With


        CD.Dispose()
        CD = Nothing
    End Sub

    ''' <summary>
    ''' Indices 0 to 3 map to None, Led, Value and Image, in the order the items were added. An
    ''' unmatched index leaves the cursor type unchanged.
    ''' </summary>
    Public Sub cboCursorType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        If sender.SelectedIndex = 0 Then
            slider.Appearance.CursorProperties.CursorType = SliderCursors.None
        ElseIf sender.SelectedIndex = 1 Then
            slider.Appearance.CursorProperties.CursorType = SliderCursors.Led
        ElseIf sender.SelectedIndex = 2 Then
            slider.Appearance.CursorProperties.CursorType = SliderCursors.Value

        ElseIf sender.SelectedIndex = 3 Then
            slider.Appearance.CursorProperties.CursorType = SliderCursors.Image
        End If
    End Sub
    ''' <summary>
    ''' Lets the user pick an image file; the filter admits gif, jpg, bmp, png and ico. On OK, the
    ''' file is loaded through Bitmap.FromFile, which is Image.FromFile and keeps the file locked
    ''' while the image is in use; a file that is not a valid image makes it throw. Cancel leaves
    ''' the preview and the label unchanged.
    ''' </summary>
    Public Sub lblCursorImage_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim CD As New OpenFileDialog

        'Filtro per accettare solo file immagine
        CD.Filter = "File bitmap(*.gif,*.jpg,*.bmp,*.png,*.ico)|*.gif;*.jpg;*.bmp;*.png;*.ico"
        'Prepare and show the dialog...
        With CD
            If .ShowDialog = DialogResult.OK Then
                'To apply the new image, simply set the the value of the property to the new image.

                slider.Appearance.CursorProperties.CursorImage = System.Drawing.Bitmap.FromFile(CD.FileName)
                ' The label changes to Bitmap only after the preview holds the loaded image.
                If Not IsNothing(slider.Appearance.CursorProperties.CursorImage) Then
                    sender.Text = "Bitmap"
                End If
            End If


        End With


        CD.Dispose()
        CD = Nothing

    End Sub
    ''' <summary>
    ''' Name l0 writes CursorWidth; any other name, which in practice means l1, writes CursorHeight.
    ''' </summary>
    Public Sub nudCursor_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

        If sender.Name = "l0" Then
            slider.Appearance.CursorProperties.CursorWidth = sender.Value
        Else
            slider.Appearance.CursorProperties.CursorHeight = sender.Value
        End If
    End Sub
    Public Sub nudCursor_LostFocus(ByVal sender As Object, ByVal e As EventArgs)

        If sender.Name = "l0" Then
            slider.Appearance.CursorProperties.CursorWidth = sender.Value
        Else
            slider.Appearance.CursorProperties.CursorHeight = sender.Value
        End If
    End Sub


    '*******************Values
    Public Sub nudValues_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' A new Max (val0) is accepted only when it is above Min. It then becomes the Value box's
        ' Maximum, and the Value box is reset to Min, which re-enters this handler as val2 and
        ' stores Min in the preview. Example: Min 0, Max 100, Value 40, new Max 50 gives Max 50
        ' and Value 0. A Max not above Min is put back to the old Max, which fires ValueChanged
        ' again and is accepted by this same test.
        If sender.name = "val0" Then
            If sender.Value > slider.Values.Min Then
                slider.Values.Max = sender.Value
                nudValues(2).Maximum = sender.Value
                nudValues(2).Value = slider.Values.Min
            Else
                sender.Value = slider.Values.Max
            End If
        ElseIf sender.name = "val1" Then
            ' A new Min (val1) is accepted only when it is below Max. The Value box's Minimum and
            ' its value both move to it, so the preview's Value ends at the new Min as well. A Min
            ' at or above Max is put back to the old Min.
            If sender.Value < slider.Values.Max Then
                slider.Values.Min = sender.Value
                nudValues(2).Minimum = sender.Value
                nudValues(2).Value = sender.Value
            Else
                sender.Value = slider.Values.Min
            End If

        ElseIf sender.name = "val2" Then

            ' A Value inside Min..Max is stored, and the box's bounds are refreshed from the
            ' preview. A value outside the range is put back to the preview's current Value.
            If (slider.Values.Min <= sender.Value) And (sender.Value <= slider.Values.Max) Then
                slider.Values.Value = sender.Value
                sender.Maximum = slider.Values.Max
                sender.Minimum = slider.Values.Min
            Else
                sender.Value = slider.Values.Value
            End If
        End If
    End Sub
    ''' <summary>
    ''' When a box loses focus, this runs the same three checks as nudValues_ValueChanged with the
    ''' box's current value.
    ''' </summary>
    Public Sub nudValues_LostFocus(ByVal sender As Object, ByVal e As EventArgs)

        If sender.name = "val0" Then
            If sender.Value > slider.Values.Min Then
                slider.Values.Max = sender.Value
                nudValues(2).Maximum = sender.Value
                nudValues(2).Value = slider.Values.Min
            Else
                sender.Value = slider.Values.Max
            End If
        ElseIf sender.name = "val1" Then
            If sender.Value < slider.Values.Max Then
                slider.Values.Min = sender.Value
                nudValues(2).Minimum = sender.Value
                nudValues(2).Value = sender.Value
            Else
                sender.Value = slider.Values.Min
            End If

        ElseIf sender.name = "val2" Then

            If (slider.Values.Min <= sender.Value) And (sender.Value <= slider.Values.Max) Then
                slider.Values.Value = sender.Value
                sender.Maximum = slider.Values.Max
                sender.Minimum = slider.Values.Min
            Else
                sender.Value = slider.Values.Value
            End If
        End If
    End Sub
    ''' <summary>
    ''' Index 0 (False) turns the value tooltip off; any other index turns it on.
    ''' </summary>
    Public Sub cboTooltip_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If sender.SelectedIndex = 0 Then
            slider.Values.Tooltip = False
        Else
            slider.Values.Tooltip = True
        End If
    End Sub

    '*******************Scale Measurement
    Public Sub cboFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' Heading entries are swapped for a real format: <Numeric> becomes G, <Logarithm> becomes
        ' ln, <Scientific> becomes e, <Time> becomes Long Time and <Date> becomes Long Date.
        ' Setting the text writes that format into the box as well. Any other entry is used
        ' exactly as shown, so picking <Time> leaves both the box and the preview's Format at Long
        ' Time.
        If cboFormat.Text = "<Numeric>" Then
            cboFormat.Text = "G"
            slider.ScaleProperties.Format = "G"
        ElseIf cboFormat.Text = "<Logarithm>" Then
            cboFormat.Text = "ln"
            slider.ScaleProperties.Format = "ln"
        ElseIf cboFormat.Text = "<Scientific>" Then
            cboFormat.Text = "e"
            slider.ScaleProperties.Format = "e"
        ElseIf cboFormat.Text = "<Time>" Then
            cboFormat.Text = "Long Time"
            slider.ScaleProperties.Format = "Long Time"
        ElseIf cboFormat.Text = "<Date>" Then
            cboFormat.Text = "Long Date"
            slider.ScaleProperties.Format = "Long Date"
        Else
            slider.ScaleProperties.Format = cboFormat.Text
        End If

    End Sub

    ''' <summary>
    ''' The offset between bar and scale text can be negative, since the box allows almost any
    ''' Decimal.
    ''' </summary>
    Public Sub nudOffsetFromBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

        slider.ScaleProperties.OffsetFromBar = sender.Value
    End Sub
    Public Sub nudOffsetFromBar_LostFocus(ByVal sender As Object, ByVal e As EventArgs)

        slider.ScaleProperties.OffsetFromBar = sender.Value
    End Sub
    ''' <summary>
    ''' Indices 0 to 3 map to None, Up, Down and Both, the order of the combo items.
    ''' </summary>
    Public Sub cboScalePosition_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        If sender.SelectedIndex = 0 Then
            slider.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.None
        ElseIf sender.SelectedIndex = 1 Then
            slider.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.Up
        ElseIf sender.SelectedIndex = 2 Then
            slider.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.Down
        ElseIf sender.SelectedIndex = 3 Then
            slider.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.Both
        End If
    End Sub
    ''' <summary>
    ''' Receives every keystroke, so the preview's Unit follows the box exactly, including an empty
    ''' string.
    ''' </summary>
    Public Sub txtUnit_TextChanged(ByVal sender As Object, ByVal e As EventArgs)

        slider.ScaleProperties.Unit = sender.text
    End Sub
    ''' <summary>
    ''' Index 0 (False) hides the divisions; any other index shows them.
    ''' </summary>
    Public Sub cboDivisions_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If sender.SelectedIndex = 0 Then
            slider.Appearance.Divisions.Divisions = False
        Else
            slider.Appearance.Divisions.Divisions = True
        End If
    End Sub
    ''' <summary>
    ''' Uses the same seeded color dialog for the division lines. The names col0 to col3 select
    ''' ArcBaseColor, MayorColor, MediumColor and MinorColor.
    ''' </summary>
    Public Sub lblDivisionsColo_Click(ByVal sender As Object, ByVal e As EventArgs)

        'Set your ColorDialog properties
        Dim CD As New ColorDialog
        CD.FullOpen = True

        'Prepare and show the dialog...
        With CD
            If sender.name = "col0" Then
                .Color = slider.Appearance.Divisions.ArcBaseColor
                If .ShowDialog = DialogResult.OK Then
                    slider.Appearance.Divisions.ArcBaseColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col1" Then
                .Color = slider.Appearance.Divisions.MayorColor
                If .ShowDialog = DialogResult.OK Then
                    slider.Appearance.Divisions.MayorColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col2" Then
                .Color = slider.Appearance.Divisions.MediumColor
                If .ShowDialog = DialogResult.OK Then
                    slider.Appearance.Divisions.MediumColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col3" Then
                .Color = slider.Appearance.Divisions.MinorColor
                If .ShowDialog = DialogResult.OK Then
                    slider.Appearance.Divisions.MinorColor = .Color
                    sender.backcolor = .Color
                End If
            End If

        End With

        CD.Dispose()
        CD = Nothing
    End Sub
    ''' <summary>
    ''' The box only produces values from 1 to 10000, so the preview never receives fewer than one
    ''' division from here.
    ''' </summary>
    Public Sub nudNofD_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        slider.Appearance.Divisions.NumberOfDivisions = sender.Value
    End Sub
    Public Sub nudNofD_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        slider.Appearance.Divisions.NumberOfDivisions = sender.Value
    End Sub

    ''' <summary>
    ''' Division width comes from a box limited to 1 through 10000.
    ''' </summary>
    Public Sub nudDivisionWidth_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        slider.Appearance.Divisions.DivisionWidth = sender.Value
    End Sub
    Public Sub nudDivisionWidth_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        slider.Appearance.Divisions.DivisionWidth = sender.Value
    End Sub

    Public Sub nudDivisionLength_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        slider.Appearance.Divisions.DivisionLength = sender.Value
    End Sub
    Public Sub nudDivisionLength_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        slider.Appearance.Divisions.DivisionLength = sender.Value
    End Sub

    '*******************KeyInput
    Public Sub cboKeyInput_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' Index 0 (False) turns keyboard stepping off; any other index turns it on, which
        ' Slider_KeyDown checks before moving the value.
        If sender.SelectedIndex = 0 Then
            slider.KeyInput.KeyInput = False
        Else
            slider.KeyInput.KeyInput = True
        End If
    End Sub
    ''' <summary>
    ''' The step may be fractional, for example 0.1, and Slider_KeyDown adds or subtracts it on each
    ''' key press.
    ''' </summary>
    Public Sub nudIncrement_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        slider.KeyInput.Increment = sender.Value
    End Sub
    Public Sub nudIncrement_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        slider.KeyInput.Increment = sender.Value
    End Sub

    ''' <summary>
    ''' Writes the chosen key straight to the designed control, not to the preview. The selected
    ''' Keys value is parsed from its name, converted to its integer code, turned into text and back
    ''' into an Integer, so PageDown gives 34.
    ''' </summary>
    Public Sub cboKeyDecrement_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        Dim HSliderControl As HSlider = CType(Control, HSlider)
        HSliderControl.KeyInput.KeyDecrement = CInt(CInt(System.Enum.Parse(GetType(System.Windows.Forms.Keys), cboKeyDecrement.SelectedValue.ToString, True)).ToString)
    End Sub

    ''' <summary>
    ''' Same conversion as cboKeyDecrement_SelectedIndexChanged, for the step-up key, again written
    ''' to the designed control. It is hooked only in frm_Load.
    ''' </summary>
    Public Sub cboKeyIncrement_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)


        Dim HSliderControl As HSlider = CType(Control, HSlider)
        HSliderControl.KeyInput.KeyIncrement = CInt(CInt(System.Enum.Parse(GetType(System.Windows.Forms.Keys), cboKeyIncrement.SelectedValue.ToString, True)).ToString)

    End Sub

    ''' <summary>
    ''' Shows the stored keys once the form has loaded and the bound key lists are in place, then
    ''' hooks the lists, so their filling (under Mono, when their windows are made) writes no key.
    ''' </summary>
    Public Sub frm_Load(ByVal sender As Object, ByVal e As EventArgs)
        Dim HSliderControl As HSlider = CType(Control, HSlider)
        cboKeyIncrement.Text = HSliderControl.KeyInput.KeyIncrement.ToString
        cboKeyDecrement.Text = HSliderControl.KeyInput.KeyDecrement.ToString
        AddHandler cboKeyDecrement.SelectedIndexChanged, AddressOf cboKeyDecrement_SelectedIndexChanged
        AddHandler cboKeyIncrement.SelectedIndexChanged, AddressOf cboKeyIncrement_SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Nothing is applied when the dialog is cancelled.
    ''' </summary>
    Public Sub lblFontHSlider_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim FD As New FontDialog

        ' The dialog starts from the preview's font and color. ShowColor adds the color picker to
        ' the dialog.
        FD.Font = slider.Font
        FD.ShowColor = True
        FD.Color = slider.ForeColor
        If FD.ShowDialog() = DialogResult.OK Then

            slider.Font = FD.Font
            slider.ForeColor = FD.Color

            lblFontHSlider.ForeColor = FD.Color
            lblFontHSlider.Text = slider.Font.Name & " - " & slider.Font.Size
            ' Unlike most editors, this one sends an accepted font and color to the designed
            ' control straight away, through Chg_Font and Chg_ForeColor with their notifications.
            Chg_Font(FD.Font)
            Chg_ForeColor(FD.Color)
        End If

        FD.Dispose()
        FD = Nothing

    End Sub
    ''' <summary>
    ''' Sets Language directly on both the preview and the designed control. The indices follow
    ''' English, Italian, Chinese; any index other than 0 or 1, including -1, selects Chinese.
    ''' </summary>
    Public Sub cboLanguage_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim HSliderControl As HSlider = CType(Control, HSlider)

        If sender.SelectedIndex = 0 Then
            slider.Language = HSlider.LocalLanguage.English
            HSliderControl.Language = HSlider.LocalLanguage.English

        ElseIf sender.SelectedIndex = 1 Then
            slider.Language = HSlider.LocalLanguage.Italian
            HSliderControl.Language = HSlider.LocalLanguage.Italian
        Else
            slider.Language = HSlider.LocalLanguage.Chinese
            HSliderControl.Language = HSlider.LocalLanguage.Chinese

        End If
    End Sub


    ''' <summary>
    ''' Writes only the designed control, with no notification. The Chg_BackgroundTransparent call
    ''' made after the form closes sends that notification.
    ''' </summary>
    Public Sub cboBackgroundTransparent_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        Dim HSliderControl As HSlider = CType(Control, HSlider)

        If sender.SelectedIndex = 0 Then
            HSliderControl.BackgroundTransparent = False
        Else
            HSliderControl.BackgroundTransparent = True

        End If
    End Sub

    '*******************button
    Public Sub btnSetDefault_Click(ByVal sender As Object, ByVal e As EventArgs)

        ' Resets the preview and every mirrored editor to fixed defaults, pairing each preview
        ' assignment with the matching editor so the two agree. Setting an editor's Value can fire
        ' its own handler, which then writes the same value to the preview a second time.
        sender.Text = "Set default properties"

        '*******************
        slider.Appearance.BackgroundProperties.BackgroundScale = False


        cboBackground.Text = "False"

        '1
        slider.Appearance.BackgroundProperties.StartColor = Color.Blue
        lblBgckSclColor(0).BackColor = Color.Blue


        slider.Appearance.BackgroundProperties.MiddleColor = Color.Yellow
        lblBgckSclColor(1).BackColor = Color.Yellow

        slider.Appearance.BackgroundProperties.EndColor = Color.Red
        lblBgckSclColor(2).BackColor = Color.Red


        slider.Appearance.BackgroundProperties.MiddleColorPercent = 33
        nudColorPercent(0).Value = 33

        slider.Appearance.BackgroundProperties.EndColorPercent = 33
        nudColorPercent(1).Value = 33


        slider.Appearance.BackgroundProperties.BackgroundScaleWidth = 20
        nudBckgSclWdth.Value = 20


        '*******************
        slider.Appearance.CursorProperties.CursorColor = Color.Gray
        lblCursorColor(0).BackColor = Color.Gray

        slider.Appearance.CursorProperties.InactiveLedColor = Color.Green
        lblCursorColor(1).BackColor = Color.Green

        slider.Appearance.CursorProperties.ActiveLedColor = Color.Lime
        lblCursorColor(2).BackColor = Color.Lime

        slider.Appearance.CursorProperties.CursorType = SliderCursors.Led
        cboCursorType.Text = "Led"

        slider.Appearance.CursorProperties.CursorImage = Nothing

        lblCursorImage.Text = "None"


        slider.Appearance.CursorProperties.CursorWidth = 20
        nudCursor(0).Value = 20

        slider.Appearance.CursorProperties.CursorHeight = 20
        nudCursor(1).Value = 20

        slider.Appearance.Divisions.Divisions = True
        cboDivisions.Text = "True"

        slider.Appearance.Divisions.DivisionLength = 15
        nudDivisionLength.Value = 15

        slider.Appearance.Divisions.DivisionWidth = 1
        nudDivisionWidth.Value = 1

        '          Divisions
        '*******************
        slider.Appearance.Divisions.ArcBaseColor = Color.Black
        lblDivisionsColo(0).BackColor = Color.Black

        slider.Appearance.Divisions.MayorColor = Color.Black
        lblDivisionsColo(1).BackColor = Color.Black

        slider.Appearance.Divisions.MediumColor = Color.Black
        lblDivisionsColo(2).BackColor = Color.Black

        slider.Appearance.Divisions.MinorColor = Color.Black
        lblDivisionsColo(3).BackColor = Color.Black

        slider.Appearance.Divisions.NumberOfDivisions = 10
        nudNofD.Value = 10


        '*******************

        slider.Appearance.EndsRound = HSliderAppearance.EndRound.None
        cboEndRound.Text = "None"

        slider.Appearance.InactiveBarColor = Color.Gray
        lblCol(0).BackColor = Color.Gray

        slider.Appearance.ActiveBarColor = Color.Red
        lblCol(1).BackColor = Color.Red

        slider.Appearance.Style3D = True
        cboStyle3D.Text = "True"

        slider.Appearance.OffsetFromExtremes = 10
        nudOffsetFromExtremes.Value = 10

        slider.Appearance.BarWidth = 10
        nudBarWidth.Value = 10
        '*******************

        slider.KeyInput.KeyInput = True
        cboKeyInput.Text = "True"

        slider.KeyInput.KeyDecrement = HSliderKeyInput.Keys.PageDown
        cboKeyDecrement.Text = "PageDown"

        slider.KeyInput.KeyIncrement = HSliderKeyInput.Keys.PageUp
        cboKeyIncrement.Text = "PageUp"


        slider.KeyInput.Increment = 1
        nudIncremet.Value = 1

        '*******************

        slider.Values.Max = 100
        ' Max is set before Min and Value. While Min still has its old value, the val0 handler
        ' accepts 100 when it is above that Min and resets the Value box to Min.
        nudValues(0).Value = 100

        slider.Values.Min = 0
        nudValues(1).Value = 0

        slider.Values.Value = 0
        nudValues(2).Value = 0

        slider.Values.Tooltip = True
        cboTooltip.Text = "True"

        '*******************

        slider.ScaleProperties.Format = "Default"
        cboFormat.Text = "Default"

        slider.ScaleProperties.OffsetFromBar = 7
        nudOffsetFromBar.Value = 7

        slider.ScaleProperties.Unit = ""
        txtUnit.Text = ""

        slider.ScaleProperties.ScalePosition = HSliderScaleMeasurement.ScalePositions.Both
        cboScalePosition.Text = "Both"

        '*******************

        '3
        slider.Font = New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Point)
        slider.ForeColor = Color.Black
        slider.BackColor = Color.Transparent

        ' Font, ForeColor and BackColor are also sent to the designed control straight away
        ' through the Chg_ helpers, with notifications.
        Chg_BackColor(Color.Transparent)
        Chg_Font(New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Point))
        Chg_ForeColor(Color.Black)

        lblFontHSlider.ForeColor = Color.Black

        '***************
        lblFontHSlider.Text = slider.Font.Name & " - " & slider.Font.Size

        '4
        Chg_Language(1)
        ' If the index actually changes, cboLanguage_SelectedIndexChanged runs and sets Italian on
        ' both the preview and the designed control.
        cboLanguage.SelectedIndex = 1

        '5
        Chg_BackgroundTransparent(False)
        ' If the index changes to 0, cboBackgroundTransparent_SelectedIndexChanged assigns False
        ' to the designed control.
        cboBackgroundTransparent.SelectedIndex = 0

        ' Repaints the preview so that all the reset values show at once.
        slider.Refresh()

    End Sub

    ''' <summary>
    ''' Shows the value the preview took where it was pressed, and draws it as text near the
    ''' pointer when Tooltip is on.
    ''' </summary>
    Private Sub Slider_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)

        b_mouseDown = True
        nudValues(2).Value = sender.Values.Value

        If sender.Values.Tooltip = True Then

            xText = e.X
            ' The text is drawn 23 pixels below the pointer, or 15 above it when the pointer is
            ' within 30 pixels of the bottom edge. On a 60-pixel preview, a press at y = 35 draws
            ' at y = 20 and a press at y = 10 draws at y = 33.
            If e.Y >= sender.Height - 30 Then
                yText = e.Y - 15
            Else
                yText = e.Y + 23

            End If

            ' The text is drawn through CreateGraphics, outside a paint cycle, so it lasts only
            ' until the preview repaints. Slider_MouseUp invalidates the preview to clear it.
            Dim graphics As Graphics = sender.CreateGraphics()

            Dim fnt6 As Font = New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Point)
            Dim SolidBrush As New SolidBrush(Color.Black)

            graphics.DrawString(sender.Values.ValueInString, fnt6, SolidBrush, xText, yText)

            SolidBrush.Dispose()
            fnt6.Dispose()
            graphics.Dispose()

        End If

    End Sub

    Private Sub Slider_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)

        ' While the button is held, the Value box follows the preview's Value; its handler checks
        ' the number against Min and Max.
        If b_mouseDown = True Then

            nudValues(2).Value = sender.Values.Value

            ' Only the position fields are updated here; no text is drawn while the pointer moves.
            xText = e.X

            If e.Y >= sender.Height - 30 Then
                yText = e.Y - 15
            Else
                yText = e.Y + 23

            End If

        End If
    End Sub

    Private Sub Slider_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)

        ' Clearing the flag stops Slider_MouseMove from copying the value.
        b_mouseDown = False

        ' The invalidate triggers a repaint that removes the text drawn in Slider_MouseDown.
        sender.invalidate()

    End Sub

    Private Sub Slider_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        ' Steps happen only when KeyInput is on for the preview. A step past a bound is clamped:
        ' Value 98, Increment 5, Max 100 gives 103, which is above 100, so Value becomes 100.
        If sender.KeyInput.KeyInput = True Then

            If e.KeyCode = sender.KeyInput.KeyIncrement Then

                KeyDecrement_KeyIncrement = True

                If sender.Values.Value + sender.KeyInput.Increment <= sender.Values.Max Then

                    sender.Values.Value = sender.Values.Value + sender.KeyInput.Increment
                Else
                    sender.Values.Value = sender.Values.Max
                End If


            ElseIf e.KeyCode = sender.KeyInput.KeyDecrement Then

                KeyDecrement_KeyIncrement = True

                ' The decrement case mirrors this: Value 3, Increment 5, Min 0 gives -2, which is
                ' below 0, so Value becomes 0.
                If sender.Values.Value - sender.KeyInput.Increment >= sender.Values.Min Then
                    sender.Values.Value = sender.Values.Value - sender.KeyInput.Increment
                Else
                    sender.Values.Value = sender.Values.Min
                End If

            End If

            ' Runs for any key while KeyInput is on, copying the preview's Value into the Value
            ' box, whose handler checks it against Min and Max.
            nudValues(2).Value = sender.Values.Value

        End If
    End Sub

    Private Sub Slider_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Clears the step flag on any key release and repaints the preview.
        KeyDecrement_KeyIncrement = False
        sender.invalidate()
    End Sub


End Class


End Namespace
