' Gives the TGraph control its design-time menu commands: one restores a fixed set of default
' property values, one opens a registration dialog, and one shows an about screen. Each command
' builds its own modal form in code, wires handlers to it, shows it with ShowDialog, then removes
' the handlers and disposes what it created. As a result the fields frmPtr, frmSet, LinkLabel1 and
' the two text boxes hold live objects only while a dialog is open. Shared state declared outside
' this class, chiefly cl, decides which commands and which license messages appear. The
' registration dialog's OK handler rewrites cl together with a registry value, a file in the
' system directory and the saved license key. Property defaults are applied through typed
' overloads that raise the designer's change notifications around each assignment.
Imports System.ComponentModel.Design
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports System.Reflection
Imports System.IO
Namespace DraleVik
''' <summary>
''' The attribute names ParentControlDesigner through its assembly-qualified string and passes this
''' designer type as the base designer type.
''' </summary>
<System.ComponentModel.DesignerAttribute("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(TGraphControlDesigner))> _
Friend Class TGraphControlDesigner
    Inherits ControlDesigner

    ''' <summary>
    ''' Set by frmAbout before the dialog opens, because the picture-box click handlers receive the
    ''' picture box as sender and need this reference to reach and close the form; cleared when the
    ''' form closes and again when frmAbout finishes.
    ''' </summary>
    Public frmPtr As Form       ' form ove viene visualizzata la licenza

    ''' <summary>
    ''' Created only when cl is 1 or -1. PaintForm sets its position on every repaint, so it must
    ''' exist before the about form first paints.
    ''' </summary>
    Private LinkLabel1 As LinkLabel
    ''' <summary>
    ''' Points at the registration dialog while it is shown, so the button handlers can close it;
    ''' Nothing at all other times.
    ''' </summary>
    Private frmSet As Form
    ''' <summary>
    ''' Replaced by a fresh box each time InserireCodice runs and cleared afterwards, so the
    ''' instance created here is not the one the user types into.
    ''' </summary>
    Private TextBox1 As New TextBox
    ''' <summary>
    ''' Holds the registration code typed by the user; ButtonOK_Click reads only this box, never
    ''' TextBox1.
    ''' </summary>
    Private TextBox2 As New TextBox
    ''' <summary>
    ''' Verbs is rebuilt on every read, so captions follow the control's current Language and the
    ''' register command disappears as soon as cl becomes 2. Any language other than Italian or
    ''' Chinese falls back to the English captions.
    ''' </summary>
    Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection
        Get
            Dim va_About As String
            Dim verbList As New DesignerVerbCollection
            ' PaintForm centers this name on the about form, so this assignment must already have
            ' run when the about command fires; reading Verbs to build the menu makes that happen
            ' first.
            NomeControllo = "TGraph"
            Dim va_SetDefaultProperties As String
            Dim va_register As String
            ' il linguaggio della form viene scelto dalle proprietà del controllo 
            Dim thisControl As TGraph = Me.Control
            If thisControl.Language = TGraph.LocalLanguage.Italian Then
                va_SetDefaultProperties = "Proprietà di default"
                va_register = "Registrazione"
                va_About = "Informazione su..."
            ElseIf thisControl.Language = TGraph.LocalLanguage.Chinese Then
                va_SetDefaultProperties = "缺省的特征"
                va_register = "记数器"
                va_About = "关于"
            Else
                va_SetDefaultProperties = "Set default properties"
                va_register = "Register"
                va_About = "About"

            End If

            ' Each verb wraps a handler with the EventHandler signature; the designer host calls
            ' it with the verb as sender when the user picks the command.
            verbList.Add(New DesignerVerb(va_SetDefaultProperties, AddressOf SetDefaultProperties))
            ' When cl is 2 the register command is left out, so the menu then holds two commands
            ' instead of three.
            If cl <> 2 Then verbList.Add(New DesignerVerb(va_register, AddressOf InserireCodice))
            verbList.Add(New DesignerVerb(va_About, AddressOf Me.frmAbout))

            Return verbList
        End Get
    End Property


    ' visualizza una form che mostra le informazioni 
    ' sulla pubblicazione del controllo 
    Public Sub frmAbout(ByVal sender As Object, ByVal e As EventArgs)

        ' The form is borderless and so has no close button; it closes only through the click and
        ' key handlers wired below. KeyPreview makes the form receive KeyDown even when one of its
        ' child controls has the focus.
        Dim frm As New Form

        frm.Text = "About TGraph control"
        frm.Width = 600
        frm.Height = 351
        frm.KeyPreview = True
        frm.FormBorderStyle = FormBorderStyle.None
        frm.StartPosition = FormStartPosition.CenterScreen

        ' inserisce la bitmap a sinistra
        Dim PictureBox1 As New PictureBox
        ' legge la bitmap da resources
        Dim myAssembly As Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        ' GetManifestResourceStream returns Nothing when no resource has this exact name, and the
        ' Bitmap constructor then fails, so the image must be embedded under this name.
        Dim myStream As Stream = myAssembly.GetManifestResourceStream("DraleVik.About.gif")
        PictureBox1.Width = 250
        PictureBox1.Height = 350
        PictureBox1.Top = 1
        PictureBox1.Left = 1
        Dim tmpBmp As New Bitmap(myStream)
        ' A Bitmap built from a stream needs that stream for its whole lifetime; copying it into a
        ' second Bitmap lets the temporary one be disposed and the stream closed at once.
        PictureBox1.Image() = New Bitmap(tmpBmp)
        tmpBmp.Dispose()
        myStream.Close()
        frm.Controls.Add(PictureBox1)

        ' Must be set before ShowDialog, because ClosePICT and CloseLOGO close the form through
        ' this field rather than through their sender.
        frmPtr = frm
        AddHandler PictureBox1.Click, AddressOf Me.ClosePICT
        ' inserisce la bitmap del logo
        Dim PictureBox2 As New PictureBox
        ' legge la bitmap da resources
        Dim myStream2 As Stream = myAssembly.GetManifestResourceStream("DraleVik.Logo.gif")
        PictureBox2.Width = 46
        PictureBox2.Height = 45
        PictureBox2.Top = 35
        PictureBox2.Left = 280
        Dim tmpBmp2 As New Bitmap(myStream2)
        PictureBox2.Image() = New Bitmap(tmpBmp2)
        tmpBmp2.Dispose()
        PictureBox2.Refresh()
        myStream2.Close()
        frm.Controls.Add(PictureBox2)
        AddHandler PictureBox2.Click, AddressOf Me.CloseLOGO

        ' inserisce nella form il link alla mail
        Dim LinkLabel2 As New LinkLabel
        Dim linkls2a As New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
        LinkLabel2.Font = linkls2a

        LinkLabel2.Text = "info@devtools-shop.example"
        LinkLabel2.AutoSize = True
        LinkLabel2.Top = 190
        ' Centers the label in the strip to the right of the picture, from x 265 to the form's
        ' right edge: with width 600 and a label 200 wide, (600 + 265 - 200) / 2 = 332.5, which
        ' CInt rounds to 332.
        LinkLabel2.Left = CInt((frm.Width + 265 - LinkLabel2.Width) / 2)

        LinkLabel2.LinkColor = Color.Blue
        LinkLabel2.ActiveLinkColor = Color.Red
        frm.Controls.Add(LinkLabel2)
        ' These handlers sit on the form itself, so a click on any bare area or any key press
        ' closes it; the paint handler draws all the text that is not held in a control.
        AddHandler frm.Paint, AddressOf PaintForm
        AddHandler frm.Click, AddressOf FormClick
        AddHandler frm.KeyDown, AddressOf FormKeyDown
        AddHandler LinkLabel2.Click, AddressOf LinkOpen

        ' nella form inserisce il link al sito 
        If cl = 1 Or cl = -1 Then
            ' The site link exists only in these two states. PaintForm gives it its position, and
            ' the same condition guards its cleanup after the dialog closes.
            LinkLabel1 = New LinkLabel
            Dim linkls1 As New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
            LinkLabel1.Font = linkls1
            LinkLabel1.Text = "www.devtools-shop.example"
            LinkLabel1.AutoSize = True
            LinkLabel1.LinkColor = Color.Blue
            LinkLabel1.ActiveLinkColor = Color.Red
            AddHandler LinkLabel1.Click, AddressOf Me.LinkOpen2
            frm.Controls.Add(LinkLabel1)
        End If

        ' ShowDialog blocks until one of the close handlers runs, so everything below executes
        ' only after the form has gone.
        frm.ShowDialog()
        ' Removing the handlers before disposal leaves the discarded controls with no references
        ' back to this designer.
        RemoveHandler frm.Paint, AddressOf PaintForm
        RemoveHandler frm.Click, AddressOf FormClick
        RemoveHandler frm.KeyDown, AddressOf FormKeyDown
        RemoveHandler PictureBox1.Click, AddressOf Me.ClosePICT
        RemoveHandler PictureBox2.Click, AddressOf Me.CloseLOGO
        RemoveHandler LinkLabel2.Click, AddressOf LinkOpen

        linkls2a.Dispose()
        linkls2a = Nothing
        ' These are the copied bitmaps made above; disposing the form does not dispose a
        ' PictureBox's image, so they are released here.
        PictureBox1.Image.Dispose()
        PictureBox2.Image.Dispose()
        frm.Dispose()
        frm = Nothing
        LinkLabel2 = Nothing
        If cl = 1 Or cl = -1 Then
            RemoveHandler LinkLabel1.Click, AddressOf Me.LinkOpen2
            ' Disposes the font created for the site link, which no other variable still refers
            ' to.
            LinkLabel1.Font.Dispose()
            LinkLabel1 = Nothing
        End If
        PictureBox1 = Nothing
        myStream = Nothing
        frmPtr = Nothing
    End Sub
    ' disegna sulla form le informazioni sul prodotto e sulla licenza
    Private Sub PaintForm(ByVal sender As Object, ByVal e As PaintEventArgs)
        ' scrive su form la licenza di utilizzo 

        ' mostra i retini e il nome nelle tre righe
        Dim thisControl As TGraph = Me.Control
        Dim s1 As String = "DraleVik™1.5"
        ' The Graphics is obtained from the sender by late binding instead of being taken from the
        ' event arguments, so it must be disposed at the end of this method.
        Dim gr As Graphics = sender.CreateGraphics()
        Dim font1 As System.Drawing.Font
        font1 = New System.Drawing.Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Pixel)
        ' Each string is drawn three times, white one pixel up and left, dark gray one pixel down
        ' and right, and the final color in between, which gives a raised look: here at 327,41
        ' then 329,43 then 328,42.
        gr.DrawString(s1, font1, System.Drawing.Brushes.White, 327, 41)
        gr.DrawString(s1, font1, System.Drawing.Brushes.DarkGray, 329, 43)
        gr.DrawString(s1, font1, System.Drawing.Brushes.Blue, 328, 42)
        font1.Dispose()
        font1 = Nothing

        Dim font2 As System.Drawing.Font
        font2 = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        gr.DrawString("All rights reserved", font2, System.Drawing.Brushes.White, 361, 74)
        gr.DrawString("All rights reserved", font2, System.Drawing.Brushes.DarkGray, 363, 76)
        gr.DrawString("All rights reserved", font2, System.Drawing.Brushes.Black, 362, 75)
        font2.Dispose()
        font2 = Nothing

        Dim font0 As System.Drawing.Font
        font0 = New System.Drawing.Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Pixel)
        ' Centers the control name in a 370-pixel band starting at x 250: a name that measures 170
        ' pixels wide gives 250 + (370 - 170) / 2 = 350.
        Dim Xpos As Single = 250 + (370 - gr.MeasureString(NomeControllo, font0).Width) / 2
        gr.DrawString(NomeControllo, font0, System.Drawing.Brushes.White, Xpos, 109)
        gr.DrawString(NomeControllo, font0, System.Drawing.Brushes.DarkGray, Xpos + 2, 111)
        gr.DrawString(NomeControllo, font0, System.Drawing.Brushes.Brown, Xpos + 1, 110)
        font0.Dispose()
        font0 = Nothing

        Dim font3 As System.Drawing.Font
        font3 = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        gr.DrawString("Copyright © 2007", font3, System.Drawing.Brushes.White, 367, 159)
        gr.DrawString("Copyright © 2007", font3, System.Drawing.Brushes.DarkGray, 369, 161)
        gr.DrawString("Copyright © 2007", font3, System.Drawing.Brushes.Red, 368, 160)
        font3.Dispose()
        font3 = Nothing

        ' Each language branch has one block for cl = 1 and another for cl = -1; for any other
        ' value only the title lines above are drawn and LinkLabel1 is left untouched.
        If thisControl.Language = TGraph.LocalLanguage.Italian Then
            If cl = 1 Then
                Dim font4 As System.Drawing.Font
                font4 = New System.Drawing.Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                gr.DrawString("Copia di valutazione", font4, System.Drawing.Brushes.White, 300, 235)
                gr.DrawString("Copia di valutazione", font4, System.Drawing.Brushes.DarkGray, 302, 237)
                gr.DrawString("Copia di valutazione", font4, System.Drawing.Brushes.Crimson, 301, 236)
                font4.Dispose()
                font4 = Nothing

                Dim font5 As System.Drawing.Font
                font5 = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim tempo As String

                ' The current date goes through Data_in_ITA and then AnnoMeseGiorno, the stored
                ' expiry from GetReg through AnnoMeseGiorno alone, and DateValue parses both.
                ' DateDiff in days then gives, for example, 15 when the expiry lies fifteen days
                ' ahead, and a negative count once it has passed. The registry is read again on
                ' every repaint.
                tempo = DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz"))))

                gr.DrawString("Ti rimangono " & tempo & " giorni di prova", font5, System.Drawing.Brushes.White, 313, 270)
                gr.DrawString("Ti rimangono " & tempo & " giorni di prova", font5, System.Drawing.Brushes.DarkGray, 315, 272)
                gr.DrawString("Ti rimangono " & tempo & " giorni di prova", font5, System.Drawing.Brushes.Black, 314, 271)
                gr.DrawString("Acquista la licenza presso:", font5, System.Drawing.Brushes.White, 264, 295)
                gr.DrawString("Acquista la licenza presso:", font5, System.Drawing.Brushes.DarkGray, 266, 297)
                gr.DrawString("Acquista la licenza presso:", font5, System.Drawing.Brushes.Purple, 265, 296)
                ' The link is placed on the same line as the purchase prompt, and its left edge
                ' comes from a measured string width so that it follows the prompt's text.
                LinkLabel1.Top = 295
                ' The offset is measured on the English prompt even in this Italian branch: a
                ' measured width of 170 puts the link at 284 + 170 = 454.
                LinkLabel1.Left = 284 + gr.MeasureString("Buys the licence near:", font5).Width
                font5.Dispose()
                font5 = Nothing
            End If
            If cl = -1 Then
                Dim font6 As System.Drawing.Font
                font6 = New System.Drawing.Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                gr.DrawString("LA TUA LICENZA E' SCADUTA", font6, System.Drawing.Brushes.White, 285, 265)
                gr.DrawString("LA TUA LICENZA E' SCADUTA", font6, System.Drawing.Brushes.DarkGray, 287, 267)
                gr.DrawString("LA TUA LICENZA E' SCADUTA", font6, System.Drawing.Brushes.Black, 286, 266)
                font6.Dispose()
                font6 = Nothing

                Dim font7 As System.Drawing.Font
                font7 = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                gr.DrawString("Acquista la licenza presso:", font7, System.Drawing.Brushes.White, 264, 295)
                gr.DrawString("Acquista la licenza presso:", font7, System.Drawing.Brushes.DarkGray, 266, 297)
                gr.DrawString("Acquista la licenza presso:", font7, System.Drawing.Brushes.Purple, 265, 296)
                LinkLabel1.Top = 295
                LinkLabel1.Left = 284 + gr.MeasureString("Buys the licence near:", font7).Width
                font7.Dispose()
                font7 = Nothing
            End If


        ElseIf thisControl.Language = TGraph.LocalLanguage.Chinese Then
            If cl = 1 Then
                Dim font4 As System.Drawing.Font
                font4 = New System.Drawing.Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                gr.DrawString("评估拷贝", font4, System.Drawing.Brushes.White, 368, 235)
                gr.DrawString("评估拷贝", font4, System.Drawing.Brushes.DarkGray, 370, 237)
                gr.DrawString("评估拷贝", font4, System.Drawing.Brushes.Crimson, 369, 236)
                font4.Dispose()
                font4 = Nothing

                Dim font5 As System.Drawing.Font
                font5 = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim tempo As String

                tempo = DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz"))))

                gr.DrawString("他们保留 " & tempo & " 几天测试", font5, System.Drawing.Brushes.White, 342, 270)
                gr.DrawString("他们保留 " & tempo & " 几天测试", font5, System.Drawing.Brushes.DarkGray, 344, 272)
                gr.DrawString("他们保留 " & tempo & " 几天测试", font5, System.Drawing.Brushes.Black, 343, 271)
                font5.Dispose()
                font5 = Nothing
                Dim font77 As System.Drawing.Font
                font77 = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                gr.DrawString("买执照近 :", font77, System.Drawing.Brushes.White, 316, 295)
                gr.DrawString("买执照近 :", font77, System.Drawing.Brushes.DarkGray, 318, 297)
                gr.DrawString("买执照近 :", font77, System.Drawing.Brushes.Purple, 317, 296)
                LinkLabel1.Top = 295
                ' Here the width is measured on the prompt just drawn: a width of 80 gives 320 +
                ' 80 + 10 = 410.
                LinkLabel1.Left = 320 + gr.MeasureString("买执照近 :", font77).Width + 10
                font77.Dispose()
                font77 = Nothing
            End If
            If cl = -1 Then
                Dim font6 As System.Drawing.Font
                font6 = New System.Drawing.Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                gr.DrawString("您的执照到期", font6, System.Drawing.Brushes.White, 352, 265)
                gr.DrawString("您的执照到期", font6, System.Drawing.Brushes.DarkGray, 354, 267)
                gr.DrawString("您的执照到期", font6, System.Drawing.Brushes.Black, 353, 266)
                font6.Dispose()
                font6 = Nothing

                Dim font99 As System.Drawing.Font
                font99 = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                gr.DrawString("买执照近:", font99, System.Drawing.Brushes.White, 316, 295)
                gr.DrawString("买执照近:", font99, System.Drawing.Brushes.DarkGray, 318, 297)
                gr.DrawString("买执照近:", font99, System.Drawing.Brushes.Purple, 317, 296)
                LinkLabel1.Top = 295
                LinkLabel1.Left = 320 + gr.MeasureString("买执照近:", font99).Width + 10
                font99.Dispose()
                font99 = Nothing
            End If
        Else
            If cl = 1 Then
                Dim font4 As System.Drawing.Font
                font4 = New System.Drawing.Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                gr.DrawString("Evaluation copy", font4, System.Drawing.Brushes.White, 325, 235)
                gr.DrawString("Evaluation copy", font4, System.Drawing.Brushes.DarkGray, 327, 237)
                gr.DrawString("Evaluation copy", font4, System.Drawing.Brushes.Crimson, 326, 236)
                font4.Dispose()
                font4 = Nothing

                Dim font5 As System.Drawing.Font
                font5 = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim tempo As String

                tempo = DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz"))))

                gr.DrawString("They remain " & tempo & " days of test", font5, System.Drawing.Brushes.White, 325, 270)
                gr.DrawString("They remain " & tempo & " days of test", font5, System.Drawing.Brushes.DarkGray, 327, 272)
                gr.DrawString("They remain " & tempo & " days of test", font5, System.Drawing.Brushes.Black, 326, 271)
                font5.Dispose()
                font5 = Nothing
                Dim font77 As System.Drawing.Font
                font77 = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                gr.DrawString("Buys the licence near:", font77, System.Drawing.Brushes.White, 286, 295)
                gr.DrawString("Buys the licence near:", font77, System.Drawing.Brushes.DarkGray, 288, 297)
                gr.DrawString("Buys the licence near:", font77, System.Drawing.Brushes.Purple, 287, 296)
                LinkLabel1.Top = 295
                ' A measured prompt width of 160 places the link at 270 + 160 + 10 = 440.
                LinkLabel1.Left = 270 + gr.MeasureString("Buys the licence near:", font77).Width + 10
                font77.Dispose()
                font77 = Nothing
            End If
            If cl = -1 Then
                Dim font6 As System.Drawing.Font
                font6 = New System.Drawing.Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                gr.DrawString("YOUR LICENSE IS EXPIRED", font6, System.Drawing.Brushes.White, 292, 265)
                gr.DrawString("YOUR LICENSE IS EXPIRED", font6, System.Drawing.Brushes.DarkGray, 294, 267)
                gr.DrawString("YOUR LICENSE IS EXPIRED", font6, System.Drawing.Brushes.Black, 293, 266)
                font6.Dispose()
                font6 = Nothing

                Dim font99 As System.Drawing.Font
                font99 = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                gr.DrawString("Buys the licence near:", font99, System.Drawing.Brushes.White, 286, 295)
                gr.DrawString("Buys the licence near:", font99, System.Drawing.Brushes.DarkGray, 288, 297)
                gr.DrawString("Buys the licence near:", font99, System.Drawing.Brushes.Purple, 287, 296)
                LinkLabel1.Top = 295
                LinkLabel1.Left = 270 + gr.MeasureString("Buys the licence near:", font99).Width + 10
                font99.Dispose()
                font99 = Nothing
            End If
        End If

        ' Every font was disposed right after its block, so only the Graphics obtained at the top
        ' remains to release.
        gr.Dispose()

    End Sub
    ''' <summary>
    ''' Opens the key under HKEY_LOCAL_MACHINE with write access, which can require administrative
    ''' rights. Only the names "scdnz" and "adss" are recognized; each stored value is passed
    ''' through Laoruode before being returned, and any other name yields an empty string.
    ''' </summary>
    Public Function GetReg(ByVal Key As String) As String
        Dim va_GetReg As String = ""
        ' legge dentro il registry la chiave impostata dalla variabile Key 
        Dim rk As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
        ' When the key is missing, a message box with the critical icon (style 16) appears and the
        ' caller receives an empty string, which PaintForm passes on to its date parsing.
        If Not IsNothing(rk) Then
            ' la chiave si trova... 
            If Key = "scdnz" Then
                ' legge la chiave scadenza e la ritorna
                va_GetReg = Laoruode(rk.GetValue("scdnz"))
            ElseIf Key = "adss" Then
                ' legge la chiave ultimo accesso e la ritorna 
                va_GetReg = Laoruode(rk.GetValue("adss"))
            End If
            ' Closed only inside this branch, because there is nothing to close when OpenSubKey
            ' returned Nothing.
            rk.Close()
        Else
            ' errore durante l'apertura della chiave registry
            MsgBox("Registry error", 16, "Registry")
        End If
        Return va_GetReg
    End Function
    ' click sulla form la chiude 
    Private Sub FormClick(ByVal sender As Object, ByVal e As EventArgs)
        ' chiude la form 
        sender.close()
        ' Here the sender is the about form itself, closed through late binding. Clearing frmPtr
        ' leaves the field showing that no about form is open.
        frmPtr = Nothing
    End Sub
    ' click sullo sfondo immagine 
    Private Sub ClosePICT(ByVal sender As Object, ByVal e As EventArgs)
        ' chiude la form 
        frmPtr.Close()
        ' The sender is the background picture box, so the form is reached through frmPtr, which
        ' frmAbout set before showing the dialog.
        frmPtr = Nothing
    End Sub
    ' click sul logo
    Private Sub CloseLOGO(ByVal sender As Object, ByVal e As EventArgs)
        ' chiude la form 
        frmPtr.Close()
        ' As with the background picture, the sender is the logo box, so the form must be closed
        ' through frmPtr.
        frmPtr = Nothing
    End Sub

    ' qualunque tasto premuto su form la chiude
    Private Sub FormKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' chiude la form 
        sender.close()
        ' Any key closes the form, including keys aimed at the link labels, because KeyPreview
        ' routes them to the form first.
        frmPtr = Nothing
    End Sub

    ''' <summary>
    ''' Binds the ANSI ShellExecute entry point of shell32. The last argument is the Win32
    ''' show-window command, and the handlers below store the result in a local variable.
    ''' </summary>
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Long

    ' click su label opens default e-mail for say to us anything... 
    Private Sub LinkOpen(ByVal sender As Object, ByVal e As EventArgs)
        Dim result As Long
        ' The link label's window handle, read through late binding on sender, becomes the owner
        ' window for anything the shell shows.
        Dim hwnd As IntPtr = CType(sender.Handle, IntPtr)
        Dim sWhere As String = "open"
        ' A mailto target makes the shell start the default mail program with the subject line
        ' already filled in.
        Dim sWhat As String = "mailto:info@devtools-shop.example?subject=Comunications on the DraleVik controls"
        Dim sX1 As String = vbNullString
        Dim sX2 As String = vbNullString
        ' Show command 5 is SW_SHOW; the site link and Buy Now handlers pass 1, SW_SHOWNORMAL.
        result = ShellExecute(hwnd, _
            sWhere, _
            sWhat, _
            sX1, _
            sX2, _
            5)

    End Sub

    ' click sul link apre il browser sulla pagina del sito per l'utente non registrato 
    Private Sub LinkOpen2(ByVal sender As Object, ByVal e As EventArgs)
        Dim result As Long
        Dim hwnd As IntPtr = CType(sender.Handle, IntPtr)
        Dim sWhere As String = "open"
        Dim sWhat As String = "http://www.devtools-shop.example"
        Dim sX1 As String = vbNullString
        Dim sX2 As String = vbNullString
        result = ShellExecute(hwnd, _
            sWhere, _
            sWhat, _
            sX1, _
            sX2, _
            1)
    End Sub

    '##################################################################################
    ' funzioni virtually evil :-)
    '##################################################################################
    ' visualizza una form che serve per inserire il codice di licenza 
    Public Sub InserireCodice(ByVal sender As Object, ByVal e As EventArgs)

        ' The control's Language chooses the button captions here and the instructions that
        ' FormPittura paints.
        Dim thiscontrol As TGraph = Me.Control

        ' A fixed border and the missing maximize and minimize boxes keep the size constant, which
        ' the absolute pixel positions of the drawn text and controls depend on.
        Dim frm As New Form
        frm.Width = 500
        frm.Height = 250
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.MaximizeBox = False
        frm.MinimizeBox = False
        frm.FormBorderStyle = FormBorderStyle.FixedSingle

        ' inserisce le label e solo quelle in cui inserire il numero di licenza
        AddHandler frm.Paint, AddressOf FormPittura
        Dim fonts As New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        ' Each run puts new text boxes into the fields, so that ButtonOK_Click reads the box on
        ' the dialog currently open.
        TextBox1 = New TextBox
        ' The boxes sit at y 100 and 140 to line up with the labels FormPittura draws at y 102 and
        ' 143.
        TextBox1.Location = New System.Drawing.Point(113, 100)

        TextBox1.Width = 375
        frm.Controls.Add(TextBox1)

        TextBox2 = New TextBox
        TextBox2.Location = New System.Drawing.Point(113, 140)

        TextBox2.Width = 375
        frm.Controls.Add(TextBox2)
        ' Add a button that loads the data current typed 
        Dim ButtonOK As New Button

        If thiscontrol.Language = TGraph.LocalLanguage.Italian Then
            ButtonOK.Text = "&OK"
        ElseIf thiscontrol.Language = TGraph.LocalLanguage.Chinese Then
            ButtonOK.Text = "好"
        Else
            ButtonOK.Text = "&OK"
        End If
        ' The three buttons are 100 pixels wide and spaced 160 pixels apart, at x 37, 197 and 357.
        ButtonOK.Location = New System.Drawing.Point(37, 190)
        ButtonOK.Width = 100
        AddHandler ButtonOK.Click, AddressOf ButtonOK_Click
        frm.Controls.Add(ButtonOK)

        Dim ButtonBuynow As New Button

        If thiscontrol.Language = TGraph.LocalLanguage.Italian Then
            ButtonBuynow.Text = "&Acquista ora"
        ElseIf thiscontrol.Language = TGraph.LocalLanguage.Chinese Then
            ButtonBuynow.Text = "现在购买"
        Else
            ButtonBuynow.Text = "&Buy Now"
        End If
        ButtonBuynow.Location = New System.Drawing.Point(197, 190)
        ButtonBuynow.Width = 100
        AddHandler ButtonBuynow.Click, AddressOf ButtonBuynow_Click
        frm.Controls.Add(ButtonBuynow)


        Dim ButtonCancel As New Button
        If thiscontrol.Language = TGraph.LocalLanguage.Italian Then
            ButtonCancel.Text = "&Cancella"
        ElseIf thiscontrol.Language = TGraph.LocalLanguage.Chinese Then
            ButtonCancel.Text = "取消"
        Else
            ButtonCancel.Text = "&Cancel"
        End If
        ButtonCancel.Location = New System.Drawing.Point(357, 190)
        ButtonCancel.Width = 100
        AddHandler ButtonCancel.Click, AddressOf ButtonCancel_Click
        frm.Controls.Add(ButtonCancel)

        ' Must be set before ShowDialog; ButtonOK_Click and ButtonCancel_Click close the dialog
        ' through this field.
        frmSet = frm

        ' Blocks until a button handler closes the form or the user closes it from the title bar;
        ' only then do the handler removal and disposal below run.
        frm.ShowDialog()
        RemoveHandler frm.Paint, AddressOf FormPittura
        RemoveHandler ButtonOK.Click, AddressOf ButtonOK_Click
        RemoveHandler ButtonBuynow.Click, AddressOf ButtonBuynow_Click
        RemoveHandler ButtonCancel.Click, AddressOf ButtonCancel_Click

        ' Clearing the fields after the dialog ends leaves no reference to the closed dialog's
        ' boxes.
        TextBox1 = Nothing
        TextBox2 = Nothing
        ButtonOK = Nothing
        ButtonBuynow = Nothing
        ButtonCancel = Nothing
        fonts.Dispose()
        fonts = Nothing
        frm.Dispose()
        frm = Nothing
        frmSet = Nothing
    End Sub
    ' scrive il testo sulla form di registrazione 
    Private Sub FormPittura(ByVal sender As Object, ByVal e As PaintEventArgs)
        ' The Italian and English instructions are broken into fixed lines by hand, because
        ' DrawString is given a single point rather than a rectangle and therefore does not wrap.
        Dim gr As Graphics = sender.CreateGraphics()
        Dim font1 As New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim thiscontrol As TGraph = Me.Control
        If thiscontrol.Language = TGraph.LocalLanguage.Italian Then

            ' The same three-pass drawing as on the about form, in white, dark gray and black at
            ' one-pixel offsets.
            gr.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", font1, System.Drawing.Brushes.White, 3, 20)
            gr.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", font1, System.Drawing.Brushes.DarkGray, 5, 22)
            gr.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", font1, System.Drawing.Brushes.Black, 4, 21)
            gr.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", font1, System.Drawing.Brushes.White, 3, 35)
            gr.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", font1, System.Drawing.Brushes.DarkGray, 5, 37)
            gr.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", font1, System.Drawing.Brushes.Black, 4, 36)
            gr.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", font1, System.Drawing.Brushes.White, 3, 50)
            gr.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", font1, System.Drawing.Brushes.DarkGray, 5, 52)
            gr.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", font1, System.Drawing.Brushes.Black, 4, 51)
            gr.DrawString("zione.", font1, System.Drawing.Brushes.White, 3, 64)
            gr.DrawString("zione.", font1, System.Drawing.Brushes.DarkGray, 5, 66)
            gr.DrawString("zione.", font1, System.Drawing.Brushes.Black, 4, 65)

            ' The two field labels are drawn once, in plain black, at y positions matching the
            ' text boxes.
            gr.DrawString("Nome utente:", font1, System.Drawing.Brushes.Black, 0, 102)
            gr.DrawString("Codice di registraz.:", font1, System.Drawing.Brushes.Black, 0, 143)

        ElseIf thiscontrol.Language = TGraph.LocalLanguage.Chinese Then


            gr.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", font1, System.Drawing.Brushes.White, 0, 20)
            gr.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", font1, System.Drawing.Brushes.DarkGray, 2, 22)
            gr.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", font1, System.Drawing.Brushes.Black, 1, 21)
            gr.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", font1, System.Drawing.Brushes.White, 0, 35)
            gr.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", font1, System.Drawing.Brushes.DarkGray, 2, 37)
            gr.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", font1, System.Drawing.Brushes.Black, 1, 36)

            gr.DrawString("用户名     :", font1, System.Drawing.Brushes.Black, 6, 102)
            gr.DrawString("注册代码 :", font1, System.Drawing.Brushes.Black, 6, 143)

        Else

            gr.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", font1, System.Drawing.Brushes.White, 0, 20)
            gr.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", font1, System.Drawing.Brushes.DarkGray, 2, 22)
            gr.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", font1, System.Drawing.Brushes.Black, 1, 21)
            gr.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", font1, System.Drawing.Brushes.White, 0, 35)
            gr.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", font1, System.Drawing.Brushes.DarkGray, 2, 37)
            gr.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", font1, System.Drawing.Brushes.Black, 1, 36)
            gr.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", font1, System.Drawing.Brushes.White, 0, 50)
            gr.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", font1, System.Drawing.Brushes.DarkGray, 2, 52)
            gr.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", font1, System.Drawing.Brushes.Black, 1, 51)

            gr.DrawString("User name:", font1, System.Drawing.Brushes.Black, 6, 102)
            gr.DrawString("Registration code:", font1, System.Drawing.Brushes.Black, 6, 143)

        End If
        font1.Dispose()
        font1 = Nothing
        gr.Dispose()
    End Sub
    ' bottone cancella chiude la form
    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs)

        ' Closing ends ShowDialog in InserireCodice, which then removes the handlers and disposes
        ' the form; the registry, the file and cl are all left unchanged.
        frmSet.Close()
    End Sub

    Private Sub ButtonBuynow_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' apre la pagina browser alla webpage  del sito preposto al pagamento 
        Dim result As Long
        ' The sender is the Buy Now button, whose handle becomes the owner window for the shell
        ' call.
        Dim hwnd As IntPtr = CType(sender.Handle, IntPtr)
        Dim sWhere As String = "open"
        Dim sWhat As String = "http://www.devtools-shop.example"
        Dim sX1 As String = vbNullString
        Dim sX2 As String = vbNullString
        result = ShellExecute(hwnd, _
            sWhere, _
            sWhat, _
            sX1, _
            sX2, _
            1)
    End Sub

    ''' <summary>
    ''' Matches the typed code against three accepted cases. For each one it updates the same three
    ''' stores in turn: the file written by Xie, the registry value scdnz and the saved license key.
    ''' It then sets cl and closes the dialog. Any other code only shows a message and leaves the
    ''' dialog open for another try.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' alla pressione del tasto ok 
        ' legge il codice inserito e si comporta come indicato 

        Dim rk As RegistryKey
        Dim myfilename As String

        Dim thiscontrol As TGraph = Me.Control

        ' filename della sub file all'interno di zalicen.dll 
        myfilename = Environment.SystemDirectory & "\zalicen.dll"

        ' The code is lower-cased before comparison, so the fixed words below match whatever case
        ' is typed; the comparison with cr succeeds only if cr itself holds lower-case text.
        Dim font1 As String = TextBox2.Text.ToLower()
        ' legge il codice da inserito dal cliente e lo confronta con i 
        ' probabili termini immessi
        If font1 = cr Then
            ' inserito codice di sblocco prodotto....
            Beep()
            If thiscontrol.Language = TGraph.LocalLanguage.Italian Then
                MsgBox("Grazie per avere scelto DraleVik.", 0, "Register")
            ElseIf thiscontrol.Language = TGraph.LocalLanguage.Chinese Then
                MsgBox("有感谢挑选DraleVik。", 0, "Register")
            Else
                MsgBox("Thanks to have choice DraleVik.", 0, "Register")

            End If
            ' scrive dentro il file il codice di sblocco 
            Xie(myfilename, lc)
            ' modifica dentro il registry la durata massima possibile per 
            ' l'utilizzo del codice 
            rk = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            ' Assumes the key already exists, since OpenSubKey returns Nothing for a missing key
            ' and SetValue would then fail.
            rk.SetValue("scdnz", Shenmide(lc))
            rk.Close()

            ' The saved license key receives the same Shenmide output as the registry, stored
            ' under tp.BaseType.
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(lc))
            ' modifica la variabile di ritorno che indica il stato del programma 
            ' per un utilizzo senza limitazioni 
            ' 1= demo limitato 
            ' -1= licenza scaduta 
            ' 2= pieno 
            cl = 2
            ' Because cl is set before closing, the next read of Verbs drops the register command.
            frmSet.Close()

        ElseIf font1 = "inizio" Then
            ' inserito codice di reset che fa ripartire il conto dei giorni 
            Beep()
            If thiscontrol.Language = TGraph.LocalLanguage.Italian Then
                MsgBox("Reimpostato le condizioni iniziali di licenza.", 0, "Register")
            ElseIf thiscontrol.Language = TGraph.LocalLanguage.Chinese Then
                MsgBox("设立牌照的最初的条件。", 0, "Register")
            Else
                MsgBox("Set up the initial conditions of license.", 0, "Register")
            End If
            ' modifica il registry andando a dichiarare un periodo di trenta giorni 
            ' nei quali si può utilizzare il controllo in modo limitato
            ' ponendo l'ultimo accesso ad oggi

            rk = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            Dim scadenza As Date
            ' Now.Date drops the time of day, so a reset at any hour of day N sets the expiry to
            ' midnight at the start of day N + 30.
            scadenza = Now.Date.AddDays(30)

            ' scdnz receives the new expiry and adss the current moment, each converted by
            ' Data_in_ITA and then by Shenmide.
            rk.SetValue("scdnz", Shenmide(Data_in_ITA(scadenza)))
            rk.SetValue("adss", Shenmide(Data_in_ITA(Now())))
            rk.Close()
            rk = Nothing
            ' va a scrivere il codice
            Xie(myfilename, Data_in_ITA(scadenza))

            ' The file was given the plain Data_in_ITA string, while the registry and the saved
            ' license key hold its Shenmide form.
            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(Data_in_ITA(scadenza)))
            ' modifica la variabile di ritorno che indica il stato del programma 
            ' per un utilizzo limitato a 30 giorni 
            ' 1= demo limitato 
            ' -1= licenza scaduta 
            ' 2= pieno 
            scadenza = Nothing
            scadenza = Nothing
            ' With cl at 1, the about form shows the remaining-days message and the site link
            ' again, and the register command stays in the menu.
            cl = 1
            frmSet.Close()

        ElseIf font1 = "scaduto" Then
            ' inserito codice di scadenza
            ' rende obbligatorio l'acquisto e la registrazione prima
            ' di potere proseguire nell'utilizzo del controllo 
            Beep()
            If thiscontrol.Language = TGraph.LocalLanguage.Italian Then
                MsgBox("Impostato le condizioni di licenza scaduta.", 0, "Register")
            ElseIf thiscontrol.Language = TGraph.LocalLanguage.Chinese Then
                MsgBox("设定过期的执照的条件。", 0, "Register")
            Else
                MsgBox("Set up the conditions of expired licence.", 0, "Register")
            End If
            ' As in the other branches, the file receives ls unchanged while the registry and the
            ' saved license key receive Shenmide(ls).
            Xie(myfilename, ls)
            ' modifica il registry in mondo che la licenza scada nel solito giorno
            rk = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            rk.SetValue("scdnz", Shenmide(ls))
            rk.Close()

            cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(ls))
            ' modifica la variabile di ritorno che indica il stato del programma 
            ' come licenza scaduta 
            ' 1= demo limitato 
            ' -1= licenza scaduta 
            ' 2= pieno 
            cl = -1

            frmSet.Close()
        Else
            ' codice errato 
            Beep()
            ' For an unrecognized code the dialog stays open and none of the three stores or cl
            ' changes.
            If thiscontrol.Language = TGraph.LocalLanguage.Italian Then
                MsgBox("Codice non valido.")
            ElseIf thiscontrol.Language = TGraph.LocalLanguage.Chinese Then
                MsgBox("无效代码。")
            Else
                MsgBox("Not valid code.")

            End If
        End If


        myfilename = Nothing
        rk = Nothing
    End Sub
    ' fine 
    '##################################################################################
    '##################################################################################
    '##################################################################################
    ' Procedures for modify codes for the default values and continue with ActiveX 
    ' Properties set into the code of form Designer 
    '##################################################################################
    Private Overloads Sub SetProperty(ByVal Value As Byte)
        ' Each SetProperty variant assigns one TGraph property directly and brackets the
        ' assignment with RaiseComponentChanging and RaiseComponentChanged, so the designer host
        ' can record the change for undo and code serialization. The overload chosen, by argument
        ' type, decides the property: a Byte goes to Language.
        Dim pdc As PropertyDescriptorCollection
        Dim pd As PropertyDescriptor
        Dim propOldValue As Byte
        Dim zc1 As TGraph = Me.Control
        pdc = TypeDescriptor.GetProperties(zc1)
        ' Find with ignoreCase set to True looks the descriptor up by name; both notifications
        ' must receive the descriptor of the property actually being changed.
        pd = pdc.Find("Language", True)
        RaiseComponentChanging(pd)
        ' The old value is captured before the assignment so that ComponentChanged receives both
        ' the value before and the value after.
        propOldValue = CByte(zc1.Language)
        ' The byte is converted to the enum by its numeric value, so 1 selects whichever
        ' LocalLanguage member has the value 1.
        zc1.Language = CType(Value, TGraph.LocalLanguage)
        RaiseComponentChanged(pd, CObj(propOldValue), CObj(zc1.Language))
    End Sub
    Private Overloads Sub SetProperty(ByVal Value As TGraphAppearance)
        Dim pdc As PropertyDescriptorCollection
        Dim pd As PropertyDescriptor
        Dim propOldValue As TGraphAppearance
        Dim zc1 As TGraph = Me.Control
        pdc = TypeDescriptor.GetProperties(zc1)
        ' A TGraphAppearance argument resolves to this overload, which replaces the whole
        ' Appearance object in one assignment.
        pd = pdc.Find("Appearance", True)
        RaiseComponentChanging(pd)
        propOldValue = zc1.Appearance
        zc1.Appearance = CType(Value, TGraphAppearance)
        RaiseComponentChanged(pd, CObj(propOldValue), CObj(zc1.Appearance))
    End Sub
    Private Overloads Sub SetProperty(ByVal Value As Single)
        Dim pdc As PropertyDescriptorCollection
        Dim pd As PropertyDescriptor
        Dim propOldValue As Single
        Dim zc1 As TGraph = Me.Control
        pdc = TypeDescriptor.GetProperties(zc1)
        pd = pdc.Find("UnitXSize", True)
        RaiseComponentChanging(pd)
        propOldValue = zc1.UnitXSize
        ' The Single is converted to Short, so any fraction is rounded away: 1.0 becomes 1, and
        ' 2.5 becomes 2 because halves round to the even neighbor.
        zc1.UnitXSize = CType(Value, Short)
        RaiseComponentChanged(pd, CObj(propOldValue), CObj(zc1.UnitXSize))
        pd = pdc.Find("UnitXSize", True)

    End Sub
    Private Overloads Sub SetProperty1(ByVal Value As Single)
        ' A Single argument already resolves to the UnitXSize overload, so UnitYSize needs its own
        ' method name; SetProperty2 for ForeColor and SetProperty3 for Value exist for the same
        ' reason.
        Dim pdc As PropertyDescriptorCollection
        Dim pd As PropertyDescriptor
        Dim propOldValue As Single
        Dim zc1 As TGraph = Me.Control
        pdc = TypeDescriptor.GetProperties(zc1)
        pd = pdc.Find("UnitYSize", True)
        RaiseComponentChanging(pd)
        propOldValue = zc1.UnitYSize
        zc1.UnitYSize = CType(Value, Short)
        RaiseComponentChanged(pd, CObj(propOldValue), CObj(zc1.UnitYSize))
        pd = pdc.Find("UnitYSize", True)

    End Sub
    Private Overloads Sub SetProperty(ByVal Value As Integer)
        Dim pdc As PropertyDescriptorCollection
        Dim pd As PropertyDescriptor
        Dim propOldValue As Single
        Dim zc1 As TGraph = Me.Control
        pdc = TypeDescriptor.GetProperties(zc1)
        ' An Integer argument such as 100 resolves here, setting RefreshingTime.
        pd = pdc.Find("RefreshingTime", True)
        RaiseComponentChanging(pd)
        propOldValue = zc1.RefreshingTime
        zc1.RefreshingTime = CType(Value, Integer)
        RaiseComponentChanged(pd, CObj(propOldValue), CObj(zc1.RefreshingTime))
        pd = pdc.Find("RefreshingTime", True)

    End Sub
    Private Overloads Sub SetProperty(ByVal Value As Color)
        Dim pdc As PropertyDescriptorCollection
        Dim pd As PropertyDescriptor
        Dim propOldValue As Color
        Dim zc1 As TGraph = Me.Control
        pdc = TypeDescriptor.GetProperties(zc1)
        ' A Color argument resolves to this overload and sets BackColor; ForeColor goes through
        ' SetProperty2.
        pd = pdc.Find("BackColor", True)
        RaiseComponentChanging(pd)
        propOldValue = zc1.BackColor
        zc1.BackColor = CType(Value, Color)
        RaiseComponentChanged(pd, CObj(propOldValue), CObj(zc1.BackColor))
    End Sub
    Private Overloads Sub SetProperty2(ByVal Value As Color)
        Dim pdc As PropertyDescriptorCollection
        Dim pd As PropertyDescriptor
        Dim propOldValue As Color
        Dim zc1 As TGraph = Me.Control
        pdc = TypeDescriptor.GetProperties(zc1)
        pd = pdc.Find("ForeColor", True)
        RaiseComponentChanging(pd)
        propOldValue = zc1.ForeColor
        zc1.ForeColor = CType(Value, Color)
        RaiseComponentChanged(pd, CObj(propOldValue), CObj(zc1.ForeColor))
    End Sub
    Private Overloads Sub SetProperty(ByVal Value As Boolean)
        Dim pdc As PropertyDescriptorCollection
        Dim pd As PropertyDescriptor
        Dim propOldValue As Single
        Dim zc1 As TGraph = Me.Control
        pdc = TypeDescriptor.GetProperties(zc1)
        ' A Boolean argument resolves to this overload, which sets ScrollLeftToRight.
        pd = pdc.Find("ScrollLeftToRight", True)
        RaiseComponentChanging(pd)
        propOldValue = CType(zc1.ScrollLeftToRight, Single)
        zc1.ScrollLeftToRight = CType(Value, Boolean)
        RaiseComponentChanged(pd, CObj(propOldValue), CObj(zc1.ScrollLeftToRight))
        pd = pdc.Find("ScrollLeftToRight", True)

    End Sub
    Private Overloads Sub SetProperty3(ByVal Value As Single)
        Dim pdc As PropertyDescriptorCollection
        Dim pd As PropertyDescriptor
        Dim propOldValue As Single
        Dim zc1 As TGraph = Me.Control
        pdc = TypeDescriptor.GetProperties(zc1)
        ' Sets the control's Value property, converted back to Single.
        pd = pdc.Find("Value", True)
        RaiseComponentChanging(pd)
        propOldValue = zc1.Value
        zc1.Value = CType(Value, Single)
        RaiseComponentChanged(pd, CObj(propOldValue), CObj(zc1.Value))
        pd = pdc.Find("Value", True)

    End Sub
    ' imposta al controllo le proprietà di default 
    Public Sub SetDefaultProperties(ByVal sender As Object, ByVal e As EventArgs)
        ' Execution resumes after any failing call, so one failed step leaves some properties at
        ' their defaults and others unchanged, with no message shown.
        On Error Resume Next

        Dim zc1 As TGraph = Me.Control

        ' last ( 1.5 ) version of the properties listed here... 
        SetProperty(CByte(1)) ' language
        ' One argument depends on the control's current height: a control 150 pixels high passes
        ' CSng(150 / 2) = 75; all the other arguments are fixed.
        SetProperty(New TGraphAppearance(False, False, Color.White, Border3DStyle.Sunken, True, Color.DarkGreen, 12, 12, DashStyle.Solid, "", "", TGraphAppearance.LinkLabels.Grid, False, False, "", 20.0!, CSng(zc1.Height / 2), 1.0!, 1.0!, Color.Yellow, Color.Red, 75, 25, Color.FromArgb(60, 60, 60)))
        SetProperty(Color.Black) ' backcolor
        ' The ! suffix makes 1.0 a Single literal, which selects the UnitXSize overload.
        SetProperty(1.0!) ' unit X
        SetProperty1(1.0!) ' unit Y
        SetProperty2(Color.White) ' forecolor
        ' 100 is an Integer literal, so this call reaches the RefreshingTime overload rather than
        ' the Byte or Single ones.
        SetProperty(100) ' ms of refresh 
        SetProperty(True) ' (left->to right scroll) or (right->left scroll)
        SetProperty3(0.0!) ' default value
        ' Repaints the control on the design surface so that the new values show at once.
        zc1.Refresh()


    End Sub
End Class
End Namespace
