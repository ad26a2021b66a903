' Provides the design-time designer for the PushButton control: a verb menu, captioned in the
' control's Language, that opens a property wizard, resets defaults, shows a registration dialog
' and shows an about box. Each verb builds a modal Form in code, wires handlers, calls ShowDialog,
' and after the dialog returns removes the handlers and clears the fields it used. The wizard
' copies the designed control into a preview PushButton kept in objPushButton1. Its combo and
' color handlers write each edit to both the preview and the designed control; when the dialog
' closes, the Set* helpers push the preview's values through the designer's change notifications.
' The about and registration paths read and write registry values and a file, and branch on
' Varie.cl.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Drawing2D
Imports System.Reflection

Namespace DraleVik
''' <summary>
''' The Designer attribute names ParentControlDesigner together with this type, while the class
''' itself derives from ControlDesigner. Members below reach the designed PushButton by assigning
''' the inherited Control property to a PushButton variable, so Control must hold a PushButton
''' whenever they run.
''' </summary>
<System.ComponentModel.Designer("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(PushButtonControlDesigner))> Friend Class PushButtonControlDesigner
    Inherits System.Windows.Forms.Design.ControlDesigner
#Region "Variables"
    ''' <summary>
    ''' Holds the about form while it is open, so the picture click handlers can close it even
    ''' though their sender is a PictureBox. frmAbout and the close handlers set it back to Nothing.
    ''' </summary>
    Public frmPtr As Form
    ''' <summary>
    ''' Web link label, created in frmAbout only when Varie.cl is 1 or -1. DrawBorderText sets its
    ''' Top and Left during each paint, in the same two cases.
    ''' </summary>
    Dim acq As LinkLabel
    ''' <summary>
    ''' Registration form while InserireCodice's dialog is open. OK_Click and Cel_Click close the
    ''' form through this field because their sender is a button.
    ''' </summary>
    Dim frmRPtr As Form
    ''' <summary>
    ''' User-name box on the registration form. InserireCodice replaces this instance with a new one
    ''' each time it opens the dialog and sets it to Nothing afterwards.
    ''' </summary>
    Dim txbUtente As New TextBox
    ''' <summary>
    ''' Code box on the registration form, read by OK_Click. Like txbUtente, it is recreated for
    ''' each dialog and cleared when the dialog ends.
    ''' </summary>
    Dim txbCode As New TextBox
#End Region

#Region "Verbs"
    ''' <summary>
    ''' Rebuilt on every read. Captions come from the designed control's Language: Italian, Chinese,
    ''' or English for any other value. Each caption is bound to its handler. Example: with Varie.cl
    ''' equal to 2 the list holds three verbs (wizard, defaults, about); with any other cl value the
    ''' register verb is inserted third, giving four.
    ''' </summary>
    Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection
        Get
            Dim colVerbs As New DesignerVerbCollection
            ' Set here so that DrawBorderText, which paints the about form opened from this menu,
            ' uses this text as the large centred title.
            Varie.NomeControllo = "PushButton"
            Dim wizid, defid, regid, aboutid As String
            Dim Pulsante As PushButton
            Pulsante = Control
            If Pulsante.Language = PushButton.LocalLanguage.Italian Then
                wizid = "Wizard"
                defid = "Proprietà di default"
                regid = "Registrazione"
                aboutid = "Informazione su..."
            ElseIf Pulsante.Language = PushButton.LocalLanguage.Chinese Then
                wizid = "特性的公式化"
                defid = "缺省的特征"
                regid = "记数器"
                aboutid = "关于"
            Else
                wizid = "Wizard"
                defid = "Set default properties"
                regid = "Register"
                aboutid = "About"
            End If
            colVerbs.Add(New DesignerVerb(wizid, AddressOf InitProperties))
            colVerbs.Add(New DesignerVerb(defid, AddressOf SetDefaultProperties))
            ' The register verb is left out only when Varie.cl equals 2. That is the value
            ' OK_Click stores after the code box matches Varie.cr.
            If Varie.cl <> 2 Then colVerbs.Add(New DesignerVerb(regid, AddressOf InserireCodice))
            colVerbs.Add(New DesignerVerb(aboutid, AddressOf frmAbout))
            Return colVerbs
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Builds and shows a borderless about box as a modal dialog. Its two images come from embedded
    ''' manifest resources; if a name does not match, GetManifestResourceStream returns Nothing and
    ''' the Bitmap constructor throws. All text is painted by DrawBorderText rather than placed in
    ''' labels. After ShowDialog returns, the handlers are detached, the form is disposed, the
    ''' streams are closed and the fields are cleared.
    ''' </summary>
    Public Sub frmAbout(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frm As New Form
        frm.Text = "About PushButton control"
        frm.Width = 620
        frm.Height = 351
        ' KeyPreview lets the form receive KeyDown even when a child control has focus, so
        ' formAboutKeyDown closes the box whatever key is pressed.
        frm.KeyPreview = True
        ' With no border there is no caption bar or close box. Clicking the form or either
        ' picture, or pressing a key, are the ways this dialog closes.
        frm.FormBorderStyle = FormBorderStyle.None
        frm.StartPosition = FormStartPosition.CenterScreen

        Dim btn As LinkLabel
        Dim picLogo As New PictureBox
        Dim picLogo2 As PictureBox
        Dim asm As Assembly

        asm = System.Reflection.Assembly.GetExecutingAssembly()

        ' Manifest resource names are the default namespace followed by the file name. Renaming
        ' the image or the root namespace requires changing this string and the logo string below.
        Dim strResource As String = "DraleVik.About.gif"
        Dim AboutStream As System.IO.Stream = asm.GetManifestResourceStream(strResource)

        ' The left picture takes 250 of the 620 pixel form width. The text drawn by DrawBorderText
        ' and the centring of the link below are measured from x = 250.
        picLogo.Width = 250
        picLogo.Height = 350
        picLogo.Top = 1
        picLogo.Left = 1
        picLogo.Image = New Bitmap(AboutStream)
        frm.Controls.Add(picLogo)
        ' frmPtr is assigned before the picture handlers can run, because fchiudiFormAbout and
        ' chiudiFormAbout close the form through it.
        frmPtr = frm
        AddHandler picLogo.Click, AddressOf fchiudiFormAbout
        picLogo2 = New PictureBox
        Dim strResourceLogo As String = "DraleVik.Logo.gif"
        Dim LogoStream As System.IO.Stream = asm.GetManifestResourceStream(strResourceLogo)
        picLogo2.Width = 46
        picLogo2.Height = 45
        picLogo2.Top = 35
        picLogo2.Left = 280
        picLogo2.Image = New Bitmap(LogoStream)
        picLogo2.Refresh()
        frm.Controls.Add(picLogo2)
        AddHandler picLogo2.Click, AddressOf chiudiFormAbout
        ' add lindLabel
        btn = New LinkLabel
        Dim f As Font
        f = New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Point)
        btn.Font = f
        btn.Text = "info@controlvendor.example"
        btn.AutoSize = True
        btn.Top = 190
        ' Centres the label over the area to the right of the picture. For a 620-pixel form and a
        ' label 250 wide, Left = (620 + 250 - 250) / 2 = 310.
        btn.Left = CInt((frm.Width + 250 - btn.Width) / 2)
        btn.LinkColor = Color.Blue
        btn.ActiveLinkColor = Color.Red
        frm.Controls.Add(btn)
        ' Paint runs on every repaint of the form, so the embossed text is redrawn whenever the
        ' box is uncovered.
        AddHandler frm.Paint, AddressOf DrawBorderText
        AddHandler frm.Click, AddressOf fclose
        AddHandler frm.KeyDown, AddressOf formAboutKeyDown
        AddHandler btn.Click, AddressOf linkclickIT
        ' Same condition as the branches in DrawBorderText that position acq. For any other cl
        ' value no web link exists, and acq is never touched during paint.
        If Varie.cl = 1 Or Varie.cl = -1 Then
            ' add lindLabel ( web link)
            acq = New LinkLabel
            Dim f1 As Font
            f1 = New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Point)
            acq.Font = f1
            acq.Text = "www.controlvendor.example"
            acq.AutoSize = True
            acq.LinkColor = Color.Blue
            acq.ActiveLinkColor = Color.Red
            AddHandler acq.Click, AddressOf linkclickEN
            frm.Controls.Add(acq)
        End If
        ' ShowDialog blocks until one of the close handlers runs. Everything after this call is
        ' cleanup of the objects created above.
        frm.ShowDialog()
        RemoveHandler frm.Paint, AddressOf DrawBorderText
        RemoveHandler frm.Click, AddressOf fclose
        RemoveHandler frm.KeyDown, AddressOf formAboutKeyDown
        RemoveHandler picLogo.Click, AddressOf fchiudiFormAbout
        RemoveHandler picLogo2.Click, AddressOf chiudiFormAbout
        RemoveHandler btn.Click, AddressOf linkclickIT
        frm.Dispose()
        AboutStream.Close()
        LogoStream.Close()
        f.Dispose()
        f = Nothing
        frm = Nothing
        btn = Nothing
        ' Repeats the creation test, so RemoveHandler runs only when acq was created and wired in
        ' this call.
        If Varie.cl = 1 Or Varie.cl = -1 Then
            RemoveHandler acq.Click, AddressOf linkclickEN
            acq = Nothing
        End If
        picLogo = Nothing
        AboutStream = Nothing
        frmPtr = Nothing
    End Sub
    Private Sub DrawBorderText(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Nome As String = "FenteTro Tools™1.91"
        Dim Pulsante As PushButton
        Pulsante = Control
        Dim g As Graphics
        ' Uses a Graphics created from the sender form, which this method owns and disposes at its
        ' end, instead of the one supplied in e.
        g = sender.CreateGraphics()
        Dim f1 As New Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Point)
        g.DrawString(Nome, f1, Brushes.White, 327, 41)
        g.DrawString(Nome, f1, Brushes.DarkGray, 329, 43)
        g.DrawString(Nome, f1, Brushes.Blue, 328, 42)
        f1.Dispose()
        f1 = Nothing
        Dim f2 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
        g.DrawString("All rights reserved", f2, Brushes.White, 361, 74)
        g.DrawString("All rights reserved", f2, Brushes.DarkGray, 363, 76)
        g.DrawString("All rights reserved", f2, Brushes.Black, 362, 75)
        f2.Dispose()
        f2 = Nothing
        Dim f As New Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Point)
        ' Centres the name within the 370 pixels to the right of the picture. If the measured
        ' width is 170, center = (370 - 170) / 2 = 100 and x = 250 + 100 = 350.
        Dim o As SizeF = g.MeasureString(Varie.NomeControllo, f)
        Dim center As Single = (370 - o.Width) / 2
        Dim x As Single = 250 + center
        g.DrawString(Varie.NomeControllo, f, Brushes.White, x, 109)
        g.DrawString(Varie.NomeControllo, f, Brushes.DarkGray, x + 2, 111)
        g.DrawString(Varie.NomeControllo, f, Brushes.Brown, x + 1, 110)
        f.Dispose()
        f = Nothing
        Dim f1_0 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
        g.DrawString("Copyright © 2007", f1_0, Brushes.White, 367, 159)
        g.DrawString("Copyright © 2007", f1_0, Brushes.DarkGray, 369, 161)
        g.DrawString("Copyright © 2007", f1_0, Brushes.Red, 368, 160)
        f1_0.Dispose()
        f1_0 = Nothing
        If Pulsante.Language = PushButton.LocalLanguage.Italian Then
            If Varie.cl = 1 Then
                Dim ft As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("Copia di valutazione", ft, Brushes.White, 300, 235)
                g.DrawString("Copia di valutazione", ft, Brushes.DarkGray, 302, 237)
                g.DrawString("Copia di valutazione", ft, Brushes.Crimson, 301, 236)
                ft.Dispose()
                ft = Nothing
                Dim ft0 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                Dim StrDay As String
                ' Remaining days are counted from today's date, passed through Varie.Data_in_ITA
                ' and CDate, to the value returned by GetReg("scdnz") converted with CDate.
                ' DateDiff gives a negative count once that date has passed, and CDate throws if
                ' either string cannot be parsed as a date.
                StrDay = CStr(DateDiff(DateInterval.Day, CDate(Varie.Data_in_ITA(Now)), CDate(GetReg("scdnz")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
                g.DrawString("Ti rimangono " & StrDay & " giorni di prova", ft0, Brushes.White, 313, 270)
                g.DrawString("Ti rimangono " & StrDay & " giorni di prova", ft0, Brushes.DarkGray, 315, 272)
                g.DrawString("Ti rimangono " & StrDay & " giorni di prova", ft0, Brushes.Black, 314, 271)
                g.DrawString("Acquista la licenza presso:", ft0, Brushes.White, 264, 295)
                g.DrawString("Acquista la licenza presso:", ft0, Brushes.DarkGray, 266, 297)
                g.DrawString("Acquista la licenza presso:", ft0, Brushes.Purple, 265, 296)
                ' Top 295 puts the link on the same row as the purchase caption drawn just above.
                ' Left is 284 plus a measured caption width.
                acq.Top = 295
                acq.Left = CSng(284 + g.MeasureString("Buys the licence near:", ft0).Width)
                ft0.Dispose()
                ft0 = Nothing
            End If
            ' The expired branch reuses the purchase caption and link placement from the
            ' evaluation branch, but shows a 20-point notice instead of the day count.
            If Varie.cl = -1 Then
                Dim ft1 As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("LA TUA LICENZA E' SCADUTA", ft1, Brushes.White, 285, 265)
                g.DrawString("LA TUA LICENZA E' SCADUTA", ft1, Brushes.DarkGray, 287, 267)
                g.DrawString("LA TUA LICENZA E' SCADUTA", ft1, Brushes.Black, 286, 266)
                ft1.Dispose()
                ft1 = Nothing
                Dim ft2 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("Acquista la licenza presso:", ft2, Brushes.White, 264, 295)
                g.DrawString("Acquista la licenza presso:", ft2, Brushes.DarkGray, 266, 297)
                g.DrawString("Acquista la licenza presso:", ft2, Brushes.Purple, 265, 296)
                acq.Top = 295
                acq.Left = CSng(284 + g.MeasureString("Buys the licence near:", ft2).Width)
                ft2.Dispose()
                ft2 = Nothing
            End If
        ElseIf Pulsante.Language = PushButton.LocalLanguage.Chinese Then
            If Varie.cl = 1 Then
                Dim ft As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("评估拷贝", ft, Brushes.White, 368, 235)
                g.DrawString("评估拷贝", ft, Brushes.DarkGray, 370, 237)
                g.DrawString("评估拷贝", ft, Brushes.Crimson, 369, 236)
                ft.Dispose()
                ft = Nothing
                Dim ft0 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                Dim StrDay As String
                ' Unlike the other two languages, this branch truncates the target date to its
                ' date part before the day difference is taken.
                StrDay = CStr(DateDiff(DateInterval.Day, CDate(Varie.Data_in_ITA(Now)), CDate(GetReg("scdnz")).Date, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
                g.DrawString("他们保留 " & StrDay & " 几天测试", ft0, Brushes.White, 342, 270)
                g.DrawString("他们保留 " & StrDay & " 几天测试", ft0, Brushes.DarkGray, 344, 272)
                g.DrawString("他们保留 " & StrDay & " 几天测试", ft0, Brushes.Black, 343, 271)
                ft0.Dispose()
                ft0 = Nothing
                Dim ft1 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("买执照近 :", ft1, Brushes.White, 316, 295)
                g.DrawString("买执照近 :", ft1, Brushes.DarkGray, 318, 297)
                g.DrawString("买执照近 :", ft1, Brushes.Purple, 317, 296)
                acq.Top = 295
                ' Left follows the measured caption width plus a gap: a caption 90 pixels wide
                ' gives 320 + 90 + 10 = 420.
                acq.Left = CSng(320 + g.MeasureString("买执照近 :", ft1).Width + 10)
                ft1.Dispose()
                ft1 = Nothing
            End If
            If Varie.cl = -1 Then
                Dim ft As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("您的执照到期", ft, Brushes.White, 352, 265)
                g.DrawString("您的执照到期", ft, Brushes.DarkGray, 354, 267)
                g.DrawString("您的执照到期", ft, Brushes.Black, 353, 266)
                ft.Dispose()
                ft = Nothing
                Dim ft0 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("买执照近:", ft0, Brushes.White, 316, 295)
                g.DrawString("买执照近:", ft0, Brushes.DarkGray, 318, 297)
                g.DrawString("买执照近:", ft0, Brushes.Purple, 317, 296)
                acq.Top = 295
                acq.Left = CSng(320 + g.MeasureString("买执照近:", ft0).Width + 10)
                ft0.Dispose()
                ft0 = Nothing
            End If
        Else
            ' English, and any Language other than Italian or Chinese, lands in this branch,
            ' matching the caption choice in Verbs.
            If Varie.cl = 1 Then
                Dim ft As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("Evaluation copy", ft, Brushes.White, 325, 235)
                g.DrawString("Evaluation copy", ft, Brushes.DarkGray, 327, 237)
                g.DrawString("Evaluation copy", ft, Brushes.Crimson, 326, 236)
                ft.Dispose()
                ft = Nothing
                Dim ft0 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                Dim StrDay As String
                StrDay = CStr(DateDiff(DateInterval.Day, CDate(Varie.Data_in_ITA(Now)), CDate(GetReg("scdnz")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
                g.DrawString("They remain " & StrDay & " days of test", ft0, Brushes.White, 325, 270)
                g.DrawString("They remain " & StrDay & " days of test", ft0, Brushes.DarkGray, 327, 272)
                g.DrawString("They remain " & StrDay & " days of test", ft0, Brushes.Black, 326, 271)
                ft0.Dispose()
                ft0 = Nothing
                Dim ft1 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("Buys the licence near:", ft1, Brushes.White, 286, 295)
                g.DrawString("Buys the licence near:", ft1, Brushes.DarkGray, 288, 297)
                g.DrawString("Buys the licence near:", ft1, Brushes.Purple, 287, 296)
                acq.Top = 295
                ' With a caption measured at 180 pixels, Left = 270 + 180 + 10 = 460, just past
                ' the caption's right edge.
                acq.Left = CSng(270 + g.MeasureString("Buys the licence near:", ft1).Width + 10)
                ft1.Dispose()
                ft1 = Nothing
            End If
            If Varie.cl = -1 Then
                Dim ft As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("YOUR LICENSE IS EXPIRED", ft, Brushes.White, 292, 265)
                g.DrawString("YOUR LICENSE IS EXPIRED", ft, Brushes.DarkGray, 294, 267)
                g.DrawString("YOUR LICENSE IS EXPIRED", ft, Brushes.Black, 293, 266)
                ft.Dispose()
                ft = Nothing
                Dim ft0 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                g.DrawString("Buys the licence near:", ft0, Brushes.White, 286, 295)
                g.DrawString("Buys the licence near:", ft0, Brushes.DarkGray, 288, 297)
                g.DrawString("Buys the licence near:", ft0, Brushes.Purple, 287, 296)
                acq.Top = 295
                acq.Left = CSng(270 + g.MeasureString("Buys the licence near:", ft0).Width + 10)
                ft0.Dispose()
                ft0 = Nothing
            End If
        End If
        ' Disposes the Graphics obtained from CreateGraphics at the top of this method.
        g.Dispose()
    End Sub
    ''' <summary>
    ''' Opens the registry subkey under LocalMachine with write access and returns one of two named
    ''' values, each passed through Varie.Laoruode. Any key name other than the two handled returns
    ''' an empty string. If the subkey is absent, a critical message box is shown and the empty
    ''' string is returned, which DrawBorderText then hands to CDate.
    ''' </summary>
    Public Function GetReg(ByVal Key As String) As String
        Dim R As String = ""
        Dim RegKey7 As Microsoft.Win32.RegistryKey
        RegKey7 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
        If Not IsNothing(RegKey7) Then
            If Key = "scdnz" Then
                ' CStr of a missing value yields an empty string, so Varie.Laoruode receives ""
                ' rather than Nothing.
                R = Varie.Laoruode(CStr(RegKey7.GetValue("scdnz")))
            ElseIf Key = "adss" Then
                R = Varie.Laoruode(CStr(RegKey7.GetValue("adss")))
            End If
            RegKey7.Close()
        Else
            MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
        End If
        Return R
    End Function
    ''' <summary>
    ''' Wired to the about form's Click. sender is the form, and the late-bound close call ends
    ''' ShowDialog in frmAbout.
    ''' </summary>
    Private Sub fclose(ByVal sender As Object, ByVal e As EventArgs)
        sender.close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' The picture's click closes the form through frmPtr because sender here is the PictureBox,
    ''' not the form.
    ''' </summary>
    Private Sub fchiudiFormAbout(ByVal sender As Object, ByVal e As EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Same as fchiudiFormAbout, for the smaller logo picture.
    ''' </summary>
    Private Sub chiudiFormAbout(ByVal sender As Object, ByVal e As EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' With KeyPreview on, the form is the sender for every key, so any key closes the box.
    ''' </summary>
    Private Sub formAboutKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        sender.close()
        frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Asks the shell to open a mailto link with a preset subject, which starts the default mail
    ''' handler. The window handle comes from the clicked label through late binding, and the last
    ''' argument is the show command.
    ''' </summary>
    Private Sub linkclickIT(ByVal sender As Object, ByVal e As EventArgs)
        ShellExecute(CType(sender.Handle, IntPtr), "open", "mailto:info@controlvendor.example?subject=Comunications on the DraleVik controls", vbNullString, vbNullString, 5)
    End Sub
    Private Sub linkclickEN(ByVal sender As Object, ByVal e As EventArgs)
        ' Opens the web address with the shell's default handler for http links, using the clicked
        ' label's window handle.
        ShellExecute(CType(sender.Handle, IntPtr), "open", "http://www.controlvendor.example", vbNullString, vbNullString, 1)
    End Sub
    ''' <summary>
    ''' Declared against the ANSI entry point, so string arguments are marshalled as ANSI text.
    ''' </summary>
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Long
#Region "Registration Form"
    ''' <summary>
    ''' Shows the registration dialog: a fixed-size, centred form with user-name and code boxes and
    ''' OK, Buy and Cancel buttons captioned from Language. Instructions and field captions are
    ''' painted by DrawBorderText2. The handlers reach the form through frmRPtr and the code through
    ''' txbCode, which is why these are fields. After ShowDialog the handlers are detached, the font
    ''' and form are disposed, and the fields are cleared.
    ''' </summary>
    Public Sub InserireCodice(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Pulsante As PushButton
        Pulsante = Control
        ' Form
        Dim frmR As New Form
        frmR.Width = 500
        frmR.Height = 250
        frmR.StartPosition = FormStartPosition.CenterScreen
        frmR.MaximizeBox = False
        frmR.MinimizeBox = False
        frmR.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        AddHandler frmR.Paint, AddressOf DrawBorderText2
        ' Font
        Dim f As New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point)
        ' Text Box Utente
        txbUtente = New TextBox
        txbUtente.Location = New Point(113, 100)
        txbUtente.Width = 375
        frmR.Controls.Add(txbUtente)
        ' Text Box Codice
        txbCode = New TextBox
        txbCode.Location = New Point(113, 140)
        txbCode.Width = 375
        frmR.Controls.Add(txbCode)
        ' Button OK
        Dim btnOK As New Button
        ' Italian and English share the same OK caption; only Chinese differs. The ampersand makes
        ' O the access key.
        If Pulsante.Language = PushButton.LocalLanguage.Italian Then
            btnOK.Text = "&OK"
        ElseIf Pulsante.Language = PushButton.LocalLanguage.Chinese Then
            btnOK.Text = "好"
        Else
            btnOK.Text = "&OK"
        End If
        btnOK.Location = New Point(37, 190)
        btnOK.Width = 100
        AddHandler btnOK.Click, AddressOf OK_Click
        frmR.Controls.Add(btnOK)
        ' Button Buy
        Dim btnBuy As New Button
        If Pulsante.Language = PushButton.LocalLanguage.Italian Then
            btnBuy.Text = "&Acquista ora"
        ElseIf Pulsante.Language = PushButton.LocalLanguage.Chinese Then
            btnBuy.Text = "现在购买"
        Else
            btnBuy.Text = "&Buy Now"
        End If
        btnBuy.Location = New Point(197, 190)
        btnBuy.Width = 100
        AddHandler btnBuy.Click, AddressOf BUY_Click
        frmR.Controls.Add(btnBuy)
        ' Button Cancel
        Dim btnCel As New Button
        If Pulsante.Language = PushButton.LocalLanguage.Italian Then
            btnCel.Text = "&Cancella"
        ElseIf Pulsante.Language = PushButton.LocalLanguage.Chinese Then
            btnCel.Text = "取消"
        Else
            btnCel.Text = "&Cancel"
        End If
        btnCel.Location = New Point(357, 190)
        btnCel.Width = 100
        AddHandler btnCel.Click, AddressOf Cel_Click
        frmR.Controls.Add(btnCel)
        ' Must be set before ShowDialog, since OK_Click and Cel_Click close the dialog through
        ' this field.
        frmRPtr = frmR
        frmR.ShowDialog()
        ' Remove Click event
        RemoveHandler frmR.Paint, AddressOf DrawBorderText2
        RemoveHandler btnOK.Click, AddressOf OK_Click
        RemoveHandler btnBuy.Click, AddressOf BUY_Click
        RemoveHandler btnCel.Click, AddressOf Cel_Click
        ' Clear the variables
        txbUtente = Nothing
        txbCode = Nothing
        btnOK = Nothing
        btnBuy = Nothing
        btnCel = Nothing
        f.Dispose()
        f = Nothing
        frmR.Dispose()
        frmR = Nothing
        frmRPtr = Nothing
    End Sub
    ''' <summary>
    ''' Paints the instructions and the two field captions in the designed control's Language.
    ''' Instruction lines use the same three-pass embossing as DrawBorderText. The captions are
    ''' drawn once in black, at y 102 and 143, level with the boxes placed at 100 and 140 by
    ''' InserireCodice.
    ''' </summary>
    Private Sub DrawBorderText2(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics
        g = sender.CreateGraphics()
        Dim f1 As New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point)
        Dim Pulsante As PushButton
        Pulsante = Control
        If Pulsante.Language = PushButton.LocalLanguage.Italian Then
            g.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", f1, Brushes.White, 3, 20)
            g.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", f1, Brushes.DarkGray, 5, 22)
            g.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", f1, Brushes.Black, 4, 21)
            g.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", f1, Brushes.White, 3, 35)
            g.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", f1, Brushes.DarkGray, 5, 37)
            g.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", f1, Brushes.Black, 4, 36)
            g.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", f1, Brushes.White, 3, 50)
            g.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", f1, Brushes.DarkGray, 5, 52)
            g.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", f1, Brushes.Black, 4, 51)
            g.DrawString("zione.", f1, Brushes.White, 3, 64)
            g.DrawString("zione.", f1, Brushes.DarkGray, 5, 66)
            g.DrawString("zione.", f1, Brushes.Black, 4, 65)
            g.DrawString("Nome utente:", f1, Brushes.Black, 0, 102)
            g.DrawString("Codice di registraz.:", f1, Brushes.Black, 0, 143)
        ElseIf Pulsante.Language = PushButton.LocalLanguage.Chinese Then
            g.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", f1, Brushes.White, 0, 20)
            g.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", f1, Brushes.DarkGray, 2, 22)
            g.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", f1, Brushes.Black, 1, 21)
            g.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", f1, Brushes.White, 0, 35)
            g.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", f1, Brushes.DarkGray, 2, 37)
            g.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", f1, Brushes.Black, 1, 36)
            g.DrawString("用户名     :", f1, Brushes.Black, 6, 102)
            g.DrawString("注册代码 :", f1, Brushes.Black, 6, 143)
        Else
            g.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", f1, Brushes.White, 0, 20)
            g.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", f1, Brushes.DarkGray, 2, 22)
            g.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", f1, Brushes.Black, 1, 21)
            g.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", f1, Brushes.White, 0, 35)
            g.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", f1, Brushes.DarkGray, 2, 37)
            g.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", f1, Brushes.Black, 1, 36)
            g.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", f1, Brushes.White, 0, 50)
            g.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", f1, Brushes.DarkGray, 2, 52)
            g.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", f1, Brushes.Black, 1, 51)
            g.DrawString("User name:", f1, Brushes.Black, 6, 102)
            g.DrawString("Registration code:", f1, Brushes.Black, 6, 143)
        End If
        f1.Dispose()
        f1 = Nothing
        g.Dispose()
    End Sub
    ''' <summary>
    ''' Checks the lowercased code against Varie.cr and two fixed words. A match with Varie.cr
    ''' writes Varie.lc to a file through Varie.Xie and to scdnz through Varie.Shenmide, then sets
    ''' cl to 2. "inizio" stores a date 30 days ahead and today's date, and sets cl to 1. "scaduto"
    ''' stores Varie.ls and sets cl to -1. Other text shows an error and leaves the dialog open.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim rk1 As Microsoft.Win32.RegistryKey
        ' Only the typed code is lowercased, so a match with Varie.cr also needs that value to be
        ' lowercase. "INIZIO" typed in capitals matches the second branch.
        Dim chkCode As String = txbCode.Text.ToLower()
        ' The file path is built from Environment.SystemDirectory. The first three branches write
        ' to this file, each with a different value.
        Dim LicFile As String = Environment.SystemDirectory & "\zalicen.dll"
        Dim Pulsante As PushButton
        Pulsante = Control
        If chkCode = Varie.cr Then
            Beep()
            If Pulsante.Language = PushButton.LocalLanguage.Italian Then
                MsgBox("Grazie per avere scelto DraleVik.", MsgBoxStyle.OkOnly, "Register")
            ElseIf Pulsante.Language = PushButton.LocalLanguage.Chinese Then
                MsgBox("有感谢挑选DraleVik。", MsgBoxStyle.OkOnly, "Register")
            Else
                MsgBox("Thanks to have choice DraleVik.", MsgBoxStyle.OkOnly, "Register")
            End If
            Varie.Xie(LicFile, Varie.lc)
            ' The subkey must already exist: OpenSubKey only opens it, and the SetValue that
            ' follows needs a non-Nothing key.
            rk1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            rk1.SetValue("scdnz", Varie.Shenmide(Varie.lc))
            rk1.Close()
            ' With cl at 2, the next read of Verbs leaves out the register verb, and frmAbout
            ' creates no web link.
            Varie.cl = 2
            frmRPtr.Close()
        ElseIf chkCode = "inizio" Then
            Beep()
            If Pulsante.Language = PushButton.LocalLanguage.Italian Then
                MsgBox("Reimpostato le condizioni iniziali di licenza.", MsgBoxStyle.OkOnly, "Register")
            ElseIf Pulsante.Language = PushButton.LocalLanguage.Chinese Then
                MsgBox("设立牌照的最初的条件。", MsgBoxStyle.OkOnly, "Register")
            Else
                MsgBox("Set up the initial conditions of license.", MsgBoxStyle.OkOnly, "Register")
            End If
            rk1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            ' Now.Date drops the time of day, so ValDay2 is midnight exactly 30 calendar days
            ' after today. The date text is formatted by Varie.Data_in_ITA, round-tripped through
            ' CDate and CStr, then passed to Varie.Shenmide.
            Dim ValDay As Date = Now.Date
            Dim ValDay2 As Date = ValDay.AddDays(30)
            rk1.SetValue("scdnz", Varie.Shenmide(CStr(CDate(Varie.Data_in_ITA(ValDay2)))))
            rk1.SetValue("adss", Varie.Shenmide(Varie.Data_in_ITA(Now)))
            rk1.Close()
            rk1 = Nothing
            ' The file gets the same date in the current culture's short date format, while the
            ' registry value takes the Data_in_ITA and Shenmide path above.
            Varie.Xie(LicFile, ValDay2.ToShortDateString)
            ValDay = Nothing
            ValDay2 = Nothing
            ' cl 1 makes the about box show the evaluation text, the day count and the web link,
            ' and keeps the register verb.
            Varie.cl = 1
            frmRPtr.Close()
        ElseIf chkCode = "scaduto" Then
            Beep()
            If Pulsante.Language = PushButton.LocalLanguage.Italian Then
                MsgBox("Impostato le condizioni di licenza scaduta.", MsgBoxStyle.OkOnly, "Register")
            ElseIf Pulsante.Language = PushButton.LocalLanguage.Chinese Then
                MsgBox("设定过期的执照的条件。", MsgBoxStyle.OkOnly, "Register")
            Else
                MsgBox("Set up the conditions of expired licence.", MsgBoxStyle.OkOnly, "Register")
            End If
            Varie.Xie(LicFile, Varie.ls)
            rk1 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            rk1.SetValue("scdnz", Varie.Shenmide(Varie.ls))
            rk1.Close()
            ' cl -1 makes the about box show the expiry notice and the web link, and also keeps
            ' the register verb.
            Varie.cl = -1
            frmRPtr.Close()
        Else
            ' The form is not closed here, so the user can correct the code or press Cancel.
            Beep()
            If Pulsante.Language = PushButton.LocalLanguage.Italian Then
                MsgBox("Codice non valido.")
            ElseIf Pulsante.Language = PushButton.LocalLanguage.Chinese Then
                MsgBox("无效代码。")
            Else
                MsgBox("Not valid code.")
            End If
        End If
        LicFile = Nothing
        rk1 = Nothing
    End Sub
    ''' <summary>
    ''' Opens the web address from the Buy button, using the button's window handle through late
    ''' binding.
    ''' </summary>
    Private Sub BUY_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShellExecute(CType(sender.Handle, IntPtr), "open", "http://www.controlvendor.example", vbNullString, vbNullString, 1)
    End Sub
    ''' <summary>
    ''' Closing through frmRPtr ends ShowDialog in InserireCodice, which then does all the cleanup.
    ''' </summary>
    Private Sub Cel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        frmRPtr.Close()
    End Sub
#End Region
#Region "Properties"
    ''' <summary>
    ''' Pattern shared by every Set* helper: find the property descriptor by name, raise
    ''' ComponentChanging, assign, then raise ComponentChanged with the old and new values. The
    ''' notifications let the designer host record the edit for undo and mark the document as
    ''' changed. A direct assignment alone would skip both.
    ''' </summary>
    Private Sub SetValue(ByVal newValue As Boolean)
        Dim InvokeHolder As Boolean
        Dim Pulsante As PushButton
        Pulsante = Control
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Pulsante)
        Dim prop As PropertyDescriptor = props.Find("Value", True)

        Me.RaiseComponentChanging(prop)
        InvokeHolder = Pulsante.Value
        Pulsante.Value = newValue
        Me.RaiseComponentChanged(prop, InvokeHolder, Pulsante.Value)
    End Sub
    ''' <summary>
    ''' Same notify-assign-notify pattern as SetValue, for KeyInput.
    ''' </summary>
    Private Sub SetKeyInput(ByVal newValue As Boolean)
        Dim InvokeHolder As Boolean
        Dim Pulsante As PushButton
        Pulsante = Control
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Pulsante)
        Dim prop As PropertyDescriptor = props.Find("KeyInput", True)

        Me.RaiseComponentChanging(prop)
        InvokeHolder = Pulsante.KeyInput
        Pulsante.KeyInput = newValue
        Me.RaiseComponentChanged(prop, InvokeHolder, Pulsante.KeyInput)
    End Sub
    ''' <summary>
    ''' Same pattern, for Key. The old value is held in a Windows.Forms.Keys variable while the
    ''' property is PushButton.Keys, so the values pass through numeric conversion.
    ''' </summary>
    Private Sub SetKey(ByVal newValue As System.Windows.Forms.Keys)
        Dim InvokeHolder As System.Windows.Forms.Keys
        Dim Pulsante As PushButton
        Pulsante = Control
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Pulsante)
        Dim prop As PropertyDescriptor = props.Find("Key", True)

        Me.RaiseComponentChanging(prop)
        InvokeHolder = Pulsante.Key
        Pulsante.Key = newValue
        Me.RaiseComponentChanged(prop, InvokeHolder, Pulsante.Key)
    End Sub
    ''' <summary>
    ''' The Byte argument is converted to the Language property's type on assignment.
    ''' SetDefaultProperties and btnSetDefault_Click both pass 0.
    ''' </summary>
    Private Sub SetLanguage(ByVal newValue As Byte)
        Dim InvokeHolder As Byte
        Dim Pulsante As PushButton
        Pulsante = Control
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Pulsante)
        Dim prop As PropertyDescriptor = props.Find("Language", True)

        Me.RaiseComponentChanging(prop)
        InvokeHolder = Pulsante.Language
        Pulsante.Language = newValue
        Me.RaiseComponentChanged(prop, InvokeHolder, Pulsante.Language)
    End Sub
    ''' <summary>
    ''' Same pattern as SetValue, for BackgroundTransparent.
    ''' </summary>
    Private Sub SetBackgroundTransparent(ByVal newValue As Boolean)
        Dim InvokeHolder As Boolean
        Dim Pulsante As PushButton
        Pulsante = Control
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Pulsante)
        Dim prop As PropertyDescriptor = props.Find("BackgroundTransparent", True)

        Me.RaiseComponentChanging(prop)
        InvokeHolder = Pulsante.BackgroundTransparent
        Pulsante.BackgroundTransparent = newValue
        Me.RaiseComponentChanged(prop, InvokeHolder, Pulsante.BackgroundTransparent)
    End Sub

    ''' <summary>
    ''' Replaces the whole Appearance object in one assignment and reports the old and new objects,
    ''' not the individual colours.
    ''' </summary>
    Private Sub SetAppearance(ByVal newValue As PushButtonAppearance)
        Dim InvokeHolder As PushButtonAppearance
        Dim Pulsante As PushButton
        Pulsante = Control
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Pulsante)
        Dim prop As PropertyDescriptor = props.Find("SwitchColorProperties", True)

        Me.RaiseComponentChanging(prop)
        InvokeHolder = Pulsante.Appearance
        Pulsante.Appearance = newValue
        Me.RaiseComponentChanged(prop, InvokeHolder, Pulsante.Appearance)
    End Sub

    ''' <summary>
    ''' Resets the designed control through the Set* helpers, so each reset reaches the designer's
    ''' change tracking. The Appearance values equal those btnSetDefault_Click assigns one by one.
    ''' On Error Resume Next lets later helpers run even if an earlier one raises.
    ''' </summary>
    Public Sub SetDefaultProperties(ByVal sender As Object, _
        ByVal e As System.EventArgs)
        On Error Resume Next
        SetValue(False)
        SetKeyInput(False)
        SetKey(Keys.Enter)
        SetLanguage(0)
        Me.SetAppearance(New PushButtonAppearance(Color.Black, True, Color.FromArgb(255, 128, 128, 128), Color.DarkRed, Color.Red, True))
        SetBackgroundTransparent(False)
        ' Repaints the control on the design surface so the reset values show at once.
        Control.Refresh()
    End Sub
#End Region

#Region "Wizard settings"
    ''' <summary>
    ''' Opens the wizard. A preview PushButton is created with the designed control's size, font,
    ''' colours, Language and background image, and placed at the top left of a form 250 pixels
    ''' wider than the control. Editor rows sit to the right, with captions at x = control width +
    ''' 10 and editors at + 120, spaced about 22 pixels apart. Height is 300 for controls under 300
    ''' tall, else control height + 30: a 120x60 control gives 370x300, a 120x400 one gives 370x430.
    ''' </summary>
    Public Sub InitProperties(ByVal sender As Object, _
    ByVal e As System.EventArgs)
        ' Set before the preview PushButton is constructed; no code in this class sets it back.
        Varie.IniziaProprieta = True
        Dim Default_Button As PushButton
        Default_Button = Control
        Dim pulsanteDefault As New PushButton
        pulsanteDefault.Top = 0
        pulsanteDefault.Left = 0
        pulsanteDefault.Size = Control.Size
        pulsanteDefault.Font = Control.Font
        pulsanteDefault.ForeColor = Control.ForeColor
        pulsanteDefault.Language = Default_Button.Language
        pulsanteDefault.Font = CType(Default_Button, PushButton).Font
        pulsanteDefault.ForeColor = CType(Default_Button, PushButton).ForeColor
        pulsanteDefault.BackgroundImage = CType(Default_Button, PushButton).BackgroundImage
        Dim frm1 As New Form
        frm1.Width = CType(Default_Button, PushButton).Width + 250
        If CType(Default_Button, PushButton).Height < 300 Then
            frm1.Height = 300
        Else
            frm1.Height = Control.Height + 30
        End If
        frm1.StartPosition = FormStartPosition.CenterScreen
        frm1.AutoScroll = True
        frm1.Text = "Set PushButton's Properties"
        AddHandler frm1.Load, AddressOf frm_Load
        ' objPushButton1 is the shared reference that every wizard handler updates, so it must be
        ' assigned before ShowDialog.
        objPushButton1 = pulsanteDefault
        ' Derived from the preview's client area: for a client width of 200, objPB_dimRettangolo
        ' is 50 and objPB_centro is 100.
        objPB_dimRettangolo = objPushButton1.ClientRectangle.Width / 4
        objPB_centro = objPushButton1.ClientRectangle.Width / 2
        objPB_altezza = objPushButton1.ClientRectangle.Height
        frm1.Controls.Add(pulsanteDefault)
        AddHandler pulsanteDefault.MouseUp, AddressOf preso
        AddHandler pulsanteDefault.KeyUp, AddressOf rilasciato
        AddHandler pulsanteDefault.KeyDown, AddressOf premuto
        ' Each property is copied from the designed control into the preview just before the row
        ' that edits it, so the preview starts out matching.
        pulsanteDefault.Appearance.BorderColor = Default_Button.Appearance.BorderColor
        Dim lblBorderColorText As New Label
        lblBorderColorText.ForeColor = Color.Blue
        lblBorderColorText.AutoSize = True
        lblBorderColorText.Text = "BorderColor"
        lblBorderColorText.Location = New Point(Control.Width + 10, 2)
        frm1.Controls.Add(lblBorderColorText)
        lblBorderColor = New Label
        lblBorderColor.Location = New Point(Control.Width + 110 + 10, 0)
        lblBorderColor.Width = 100
        lblBorderColor.Height = 20
        lblBorderColor.Name = "lblBorderColor"
        lblBorderColor.BackColor = pulsanteDefault.Appearance.BorderColor
        frm1.Controls.Add(lblBorderColor)
        AddHandler lblBorderColor.Click, AddressOf lblBorderColor_Click

        pulsanteDefault.Appearance.Border = Default_Button.Appearance.Border
        Dim lblBorder As New Label
        lblBorder.ForeColor = Color.Blue
        lblBorder.AutoSize = True
        lblBorder.Left = Control.Width + 10
        lblBorder.Top = 24
        lblBorder.Text = "Border"
        frm1.Controls.Add(lblBorder)
        cboBorder = New ComboBox
        cboBorder.ForeColor = Color.Red
        ' Every True/False combo lists "False" at index 0 and "True" at index 1. The change
        ' handlers decide by index, so this order must be kept.
        cboBorder.Items.AddRange(New Object() {"False", "True"})
        cboBorder.Location = New Point(Control.Width + 110 + 10, 22)
        cboBorder.Size = New System.Drawing.Size(100, 21)
        cboBorder.SelectedItem = pulsanteDefault.Appearance.Border
        If pulsanteDefault.Appearance.Border = True Then
            cboBorder.SelectedText = "True"
        Else
            cboBorder.SelectedText = "False"
        End If
        frm1.Controls.Add(cboBorder)
        ' The handler is attached after the initial selection is set, so filling the row does not
        ' write back to the controls.
        AddHandler cboBorder.SelectedIndexChanged, AddressOf cboBorder_SelectedIndexChanged

        pulsanteDefault.Appearance.PushButtonColor = Default_Button.Appearance.PushButtonColor
        Dim lblPushButtonColor_ As New Label
        lblPushButtonColor_.ForeColor = Color.Blue
        lblPushButtonColor_.AutoSize = True
        lblPushButtonColor_.Text = "PushButtonColor"
        lblPushButtonColor_.Location = New Point(Control.Width + 10, 46)
        frm1.Controls.Add(lblPushButtonColor_)
        lblPushButtonColor = New Label
        lblPushButtonColor.Location = New Point(Control.Width + 110 + 10, 44)
        lblPushButtonColor.Width = 100
        lblPushButtonColor.Height = 20
        lblPushButtonColor.Name = "lblPushButtonColor"
        lblPushButtonColor.BackColor = pulsanteDefault.Appearance.PushButtonColor
        frm1.Controls.Add(lblPushButtonColor)
        AddHandler lblPushButtonColor.Click, AddressOf lblPushButtonColor_Click

        pulsanteDefault.Appearance.OffLedColor = Default_Button.Appearance.OffLedColor
        Dim lblOffLedColorText As New Label
        lblOffLedColorText.ForeColor = Color.Blue
        lblOffLedColorText.AutoSize = True
        lblOffLedColorText.Text = "OffLedColor"
        lblOffLedColorText.Location = New Point(Control.Width + 10, 68)
        frm1.Controls.Add(lblOffLedColorText)
        lblOffLedColor = New Label
        lblOffLedColor.Location = New Point(Control.Width + 110 + 10, 66)
        lblOffLedColor.Width = 100
        lblOffLedColor.Height = 20
        lblOffLedColor.Name = "lblOffLedColor"
        lblOffLedColor.BackColor = pulsanteDefault.Appearance.OffLedColor
        frm1.Controls.Add(lblOffLedColor)
        AddHandler lblOffLedColor.Click, AddressOf lblOffLedColor_Click

        pulsanteDefault.Appearance.OnLedColor = Default_Button.Appearance.OnLedColor
        Dim lblOnLedColorText As New Label
        lblOnLedColorText.ForeColor = Color.Blue
        lblOnLedColorText.AutoSize = True
        lblOnLedColorText.Text = "OnLedColor"
        lblOnLedColorText.Location = New Point(Control.Width + 10, 90)
        frm1.Controls.Add(lblOnLedColorText)
        lblOnLedColor = New Label
        lblOnLedColor.Location = New Point(Control.Width + 110 + 10, 88)
        lblOnLedColor.Width = 100
        lblOnLedColor.Height = 20
        lblOnLedColor.Name = "lblOnLedColor"
        lblOnLedColor.BackColor = pulsanteDefault.Appearance.OnLedColor
        frm1.Controls.Add(lblOnLedColor)
        AddHandler lblOnLedColor.Click, AddressOf lblOnLedColor_Click

        pulsanteDefault.Appearance.Led = Default_Button.Appearance.Led
        Dim lblLed As New Label
        lblLed.ForeColor = Color.Blue
        lblLed.AutoSize = True
        lblLed.Left = Control.Width + 10
        lblLed.Top = 112
        lblLed.Text = "Led"
        frm1.Controls.Add(lblLed)
        cboled = New ComboBox
        cboled.ForeColor = Color.Red
        cboled.Items.AddRange(New Object() {"False", "True"})
        cboled.Location = New Point(Control.Width + 110 + 10, 110)
        cboled.Size = New System.Drawing.Size(100, 21)
        cboled.SelectedItem = pulsanteDefault.Appearance.Led
        If pulsanteDefault.Appearance.Led = True Then
            cboled.SelectedText = "True"
        Else
            cboled.SelectedText = "False"
        End If
        frm1.Controls.Add(cboled)
        AddHandler cboled.SelectedIndexChanged, AddressOf cboLed_SelectedIndexChanged

        pulsanteDefault.Key = Default_Button.Key
        Dim lblKey As New Label
        lblKey.ForeColor = Color.Maroon
        lblKey.Left = Control.Width + 10
        lblKey.Top = 134
        lblKey.AutoSize = True
        lblKey.Text = "Key"
        frm1.Controls.Add(lblKey)
        cboKey = New ComboBox
        cboKey.ForeColor = Color.Green
        cboKey.Left = Control.Width + 110 + 10
        cboKey.Top = 131
        cboKey.Size = New System.Drawing.Size(100, 21)
        ' Bound to every System.Windows.Forms.Keys value. Its change handler is attached later, in
        ' frm_Load, after the text is set from the designed control.
        cboKey.DataSource = System.Enum.GetValues(GetType(Keys))
        frm1.Controls.Add(cboKey)

        pulsanteDefault.KeyInput = Default_Button.KeyInput
        Dim lblKeyInput As New Label
        lblKeyInput.ForeColor = Color.Maroon
        lblKeyInput.AutoSize = True
        lblKeyInput.Left = Control.Width + 10
        lblKeyInput.Top = 156
        lblKeyInput.Text = "KeyInput"
        frm1.Controls.Add(lblKeyInput)
        cboKeyInput = New ComboBox
        cboKeyInput.ForeColor = Color.Green
        cboKeyInput.Items.AddRange(New Object() {"False", "True"})
        cboKeyInput.Location = New Point(Control.Width + 110 + 10, 152)
        cboKeyInput.Size = New System.Drawing.Size(100, 21)
        cboKeyInput.SelectedItem = pulsanteDefault.KeyInput
        If pulsanteDefault.KeyInput = True Then
            cboKeyInput.SelectedText = "True"
        Else
            cboKeyInput.SelectedText = "False"
        End If
        frm1.Controls.Add(cboKeyInput)
        AddHandler cboKeyInput.SelectedIndexChanged, AddressOf cboKeyInput_SelectedIndexChanged

        pulsanteDefault.Value = Default_Button.Value
        Dim lblValue As New Label
        lblValue.ForeColor = Color.Black
        lblValue.AutoSize = True
        lblValue.Left = Control.Width + 10
        lblValue.Top = 178
        lblValue.Text = "Value"
        frm1.Controls.Add(lblValue)
        ' frm_Load sets this combo's text from the designed control's Value when the form first
        ' loads.
        cboValue = New ComboBox
        cboValue.Items.AddRange(New Object() {"False", "True"})
        cboValue.Left = Control.Width + 110 + 10
        cboValue.Top = 173
        cboValue.Width = 100
        cboValue.ForeColor = Color.Fuchsia
        If pulsanteDefault.KeyInput = True Then
            cboValue.SelectedText = "True"
        Else
            cboValue.SelectedText = "False"
        End If
        frm1.Controls.Add(cboValue)
        AddHandler cboValue.SelectedIndexChanged, AddressOf cboValue_SelectedIndexChanged

        pulsanteDefault.Language = Default_Button.Language
        Dim lblLanguage As New Label
        lblLanguage.ForeColor = Color.Fuchsia
        lblLanguage.AutoSize = True
        lblLanguage.Left = Control.Width + 10
        lblLanguage.Top = 198
        lblLanguage.Text = "Language"
        frm1.Controls.Add(lblLanguage)
        cboLanguage = New ComboBox
        cboLanguage.ForeColor = Color.Blue
        ' Item order English, Italian, Chinese matches the index tests in
        ' cboLanguage_SelectedIndexChanged.
        cboLanguage.Items.AddRange(New Object() {"English", "Italian", "Chinese"})
        cboLanguage.Location = New Point(Control.Width + 110 + 10, 194)
        cboLanguage.Size = New System.Drawing.Size(100, 21)
        cboLanguage.SelectedItem = Default_Button.Language
        If Default_Button.Language = PushButton.LocalLanguage.Italian Then
            cboLanguage.SelectedText = "Italian"
        ElseIf Default_Button.Language = PushButton.LocalLanguage.Chinese Then
            cboLanguage.SelectedText = "Chinese"
        Else
            cboLanguage.SelectedText = "English"
        End If
        frm1.Controls.Add(cboLanguage)
        AddHandler cboLanguage.SelectedIndexChanged, AddressOf cboLanguage_SelectedIndexChanged

        pulsanteDefault.BackgroundTransparent = Default_Button.BackgroundTransparent
        Dim lblBckgrndTransparent As New Label
        lblBckgrndTransparent.ForeColor = Color.DarkBlue
        lblBckgrndTransparent.AutoSize = True
        lblBckgrndTransparent.Left = Control.Width + 10
        lblBckgrndTransparent.Top = 219
        lblBckgrndTransparent.Text = "BckgrndTransparent"
        frm1.Controls.Add(lblBckgrndTransparent)
        cboBackgroundTransparent = New ComboBox
        cboBackgroundTransparent.ForeColor = Color.DarkRed
        cboBackgroundTransparent.Items.AddRange(New Object() {"False", "True"})
        cboBackgroundTransparent.Location = New Point(Control.Width + 110 + 10, 215)
        cboBackgroundTransparent.Size = New System.Drawing.Size(100, 21)
        cboBackgroundTransparent.SelectedItem = Default_Button.BackgroundTransparent
        If Default_Button.BackgroundTransparent = True Then
            cboBackgroundTransparent.SelectedText = "True"
        Else
            cboBackgroundTransparent.SelectedText = "False"
        End If
        frm1.Controls.Add(cboBackgroundTransparent)
        AddHandler cboBackgroundTransparent.SelectedIndexChanged, AddressOf cboBackgroundTransparent_SelectedIndexChanged

        Dim btnSetDefault As New Button
        If Default_Button.Language = PushButton.LocalLanguage.Italian Then
            btnSetDefault.Text = "Proprietà di default"
        ElseIf Default_Button.Language = PushButton.LocalLanguage.Chinese Then
            btnSetDefault.Text = "缺省的特征"
        Else
            btnSetDefault.Text = "Set default properties"
        End If
        ' The button spans the editor column, starting one pixel right of the caption column.
        btnSetDefault.Location = New Point(Control.Width + 11, 243)
        btnSetDefault.Size = New System.Drawing.Size(210, 25)
        frm1.Controls.Add(btnSetDefault)
        AddHandler btnSetDefault.Click, AddressOf btnSetDefault_Click
        ' While the dialog is open, the handlers already apply each edit to the designed control
        ' directly. The Set* calls after it report the final preview values to the designer.
        frm1.ShowDialog()
        RemoveHandler frm1.Load, AddressOf frm_Load
        RemoveHandler lblBorderColor.Click, AddressOf lblBorderColor_Click
        lblBorderColor = Nothing
        RemoveHandler cboBorder.SelectedIndexChanged, AddressOf cboBorder_SelectedIndexChanged
        cboBorder = Nothing
        RemoveHandler lblPushButtonColor.Click, AddressOf lblPushButtonColor_Click
        lblPushButtonColor = Nothing
        RemoveHandler lblOffLedColor.Click, AddressOf lblOffLedColor_Click
        lblOffLedColor = Nothing
        RemoveHandler lblOnLedColor.Click, AddressOf lblOnLedColor_Click
        lblOnLedColor = Nothing
        RemoveHandler cboled.SelectedIndexChanged, AddressOf cboLed_SelectedIndexChanged
        cboled = Nothing
        RemoveHandler cboKey.SelectedIndexChanged, AddressOf cboKey_SelectedIndexChanged
        RemoveHandler cboKeyInput.SelectedIndexChanged, AddressOf cboKeyInput_SelectedIndexChanged
        RemoveHandler cboValue.SelectedIndexChanged, AddressOf cboValue_SelectedIndexChanged
        cboValue = Nothing
        RemoveHandler cboLanguage.SelectedIndexChanged, AddressOf cboLanguage_SelectedIndexChanged
        cboLanguage = Nothing
        RemoveHandler cboBackgroundTransparent.SelectedIndexChanged, AddressOf cboBackgroundTransparent_SelectedIndexChanged
        cboBackgroundTransparent = Nothing
        RemoveHandler pulsanteDefault.MouseUp, AddressOf preso
        RemoveHandler pulsanteDefault.KeyDown, AddressOf premuto
        RemoveHandler pulsanteDefault.KeyUp, AddressOf rilasciato
        ' Each Set* call reads the designed control's current value as the old value and assigns
        ' the preview's value. Since the handlers have usually set the same value already, these
        ' calls mainly record the change with the designer.
        SetValue(objPushButton1.Value)
        SetKeyInput(objPushButton1.KeyInput)
        SetKey(objPushButton1.Key)
        SetLanguage(objPushButton1.Language)
        SetAppearance(objPushButton1.Appearance)
        SetBackgroundTransparent(objPushButton1.BackgroundTransparent)
        Default_Button.Refresh()
        frm1.Dispose()
        frm1 = Nothing
        ' Ends the wizard's shared state. The wizard handlers dereference this field, so none may
        ' run after this point.
        objPushButton1 = Nothing
    End Sub
    ''' <summary>
    ''' Wizard editors shared by InitProperties, the handlers and btnSetDefault_Click. Each wizard
    ''' session creates them anew.
    ''' </summary>
    Dim lblBorderColor, lblPushButtonColor, lblOffLedColor, lblOnLedColor As Label
    Dim cboBorder, cboled, cboKey, cboKeyInput, cboValue, cboLanguage, cboBackgroundTransparent As ComboBox
    ''' <summary>
    ''' Opens a full colour dialog seeded with the preview's border colour. On OK the chosen colour
    ''' goes to the preview, the designed control and the clicked label, whose BackColor serves as
    ''' the swatch. Cancel leaves all three unchanged.
    ''' </summary>
    Public Sub lblBorderColor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Pulsante As PushButton
        Pulsante = Control
        Dim ColorDlg As New ColorDialog
        ColorDlg.FullOpen = True
        With ColorDlg
            .Color = objPushButton1.Appearance.BorderColor
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                objPushButton1.Appearance.BorderColor = .Color
                Pulsante.Appearance.BorderColor = .Color
                sender.Backcolor = .Color
            End If
        End With
        ColorDlg.Dispose()
        ColorDlg = Nothing
    End Sub
    ''' <summary>
    ''' Index 0 ("False") turns the border off. Any other index, including -1 when nothing is
    ''' selected, turns it on for both buttons.
    ''' </summary>
    Public Sub cboBorder_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Pulsante As PushButton
        Pulsante = Control
        If sender.SelectedIndex = 0 Then
            objPushButton1.Appearance.Border = False
            Pulsante.Appearance.Border = False
        Else
            objPushButton1.Appearance.Border = True
            Pulsante.Appearance.Border = True
        End If
    End Sub
    ''' <summary>
    ''' Same dialog pattern as lblBorderColor_Click, applied to the button face colour.
    ''' </summary>
    Public Sub lblPushButtonColor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Pulsante As PushButton
        Pulsante = Control
        Dim ColorDlg As New ColorDialog
        ColorDlg.FullOpen = True
        With ColorDlg
            .Color = objPushButton1.Appearance.PushButtonColor
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                objPushButton1.Appearance.PushButtonColor = .Color
                Pulsante.Appearance.PushButtonColor = .Color
                sender.Backcolor = .Color
            End If
        End With
        ColorDlg.Dispose()
        ColorDlg = Nothing
    End Sub
    ''' <summary>
    ''' Same dialog pattern, applied to the colour used when the LED is off.
    ''' </summary>
    Public Sub lblOffLedColor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Pulsante As PushButton
        Pulsante = Control
        Dim ColorDlg As New ColorDialog
        ColorDlg.FullOpen = True
        With ColorDlg
            .Color = objPushButton1.Appearance.OffLedColor
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                objPushButton1.Appearance.OffLedColor = .Color
                Pulsante.Appearance.OffLedColor = .Color
                sender.Backcolor = .Color
            End If
        End With
        ColorDlg.Dispose()
        ColorDlg = Nothing
    End Sub
    ''' <summary>
    ''' Same dialog pattern, applied to the colour used when the LED is on.
    ''' </summary>
    Public Sub lblOnLedColor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Pulsante As PushButton
        Pulsante = Control
        Dim ColorDlg As New ColorDialog
        ColorDlg.FullOpen = True
        With ColorDlg
            .Color = objPushButton1.Appearance.OnLedColor
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                objPushButton1.Appearance.OnLedColor = .Color
                Pulsante.Appearance.OnLedColor = .Color
                sender.backcolor = .Color
            End If
        End With
        ColorDlg.Dispose()
        ColorDlg = Nothing
    End Sub
    ''' <summary>
    ''' Index 0 hides the LED on both buttons; any other index, -1 included, shows it.
    ''' </summary>
    Public Sub cboLed_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Pulsante As PushButton
        Pulsante = Control
        If sender.SelectedIndex = 0 Then
            objPushButton1.Appearance.Led = False
            Pulsante.Appearance.Led = False
        Else
            objPushButton1.Appearance.Led = True
            Pulsante.Appearance.Led = True
        End If
    End Sub
    ''' <summary>
    ''' Attached only in frm_Load, after the text is set from the designed control. Example:
    ''' choosing Enter gives the name "Enter", which parses to Keys.Enter, numeric 13, and
    ''' PushButton.Keys value 13 is assigned.
    ''' </summary>
    Public Sub cboKey_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim StrVal As String
        Dim Pulsante As PushButton
        Pulsante = Control
        ' The chosen System.Windows.Forms.Keys value is parsed back to its number and cast to
        ' PushButton.Keys, so the two enums must use the same numeric values. If a number differs,
        ' a different key is assigned. The preview gets it too, since premuto tests the preview's Key.
        StrVal = CInt([Enum].Parse(GetType(System.Windows.Forms.Keys), cboKey.SelectedValue.ToString(), True)).ToString()
        Pulsante.Key = CType(CInt(StrVal), PushButton.Keys)
        objPushButton1.Key = Pulsante.Key
    End Sub
    ''' <summary>
    ''' Index 0 disables key input on both buttons; any other index enables it. premuto checks this
    ''' flag on the preview.
    ''' </summary>
    Public Sub cboKeyInput_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Pulsante As PushButton
        Pulsante = Control
        If sender.SelectedIndex = 0 Then
            objPushButton1.KeyInput = False
            Pulsante.KeyInput = False
        Else
            objPushButton1.KeyInput = True
            Pulsante.KeyInput = True
        End If
    End Sub
    ''' <summary>
    ''' Index 0 sets Value False on both buttons; any other index sets it True.
    ''' </summary>
    Public Sub cboValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Pulsante As PushButton
        Pulsante = Control
        If sender.SelectedIndex = 0 Then
            objPushButton1.Value = False
            Pulsante.Value = False
        Else
            objPushButton1.Value = True
            Pulsante.Value = True
        End If
    End Sub
    ''' <summary>
    ''' Runs when the wizard form loads. It sets the Key, KeyInput and Value combo text from the
    ''' designed control, then attaches cboKey's handler. The KeyInput and Value handlers are
    ''' already attached, so setting their text can raise them, and they write the same values back.
    ''' </summary>
    Public Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Pulsante As PushButton
        Pulsante = Control
        cboKey.Text = Pulsante.Key.ToString()
        AddHandler cboKey.SelectedIndexChanged, AddressOf cboKey_SelectedIndexChanged
        cboKeyInput.Text = Pulsante.KeyInput.ToString()
        cboValue.Text = Pulsante.Value.ToString()
    End Sub
    ''' <summary>
    ''' Index 0 is English and 1 is Italian; any other index, including 2 or -1, selects Chinese.
    ''' </summary>
    Public Sub cboLanguage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Pulsante As PushButton
        Pulsante = Control
        If sender.SelectedIndex = 0 Then
            objPushButton1.Language = PushButton.LocalLanguage.English
            Pulsante.Language = PushButton.LocalLanguage.English
        ElseIf sender.SelectedIndex = 1 Then
            objPushButton1.Language = PushButton.LocalLanguage.Italian
            Pulsante.Language = PushButton.LocalLanguage.Italian
        Else
            objPushButton1.Language = PushButton.LocalLanguage.Chinese
            Pulsante.Language = PushButton.LocalLanguage.Chinese
        End If
    End Sub
    Public Sub cboBackgroundTransparent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Pulsante As PushButton
        Pulsante = Control
        If sender.SelectedIndex = 0 Then
            objPushButton1.BackgroundTransparent = False
            Pulsante.BackgroundTransparent = False
        Else
            objPushButton1.BackgroundTransparent = True
            Pulsante.BackgroundTransparent = True
        End If
    End Sub

    ''' <summary>
    ''' Resets the preview, the designed control and each wizard editor to the defaults
    ''' SetDefaultProperties uses. Appearance, Key, KeyInput and Value are assigned directly.
    ''' Language and background go through their Set* helpers, which also notify the designer.
    ''' Setting combo text or index afterwards can raise those combos' handlers, which assign the
    ''' same defaults again.
    ''' </summary>
    Public Sub btnSetDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.Text = "Set default properties"
        Dim Pulsante As PushButton
        Pulsante = Control
        objPushButton1.Appearance.BorderColor = Color.Black
        Pulsante.Appearance.BorderColor = Color.Black
        lblBorderColor.BackColor = Color.Black
        objPushButton1.Appearance.Border = True
        Pulsante.Appearance.Border = True
        cboBorder.Text = "True"
        objPushButton1.Appearance.PushButtonColor = Color.FromArgb(255, 128, 128, 128)
        Pulsante.Appearance.PushButtonColor = Color.FromArgb(255, 128, 128, 128)
        lblPushButtonColor.BackColor = Color.FromArgb(255, 128, 128, 128)
        objPushButton1.Appearance.OffLedColor = Color.DarkRed
        Pulsante.Appearance.OffLedColor = Color.DarkRed
        lblOffLedColor.BackColor = Color.DarkRed
        objPushButton1.Appearance.OnLedColor = Color.Red
        Pulsante.Appearance.OnLedColor = Color.Red
        lblOnLedColor.BackColor = Color.Red
        objPushButton1.Appearance.Led = True
        Pulsante.Appearance.Led = True
        cboled.Text = "True"
        objPushButton1.Key = PushButton.Keys.Enter
        Pulsante.Key = PushButton.Keys.Enter
        cboKey.Text = "Enter"
        objPushButton1.KeyInput = False
        Pulsante.KeyInput = False
        cboKeyInput.Text = "False"
        objPushButton1.Value = False
        Pulsante.Value = False
        cboValue.Text = "False"
        ' Followed by selecting index 0 in cboLanguage, whose handler then assigns English to the
        ' preview and the designed control.
        SetLanguage(0)
        Me.cboLanguage.SelectedIndex = 0
        SetBackgroundTransparent(False)
        Me.cboBackgroundTransparent.SelectedIndex = 0
        ' Repaints the preview so the reset colours and LED show in the wizard.
        objPushButton1.Refresh()
    End Sub
