' Provides the Windows Forms design-time behaviour for the XYPlotter control: localized designer
' verbs, an About box, a registration dialog, and helpers that set the control's properties
' through the designer. The Verbs property builds verbs that call SetDefaultProperties,
' InserireCodice and frmAbout. SetDefaultProperties routes every change through the Set* helpers
' so the designer host is notified of each one. frmAbout and InserireCodice each build a modal
' form in code and keep it in a class field (frmPtr or frmAggiungo) so event handlers can close
' it; they remove the handlers and free resources after ShowDialog returns. Cl is shared state:
' Verbs, frmAbout and frmX_Paint read it, frmAggiungo_OK writes it, and GetReg and the OK handler
' read and write values under the CILFLDT key in HKEY_LOCAL_MACHINE.
Imports System.Windows.Forms.Design
Imports System.Reflection
Imports System.ComponentModel

Namespace DraleVik
''' <summary>
''' Derives from ControlDesigner, so Me.Control is the component being designed. Every method here
''' casts it to XYPlotter with CType, which throws InvalidCastException if this designer is attached
''' to any other control type.
''' </summary>
<Designer("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(XYPlotterControlDesigner))> Friend Class XYPlotterControlDesigner
    Inherits ControlDesigner
    ' L'istanza del punto di disegno realmente collegata al form invisibile.
    Public frmPtr As Form
    ''' <summary>
    ''' Created only inside frmAbout and only when Cl is 1 or -1. frmX_Paint sets its Top and Left
    ''' next to the purchase prompt it draws, so the paint branches and the creation test must agree
    ''' on the same Cl values for URL to exist when it is moved.
    ''' </summary>
    Private URL As LinkLabel
    ''' <summary>
    ''' Win32 ShellExecuteA opens mailto and web links with whatever program is registered for them.
    ''' In nShowCmd, 1 is SW_SHOWNORMAL and 5 is SW_SHOW. Every caller here ignores the returned
    ''' handle.
    ''' </summary>
    Public Declare Ansi Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As IntPtr
    ''' <summary>
    ''' The collection is rebuilt on every read rather than cached. The captions therefore follow
    ''' the control's current Language, and the Register verb disappears once frmAggiungo_OK has set
    ''' Cl to 2.
    ''' </summary>
    Overrides ReadOnly Property Verbs() As System.ComponentModel.Design.DesignerVerbCollection
        Get
            Dim helpText As String
            Dim btnText As String
            ' Assigning to Verbs inside its own getter sets the implicit return value, and the Add
            ' calls below then fill this new collection.
            Verbs = New System.ComponentModel.Design.DesignerVerbCollection
            ' NomeControllo is also the text that frmX_Paint centres in the About box. Setting it
            ' here is enough because the About verb can only be invoked after this getter has run.
            NomeControllo = "XYPlotter"
            Dim btnText1 As String
            ' The cast gives typed access to XYPlotter's Language, which chooses the caption set.
            Dim ctrl As XYPlotter = CType( _
            Me.Control, XYPlotter)
            ' Any Language value other than Italian or Chinese, English included, falls through to
            ' the English captions.
            If ctrl.Language = XYPlotter.LocalLanguage.Italian Then
                ' Modfico la descrizione voce di menu per la lingua italiana
                btnText = "Proprietà di default"
                btnText1 = "Registrazione"
                helpText = "Informazione su..."
            ElseIf ctrl.Language = XYPlotter.LocalLanguage.Chinese Then
                ' Modfico la descrizione voce di menu per la lingua cinese
                btnText = "缺省的特征"
                btnText1 = "记数器"
                helpText = "关于"
            Else
                ' Modfico la descrizione voce di menu per la lingua inglese
                btnText = "Set default properties"
                btnText1 = "Register"
                helpText = "About"
            End If
            ' Aggiungo la voce di menu al componente
            Verbs.Add(New System.ComponentModel.Design.DesignerVerb(btnText, AddressOf Me.SetDefaultProperties))
            ' frmAggiungo_OK stores 2 in Cl after a matching code, so from then on the
            ' registration dialog is no longer offered; values 1 and -1 keep it available.
            If Cl <> 2 Then
                Verbs.Add(New System.ComponentModel.Design.DesignerVerb(btnText1, AddressOf Me.InserireCodice))
            End If
            ' Aggiungo la voce di menu frmAbout relativa a informazioni su ... al componente XYPlotter
            Verbs.Add(New System.ComponentModel.Design.DesignerVerb(helpText, AddressOf Me.frmAbout))
        End Get
    End Property
    ' Mostro il form _ about

    Public Sub frmAbout(ByVal sender As Object, ByVal e As EventArgs)
        ' Creo un handle per punta al form
        Dim frmX As New Form
        ' Assegno le proprietà al form
        With frmX
            ' The borderless 600 by 351 form leaves a left strip for the 250-pixel-wide picture.
            ' All text in frmX_Paint is drawn at x values above 250, so it lands to the right of
            ' that picture.
            .Text = "About XYPlotter control"
            .Width = 600
            .Height = 351
            ' KeyPreview makes the form receive KeyDown before the focused child control, so
            ' frmX_Close_Key closes the box on any key even when the link label has focus.
            .KeyPreview = True
            .FormBorderStyle = FormBorderStyle.None
            .StartPosition = FormStartPosition.CenterScreen
        End With
        ' Creo un picture hachè punta all'immagine scelta
        Dim imgPictureBox As New PictureBox
        Dim assem As Reflection.Assembly
        ' Both images come from resources embedded in this assembly, so their names must match
        ' root namespace plus file name exactly. GetManifestResourceStream returns Nothing for an
        ' unknown name, and the Bitmap construction below then fails.
        assem = Assembly.GetExecutingAssembly()
        Dim ImgSrc As String = "DraleVik.About.gif"
        ' Creo un flusso verso l'immagine che si intende usare
        Dim str As System.IO.Stream = assem.GetManifestResourceStream(ImgSrc)
        ' Assegno le proprietà al PictureBox
        With imgPictureBox
            .Width = 250
            .Height = 350
            .Top = 1
            .Left = 1
            ' The Bitmap is built over the open stream, which is only closed in the cleanup after
            ' ShowDialog. GDI+ needs the source stream to stay open for as long as the image is in
            ' use.
            .Image = New Bitmap(str)
        End With
        ' Aggiungo il PictureBox al form per mezzo di ritorno chiamata
        frmX.Controls.Add(imgPictureBox)
        ' Faccio puntare l'handle al form appena creato
        frmPtr = frmX
        ' Aggiungo all'PictureBox l'evento che mi farà chiudere,al click 
        '  del mouse
        AddHandler imgPictureBox.Click, AddressOf imgPictureBox_Click
        ' Creo un picture hachè punta all'immagine scelta
        Dim LogoPictureBox As New PictureBox
        ' Reuses assem and ImgSrc for the logo. A second stream, str1, is kept because this Bitmap
        ' also needs its stream open until cleanup.
        ImgSrc = "DraleVik.Logo.gif"
        ' Creo un flusso verso l'immagine che si intende usare
        Dim str1 As System.IO.Stream = assem.GetManifestResourceStream(ImgSrc)
        ' Assegno le proprietà al PictureBox
        With LogoPictureBox
            .Width = 46
            .Height = 45
            .Top = 35
            ' x 280 places the 46-pixel logo just left of the title that frmX_Paint draws at x 327
            ' to 329, y 41 to 43.
            .Left = 280
            .Image = New Bitmap(str1)
            .Refresh()
        End With
        ' Aggiungo il PictureBox al form per mezzo di ritorno chiamata
        frmX.Controls.Add(LogoPictureBox)
        ' Aggiungo all'PictureBox l'evento che mi farà chiudere,al click
        '  del mouse
        AddHandler LogoPictureBox.Click, AddressOf LogoPictureBox_Click
        ' Creo la label che sarà il link che mi reindirizzerà sul web
        Dim LinkLabel As New LinkLabel
        ' Dichiaro il font che voglio usare
        Dim myfont As New Font("Microsoft Sans Serif", _
                        15, FontStyle.Regular, GraphicsUnit.Pixel)
        ' Assegno il font alla flabel
        LinkLabel.Font = myfont
        ' Assegno il testo alla label
        LinkLabel.Text = "info@vendor.example"
        ' Auto regoloa la dimensioni della label al suo contenuto
        LinkLabel.AutoSize = True
        ' Assegno le proprietà topline della label al suo form
        LinkLabel.Top = 190
        ' Assegno le proprietà leftline della label al suo form
        LinkLabel.Left = (frmX.Width + 265 - LinkLabel.Width) / 2
        ' Assegno le proprietà colore del link al link stesso
        LinkLabel.LinkColor = System.Drawing.Color.Blue
        ' Assegno le proprietà colore della selezione al link stesso
        LinkLabel.ActiveLinkColor = System.Drawing.Color.Red
        ' Aggiungo il LinkLabel al form per mezzo di ritorno chiamata
        frmX.Controls.Add(LinkLabel)
        ' Aggiungo all'frmX.Paint un evento handler
        AddHandler frmX.Paint, AddressOf frmX_Paint
        ' Aggiungo all'frmX.frmX.Click l'evento che mi farà chiudere,al 
        ' click del mouse
        AddHandler frmX.Click, AddressOf frmX_Close
        ' Aggiungo all'frmX.frmX.KeyDown l'evento premendo un tasto chiudo
        '  il form
        AddHandler frmX.KeyDown, AddressOf frmX_Close_Key
        ' Aggiungo al form il Handler Click del link label
        AddHandler LinkLabel.Click, AddressOf LinkLabel_Click
        ' Controllo licenza
        If cl = 1 Or cl = -1 Then
            ' The web link exists only in the two non-registered states. Its Top and Left are not
            ' set here because frmX_Paint computes them from the measured width of the prompt it
            ' paints: in English, 270 + prompt width + 10.
            URL = New LinkLabel
            Dim myfont1 As New Font("Microsoft Sans Serif", _
                            15, FontStyle.Regular, GraphicsUnit.Pixel)
            URL.Font = myfont1
            URL.Text = "www.vendor.example"
            URL.AutoSize = True
            URL.LinkColor = System.Drawing.Color.Blue
            URL.ActiveLinkColor = System.Drawing.Color.Red
            ' l_Click opens the web address in the default browser through ShellExecute.
            AddHandler URL.Click, AddressOf l_Click
            frmX.Controls.Add(URL)
        End If
        ' Visualizzo il form in modale non permettendo la selezione
        '  dell'underlying form
        frmX.ShowDialog()
        ' Dopo la chiusura elimino il form e in successione tutto ciò
        '  che contiene
        RemoveHandler frmX.Paint, AddressOf frmX_Paint
        ' Handlers are detached only after ShowDialog returns, that is, after one of the close
        ' handlers or the title bar has closed the modal box, and before the form is disposed.
        RemoveHandler frmX.Click, AddressOf frmX_Close
        RemoveHandler frmX.KeyDown, AddressOf frmX_Close_Key
        RemoveHandler imgPictureBox.Click, AddressOf imgPictureBox_Click
        RemoveHandler LogoPictureBox.Click, AddressOf LogoPictureBox_Click
        RemoveHandler LinkLabel.Click, AddressOf LinkLabel_Click
        ' Each image is disposed before its stream is closed, which keeps the stream alive for the
        ' whole life of the Bitmap built on it.
        imgPictureBox.Image.Dispose()
        LogoPictureBox.Image.Dispose()
        ' Disposing the form also disposes the controls still in its Controls collection. That is
        ' why the picture boxes and the link labels get no Dispose call of their own here.
        frmX.Dispose()
        str.Close()
        str1.Close()
        myfont.Dispose()
        myfont = Nothing
        frmX = Nothing
        LinkLabel = Nothing
        ' Repeats the test used at creation, so URL is only touched when it was created. Nothing
        ' reachable from the About box changes Cl, so the two tests give the same result.
        If cl = 1 Or cl = -1 Then
            RemoveHandler URL.Click, AddressOf l_Click
            ' Frees the font given to the URL label at creation; the label itself went with
            ' frmX.Dispose.
            URL.Font.Dispose()
            URL = Nothing
        End If
        imgPictureBox = Nothing
        str = Nothing
        ' Cleared so no later click handler reaches a form that has already been disposed.
        frmPtr = Nothing
    End Sub
    ' Uso questo metodo perchè simile a quello usato dai builder
    Private Sub frmX_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim myfont As Font
        Dim dx As Single
        Dim ctrl As XYPlotter = CType(Me.Control, XYPlotter)
        Dim strtext As String = "DraleVik™1.5"
        Dim objgraphics As Graphics
        ' Draws on a new Graphics obtained late-bound through sender.CreateGraphics, which
        ' compiles only with Option Strict off. This Graphics is disposed at the end of the
        ' handler.
        objgraphics = sender.creategraphics
        ' The font size is given in pixels, so the fixed coordinates below line up with the text
        ' height whatever the display's point-to-pixel ratio.
        myfont = New Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Pixel)
        ' Each string is drawn three times: white one pixel up-left, dark gray one pixel
        ' down-right, then the main colour in the middle, which gives an embossed edge. For
        ' example, the title drawn in blue at 328,42 gets copies at 327,41 and 329,43.
        objgraphics.DrawString(strtext, myfont, Brushes.White, 327, 41)
        objgraphics.DrawString(strtext, myfont, Brushes.DarkGray, 329, 43)
        objgraphics.DrawString(strtext, myfont, Brushes.Blue, 328, 42)
        ' Each Font is disposed before the variable is reused for the next size, so no font handle
        ' outlives the block that drew with it.
        myfont.Dispose()
        myfont = Nothing
        myfont = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        objgraphics.DrawString("All rights reserved", myfont, _
                               Brushes.White, 361, 74)
        objgraphics.DrawString("All rights reserved", myfont, _
                               Brushes.DarkGray, 363, 76)
        objgraphics.DrawString("All rights reserved", myfont, _
                               Brushes.Black, 362, 75)
        myfont.Dispose()
        myfont = Nothing
        myfont = New Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Pixel)
        ' Centres NomeControllo in a 370-pixel band that starts at x 250. If the name measures 200
        ' pixels wide, dx = 250 + (370 - 200) / 2 = 335, and the shadow copies go at 335 and 337.
        dx = 250 + (370 - objgraphics.MeasureString(NomeControllo, myfont).Width) / 2
        objgraphics.DrawString(NomeControllo, myfont, Brushes.White, _
                    dx, 109)
        objgraphics.DrawString(NomeControllo, myfont, Brushes.DarkGray, _
                    dx + 2, 111)
        objgraphics.DrawString(NomeControllo, myfont, Brushes.Brown, _
                    dx + 1, 110)
        myfont.Dispose()
        myfont = Nothing
        myfont = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        objgraphics.DrawString("Copyright © 2007", myfont, _
                               Brushes.White, 367, 159)
        objgraphics.DrawString("Copyright © 2007", myfont, _
                               Brushes.DarkGray, 369, 161)
        objgraphics.DrawString("Copyright © 2007", myfont, _
                               Brushes.Red, 368, 160)
        myfont.Dispose()
        myfont = Nothing
        ' The footer depends on both Language and Cl. Cl 1 shows an evaluation notice with the
        ' remaining days and a purchase prompt, Cl -1 shows an expired notice with the same
        ' prompt, and any other value of Cl draws nothing more.
        If ctrl.Language = XYPlotter.LocalLanguage.Italian Then
            If cl = 1 Then
                myfont = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                objgraphics.DrawString("Copia di valutazione", myfont, _
                                       Brushes.White, 300, 235)
                objgraphics.DrawString("Copia di valutazione", myfont, _
                                       Brushes.DarkGray, 302, 237)
                objgraphics.DrawString("Copia di valutazione", myfont, _
                                       Brushes.Crimson, 301, 236)

                myfont.Dispose()
                myfont = Nothing
                myfont = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim diff As String
                ' Counts days from today to the date held in the scdnz value; both dates pass
                ' through Data_in_ITA or GetReg, then AnnoMeseGiorno and DateValue. A stored date
                ' 12 days ahead shows 12, and a past date gives a negative number. GetReg reads
                ' the registry again on every repaint.
                diff = CStr(DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz")))))
                objgraphics.DrawString("Ti rimangono " & diff & " giorni di prova", myfont, _
                                       Brushes.White, 313, 270)
                objgraphics.DrawString("Ti rimangono " & diff & " giorni di prova", myfont, _
                                       Brushes.DarkGray, 315, 272)
                objgraphics.DrawString("Ti rimangono " & diff & " giorni di prova", myfont, _
                                       Brushes.Black, 314, 271)
                objgraphics.DrawString("Acquista la licenza presso:", myfont, _
                                       Brushes.White, 264, 295)
                objgraphics.DrawString("Acquista la licenza presso:", myfont, _
                                       Brushes.DarkGray, 266, 297)
                objgraphics.DrawString("Acquista la licenza presso:", myfont, _
                                       Brushes.Purple, 265, 296)
                ' URL is a child control of frmX, so these assignments only move the existing
                ' label beside the prompt. It exists here because frmAbout created it under the
                ' same Cl test.
                URL.Top = 295
                URL.Left = 284 + objgraphics.MeasureString("Buys the licence near:", myfont).Width
                myfont.Dispose()
                myfont = Nothing
            End If
            If cl = -1 Then
                myfont = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                objgraphics.DrawString("LA TUA LICENZA E' SCADUTA", myfont, _
                                       Brushes.White, 285, 265)
                objgraphics.DrawString("LA TUA LICENZA E' SCADUTA", myfont, _
                                       Brushes.DarkGray, 287, 267)
                objgraphics.DrawString("LA TUA LICENZA E' SCADUTA", myfont, _
                                       Brushes.Black, 286, 266)

                myfont.Dispose()
                myfont = Nothing
                myfont = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                objgraphics.DrawString("Acquista la licenza presso:", myfont, _
                                       Brushes.White, 264, 295)
                objgraphics.DrawString("Acquista la licenza presso:", myfont, _
                                       Brushes.DarkGray, 266, 297)
                objgraphics.DrawString("Acquista la licenza presso:", myfont, _
                                       Brushes.Purple, 265, 296)
                URL.Top = 295
                URL.Left = 284 + objgraphics.MeasureString("Buys the licence near:", myfont).Width
                myfont.Dispose()
                myfont = Nothing
            End If
        ElseIf ctrl.Language = XYPlotter.LocalLanguage.Chinese Then
            If cl = 1 Then
                myfont = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                objgraphics.DrawString("评估拷贝", myfont, _
                                       Brushes.White, 368, 235)
                objgraphics.DrawString("评估拷贝", myfont, _
                                       Brushes.DarkGray, 370, 237)
                objgraphics.DrawString("评估拷贝", myfont, _
                                       Brushes.Crimson, 369, 236)

                myfont.Dispose()
                myfont = Nothing
                myfont = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim diff As String
                diff = CStr(DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz")))))
                objgraphics.DrawString("他们保留 " & diff & " 几天测试", myfont, _
                                       Brushes.White, 342, 270)
                objgraphics.DrawString("他们保留 " & diff & " 几天测试", myfont, _
                                       Brushes.DarkGray, 344, 272)
                objgraphics.DrawString("他们保留 " & diff & " 几天测试", myfont, _
                                       Brushes.Black, 343, 271)

                myfont.Dispose()
                myfont = Nothing
                myfont = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                objgraphics.DrawString("买执照近 :", myfont, _
                                       Brushes.White, 316, 295)
                objgraphics.DrawString("买执照近 :", myfont, _
                                       Brushes.DarkGray, 318, 297)
                objgraphics.DrawString("买执照近 :", myfont, _
                                       Brushes.Purple, 317, 296)
                URL.Top = 295
                ' Chinese layout: the link starts 10 pixels after the measured prompt, so a prompt
                ' 70 pixels wide puts it at 320 + 70 + 10 = 400.
                URL.Left = 320 + objgraphics.MeasureString("买执照近 :", myfont).Width + 10
                myfont.Dispose()
                myfont = Nothing
            End If
            If cl = -1 Then
                myfont = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                objgraphics.DrawString("您的执照到期", myfont, _
                                       Brushes.White, 352, 265)
                objgraphics.DrawString("您的执照到期", myfont, _
                                       Brushes.DarkGray, 354, 267)
                objgraphics.DrawString("您的执照到期", myfont, _
                                       Brushes.Black, 353, 266)

                myfont.Dispose()
                myfont = Nothing
                myfont = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                objgraphics.DrawString("买执照近:", myfont, _
                                       Brushes.White, 316, 295)
                objgraphics.DrawString("买执照近:", myfont, _
                                       Brushes.DarkGray, 318, 297)
                objgraphics.DrawString("买执照近:", myfont, _
                                       Brushes.Purple, 317, 296)
                URL.Top = 295
                URL.Left = 320 + objgraphics.MeasureString("买执照近:", myfont).Width + 10
                myfont.Dispose()
                myfont = Nothing
            End If
        Else
            ' The English branch has the same two Cl cases as the other languages, with its own x
            ' offsets chosen for the English strings.
            If cl = 1 Then
                myfont = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                objgraphics.DrawString("Evaluation copy", myfont, _
                                       Brushes.White, 325, 235)
                objgraphics.DrawString("Evaluation copy", myfont, _
                                       Brushes.DarkGray, 327, 237)
                objgraphics.DrawString("Evaluation copy", myfont, _
                                       Brushes.Crimson, 326, 236)

                myfont.Dispose()
                myfont = Nothing
                myfont = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim diff As String
                diff = CStr(DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz")))))
                objgraphics.DrawString("They remain " & diff & " days of test", myfont, _
                                       Brushes.White, 325, 270)
                objgraphics.DrawString("They remain " & diff & " days of test", myfont, _
                                       Brushes.DarkGray, 327, 272)
                objgraphics.DrawString("They remain " & diff & " days of test", myfont, _
                                       Brushes.Black, 326, 271)

                myfont.Dispose()
                myfont = Nothing
                myfont = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                objgraphics.DrawString("Buys the licence near:", myfont, _
                                       Brushes.White, 286, 295)
                objgraphics.DrawString("Buys the licence near:", myfont, _
                                       Brushes.DarkGray, 288, 297)
                objgraphics.DrawString("Buys the licence near:", myfont, _
                                       Brushes.Purple, 287, 296)
                URL.Top = 295
                ' English layout: URL.Left = 270 + prompt width + 10, so a prompt measuring 180
                ' pixels gives 460.
                URL.Left = 270 + objgraphics.MeasureString("Buys the licence near:", myfont).Width + 10
                myfont.Dispose()
                myfont = Nothing
            End If
            If cl = -1 Then
                myfont = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                objgraphics.DrawString("YOUR LICENSE IS EXPIRED", myfont, _
                                       Brushes.White, 292, 265)
                objgraphics.DrawString("YOUR LICENSE IS EXPIRED", myfont, _
                                       Brushes.DarkGray, 294, 267)
                objgraphics.DrawString("YOUR LICENSE IS EXPIRED", myfont, _
                                       Brushes.Black, 293, 266)

                myfont.Dispose()
                myfont = Nothing
                myfont = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                objgraphics.DrawString("Buys the licence near:", myfont, _
                                       Brushes.White, 286, 295)
                objgraphics.DrawString("Buys the licence near:", myfont, _
                                       Brushes.DarkGray, 288, 297)
                objgraphics.DrawString("Buys the licence near:", myfont, _
                                       Brushes.Purple, 287, 296)
                URL.Top = 295
                URL.Left = 270 + objgraphics.MeasureString("Buys the licence near:", myfont).Width + 10
                myfont.Dispose()
                myfont = Nothing
            End If
        End If
        ' Only the Graphics this handler created is disposed; e.Graphics belongs to the framework
        ' and is left alone.
        objgraphics.Dispose()
    End Sub

    ' Gestisco i dati grezzi che leggo dal registro e li passo al 
    '  decriptatore
    Public Overloads Function GetReg(ByVal Key As String) As String
        ' Starting from an empty string means an unknown Key or a missing registry key yields ""
        ' rather than Nothing.
        Dim strdat As String = ""
        ' Leggo il registro
        Dim regkey As Microsoft.Win32.RegistryKey
        ' Carico la chiave come scrivibile
        regkey = Microsoft.Win32.Registry.LocalMachine. _
                 OpenSubKey("SOFTWARE\CILFLDT", True)
        ' Se esiste la chiave nel registro
        If Not IsNothing(regkey) Then
            ' Only the names scdnz and adss are recognised. Each raw registry value goes through
            ' CStr and then Laoruode before it is returned.
            If Key = "scdnz" Then
                strdat = Laoruode(CStr(regkey.GetValue("scdnz")))
            ElseIf Key = "adss" Then
                strdat = Laoruode(CStr(regkey.GetValue("adss")))
            End If
            ' Chiudo la chiave aperta
            regkey.Close()
        Else
            ' OpenSubKey returns Nothing when the key does not exist. In that case the user sees a
            ' message box and the function still returns the empty string.
            MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
        End If
        Return strdat
    End Function

    ''' <summary>
    ''' Wired to the form's own Click, so sender is the form. Closing it ends ShowDialog in
    ''' frmAbout, which then performs the cleanup.
    ''' </summary>
    Private Sub frmX_Close(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Chiudo il form e lo elimino
        sender.close()
        frmPtr = Nothing
    End Sub


    ''' <summary>
    ''' Here the sender is the picture box, not the form, so the form is reached through frmPtr,
    ''' which frmAbout set before showing the dialog.
    ''' </summary>
    Private Sub imgPictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Chiudo il form e lo elimino
        frmPtr.Close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Clicking the logo closes the box in the same way, through frmPtr, because its sender is also
    ''' a picture box.
    ''' </summary>
    Private Sub LogoPictureBox_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub


    ''' <summary>
    ''' Wired to the form's KeyDown, which KeyPreview routes to the form first, so any key closes
    ''' it. The sender is the form and is closed late-bound.
    ''' </summary>
    Private Sub frmX_Close_Key(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        sender.close()
        frmPtr = Nothing
    End Sub


    ' Messo email al click del link
    Private Sub LinkLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myAppID As IntPtr
        Dim cmdLine As String
        ' The label's own window handle is passed as the owner of any UI that ShellExecute shows;
        ' Handle is read late-bound from sender.
        myAppID = CType(sender.Handle, IntPtr)
        cmdLine = "mailto:info@vendor.example?subject=Comunications on the DraleVik controls"
        ' Uses the open verb with show mode 5 (SW_SHOW), so the registered mail handler starts a
        ' message with the subject preset by the mailto URL.
        ShellExecute(myAppID, "open", cmdLine, Nothing, Nothing, 5)
    End Sub

    ''' <summary>
    ''' Opens the web address shown in the About box, in the default browser with SW_SHOWNORMAL.
    ''' </summary>
    Private Sub l_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myAppID As IntPtr
        Dim cmdLine As String
        myAppID = CType(sender.Handle, IntPtr)
        cmdLine = "http://www.vendor.example"
        ShellExecute(myAppID, "open", cmdLine, Nothing, Nothing, 1)
    End Sub

    ' Subroutine di inserimento codice di registrazione

    Dim TextBox1, TextBox2 As New TextBox
    ''' <summary>
    ''' Holds the registration form while it is shown so that frmAggiungo_OK and frmAggiungo_Esci
    ''' can close it. It is reset to Nothing after ShowDialog returns.
    ''' </summary>
    Dim frmAggiungo As Form
    ''' <summary>
    ''' Builds the registration dialog in code. TextBox1 sits beside the painted user-name label and
    ''' TextBox2 beside the code label, and TextBox2 is the only one the OK handler reads. Both
    ''' boxes are class fields so the OK handler can reach them, and each call replaces them with
    ''' new instances.
    ''' </summary>
    Public Sub InserireCodice(ByVal sender As Object, ByVal e As EventArgs)
        Dim BtnOK, BtnBuy, BtnExit As Button
        Dim myfont As Font
        Dim frmCodice As Form
        Dim ctrl As XYPlotter = CType(Me.Control, XYPlotter)
        frmCodice = New Form
        With frmCodice
            ' A fixed 500 by 250 frame with no maximise or minimise box keeps the absolute
            ' positions of the boxes, buttons and painted text valid.
            .Width = 500
            .Height = 250
            .StartPosition = FormStartPosition.CenterScreen
            .MaximizeBox = False
            .MinimizeBox = False
            .FormBorderStyle = FormBorderStyle.FixedSingle
        End With
        ' The instructions and field labels are painted rather than added as controls, so
        ' frmAggiungo_Paint redraws them every time the form repaints.
        AddHandler frmCodice.Paint, AddressOf frmAggiungo_Paint
        myfont = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        TextBox1 = New TextBox
        ' x 113 leaves room for the field labels that are painted to the left at y 102 and y 143.
        TextBox1.Location = New Point(113, 100)
        TextBox1.Width = 375
        frmCodice.Controls.Add(TextBox1)
        TextBox2 = New TextBox
        TextBox2.Location = New Point(113, 140)
        TextBox2.Width = 375
        frmCodice.Controls.Add(TextBox2)
        ' Check for the language
        BtnOK = New Button
        ' Only the Chinese caption differs. Italian and English both use &OK, where the ampersand
        ' makes Alt+O the access key.
        If ctrl.Language = XYPlotter.LocalLanguage.Italian Then
            BtnOK.Text = "&OK"
        ElseIf ctrl.Language = XYPlotter.LocalLanguage.Chinese Then
            BtnOK.Text = "好"
        Else
            BtnOK.Text = "&OK"
        End If
        ' The three 100-wide buttons sit at x 37, 197 and 357, so they are spaced evenly 160
        ' pixels apart on the same row.
        BtnOK.Location = New Point(37, 190)
        BtnOK.Width = 100
        AddHandler BtnOK.Click, AddressOf frmAggiungo_OK
        frmCodice.Controls.Add(BtnOK)
        BtnBuy = New Button
        If ctrl.Language = XYPlotter.LocalLanguage.Italian Then
            BtnBuy.Text = "&Acquista ora"
        ElseIf ctrl.Language = XYPlotter.LocalLanguage.Chinese Then
            BtnBuy.Text = "现在购买"
        Else
            BtnBuy.Text = "&Buy Now"
        End If
        BtnBuy.Location = New Point(197, 190)
        BtnBuy.Width = 100
        AddHandler BtnBuy.Click, AddressOf frmAggiungo_Buy
        frmCodice.Controls.Add(BtnBuy)
        BtnExit = New Button
        If ctrl.Language = XYPlotter.LocalLanguage.Italian Then
            BtnExit.Text = "&Cancella"
        ElseIf ctrl.Language = XYPlotter.LocalLanguage.Chinese Then
            BtnExit.Text = "取消"
        Else
            BtnExit.Text = "&Cancel"
        End If
        BtnExit.Location = New Point(357, 190)
        BtnExit.Width = 100
        AddHandler BtnExit.Click, AddressOf frmAggiungo_Esci
        frmCodice.Controls.Add(BtnExit)
        ' Stored before ShowDialog, because the button handlers run while ShowDialog is blocking
        ' and need the form in order to close it.
        frmAggiungo = frmCodice
        ' Modal: execution stays here until a handler or the title-bar close button closes the
        ' form.
        frmCodice.ShowDialog()
        ' Once the dialog returns, the handlers are detached and the form is disposed, which also
        ' disposes its child controls. The field references are then cleared.
        RemoveHandler frmCodice.Paint, AddressOf frmAggiungo_Paint
        RemoveHandler BtnOK.Click, AddressOf frmAggiungo_OK
        RemoveHandler BtnBuy.Click, AddressOf frmAggiungo_Buy
        RemoveHandler BtnExit.Click, AddressOf frmAggiungo_Esci
        TextBox1 = Nothing
        TextBox2 = Nothing
        BtnOK = Nothing
        BtnBuy = Nothing
        BtnExit = Nothing
        myfont.Dispose()
        myfont = Nothing
        frmCodice.Dispose()
        frmCodice = Nothing
        frmAggiungo = Nothing
    End Sub
    ' Subroutine che disegna la piccola schermata di richiesta codice

    Private Sub frmAggiungo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim myfont As Font
        Dim objgraphics As Graphics
        ' Uses the same late-bound CreateGraphics and the white, dark-gray and black emboss as the
        ' About box, with a 12-pixel bold font.
        objgraphics = sender.creategraphics
        myfont = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim ctrl As XYPlotter = CType(Me.Control, XYPlotter)
        ' Paint the text depending on the language
        If ctrl.Language = XYPlotter.LocalLanguage.Italian Then
            objgraphics.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", myfont, Brushes.White, 3, 20)
            objgraphics.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", myfont, Brushes.DarkGray, 5, 22)
            objgraphics.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", myfont, Brushes.Black, 4, 21)
            objgraphics.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", myfont, Brushes.White, 3, 35)
            objgraphics.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", myfont, Brushes.DarkGray, 5, 37)
            objgraphics.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", myfont, Brushes.Black, 4, 36)
            objgraphics.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", myfont, Brushes.White, 3, 50)
            objgraphics.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", myfont, Brushes.DarkGray, 5, 52)
            objgraphics.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", myfont, Brushes.Black, 4, 51)
            objgraphics.DrawString("zione.", myfont, Brushes.White, 3, 64)
            objgraphics.DrawString("zione.", myfont, Brushes.DarkGray, 5, 66)
            objgraphics.DrawString("zione.", myfont, Brushes.Black, 4, 65)
            ' The field labels are drawn once in plain black, without the embossed copies, at the
            ' y positions of the two text boxes.
            objgraphics.DrawString("Nome utente:", myfont, Brushes.Black, 0, 102)
            objgraphics.DrawString("Codice di registraz.:", myfont, Brushes.Black, 0, 143)
        ElseIf ctrl.Language = XYPlotter.LocalLanguage.Chinese Then
            ' The Chinese text fits in two lines, so only y 20 and y 35 are used.
            objgraphics.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", myfont, Brushes.White, 0, 20)
            objgraphics.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", myfont, Brushes.DarkGray, 2, 22)
            objgraphics.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", myfont, Brushes.Black, 1, 21)
            objgraphics.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", myfont, Brushes.White, 0, 35)
            objgraphics.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", myfont, Brushes.DarkGray, 2, 37)
            objgraphics.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", myfont, Brushes.Black, 1, 36)
            objgraphics.DrawString("用户名     :", myfont, Brushes.Black, 6, 102)
            objgraphics.DrawString("注册代码 :", myfont, Brushes.Black, 6, 143)
        Else
            objgraphics.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", myfont, Brushes.White, 0, 20)
            objgraphics.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", myfont, Brushes.DarkGray, 2, 22)
            objgraphics.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", myfont, Brushes.Black, 1, 21)
            objgraphics.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", myfont, Brushes.White, 0, 35)
            objgraphics.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", myfont, Brushes.DarkGray, 2, 37)
            objgraphics.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", myfont, Brushes.Black, 1, 36)
            objgraphics.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", myfont, Brushes.White, 0, 50)
            objgraphics.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", myfont, Brushes.DarkGray, 2, 52)
            objgraphics.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", myfont, Brushes.Black, 1, 51)
            objgraphics.DrawString("User name:", myfont, Brushes.Black, 6, 102)
            objgraphics.DrawString("Registration code:", myfont, Brushes.Black, 6, 143)
        End If
        myfont.Dispose()
        myfont = Nothing
        objgraphics.Dispose()
    End Sub

    ' Subroutine che gestisce la registrazione
    Private Sub frmAggiungo_OK(ByVal sender As Object, ByVal e As EventArgs)
        Dim regkey As Microsoft.Win32.RegistryKey
        ' The typed code is lower-cased before every comparison, so typing INIZIO or Inizio
        ' selects the same branch as inizio. The user-name box is never read.
        Dim CCC As String = TextBox2.Text.ToLower
        ' Path of the file that Xie writes, inside the Windows system directory.
        Dim strLicenza As String = CStr(Environment.SystemDirectory & "\zalicen.dll")
        Dim ctrl As XYPlotter = CType(Me.Control, XYPlotter)
        ' Check per la chiave segreta se va bene
        If CCC = cr Then
            ' On a match, lc is written to the file as is, and to the scdnz registry value and the
            ' saved licence key through Shenmide. Cl is then set to 2.
            Beep()
            ' Show the text depending on the language
            If ctrl.Language = XYPlotter.LocalLanguage.Italian Then
                MsgBox("Grazie per avere scelto DraleVik.", _
                       MsgBoxStyle.Information, "Register")
            ElseIf ctrl.Language = XYPlotter.LocalLanguage.Chinese Then
                MsgBox("有感谢挑选DraleVik。", _
                       MsgBoxStyle.Information, "Register")
            Else
                ' Show the text in English as default
                MsgBox("Thanks to have choice DraleVik.", _
                       MsgBoxStyle.Information, "Register")
            End If
            ' Apro un canale di scrittura su file
            Xie(strLicenza, lc)
            ' Se è eseguito in ide Unlock
            regkey = Microsoft.Win32.Registry.LocalMachine. _
                OpenSubKey("SOFTWARE\CILFLDT", True)
            ' Scrivo nel registro l'impostazione di valutazione
            regkey.SetValue("scdnz", Shenmide(lc))
            ' Chiudo la chiave aperta
            regkey.Close()
            ' Scrive la licenza per DesignTime
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(lc))
            ' Cl 2 removes the Register verb the next time Verbs is read, and makes frmAbout skip
            ' both the web link and the painted footer.
            Cl = 2
            ' Chiudi il form
            frmAggiungo.Close()
        ElseIf CCC = "inizio" Then
            Beep()
            If ctrl.Language = XYPlotter.LocalLanguage.Italian Then
                MsgBox("Reimpostato le condizioni iniziali di licenza.", _
                       MsgBoxStyle.Information, "Register")
            ElseIf ctrl.Language = XYPlotter.LocalLanguage.Chinese Then
                MsgBox("设立牌照的最初的条件。", _
                   MsgBoxStyle.Information, "Register")
            Else
                ' Show the text in English as default
                MsgBox("Set up the initial conditions of license.", _
                       MsgBoxStyle.Information, "Register")
            End If
            ' Se è eseguito in ide Unlock
            regkey = Microsoft.Win32.Registry.LocalMachine. _
                OpenSubKey("SOFTWARE\CILFLDT", True)
            ' Resets the trial: the expiry date is today's date plus 30 days, so frmX_Paint's day
            ' count reads 30 right after the reset. adss receives the current moment.
            Dim cisa As Date = Now.Date
            Dim data As Date = cisa.AddDays(30)
            ' scdnz holds the expiry date and adss the reset moment, each as Data_in_ITA text
            ' passed through Shenmide. GetReg later reads scdnz back for the remaining-days count.
            regkey.SetValue("scdnz", Shenmide(Data_in_ITA(data)))
            regkey.SetValue("adss", Shenmide(Data_in_ITA(Now)))
            ' Chiudo la chiave aperta
            regkey.Close()
            regkey = Nothing
            ' Sovrascrive il file di licenza
            Xie(strLicenza, Data_in_ITA(data))
            ' The file receives the plain date text, while the saved licence key gets the Shenmide
            ' form, the same form written to the registry.
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(Data_in_ITA(data)))
            cisa = Nothing
            data = Nothing
            ' Cl 1 brings back the Register verb, the About link and the evaluation footer with
            ' its day count.
            cl = 1
            ' Chiudo il form
            frmAggiungo.Close()
        ElseIf CCC = "scaduto" Then
            Beep()
            If ctrl.Language = XYPlotter.LocalLanguage.Italian Then
                MsgBox("Impostato le condizioni di licenza scaduta.", _
                       MsgBoxStyle.Critical, "Register")
            ElseIf ctrl.Language = XYPlotter.LocalLanguage.Chinese Then
                MsgBox("设定过期的执照的条件。", _
                       MsgBoxStyle.Critical, "Register")
            Else
                ' Show the text in English as default
                MsgBox("Set up the conditions of expired licence.", _
                       MsgBoxStyle.Critical, "Register")
            End If
            ' Sovrascrive il file di licenza
            Xie(strLicenza, ls)
            ' Apro il registro
            regkey = Microsoft.Win32.Registry.LocalMachine. _
                OpenSubKey("SOFTWARE\CILFLDT", True)
            ' Scrivo nel registro l'impostazione di valutazione
            regkey.SetValue("scdnz", Shenmide(ls))
            ' Chiudo la chiave aperta
            regkey.Close()
            ' The saved licence key gets the same Shenmide(ls) value as the registry. Cl -1 then
            ' makes the About box show the expired notice.
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(ls))
            cl = -1
            ' Chiudo il form
            frmAggiungo.Close()
        Else
            ' An unrecognised code only warns: the form stays open and no stored value or Cl
            ' changes.
            Beep()
            If ctrl.Language = XYPlotter.LocalLanguage.Italian Then
                MsgBox("Codice non valido.")
            ElseIf ctrl.Language = XYPlotter.LocalLanguage.Chinese Then
                MsgBox("无效代码。")
            Else
                ' Show the text in English as default
                MsgBox("Not valid code.")
            End If
        End If
        strLicenza = Nothing
        regkey = Nothing
    End Sub
    ''' <summary>
    ''' Opens the purchase web page with SW_SHOWNORMAL, owned by the Buy button's window. The dialog
    ''' stays open behind it.
    ''' </summary>
    Private Sub frmAggiungo_Buy(ByVal sender As Object, ByVal e As EventArgs)
        Dim myAppID As IntPtr
        Dim cmdLine As String
        myAppID = CType(sender.Handle, IntPtr)
        cmdLine = "http://www.vendor.example"
        ShellExecute(myAppID, "open", cmdLine, _
                               Nothing, Nothing, 1)
    End Sub
    ''' <summary>
    ''' Closes the dialog without changing any stored value; InserireCodice's cleanup then runs
    ''' after ShowDialog returns.
    ''' </summary>
    Private Sub frmAggiungo_Esci(ByVal sender As Object, ByVal e As EventArgs)
        frmAggiungo.Close()
    End Sub

    ''' <summary>
    ''' Follows the designer change protocol: look up the property descriptor by name
    ''' (case-insensitive), raise ComponentChanging, assign, then raise ComponentChanged with the
    ''' old and new values. This lets the host record the change for undo and write it into the
    ''' form's code.
    ''' </summary>
    Private Sub SetLanguage(ByVal Lingua As Byte)
        ' Get the collection of properties.
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me.Control)
        ' Get the property descriptor.
        Dim propDesc As PropertyDescriptor = properties.Find("Language", True)
        ' Notify the designer that the component is changing.
        Me.RaiseComponentChanging(propDesc)
        ' Set the property with new value.
        Dim oldValue As Byte
        Dim ctrl As XYPlotter = CType(Me.Control, XYPlotter)
        ' The old value is captured before the assignment so ComponentChanged can report both. The
        ' new value is read back from the property rather than taken from Lingua.
        oldValue = ctrl.Language
        ctrl.Language = Lingua
        ' Notify the designer that the component is changed.
        Me.RaiseComponentChanged(propDesc, CObj(oldValue), CObj(ctrl.Language))
    End Sub

    ''' <summary>
    ''' Same change protocol as SetLanguage, applied to CoordinatesType, with the old value held as
    ''' a Byte.
    ''' </summary>
    Private Sub SetCoordinates(ByVal Coordinates As Byte)
        ' Get the collection of properties.
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me.Control)
        ' Get the property descriptor.
        Dim propDesc As PropertyDescriptor = properties.Find("CoordinatesType", True)
        ' Notify the designer that the component is changing.
        Me.RaiseComponentChanging(propDesc)
        ' Set the property with new value.
        Dim oldValue As Byte
        Dim ctrl As XYPlotter = CType(Me.Control, XYPlotter)
        oldValue = ctrl.CoordinatesType
        ctrl.CoordinatesType = Coordinates
        ' Notify the designer that the component is changed.
        Me.RaiseComponentChanged(propDesc, CObj(oldValue), CObj(ctrl.CoordinatesType))
    End Sub

    ''' <summary>
    ''' Same protocol for Appearance. The whole XYPlotterAppearance object is replaced, so the
    ''' designer records one change rather than one per setting.
    ''' </summary>
    Private Sub SetAppearance(ByVal NewAppearance As XYPlotterAppearance)
        ' Get the collection of properties.
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me.Control)
        ' Get the property descriptor.
        Dim propDesc As PropertyDescriptor = properties.Find("Appearance", True)
        ' Notify the designer that the component is changing.
        Me.RaiseComponentChanging(propDesc)
        ' Set the property with new value.
        Dim oldValue As XYPlotterAppearance
        Dim ctrl As XYPlotter = CType(Me.Control, XYPlotter)
        oldValue = ctrl.Appearance
        ctrl.Appearance = NewAppearance
        ' Notify the designer that the component is changed.
        Me.RaiseComponentChanged(propDesc, CObj(oldValue), CObj(ctrl.Appearance))
    End Sub

    ''' <summary>
    ''' Same protocol for UnitXSize, with the old value held as a Single.
    ''' </summary>
    Private Sub SetUnitXSize(ByVal NewUnitXSize As Single)
        ' Get the collection of properties.
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me.Control)
        ' Get the property descriptor.
        Dim propDesc As PropertyDescriptor = properties.Find("UnitXSize", True)
        ' Notify the designer that the component is changing.
        Me.RaiseComponentChanging(propDesc)
        ' Set the property with new value.
        Dim oldValue As Single
        Dim ctrl As XYPlotter = CType(Me.Control, XYPlotter)
        oldValue = ctrl.UnitXSize
        ctrl.UnitXSize = NewUnitXSize
        ' Notify the designer that the component is changed.
        Me.RaiseComponentChanged(propDesc, CObj(oldValue), CObj(ctrl.UnitXSize))
        Dim propDescXSize As PropertyDescriptor = properties.Find("UnitXSize", True)
    End Sub

    ''' <summary>
    ''' Same protocol for UnitYSize, with the old value held as a Single.
    ''' </summary>
    Private Sub SetUnitYSize(ByVal NewUnitYSize As Single)
        ' Get the collection of properties.
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me.Control)
        ' Get the property descriptor.
        Dim propDesc As PropertyDescriptor = properties.Find("UnitYSize", True)
        ' Notify the designer that the component is changing.
        Me.RaiseComponentChanging(propDesc)
        ' Set the property with new value.
        Dim oldValue As Single
        Dim ctrl As XYPlotter = CType(Me.Control, XYPlotter)
        oldValue = ctrl.UnitYSize
        ctrl.UnitYSize = NewUnitYSize
        ' Notify the designer that the component is changed.
        Me.RaiseComponentChanged(propDesc, CObj(oldValue), CObj(ctrl.UnitYSize))
        Dim propDescYSize As PropertyDescriptor = properties.Find("UnitYSize", True)
    End Sub

    ''' <summary>
    ''' Same protocol for BackColor, so a colour reset from the verb is serialized like any edit
    ''' made in the property grid.
    ''' </summary>
    Private Sub SetBackColor(ByVal BackColor As System.Drawing.Color)
        ' Get the collection of properties.
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me.Control)
        ' Get the property descriptor.
        Dim propDesc As PropertyDescriptor = properties.Find("BackColor", True)
        ' Notify the designer that the component is changing.
        Me.RaiseComponentChanging(propDesc)
        ' Set the property with new value.
        Dim oldValue As System.Drawing.Color
        Dim ctrl As XYPlotter = CType(Me.Control, XYPlotter)
        oldValue = ctrl.BackColor
        ctrl.BackColor = BackColor
        ' Notify the designer that the component is changed.
        Me.RaiseComponentChanged(propDesc, CObj(oldValue), CObj(ctrl.BackColor))
    End Sub

    ''' <summary>
    ''' Same protocol for ForeColor.
    ''' </summary>
    Private Sub SetForeColor(ByVal ForeColor As System.Drawing.Color)
        ' Get the collection of properties.
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me.Control)
        ' Get the property descriptor.
        Dim propDesc As PropertyDescriptor = properties.Find("ForeColor", True)
        ' Notify the designer that the component is changing.
        Me.RaiseComponentChanging(propDesc)
        ' Set the property with new value.
        Dim oldValue As System.Drawing.Color
        Dim ctrl As XYPlotter = CType(Me.Control, XYPlotter)
        oldValue = ctrl.ForeColor
        ctrl.ForeColor = ForeColor
        ' Notify the designer that the component is changed.
        Me.RaiseComponentChanged(propDesc, CObj(oldValue), CObj(ctrl.ForeColor))
    End Sub

    ''' <summary>
    ''' Invoked by the first designer verb. On Error Resume Next skips any step that fails and lets
    ''' the remaining steps run, so one property that cannot be set does not stop the others.
    ''' </summary>
    Public Sub SetDefaultProperties(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        Dim ctrl As XYPlotter = CType(Me.Control, XYPlotter)
        ' Language is set first, so the verbs show English captions the next time they are read.
        SetLanguage(XYPlotter.LocalLanguage.English)
        ' Passes half the control's current width and height using integer division, so a control
        ' 301 by 200 pixels gives 150 and 100.
        SetAppearance(New XYPlotterAppearance( _
            True, True, Color.White, 10S, False, Color.DarkGreen, _
            15S, 15S, Drawing2D.DashStyle.Dot, "x", "y", XYPlotterAppearance.LinkLabels.grid, False, False, "o", ctrl.Width \ 2, ctrl.Height \ 2, 1.0, 1.0))
        SetBackColor(Color.Black)
        SetCoordinates(XYPlotter.Coordinates.Cartesian)
        ' Unit sizes of 1 on both axes, each set through its own helper so that each is recorded
        ' as a separate change.
        SetUnitXSize(1)
        SetUnitYSize(1)
        SetForeColor(Color.White)
        ' Refresh the control
        ctrl.Refresh()
    End Sub

End Class
End Namespace
