Imports System.ComponentModel.Design
Imports System.ComponentModel
Imports System.ComponentModel.Design.Serialization
Imports System.Windows.Forms.Design
Imports Microsoft.Win32
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Reflection

Namespace DraleVik
''' <summary>
''' Supplies design-time behaviour for the Digit control: a verb menu with three actions for
''' resetting defaults, entering a registration code and showing an About box. Verbs takes its
''' captions from the control's Language and leaves out Register when cl equals 2. The About box and
''' the registration dialog are built in code, shown modally, painted by Paint handlers and taken
''' apart once ShowDialog returns. Fields frmPtr, frmRegistration and the two TextBox fields let
''' separate click handlers reach whichever form is open. The OK handler checks the entered code,
''' writes values to the registry, a system-directory file and cntxt, and then sets cl, which
''' changes both the verb list and what the About box paints. Each default-setting helper wraps one
''' property change in RaiseComponentChanging and RaiseComponentChanged.
''' </summary>
<Designer("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(DigitControlDesigner))> Friend Class DigitControlDesigner
    Inherits ControlDesigner
    ''' <summary>
    ''' Points at the About form only while it is shown, so the picture click handlers can close it.
    ''' Those handlers and frmAbout set it back to Nothing.
    ''' </summary>
    Public frmPtr As Form
    ''' <summary>
    ''' Created only when cl is 1 or -1. frm_Paint positions it on every paint, and only under the
    ''' same cl values, so it is never touched while it is Nothing.
    ''' </summary>
    Private WWWlb As LinkLabel
    ''' <summary>
    ''' Holds the registration form while its dialog is up, so the OK and Cancel handlers can close
    ''' it and make ShowDialog return.
    ''' </summary>
    Private frmRegistration As Form
    ''' <summary>
    ''' Replaced by a fresh TextBox on each InserireCodice call and read by InserireCodiceclBOOK. It
    ''' is set to Nothing after the dialog closes.
    ''' </summary>
    Private TbUserNameInCB As New TextBox
    Private TbRegistrationCodeINCB As New TextBox
    ''' <summary>
    ''' Uses the ANSI entry point of the Win32 shell call. The link and button handlers pass it a
    ''' mailto or http target so that the system's default handler for that scheme opens it.
    ''' </summary>
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" _
   (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As IntPtr
    ''' <summary>
    ''' The collection is rebuilt on every read, so a changed Language or cl shows up the next time
    ''' the designer asks for verbs.
    ''' </summary>
    Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection
        Get
            Dim myVerbs As New DesignerVerbCollection()
            Dim DefaultMessage, RegisterMessage, AboutMessage As String
            ' NomeControllo is set here because frm_Paint later draws it as the large centred
            ' title. The About verb can only be chosen after this getter has run.
            NomeControllo = "Digit"
            Dim digitprop As Digit = CType(Control, Digit)
            ' Any language that is neither Italian nor Chinese falls through to the English
            ' captions.
            If digitprop.Language = Digit.LocalLanguage.Italian Then
                DefaultMessage = "Proprietà di default"
                RegisterMessage = "Registrazione"
                AboutMessage = "Informazione su..."
            ElseIf digitprop.Language = Digit.LocalLanguage.Chinese Then

                DefaultMessage = "缺省的特征"
                RegisterMessage = "记数器"
                AboutMessage = "关于"
            Else
                DefaultMessage = "Set default properties"
                RegisterMessage = "Register"
                AboutMessage = "About"
            End If
            myVerbs.Add(New DesignerVerb(DefaultMessage, _
            New EventHandler(AddressOf SetDefaultProperties)))
            ' After a successful code the OK handler sets cl to 2, which drops the Register verb
            ' on the next read. The values 1 and -1 keep it in the list.
            If cl <> 2 Then
                myVerbs.Add(New DesignerVerb(RegisterMessage, _
                New EventHandler(AddressOf InserireCodice)))
            End If
            myVerbs.Add(New DesignerVerb(AboutMessage, _
            New EventHandler(AddressOf frmAbout)))
            Return myVerbs
        End Get
    End Property
    ''' <summary>
    ''' Builds a borderless 600x351 About form from embedded GIF resources and a mail link, plus a
    ''' web link when cl is 1 or -1, and shows it modally. Everything after ShowDialog runs only
    ''' once a click or key press has closed the form.
    ''' </summary>
    Public Sub frmAbout(ByVal sender As Object, ByVal e As EventArgs)
        Dim frm As New Form
        Dim assem As Assembly
        Dim Cback As Font
        frm.Text = "About Digit control"
        frm.Width = 600
        frm.Height = 351
        ' KeyPreview lets frm_KeyDown see key presses even when a child control has focus, so any
        ' key closes the box.
        frm.KeyPreview = True
        frm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frm.StartPosition = FormStartPosition.CenterScreen
        Dim mailLink As LinkLabel
        Dim picAbout As New PictureBox
        assem = System.Reflection.Assembly.GetExecutingAssembly()
        Dim aboutName As String = "DraleVik.About.gif"
        Dim logoName As String
        ' The resource name must match the embedded file exactly. Otherwise
        ' GetManifestResourceStream returns Nothing and the Bitmap constructor below fails.
        Dim aboutStream As System.IO.Stream = assem.GetManifestResourceStream(aboutName)
        picAbout.Width = 250
        picAbout.Height = 350
        picAbout.Top = 1
        picAbout.Left = 1
        picAbout.Image = New Bitmap(aboutStream)
        frm.Controls.Add(picAbout)
        ' Publishing the form here lets picAbout_Click and picLogo_Click, which only receive the
        ' picture as sender, close the dialog.
        frmPtr = frm
        AddHandler picAbout.Click, AddressOf picAbout_Click
        Dim picLogo As PictureBox
        picLogo = New PictureBox
        logoName = "DraleVik.Logo.gif"
        Dim logoStream As System.IO.Stream = assem.GetManifestResourceStream(logoName)
        picLogo.Width = 46
        picLogo.Height = 45
        picLogo.Top = 35
        picLogo.Left = 280
        picLogo.Image = New Bitmap(logoStream)
        picLogo.Refresh()
        frm.Controls.Add(picLogo)
        AddHandler picLogo.Click, AddressOf picLogo_Click

        mailLink = New LinkLabel
        Cback = New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
        mailLink.Font = Cback
        mailLink.Text = "info@vendor.example"
        mailLink.AutoSize = True
        mailLink.Top = 190
        ' Centres the link over the area right of the picture. For example, a measured width of
        ' 180 gives (600 + 265 - 180) / 2 = 342.5, which CInt rounds to 342. AutoSize has already
        ' sized the label from its font and text.
        mailLink.Left = CInt((frm.Width + 265 - mailLink.Width) / 2)
        mailLink.LinkColor = Color.Blue
        mailLink.ActiveLinkColor = Color.Red
        frm.Controls.Add(mailLink)
        AddHandler frm.Paint, AddressOf frm_Paint
        AddHandler frm.Click, AddressOf frm_Click
        AddHandler frm.KeyDown, AddressOf frm_KeyDown

        AddHandler mailLink.Click, AddressOf mailLink_Click
        ' The web link is added only for these two cl values. Its position is left to frm_Paint,
        ' which places it after the painted "buy the licence" caption.
        If cl = 1 Or cl = -1 Then
            WWWlb = New LinkLabel
            Dim WWWback As Font
            WWWback = New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
            WWWlb.Font = WWWback
            WWWlb.Text = "www.vendor.example"
            WWWlb.AutoSize = True
            WWWlb.LinkColor = Color.Blue
            WWWlb.ActiveLinkColor = Color.Red
            AddHandler WWWlb.Click, AddressOf WWWlb_Click
            frm.Controls.Add(WWWlb)
        End If
        ' Blocks until one of the handlers closes the form. The cleanup below therefore runs after
        ' the user dismisses the box.
        frm.ShowDialog()
        RemoveHandler frm.Paint, AddressOf frm_Paint
        RemoveHandler frm.Click, AddressOf frm_Click
        RemoveHandler frm.KeyDown, AddressOf frm_KeyDown
        RemoveHandler picAbout.Click, AddressOf picAbout_Click
        RemoveHandler picLogo.Click, AddressOf picLogo_Click
        RemoveHandler mailLink.Click, AddressOf mailLink_Click

        Cback.Dispose()
        Cback = Nothing
        ' The images are disposed before their streams are closed, because a GDI+ Bitmap built
        ' from a stream needs that stream for as long as the Bitmap lives.
        picAbout.Image.Dispose()
        picLogo.Image.Dispose()
        frm.Dispose()
        frm = Nothing
        mailLink = Nothing
        ' Repeats the creation test, so that RemoveHandler is reached only when WWWlb was actually
        ' built.
        If cl = 1 Or cl = -1 Then
            RemoveHandler WWWlb.Click, AddressOf WWWlb_Click
            WWWlb = Nothing
        End If
        picAbout = Nothing
        aboutStream.Close()
        logoStream.Close()
        aboutStream = Nothing
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Owner-draws every text line of the About box. Each line is drawn three times: white offset
    ''' one pixel up-left, dark gray one pixel down-right, and the main colour last at the base
    ''' point, which gives an embossed look.
    ''' </summary>
    Private Sub frm_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        Dim InLine As Digit = CType(Control, Digit)
        Dim Stringa As String = "DraleVik™1.5"
        Dim grafico As Graphics
        grafico = sender.CreateGraphics()
        Dim Cback As New Font("Arial", 30, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
        grafico.DrawString(Stringa, Cback, Brushes.White, 327, 41)
        grafico.DrawString(Stringa, Cback, Brushes.DarkGray, 329, 43)
        grafico.DrawString(Stringa, Cback, Brushes.Blue, 328, 42)
        Cback.Dispose()
        Cback = Nothing
        Dim CbackInCBack As New Font("Arial", 15, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
        grafico.DrawString("All rights reserved", CbackInCBack, Brushes.White, 361, 74)
        grafico.DrawString("All rights reserved", CbackInCBack, Brushes.DarkGray, 363, 76)
        grafico.DrawString("All rights reserved", CbackInCBack, Brushes.Black, 362, 75)
        CbackInCBack.Dispose()
        CbackInCBack = Nothing
        Dim cr2 As New Font("Arial", 40, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
        ' Centres the control name in a 370-pixel band starting at x=250. For example, a name
        ' measuring 100 pixels starts at (370 - 100) / 2 + 250 = 385.
        Dim center2 As Single = CSng((370 - grafico.MeasureString(NomeControllo, cr2).Width) / 2) + CSng(250)
        grafico.DrawString(NomeControllo, cr2, Brushes.White, center2, 109)
        grafico.DrawString(NomeControllo, cr2, Brushes.DarkGray, center2 + 2, 111)
        grafico.DrawString(NomeControllo, cr2, Brushes.Brown, center2 + 1, 110)
        cr2.Dispose()
        cr2 = Nothing
        Dim trade As New Font("Arial", 15, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
        grafico.DrawString("Copyright © 2007", trade, Brushes.White, 367, 159)
        grafico.DrawString("Copyright © 2007", trade, Brushes.DarkGray, 369, 161)
        grafico.DrawString("Copyright © 2007", trade, Brushes.Red, 368, 160)
        trade.Dispose()
        trade = Nothing

        ' The lower block depends on both language and cl. cl = 1 shows the evaluation notice with
        ' remaining days, cl = -1 shows the expired notice, and any other value draws nothing
        ' here.
        If InLine.Language = Digit.LocalLanguage.Italian Then
            If cl = 1 Then
                Dim cr3 As New Font("Arial", 25, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
                grafico.DrawString("Copia di valutazione", cr3, Brushes.White, 300, 235)
                grafico.DrawString("Copia di valutazione", cr3, Brushes.DarkGray, 302, 237)
                grafico.DrawString("Copia di valutazione", cr3, Brushes.Crimson, 301, 236)

                cr3.Dispose()
                cr3 = Nothing
                Dim cr4 As New Font("Arial", 15, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
                ' Counts days from today to the date stored under "scdnz", both passed through
                ' Data_in_ITA/AnnoMeseGiorno and DateValue. Right after the "inizio" code stores
                ' today plus 30 days, this shows 30. A date already passed gives a negative
                ' number.
                Dim giorniverifica As String = CStr(DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz")))))
                grafico.DrawString("Ti rimangono " + giorniverifica + " giorni di prova", cr4, Brushes.White, 313, 270)
                grafico.DrawString("Ti rimangono " + giorniverifica + " giorni di prova", cr4, Brushes.DarkGray, 315, 272)

                grafico.DrawString("Ti rimangono " + giorniverifica + " giorni di prova", cr4, Brushes.Black, 314, 271)

                grafico.DrawString("Acquista la licenza presso:", cr4, Brushes.White, 264, 295)
                grafico.DrawString("Acquista la licenza presso:", cr4, Brushes.DarkGray, 266, 297)
                grafico.DrawString("Acquista la licenza presso:", cr4, Brushes.Purple, 265, 296)
                WWWlb.Top = 295
                ' Places the web link just right of the measured caption. A caption 200 pixels
                ' wide puts the link at x = 284 + 200 = 484, on the same row as the caption.
                WWWlb.Left = CInt(284 + grafico.MeasureString("Acquista la licenza presso:", cr4).Width)
                cr4.Dispose()
                cr4 = Nothing
            End If
            If cl = -1 Then
                Dim cr7 As New Font("Arial", 20, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
                grafico.DrawString("LA TUA LICENZA E' SCADUTA", cr7, Brushes.White, 285, 265)
                grafico.DrawString("LA TUA LICENZA E' SCADUTA", cr7, Brushes.DarkGray, 287, 267)
                grafico.DrawString("LA TUA LICENZA E' SCADUTA", cr7, Brushes.Black, 286, 266)
                cr7.Dispose()
                cr7 = Nothing
                Dim cr8 As New Font("Arial", 15, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)


                grafico.DrawString("Acquista la licenza presso:", cr8, Brushes.White, 264, 295)
                grafico.DrawString("Acquista la licenza presso:", cr8, Brushes.DarkGray, 266, 297)
                grafico.DrawString("Acquista la licenza presso:", cr8, Brushes.Purple, 265, 296)

                WWWlb.Top = 295
                WWWlb.Left = CInt(284 + grafico.MeasureString("Acquista la licenza presso:", cr8).Width)
                cr8.Dispose()
                cr8 = Nothing
            End If
        ElseIf InLine.Language = Digit.LocalLanguage.Chinese Then
            If cl = 1 Then
                Dim cr3 As New Font("Arial", 25, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
                grafico.DrawString("评估拷贝", cr3, Brushes.White, 368, 235)
                grafico.DrawString("评估拷贝", cr3, Brushes.DarkGray, 370, 237)
                grafico.DrawString("评估拷贝", cr3, Brushes.Crimson, 369, 236)

                cr3.Dispose()
                cr3 = Nothing
                Dim cr4 As New Font("Arial", 15, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
                Dim giorniverifica As String = CStr(DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz")))))
                grafico.DrawString("他们保留 " + giorniverifica + " 几天测试", cr4, Brushes.White, 342, 270)
                grafico.DrawString("他们保留 " + giorniverifica + " 几天测试", cr4, Brushes.DarkGray, 344, 272)

                grafico.DrawString("他们保留 " + giorniverifica + " 几天测试", cr4, Brushes.Black, 343, 271)

                cr4.Dispose()
                cr4 = Nothing
                Dim cr5 As New Font("Arial", 15, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
                grafico.DrawString("买执照近 :", cr5, Brushes.White, 316, 295)
                grafico.DrawString("买执照近 :", cr5, Brushes.DarkGray, 318, 297)
                grafico.DrawString("买执照近 :", cr5, Brushes.Purple, 317, 296)
                WWWlb.Top = 295
                ' The Chinese captions start further right, so the link offset is 320 plus the
                ' caption width plus a 10-pixel gap.
                WWWlb.Left = CInt(320 + grafico.MeasureString("买执照近 :", cr5).Width + 10)
                cr5.Dispose()
                cr5 = Nothing
            End If
            If cl = -1 Then
                Dim cr7 As New Font("Arial", 20, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
                grafico.DrawString("您的执照到期", cr7, Brushes.White, 352, 265)
                grafico.DrawString("您的执照到期", cr7, Brushes.DarkGray, 354, 267)
                grafico.DrawString("您的执照到期", cr7, Brushes.Black, 353, 266)
                cr7.Dispose()
                cr7 = Nothing
                Dim cr8 As New Font("Arial", 15, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)


                grafico.DrawString("买执照近:", cr8, Brushes.White, 316, 295)
                grafico.DrawString("买执照近:", cr8, Brushes.DarkGray, 318, 297)
                grafico.DrawString("买执照近:", cr8, Brushes.Purple, 317, 296)

                WWWlb.Top = 295
                WWWlb.Left = CInt(320 + grafico.MeasureString("买执照近:", cr8).Width + 10)
                cr8.Dispose()
                cr8 = Nothing
            End If
        Else
            If cl = 1 Then
                Dim cr3 As New Font("Arial", 25, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
                grafico.DrawString("Evaluation copy", cr3, Brushes.White, 325, 235)
                grafico.DrawString("Evaluation copy", cr3, Brushes.DarkGray, 327, 237)
                grafico.DrawString("Evaluation copy", cr3, Brushes.Crimson, 326, 236)

                cr3.Dispose()
                cr3 = Nothing
                Dim cr4 As New Font("Arial", 15, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
                Dim giorniverifica As String = CStr(DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz")))))
                grafico.DrawString("They remain " + giorniverifica + " days of test", cr4, Brushes.White, 325, 270)
                grafico.DrawString("They remain " + giorniverifica + " days of test", cr4, Brushes.DarkGray, 327, 272)

                grafico.DrawString("They remain " + giorniverifica + " days of test", cr4, Brushes.Black, 326, 271)

                cr4.Dispose()
                cr4 = Nothing
                Dim cr5 As New Font("Arial", 15, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
                grafico.DrawString("Buys the licence near:", cr5, Brushes.White, 286, 295)
                grafico.DrawString("Buys the licence near:", cr5, Brushes.DarkGray, 288, 297)
                grafico.DrawString("Buys the licence near:", cr5, Brushes.Purple, 287, 296)
                WWWlb.Top = 295
                ' The English layout uses a base of 270 plus the caption width plus a 10-pixel gap
                ' to clear the caption that starts at x=286.
                WWWlb.Left = CInt(270 + grafico.MeasureString("Buys the licence near:", cr5).Width + 10)
                cr5.Dispose()
                cr5 = Nothing
            End If
            If cl = -1 Then
                Dim cr7 As New Font("Arial", 20, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
                grafico.DrawString("YOUR LICENSE IS EXPIRED", cr7, Brushes.White, 292, 265)
                grafico.DrawString("YOUR LICENSE IS EXPIRED", cr7, Brushes.DarkGray, 294, 267)
                grafico.DrawString("YOUR LICENSE IS EXPIRED", cr7, Brushes.Black, 293, 266)
                cr7.Dispose()
                cr7 = Nothing
                Dim cr8 As New Font("Arial", 15, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)


                grafico.DrawString("Buys the licence near:", cr8, Brushes.White, 286, 295)
                grafico.DrawString("Buys the licence near:", cr8, Brushes.DarkGray, 288, 297)
                grafico.DrawString("Buys the licence near:", cr8, Brushes.Purple, 287, 296)

                WWWlb.Top = 295
                WWWlb.Left = CInt(270 + grafico.MeasureString("Buys the licence near:", cr8).Width + 10)
                cr8.Dispose()
                cr8 = Nothing
            End If
        End If
        ' The Graphics object came from CreateGraphics on the form and is not the one in e, so it
        ' has to be disposed here.
        grafico.Dispose()
    End Sub

    ''' <summary>
    ''' Reads one of two named values from the HKLM subkey and returns it after passing it through
    ''' Laoruode. An unknown Key name returns the empty string without reading anything.
    ''' </summary>
    Public Function GetReg(ByVal Key As String) As String
        ' Stays empty when the subkey is missing or Key matches neither branch, so callers get ""
        ' rather than Nothing.
        Dim RetVal As String = ""
        Dim key1 As RegistryKey
        ' here you build access to the register
        key1 = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)

        ' OpenSubKey asks for write access. It returns Nothing when the subkey does not exist or
        ' cannot be opened that way, and then only the error box is shown.
        If Not IsNothing(key1) Then ' here you test if the KeyExist
            If Key = "scdnz" Then
                ' if the key exist than you ask by its value
                RetVal = Laoruode(CStr(key1.GetValue("scdnz")))

            ElseIf Key = "adss" Then
                RetVal = Laoruode(CStr(key1.GetValue("adss")))

            End If
            ' then you close the register
            key1.Close()
        Else
            ' Style 16 is the VB critical-icon message box.
            MsgBox("Registry error", 16, "Registry")
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Closing the form ends frmAbout's ShowDialog call. Clearing frmPtr here means a second close
    ''' attempt through this field would fail.
    ''' </summary>
    Private Sub picAbout_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' For when the users click on the picture
        frmPtr.Close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' The sender is the form itself, so it is closed late-bound without going through frmPtr.
    ''' </summary>
    Private Sub frm_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' For when the users click on the form 
        sender.close()
        frmPtr = Nothing
    End Sub
    Private Sub picLogo_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' For when the users click on the picture
        frmPtr.Close()
        frmPtr = Nothing
    End Sub
    Private Sub frm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' For when the users press a key on the form 
        sender.close()
        frmPtr = Nothing
    End Sub
    Private Sub mailLink_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The link label's window handle becomes the owner for any UI the shell shows. The handle
        ' is read late-bound from sender.
        Dim hwnd As IntPtr = CType(sender.Handle, IntPtr)
        Dim lpVerb As String
        Dim lpFile As String
        Dim lpParameters As String
        Dim lpDirectory As String
        lpVerb = "open"
        lpFile = "mailto:info@vendor.example?subject=Comunications on the DraleVik controls"
        lpParameters = Nothing
        lpDirectory = Nothing
        ' 5 is the Win32 show-window code for a plain show. The mail client chosen by the system
        ' opens a new message with the subject prefilled.
        ShellExecute(hwnd, lpVerb, lpFile, lpParameters, lpDirectory, 5)

    End Sub
    Private Sub WWWlb_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim hwnd As IntPtr = CType(sender.Handle, IntPtr)
        Dim lpVerb As String
        Dim lpFile As String
        Dim lpParameters As String
        Dim lpDirectory As String
        lpVerb = "open"
        lpFile = "http://www.vendor.example"
        lpParameters = Nothing
        lpDirectory = Nothing
        ' 1 is the Win32 normal-window show code. The URL opens in the system's default browser.
        ShellExecute(hwnd, lpVerb, lpFile, lpParameters, lpDirectory, 1)
    End Sub
    ''' <summary>
    ''' Builds and shows the modal registration dialog: two text boxes for user name and code, and
    ''' OK, Buy and Cancel buttons captioned in the control's language. Only the code box is read
    ''' later, by InserireCodiceclBOOK.
    ''' </summary>
    Public Sub InserireCodice(ByVal sender As Object, ByVal e As EventArgs)

        Dim InLine As Digit = CType(Control, Digit)
        Dim frm As New Form
        Dim cb As Font
        Dim frm2 As System.Windows.Forms.Button
        Dim buyBhere As System.Windows.Forms.Button
        Dim cancel As System.Windows.Forms.Button
        frm.Width = 500
        frm.Height = 250
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.MaximizeBox = False
        frm.MinimizeBox = False
        frm.FormBorderStyle = FormBorderStyle.FixedSingle
        ' The explanatory text and field labels are painted by InserireCodicecl rather than held
        ' in Label controls, so they are redrawn on every paint.
        AddHandler frm.Paint, AddressOf InserireCodicecl
        cb = New Font("Arial", 12, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)

        ' A new TextBox replaces the one made by the field initialiser, so each dialog opening
        ' starts with empty fields.
        TbUserNameInCB = New TextBox
        TbUserNameInCB.Location = New Point(113, 100)
        TbUserNameInCB.Width = 375
        frm.Controls.Add(TbUserNameInCB)

        TbRegistrationCodeINCB = New TextBox
        TbRegistrationCodeINCB.Location = New Point(113, 140)
        TbRegistrationCodeINCB.Width = 375
        frm.Controls.Add(TbRegistrationCodeINCB)

        frm2 = New System.Windows.Forms.Button()
        If InLine.Language = Digit.LocalLanguage.Italian Then
            frm2.Text = "&OK"
        ElseIf InLine.Language = Digit.LocalLanguage.Chinese Then
            frm2.Text = "好"
        Else
            frm2.Text = "&OK"
        End If
        frm2.Location = New Point(37, 190)
        frm2.Width = 100
        AddHandler frm2.Click, AddressOf InserireCodiceclBOOK
        frm.Controls.Add(frm2)

        buyBhere = New System.Windows.Forms.Button()
        If InLine.Language = Digit.LocalLanguage.Italian Then
            buyBhere.Text = "&Acquista ora"
        ElseIf InLine.Language = Digit.LocalLanguage.Chinese Then
            buyBhere.Text = "现在购买"
        Else
            buyBhere.Text = "&Buy Now"
        End If
        buyBhere.Location = New Point(197, 190)
        buyBhere.Width = 100
        AddHandler buyBhere.Click, AddressOf InserireCodiceclBbuy
        frm.Controls.Add(buyBhere)

        cancel = New System.Windows.Forms.Button()
        If InLine.Language = Digit.LocalLanguage.Italian Then
            cancel.Text = "&Cancella"
        ElseIf InLine.Language = Digit.LocalLanguage.Chinese Then
            cancel.Text = "取消"
        Else
            cancel.Text = "&Cancel"
        End If
        cancel.Location = New Point(357, 190)
        cancel.Width = 100
        AddHandler cancel.Click, AddressOf InserireCodiceclCANCEL
        frm.Controls.Add(cancel)

        ' Published before ShowDialog, so the button handlers, which only get the button as
        ' sender, can close this form.
        frmRegistration = frm

        ' Returns only after OK succeeds or Cancel is clicked. An invalid code leaves the form
        ' open so another attempt can be made.
        frm.ShowDialog()
        RemoveHandler frm.Paint, AddressOf InserireCodicecl
        RemoveHandler frm2.Click, AddressOf InserireCodiceclBOOK
        RemoveHandler buyBhere.Click, AddressOf InserireCodiceclBbuy
        RemoveHandler cancel.Click, AddressOf InserireCodiceclCANCEL

        TbUserNameInCB = Nothing
        TbRegistrationCodeINCB = Nothing
        frm2 = Nothing
        buyBhere = Nothing
        cancel = Nothing
        cb.Dispose()
        cb = Nothing
        frm.Dispose()
        frm = Nothing
        frmRegistration = Nothing
    End Sub

    ''' <summary>
    ''' Paints the language-specific instructions and the labels beside the two text boxes. The
    ''' label y positions, 102 and 143, sit beside the boxes placed at y 100 and 140.
    ''' </summary>
    Private Sub InserireCodicecl(ByVal sender As Object, ByVal e As PaintEventArgs)

        Dim grafico As Graphics
        grafico = sender.CreateGraphics()
        Dim cb As New Font("Arial", 12, FontStyle.Regular Or FontStyle.Bold, GraphicsUnit.Pixel)
        Dim InLine As Digit = CType(Control, Digit)
        If InLine.Language = Digit.LocalLanguage.Italian Then

            grafico.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", cb, Brushes.White, 3, 20)
            grafico.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", cb, Brushes.DarkGray, 5, 22)
            grafico.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", cb, Brushes.Black, 4, 21)
            grafico.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", cb, Brushes.White, 3, 35)
            grafico.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", cb, Brushes.DarkGray, 5, 37)
            grafico.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", cb, Brushes.Black, 4, 36)
            grafico.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", cb, Brushes.White, 3, 50)
            grafico.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", cb, Brushes.DarkGray, 5, 52)
            grafico.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", cb, Brushes.Black, 4, 51)
            grafico.DrawString("zione.", cb, Brushes.White, 3, 64)
            grafico.DrawString("zione.", cb, Brushes.DarkGray, 5, 66)
            grafico.DrawString("zione.", cb, Brushes.Black, 4, 65)

            grafico.DrawString("Nome utente:", cb, Brushes.Black, 0, 102)
            grafico.DrawString("Codice di registraz.:", cb, Brushes.Black, 0, 143)

        ElseIf InLine.Language = Digit.LocalLanguage.Chinese Then

            grafico.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", cb, Brushes.White, 0, 20)
            grafico.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", cb, Brushes.DarkGray, 2, 22)
            grafico.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", cb, Brushes.Black, 1, 21)
            grafico.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", cb, Brushes.White, 0, 35)
            grafico.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", cb, Brushes.DarkGray, 2, 37)
            grafico.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", cb, Brushes.Black, 1, 36)

            grafico.DrawString("用户名     :", cb, Brushes.Black, 6, 102)
            grafico.DrawString("注册代码 :", cb, Brushes.Black, 6, 143)

        Else
            grafico.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", cb, Brushes.White, 0, 20)
            grafico.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", cb, Brushes.DarkGray, 2, 22)
            grafico.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", cb, Brushes.Black, 1, 21)
            grafico.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", cb, Brushes.White, 0, 35)
            grafico.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", cb, Brushes.DarkGray, 2, 37)
            grafico.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", cb, Brushes.Black, 1, 36)
            grafico.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", cb, Brushes.White, 0, 50)
            grafico.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", cb, Brushes.DarkGray, 2, 52)
            grafico.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", cb, Brushes.Black, 1, 51)
            grafico.DrawString("User name:", cb, Brushes.Black, 6, 102)
            grafico.DrawString("Registration code:", cb, Brushes.Black, 6, 143)
        End If
        cb.Dispose()
        cb = Nothing
        grafico.Dispose()
    End Sub

    ''' <summary>
    ''' Handles OK. The lowercased code is compared in order with cr, "inizio" and "scaduto". Each
    ''' match writes the registry value "scdnz", the file through Xie and cntxt, then sets cl and
    ''' closes the dialog. Any other text only shows an error.
    ''' </summary>
    Private Sub InserireCodiceclBOOK(ByVal sender As Object, ByVal e As EventArgs)
        ' Lowercasing makes the two fixed words match whatever case is typed, for example
        ' "Inizio".
        Dim codice As String = TbRegistrationCodeINCB.Text.ToLower()
        Dim key As RegistryKey
        ' The file path is built in the Windows system directory, so writing it through Xie
        ' depends on the process having permission there.
        Dim FileEncoding As String = System.Environment.SystemDirectory + "\zalicen.dll"
        Dim InLine As Digit = CType(Control, Digit)
        If codice = cr Then
            Beep()
            If InLine.Language = Digit.LocalLanguage.Italian Then
                MsgBox("Grazie per avere scelto DraleVik.", 0, "Register")
            ElseIf InLine.Language = Digit.LocalLanguage.Chinese Then
                MsgBox("有感谢挑选DraleVik。", 0, "Register")
            Else
                MsgBox("Thanks to have choice DraleVik.", 0, "Register")
            End If
            Xie(FileEncoding, lc)
            ' Assumes the subkey exists. If OpenSubKey returns Nothing, SetValue throws, and
            ' nothing guards this call.
            key = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            key.SetValue("scdnz", Shenmide(lc))

            key.Close()
            ' Records the same Shenmide result in cntxt under tp.BaseType, so the license context
            ' matches what was just written to the registry.
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(lc))

            ' Setting cl to 2 removes the Register verb from the next Verbs read and stops the
            ' About box from drawing trial or expiry text.
            cl = 2
            frmRegistration.Close()

        ElseIf codice = "inizio" Then
            Beep()
            If InLine.Language = Digit.LocalLanguage.Italian Then
                MsgBox("Reimpostato le condizioni iniziali di licenza.", 0, "Register")
            ElseIf InLine.Language = Digit.LocalLanguage.Chinese Then
                MsgBox("设立牌照的最初的条件。", 0, "Register")
            Else
                MsgBox("Set up the initial conditions of license.", 0, "Register")
            End If
            key = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)

            Dim JJ As Date = Now.Date
            ' Sets the "scdnz" date to today plus 30 days, so the About box then reports 30
            ' remaining days. "adss" receives today's date through the same Shenmide and
            ' Data_in_ITA chain.
            Dim LaLic As Date = JJ.AddDays(30)

            key.SetValue("scdnz", Shenmide(Data_in_ITA(LaLic)))
            key.SetValue("adss", Shenmide(Data_in_ITA(Now)))
            key.Close()
            key = Nothing
            ' The file receives the Data_in_ITA text directly, while the registry and cntxt
            ' receive it after Shenmide.
            Xie(FileEncoding, Data_in_ITA(LaLic))
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(Data_in_ITA(LaLic)))
            JJ = Nothing
            LaLic = Nothing
            cl = 1
            frmRegistration.Close()

        ElseIf codice = "scaduto" Then
            Beep()
            If InLine.Language = Digit.LocalLanguage.Italian Then
                MsgBox("Impostato le condizioni di licenza scaduta.", 0, "Register")
            ElseIf InLine.Language = Digit.LocalLanguage.Chinese Then
                MsgBox("设定过期的执照的条件。", 0, "Register")
            Else
                MsgBox("Set up the conditions of expired licence.", 0, "Register")
            End If
            Xie(FileEncoding, ls)
            key = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            key.SetValue("scdnz", Shenmide(ls))
            key.Close()
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(ls))
            ' Setting cl to -1 makes the About box paint the expired-licence notice together with
            ' the web link.
            cl = -1
            frmRegistration.Close()
        Else
            Beep()
            If InLine.Language = Digit.LocalLanguage.Italian Then
                MsgBox("Codice non valido.")
            ElseIf InLine.Language = Digit.LocalLanguage.Chinese Then
                MsgBox("无效代码。")
            Else
                MsgBox("Not valid code.")
            End If

        End If
        FileEncoding = Nothing
        key = Nothing
    End Sub
    ''' <summary>
    ''' The Buy button opens the same web address as the About box link, owned by the button's
    ''' window handle.
    ''' </summary>
    Private Sub InserireCodiceclBbuy(ByVal sender As Object, ByVal e As EventArgs)
        Dim hwnd As IntPtr = CType(sender.Handle, IntPtr)
        Dim lpVerb As String
        Dim lpFile As String
        Dim lpParameters As String
        Dim lpDirectory As String
        lpVerb = "open"
        lpFile = "http://www.vendor.example"
        lpParameters = Nothing
        lpDirectory = Nothing
        ShellExecute(hwnd, lpVerb, lpFile, lpParameters, lpDirectory, 1)
    End Sub
    ''' <summary>
    ''' Closing the form lets InserireCodice continue past ShowDialog and remove its handlers.
    ''' </summary>
    Private Sub InserireCodiceclCANCEL(ByVal sender As Object, ByVal e As EventArgs)
        ' For when the users click on Cancel
        frmRegistration.Close()
    End Sub
    ''' <summary>
    ''' Each Set helper in this group follows the same pattern: look up the property descriptor by
    ''' name, raise ComponentChanging, assign the value, then raise ComponentChanged with the old
    ''' and new values. That notification lets the designer host record the change for undo and
    ''' write it to the form's designer code.
    ''' </summary>
    Private Sub SetDigitKeyInteraction(ByVal KeyInterraction As DigitKeyInput)
        Dim digitMaster As Digit = CType(Control, Digit)
        Dim propertySpecifier As PropertyDescriptorCollection = TypeDescriptor.GetProperties(digitMaster)
        ' The name passed to Find must match a public property of Digit. If it is absent, Find
        ' returns Nothing and that Nothing reaches the change notifications.
        Dim propertyBackColor As PropertyDescriptor = propertySpecifier.Find("KeyInput", True)
        RaiseComponentChanging(propertyBackColor)
        Dim oldPropertyValue As DigitKeyInput = digitMaster.KeyInput
        digitMaster.KeyInput = KeyInterraction
        RaiseComponentChanged(propertyBackColor, oldPropertyValue, digitMaster.KeyInput)

    End Sub
    Private Sub SetIniValue(ByVal DefaultValue As Integer)
        Dim digitMaster As Digit = CType(Control, Digit)
        Dim propertySpecifier As PropertyDescriptorCollection = TypeDescriptor.GetProperties(digitMaster)
        Dim propertyBackColor As PropertyDescriptor = propertySpecifier.Find("Value", True)
        RaiseComponentChanging(propertyBackColor)
        Dim oldPropertyValue As Integer = digitMaster.Value
        digitMaster.Value = DefaultValue
        RaiseComponentChanged(propertyBackColor, oldPropertyValue, digitMaster.Value)
    End Sub

    Private Sub SetLanguageInEng(ByVal DefaultLanguage As Byte)
        Dim digitMaster As Digit = CType(Control, Digit)
        Dim propertySpecifier As PropertyDescriptorCollection = TypeDescriptor.GetProperties(digitMaster)
        Dim propertyBackColor As PropertyDescriptor = propertySpecifier.Find("Language", True)
        RaiseComponentChanging(propertyBackColor)
        ' The old value is captured as a Byte while the new one is passed as the enum, so the two
        ' values given to RaiseComponentChanged differ in type.
        Dim oldPropertyValue As Byte = CByte(digitMaster.Language)
        digitMaster.Language = CType(DefaultLanguage, Digit.LocalLanguage)
        RaiseComponentChanged(propertyBackColor, oldPropertyValue, digitMaster.Language)
    End Sub

    Private Sub SetBackgroundFormTransparent(ByVal DefaultTransparency As Boolean)
        Dim digitMaster As Digit = CType(Control, Digit)
        Dim propertySpecifier As PropertyDescriptorCollection = TypeDescriptor.GetProperties(digitMaster)
        Dim propertyBackColor As PropertyDescriptor = propertySpecifier.Find("BackgroundTransparent", True)
        RaiseComponentChanging(propertyBackColor)
        Dim oldPropertyValue As Boolean = digitMaster.BackgroundTransparent
        digitMaster.BackgroundTransparent = DefaultTransparency
        RaiseComponentChanged(propertyBackColor, oldPropertyValue, digitMaster.BackgroundTransparent)
    End Sub

    Private Sub SetDigitAppearance03(ByVal DigitAppearance03 As DigitAppearance)
        Dim digitMaster As Digit = CType(Control, Digit)
        Dim propertySpecifier As PropertyDescriptorCollection = TypeDescriptor.GetProperties(digitMaster)
        Dim propertyBackColor As PropertyDescriptor = propertySpecifier.Find("Appearance", True)
        RaiseComponentChanging(propertyBackColor)
        Dim oldPropertyValue As DigitAppearance = digitMaster.Appearance
        digitMaster.Appearance = DigitAppearance03
        RaiseComponentChanged(propertyBackColor, oldPropertyValue, digitMaster.Appearance)

    End Sub

    Private Sub SetBackColor05(ByVal ColorValue As Color)
        Dim digitMaster As Digit = CType(Control, Digit)
        Dim propertySpecifier As PropertyDescriptorCollection = TypeDescriptor.GetProperties(digitMaster)
        Dim propertyBackColor As PropertyDescriptor = propertySpecifier.Find("BackColor", True)
        RaiseComponentChanging(propertyBackColor)
        Dim oldPropertyValue As Color = digitMaster.BackColor
        digitMaster.BackColor = ColorValue
        RaiseComponentChanged(propertyBackColor, oldPropertyValue, digitMaster.BackColor)

    End Sub

    ''' <summary>
    ''' Restores the defaults in a fixed order: opaque background off, PageDown/PageUp keys,
    ''' English, red appearance with 10, value 8, transparent back colour. The final Refresh
    ''' repaints the control once all of them are set.
    ''' </summary>
    Public Sub SetDefaultProperties(ByVal sender As Object, ByVal e As EventArgs)
        ' With On Error Resume Next, a failure in any one setter skips that statement and the
        ' remaining defaults are still applied.
        On Error Resume Next
        SetBackgroundFormTransparent(False)
        SetDigitKeyInteraction(New DigitKeyInput(DigitKeyInput.Keys.PageDown, DigitKeyInput.Keys.PageUp))
        ' Switching to English here means the next Verbs read and the dialogs use English
        ' captions.
        SetLanguageInEng(CByte(Digit.LocalLanguage.English))
        SetDigitAppearance03(New DigitAppearance(Color.Red, 10))
        SetIniValue(8)
        SetBackColor05(Color.Transparent)
        Control.Refresh()
    End Sub

End Class
End Namespace
