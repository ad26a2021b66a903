Imports Microsoft.Win32
Imports System.Windows.Forms.Design.ControlDesigner 'Mi serve per il design mode

Namespace DraleVik
<System.ComponentModel.DesignerAttribute("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(VSwitchControlDesigner))> _
Friend Class VSwitchControlDesigner
    Inherits System.Windows.Forms.Design.ControlDesigner
    ''' <summary>
    ''' Both text boxes belong to the registration dialog. InserireCodice replaces them with fresh
    ''' instances each time it runs and sets them to Nothing afterwards, so CliccaOK can read
    ''' TxtCodice only while that dialog is open.
    ''' </summary>
    Dim TxtUtente As New TextBox
    Dim TxtCodice As New TextBox
    ''' <summary>
    ''' The About form while it is showing. frmAbout sets it so that the picture click handlers,
    ''' whose sender is a PictureBox and not the form, can still close the form. Every close path
    ''' clears it.
    ''' </summary>
    Public frmPtr As Form
    ''' <summary>
    ''' The website link on the About form. It is created only when Varie.cl is 1 or -1, and
    ''' PaintAbout positions it only in those same cases, so other code must check the same
    ''' condition before touching it.
    ''' </summary>
    Dim Version As LinkLabel
    ''' <summary>
    ''' The registration dialog, kept here so that CliccaOK and CliccaCanc can close it from a
    ''' button click.
    ''' </summary>
    Dim frmIC As Form
    ''' <summary>
    ''' This is the ANSI shell entry point. The link and Buy Now handlers use it to open a mail or
    ''' web address with the system's default handler. They store its return value but never inspect
    ''' it.
    ''' </summary>
    Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" _
    (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Long

    ''' <summary>
    ''' Designer verbs appear as commands in the designer's context menu and smart tag. The
    ''' collection is rebuilt on every read, so the labels follow the control's current Language.
    ''' The Register verb also appears or disappears as soon as Varie.cl changes.
    ''' </summary>
    Public Overrides ReadOnly Property Verbs() As System.ComponentModel.Design.DesignerVerbCollection
        Get
            Dim Tutti As New System.ComponentModel.Design.DesignerVerbCollection

            ' PaintAbout reads this shared name and draws it centred on the About form. Setting it
            ' here makes it current before any verb can open that form.
            Varie.NomeControllo = "VSwitch"

            Dim vb1, vb2, vb22 As String
            ' This casts the designed component to VSwitch, so the designer only works when
            ' attached to that control type.
            Dim asd As VSwitch = Control
            ' Italian and Chinese get their own labels. Any other Language value falls back to
            ' English.
            If asd.Language = VSwitch.LocalLanguage.Italian Then
                vb1 = "Proprietà di default" : vb2 = "Registrazione" : vb22 = "Informazione su..."
            ElseIf asd.Language = VSwitch.LocalLanguage.Chinese Then
                vb1 = "缺省的特征" : vb2 = "记数器" : vb22 = "关于"
            Else
                vb1 = "Set default properties" : vb2 = "Register" : vb22 = "About"
            End If
            Tutti.Add(New System.ComponentModel.Design.DesignerVerb(vb1, AddressOf SetDefaultProperties))
            ' The Register verb is offered for every value of Varie.cl except 2. CliccaOK sets 2
            ' after the first accepted code, so the verb is dropped on the next read.
            If Varie.cl <> 2 Then
                Tutti.Add(New System.ComponentModel.Design.DesignerVerb(vb2, AddressOf InserireCodice))
            End If
            Tutti.Add(New System.ComponentModel.Design.DesignerVerb(vb22, AddressOf frmAbout))
            Return Tutti

        End Get
    End Property

    ''' <summary>
    ''' Builds a borderless About form in code, shows it modally, then tears it down. The layout
    ''' uses absolute positions: a 250-pixel picture on the left, text painted by PaintAbout to its
    ''' right, and links added as controls. Every handler attached before ShowDialog is detached
    ''' after it returns, and the images and fonts created here are disposed at that point.
    ''' </summary>
    Public Sub frmAbout(ByVal sender As Object, ByVal e As System.EventArgs)   'Se hanno cliccato su "Informazione su..." nel VerbCollection Property
        Dim Ass As System.Reflection.Assembly
        Dim Str As System.IO.Stream
        Dim About As New Form
        With About
            .Text = "About VSwitch control"
            .Width = 600
            .Height = 351
            .KeyPreview = True 'Per far si che la funzione che gestisce la chiusura del Form possa ricevere
            'gli eventi chiave senza che si posizioni prima su un textbox
            .FormBorderStyle = Windows.Forms.FormBorderStyle.None
            .StartPosition = FormStartPosition.CenterScreen
        End With
        Dim Mail As LinkLabel
        Dim PictureB As New PictureBox
        Dim PictB As PictureBox

        Dim Nomefile As String
        ' Both images come from manifest resources embedded in this assembly. Their names must
        ' match the embedded names exactly, including the namespace prefix. Otherwise
        ' GetManifestResourceStream returns Nothing and the Bitmap constructor fails.
        Ass = System.Reflection.Assembly.GetExecutingAssembly
        Nomefile = "DraleVik.About.gif"
        Str = Ass.GetManifestResourceStream(Nomefile)

        With PictureB
            .Width = 250
            .Height = 350
            .Top = 1
            .Left = 1
            ' A Bitmap built on a stream needs that stream to stay open for its whole life. The
            ' image is therefore copied into a second Bitmap that owns its own pixels, which is
            ' what allows Tmp to be disposed at End Using and Str to be closed below.
            Using Tmp As New Bitmap(Str)
                .Image = New Bitmap(Tmp)
            End Using
        End With
        Str.Close()
        About.Controls.Add(PictureB)

        ' This must be assigned before ShowDialog, because chiudi and chiudi2 reach the form only
        ' through this field.
        frmPtr = About  'in modo che il modulo del blocco grafico possa sapere quale form è aperto

        ' There are four ways to close the form: clicking the large picture, clicking the small
        ' logo, clicking the form background, or pressing any key (possible thanks to KeyPreview).
        AddHandler PictureB.Click, AddressOf chiudi 'Due possibilità per chiudere la finestra
        'o cliccare sull'immagine o premere un tasto

        PictB = New PictureBox
        Dim NomefileSmall As String
        NomefileSmall = "DraleVik.Logo.gif"
        Dim Str2 As System.IO.Stream
        Str2 = Ass.GetManifestResourceStream(NomefileSmall)

        With PictB
            .Width = 46
            .Height = 45
            .Top = 35
            .Left = 280
            ' Same copy-then-close pattern as the large picture, so Str2 can be closed right
            ' after.
            Using Tmp As New Bitmap(Str2)
                .Image = New Bitmap(Tmp)
            End Using
            .Refresh()
        End With
        Str2.Close()
        About.Controls.Add(PictB)

        AddHandler PictB.Click, AddressOf chiudi2

        Mail = New LinkLabel
        Dim Ang As New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
        With Mail
            .Font = Ang
            .Text = "info@dralevik.example"
            .AutoSize = True
            .Top = 190
            ' Centres the address in the space to the right of the picture, offset by 265. For
            ' example, with the 600-pixel form and a link 200 pixels wide, (600 + 265 - 200) / 2 =
            ' 332.5, which VB rounds to 332 when assigning to Left.
            .Left = (About.Width + 265 - Mail.Width) / 2
            .LinkColor = Color.Blue
            .ActiveLinkColor = Color.Red
            About.Controls.Add(Mail)
        End With

        AddHandler About.Paint, AddressOf PaintAbout
        AddHandler About.Click, AddressOf chiudi1
        AddHandler About.KeyDown, AddressOf ChiudiConTasto
        ' Clicking the address opens a new mail message through ShellExecute.
        AddHandler Mail.Click, AddressOf CliccaSuVersion

        ' The website link is only added for these two values of Varie.cl. Its position is left at
        ' the default here and set later by PaintAbout.
        If Varie.cl = 1 Or Varie.cl = -1 Then
            Dim It As New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
            Version = New LinkLabel
            With Version
                .Font = It
                .Text = "www.dralevik.example"
                .AutoSize = True
                .LinkColor = Color.Blue
                .ActiveLinkColor = Color.Red
            End With
            AddHandler Version.Click, AddressOf CliccaSuVersion1
            About.Controls.Add(Version)
        End If

        ' This blocks until one of the close handlers runs; everything after this line is cleanup.
        About.ShowDialog()
        RemoveHandler About.Paint, AddressOf PaintAbout
        RemoveHandler About.Click, AddressOf chiudi1
        RemoveHandler About.KeyDown, AddressOf ChiudiConTasto
        RemoveHandler PictureB.Click, AddressOf chiudi
        RemoveHandler PictB.Click, AddressOf chiudi2
        RemoveHandler Mail.Click, AddressOf CliccaSuVersion
        ' Only the image copies and fonts are disposed explicitly; disposing the form takes care
        ' of its child controls. Version.Font is the It font created above.
        PictureB.Image.Dispose() : PictB.Image.Dispose()
        ' The same Varie.cl test guards every use of Version, because Version is Nothing for any
        ' other value.
        If Varie.cl = 1 Or Varie.cl = -1 Then Version.Font.Dispose()
        About.Dispose()
        Ang.Dispose() : Ang = Nothing
        About = Nothing : Mail = Nothing
        If Varie.cl = 1 Or Varie.cl = -1 Then
            RemoveHandler Version.Click, AddressOf CliccaSuVersion1
            Version = Nothing
        End If
        PictureB = Nothing : Str = Nothing : frmPtr = Nothing
    End Sub

    ''' <summary>
    ''' Runs on every repaint of the About form. Each string is drawn at a one-pixel offset up-left
    ''' in white, at one pixel down-right in dark gray, and then at its real position in its own
    ''' colour. Each font is created just for its block and disposed right after.
    ''' </summary>
    Private Sub PaintAbout(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)  'Scrivo il testo sul pannello About
        Dim asd As VSwitch = Control

        Dim Versione As String
        Versione = "DraleVik™1.5"

        Dim Graf As System.Drawing.Graphics
        ' Drawing goes through a Graphics obtained from the sender, which is the About form, not
        ' through e.Graphics. It is disposed at the end of the handler.
        Graf = sender.CreateGraphics

        Dim A16 As New Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Pixel)
        Graf.DrawString(Versione, A16, Brushes.White, 328 - 1, 42 - 1)
        Graf.DrawString(Versione, A16, Brushes.DarkGray, 328 + 1, 42 + 1) 'Rifaccio tre volte la stringa in tre colori
        Graf.DrawString(Versione, A16, Brushes.Blue, 328, 42) 'diversi in modo da creare una 
        A16.Dispose() : A16 = Nothing                         'ombreggiatura dello stesso colore.

        Dim A11 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        Graf.DrawString("All rights reserved", A11, Brushes.White, 362 - 1, 75 - 1)
        Graf.DrawString("All rights reserved", A11, Brushes.DarkGray, 362 + 1, 75 + 1)
        Graf.DrawString("All rights reserved", A11, Brushes.Black, 362, 75)
        A11.Dispose() : A11 = Nothing

        Dim A19 As New Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim x As Single
        ' Centres the control name in the 370-pixel area that starts at x = 250, just right of the
        ' picture. For example, a name measuring 180 pixels wide gives 250 + (370 - 180) / 2 =
        ' 345.
        x = 250 + (370 - Graf.MeasureString(Varie.NomeControllo, A19).Width) / 2
        Graf.DrawString(Varie.NomeControllo, A19, Brushes.White, x, 110 - 1)
        ' Here the two shadow layers sit two pixels apart horizontally, and the coloured text is
        ' drawn between them at x + 1.
        Graf.DrawString(Varie.NomeControllo, A19, Brushes.DarkGray, x + 2, 110 + 1)
        Graf.DrawString(Varie.NomeControllo, A19, Brushes.Brown, x + 1, 110)
        A19.Dispose() : A19 = Nothing

        Dim A13 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        Graf.DrawString("Copyright © 2007", A13, Brushes.White, 368 - 1, 160 - 1)
        Graf.DrawString("Copyright © 2007", A13, Brushes.DarkGray, 368 + 1, 160 + 1)
        Graf.DrawString("Copyright © 2007", A13, Brushes.Red, 368, 160)
        A13.Dispose() : A13 = Nothing

        Dim jej As String
        If asd.Language = VSwitch.LocalLanguage.Italian Then
            If Varie.cl = 1 Then
                Dim A12 As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                Graf.DrawString("Copia di valutazione", A12, Brushes.White, 301 - 1, 236 - 1)
                Graf.DrawString("Copia di valutazione", A12, Brushes.DarkGray, 301 + 1, 236 + 1)
                Graf.DrawString("Copia di valutazione", A12, Brushes.Crimson, 301, 236)
                A12.Dispose() : A12 = Nothing

                Dim A18 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                ' Counts the days between today and the date read from "scdnz", with both passed
                ' through Varie.AnnoMeseGiorno before DateValue parses them. For example, a stored
                ' date 12 days ahead gives 12, and a past date gives a negative number. A stored
                ' value that cannot be parsed makes DateValue throw inside the paint handler.
                jej = DateDiff(DateInterval.Day, DateValue(Varie.AnnoMeseGiorno(Varie.Data_in_ITA(Now))), DateValue(Varie.AnnoMeseGiorno(GetReg("scdnz"))))
                Graf.DrawString("Ti rimangono " & jej & " giorni di prova", A18, Brushes.White, 314 - 1, 271 - 1)
                Graf.DrawString("Ti rimangono " & jej & " giorni di prova", A18, Brushes.DarkGray, 314 + 1, 271 + 1)
                Graf.DrawString("Ti rimangono " & jej & " giorni di prova", A18, Brushes.Black, 314, 271)
                Graf.DrawString("Acquista la licenza presso:", A18, Brushes.White, 265 - 1, 296 - 1)
                Graf.DrawString("Acquista la licenza presso:", A18, Brushes.DarkGray, 265 + 1, 296 + 1)
                Graf.DrawString("Acquista la licenza presso:", A18, Brushes.Purple, 265, 296)
                ' Version is positioned during painting, so the link only lands beside the prompt
                ' once the first paint has run.
                Version.Top = 295
                Version.Left = 284 + Graf.MeasureString("Buys the licence near:", A18).Width 'informazione licensa
                A18.Dispose() : A18 = Nothing
            End If
            If Varie.cl = -1 Then
                Dim A14 As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                Graf.DrawString("LA TUA LICENZA E' SCADUTA", A14, Brushes.White, 286 - 1, 266 - 1)
                Graf.DrawString("LA TUA LICENZA E' SCADUTA", A14, Brushes.DarkGray, 286 + 1, 266 + 1)
                Graf.DrawString("LA TUA LICENZA E' SCADUTA", A14, Brushes.Black, 286, 266)
                A14.Dispose() : A14 = Nothing

                Dim A17 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Graf.DrawString("Acquista la licenza presso:", A17, Brushes.White, 265 - 1, 296 - 1)
                Graf.DrawString("Acquista la licenza presso:", A17, Brushes.DarkGray, 265 + 1, 296 + 1)
                Graf.DrawString("Acquista la licenza presso:", A17, Brushes.Purple, 265, 296)
                Version.Top = 295
                Version.Left = 284 + Graf.MeasureString("Buys the licence near:", A17).Width
                A17.Dispose() : A17 = Nothing
            End If
        ElseIf asd.Language = VSwitch.LocalLanguage.Chinese Then
            If Varie.cl = 1 Then
                Dim A12 As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                Graf.DrawString("评估拷贝", A12, Brushes.White, 369 - 1, 236 - 1)
                Graf.DrawString("评估拷贝", A12, Brushes.DarkGray, 369 + 1, 236 + 1)
                Graf.DrawString("评估拷贝", A12, Brushes.Crimson, 369, 236)
                A12.Dispose() : A12 = Nothing

                Dim A15 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                jej = DateDiff(DateInterval.Day, DateValue(Varie.AnnoMeseGiorno(Varie.Data_in_ITA(Now))), DateValue(Varie.AnnoMeseGiorno(GetReg("scdnz"))))
                Graf.DrawString("他们保留 " & jej & " 几天测试", A15, Brushes.White, 343 - 1, 271 - 1)
                Graf.DrawString("他们保留 " & jej & " 几天测试", A15, Brushes.DarkGray, 343 + 1, 271 + 1)
                Graf.DrawString("他们保留 " & jej & " 几天测试", A15, Brushes.Black, 343, 271)
                A15.Dispose() : A15 = Nothing

                Dim A17 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Graf.DrawString("买执照近 :", A17, Brushes.White, 317 - 1, 296 - 1)
                Graf.DrawString("买执照近 :", A17, Brushes.DarkGray, 317 + 1, 296 + 1)
                Graf.DrawString("买执照近 :", A17, Brushes.Purple, 317, 296)
                Version.Top = 295
                ' The link goes 10 pixels past the measured width of the prompt, counting from x =
                ' 320.
                Version.Left = 320 + Graf.MeasureString("买执照近 :", A17).Width + 10
                A17.Dispose() : A17 = Nothing
            End If
            If Varie.cl = -1 Then
                Dim A14 As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                Graf.DrawString("您的执照到期", A14, Brushes.White, 353 - 1, 266 - 1)
                Graf.DrawString("您的执照到期", A14, Brushes.DarkGray, 353 + 1, 266 + 1)
                Graf.DrawString("您的执照到期", A14, Brushes.Black, 353, 266)
                A14.Dispose() : A14 = Nothing

                Dim A17 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Graf.DrawString("买执照近:", A17, Brushes.White, 317 - 1, 296 - 1)
                Graf.DrawString("买执照近:", A17, Brushes.DarkGray, 317 + 1, 296 + 1)
                Graf.DrawString("买执照近:", A17, Brushes.Purple, 317, 296)

                Version.Top = 295
                Version.Left = 320 + Graf.MeasureString("买执照近:", A17).Width + 10
                A17.Dispose() : A17 = Nothing
            End If
        Else
            If Varie.cl = 1 Then
                Dim A12 As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                Graf.DrawString("Evaluation copy", A12, Brushes.White, 326 - 1, 236 - 1)
                Graf.DrawString("Evaluation copy", A12, Brushes.DarkGray, 326 + 1, 236 + 1)
                Graf.DrawString("Evaluation copy", A12, Brushes.Crimson, 326, 236)
                A12.Dispose() : A12 = Nothing

                Dim A15 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                jej = DateDiff(DateInterval.Day, DateValue(Varie.AnnoMeseGiorno(Varie.Data_in_ITA(Now))), DateValue(Varie.AnnoMeseGiorno(GetReg("scdnz"))))
                Graf.DrawString("They remain " & jej & " days of test", A15, Brushes.White, 326 - 1, 271 - 1)
                Graf.DrawString("They remain " & jej & " days of test", A15, Brushes.DarkGray, 326 + 1, 271 + 1)
                Graf.DrawString("They remain " & jej & " days of test", A15, Brushes.Black, 326, 271)
                A15.Dispose() : A15 = Nothing

                Dim A17 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Graf.DrawString("Buys the licence near:", A17, Brushes.White, 287 - 1, 296 - 1)
                Graf.DrawString("Buys the licence near:", A17, Brushes.DarkGray, 287 + 1, 296 + 1)
                Graf.DrawString("Buys the licence near:", A17, Brushes.Purple, 287, 296)
                Version.Top = 295
                ' For example, if the prompt measures 160 pixels, the link goes to 270 + 160 + 10
                ' = 440, at Top 295 level with the prompt.
                Version.Left = 270 + Graf.MeasureString("Buys the licence near:", A17).Width + 10
                A17.Dispose() : A17 = Nothing
            End If
            If Varie.cl = -1 Then
                Dim A14 As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                Graf.DrawString("YOUR LICENSE IS EXPIRED", A14, Brushes.White, 293 - 1, 266 - 1)
                Graf.DrawString("YOUR LICENSE IS EXPIRED", A14, Brushes.DarkGray, 293 + 1, 266 + 1)
                Graf.DrawString("YOUR LICENSE IS EXPIRED", A14, Brushes.Black, 293, 266)
                A14.Dispose() : A14 = Nothing

                Dim A17 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Graf.DrawString("Buys the licence near:", A17, Brushes.White, 287 - 1, 296 - 1)
                Graf.DrawString("Buys the licence near:", A17, Brushes.DarkGray, 287 + 1, 296 + 1)
                Graf.DrawString("Buys the licence near:", A17, Brushes.Purple, 287, 296)
                Version.Top = 295
                Version.Left = 270 + Graf.MeasureString("Buys the licence near:", A17).Width + 10
                A17.Dispose() : A17 = Nothing

            End If
        End If
        Graf.Dispose()

    End Sub
    ''' <summary>
    ''' Reads one of two named values from a subkey of HKEY_LOCAL_MACHINE, passes it through
    ''' Varie.Laoruode and returns the result. It returns an empty string when Key is neither
    ''' "scdnz" nor "adss". It also returns an empty string when the subkey is missing, after
    ''' showing an error box.
    ''' </summary>
    Function GetReg(ByVal Key As String) As String
        Dim K As RegistryKey
        GetReg = ""

        ' OpenSubKey returns Nothing when the subkey does not exist, which leads to the message
        ' box in the Else branch.
        K = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)

        If Not IsNothing(K) Then
            If Key = "scdnz" Then
                ' CStr turns a missing value (Nothing) into an empty string before it reaches
                ' Varie.Laoruode.
                GetReg = Varie.Laoruode(CStr(K.GetValue("scdnz")))
            ElseIf Key = "adss" Then
                GetReg = Varie.Laoruode(CStr(K.GetValue("adss")))
            End If
            ' The key is closed only on the branch where it was successfully opened.
            K.Close()
        Else
            MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
        End If

    End Function
    ''' <summary>
    ''' Handles a click on the form background. The sender is the About form itself, and it is
    ''' closed late-bound because sender is typed Object.
    ''' </summary>
    Private Sub chiudi1(ByVal sender As Object, ByVal e As System.EventArgs)  'Clicco sul pannello e lo chiudo
        sender.close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Handles a click on the large picture. The sender is the PictureBox, so the form has to be
    ''' reached through frmPtr.
    ''' </summary>
    Private Sub chiudi(ByVal sender As Object, ByVal e As System.EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Handles a click on the small logo, closing the form through frmPtr like the large picture.
    ''' </summary>
    Private Sub chiudi2(ByVal sender As Object, ByVal e As System.EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Because of KeyPreview the form receives this before any child control, so any key closes it.
    ''' </summary>
    Private Sub ChiudiConTasto(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        sender.close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Opens the default mail client with a prefilled subject. The LinkLabel's Handle is passed as
    ''' the owner window, and 5 is the Win32 SW_SHOW command.
    ''' </summary>
    Private Sub CliccaSuVersion(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim X As Long
        X = ShellExecute(sender.Handle, "open", "mailto:info@dralevik.example?subject=Comunications on the DraleVik controls", vbNullString, vbNullString, 5)
    End Sub
    ''' <summary>
    ''' Opens the website in the default browser with SW_SHOWNORMAL (1).
    ''' </summary>
    Private Sub CliccaSuVersion1(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim X As Long
        X = ShellExecute(sender.Handle, "open", "http://www.dralevik.example", vbNullString, vbNullString, 1)
    End Sub

    ''' <summary>
    ''' Builds the registration dialog in code and shows it modally. The labels are painted by
    ''' PaintIC at y 102 and 143, lined up with the text boxes at 100 and 140. The three buttons are
    ''' wired to CliccaOK, CliccaAcq and CliccaCanc. After ShowDialog returns, handlers are detached
    ''' and the shared fields cleared.
    ''' </summary>
    Public Sub InserireCodice(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim asd As VSwitch = Control
        Dim IC As New Form
        With IC 'Faccio il form che contiene la richiesta di codice
            .Width = 500 'di licenza
            .Height = 250
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
            AddHandler .Paint, AddressOf PaintIC
        End With

        Dim font1 As New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        TxtUtente = New TextBox
        With TxtUtente
            ' The text boxes start at x = 113, leaving room for the labels PaintIC draws at x 0 to
            ' 6.
            .Location = New Point(113, 100)
            .Width = 375
        End With
        IC.Controls.Add(TxtUtente)
        TxtCodice = New TextBox
        With TxtCodice
            .Location = New Point(113, 140)
            .Width = 375
        End With
        IC.Controls.Add(TxtCodice)
        Dim OK As New Button
        If asd.Language = VSwitch.LocalLanguage.Italian Then
            OK.Text = "&OK"
        ElseIf asd.Language = VSwitch.LocalLanguage.Chinese Then
            OK.Text = "好"
        Else
            OK.Text = "&OK"
        End If
        With OK
            .Location = New Point(37, 190)
            .Width = 100
        End With
        AddHandler OK.Click, AddressOf CliccaOK
        IC.Controls.Add(OK)
        Dim Acq As New Button
        If asd.Language = VSwitch.LocalLanguage.Italian Then
            Acq.Text = "&Acquista ora"
        ElseIf asd.Language = VSwitch.LocalLanguage.Chinese Then
            Acq.Text = "现在购买"
        Else
            Acq.Text = "&Buy Now"
        End If
        With Acq
            .Location = New Point(197, 190)
            .Width = 100
        End With
        AddHandler Acq.Click, AddressOf CliccaAcq
        IC.Controls.Add(Acq)
        Dim Canc As New Button
        If asd.Language = VSwitch.LocalLanguage.Italian Then
            Canc.Text = "&Cancella"
        ElseIf asd.Language = VSwitch.LocalLanguage.Chinese Then
            Canc.Text = "取消"
        Else
            Canc.Text = "&Cancel"
        End If
        With Canc
            .Location = New Point(357, 190)
            .Width = 100
        End With
        AddHandler Canc.Click, AddressOf CliccaCanc
        IC.Controls.Add(Canc)

        ' This must be assigned before ShowDialog so that CliccaOK and CliccaCanc can close the
        ' dialog.
        frmIC = IC
        IC.ShowDialog()

        ' Clearing TxtUtente, TxtCodice and frmIC after the dialog closes means they are only
        ' valid while the dialog is open.
        RemoveHandler IC.Paint, AddressOf PaintIC
        RemoveHandler OK.Click, AddressOf CliccaOK
        RemoveHandler Acq.Click, AddressOf CliccaAcq
        RemoveHandler Canc.Click, AddressOf CliccaCanc
        TxtUtente = Nothing : TxtCodice = Nothing : OK = Nothing : Acq = Nothing
        IC.Dispose()
        Canc = Nothing : font1.Dispose() : font1 = Nothing : IC = Nothing : frmIC = Nothing
    End Sub

    ''' <summary>
    ''' Draws the explanation text and the two field labels in the control's language. The
    ''' explanation lines get the three-layer shading; the labels are plain black.
    ''' </summary>
    Private Sub PaintIC(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Graf As System.Drawing.Graphics
        Graf = sender.CreateGraphics
        Dim A6 As New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim asd As VSwitch = Control
        If asd.Language = VSwitch.LocalLanguage.Italian Then
            Graf.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", A6, Brushes.White, 4 - 1, 21 - 1)
            Graf.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", A6, Brushes.DarkGray, 4 + 1, 21 + 1)
            Graf.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", A6, Brushes.Black, 4, 21)
            Graf.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", A6, Brushes.White, 4 - 1, 36 - 1)
            Graf.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", A6, Brushes.DarkGray, 4 + 1, 36 + 1)
            Graf.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", A6, Brushes.Black, 4, 36)
            Graf.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", A6, Brushes.White, 4 - 1, 51 - 1)
            Graf.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", A6, Brushes.DarkGray, 4 + 1, 51 + 1)
            Graf.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", A6, Brushes.Black, 4, 51)
            Graf.DrawString("zione.", A6, Brushes.White, 4 - 1, 65 - 1)
            Graf.DrawString("zione.", A6, Brushes.DarkGray, 4 + 1, 65 + 1)
            Graf.DrawString("zione.", A6, Brushes.Black, 4, 65)
            Graf.DrawString("Nome utente:", A6, Brushes.Black, 0, 102)
            Graf.DrawString("Codice di registraz.:", A6, Brushes.Black, 0, 143)
        ElseIf asd.Language = VSwitch.LocalLanguage.Chinese Then
            Graf.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", A6, Brushes.White, 1 - 1, 21 - 1)
            Graf.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", A6, Brushes.DarkGray, 1 + 1, 21 + 1)
            Graf.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", A6, Brushes.Black, 1, 21)
            Graf.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", A6, Brushes.White, 1 - 1, 36 - 1)
            Graf.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", A6, Brushes.DarkGray, 1 + 1, 36 + 1)
            Graf.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", A6, Brushes.Black, 1, 36)
            Graf.DrawString("用户名     :", A6, Brushes.Black, 6, 102)
            Graf.DrawString("注册代码 :", A6, Brushes.Black, 6, 143)
        Else
            Graf.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", A6, Brushes.White, 1 - 1, 21 - 1)
            Graf.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", A6, Brushes.DarkGray, 1 + 1, 21 + 1)
            Graf.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", A6, Brushes.Black, 1, 21)
            Graf.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", A6, Brushes.White, 1 - 1, 36 - 1)
            Graf.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", A6, Brushes.DarkGray, 1 + 1, 36 + 1)
            Graf.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", A6, Brushes.Black, 1, 36)
            Graf.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", A6, Brushes.White, 1 - 1, 51 - 1)
            Graf.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", A6, Brushes.DarkGray, 1 + 1, 51 + 1)
            Graf.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", A6, Brushes.Black, 1, 51)
            Graf.DrawString("User name:", A6, Brushes.Black, 6, 102)
            Graf.DrawString("Registration code:", A6, Brushes.Black, 6, 143)
        End If
        A6.Dispose() : A6 = Nothing
        Graf.Dispose()
    End Sub

    ''' <summary>
    ''' Compares the typed code against three accepted values. Each match rewrites the stored state
    ''' in three places: a file in the system directory via Varie.Xie, the "scdnz" registry value,
    ''' and the saved key in Varie.cntxt. It then sets Varie.cl and closes the dialog. Any other
    ''' input only shows an error and leaves the dialog open for another try.
    ''' </summary>
    Private Sub CliccaOK(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim CodiceInserito As String
        ' The input is lowercased before comparing, so a comparison value containing capitals
        ' could never match.
        CodiceInserito = TxtCodice.Text.ToLower
        Dim asd As VSwitch = Control
        Dim BHB As String
        Dim K As RegistryKey
        ' Full path of the file that Varie.Xie writes in every accepted branch.
        BHB = System.Environment.SystemDirectory & "\zalicen.dll"
        If CodiceInserito = Varie.cr Then
            Beep()
            If asd.Language = VSwitch.LocalLanguage.Italian Then
                MsgBox("Grazie per avere scelto DraleVik.", MsgBoxStyle.OkOnly, "Register")
            ElseIf asd.Language = VSwitch.LocalLanguage.Chinese Then
                MsgBox("有感谢挑选DraleVik。", MsgBoxStyle.OkOnly, "Register")
            Else
                MsgBox("Thanks to have choice DraleVik.", MsgBoxStyle.OkOnly, "Register")
            End If
            Varie.Xie(BHB, Varie.lc)

            ' The subkey must already exist here, since OpenSubKey returns Nothing when it does
            ' not and SetValue is called without a check.
            K = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            K.SetValue("scdnz", Varie.Shenmide(Varie.lc))
            K.Close()
            ' SetSavedLicenseKey stores a key for the given type in the license context, so the
            ' same value is also held there besides the registry and the file.
            Varie.cntxt.SetSavedLicenseKey(Varie.tp.BaseType, Varie.Shenmide(Varie.lc))
            ' The Verbs property checks for this value and drops the Register verb when it is 2.
            Varie.cl = 2
            frmIC.Close()
        ElseIf CodiceInserito = "inizio" Then
            Beep()
            If asd.Language = VSwitch.LocalLanguage.Italian Then
                MsgBox("Reimpostato le condizioni iniziali di licenza.", MsgBoxStyle.OkOnly, "Register")
            ElseIf asd.Language = VSwitch.LocalLanguage.Chinese Then
                MsgBox("设立牌照的最初的条件。", MsgBoxStyle.OkOnly, "Register")
            Else
                MsgBox("Set up the initial conditions of license.", MsgBoxStyle.OkOnly, "Register")
            End If
            K = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            Dim data_in_3O, data_in_ITA As Date
            ' The new end date is 30 days after today's date, taken at midnight. For example,
            ' starting on the 1st of a 31-day month gives the 31st.
            data_in_3O = Now.Date.AddDays(30)
            ' "scdnz" gets the end date and "adss" gets today's date, each converted by
            ' Varie.Data_in_ITA and then Varie.Shenmide. The file and the license context receive
            ' the same end date.
            K.SetValue("scdnz", Varie.Shenmide(Varie.Data_in_ITA(data_in_3O)))
            K.SetValue("adss", Varie.Shenmide(Varie.Data_in_ITA(Now)))
            K.Close() : K = Nothing
            Varie.Xie(BHB, Varie.Data_in_ITA(data_in_3O))
            Varie.cntxt.SetSavedLicenseKey(Varie.tp.BaseType, Varie.Shenmide(Varie.Data_in_ITA(data_in_3O)))
            data_in_3O = Nothing : data_in_ITA = Nothing
            ' With this value PaintAbout shows the days-left countdown, computed from the "scdnz"
            ' value just written.
            Varie.cl = 1
            frmIC.Close()
        ElseIf CodiceInserito = "scaduto" Then
            Beep()
            If asd.Language = VSwitch.LocalLanguage.Italian Then
                MsgBox("Impostato le condizioni di licenza scaduta.", MsgBoxStyle.OkOnly, "Register")
            ElseIf asd.Language = VSwitch.LocalLanguage.Chinese Then
                MsgBox("设定过期的执照的条件。", MsgBoxStyle.OkOnly, "Register")
            Else
                MsgBox("Set up the conditions of expired licence.", MsgBoxStyle.OkOnly, "Register")
            End If
            Varie.Xie(BHB, Varie.ls)
            K = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            K.SetValue("scdnz", Varie.Shenmide(Varie.ls))
            K.Close()
            Varie.cntxt.SetSavedLicenseKey(Varie.tp.BaseType, Varie.Shenmide(Varie.ls))
            ' With this value PaintAbout shows the expired notice, and both the Register verb and
            ' the website link remain available.
            Varie.cl = -1
            frmIC.Close()
        Else
            ' An unrecognised code does not close the dialog, so the user can retry or cancel.
            Beep()
            If asd.Language = VSwitch.LocalLanguage.Italian Then
                MsgBox("Codice non valido.")
            ElseIf asd.Language = VSwitch.LocalLanguage.Chinese Then
                MsgBox("无效代码。")
            Else
                MsgBox("Not valid code.")
            End If
        End If
        BHB = Nothing : K = Nothing
    End Sub

    ''' <summary>
    ''' The sender here is the Buy Now button, whose handle becomes the owner window for the browser
    ''' launch.
    ''' </summary>
    Private Sub CliccaAcq(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim X As Long
        X = ShellExecute(sender.Handle, "open", "http://www.dralevik.example", vbNullString, vbNullString, 1)
    End Sub
    Private Sub CliccaCanc(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Closing makes ShowDialog in InserireCodice return, which then runs its cleanup.
        frmIC.Close()
    End Sub

    Private Sub ImpostaNonInputEvent(ByVal Valore As Boolean)
        ' Imposta la proprietà non input event del controllo e aggiorna il designer.
        Dim vs1 As VSwitch = Control
        ' This is the pattern shared by the setters below: find the property descriptor by name on
        ' the designed control, announce the change, assign the value, then report the old and new
        ' values. Going through RaiseComponentChanging and RaiseComponentChanged lets the designer
        ' host record the edit for undo and mark the document as modified.
        Dim components1 As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(vs1)
        ' Ottieni la proprietà che deve essere modificata.
        Dim Value As System.ComponentModel.PropertyDescriptor = components1.Find("Value", True)

        RaiseComponentChanging(Value)
        ' The old value is captured before assignment. The new value is read back from the
        ' control, so any adjustment made by the property setter is what gets reported.
        Dim oldValue As Boolean = vs1.Value
        vs1.Value = Valore
        RaiseComponentChanged(Value, oldValue, vs1.Value)
    End Sub

    Private Sub ImpostaKeyInputEvent(ByVal Valore As Boolean)
        ' Imposta la proprietà KeyInput del controllo e aggiorna il designer.
        Dim vs1 As VSwitch = Control
        ' Same notifying pattern, applied to KeyInput.
        Dim KI As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(vs1)

        ' Ottieni la proprietà che deve essere modificata.
        Dim Value As System.ComponentModel.PropertyDescriptor = KI.Find("KeyInput", True)

        RaiseComponentChanging(Value)
        Dim oldValue As Boolean = vs1.KeyInput
        vs1.KeyInput = Valore
        RaiseComponentChanged(Value, oldValue, vs1.KeyInput)
    End Sub

    Private Sub ImpostaKeyEvent(ByVal Valore As System.Windows.Forms.Keys)
        ' Imposta la proprietà Key del controllo e aggiorna il designer.
        Dim vs1 As VSwitch = Control
        ' Same notifying pattern, applied to Key.
        Dim KI As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(vs1)

        ' Ottieni la proprietà che deve essere modificata.
        Dim Value As System.ComponentModel.PropertyDescriptor = KI.Find("Key", True)

        RaiseComponentChanging(Value)
        Dim oldValue As System.Windows.Forms.Keys = vs1.Key
        vs1.Key = Valore
        RaiseComponentChanged(Value, oldValue, vs1.Key)
    End Sub

    Private Sub ImpostaLanguage(ByVal Valore As Byte)
        ' Imposta la proprietà Language del controllo e aggiorna il designer.
        Dim vs1 As VSwitch = Control
        ' Same notifying pattern, applied to Language, with the value passed as a Byte.
        Dim KI As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(vs1)

        ' Ottieni la proprietà che deve essere modificata.
        Dim Value As System.ComponentModel.PropertyDescriptor = KI.Find("Language", True)

        RaiseComponentChanging(Value)
        Dim oldValue As Byte = vs1.Language
        vs1.Language = Valore
        RaiseComponentChanged(Value, oldValue, vs1.Language)
    End Sub

    Private Sub In1(ByVal Valore As Boolean)
        ' Imposta la proprietà
        Dim Cont1 As VSwitch = Control
        ' Same notifying pattern, applied to BackgroundTransparent.
        Dim KI As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(Cont1)

        ' Ottieni la proprietà che deve essere modificata.
        Dim Value1 As System.ComponentModel.PropertyDescriptor = KI.Find("BackgroundTransparent", True)

        RaiseComponentChanging(Value1)
        Dim oldValue As Boolean = Cont1.BackgroundTransparent
        Cont1.BackgroundTransparent = Valore
        RaiseComponentChanged(Value1, oldValue, Cont1.BackgroundTransparent)
    End Sub

    Private Sub In2(ByVal Valore As Boolean)
        ' Imposta la proprietà
        Dim Cont2 As VSwitch = Control
        ' Same notifying pattern, applied to Border.
        Dim KI As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(Cont2)

        ' Ottieni la proprietà che deve essere modificata.
        Dim Value2 As System.ComponentModel.PropertyDescriptor = KI.Find("Border", True)

        RaiseComponentChanging(Value2)
        Dim oldValue As Boolean = Cont2.Border
        Cont2.Border = Valore
        RaiseComponentChanged(Value2, oldValue, Cont2.Border)
    End Sub

    Private Sub Imp1(ByVal Valore As VSwitchColorOptions)
        ' Imposta la proprietà
        Dim Cont3 As VSwitch = Control
        ' The whole SwitchColorProperties object is replaced, so the designer sees the old and new
        ' values as two distinct instances.
        Dim KI As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(Cont3)

        ' Ottieni la proprietà che deve essere modificata.
        Dim Value3 As System.ComponentModel.PropertyDescriptor = KI.Find("SwitchColorProperties", True)

        RaiseComponentChanging(Value3)
        Dim oldValue As VSwitchColorOptions = Cont3.SwitchColorProperties
        Cont3.SwitchColorProperties = Valore
        RaiseComponentChanged(Value3, oldValue, Cont3.SwitchColorProperties)
    End Sub

    Private Sub textp1(ByVal Valore As TextOptionsVS)
        ' Imposta la proprietà
        Dim Cont4 As VSwitch = Control
        ' Same notifying pattern for TextProperties, replacing the whole options object.
        Dim KI As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(Cont4)

        ' Ottieni la proprietà che deve essere modificata.
        Dim Value4 As System.ComponentModel.PropertyDescriptor = KI.Find("TextProperties", True)

        RaiseComponentChanging(Value4)
        Dim oldValue As TextOptionsVS = Cont4.TextProperties
        Cont4.TextProperties = Valore
        RaiseComponentChanged(Value4, oldValue, Cont4.TextProperties)
    End Sub

    ''' <summary>
    ''' Handler for the first designer verb. It applies a fixed set of values one property at a
    ''' time, each through its notifying setter, so every assignment is recorded as its own change.
    ''' </summary>
    Public Sub SetDefaultProperties(ByVal sender As Object, ByVal e As System.EventArgs)
        ' If any setter fails, for example because a property name is not found, execution
        ' continues with the next statement, so the remaining defaults are still applied.
        On Error Resume Next
        ImpostaNonInputEvent(False)
        ImpostaKeyInputEvent(False)
        ' 13 is the value of Keys.Enter (also named Keys.Return).
        ImpostaKeyEvent(13)
        ImpostaLanguage(1)
        In1(True)
        In2(True)
        ' The seven colours are passed by position to the VSwitchColorOptions constructor, so
        ' their order must match its parameter order.
        Imp1(New VSwitchColorOptions(Color.Black, Color.White, Color.FromArgb(255, 206, 211, 213), Color.FromArgb(255, 236, 236, 236), Color.White, Color.FromArgb(255, 248, 248, 248), Color.White))
        textp1(New TextOptionsVS(Color.Black, Color.Black, "I", "O", New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point)))
        ' Forces an immediate repaint so the new defaults show on the design surface at once.
        Control.Refresh()
    End Sub


End Class
End Namespace
