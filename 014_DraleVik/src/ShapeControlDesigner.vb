Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Namespace DraleVik
<Designer("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(ShapeControlDesigner))>
Partial Friend Class ShapeControlDesigner
    Inherits ControlDesigner
    ''' <summary>
    ''' Provides the Shape control's design-time menu: Verbs offers a default-properties reset, a
    ''' Register entry and an About entry, with captions chosen by the control's Language. frmAbout
    ''' and InserireCodice each build a window in code, show it modally and clean up once ShowDialog
    ''' returns, while Paint handlers draw localized text and click handlers close the window or
    ''' open shell links. Shared state links them: cl picks the verbs and licence messages and is
    ''' set by the registration OK handler, and NomeControllo is set in Verbs and drawn in the About
    ''' window. frmPtr holds the open About form so child-control handlers can close it.
    ''' </summary>
    Public frmPtr As Form
    ''' <summary>
    ''' Created only when cl is 1 or -1 in frmAbout, and frmRegisterPaint positions it only inside
    ''' those same cl branches, so it is used only after it has been made.
    ''' </summary>
    Private llbDralevik1 As LinkLabel
    ''' <summary>
    ''' Holds the registration form while it is shown, so the OK and Cancel handlers can close it
    ''' even though their sender is a button. It is reset to Nothing after ShowDialog returns.
    ''' </summary>
    Private frmRegister As Form
    ''' <summary>
    ''' Replaced with fresh boxes each time InserireCodice runs. The OK handler reads txtLicenseKey
    ''' through this field.
    ''' </summary>
    Private txtLicenseUserName As New TextBox
    Private txtLicenseKey As New TextBox
    ''' <summary>
    ''' Assigned only in SetBackColor.
    ''' </summary>
    Private CurrentComponent As Shape
    ''' <summary>
    ''' Declares the Win32 ShellExecute function through its ANSI entry point. The link and Buy Now
    ''' handlers use it to pass a mailto or http address to the shell, which opens the default
    ''' client. The returned IntPtr is ignored by every caller.
    ''' </summary>
    Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As IntPtr
    ''' <summary>
    ''' The collection is rebuilt on each read. The captions therefore follow the control's current
    ''' Language, and the Register entry appears or disappears as cl changes.
    ''' </summary>
    Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection
        Get
            ' Each caption has three variants, one per language branch below.
            Dim AboutString As String
            Dim DesignerVerbCollection As New DesignerVerbCollection
            ' Stored for frmRegisterPaint, which measures and centres this text in the About
            ' window. That window opens only from a verb in this collection, so the value is
            ' always set before it is drawn.
            NomeControllo = "Shape"
            Dim DefaultString, RegisterString As String
            Dim ThisControl As Shape = DirectCast(Me.Control, Shape)
            ' Any Language value other than Italian or Chinese falls through to the English
            ' captions.
            If ThisControl.Language = Shape.LocalLanguage.Italian Then
                DefaultString = "Proprietà di default"
                RegisterString = "Registrazione"
                AboutString = "Informazione su..."
            ElseIf ThisControl.Language = Shape.LocalLanguage.Chinese Then
                DefaultString = "缺省的特征"
                RegisterString = "记数器"
                AboutString = "关于"
            Else
                DefaultString = "Set default properties"
                RegisterString = "Register"
                AboutString = "About"
            End If
            DesignerVerbCollection.Add(New DesignerVerb(DefaultString, AddressOf Me.SetDefaultProperties))
            ' Once a registration code is accepted, the OK handler sets cl to 2, and the next read
            ' of Verbs drops the Register entry. Every other value of cl keeps it.
            If cl <> 2 Then
                DesignerVerbCollection.Add(New DesignerVerb(RegisterString, AddressOf Me.InserireCodice))
            End If
            DesignerVerbCollection.Add(New DesignerVerb(AboutString, AddressOf Me.frmAbout))
            ' Assigning to the property's own name inside Get sets the value the getter returns.
            Verbs = DesignerVerbCollection
        End Get
    End Property
    ''' <summary>
    ''' Builds a borderless 600 by 351 About window in code and shows it modally. A picture on the
    ''' left, a logo and a mail link are added, plus a web link in the cl 1 and -1 states;
    ''' frmRegisterPaint draws the remaining text. Clicking the form or either picture, or pressing
    ''' any key, closes the window. After ShowDialog returns, the method detaches handlers and
    ''' disposes the images, the font and the form.
    ''' </summary>
    Public Sub frmAbout(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ass As System.Reflection.Assembly
        Dim FontGenerica As Font
        Dim FormAbout As New Form
        FormAbout.Text = "About Shape control"
        FormAbout.Width = 600
        FormAbout.Height = 351
        ' KeyPreview lets a key pressed while a child control has focus reach the form's KeyDown
        ' handler, so any key closes the window.
        FormAbout.KeyPreview = True
        ' With no border or title bar there is no close button, so the click and key handlers are
        ' the only ways to dismiss the window.
        FormAbout.FormBorderStyle = FormBorderStyle.None
        FormAbout.StartPosition = FormStartPosition.CenterScreen
        Dim FontDralevik As LinkLabel
        Dim PicboxAbout As New PictureBox
        ' Both images are read as embedded resources of this assembly by their manifest names.
        ass = System.Reflection.Assembly.GetExecutingAssembly()
        Dim Icona As PictureBox
        Dim resid As String = "DraleVik.About.gif"
        Dim nomeimma As String
        ' A Bitmap built from a stream needs that stream to stay open for the bitmap's lifetime.
        ' That is why s is closed only after the images are disposed.
        Dim s As System.IO.Stream = ass.GetManifestResourceStream(resid)
        ' The 250-pixel picture fills the left band of the window. frmRegisterPaint places its
        ' text from about x=250 rightward.
        PicboxAbout.Width = 250
        PicboxAbout.Height = 350
        PicboxAbout.Top = 1
        PicboxAbout.Left = 1
        PicboxAbout.Image = New Bitmap(s)
        FormAbout.Controls.Add(PicboxAbout)
        ' Published so PicBoxClick and IconClick, which receive a picture box as sender, can reach
        ' and close this form.
        frmPtr = FormAbout
        AddHandler PicboxAbout.Click, AddressOf Me.PicBoxClick
        ' The logo sits at x=280, just right of the left picture, above the text drawn at y=41.
        Icona = New PictureBox
        nomeimma = "DraleVik.Logo.gif"
        Dim S1 As System.IO.Stream = ass.GetManifestResourceStream(nomeimma)
        Icona.Width = 46
        Icona.Height = 45
        Icona.Top = 35
        Icona.Left = 280
        Icona.Image = New Bitmap(S1)
        Icona.Refresh()
        FormAbout.Controls.Add(Icona)
        AddHandler Icona.Click, AddressOf Me.IconClick
        FontDralevik = New System.Windows.Forms.LinkLabel
        ' Sizes are given in pixels (GraphicsUnit.Pixel), so they do not scale with the screen's
        ' DPI setting.
        FontGenerica = New Font("Microsoft Sans Serif", 15, FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        FontDralevik.Font = FontGenerica
        FontDralevik.Text = "info@dralevik.example"
        FontDralevik.AutoSize = True
        FontDralevik.Top = 190
        ' Centres the label in the area right of the picture, using the label's auto-sized width.
        ' With a width of 200 the result is (600 + 265 - 200) / 2 = 332.5, which Option Strict Off
        ' converts to 332 by rounding half to even.
        FontDralevik.Left = (FormAbout.Width + 265 - FontDralevik.Width) / 2
        FontDralevik.LinkColor = Color.Blue
        FontDralevik.ActiveLinkColor = Color.Red
        FormAbout.Controls.Add(FontDralevik)
        ' The Paint handler draws all the window's text, so that text is redrawn whenever the form
        ' is invalidated.
        AddHandler FormAbout.Paint, AddressOf Me.frmRegisterPaint
        AddHandler FormAbout.Click, AddressOf Me.frmAboutClick
        AddHandler FormAbout.KeyDown, AddressOf Me.FrmAboutKeyDown
        AddHandler FontDralevik.Click, AddressOf Me.LinklClick
        ' Only state 1, shown by the paint code as the evaluation message, and state -1, shown as
        ' the expired message, add the web link. frmRegisterPaint then moves the link beside the
        ' purchase prompt in those same states.
        If cl = 1 Or cl = -1 Then
            llbDralevik1 = New System.Windows.Forms.LinkLabel
            Dim FontDralevik2 As New Font("Microsoft Sans Serif", 15, FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            llbDralevik1.Font = FontDralevik2
            llbDralevik1.Text = "www.dralevik.example"
            llbDralevik1.AutoSize = True
            llbDralevik1.LinkColor = Color.Blue
            llbDralevik1.ActiveLinkColor = Color.Red
            AddHandler llbDralevik1.Click, AddressOf LinkwwwDralevikClick
            FormAbout.Controls.Add(llbDralevik1)
        End If
        ' ShowDialog blocks until one of the close handlers runs, so everything after it is
        ' cleanup.
        FormAbout.ShowDialog()
        ' Handlers are detached before the form and its images are disposed, so the controls'
        ' event lists no longer hold references to this designer.
        RemoveHandler FormAbout.Paint, AddressOf Me.frmRegisterPaint
        RemoveHandler FormAbout.Click, AddressOf Me.frmAboutClick
        RemoveHandler FormAbout.KeyDown, AddressOf Me.FrmAboutKeyDown
        RemoveHandler PicboxAbout.Click, AddressOf Me.PicBoxClick
        RemoveHandler Icona.Click, AddressOf Me.IconClick
        RemoveHandler FontDralevik.Click, AddressOf Me.LinklClick
        FontGenerica.Dispose()
        FontGenerica = Nothing
        ' The images are disposed first and their streams closed afterwards, following the stream
        ' rule noted where s was opened.
        PicboxAbout.Image.Dispose()
        Icona.Image.Dispose()
        ' Disposing the form also disposes the child controls it contains.
        FormAbout.Dispose()
        s.Close()
        S1.Close()
        FormAbout = Nothing
        FontDralevik = Nothing
        If cl = 1 Or cl = -1 Then
            RemoveHandler llbDralevik1.Click, AddressOf LinkwwwDralevikClick
            llbDralevik1 = Nothing
        End If
        PicboxAbout = Nothing
        s = Nothing
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Draws every string on the About window using its own Graphics from CreateGraphics rather
    ''' than e.Graphics. Each string is drawn three times: white one pixel up and left, dark gray
    ''' one pixel down and right, then the main colour in between. This gives an embossed look, and
    ''' the main colour must come last to sit on top. The lower block depends on Language and cl: 1
    ''' adds the evaluation and remaining-days lines, -1 the expired line, and any other value adds
    ''' nothing.
    ''' </summary>
    Private Sub frmRegisterPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim FontNomeControllo, FontEvaluation, FontCopyRights As Font
        Dim GraphicsAbout As Graphics
        Dim PosizioneNomeControllo As Single
        Dim ThisControl As Shape = DirectCast(Me.Control, Shape)
        Dim StringaEvaluation As String = "DraleVik™1.5"
        ' sender is the Form. The call is late bound, which Option Strict Off allows.
        GraphicsAbout = sender.CreateGraphics
        FontEvaluation = New Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Pixel)
        ' Gives an example of the three-pass pattern: 327/41 white, 329/43 gray, then 328/42 in
        ' the main colour.
        GraphicsAbout.DrawString(StringaEvaluation, FontEvaluation, Brushes.White, 327, 41)
        GraphicsAbout.DrawString(StringaEvaluation, FontEvaluation, Brushes.DarkGray, 329, 43)
        GraphicsAbout.DrawString(StringaEvaluation, FontEvaluation, Brushes.Blue, 328, 42)
        FontEvaluation.Dispose()
        FontEvaluation = Nothing
        FontCopyRights = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        GraphicsAbout.DrawString("All rights reserved", FontCopyRights, Brushes.White, 361, 74)
        GraphicsAbout.DrawString("All rights reserved", FontCopyRights, Brushes.DarkGray, 363, 76)
        GraphicsAbout.DrawString("All rights reserved", FontCopyRights, Brushes.Black, 362, 75)
        FontCopyRights.Dispose()
        FontCopyRights = Nothing
        FontNomeControllo = New Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Pixel)
        ' Centres the name in the 370-pixel band that starts at x=250. For example, a measured
        ' width of 120 gives 250 + (370 - 120) / 2 = 375.
        PosizioneNomeControllo = 250 + (370 - GraphicsAbout.MeasureString(NomeControllo,
                                                                          FontNomeControllo).Width) / 2
        GraphicsAbout.DrawString(NomeControllo, FontNomeControllo, Brushes.White, PosizioneNomeControllo, 109)
        GraphicsAbout.DrawString(NomeControllo, FontNomeControllo, Brushes.DarkGray, PosizioneNomeControllo + 2, 111)
        GraphicsAbout.DrawString(NomeControllo, FontNomeControllo, Brushes.Brown, PosizioneNomeControllo + 1, 110)
        FontNomeControllo.Dispose()
        FontNomeControllo = Nothing
        Dim FontCopyright As Font
        FontCopyright = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        GraphicsAbout.DrawString("Copyright © 2007", FontCopyright, Brushes.White, 367, 159)
        GraphicsAbout.DrawString("Copyright © 2007", FontCopyright, Brushes.DarkGray, 369, 161)
        GraphicsAbout.DrawString("Copyright © 2007", FontCopyright, Brushes.Red, 368, 160)
        FontCopyright.Dispose()
        FontCopyright = Nothing
        ' Each language branch repeats the same two cl cases, with coordinates adjusted to that
        ' language's text lengths.
        If ThisControl.Language = Shape.LocalLanguage.Italian Then
            If cl = 1 Then
                Dim FontCopia As Font
                FontCopia = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                GraphicsAbout.DrawString("Copia di valutazione", FontCopia, Brushes.White, 300, 235)
                GraphicsAbout.DrawString("Copia di valutazione", FontCopia, Brushes.DarkGray, 302, 237)
                GraphicsAbout.DrawString("Copia di valutazione", FontCopia, Brushes.Crimson, 301, 236)
                FontCopia.Dispose()
                FontCopia = Nothing
                Dim FontLicenza As Font
                FontLicenza = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)

                ' Counts the days from today to the date GetReg returns for "scdnz". Both values
                ' pass through AnnoMeseGiorno before DateValue parses them. If the stored date is
                ' 12 days ahead, the text shows 12; a date already past gives a negative number.
                Dim strss As String = CStr(DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz")))))
                GraphicsAbout.DrawString("Ti rimangono " & strss & " giorni di prova", FontLicenza, Brushes.White, 313, 270)
                GraphicsAbout.DrawString("Ti rimangono " & strss & " giorni di prova", FontLicenza, Brushes.DarkGray, 315, 272)
                GraphicsAbout.DrawString("Ti rimangono " & strss & " giorni di prova", FontLicenza, Brushes.Black, 314, 271)
                GraphicsAbout.DrawString("Acquista la licenza presso:", FontLicenza, Brushes.White, 264, 295)
                GraphicsAbout.DrawString("Acquista la licenza presso:", FontLicenza, Brushes.DarkGray, 266, 297)
                GraphicsAbout.DrawString("Acquista la licenza presso:", FontLicenza, Brushes.Purple, 265, 296)
                ' Puts the web link on the same line as the purchase prompt. Its left edge is 284
                ' plus the measured width of a prompt string in this font.
                llbDralevik1.Top = 295
                llbDralevik1.Left = 284 + GraphicsAbout.MeasureString("Buys the licence near:", FontLicenza).Width
                FontLicenza.Dispose()
                FontLicenza = Nothing
            End If
            ' The expired case shows no day count, only the notice and the purchase prompt.
            If cl = -1 Then
                Dim FontLicenza As Font
                FontLicenza = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                GraphicsAbout.DrawString("LA TUA LICENZA E' SCADUTA", FontLicenza, Brushes.White, 285, 265)
                GraphicsAbout.DrawString("LA TUA LICENZA E' SCADUTA", FontLicenza, Brushes.DarkGray, 287, 267)
                GraphicsAbout.DrawString("LA TUA LICENZA E' SCADUTA", FontLicenza, Brushes.Black, 286, 266)
                FontLicenza.Dispose()
                FontLicenza = Nothing
                Dim FontAcquista As Font
                FontAcquista = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                GraphicsAbout.DrawString("Acquista la licenza presso:", FontAcquista, Brushes.White, 264, 295)
                GraphicsAbout.DrawString("Acquista la licenza presso:", FontAcquista, Brushes.DarkGray, 266, 297)
                GraphicsAbout.DrawString("Acquista la licenza presso:", FontAcquista, Brushes.Purple, 265, 296)
                llbDralevik1.Top = 295
                llbDralevik1.Left = 284 + GraphicsAbout.MeasureString("Buys the licence near:", FontAcquista).Width
                FontAcquista.Dispose()
                FontAcquista = Nothing
            End If
        ElseIf ThisControl.Language = Shape.LocalLanguage.Chinese Then
            ' Same structure as the Italian branch, with start positions changed to fit the
            ' Chinese strings.
            If cl = 1 Then
                Dim FontCopia As Font
                FontCopia = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                GraphicsAbout.DrawString("评估拷贝", FontCopia, Brushes.White, 368, 235)
                GraphicsAbout.DrawString("评估拷贝", FontCopia, Brushes.DarkGray, 370, 237)
                GraphicsAbout.DrawString("评估拷贝", FontCopia, Brushes.Crimson, 369, 236)
                FontCopia.Dispose()
                FontCopia = Nothing
                Dim FontLicenza As Font
                FontLicenza = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim strss As String = CStr(DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz")))))
                GraphicsAbout.DrawString("他们保留 " & strss & " 几天测试", FontLicenza, Brushes.White, 342, 270)
                GraphicsAbout.DrawString("他们保留 " & strss & " 几天测试", FontLicenza, Brushes.DarkGray, 344, 272)
                GraphicsAbout.DrawString("他们保留 " & strss & " 几天测试", FontLicenza, Brushes.Black, 343, 271)
                FontLicenza.Dispose()
                FontLicenza = Nothing
                Dim FontAcquista As Font
                FontAcquista = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                GraphicsAbout.DrawString("买执照近 :", FontAcquista, Brushes.White, 316, 295)
                GraphicsAbout.DrawString("买执照近 :", FontAcquista, Brushes.DarkGray, 318, 297)
                GraphicsAbout.DrawString("买执照近 :", FontAcquista, Brushes.Purple, 317, 296)
                llbDralevik1.Top = 295
                ' The link starts 14 pixels past the end of the prompt drawn at x=316. For
                ' example, a measured width of 80 puts it at 410.
                llbDralevik1.Left = 320 + GraphicsAbout.MeasureString("买执照近 :", FontAcquista).Width + 10
                FontAcquista.Dispose()
                FontAcquista = Nothing
            End If
            If cl = -1 Then
                Dim FontLicenza As Font
                FontLicenza = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                GraphicsAbout.DrawString("您的执照到期", FontLicenza, Brushes.White, 352, 265)
                GraphicsAbout.DrawString("您的执照到期", FontLicenza, Brushes.DarkGray, 354, 267)
                GraphicsAbout.DrawString("您的执照到期", FontLicenza, Brushes.Black, 353, 266)
                FontLicenza.Dispose()
                FontLicenza = Nothing
                Dim FontAcquista As Font
                FontAcquista = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                GraphicsAbout.DrawString("买执照近:", FontAcquista, Brushes.White, 316, 295)
                GraphicsAbout.DrawString("买执照近:", FontAcquista, Brushes.DarkGray, 318, 297)
                GraphicsAbout.DrawString("买执照近:", FontAcquista, Brushes.Purple, 317, 296)
                llbDralevik1.Top = 295
                llbDralevik1.Left = 320 + GraphicsAbout.MeasureString("买执照近:", FontAcquista).Width + 10
                FontAcquista.Dispose()
                FontAcquista = Nothing
            End If
        Else
            ' The English branch is the fallback for any Language value other than Italian or
            ' Chinese.
            If cl = 1 Then
                Dim FontCopia As Font
                FontCopia = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                GraphicsAbout.DrawString("Evaluation copy", FontCopia, Brushes.White, 325, 235)
                GraphicsAbout.DrawString("Evaluation copy", FontCopia, Brushes.DarkGray, 327, 237)
                GraphicsAbout.DrawString("Evaluation copy", FontCopia, Brushes.Crimson, 326, 236)
                FontCopia.Dispose()
                FontCopia = Nothing
                Dim FontLicenza As Font
                FontLicenza = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim strss As String = CStr(DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz")))))
                GraphicsAbout.DrawString("They remain " & strss & " days of test", FontLicenza, Brushes.White, 325, 270)
                GraphicsAbout.DrawString("They remain " & strss & " days of test", FontLicenza, Brushes.DarkGray, 327, 272)
                GraphicsAbout.DrawString("They remain " & strss & " days of test", FontLicenza, Brushes.Black, 326, 271)
                FontLicenza.Dispose()
                FontLicenza = Nothing
                Dim FontAcquista As Font
                FontAcquista = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                GraphicsAbout.DrawString("Buys the licence near:", FontAcquista, Brushes.White, 286, 295)
                GraphicsAbout.DrawString("Buys the licence near:", FontAcquista, Brushes.DarkGray, 288, 297)
                GraphicsAbout.DrawString("Buys the licence near:", FontAcquista, Brushes.Purple, 287, 296)
                llbDralevik1.Top = 295
                llbDralevik1.Left = 270 + GraphicsAbout.MeasureString("Buys the licence near:", FontAcquista).Width + 10
                FontAcquista.Dispose()
                FontAcquista = Nothing
            End If
            If cl = -1 Then
                Dim FontLicenza As Font
                FontLicenza = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                GraphicsAbout.DrawString("YOUR LICENSE IS EXPIRED", FontLicenza, Brushes.White, 292, 265)
                GraphicsAbout.DrawString("YOUR LICENSE IS EXPIRED", FontLicenza, Brushes.DarkGray, 294, 267)
                GraphicsAbout.DrawString("YOUR LICENSE IS EXPIRED", FontLicenza, Brushes.Black, 293, 266)
                FontLicenza.Dispose()
                FontLicenza = Nothing
                Dim FontAcquista As Font
                FontAcquista = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                GraphicsAbout.DrawString("Buys the licence near:", FontAcquista, Brushes.White, 286, 295)
                GraphicsAbout.DrawString("Buys the licence near:", FontAcquista, Brushes.DarkGray, 288, 297)
                GraphicsAbout.DrawString("Buys the licence near:", FontAcquista, Brushes.Purple, 287, 296)
                llbDralevik1.Top = 295
                llbDralevik1.Left = 270 + GraphicsAbout.MeasureString("Buys the licence near:", FontAcquista).Width + 10
                FontAcquista.Dispose()
                FontAcquista = Nothing
            End If
        End If
        ' The Graphics from CreateGraphics belongs to this handler, so it is disposed here.
        GraphicsAbout.Dispose()
    End Sub
    ''' <summary>
    ''' Reads one value from HKLM\SOFTWARE\CILFLDT and returns it after passing it through Laoruode.
    ''' Only "scdnz" and "adss" are looked up; any other key name returns an empty string. If the
    ''' subkey cannot be opened, a critical message box appears and an empty string is returned.
    ''' frmRegisterPaint calls this for the remaining-day count.
    ''' </summary>
    Function GetReg(ByVal Key As String) As String
        Dim IdentificationKey As String = ""
        Dim RegistryKeyBase As RegistryKey
        ' The second argument, True, opens the subkey with write access.
        RegistryKeyBase = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
        If Not IsNothing(RegistryKeyBase) Then
            If Key = "scdnz" Then
                IdentificationKey = Laoruode(RegistryKeyBase.GetValue("scdnz"))
            ElseIf Key = "adss" Then
                IdentificationKey = Laoruode(RegistryKeyBase.GetValue("adss"))
            End If
            ' Closed only on the branch where the subkey was opened.
            RegistryKeyBase.Close()
        Else
            MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
        End If
        Return IdentificationKey
    End Function
    ''' <summary>
    ''' sender is the About form itself. Clearing frmPtr stops the field from pointing at a closed
    ''' form; frmAbout clears it again after ShowDialog.
    ''' </summary>
    Private Sub frmAboutClick(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.Close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' The sender here is the picture box, so the form is reached through frmPtr, which frmAbout
    ''' sets before attaching this handler.
    ''' </summary>
    Private Sub PicBoxClick(ByVal sender As Object, ByVal e As System.EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub
    Private Sub IconClick(ByVal sender As Object, ByVal e As System.EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Runs for any key, whether pressed on the form or on a child control, because frmAbout sets
    ''' KeyPreview.
    ''' </summary>
    Private Sub FrmAboutKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        sender.Close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Opens a mailto address through the shell, with the label's window handle as owner. The
    ''' string held in lpParameters is passed in ShellExecute's file position, and the null lpFile
    ''' is passed in the parameters position, so the shell opens the address itself. Show command 5
    ''' is SW_SHOW.
    ''' </summary>
    Private Sub LinklClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sei As IntPtr
        sei = sender.Handle
        Dim lpDirectory As String = vbNullString
        Dim lpFile As String = vbNullString
        Dim lpOperation As String = "open"
        Dim lpParameters As String
        lpParameters = "mailto:info@dralevik.example?subject=Comunications on the DraleVik controls"
        Call ShellExecute(sei, lpOperation, lpParameters, lpFile, lpDirectory, 5)
    End Sub
    ''' <summary>
    ''' Makes the same shell call as LinklClick, but with an http address and show command 1
    ''' (SW_SHOWNORMAL), so the default browser opens the address.
    ''' </summary>
    Private Sub LinkwwwDralevikClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sei As IntPtr
        sei = sender.Handle
        Dim lpDirectory As String = vbNullString
        Dim lpFile As String = vbNullString
        Dim lpOperation As String = "open"
        Dim lpParameters As String
        lpParameters = "http://www.dralevik.example"
        Call ShellExecute(sei, lpOperation, lpParameters, lpFile, lpDirectory, 1)
    End Sub
    ''' <summary>
    ''' Handles the Register verb. It builds a fixed-size 500 by 250 window with two text boxes and
    ''' three buttons whose captions depend on Language, then shows it modally. Registration itself
    ''' is applied by frmInserimentoCodiceOKClick; after ShowDialog returns, this method only
    ''' detaches handlers and disposes the font and the form.
    ''' </summary>
    Public Sub InserireCodice(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim BtnOk, BtnCancel, BtnBuyNow As Button
        Dim FontGenerico As Font
        Dim FrmInserimentoCodice As Form
        Dim ThisControl As Shape = DirectCast(Me.Control, Shape)
        FrmInserimentoCodice = New Form
        FrmInserimentoCodice.Width = 500
        FrmInserimentoCodice.Height = 250
        FrmInserimentoCodice.StartPosition = FormStartPosition.CenterScreen
        FrmInserimentoCodice.MaximizeBox = False
        FrmInserimentoCodice.MinimizeBox = False
        FrmInserimentoCodice.FormBorderStyle = FormBorderStyle.FixedSingle
        AddHandler FrmInserimentoCodice.Paint, AddressOf Me.frmInserimentoCodicePaint
        FontGenerico = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        ' The fresh boxes are stored in fields so the OK handler, whose sender is only the button,
        ' can read the typed key.
        txtLicenseUserName = New TextBox
        ' The boxes start at x=113, right of the labels that frmInserimentoCodicePaint draws near
        ' x=0 at y=102 and y=143.
        txtLicenseUserName.Location = New Point(113, 100)
        txtLicenseUserName.Width = 375
        FrmInserimentoCodice.Controls.Add(txtLicenseUserName)
        txtLicenseKey = New TextBox
        txtLicenseKey.Location = New Point(113, 140)
        txtLicenseKey.Width = 375
        FrmInserimentoCodice.Controls.Add(txtLicenseKey)
        BtnOk = New Button
        If ThisControl.Language = Shape.LocalLanguage.Italian Then
            BtnOk.Text = "&OK"
        ElseIf ThisControl.Language = Shape.LocalLanguage.Chinese Then
            BtnOk.Text = "好"
        Else
            BtnOk.Text = "&OK"
        End If
        BtnOk.Location = New Point(37, 190)
        BtnOk.Width = 100
        AddHandler BtnOk.Click, AddressOf Me.frmInserimentoCodiceOKClick
        FrmInserimentoCodice.Controls.Add(BtnOk)
        BtnBuyNow = New Button
        If ThisControl.Language = Shape.LocalLanguage.Italian Then
            BtnBuyNow.Text = "&Acquista ora"
        ElseIf ThisControl.Language = Shape.LocalLanguage.Chinese Then
            BtnBuyNow.Text = "现在购买"
        Else
            BtnBuyNow.Text = "&Buy Now"
        End If
        BtnBuyNow.Location = New Point(197, 190)
        BtnBuyNow.Width = 100
        AddHandler BtnBuyNow.Click, AddressOf Me.BuyNowOKClick
        FrmInserimentoCodice.Controls.Add(BtnBuyNow)
        BtnCancel = New Button
        If ThisControl.Language = Shape.LocalLanguage.Italian Then
            BtnCancel.Text = "&Cancella"
        ElseIf ThisControl.Language = Shape.LocalLanguage.Chinese Then
            BtnCancel.Text = "取消"
        Else
            BtnCancel.Text = "&Cancel"
        End If
        BtnCancel.Location = New Point(357, 190)
        BtnCancel.Width = 100
        AddHandler BtnCancel.Click, AddressOf Me.frmInserimentoCodiceCancelClick
        FrmInserimentoCodice.Controls.Add(BtnCancel)
        ' Must be set before ShowDialog, because the OK and Cancel handlers close the window
        ' through this field.
        frmRegister = FrmInserimentoCodice
        ' Blocks until OK accepts an input, or Cancel or the title-bar close button dismisses the
        ' window.
        FrmInserimentoCodice.ShowDialog()
        RemoveHandler FrmInserimentoCodice.Paint, AddressOf Me.frmInserimentoCodicePaint
        RemoveHandler BtnOk.Click, AddressOf Me.frmInserimentoCodiceOKClick
        RemoveHandler BtnBuyNow.Click, AddressOf Me.BuyNowOKClick
        RemoveHandler BtnCancel.Click, AddressOf Me.frmInserimentoCodiceCancelClick
        txtLicenseUserName = Nothing
        txtLicenseKey = Nothing
        BtnOk = Nothing
        BtnBuyNow = Nothing
        BtnCancel = Nothing
        FontGenerico.Dispose()
        FontGenerico = Nothing
        FrmInserimentoCodice.Dispose()
        FrmInserimentoCodice = Nothing
        frmRegister = Nothing
    End Sub
    ''' <summary>
    ''' Draws the explanatory note and the two field labels for the registration window, with a
    ''' Graphics from CreateGraphics that it disposes. Each note line is drawn in white, dark gray
    ''' and black offset by one pixel, like the About text; the labels are drawn once in black.
    ''' Lines are wrapped by hand: each is its own string placed about 15 pixels below the one
    ''' before.
    ''' </summary>
    Private Sub frmInserimentoCodicePaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim FontNote As Font
        ' sender is the registration form, called late bound under Option Strict Off.
        Dim GraphicsInserimentoCodice As Graphics = sender.CreateGraphics
        FontNote = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim ThisControl As Shape = DirectCast(Me.Control, Shape)
        If ThisControl.Language = Shape.LocalLanguage.Italian Then
            GraphicsInserimentoCodice.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", FontNote, Brushes.White, 3, 20)
            GraphicsInserimentoCodice.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", FontNote, Brushes.DarkGray, 5, 22)
            GraphicsInserimentoCodice.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", FontNote, Brushes.Black, 4, 21)
            GraphicsInserimentoCodice.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", FontNote, Brushes.White, 3, 35)
            GraphicsInserimentoCodice.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", FontNote, Brushes.DarkGray, 5, 37)
            GraphicsInserimentoCodice.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", FontNote, Brushes.Black, 4, 36)
            GraphicsInserimentoCodice.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", FontNote, Brushes.White, 3, 50)
            GraphicsInserimentoCodice.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", FontNote, Brushes.DarkGray, 5, 52)
            GraphicsInserimentoCodice.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", FontNote, Brushes.Black, 4, 51)
            GraphicsInserimentoCodice.DrawString("zione.", FontNote, Brushes.White, 3, 64)
            GraphicsInserimentoCodice.DrawString("zione.", FontNote, Brushes.DarkGray, 5, 66)
            GraphicsInserimentoCodice.DrawString("zione.", FontNote, Brushes.Black, 4, 65)
            GraphicsInserimentoCodice.DrawString("Nome utente:", FontNote, Brushes.Black, 0, 102)
            GraphicsInserimentoCodice.DrawString("Codice di registraz.:", FontNote, Brushes.Black, 0, 143)
        ElseIf ThisControl.Language = Shape.LocalLanguage.Chinese Then
            GraphicsInserimentoCodice.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", FontNote, Brushes.White, 0, 20)
            GraphicsInserimentoCodice.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", FontNote, Brushes.DarkGray, 2, 22)
            GraphicsInserimentoCodice.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", FontNote, Brushes.Black, 1, 21)
            GraphicsInserimentoCodice.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", FontNote, Brushes.White, 0, 35)
            GraphicsInserimentoCodice.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", FontNote, Brushes.DarkGray, 2, 37)
            GraphicsInserimentoCodice.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", FontNote, Brushes.Black, 1, 36)
            GraphicsInserimentoCodice.DrawString("用户名     :", FontNote, Brushes.Black, 6, 102)
            GraphicsInserimentoCodice.DrawString("注册代码 :", FontNote, Brushes.Black, 6, 143)
        Else
            GraphicsInserimentoCodice.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", FontNote, Brushes.White, 0, 20)
            GraphicsInserimentoCodice.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", FontNote, Brushes.DarkGray, 2, 22)
            GraphicsInserimentoCodice.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", FontNote, Brushes.Black, 1, 21)
            GraphicsInserimentoCodice.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", FontNote, Brushes.White, 0, 35)
            GraphicsInserimentoCodice.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", FontNote, Brushes.DarkGray, 2, 37)
            GraphicsInserimentoCodice.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", FontNote, Brushes.Black, 1, 36)
            GraphicsInserimentoCodice.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", FontNote, Brushes.White, 0, 50)
            GraphicsInserimentoCodice.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", FontNote, Brushes.DarkGray, 2, 52)
            GraphicsInserimentoCodice.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", FontNote, Brushes.Black, 1, 51)
            GraphicsInserimentoCodice.DrawString("User name:", FontNote, Brushes.Black, 6, 102)
            GraphicsInserimentoCodice.DrawString("Registration code:", FontNote, Brushes.Black, 6, 143)
        End If
        ' The font and the Graphics are disposed on every paint, so nothing is held between
        ' repaints.
        FontNote.Dispose()
        FontNote = Nothing
        GraphicsInserimentoCodice.Dispose()
    End Sub
    ''' <summary>
    ''' Handles the OK button. It lowercases the typed key and compares it with cr and with two
    ''' fixed words. On any match it shows a message, calls Xie with a file path in the system
    ''' directory, writes "scdnz" under HKLM\SOFTWARE\CILFLDT, saves a licence key in cntxt for
    ''' tp.BaseType, sets cl and closes the window. The new cl changes what Verbs and the About
    ''' window show next. Any other input shows an error and leaves the window open for another try.
    ''' </summary>
    Private Sub frmInserimentoCodiceOKClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim REGISTRY_KeyL As RegistryKey
        ' Only the key box is read. The user name box takes no part in any comparison.
        Dim stringa_inserita As String = txtLicenseKey.Text.ToLower
        Dim ThisControl As Shape
        ' The same path is passed to Xie in each of the three matching branches.
        Dim nomefile As String = Environment.SystemDirectory & "\" & "zalicen.dll"
        ThisControl = DirectCast(Me.Control, Shape)
        ' Because the input is lowercased first, this comparison can succeed only if cr is all
        ' lowercase.
        If stringa_inserita = cr Then
            Beep()
            If ThisControl.Language = Shape.LocalLanguage.Italian Then
                MsgBox("Grazie per avere scelto DraleVik.", MsgBoxStyle.OKOnly, "Register")
            ElseIf ThisControl.Language = Shape.LocalLanguage.Chinese Then
                MsgBox("有感谢挑选DraleVik。", MsgBoxStyle.OKOnly, "Register")
            Else
                MsgBox("Thanks to have choice DraleVik.", MsgBoxStyle.OKOnly, "Register")
            End If
            ' Xie receives lc as it is, while the registry and cntxt both receive Shenmide(lc).
            Xie(nomefile, lc)
            REGISTRY_KeyL = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            REGISTRY_KeyL.SetValue("scdnz", Shenmide(lc))
            REGISTRY_KeyL.Close()
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(lc))
            ' Setting cl to 2 removes the Register verb on the next read of Verbs and hides both
            ' licence messages in the About window.
            cl = 2
            frmRegister.Close()
        ElseIf stringa_inserita = "inizio" Then
            Beep()
            If ThisControl.Language = Shape.LocalLanguage.Italian Then
                MsgBox("Reimpostato le condizioni iniziali di licenza.", MsgBoxStyle.OKOnly, "Register")
            ElseIf ThisControl.Language = Shape.LocalLanguage.Chinese Then
                MsgBox("设立牌照的最初的条件。", MsgBoxStyle.OKOnly, "Register")
            Else
                MsgBox("Set up the initial conditions of license.", MsgBoxStyle.OKOnly, "Register")
            End If
            ' These writes assume the subkey exists; OpenSubKey returns Nothing when it does not.
            REGISTRY_KeyL = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            Dim scdnz As Date
            Dim adss As Date = Now.Date
            ' Starts a new 30-day window: today plus 30 days goes to "scdnz" and today goes to
            ' "adss". The About window's day count then starts at 30 and drops by one each day.
            scdnz = adss.AddDays(30)
            REGISTRY_KeyL.SetValue("scdnz", Shenmide(Data_in_ITA(scdnz)))
            REGISTRY_KeyL.SetValue("adss", Shenmide(Data_in_ITA(Now)))
            REGISTRY_KeyL.Close()
            REGISTRY_KeyL = Nothing
            ' Xie gets the plain date string while the registry and cntxt get it through Shenmide,
            ' the same split as in the lc and ls branches.
            Xie(nomefile, Data_in_ITA(scdnz))
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(Data_in_ITA(scdnz)))
            adss = Nothing
            scdnz = Nothing
            ' Setting cl to 1 restores the evaluation message and day count in frmRegisterPaint,
            ' and keeps the Register verb.
            cl = 1
            frmRegister.Close()
        ElseIf stringa_inserita = "scaduto" Then
            Beep()
            If ThisControl.Language = Shape.LocalLanguage.Italian Then
                MsgBox("Impostato le condizioni di licenza scaduta.", MsgBoxStyle.OKOnly, "Register")
            ElseIf ThisControl.Language = Shape.LocalLanguage.Chinese Then
                MsgBox("设定过期的执照的条件。", MsgBoxStyle.OKOnly, "Register")
            Else
                MsgBox("Set up the conditions of expired licence.", MsgBoxStyle.OKOnly, "Register")
            End If
            Xie(nomefile, ls)
            REGISTRY_KeyL = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            REGISTRY_KeyL.SetValue("scdnz", Shenmide(ls))
            REGISTRY_KeyL.Close()
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(ls))
            ' Setting cl to -1 makes the About window show the expired message instead of the day
            ' count.
            cl = -1
            frmRegister.Close()
        Else
            ' cl is left unchanged and the window is not closed, so the user can try again.
            Beep()
            If ThisControl.Language = Shape.LocalLanguage.Italian Then
                MsgBox("Codice non valido.")
            ElseIf ThisControl.Language = Shape.LocalLanguage.Chinese Then
                MsgBox("无效代码。")
            Else
                MsgBox("Not valid code.")
            End If
        End If
        ' These locals are cleared on every path, including the invalid-code path, where no key
        ' was opened.
        nomefile = Nothing
        REGISTRY_KeyL = Nothing
    End Sub
    ''' <summary>
    ''' Handles Buy Now by opening the http address with the same shell call as
    ''' LinkwwwDralevikClick. The registration window stays open.
    ''' </summary>
    Private Sub BuyNowOKClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sei As IntPtr
        sei = sender.Handle
        Dim lpDirectory As String = vbNullString
        Dim lpFile As String = vbNullString
        Dim lpOperation As String = "open"
        Dim lpParameters As String
        lpParameters = "http://www.dralevik.example"
        Call ShellExecute(sei, lpOperation, lpParameters, lpFile, lpDirectory, 1)
    End Sub
    Private Sub frmInserimentoCodiceCancelClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Closing the window ends ShowDialog in InserireCodice, which then does the cleanup.
        frmRegister.Close()
    End Sub
    ''' <summary>
    ''' Each Set method below follows one pattern. It finds the property descriptor by name,
    ''' case-insensitively because Find's second argument is True, and raises ComponentChanging. It
    ''' then assigns through the control and raises ComponentChanged with the old and new values.
    ''' These notifications let the designer host record the change for undo and mark the form as
    ''' modified so the new value is serialized; a plain assignment would skip that bookkeeping.
    ''' </summary>
    Private Sub SetBackColor(ByVal Value As Color)
        Dim ThisControl As Shape = DirectCast(Me.Control, Shape)
        CurrentComponent = ThisControl
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(ThisControl)
        ' The descriptor looked up here is FillColor. SetParentTransparent is the method that
        ' changes BackColor.
        Dim [property] As PropertyDescriptor = properties.Find("FillColor", True)
        ' TryCast gives Nothing if Find found no property of that name, and the change events are
        ' then raised without a member.
        RaiseComponentChanging(TryCast([property], MemberDescriptor))
        Dim OldValue As Color = ThisControl.FillColor
        ThisControl.FillColor = Value
        RaiseComponentChanged(TryCast([property], MemberDescriptor), OldValue, ThisControl.FillColor)
    End Sub
    ''' <summary>
    ''' Replaces the whole BorderOptions object, so the old and new values reported are the two
    ''' objects.
    ''' </summary>
    Private Sub SetBorderColor(ByVal Value As BorderOptions)
        Dim ThisControl As Shape = DirectCast(Me.Control, Shape)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(ThisControl)
        Dim [property] As PropertyDescriptor = properties.Find("BorderProperties", True)
        RaiseComponentChanging(TryCast([property], MemberDescriptor))
        Dim OldValue As BorderOptions = ThisControl.BorderProperties
        ThisControl.BorderProperties = Value
        RaiseComponentChanged(TryCast([property], MemberDescriptor), OldValue, ThisControl.BorderProperties)
    End Sub
    ''' <summary>
    ''' Same pattern as SetBorderColor, for the GradientProperties object.
    ''' </summary>
    Private Sub SetGradientColor(ByVal Value As GradientOptions)
        Dim ThisControl As Shape = DirectCast(Me.Control, Shape)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(ThisControl)
        Dim [property] As PropertyDescriptor = properties.Find("GradientProperties", True)
        RaiseComponentChanging(TryCast([property], MemberDescriptor))
        Dim OldValue As GradientOptions = ThisControl.GradientProperties
        ThisControl.GradientProperties = Value
        RaiseComponentChanged(TryCast([property], MemberDescriptor), OldValue, ThisControl.GradientProperties)
    End Sub
    ''' <summary>
    ''' Same pattern, for the TextProperties object.
    ''' </summary>
    Private Sub SetTextColor(ByVal Value As TextOptions)
        Dim ThisControl As Shape = DirectCast(Me.Control, Shape)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(ThisControl)
        Dim [property] As PropertyDescriptor = properties.Find("TextProperties", True)
        RaiseComponentChanging(TryCast([property], MemberDescriptor))
        Dim OldValue As TextOptions = ThisControl.TextProperties
        ThisControl.TextProperties = Value
        RaiseComponentChanged(TryCast([property], MemberDescriptor), OldValue, ThisControl.TextProperties)
    End Sub
    ''' <summary>
    ''' Same pattern, for the HatchProperties object.
    ''' </summary>
    Private Sub SetHatchColor(ByVal Value As HatchOptions)
        Dim ThisControl As Shape = DirectCast(Me.Control, Shape)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(ThisControl)
        Dim [property] As PropertyDescriptor = properties.Find("HatchProperties", True)
        RaiseComponentChanging(TryCast([property], MemberDescriptor))
        Dim OldValue As HatchOptions = ThisControl.HatchProperties
        ThisControl.HatchProperties = Value
        RaiseComponentChanged(TryCast([property], MemberDescriptor), OldValue, ThisControl.HatchProperties)
    End Sub
    ''' <summary>
    ''' Same pattern, for the TextureProperties object.
    ''' </summary>
    Private Sub SetTextureBordo(ByVal Value As TextureOptions)
        Dim ThisControl As Shape = DirectCast(Me.Control, Shape)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(ThisControl)
        Dim [property] As PropertyDescriptor = properties.Find("TextureProperties", True)
        RaiseComponentChanging(TryCast([property], MemberDescriptor))
        Dim OldValue As TextureOptions = ThisControl.TextureProperties
        ThisControl.TextureProperties = Value
        RaiseComponentChanged(TryCast([property], MemberDescriptor), OldValue, ThisControl.TextureProperties)
    End Sub
    ''' <summary>
    ''' This is the setter that writes the control's BackColor.
    ''' </summary>
    Private Sub SetParentTransparent(ByVal Value As Color)
        Dim ThisControl As Shape = DirectCast(Me.Control, Shape)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(ThisControl)
        Dim [property] As PropertyDescriptor = properties.Find("BackColor", True)
        RaiseComponentChanging(TryCast([property], MemberDescriptor))
        Dim OldValue As Color = ThisControl.BackColor
        ThisControl.BackColor = Value
        RaiseComponentChanged(TryCast([property], MemberDescriptor), OldValue, ThisControl.BackColor)
    End Sub
    Private Sub SetLanguage(ByVal Value As Byte)
        Dim ThisControl As Shape = DirectCast(Me.Control, Shape)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(ThisControl)
        Dim [property] As PropertyDescriptor = properties.Find("Language", True)
        RaiseComponentChanging(TryCast([property], MemberDescriptor))
        Dim OldValue As Byte = ThisControl.Language
        ThisControl.Language = Value
        RaiseComponentChanged(TryCast([property], MemberDescriptor), OldValue, ThisControl.Language)
    End Sub
    ''' <summary>
    ''' The descriptor named "Shape" is the control's Shape property, which takes a Shapes value.
    ''' </summary>
    Private Sub SetModoColore(ByVal Value As Shapes)
        Dim ThisControl As Shape = DirectCast(Me.Control, Shape)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(ThisControl)
        Dim [property] As PropertyDescriptor = properties.Find("Shape", True)
        RaiseComponentChanging(TryCast([property], MemberDescriptor))
        Dim OldValue As Byte = ThisControl.Shape
        ThisControl.Shape = Value
        RaiseComponentChanged(TryCast([property], MemberDescriptor), OldValue, ThisControl.Shape)
    End Sub
    ''' <summary>
    ''' Despite its name, this setter writes BackgroundTransparent.
    ''' </summary>
    Private Sub SetModoGradiente(ByVal Value As Boolean)
        Dim ThisControl As Shape = DirectCast(Me.Control, Shape)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(ThisControl)
        Dim [property] As PropertyDescriptor = properties.Find("BackgroundTransparent", True)
        RaiseComponentChanging(TryCast([property], MemberDescriptor))
        Dim OldValue As Boolean = ThisControl.BackgroundTransparent
        ThisControl.BackgroundTransparent = Value
        RaiseComponentChanged(TryCast([property], MemberDescriptor), OldValue, ThisControl.BackgroundTransparent)
    End Sub
    ''' <summary>
    ''' The control's property is named SmoothMode and takes a Drawing2D.SmoothingMode value.
    ''' </summary>
    Private Sub SetSmoothingMode(ByVal Value As Drawing2D.SmoothingMode)
        Dim ThisControl As Shape = DirectCast(Me.Control, Shape)
        Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(ThisControl)
        Dim [property] As PropertyDescriptor = properties.Find("SmoothMode", True)
        RaiseComponentChanging(TryCast([property], MemberDescriptor))
        Dim OldValue As Drawing2D.SmoothingMode = ThisControl.SmoothMode
        ThisControl.SmoothMode = Value
        RaiseComponentChanged(TryCast([property], MemberDescriptor), OldValue, ThisControl.SmoothMode)
    End Sub
    ''' <summary>
    ''' Handles the default-properties verb. It resets the shape, smoothing, transparency, colours,
    ''' language and every options object, each through a Set method so every change is recorded by
    ''' the designer. Finally it repaints the control.
    ''' </summary>
    Public Sub SetDefaultProperties(ByVal sender As Object, ByVal e As System.EventArgs)
        ' With Resume Next, a failure in one setter is skipped and the remaining defaults are
        ' still applied.
        On Error Resume Next
        SetModoColore(Shapes.Ellipse)
        SetSmoothingMode(Drawing2D.SmoothingMode.Default)
        SetModoGradiente(True)
        ' This sets BackColor. SetBackColor on the next line sets FillColor.
        SetParentTransparent(Color.Transparent)
        SetBackColor(Color.Transparent)
        ' Language drives every caption in Verbs and in both windows, so the new value applies
        ' from the next read of Verbs.
        SetLanguage(1)
        ' The first argument of each options constructor below is a Boolean flag: True here for
        ' the border, False for the gradient, hatch, text and texture options.
        SetBorderColor(New BorderOptions(True, 2, Color.Red, False, Drawing2D.DashStyle.Solid, Color.Red, Color.Green, Drawing2D.LinearGradientMode.ForwardDiagonal))
        SetGradientColor(New GradientOptions(False, Color.Green, Color.Red, Drawing2D.LinearGradientMode.ForwardDiagonal))
        SetHatchColor(New HatchOptions(False, Color.Red, Color.Green, Drawing2D.HatchStyle.BackwardDiagonal))
        ' A new font is created for each reset and handed into TextOptions. Its 8.25 size is in
        ' pixels because GraphicsUnit.Pixel is given.
        SetTextColor(New TextOptions(False, "", New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Pixel), Color.Black, ContentAlignment.MiddleCenter))
        SetTextureBordo(New TextureOptions(False, Nothing))
        ' Refresh forces an immediate repaint so the defaults show at once on the design surface.
        Control.Refresh()
    End Sub

End Class
End Namespace