#End Region
#Region "KeyMouse"
    ''' <summary>
    ''' Preview button in the wizard. InitProperties sets it, every wizard handler reads it, and it
    ''' is cleared when the wizard closes.
    ''' </summary>
    Dim objPushButton1 As PushButton
    ''' <summary>
    ''' Quarter and half of the preview's client width and its client height, filled by
    ''' InitProperties when the wizard opens.
    ''' </summary>
    Dim objPB_dimRettangolo As Single
    Dim objPB_centro As Single
    Dim objPB_altezza As Single
    Dim objPB_larghezza As Single
    Dim objPB_margine As Single
    ''' <summary>
    ''' Set True by premuto when the preview accepts key input; preso and rilasciato set it False.
    ''' </summary>
    Dim Keypressed As Boolean
    ''' <summary>
    ''' Mouse up on the preview toggles the designed control's Value and shows the result in
    ''' cboValue. Setting that text can raise cboValue_SelectedIndexChanged, which copies the value
    ''' to the preview as well. Example: Value False becomes True and the combo shows "True".
    ''' </summary>
    Private Sub preso(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Keypressed = False
        Dim Pulsante As PushButton
        Pulsante = Control
        Pulsante.Value = Not Pulsante.Value
        If Pulsante.Value = False Then
            cboValue.Text = "False"
        Else
            cboValue.Text = "True"
        End If
        sender.invalidate()
    End Sub
    ''' <summary>
    ''' Key down on the preview toggles Value only when the preview's KeyInput is True and the key
    ''' code equals the preview's Key; otherwise nothing changes. The result is copied to the
    ''' preview and shown in cboValue. sender is used late-bound, so it must be the preview
    ''' PushButton. With Key set to Enter, only the Enter key toggles.
    ''' </summary>
    Private Sub premuto(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim Pulsante As PushButton
        Pulsante = Control
        If sender.KeyInput = True Then
            Keypressed = True
            If e.KeyCode = sender.Key Then
                Pulsante.Value = Not Pulsante.Value
                objPushButton1.Value = Pulsante.Value
                If Pulsante.Value = False Then
                    cboValue.Text = "False"
                Else
                    cboValue.Text = "True"
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Key up clears Keypressed and invalidates the preview so it repaints after the key is
    ''' released.
    ''' </summary>
    Private Sub rilasciato(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Keypressed = False
        sender.invalidate()
    End Sub
#End Region
End Class
End Namespace
