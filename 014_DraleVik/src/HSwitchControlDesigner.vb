Imports System.ComponentModel
Imports System.ComponentModel.Design

Namespace DraleVik
''' <summary>
''' Provides design-time behavior for the HSwitch control: a verb menu whose captions follow the
''' control's Language property, an owner-drawn About dialog, a registration dialog and a reset to
''' default property values. Verbs wires up to three menu entries to SetDefaultProperties,
''' InserireCodice and frmAbout, and drops the registration entry once cl equals 2. Both dialogs are
''' built in code, shown modally with ShowDialog, and torn down once it returns. Fields such as
''' frmPtr, registerForm, siteLink and codeBox let the event handlers reach the open form and its
''' controls. The registration handler compares the typed code with several values and updates
''' registry, file and saved-license state, and the property setters route each change through
''' RaiseComponentChanging and RaiseComponentChanged so the designer host sees it.
''' </summary>
<System.ComponentModel.Designer( _
       "System.Windows.Forms.Design.ParentControlDesigner," _
       & "System.Design", _
       GetType(HSwitchControlDesigner))> _
Friend Class HSwitchControlDesigner
    Inherits System.Windows.Forms.Design.ControlDesigner
    ''' <summary>
    ''' Holds the open About form so the picture-box click handlers, whose sender is a PictureBox
    ''' and not the form, can close it; it is cleared after the dialog returns and by each closing
    ''' handler.
    ''' </summary>
    Public frmPtr As Form 'è puntato un Form dichiarato più sotto
    ''' <summary>
    ''' Created in frmAbout only when cl is 1 or -1, and positioned later by frmAbout_Paint under
    ''' those same two conditions, so the paint code never touches it while it is Nothing.
    ''' </summary>
    Private siteLink As LinkLabel
    ''' <summary>
    ''' Set just before the registration dialog is shown, so the OK and Cancel handlers can close
    ''' it; reset to Nothing after ShowDialog returns.
    ''' </summary>
    Private registerForm As Form
    Private userNameBox As New TextBox
    ''' <summary>
    ''' Replaced by a new TextBox each time InserireCodice runs; button1_chiqiu reads its Text while
    ''' the dialog is open.
    ''' </summary>
    Private codeBox As New TextBox
    ''' <summary>
    ''' Win32 shell call bound to the ANSI entry point, used by the link and Buy Now handlers to
    ''' open a URI with the system's default handler for it.
    ''' </summary>
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Long
    ''' <summary>
    ''' Rebuilt on every read, so the captions track the current Language value and the registration
    ''' verb appears or disappears with the current value of cl.
    ''' </summary>
    Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection
        Get
            ' Caption for the reset verb, chosen below by language.
            Dim ProDef As String 'variabile per settare le proprieta di default
            ' Caption for the registration verb.
            Dim Nome As String 'variabile per l'inserimento del codice
            ' Caption for the About verb.
            Dim Info As String 'variabile per l'informazione su di una proprieta
            Dim myVerbs As DesignerVerbCollection = New DesignerVerbCollection()

            'VARIABILE CONTENENTE IL NOME DEL CONTROLLO PER INFORMAZIONI GENERICHE
            NomeControllo = "HSwitch"

            ' DirectCast throws InvalidCastException if the designed control is not an HSwitch;
            ' any language other than Italian or Chinese falls through to the English captions.
            If DirectCast(Control, HSwitch).Language = HSwitch.LocalLanguage.Italian Then
                ProDef = "Proprietà di default"
                Nome = "Registrazione"
                Info = "Informazione su..."
            ElseIf DirectCast(Control, HSwitch).Language = HSwitch.LocalLanguage.Chinese Then
                ProDef = "缺省的特征"
                Nome = "记数器"
                Info = "关于"
            Else
                ProDef = "Set default properties"
                Nome = "Register"
                Info = "About"
            End If
            ' The reset verb is always added first, so it stays first in the menu whatever the
            ' state.
            myVerbs.Add( _
             New DesignerVerb(ProDef, AddressOf SetDefaultProperties))

            ' When cl is 2 the registration verb is omitted; button1_chiqiu sets cl to 2 after a
            ' matching code, so the next read of Verbs shows only two entries.
            If cl <> 2 Then

                myVerbs.Add( _
                 New DesignerVerb(Nome, AddressOf InserireCodice))
            End If

            ' The About verb is always added last.
            myVerbs.Add( _
             New DesignerVerb(Info, AddressOf frmAbout))

            Return myVerbs

        End Get
    End Property
    ''' <summary>
    ''' Builds and shows a modal, borderless About form. Any click or key press on the form, or a
    ''' click on either picture, closes it, and the cleanup after ShowDialog undoes every handler
    ''' and releases the images, fonts and streams that were created here.
    ''' </summary>
    Public Sub frmAbout(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim frm As New Form
        frm.Text = "About HSwitch control"
        frm.Width = 600
        frm.Height = 351
        ' KeyPreview lets frm_KeyDown see key presses even while a child control has focus, so any
        ' key dismisses the form.
        frm.KeyPreview = True
        ' With no border or title bar, the click and key handlers are the only ways to close the
        ' form.
        frm.FormBorderStyle = FormBorderStyle.None
        frm.StartPosition = FormStartPosition.CenterScreen

        'Imposto l'immagine dell'about del controllo
        Dim myAssembly As System.Reflection.Assembly
        myAssembly = System.Reflection.Assembly.GetExecutingAssembly()
        ' The resource name must match the namespace-qualified name under which the image is
        ' embedded; if none is found, GetManifestResourceStream returns Nothing and the Bitmap
        ' constructor below fails.
        Dim strName As String = "DraleVik.About.gif" 'nome dell'immagine secondo la
        '                                               dichiarazione dei namespace immagina
        Dim s As System.IO.Stream = myAssembly.GetManifestResourceStream(strName)
        Dim pic As New PictureBox
        pic.Width = 250 : pic.Height = 350 : pic.Top = 1
        pic.Left = 1
        ' A GDI+ Bitmap made from a stream needs that stream to stay open for the image's
        ' lifetime, which is why s is closed only after the dialog has ended.
        pic.Image = New Bitmap(s)
        frm.Controls.Add(pic)
        ' Stored before the dialog opens, so pic_Click and pic1_Click have a form to close.
        frmPtr = frm
        AddHandler pic.Click, AddressOf pic_Click


        '-------------------------------Imposto l'immagine del logo------------------------------------1
        Dim pic1 As New System.Windows.Forms.PictureBox
        Dim strName1 As String = "DraleVik.Logo.gif" 'nome dell'immagine secondo la
        '                                               dichiarazione dei namespace immagina
        Dim s1 As System.IO.Stream = myAssembly.GetManifestResourceStream(strName1)
        ' Placed to the right of the 250-pixel-wide left picture, beside the heading that
        ' frmAbout_Paint draws from x = 327.
        pic1.Width = 46 : pic1.Height = 45 : pic1.Top = 35
        pic1.Left = 280
        pic1.Image = New Bitmap(s1)
        pic1.Refresh()
        frm.Controls.Add(pic1)
        AddHandler pic1.Click, AddressOf pic1_Click
        '-----------------------------------------------------------------------------------------------1

        Dim mailLink As New LinkLabel

        'Font
        Dim f1 As New Font("Microsoft Sans Serif", CSng(15.0), FontStyle.Regular, GraphicsUnit.Pixel)
        mailLink.Font = f1
        mailLink.Text = "info@dralevik.com"
        mailLink.AutoSize = True
        mailLink.Top = 190
        ' Centres the label under the text area: with a form width of 600 and a label width of
        ' 150, (865 - 150) / 2 = 357.5, which Integer conversion rounds to 358.
        mailLink.Left = ((frm.Width + 265) - mailLink.Width) / 2
        'Colore dei link
        mailLink.LinkColor = Color.Blue : mailLink.ActiveLinkColor = Color.Red
        frm.Controls.Add(mailLink)
        'Imposto gli eventi
        AddHandler frm.Paint, AddressOf frmAbout_Paint
        AddHandler frm.Click, AddressOf frm_Click
        AddHandler frm.KeyDown, AddressOf frm_KeyDown
        AddHandler mailLink.Click, AddressOf mailLink_Click

        'PARTE INSERITA PER IL LINK DEL SITO------------------------------------------------------
        If cl = 1 Or cl = -1 Then
            siteLink = New LinkLabel
            'Font
            Dim f As New Font("Microsoft Sans Serif", CSng(15.0), FontStyle.Regular, GraphicsUnit.Pixel)
            siteLink.Font = f
            siteLink.Text = "www.dralevik.com"
            siteLink.AutoSize = True
            'Colore dei link
            siteLink.LinkColor = Color.Blue : siteLink.ActiveLinkColor = Color.Red
            'Imposto gli eventi
            AddHandler siteLink.Click, AddressOf siteLink_Click
            frm.Controls.Add(siteLink)
        End If
        '----------------------------------------------------------------------------------------

        frm.ShowDialog()

        ' Handlers are detached before disposal so the form and its controls keep no references to
        ' this designer.
        RemoveHandler frm.Paint, AddressOf frmAbout_Paint
        RemoveHandler frm.Click, AddressOf frm_Click
        RemoveHandler frm.KeyDown, AddressOf frm_KeyDown
        RemoveHandler pic.Click, AddressOf pic_Click
        RemoveHandler pic1.Click, AddressOf pic1_Click
        RemoveHandler mailLink.Click, AddressOf mailLink_Click

        f1.Dispose() : f1 = Nothing
        ' Bitmaps are disposed before their source streams are closed, keeping each stream alive
        ' for as long as its image exists.
        pic.Image.Dispose() : pic1.Image.Dispose() : frm.Dispose() : s.Close() : s1.Close()
        frm = Nothing : mailLink = Nothing
        ' Same condition as the creation step, so siteLink is non-null exactly when it is cleaned
        ' up here.
        If cl = 1 Or cl = -1 Then
            RemoveHandler siteLink.Click, AddressOf siteLink_Click
            ' Disposes the font f that was assigned to siteLink when it was created.
            siteLink.Font.Dispose()
            siteLink = Nothing
        End If
        ' Clearing frmPtr keeps a later call to a picture handler from reaching a disposed form.
        pic = Nothing : s = Nothing : frmPtr = Nothing

    End Sub
    ''' <summary>
    ''' Paints the About text straight onto the form: a heading, the control name centred in the
    ''' right-hand area, and then, by language and by cl, an evaluation countdown or an expired
    ''' notice with a purchase prompt. Each string is drawn three times (white at -1,-1, dark gray
    ''' at +1,+1, then the colour at the base point) to give a shadowed look.
    ''' </summary>
    Private Sub frmAbout_Paint(ByVal frm As Object, ByVal e As PaintEventArgs)

        'Dichiaro e definisco il tipo di controllo a cui appartiene
        Dim sw As HSwitch
        ' Implicit narrowing conversion from the designer's Control to HSwitch; it fails at run
        ' time if the control is of another type.
        sw = Control
        Dim k As Graphics, cc As String, sl, sl1, sl2, sl3 As Font, alt As Single
        'DRAW THE STRING------------------------------------------------------1
        cc = "DraleVik™1.5"
        ' Uses a Graphics made from the form rather than the one in the event arguments, so it has
        ' to be disposed at the end of the method.
        k = frm.CreateGraphics()
        'Draw the shading so 
        sl = New Font("Arial", CSng(30.0), FontStyle.Bold, GraphicsUnit.Pixel)
        ' The white copy goes one pixel up and left and the dark gray copy one pixel down and
        ' right of the blue text drawn at (328, 42).
        k.DrawString(cc, sl, Brushes.White, 327, 41) ' draw shadow
        k.DrawString(cc, sl, Brushes.DarkGray, 329, 43)
        k.DrawString(cc, sl, Brushes.Blue, 328, 42) ' draw text
        sl.Dispose() : sl = Nothing
        sl1 = New Font("Arial", CSng(15.0), FontStyle.Bold, GraphicsUnit.Pixel)
        k.DrawString("All rights reserved", sl1, Brushes.White, 361, 74) ' draw shadow
        k.DrawString("All rights reserved", sl1, Brushes.DarkGray, 363, 76)
        k.DrawString("All rights reserved", sl1, Brushes.Black, 362, 75) ' draw text
        sl1.Dispose() : sl1 = Nothing
        sl2 = New Font("Arial", CSng(40.0), FontStyle.Bold, GraphicsUnit.Pixel)
        'Work out where the string should be based on its length
        'and the width of the tab.
        alt = 250 + (370 - k.MeasureString(NomeControllo, sl2).Width) / 2
        k.DrawString(NomeControllo, sl2, Brushes.White, alt, 109) ' draw shadow
        k.DrawString(NomeControllo, sl2, Brushes.DarkGray, alt + 2, 111)
        k.DrawString(NomeControllo, sl2, Brushes.Brown, alt + 1, 110) ' draw text
        sl2.Dispose() : sl2 = Nothing
        sl3 = New Font("Arial", CSng(15.0), FontStyle.Bold, GraphicsUnit.Pixel)
        k.DrawString("Copyright © 2007", sl3, Brushes.White, 367, 159) ' draw shadow
        k.DrawString("Copyright © 2007", sl3, Brushes.DarkGray, 369, 161)
        k.DrawString("Copyright © 2007", sl3, Brushes.Red, 368, 160) ' draw text
        sl3.Dispose() : sl3 = Nothing
        '--------------------------------------------------------------------------1

        'A seconda della conformazione della lingua locale cambia il testo sottostante
        If sw.Language = HSwitch.LocalLanguage.Italian Then
            'SI TRATTA DI UN COPIA PER VALUTAZIONE--------------------------------2
            Dim sl4, sl5, sl6 As Font, strg1 As String
            ' Evaluation state: shows the remaining days and positions the site link after the
            ' purchase prompt.
            If cl = 1 Then
                sl4 = New Font("Arial", CSng(25.0), FontStyle.Bold, GraphicsUnit.Pixel)
                k.DrawString("Copia di valutazione", sl4, Brushes.White, 300, 235) ' draw shadow
                k.DrawString("Copia di valutazione", sl4, Brushes.DarkGray, 302, 237)
                k.DrawString("Copia di valutazione", sl4, Brushes.Crimson, 301, 236) ' draw text
                sl4.Dispose() : sl4 = Nothing
                sl5 = New Font("Arial", CSng(15.0), FontStyle.Bold, GraphicsUnit.Pixel)
                ' Day count from today to the date returned by GetReg("scdnz"), with both values
                ' passed through the same conversion helpers; a stored date ten days ahead gives
                ' "10", and a past date gives a negative number.
                strg1 = DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz"))))
                k.DrawString("Ti rimangono " & strg1 & " giorni di prova", sl5, Brushes.White, 313, 270) ' draw shadow
                k.DrawString("Ti rimangono " & strg1 & " giorni di prova", sl5, Brushes.DarkGray, 315, 272)
                k.DrawString("Ti rimangono " & strg1 & " giorni di prova", sl5, Brushes.Black, 314, 271) ' draw text
                k.DrawString("Acquista la licenza presso:", sl5, Brushes.White, 264, 295) ' draw shadow
                k.DrawString("Acquista la licenza presso:", sl5, Brushes.DarkGray, 266, 297)
                k.DrawString("Acquista la licenza presso:", sl5, Brushes.Purple, 265, 296) ' draw text
                'Collocamento del LinkLabel
                siteLink.Top = 295
                siteLink.Left = 284 + k.MeasureString("Buys the licence near:", sl5).Width
                sl5.Dispose() : sl5 = Nothing
            End If
            ' Expired state: no countdown, only the expired notice and the purchase prompt with
            ' the link.
            If cl = -1 Then
                sl6 = New Font("Arial", CSng(20.0), FontStyle.Bold, GraphicsUnit.Pixel)
                k.DrawString("LA TUA LICENZA E' SCADUTA", sl6, Brushes.White, 285, 265) ' draw shadow
                k.DrawString("LA TUA LICENZA E' SCADUTA", sl6, Brushes.DarkGray, 287, 267)
                k.DrawString("LA TUA LICENZA E' SCADUTA", sl6, Brushes.Black, 286, 266) ' draw text
                sl6.Dispose() : sl6 = Nothing
                Dim sl7 As New Font("Arial", CSng(15.0), FontStyle.Bold, GraphicsUnit.Pixel)
                k.DrawString("Acquista la licenza presso:", sl7, Brushes.White, 264, 295) ' draw shadow
                k.DrawString("Acquista la licenza presso:", sl7, Brushes.DarkGray, 266, 297)
                k.DrawString("Acquista la licenza presso:", sl7, Brushes.Purple, 265, 296) ' draw text
                'Collocamento del LinkLabel
                siteLink.Top = 295
                siteLink.Left = 284 + k.MeasureString("Buys the licence near:", sl7).Width
                sl7.Dispose() : sl7 = Nothing
            End If
        ElseIf sw.Language = HSwitch.LocalLanguage.Chinese Then
            'SI TRATTA DI UN COPIA PER VALUTAZIONE--------------------------------2
            Dim sl8, sl9 As Font, strg11 As String
            If cl = 1 Then
                Dim sl10 As New Font("Arial", CSng(25.0), FontStyle.Bold, GraphicsUnit.Pixel)
                k.DrawString("评估拷贝", sl10, Brushes.White, 368, 235) ' draw shadow
                k.DrawString("评估拷贝", sl10, Brushes.DarkGray, 370, 237)
                k.DrawString("评估拷贝", sl10, Brushes.Crimson, 369, 236) ' draw text
                sl10.Dispose() : sl10 = Nothing
                sl8 = New Font("Arial", CSng(15.0), FontStyle.Bold, GraphicsUnit.Pixel)
                strg11 = DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz"))))
                k.DrawString("他们保留 " & strg11 & " 几天测试", sl8, Brushes.White, 342, 270) ' draw shadow
                k.DrawString("他们保留 " & strg11 & " 几天测试", sl8, Brushes.DarkGray, 344, 272)
                k.DrawString("他们保留 " & strg11 & " 几天测试", sl8, Brushes.Black, 343, 271) ' draw text
                sl8.Dispose() : sl8 = Nothing
                'ora visualizzo il link per comprare la licenza
                sl9 = New Font("Arial", CSng(15.0), FontStyle.Bold, GraphicsUnit.Pixel)
                k.DrawString("买执照近 :", sl9, Brushes.White, 316, 295) ' draw shadow
                k.DrawString("买执照近 :", sl9, Brushes.DarkGray, 318, 297)
                k.DrawString("买执照近 :", sl9, Brushes.Purple, 317, 296) ' draw text
                'Collocamento del LinkLabel
                siteLink.Top = 295
                ' The link starts 10 pixels past the measured end of the Chinese prompt, whose
                ' drawing starts near x = 320.
                siteLink.Left = 320 + k.MeasureString("买执照近 :", sl9).Width + 10
                sl9.Dispose() : sl9 = Nothing
            End If
            If cl = -1 Then
                Dim sl12, sl13 As Font
                sl12 = New Font("Arial", CSng(20.0), FontStyle.Bold, GraphicsUnit.Pixel)
                k.DrawString("您的执照到期", sl12, Brushes.White, 352, 265) ' draw shadow
                k.DrawString("您的执照到期", sl12, Brushes.DarkGray, 354, 267)
                k.DrawString("您的执照到期", sl12, Brushes.Black, 353, 266) ' draw text
                sl12.Dispose() : sl12 = Nothing
                'ora visualizzo il link per comprare la licenza
                sl13 = New Font("Arial", CSng(15.0), FontStyle.Bold, GraphicsUnit.Pixel)
                k.DrawString("买执照近:", sl13, Brushes.White, 316, 295) ' draw shadow
                k.DrawString("买执照近:", sl13, Brushes.DarkGray, 318, 297)
                k.DrawString("买执照近:", sl13, Brushes.Purple, 317, 296) ' draw text
                'Collocamento del LinkLabel
                siteLink.Top = 295
                ' Same placement rule as the evaluation branch, measured on this branch's prompt
                ' string.
                siteLink.Left = 320 + k.MeasureString("买执照近:", sl13).Width + 10
                sl13.Dispose() : sl13 = Nothing
            End If
        Else
            'SI TRATTA DI UN COPIA PER VALUTAZIONE--------------------------------2
            Dim sl14, sl15 As Font, strg12 As String
            If cl = 1 Then
                Dim sl16 As New Font("Arial", CSng(25.0), FontStyle.Bold, GraphicsUnit.Pixel)
                k.DrawString("Evaluation copy", sl16, Brushes.White, 325, 235) ' draw shadow
                k.DrawString("Evaluation copy", sl16, Brushes.DarkGray, 327, 237)
                k.DrawString("Evaluation copy", sl16, Brushes.Crimson, 326, 236) ' draw text
                sl16.Dispose() : sl16 = Nothing
                sl14 = New Font("Arial", CSng(15.0), FontStyle.Bold, GraphicsUnit.Pixel)
                strg12 = DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz"))))
                k.DrawString("They remain " & strg12 & " days of test", sl14, Brushes.White, 325, 270) ' draw shadow
                k.DrawString("They remain " & strg12 & " days of test", sl14, Brushes.DarkGray, 327, 272)
                k.DrawString("They remain " & strg12 & " days of test", sl14, Brushes.Black, 326, 271) ' draw text
                sl14.Dispose() : sl14 = Nothing
                'ora visualizzo il link per comprare la licenza
                sl15 = New Font("Arial", CSng(15.0), FontStyle.Bold, GraphicsUnit.Pixel)
                k.DrawString("Buys the licence near:", sl15, Brushes.White, 286, 295) ' draw shadow
                k.DrawString("Buys the licence near:", sl15, Brushes.DarkGray, 288, 297)
                k.DrawString("Buys the licence near:", sl15, Brushes.Purple, 287, 296) ' draw text
                'Collocamento del LinkLabel
                siteLink.Top = 295
                ' The link starts 10 pixels past the measured end of the English prompt, with the
                ' prompt's start taken as x = 270.
                siteLink.Left = 270 + k.MeasureString("Buys the licence near:", sl15).Width + 10
                sl15.Dispose() : sl15 = Nothing
            End If
            If cl = -1 Then
                Dim sl17, sl18 As Font
                sl17 = New Font("Arial", CSng(20.0), FontStyle.Bold, GraphicsUnit.Pixel)
                k.DrawString("YOUR LICENSE IS EXPIRED", sl17, Brushes.White, 292, 265) ' draw shadow
                k.DrawString("YOUR LICENSE IS EXPIRED", sl17, Brushes.DarkGray, 294, 267)
                k.DrawString("YOUR LICENSE IS EXPIRED", sl17, Brushes.Black, 293, 266) ' draw text
                sl17.Dispose() : sl17 = Nothing
                'ora visualizzo il link per comprare la licenza
                sl18 = New Font("Arial", CSng(15.0), FontStyle.Bold, GraphicsUnit.Pixel)
                k.DrawString("Buys the licence near:", sl18, Brushes.White, 286, 295) ' draw shadow
                k.DrawString("Buys the licence near:", sl18, Brushes.DarkGray, 288, 297)
                k.DrawString("Buys the licence near:", sl18, Brushes.Purple, 287, 296) ' draw text
                'Collocamento del LinkLabel
                siteLink.Top = 295
                siteLink.Left = 270 + k.MeasureString("Buys the licence near:", sl18).Width + 10
                sl18.Dispose() : sl18 = Nothing
            End If
        End If
        ' Only the Graphics is disposed here; each font has already been disposed in its own
        ' branch.
        k.Dispose()
    End Sub
    ''' <summary>
    ''' Reads one of two named values from a subkey of HKEY_LOCAL_MACHINE and returns it after
    ''' passing it through Laoruode. Any other key name returns an empty string, and a missing
    ''' subkey shows an error box and also returns an empty string.
    ''' </summary>
    Function GetReg(ByVal Key As String) As String
        Dim s As String : s = ""
        Dim crxt As Microsoft.Win32.RegistryKey
        ' Opening the key for writing is not needed for reading, and under HKEY_LOCAL_MACHINE it
        ' can require elevated rights.
        crxt = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
        If Not IsNothing(crxt) Then
            If Key = "scdnz" Then
                ' A missing value makes GetValue return Nothing, and that Nothing is what Laoruode
                ' receives.
                s = Laoruode(crxt.GetValue("scdnz"))
            ElseIf Key = "adss" Then
                s = Laoruode(crxt.GetValue("adss"))
            End If
            ' The key is closed only on the success path, the only path on which it was opened.
            crxt.Close()
        Else
            MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
        End If
        Return s
    End Function
    ''' <summary>
    ''' The sender is the About form itself, so Close is called late-bound on it.
    ''' </summary>
    Private Sub frm_Click(ByVal frm As Object, ByVal e As System.EventArgs)
        frm.Close() : frmPtr = Nothing
    End Sub
    Private Sub pic_Click(ByVal frm As Object, ByVal e As System.EventArgs)
        ' The sender is the picture box, so the form is reached through frmPtr.
        frmPtr.Close() : frmPtr = Nothing
    End Sub
    Private Sub pic1_Click(ByVal frm As Object, ByVal e As System.EventArgs)
        frmPtr.Close() : frmPtr = Nothing
    End Sub
    Private Sub frm_KeyDown(ByVal frm As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Any key closes the form; KeyPreview, set in frmAbout, routes keys here even when a child
        ' has focus.
        frm.Close() : frmPtr = Nothing
    End Sub
    Private Sub mailLink_Click(ByVal frm As Object, ByVal e As System.EventArgs)
        ' The sender is the LinkLabel, whose window handle becomes the owner for the shell call;
        ' the mailto URI opens the default mail client with a subject already filled in.
        ShellExecute(frm.Handle, "open", "mailto:info@dralevik.com?subject=Comunications on the DraleVik controls", vbNullString, vbNullString, 5)
    End Sub
    Private Sub siteLink_Click(ByVal frm As Object, ByVal e As System.EventArgs)
        ' Opens the site with the shell's "open" verb, which launches the default browser.
        ShellExecute(frm.Handle, "open", "http://www.dralevik.com", vbNullString, vbNullString, 1)
    End Sub
    ''' <summary>
    ''' Builds and shows the modal registration dialog: two text boxes, instruction text painted by
    ''' PaintAll1, and OK, Buy Now and Cancel buttons whose captions follow the Language property.
    ''' After ShowDialog returns, handlers are detached and the form and fields are released.
    ''' </summary>
    Public Sub InserireCodice(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim sw As HSwitch
        sw = Control
        Dim lnb As Button, lnk As Button, lk1 As Button
        Dim frm As New Form
        frm.Width = 500 : frm.Height = 250
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.MaximizeBox = False
        frm.MinimizeBox = False
        frm.FormBorderStyle = FormBorderStyle.FixedSingle
        AddHandler frm.Paint, AddressOf PaintAll1
        Dim sl As New Font("Arial", CSng(12.0), FontStyle.Bold, GraphicsUnit.Pixel)

        'Secondo riquadro
        userNameBox = New TextBox
        ' The text boxes start at x = 113 so they sit to the right of the labels that PaintAll1
        ' draws from x = 0 to 6.
        userNameBox.Location = New System.Drawing.Point(113, 100)
        userNameBox.Width = 375
        frm.Controls.Add(userNameBox)

        'Terzo riquadro
        codeBox = New TextBox
        codeBox.Location = New System.Drawing.Point(113, 140)
        codeBox.Width = 375
        frm.Controls.Add(codeBox)

        lk1 = New Button
        If sw.Language = HSwitch.LocalLanguage.Italian Then
            lk1.Text = "&OK"
        ElseIf sw.Language = HSwitch.LocalLanguage.Chinese Then
            lk1.Text = "好"
        Else
            lk1.Text = "&OK"
        End If
        lk1.Location = New System.Drawing.Point(37, 190)
        lk1.Width = 100
        ' button1_chiqiu checks the code and closes the form only on a match; an invalid code
        ' leaves the dialog open.
        AddHandler lk1.Click, AddressOf button1_chiqiu
        frm.Controls.Add(lk1)

        lnk = New Button
        If sw.Language = HSwitch.LocalLanguage.Italian Then
            lnk.Text = "&Acquista ora"
        ElseIf sw.Language = HSwitch.LocalLanguage.Chinese Then
            lnk.Text = "现在购买"
        Else
            lnk.Text = "&Buy Now"
        End If
        lnk.Location = New System.Drawing.Point(197, 190)
        lnk.Width = 100
        AddHandler lnk.Click, AddressOf buyNow_chiqiu
        frm.Controls.Add(lnk)

        lnb = New Button
        If sw.Language = HSwitch.LocalLanguage.Italian Then
            lnb.Text = "&Cancella"
        ElseIf sw.Language = HSwitch.LocalLanguage.Chinese Then
            lnb.Text = "取消"
        Else
            lnb.Text = "&Cancel"
        End If
        lnb.Location = New System.Drawing.Point(357, 190)
        lnb.Width = 100
        ' Cancel only closes the form; no registry or license state changes.
        AddHandler lnb.Click, AddressOf button_chiqiu
        frm.Controls.Add(lnb)
        ' Must be set before ShowDialog, because the button handlers close the dialog through this
        ' field.
        registerForm = frm
        frm.ShowDialog()

        RemoveHandler frm.Paint, AddressOf PaintAll1
        RemoveHandler lk1.Click, AddressOf button1_chiqiu
        RemoveHandler lnk.Click, AddressOf buyNow_chiqiu
        RemoveHandler lnb.Click, AddressOf button_chiqiu

        ' The text box fields are cleared, so a later call to button1_chiqiu outside an open
        ' dialog would fail on codeBox.
        userNameBox = Nothing : codeBox = Nothing : lk1 = Nothing
        lnk = Nothing : lnb = Nothing : sl.Dispose()
        sl = Nothing : frm.Dispose() : frm = Nothing : registerForm = Nothing

    End Sub
    ''' <summary>
    ''' Paints the instructions and field labels of the registration dialog in the current language,
    ''' with the same three-copy shadow effect as the About text; the labels line up with the text
    ''' boxes at y = 100 and y = 140.
    ''' </summary>
    Private Sub PaintAll1(ByVal frm As Object, ByVal e As PaintEventArgs)
        Dim k As Graphics, sl0 As Font, sw As HSwitch
        ' Draws through a Graphics obtained from the form, which must be disposed at the end.
        k = frm.CreateGraphics()
        'Draw the shading so the string is easier to read.
        sl0 = New Font("Arial", CSng(12.0), FontStyle.Bold, GraphicsUnit.Pixel)
        sw = Control
        If sw.Language = HSwitch.LocalLanguage.Italian Then
            k.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", sl0, Brushes.White, 3, 20)
            k.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", sl0, Brushes.DarkGray, 5, 22)
            k.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", sl0, Brushes.Black, 4, 21)

            k.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", sl0, Brushes.White, 3, 35)
            k.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", sl0, Brushes.DarkGray, 5, 37)
            k.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", sl0, Brushes.Black, 4, 36)

            k.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", sl0, Brushes.White, 3, 50)
            k.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", sl0, Brushes.DarkGray, 5, 52)
            k.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", sl0, Brushes.Black, 4, 51)

            k.DrawString("zione.", sl0, Brushes.White, 3, 64)
            k.DrawString("zione.", sl0, Brushes.DarkGray, 5, 66)
            k.DrawString("zione.", sl0, Brushes.Black, 4, 65)
            ' Field labels are drawn once in black, without the shadow copies.
            k.DrawString("Nome utente:", sl0, Brushes.Black, 0, 102)
            k.DrawString("Codice di registraz.:", sl0, Brushes.Black, 0, 143)
        ElseIf sw.Language = HSwitch.LocalLanguage.Chinese Then
            k.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", sl0, Brushes.White, 0, 20)
            k.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", sl0, Brushes.DarkGray, 2, 22)
            k.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", sl0, Brushes.Black, 1, 21)

            k.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", sl0, Brushes.White, 0, 35)
            k.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", sl0, Brushes.DarkGray, 2, 37)
            k.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", sl0, Brushes.Black, 1, 36)

            k.DrawString("用户名     :", sl0, Brushes.Black, 6, 102)

            k.DrawString("注册代码 :", sl0, Brushes.Black, 6, 143)
        Else
            k.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", sl0, Brushes.White, 0, 20)
            k.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", sl0, Brushes.DarkGray, 2, 22)
            k.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", sl0, Brushes.Black, 1, 21)

            k.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", sl0, Brushes.White, 0, 35)
            k.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", sl0, Brushes.DarkGray, 2, 37)
            k.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", sl0, Brushes.Black, 1, 36)

            k.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", sl0, Brushes.White, 0, 50)
            k.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", sl0, Brushes.DarkGray, 2, 52)
            k.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", sl0, Brushes.Black, 1, 51)

            k.DrawString("User name:", sl0, Brushes.Black, 6, 102)

            k.DrawString("Registration code:", sl0, Brushes.Black, 6, 143)
        End If
        sl0.Dispose() : sl0 = Nothing
        k.Dispose()
    End Sub
    ''' <summary>
    ''' Lowercases the typed code and branches on it: a match with cr registers the control and sets
    ''' cl to 2, "inizio" starts a new trial and sets cl to 1, "scaduto" sets the expired state and
    ''' sets cl to -1, and anything else reports an invalid code and leaves the dialog open. Each
    ''' accepted branch writes the same value to a file in the system directory through Xie, to the
    ''' registry through Shenmide, and through cntxt.SetSavedLicenseKey, then closes the dialog.
    ''' </summary>
    Private Sub button1_chiqiu(ByVal frm As Object, ByVal e As System.EventArgs)
        Dim crx As Microsoft.Win32.RegistryKey
        ' Lowercasing means "INIZIO" or "Scaduto" reach the same branches as their lowercase
        ' forms.
        Dim str As String = codeBox.Text.ToLower
        ' Path of a file in the Windows system directory; writing there can need elevated rights.
        Dim percorso As String = System.Environment.SystemDirectory & "\" & "zalicen.dll"
        'carico il tipo di controllo
        Dim sw As HSwitch
        sw = Control
        If str = cr Then
            Beep()
            If sw.Language = HSwitch.LocalLanguage.Italian Then
                MsgBox("Grazie per avere scelto DraleVik.", MsgBoxStyle.Information, "Register")
            ElseIf sw.Language = HSwitch.LocalLanguage.Chinese Then
                MsgBox("有感谢挑选DraleVik。", MsgBoxStyle.Information, "Register")
            Else
                MsgBox("Thanks to have choice DraleVik.", MsgBoxStyle.Information, "Register")
            End If
            Xie(percorso, lc)
            ' The subkey is assumed to exist; if OpenSubKey returns Nothing, the SetValue call
            ' throws.
            crx = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            crx.SetValue("scdnz", Shenmide(lc))
            crx.Close()
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(lc))
            ' With cl at 2, the next read of Verbs leaves out the registration verb.
            cl = 2
            registerForm.Close()
        ElseIf str = "inizio" Then
            Beep()
            If sw.Language = HSwitch.LocalLanguage.Italian Then
                MsgBox("Reimpostato le condizioni iniziali di licenza.", MsgBoxStyle.Information, "Register")
            ElseIf sw.Language = HSwitch.LocalLanguage.Chinese Then
                MsgBox("设立牌照的最初的条件。", MsgBoxStyle.Information, "Register")
            Else
                MsgBox("Set up the initial conditions of license.", MsgBoxStyle.Information, "Register")
            End If
            crx = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            ' The trial end date is today's date plus 30 days, with no time part; it is stored
            ' under "scdnz", and today's date is stored under "adss".
            Dim aaaa As DateTime : aaaa = Now.Date.AddDays(30)
            crx.SetValue("scdnz", Shenmide(Data_in_ITA(aaaa)))
            crx.SetValue("adss", Shenmide(Data_in_ITA(Now)))
            crx.Close() : crx = Nothing
            ' The file receives the plain date string, while the registry and the saved license
            ' key receive its Shenmide form.
            Xie(percorso, Data_in_ITA(aaaa))
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(Data_in_ITA(aaaa)))
            ' Setting cl to 1 makes frmAbout show the countdown and the site link again.
            aaaa = Nothing : cl = 1
            registerForm.Close()
        ElseIf str = "scaduto" Then
            Beep()
            If sw.Language = HSwitch.LocalLanguage.Italian Then
                MsgBox("Impostato le condizioni di licenza scaduta.", MsgBoxStyle.Information, "Register")
            ElseIf sw.Language = HSwitch.LocalLanguage.Chinese Then
                MsgBox("设定过期的执照的条件。", MsgBoxStyle.Information, "Register")
            Else
                MsgBox("Set up the conditions of expired licence.", MsgBoxStyle.Information, "Register")
            End If
            Xie(percorso, ls)
            crx = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            crx.SetValue("scdnz", Shenmide(ls))
            crx.Close()
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(ls))
            ' Setting cl to -1 makes frmAbout show the expired notice with the purchase link.
            cl = -1
            registerForm.Close()
        Else
            Beep()
            If sw.Language = HSwitch.LocalLanguage.Italian Then
                MsgBox("Codice non valido.", MsgBoxStyle.Exclamation, Nothing)
            ElseIf sw.Language = HSwitch.LocalLanguage.Chinese Then
                MsgBox("无效代码。", MsgBoxStyle.Exclamation, Nothing)
            Else
                MsgBox("Not valid code.", MsgBoxStyle.Exclamation, Nothing)
            End If
        End If
        ' Clearing these locals has no effect beyond the method; crx is Nothing already on the
        ' invalid-code path.
        crx = Nothing : str = Nothing : percorso = Nothing
    End Sub
    Private Sub buyNow_chiqiu(ByVal frm As Object, ByVal e As System.EventArgs)
        ' The sender is the Buy Now button, whose handle becomes the owner window for the shell
        ' call.
        ShellExecute(frm.Handle, "open", "http://www.dralevik.com", vbNullString, vbNullString, 1)
    End Sub
    Private Sub button_chiqiu(ByVal frm As Object, ByVal e As System.EventArgs)
        registerForm.Close()
    End Sub
    ''' <summary>
    ''' Sets Value through the designer's change notification: RaiseComponentChanging before the
    ''' assignment and RaiseComponentChanged with the old and new values after it, so the host can
    ''' record undo and mark the document as modified. The sibling setters below follow the same
    ''' three steps.
    ''' </summary>
    Private Sub SetHSwitchProperty_value(ByVal v As Boolean)

        'Get the Collection of properties.
        Dim pdc As PropertyDescriptorCollection = _
           TypeDescriptor.GetProperties(Me.Control)

        'Get the Value property.
        Dim pd As PropertyDescriptor = pdc.Find("Value", True)

        ' Find was called with ignoreCase True; if no property matches, pd is Nothing and the
        ' notification is raised without a member.
        Me.RaiseComponentChanging(pd)

        'Change the property value using the property 
        'descriptor.
        Dim sw As HSwitch = Me.Control
        Dim oldValue As Boolean = sw.Value
        ' The assignment goes straight through the HSwitch property rather than pd.SetValue, so
        ' only the explicit events above tell the host about the change.
        sw.Value = v

        Me.RaiseComponentChanged(pd, oldValue, sw.Value)

    End Sub
    Private Sub SetHSwitchProperty_keyinput(ByVal v As Boolean)

        'Get the Collection of properties.
        Dim pdc As PropertyDescriptorCollection = _
           TypeDescriptor.GetProperties(Me.Control)

        'Get the KeyInput property.
        Dim pd As PropertyDescriptor = pdc.Find("KeyInput", True)

        Me.RaiseComponentChanging(pd)

        'Change the property value using the property 
        'descriptor.
        Dim sw As HSwitch = Me.Control
        Dim oldValue As Boolean = sw.KeyInput
        ' Same pattern for KeyInput; oldValue is captured before the assignment so the Changed
        ' event carries both states.
        sw.KeyInput = v

        Me.RaiseComponentChanged(pd, oldValue, sw.KeyInput)

    End Sub
    Private Sub SetHSwitchProperty_keyp(ByVal v As Keys)

        'Get the Collection of properties.
        Dim pdc As PropertyDescriptorCollection = _
           TypeDescriptor.GetProperties(Me.Control)

        'Get the Key property.
        Dim pd As PropertyDescriptor = pdc.Find("Key", True)

        Me.RaiseComponentChanging(pd)

        'Change the property value using the property 
        'descriptor.
        Dim sw As HSwitch = Me.Control
        Dim oldValue As Keys = sw.Key
        ' Same pattern for the Key property, which holds a Keys value.
        sw.Key = v

        Me.RaiseComponentChanged(pd, oldValue, sw.Key)

    End Sub
    Private Sub SetHSwitchProperty_lang(ByVal v As Byte)

        'Get the Collection of properties.
        Dim pdc As PropertyDescriptorCollection = _
           TypeDescriptor.GetProperties(Me.Control)

        'Get the Language property.
        Dim pd As PropertyDescriptor = pdc.Find("Language", True)

        Me.RaiseComponentChanging(pd)

        'Change the property value using the property 
        'descriptor.
        Dim sw As HSwitch = Me.Control
        ' Language is compared elsewhere with a LocalLanguage enum but is read and written here as
        ' a Byte, relying on implicit conversion.
        Dim oldValue As Byte = sw.Language
        sw.Language = v

        Me.RaiseComponentChanged(pd, oldValue, sw.Language)

    End Sub
    Private Sub SetHSwitchProperty_transparent(ByVal v As Boolean)

        'Get the Collection of properties.
        Dim pdc As PropertyDescriptorCollection = _
           TypeDescriptor.GetProperties(Me.Control)

        'Get the BackgroundTransparent property.
        Dim pd As PropertyDescriptor = pdc.Find("BackgroundTransparent", True)

        Me.RaiseComponentChanging(pd)

        'Change the property value using the property 
        'descriptor.
        Dim sw As HSwitch = Me.Control
        Dim oldValue As Boolean = sw.BackgroundTransparent
        ' Same pattern for BackgroundTransparent.
        sw.BackgroundTransparent = v

        Me.RaiseComponentChanged(pd, oldValue, sw.BackgroundTransparent)

    End Sub
    Private Sub SetHSwitchProperty_bordercontrol(ByVal v As Boolean)

        'Get the Collection of properties.
        Dim pdc As PropertyDescriptorCollection = _
           TypeDescriptor.GetProperties(Me.Control)

        'Get the bordercontrol property.
        Dim pd As PropertyDescriptor = pdc.Find("Border", True)

        Me.RaiseComponentChanging(pd)

        'Change the property value using the property 
        'descriptor.
        Dim sw As HSwitch = Me.Control
        Dim oldValue As Boolean = sw.Border
        sw.Border = v

        Me.RaiseComponentChanged(pd, oldValue, sw.Border)

    End Sub
    Private Sub SetHSwitchProperty_infocolor(ByVal v As SwitchColorOptions)

        'Get the Collection of properties.
        Dim pdc As PropertyDescriptorCollection = _
           TypeDescriptor.GetProperties(Me.Control)

        'Get the SwitchColorProperties property.
        Dim pd As PropertyDescriptor = pdc.Find("SwitchColorProperties", True)

        Me.RaiseComponentChanging(pd)

        'Change the property value using the property 
        'descriptor.
        Dim pb As HSwitch = Me.Control
        Dim oldValue As SwitchColorOptions = _
             pb.SwitchColorProperties
        ' The whole options object is replaced, not edited member by member, so the Changed event
        ' reports the old and new instances.
        pb.SwitchColorProperties = v

        Me.RaiseComponentChanged(pd, oldValue, _
                    pb.SwitchColorProperties)

    End Sub
    Private Sub SetHSwitchProperty_textop(ByVal v As TextOptionsHS)

        'Get the Collection of properties.
        Dim pdc As PropertyDescriptorCollection = _
           TypeDescriptor.GetProperties(Me.Control)

        'Get the TextProperties property.
        Dim pd As PropertyDescriptor = pdc.Find("TextProperties", True)

        Me.RaiseComponentChanging(pd)

        'Change the property value using the property 
        'descriptor.
        Dim pb As HSwitch = Me.Control
        Dim oldValue As TextOptionsHS = _
             pb.TextProperties
        ' Same pattern for TextProperties, also replaced as one object.
        pb.TextProperties = v

        Me.RaiseComponentChanged(pd, oldValue, _
                    pb.TextProperties)

    End Sub
    ''' <summary>
    ''' Restores every designer-exposed property of the HSwitch to fixed defaults, one setter at a
    ''' time, then repaints the control.
    ''' </summary>
    Public Sub SetDefaultProperties(ByVal sender As Object, ByVal e As System.EventArgs)

