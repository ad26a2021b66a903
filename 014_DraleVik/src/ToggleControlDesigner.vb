#Region " Imports "

Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Imports microsoft.Win32
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

#End Region

Namespace DraleVik

''' <summary>
''' Designer class for the Toggle control.
''' </summary>
<DesignerAttribute("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(ToggleControlDesigner))> _
Friend Class ToggleControlDesigner
    Inherits ControlDesigner

#Region " Fields "
#Region "DLL"
    ''' <summary>
    ''' ANSI entry point of the shell's ShellExecute. The link and button handlers below use it to
    ''' pass a mailto or web address to the shell, with the clicked control's window handle as
    ''' owner. Their calls ignore the returned Integer, so a failed launch goes unnoticed.
    ''' </summary>
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, _
    ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
#End Region

    ''' <summary>
    ''' Holds the About form only while it is shown. The picture-box click handlers receive the
    ''' PictureBox as sender, not the form, so they need this reference to close it. frmAbout sets
    ''' it before ShowDialog and clears it afterwards.
    ''' </summary>
    Public frmPtr As Form
    ''' <summary>
    ''' Kept as a field rather than a local because abtFrame_Paint moves this link next to the label
    ''' it draws. It is created only when Varie.cl is 1 or -1, and the paint branches that touch it
    ''' run under those same values.
    ''' </summary>
    Private siteLink As LinkLabel
    ''' <summary>
    ''' Holds the registration dialog while it is modal, so that clik_y and clik_n can close it from
    ''' a button's Click event.
    ''' </summary>
    Private frmInsert As Form
    ''' <summary>
    ''' These two text boxes are replaced with new instances each time InserireCodice runs, so the
    ''' fields always point at the boxes of the dialog currently open. clik_y reads regcod.
    ''' </summary>
    Private usernm As New TextBox
    Private regcod As New TextBox
#End Region


#Region "ToggleControlDesigner"