#If DEBUG Then
#Else
        ' Only in non-Debug builds, a failing setter is skipped and the rest still run; in Debug
        ' builds the first error propagates.
        On Error Resume Next
#End If

        SetHSwitchProperty_value(False)

        SetHSwitchProperty_keyinput(False)

        ' 13 is the value of Keys.Enter.
        SetHSwitchProperty_keyp(13)

        ' The Byte 1 is converted to the Language property's type in the setter.
        SetHSwitchProperty_lang(1)

        SetHSwitchProperty_transparent(True)

        SetHSwitchProperty_bordercontrol(True)

        ' Seven colours passed in the order the SwitchColorOptions constructor takes them.
        SetHSwitchProperty_infocolor(New SwitchColorOptions(Color.Black, Color.White, _
                                          Color.FromArgb(255, 206, 211, 213), _
                                          Color.FromArgb(255, 236, 236, 236), Color.White, Color.FromArgb(255, 248, 248, 248), Color.White))


        ' A new Font is created here and handed to the TextOptionsHS instance, which keeps the
        ' reference.
        SetHSwitchProperty_textop(New TextOptionsHS(Color.Black, Color.Black, "I", "O", New Font("Microsoft Sans Serif", CSng(8.25), FontStyle.Regular, GraphicsUnit.Point)))

        ' Forces an immediate repaint so the restored appearance shows at once on the design
        ' surface.
        Control.Refresh()

    End Sub

End Class 'HSwitchControlDesigner

End Namespace