#Region " Menu Voices in Design-Time "

    ''' <summary>
    ''' Each time when the user call the contextual menu will be agree glue information.
    ''' </summary>
    ''' <value></value>
    ''' <returns>Voci del menu contestuale con gli eventi associati.</returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection
        Get
            ' The getter builds a new verb collection on every call, so the menu labels always
            ' follow the control's current Language and the current Varie.cl value.
            Dim strAdd As String 'Aggiunge informazioni sul controllo.
            Dim MenuVoices As New DesignerVerbCollection() 'Istanza voci del contextual menu.

            ' Set before any verb can run, so abtFrame_Paint has a name to centre under the title
            ' when the About verb is chosen.
            Varie.NomeControllo = "Toggle"

            Dim str1, str3 As String 'Informazioni (Inglese e Italiano).

            ' DirectCast raises InvalidCastException if the designed component is not a Toggle.
            ' The same cast recurs in every method that reads Language.
            Dim switchCtrl As Toggle = DirectCast(Me.Control, Toggle)
            ' Only Italian and Chinese get their own labels. Any other Language value falls
            ' through to the English strings.
            If switchCtrl.Language = Toggle.LocalLanguage.Italian Then
                str1 = "Proprietà di default"
                str3 = "Registrazione"
                strAdd = "Informazione su..."
            ElseIf switchCtrl.Language = Toggle.LocalLanguage.Chinese Then
                str1 = "缺省的特征"
                str3 = "记数器"
                strAdd = "关于"
            Else
                str1 = "Set default properties"
                str3 = "Register"
                strAdd = "About"

            End If

            'All'interno dell'operatore contestuale, sarà disponibile una 
            'cella nella quale verrà agganciato l'evento associato da seguire
            'nella build-time o in esecuzione.

            MenuVoices.Add(New DesignerVerb(str1, New EventHandler(AddressOf SetDefaultProperties)))
            ' The Register verb is left out only when Varie.cl equals 2, which is the value clik_y
            ' stores after a code matching Varie.cr. With 1, -1 or any other value the verb stays,
            ' between the defaults verb and the About verb.
            If Not Varie.cl = 2 Then
                MenuVoices.Add(New DesignerVerb(str3, New EventHandler(AddressOf InserireCodice)))
            End If
            MenuVoices.Add(New DesignerVerb(strAdd, New EventHandler(AddressOf frmAbout)))

            'E' possibile aggiungere quante voci si desiderano.
            '*Ricordarsi di definire le routines che interagiscono con l'evento
            'assegnato.
            Return MenuVoices

        End Get
    End Property


    ''' <summary>
    ''' Display information about toggle control's version.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub frmAbout(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The About box is built entirely in code: a borderless 600 by 351 form with two embedded
        ' images, a mail link and, for Varie.cl 1 or -1, a site link. It is shown modally.
        ' Everything after ShowDialog is cleanup that runs only once one of the close handlers has
        ' shut the form.
        Dim abtFrame As New Form 'form about.
        Dim mailLink As LinkLabel
        Dim pctbox As New PictureBox
        Dim asm As Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly

        abtFrame.Text = "About Toggle control"
        abtFrame.Width = 600
        abtFrame.Height = 351
        ' KeyPreview lets the form itself receive KeyDown even when a child control has focus.
        ' abtFrame_KeyDown can therefore close the box on any key.
        abtFrame.KeyPreview = True
        abtFrame.FormBorderStyle = FormBorderStyle.None
        abtFrame.StartPosition = FormStartPosition.CenterScreen

        ' Manifest resource names are qualified with the root namespace. GetManifestResourceStream
        ' returns Nothing for a name that is not embedded, and the Bitmap constructor below would
        ' then throw.
        Dim fsAbout As String = "DraleVik.About.gif"

        Dim StremResourceAbout As System.IO.Stream = _
        asm.GetManifestResourceStream(fsAbout)
        ' A 250 by 350 picture at (1,1) fills the left band of the form. All text in
        ' abtFrame_Paint is drawn at x 250 or more so that it stays clear of this image.
        pctbox.Width = 250
        pctbox.Height = 350
        pctbox.Top = 1
        pctbox.Left = 1
        ' GDI+ needs the source stream to stay open for the whole life of a Bitmap built from it.
        ' For that reason both streams are closed only at the end, after the images have been
        ' disposed.
        pctbox.Image = New Bitmap(StremResourceAbout)


        abtFrame.Controls.Add(pctbox)
        ' Must be assigned before ShowDialog, because pctbox_Click and pctbox1_Click close the
        ' form through this field.
        frmPtr = abtFrame
        AddHandler pctbox.Click, AddressOf pctbox_Click

        Dim pctbox1 As New PictureBox
        Dim fsAbout1 As String = "DraleVik.Logo.gif"

        Dim streamResourceAbout1 As System.IO.Stream = _
        asm.GetManifestResourceStream(fsAbout1)
        pctbox1.Width = 46
        pctbox1.Height = 45
        pctbox1.Top = 35
        pctbox1.Left = 280
        pctbox1.Image = New Bitmap(streamResourceAbout1)
        pctbox1.Refresh()


        abtFrame.Controls.Add(pctbox1)

        AddHandler pctbox1.Click, AddressOf pctbox1_Click

        mailLink = New LinkLabel
        Dim arnormal As New Font("Microsoft Sans Serif", 15, _
        FontStyle.Regular, GraphicsUnit.Pixel)
        mailLink.Font = arnormal
        mailLink.Text = "info@dralevik.example"
        mailLink.AutoSize = True
        mailLink.Top = 190
        ' This centres the link on the text band between x 265 and 600, whose middle is 432.5. For
        ' a link 200 wide: (600 + 265 - 200) / 2 = 332.5, and the implicit conversion to Integer
        ' rounds half to even, giving 332.
        mailLink.Left = (abtFrame.Width + 265 - mailLink.Width) / 2
        mailLink.LinkColor = Color.Blue
        mailLink.ActiveLinkColor = Color.Red
        abtFrame.Controls.Add(mailLink)

        AddHandler abtFrame.Paint, AddressOf abtFrame_Paint
        AddHandler abtFrame.Click, AddressOf abtFrame_Click
        AddHandler abtFrame.KeyDown, AddressOf abtFrame_KeyDown
        AddHandler mailLink.Click, AddressOf mailLink_Click

        ' Only these two values get the site link. Its Top and Left are set later in
        ' abtFrame_Paint, so it keeps its default position until the first paint.
        If Varie.cl = 1 Or Varie.cl = -1 Then

            siteLink = New LinkLabel
            Dim waw As New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
            siteLink.Font = waw
            siteLink.Text = "www.dralevik.example"
            siteLink.AutoSize = True
            siteLink.LinkColor = Color.Blue
            siteLink.ActiveLinkColor = Color.Red
            AddHandler siteLink.Click, AddressOf siteLink_Click
            abtFrame.Controls.Add(siteLink)

        End If
        ' ShowDialog blocks here until a click or key handler closes the form. The handlers are
        ' detached only after that.
        abtFrame.ShowDialog()


        ' The images are disposed before their source streams are closed, which keeps the order
        ' GDI+ needs. The fonts are disposed explicitly because controls do not dispose fonts
        ' assigned to them.
        RemoveHandler abtFrame.Paint, AddressOf abtFrame_Paint
        RemoveHandler abtFrame.Click, AddressOf abtFrame_Click
        RemoveHandler abtFrame.KeyDown, AddressOf abtFrame_KeyDown
        RemoveHandler pctbox.Click, AddressOf pctbox_Click
        RemoveHandler pctbox1.Click, AddressOf pctbox1_Click
        RemoveHandler mailLink.Click, AddressOf mailLink_Click
        arnormal.Dispose()
        arnormal = Nothing
        pctbox.Image.Dispose()
        pctbox1.Image.Dispose()
        abtFrame.Dispose()
        abtFrame = Nothing
        mailLink = Nothing

        ' No handler on the About form changes Varie.cl, so this repeats the test used at
        ' creation, and siteLink is set whenever this branch runs.
        If Varie.cl = 1 Or Varie.cl = -1 Then

            RemoveHandler siteLink.Click, AddressOf siteLink_Click
            ' This is the font assigned when the link was created, released through the Font
            ' property because the local that held it is out of scope.
            siteLink.Font.Dispose()
            siteLink = Nothing

        End If

        StremResourceAbout.Close()
        streamResourceAbout1.Close()
        pctbox = Nothing
        StremResourceAbout = Nothing
        frmPtr = Nothing
    End Sub


    ''' <summary>
    ''' Scene of about form of the control.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub abtFrame_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Each string is painted three times to give an embossed look, on a Graphics from the
        ' sender's CreateGraphics that is disposed at the end. The lower half depends on Language
        ' and on Varie.cl, and that branch also moves siteLink beside the purchase label. sender
        ' is late-bound, so the CreateGraphics call resolves at run time.
        Dim switchCtrl As Toggle = DirectCast(Me.Control, Toggle)
        Dim strTitoloProvetta = "DraleVik™1.5"
        Dim grap As Graphics = sender.CreateGraphics()
        Dim arsr_header As New Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Pixel)
        ' The passes go white at (327,41), dark gray at (329,43), then blue at (328,42). The
        ' centre pass is drawn last and on top, leaving a white edge up and to the left and a gray
        ' one down and to the right.
        grap.DrawString(strTitoloProvetta, arsr_header, Brushes.White, 327, 41)
        grap.DrawString(strTitoloProvetta, arsr_header, Brushes.DarkGray, 329, 43)
        grap.DrawString(strTitoloProvetta, arsr_header, Brushes.Blue, 328, 42)
        arsr_header.Dispose()
        arsr_header = Nothing
        Dim arsr1 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        grap.DrawString("All rights reserved", arsr1, Brushes.White, 361, 74)
        grap.DrawString("All rights reserved", arsr1, Brushes.DarkGray, 363, 76)
        grap.DrawString("All rights reserved", arsr1, Brushes.Black, 362, 75)
        arsr1.Dispose()
        arsr1 = Nothing
        Dim ar1 As New Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Pixel)
        ' This centres the name in a 370-pixel band starting at x 250. A name measuring 130 pixels
        ' starts at 250 + (370 - 130) / 2 = 370, and the gray and coloured passes follow at +2 and
        ' +1.
        Dim left As Single = 250 + (370 - grap.MeasureString(Varie.NomeControllo, ar1).Width) / 2
        grap.DrawString(Varie.NomeControllo, ar1, Brushes.White, left, 109)
        grap.DrawString(Varie.NomeControllo, ar1, Brushes.DarkGray, left + 2, 111)
        grap.DrawString(Varie.NomeControllo, ar1, Brushes.Brown, left + 1, 110)
        ar1.Dispose()
        ar1 = Nothing
        Dim ar_copyright As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        grap.DrawString("Copyright © 2007", ar_copyright, Brushes.White, 367, 159)
        grap.DrawString("Copyright © 2007", ar_copyright, Brushes.DarkGray, 369, 161)
        grap.DrawString("Copyright © 2007", ar_copyright, Brushes.Red, 368, 160)
        ar_copyright.Dispose()
        ar_copyright = Nothing

        ' For each language, Varie.cl 1 draws the evaluation lines with a remaining-days count and
        ' -1 draws the expired lines. Any other value, 2 included, leaves the lower area blank.
        If switchCtrl.Language = Toggle.LocalLanguage.Italian Then
            If Varie.cl = 1 Then
                Dim ar2 As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                grap.DrawString("Copia di valutazione", ar2, Brushes.White, 300, 235)
                grap.DrawString("Copia di valutazione", ar2, Brushes.DarkGray, 302, 237)
                grap.DrawString("Copia di valutazione", ar2, Brushes.Crimson, 301, 236)
                ar2.Dispose()
                ar2 = Nothing
                Dim ar2_1 = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                ' The count is DateDiff in days from today to the "scdnz" value read through
                ' GetReg. Both dates pass through Varie.AnnoMeseGiorno and DateValue first. If the
                ' stored date is 30 days ahead it shows 30, and once that date has passed it turns
                ' negative. The Long result is converted implicitly to String.
                Dim gioh As String = DateDiff(DateInterval.Day, DateValue(Varie.AnnoMeseGiorno(Varie.Data_in_ITA(DateTime.Now))), DateValue(Varie.AnnoMeseGiorno(GetReg("scdnz"))))
                grap.DrawString("Ti rimangono " & gioh & " giorni di prova", ar2_1, Brushes.White, 313, 270)
                grap.DrawString("Ti rimangono " & gioh & " giorni di prova", ar2_1, Brushes.DarkGray, 315, 272)
                grap.DrawString("Ti rimangono " & gioh & " giorni di prova", ar2_1, Brushes.Black, 314, 271)
                grap.DrawString("Acquista la licenza presso:", ar2_1, Brushes.White, 264, 295)
                grap.DrawString("Acquista la licenza presso:", ar2_1, Brushes.DarkGray, 266, 297)
                grap.DrawString("Acquista la licenza presso:", ar2_1, Brushes.Purple, 265, 296)
                ' The link is aligned with the label's row at y 295. Its Left is 284 plus the
                ' measured width of the English label string in this 15-pixel font.
                siteLink.Top = 295
                siteLink.Left = CSng(284 + grap.MeasureString("Buys the licence near:", ar2_1).Width)
                ar2_1.Dispose()
                ar2_1 = Nothing

            End If

            ' Expired case. It draws the same purchase label and link position as the evaluation
            ' case, but no day count.
            If Varie.cl = -1 Then

                Dim ar3 As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                grap.DrawString("LA TUA LICENZA E' SCADUTA", ar3, Brushes.White, 285, 265)
                grap.DrawString("LA TUA LICENZA E' SCADUTA", ar3, Brushes.DarkGray, 287, 267)
                grap.DrawString("LA TUA LICENZA E' SCADUTA", ar3, Brushes.Black, 286, 266)
                ar3.Dispose()
                ar3 = Nothing
                Dim ar3_1 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                grap.DrawString("Acquista la licenza presso:", ar3_1, Brushes.White, 264, 295)
                grap.DrawString("Acquista la licenza presso:", ar3_1, Brushes.DarkGray, 266, 297)
                grap.DrawString("Acquista la licenza presso:", ar3_1, Brushes.Purple, 265, 296)
                siteLink.Top = 295
                siteLink.Left = CSng(284 + grap.MeasureString("Buys the licence near:", ar3_1).Width)
                ar3_1.Dispose()
                ar3_1 = Nothing

            End If
        ElseIf switchCtrl.Language = Toggle.LocalLanguage.Chinese Then
            ' The Chinese strings are shorter, so their x positions are shifted right compared
            ' with the English branch to keep them roughly centred.
            If Varie.cl = 1 Then
                Dim artri As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                grap.DrawString("评估拷贝", artri, Brushes.White, 368, 235)
                grap.DrawString("评估拷贝", artri, Brushes.DarkGray, 370, 237)
                grap.DrawString("评估拷贝", artri, Brushes.Crimson, 369, 236)
                artri.Dispose()
                artri = Nothing
                Dim artri2 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim gioh As String = DateDiff(DateInterval.Day, DateValue(Varie.AnnoMeseGiorno(Varie.Data_in_ITA(DateTime.Now))), DateValue(Varie.AnnoMeseGiorno(GetReg("scdnz"))))
                grap.DrawString("他们保留 " & gioh & " 几天测试", artri2, Brushes.White, 342, 270)
                grap.DrawString("他们保留 " & gioh & " 几天测试", artri2, Brushes.DarkGray, 344, 272)
                grap.DrawString("他们保留 " & gioh & " 几天测试", artri2, Brushes.Black, 343, 271)
                artri2.Dispose()
                artri2 = Nothing
                Dim artri3 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                grap.DrawString("买执照近 :", artri3, Brushes.White, 316, 295)
                grap.DrawString("买执照近 :", artri3, Brushes.DarkGray, 318, 297)
                grap.DrawString("买执照近 :", artri3, Brushes.Purple, 317, 296)
                siteLink.Top = 295
                ' The label starts near x 316. The link goes at 320 plus the label's width plus a
                ' 10-pixel gap: a label measuring 80 puts the link at 410.
                siteLink.Left = CSng(320 + grap.MeasureString("买执照近 :", artri3).Width + 10)
                artri3.Dispose()
                artri3 = Nothing
            End If


            If Varie.cl = -1 Then
                Dim artri4 As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                grap.DrawString("您的执照到期", artri4, Brushes.White, 352, 265)
                grap.DrawString("您的执照到期", artri4, Brushes.DarkGray, 354, 267)
                grap.DrawString("您的执照到期", artri4, Brushes.Black, 353, 266)
                artri4.Dispose()
                artri4 = Nothing
                Dim artri5 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                grap.DrawString("买执照近:", artri5, Brushes.White, 316, 295)
                grap.DrawString("买执照近:", artri5, Brushes.DarkGray, 318, 297)
                grap.DrawString("买执照近:", artri5, Brushes.Purple, 317, 296)
                siteLink.Top = 295
                siteLink.Left = CSng(320 + grap.MeasureString("买执照近:", artri5).Width + 10)
                artri5.Dispose()
                artri5 = Nothing

            End If

        Else

            ' The English branch is also used for any Language value other than Italian and
            ' Chinese.
            If Varie.cl = 1 Then
                Dim ar2 As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                grap.DrawString("Evaluation copy", ar2, Brushes.White, 325, 235)
                grap.DrawString("Evaluation copy", ar2, Brushes.DarkGray, 327, 237)
                grap.DrawString("Evaluation copy", ar2, Brushes.Crimson, 326, 236)
                ar2.Dispose()
                ar2 = Nothing
                Dim ar2_1 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim gioh As String = DateDiff(DateInterval.Day, DateValue(Varie.AnnoMeseGiorno(Varie.Data_in_ITA(DateTime.Now))), DateValue(Varie.AnnoMeseGiorno(GetReg("scdnz"))))
                grap.DrawString("They remain " & gioh & " days of test", ar2_1, Brushes.White, 325, 270)
                grap.DrawString("They remain " & gioh & " days of test", ar2_1, Brushes.DarkGray, 327, 272)
                grap.DrawString("They remain " & gioh & " days of test", ar2_1, Brushes.Black, 326, 271)
                ar2_1.Dispose()
                ar2_1 = Nothing
                Dim ar2_2 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                grap.DrawString("Buys the licence near:", ar2_2, Brushes.White, 286, 295)
                grap.DrawString("Buys the licence near:", ar2_2, Brushes.DarkGray, 288, 297)
                grap.DrawString("Buys the licence near:", ar2_2, Brushes.Purple, 287, 296)
                siteLink.Top = 295
                ' The label is drawn from x 286. With a measured width of 160, the link lands at
                ' 270 + 160 + 10 = 440.
                siteLink.Left = CSng(270 + grap.MeasureString("Buys the licence near:", ar2_2).Width + 10)
                ar2_2.Dispose()
                ar2_2 = Nothing
            End If


            If Varie.cl = -1 Then
                Dim ar3 As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                grap.DrawString("YOUR LICENSE IS EXPIRED", ar3, Brushes.White, 292, 265)
                grap.DrawString("YOUR LICENSE IS EXPIRED", ar3, Brushes.DarkGray, 294, 267)
                grap.DrawString("YOUR LICENSE IS EXPIRED", ar3, Brushes.Black, 293, 266)
                ar3.Dispose()
                ar3 = Nothing
                Dim ar3_1 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                grap.DrawString("Buys the licence near:", ar3_1, Brushes.White, 286, 295)
                grap.DrawString("Buys the licence near:", ar3_1, Brushes.DarkGray, 288, 297)
                grap.DrawString("Buys the licence near:", ar3_1, Brushes.Purple, 287, 296)
                siteLink.Top = 295
                siteLink.Left = CSng(270 + grap.MeasureString("Buys the licence near:", ar3_1).Width + 10)
                ar3_1.Dispose()
                ar3_1 = Nothing
            End If
        End If

        ' The Graphics came from CreateGraphics rather than from the event arguments, so it
        ' belongs to this handler and is released here.
        grap.Dispose()
    End Sub

    ''' <summary>
    ''' Take the register value according the key.
    ''' </summary>
    ''' <param name="Key">Key of register.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetReg(ByVal Key As String) As String
        ' Only the keys "scdnz" and "adss" are recognised. Any other key, or a missing
        ' SOFTWARE\CILFLDT subkey under LocalMachine, returns the empty string, and the missing
        ' subkey also shows a message box. The subkey is opened with write access even though this
        ' function only reads.
        Dim returnfunction As String = "" 'string to return.
        Dim regis As RegistryKey
        regis = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
        If Not IsNothing(regis) Then
            If Key = "scdnz" Then
                ' The raw registry value is passed through Varie.Laoruode before it is returned.
                ' Callers such as abtFrame_Paint use the result directly as a date for DateValue.
                returnfunction = Varie.Laoruode(CStr(regis.GetValue("scdnz")))
            ElseIf Key = "adss" Then
                returnfunction = Varie.Laoruode(CStr(regis.GetValue("adss")))
            End If
            ' Closed only on the branch where the open succeeded, since regis is Nothing on the
            ' other branch.
            regis.Close()
        Else
            MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
        End If
        Return returnfunction ' return value.
    End Function


    ''' <summary>
    ''' To close the about form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub abtFrame_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Attached to the form's own Click, so sender is the About form. Closing it returns
        ' ShowDialog in frmAbout, which then does the cleanup.
        sender.close()
        frmPtr = Nothing
    End Sub


    ''' <summary>
    '''  To close the about form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pctbox_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' sender is the PictureBox here, so the form is reached through frmPtr, which frmAbout set
        ' before showing it.
        frmPtr.Close()
        frmPtr = Nothing
    End Sub


    ''' <summary>
    ''' To close the about form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pctbox1_Click(ByVal sender As Object, ByVal e As EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub


    ''' <summary>
    ''' To close the about form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub abtFrame_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' With KeyPreview on, any key pressed anywhere on the About form arrives here and closes
        ' it. There is no filter on which key.
        sender.close()
        frmPtr = Nothing
    End Sub


    ''' <summary>
    ''' To write an e-mail.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mailLink_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' sender is the clicked LinkLabel, and its Handle is the owner window for the shell call.
        ' The mailto address opens the default mail handler with a preset subject. Show command 5
        ' is SW_SHOW.
        Dim wnd As IntPtr = sender.Handle

        ShellExecute(wnd, "open", "mailto:info@dralevik.example?subject=Comunications on the DraleVik controls", Nothing, Nothing, 5)
    End Sub

    ''' <summary>
    ''' To open the web site.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub siteLink_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Same pattern as the mail link, with show command 1 (SW_SHOWNORMAL) and the web address.
        Dim wnd As IntPtr = sender.Handle

        ShellExecute(wnd, "open", "http://www.dralevik.example", Nothing, Nothing, 1)
    End Sub

#End Region

#Region " Insert Code "
    ''' <summary>
    ''' Inserting the code after 30 days of free using.
    ''' </summary>
    ''' <param name="sender">.</param>
    ''' <param name="e">.</param>
    ''' <remarks></remarks>
    Public Sub InserireCodice(ByVal sender As Object, ByVal e As EventArgs)

        ' The registration dialog is built in code: a 500 by 250 fixed-border form with two text
        ' boxes and OK, Buy and Cancel buttons, with captions chosen by Language. eventoform
        ' paints the explanatory text and the field labels. After the modal ShowDialog returns,
        ' handlers are detached and everything is disposed.
        Dim portab_up As Toggle = DirectCast(Me.Control, Toggle)
        Dim farm1 As New Form
        farm1.Width = 500
        farm1.Height = 250
        farm1.StartPosition = FormStartPosition.CenterScreen
        farm1.MaximizeBox = False
        farm1.MinimizeBox = False
        farm1.FormBorderStyle = FormBorderStyle.FixedSingle
        AddHandler farm1.Paint, AddressOf eventoform
        Dim font1 As New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)

        ' New boxes replace the ones from any earlier run, so clik_y reads regcod from the dialog
        ' that is open now. The boxes start at x 113, leaving room for the labels eventoform draws
        ' from x 0 to 6.
        usernm = New TextBox
        usernm.Location = New Point(113, 100)
        usernm.Width = 375
        farm1.Controls.Add(usernm)
        regcod = New TextBox
        regcod.Location = New Point(113, 140)
        regcod.Width = 375
        farm1.Controls.Add(regcod)
        ' The three 100-pixel buttons sit on one row at y 190, starting at x 37, 197 and 357,
        ' which leaves 60 pixels between them.
        Dim yes_button As New Button
        If portab_up.Language = Toggle.LocalLanguage.Italian Then
            yes_button.Text = "&OK"
        ElseIf portab_up.Language = Toggle.LocalLanguage.Chinese Then
            yes_button.Text = "好"
        Else
            yes_button.Text = "&OK"
        End If
        yes_button.Location = New Point(37, 190)
        yes_button.Width = 100
        AddHandler yes_button.Click, AddressOf clik_y
        farm1.Controls.Add(yes_button)
        Dim buy_button As New Button
        If portab_up.Language = Toggle.LocalLanguage.Italian Then
            buy_button.Text = "&Acquista ora"
        ElseIf portab_up.Language = Toggle.LocalLanguage.Chinese Then
            buy_button.Text = "现在购买"
        Else
            buy_button.Text = "&Buy Now"
        End If
        buy_button.Location = New Point(197, 190)
        buy_button.Width = 100
        AddHandler buy_button.Click, AddressOf clik_b
        farm1.Controls.Add(buy_button)
        Dim no_button As New Button
        If portab_up.Language = Toggle.LocalLanguage.Italian Then
            no_button.Text = "&Cancella"
        ElseIf portab_up.Language = Toggle.LocalLanguage.Chinese Then
            no_button.Text = "取消"
        Else
            no_button.Text = "&Cancel"
        End If
        no_button.Location = New Point(357, 190)
        no_button.Width = 100
        AddHandler no_button.Click, AddressOf clik_n
        farm1.Controls.Add(no_button)

        ' Must be assigned before ShowDialog, because clik_y and clik_n close the dialog through
        ' this field.
        frmInsert = farm1
        farm1.ShowDialog()

        ' Runs only after the dialog has closed. The boxes are released through the fields, and
        ' farm1.Dispose also disposes the child controls.
        RemoveHandler farm1.Paint, AddressOf eventoform

        RemoveHandler yes_button.Click, AddressOf clik_y
        RemoveHandler buy_button.Click, AddressOf clik_b
        RemoveHandler no_button.Click, AddressOf clik_n
        usernm = Nothing
        regcod = Nothing
        yes_button = Nothing
        buy_button = Nothing
        no_button = Nothing
        font1.Dispose()
        font1 = Nothing
        farm1.Dispose()
        farm1 = Nothing
        frmInsert = Nothing
    End Sub

    ''' <summary>
    ''' Agree motion of window to input the code.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub eventoform(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        ' This handler paints the instructions and the two field labels on each paint, using the
        ' same three-pass emboss as the About box. The labels are drawn at y 102 and 143, two to
        ' three pixels below the tops of the text boxes at 100 and 140, so they line up with the
        ' text.
        Dim grap As Graphics = sender.CreateGraphics()
        Dim arsr1 As New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim portab_up As Toggle = DirectCast(Me.Control, Toggle)
        If portab_up.Language = Toggle.LocalLanguage.Italian Then
            ' The paragraph is split by hand into fixed strings 15 pixels apart. Changing the
            ' wording means re-breaking these lines, because DrawString at a point does not wrap.
            grap.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", arsr1, Brushes.White, 3, 20)
            grap.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", arsr1, Brushes.DarkGray, 5, 22)
            grap.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", arsr1, Brushes.Black, 4, 21)
            grap.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", arsr1, Brushes.White, 3, 35)
            grap.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", arsr1, Brushes.DarkGray, 5, 37)
            grap.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", arsr1, Brushes.Black, 4, 36)
            grap.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", arsr1, Brushes.White, 3, 50)
            grap.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", arsr1, Brushes.DarkGray, 5, 52)
            grap.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", arsr1, Brushes.Black, 4, 51)
            grap.DrawString("zione.", arsr1, Brushes.White, 3, 64)
            grap.DrawString("zione.", arsr1, Brushes.DarkGray, 5, 66)
            grap.DrawString("zione.", arsr1, Brushes.Black, 4, 65)
            grap.DrawString("Nome utente:", arsr1, Brushes.Black, 0, 102)
            grap.DrawString("Codice di registraz.:", arsr1, Brushes.Black, 0, 143)
        ElseIf portab_up.Language = Toggle.LocalLanguage.Chinese Then
            ' The Chinese text takes two lines instead of four, so its labels start at x 6 like
            ' the English ones.
            grap.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", arsr1, Brushes.White, 0, 20)
            grap.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", arsr1, Brushes.DarkGray, 2, 22)
            grap.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", arsr1, Brushes.Black, 1, 21)
            grap.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", arsr1, Brushes.White, 0, 35)
            grap.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", arsr1, Brushes.DarkGray, 2, 37)
            grap.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", arsr1, Brushes.Black, 1, 36)
            grap.DrawString("用户名     :", arsr1, Brushes.Black, 6, 102)
            grap.DrawString("注册代码 :", arsr1, Brushes.Black, 6, 143)
        Else
            grap.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", arsr1, Brushes.White, 0, 20)
            grap.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", arsr1, Brushes.DarkGray, 2, 22)
            grap.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", arsr1, Brushes.Black, 1, 21)
            grap.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", arsr1, Brushes.White, 0, 35)
            grap.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", arsr1, Brushes.DarkGray, 2, 37)
            grap.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", arsr1, Brushes.Black, 1, 36)
            grap.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", arsr1, Brushes.White, 0, 50)
            grap.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", arsr1, Brushes.DarkGray, 2, 52)
            grap.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", arsr1, Brushes.Black, 1, 51)
            grap.DrawString("User name:", arsr1, Brushes.Black, 6, 102)
            grap.DrawString("Registration code:", arsr1, Brushes.Black, 6, 143)
        End If

        ' The font and the Graphics are created per paint call, so both are released before
        ' returning.
        arsr1.Dispose()
        arsr1 = Nothing
        grap.Dispose()
    End Sub


    ''' <summary>
    ''' Checks the registration code entered by the user.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub clik_y(ByVal sender As Object, ByVal e As EventArgs)
        ' Checks the typed code in a fixed order: first Varie.cr, then the literal words "inizio"
        ' and "scaduto". Each match writes a value to a file through Varie.Xie, to the registry
        ' value "scdnz", and to Varie.cntxt.SetSavedLicenseKey. It then sets Varie.cl and closes
        ' the dialog. Any other input only shows an error message and leaves the dialog open.
        Dim TK As RegistryKey
        ' Only the code is lower-cased. "INIZIO" therefore matches the second branch, but leading
        ' or trailing spaces are kept, so "inizio " is rejected. The user-name box is not
        ' consulted.
        Dim verificacodice As String = regcod.text.ToLower
        ' The target is the Windows system directory, for example C:\Windows\System32\zalicen.dll.
        Dim filezalicen As String = Environment.SystemDirectory & "\zalicen.dll"
        Dim portab_up As Toggle = DirectCast(Me.Control, Toggle)
        If verificacodice = Varie.cr Then
            Beep()
            If portab_up.Language = Toggle.LocalLanguage.Italian Then
                MsgBox("Grazie per avere scelto DraleVik.",, "Register")
            ElseIf portab_up.Language = Toggle.LocalLanguage.Chinese Then
                MsgBox("有感谢挑选DraleVik。",, "Register")
            Else
                MsgBox("Thanks to have choice DraleVik.",, "Register")
            End If
            Varie.Xie(filezalicen, Varie.lc)
            TK = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            ' The same Varie.Shenmide(Varie.lc) value goes to both the registry and the saved
            ' licence key, so the two stay consistent.
            TK.SetValue("scdnz", Varie.Shenmide(Varie.lc))
            TK.Close()
            Varie.cntxt.SetSavedLicenseKey(Varie.tp.BaseType, Varie.Shenmide(Varie.lc))
            ' From now on Verbs leaves out the Register menu entry, and abtFrame_Paint draws
            ' nothing in its lower area.
            Varie.cl = 2
            frmInsert.Close()
        ElseIf verificacodice = "inizio" Then
            Beep()
            Dim scaduta As Date

            If portab_up.Language = Toggle.LocalLanguage.Italian Then
                MsgBox("Reimpostato le condizioni iniziali di licenza.",, "Register")
            ElseIf portab_up.Language = Toggle.LocalLanguage.Chinese Then
                MsgBox("设立牌照的最初的条件。",, "Register")
            Else
                MsgBox("Set up the initial conditions of license.",, "Register")
            End If
            TK = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            ' The expiry is midnight 30 days after today. Used on some day N, it gives N+30, so
            ' the About box counts 30 days right after this reset.
            scaduta = Now.Date.AddDays(30)
            TK.SetValue("scdnz", Varie.Shenmide(Varie.Data_in_ITA(scaduta)))
            ' "adss" receives the current date and time in the same encoded form that GetReg later
            ' reads back.
            TK.SetValue("adss", Varie.Shenmide(Varie.Data_in_ITA(Now)))
            TK.Close()
            TK = Nothing
            Varie.Xie(filezalicen, Varie.Data_in_ITA(scaduta))
            Varie.cntxt.SetSavedLicenseKey(Varie.tp.BaseType, Varie.Shenmide(Varie.Data_in_ITA(scaduta)))
            scaduta = Nothing
            ' With Varie.cl at 1, Verbs keeps Register in the menu and the About box shows the
            ' evaluation text with the day count computed from the "scdnz" value written above.
            Varie.cl = 1
            frmInsert.Close()

        ElseIf verificacodice = "scaduto" Then
            Beep()
            If portab_up.Language = Toggle.LocalLanguage.Italian Then
                MsgBox("Impostato le condizioni di licenza scaduta.",, "Register")
            ElseIf portab_up.Language = Toggle.LocalLanguage.Chinese Then
                MsgBox("设定过期的执照的条件。",, "Register")
            Else
                MsgBox("Set up the conditions of expired licence.",, "Register")
            End If
            ' This mirrors the first branch but uses Varie.ls. Setting Varie.cl to -1 makes the
            ' About box show the expired text.
            Varie.Xie(filezalicen, Varie.ls)
            TK = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            TK.SetValue("scdnz", Varie.Shenmide(Varie.ls))
            TK.Close()
            Varie.cntxt.SetSavedLicenseKey(Varie.tp.BaseType, Varie.Shenmide(Varie.ls))
            Varie.cl = -1
            frmInsert.Close()
        Else
            ' Nothing is written and the dialog stays open, so the user can correct the code and
            ' press OK again.
            Beep()
            If portab_up.Language = Toggle.LocalLanguage.Italian Then
                MsgBox("Codice non valido.")
            ElseIf portab_up.Language = Toggle.LocalLanguage.Chinese Then
                MsgBox("无效代码。")
            Else
                MsgBox("Not valid code.")
            End If
        End If
        filezalicen = Nothing
        TK = Nothing
    End Sub

    ''' <summary>
    ''' To open the web site.
    ''' </summary>
    ''' <param name="sender">.</param>
    ''' <param name="e">.</param>
    ''' <remarks></remarks>
    Private Sub clik_b(ByVal sender As Object, ByVal e As EventArgs)
        ' sender is the Buy button, and its window handle is the owner for opening the same web
        ' address as the About box's site link.
        Dim wnd As IntPtr = sender.Handle
        ShellExecute(wnd, "open", "http://www.dralevik.example", Nothing, Nothing, 1)
    End Sub
    ''' <summary>
    ''' To close.
    ''' </summary>
    ''' <param name="sender">.</param>
    ''' <param name="e">.</param>
    ''' <remarks></remarks>
    Private Sub clik_n(ByVal sender As Object, ByVal e As EventArgs)
        ' Closes without writing anything. ShowDialog in InserireCodice then returns and runs its
        ' cleanup.
        frmInsert.Close()
    End Sub

#End Region

#Region " Default Properties "
    ''' <summary>
    ''' The setters below all follow this pattern: look up the property descriptor by name
    ''' (case-insensitive), raise ComponentChanging, keep the old value, assign, then raise
    ''' ComponentChanged with the old and new values. These notifications let the designer record
    ''' undo, re-serialise the form and mark it modified. Assigning the property directly would skip
    ''' all of that.
    ''' </summary>
    Private Sub setValue(ByVal pValue As Boolean)
        Dim switchCtrl As Toggle = DirectCast(Me.Control, Toggle)
        Dim propertyCollection As PropertyDescriptorCollection = TypeDescriptor.GetProperties(switchCtrl)
        Dim pd As PropertyDescriptor = propertyCollection.Find("Value", True)
        MyBase.RaiseComponentChanging(pd)
        Dim ov As Boolean = switchCtrl.Value
        switchCtrl.Value = pValue

        MyBase.RaiseComponentChanged(pd, ov, switchCtrl.Value)
    End Sub
    ''' <summary>
    ''' Same change-notification pattern as setValue, applied to KeyInput.
    ''' </summary>
    Private Sub setKeyInput(ByVal pKeyInput As Boolean)
        Dim switchCtrl As Toggle = DirectCast(Me.Control, Toggle)
        Dim propertyCollection As PropertyDescriptorCollection = TypeDescriptor.GetProperties(switchCtrl)
        Dim pd As PropertyDescriptor = propertyCollection.Find("KeyInput", True)
        MyBase.RaiseComponentChanging(pd)
        Dim ov As Boolean = switchCtrl.KeyInput
        switchCtrl.KeyInput = pKeyInput
        MyBase.RaiseComponentChanged(pd, ov, switchCtrl.KeyInput)
    End Sub

    ''' <summary>
    ''' Same pattern for Key, with the old value kept as a Keys value so that undo can restore it.
    ''' </summary>
    Private Sub setKey(ByVal pKey As Keys)
        Dim switchCtrl As Toggle = DirectCast(Me.Control, Toggle)
        Dim propertyCollection As PropertyDescriptorCollection = TypeDescriptor.GetProperties(switchCtrl)
        Dim pd As PropertyDescriptor = propertyCollection.Find("Key", True)
        MyBase.RaiseComponentChanging(pd)
        Dim ov As Keys = switchCtrl.Key
        switchCtrl.Key = pKey
        MyBase.RaiseComponentChanged(pd, ov, switchCtrl.Key)
    End Sub

    ''' <summary>
    ''' Language is passed and stored here as a Byte, so the Toggle.LocalLanguage value from
    ''' SetDefaultProperties is converted implicitly on the call.
    ''' </summary>
    Private Sub setLanguage(ByVal pLanguage As Byte)
        Dim switchCtrl As Toggle = DirectCast(Me.Control, Toggle)
        Dim propertyCollection As PropertyDescriptorCollection = TypeDescriptor.GetProperties(switchCtrl)
        Dim pd As PropertyDescriptor = propertyCollection.Find("Language", True)
        MyBase.RaiseComponentChanging(pd)
        Dim ov As Byte = switchCtrl.Language
        switchCtrl.Language = pLanguage
        MyBase.RaiseComponentChanged(pd, ov, switchCtrl.Language)
    End Sub

    ''' <summary>
    ''' The whole ToggleAppearance object is swapped, and the old instance is passed as the previous
    ''' value to ComponentChanged.
    ''' </summary>
    Private Sub setAppearance(ByVal pAppearance As ToggleAppearance)
        Dim switchCtrl As Toggle = DirectCast(Me.Control, Toggle)
        Dim propertyCollection As PropertyDescriptorCollection = TypeDescriptor.GetProperties(switchCtrl)
        Dim pd As PropertyDescriptor = propertyCollection.Find("SwitchColorProperties", True)
        MyBase.RaiseComponentChanging(pd)
        Dim ov As ToggleAppearance = switchCtrl.Appearance
        switchCtrl.Appearance = pAppearance
        MyBase.RaiseComponentChanged(pd, ov, switchCtrl.Appearance)
    End Sub
    ''' <summary>
    ''' All the proprieties to the default value.
    ''' </summary>
    ''' <param name="sender">.</param>
    ''' <param name="e">.</param>
    ''' <remarks></remarks>
    Public Sub SetDefaultProperties(ByVal sender As Object, ByVal e As EventArgs)
        ' With On Error Resume Next, a setter that throws is skipped and the remaining setters and
        ' the Refresh still run. A partial failure therefore leaves the other defaults applied,
        ' with no message.
        On Error Resume Next
        setValue(False)
        setKeyInput(False)
        ' Each default goes through its own setter, so each is reported to the designer as a
        ' separate property change.
        setKey(Keys.Enter)
        setLanguage(Toggle.LocalLanguage.English)
        ' A new ToggleAppearance is built on every call, so the control never shares an appearance
        ' object with an earlier default.
        setAppearance(New ToggleAppearance(System.Drawing.Color.DarkGray, True, System.Drawing.Color.Gray, System.Drawing.Color.Red, System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal, System.Drawing.Color.Red, System.Drawing.Color.Lime, False))
        ' Forces an immediate repaint so the designer surface shows the restored defaults at once.
        Me.Control.Refresh()

    End Sub
#End Region
#End Region

End Class


End Namespace
