Option Explicit On


Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.Design
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Reflection
Imports Microsoft.Win32
Imports System.Reflection.Emit
Imports System.ComponentModel.Design.Serialization
Imports System.CodeDom
Imports System.Runtime.InteropServices
Imports System.Security
Imports System.Security.Permissions

Namespace DraleVik

#Region "MDisplayControlDesigner class:"

    <DesignerAttribute("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(MDisplayControlDesigner))> _
    Friend Class MDisplayControlDesigner
        Inherits ControlDesigner

        Public Declare Ansi Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Long

        Public frmPtr As Form


        Public Overrides ReadOnly Property Verbs() As System.ComponentModel.Design.DesignerVerbCollection
            Get

                Dim newVerbs As New System.ComponentModel.Design.DesignerVerbCollection()

                'Its important to set the Varie.NomeControllo only in the verbsmethod
                'There are difference between the verbs in differents control. 
                Varie.NomeControllo = "MDisplay"



                ' Add the new verbs on the designer action
                ' menu that supply custom functionality
                ' specific to this control.
                ' Each new verb calls an event handler
                ' when clicked.
                'If the language is italian there are a italian version for the designer menu
                Dim myControl As MDisplay
                Dim nome_blocco As String
                myControl = CType(Control, MDisplay)
                Dim FirstVerb As String
                Dim abt As String
                If myControl.Language = MDisplay.LocalLanguage.Italian Then
                    FirstVerb = "Proprietà di default"
                    nome_blocco = "Registrazione"
                    abt = "Informazione su..."
                ElseIf myControl.Language = MDisplay.LocalLanguage.Chinese Then
                    FirstVerb = "缺省的特征"
                    nome_blocco = "记数器"
                    abt = "关于"
                Else
                    FirstVerb = "Set default properties"
                    nome_blocco = "Register"
                    abt = "About"
                End If


                newVerbs.Add(New System.ComponentModel.Design.DesignerVerb(FirstVerb, AddressOf Me.SetDefaultProperties))
                If Varie.cl <> 2 Then newVerbs.Add(New System.ComponentModel.Design.DesignerVerb(nome_blocco, AddressOf Me.InserireCodice))
                newVerbs.Add(New System.ComponentModel.Design.DesignerVerb(abt, AddressOf Me.frmAbout))

                ' Add the new verbs to the Verbs collection.
                Return newVerbs
            End Get
        End Property

        ' Implements the designer verb event handler.


        Public Sub frmAbout(ByVal sender As Object, ByVal e As EventArgs)
            Dim frm As New Form
            frm.Text = "About MDisplay control"
            frm.Width = 600
            frm.Height = 351
            frm.KeyPreview = True
            frm.FormBorderStyle = FormBorderStyle.None
            frm.StartPosition = FormStartPosition.CenterScreen

            'Put a photo into the splash box
            Dim Logo As New PictureBox
            Dim assm As Assembly = Assembly.GetExecutingAssembly()
            Dim nome_risorsa As String = "DraleVik.About.gif"
            Dim st As System.IO.Stream = assm.GetManifestResourceStream(nome_risorsa)
            Logo.Width = 250
            Logo.Height = 350
            Logo.Top = 1
            Logo.Left = 1
            Logo.Image = New Bitmap(st)
            'The stream stays open while the image is in use
            Dim stLogo As System.IO.Stream = st
            frm.Controls.Add(Logo)
            'Me.frmPtr keeps the form so that the click handlers can close it
            Me.frmPtr = frm
            AddHandler Logo.Click, AddressOf Logo_Click


            'Put the logo on the slpash screen
            Dim Raffigura As New PictureBox


            nome_risorsa = "DraleVik.Logo.gif"
            st = assm.GetManifestResourceStream(nome_risorsa)
            Raffigura.Width = 46
            Raffigura.Height = 45
            Raffigura.Top = 35
            Raffigura.Left = 280
            Raffigura.Image = New Bitmap(st)
            Raffigura.Refresh()
            'The stream stays open while the image is in use
            frm.Controls.Add(Raffigura)
            AddHandler Raffigura.Click, AddressOf Picture_Click


            Dim strWeb As New LinkLabel
            Dim linkFont As New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
            strWeb.Font = linkFont
            strWeb.Text = "info@vendor.example"
            strWeb.AutoSize = True
            strWeb.Top = 190
            strWeb.Left = CInt(((frm.Width + 265) - strWeb.Width) / 2)
            strWeb.LinkColor = Color.Blue
            strWeb.ActiveLinkColor = Color.Red
            frm.Controls.Add(strWeb)



            AddHandler frm.Paint, AddressOf AboutForm_Paint
            AddHandler frm.Click, AddressOf AboutForm_Click
            AddHandler frm.KeyDown, AddressOf AboutForm_KeyDown
            AddHandler strWeb.Click, AddressOf EmailLink_Click
            If Varie.cl = 1 Or Varie.cl = -1 Then
                Dim strWww As New LinkLabel
                Dim font2 As New Font("Microsoft Sans Serif", 15, System.Drawing.FontStyle.Regular, GraphicsUnit.Pixel)
                strWww.Font = font2
                strWww.Text = "www.vendor.example"
                strWww.AutoSize = True

                strWww.LinkColor = Color.Blue
                strWww.ActiveLinkColor = Color.Red
                Me.lnkWebSite = strWww
                AddHandler strWww.Click, AddressOf WebLink_Click
                frm.Controls.Add(strWww)


            End If

            frm.ShowDialog()
            RemoveHandler frm.Paint, AddressOf AboutForm_Paint
            RemoveHandler frm.Click, AddressOf AboutForm_Click
            RemoveHandler frm.KeyDown, AddressOf AboutForm_KeyDown
            RemoveHandler Logo.Click, AddressOf Logo_Click
            RemoveHandler Raffigura.Click, AddressOf Picture_Click
            RemoveHandler strWeb.Click, AddressOf EmailLink_Click


            linkFont.Dispose()
            linkFont = Nothing
            Logo.Image.Dispose()
            Raffigura.Image.Dispose()
            frm.Dispose()
            frm = Nothing
            strWeb = Nothing
            If Varie.cl = 1 Or Varie.cl = -1 Then
                RemoveHandler Me.lnkWebSite.Click, AddressOf WebLink_Click
                Me.lnkWebSite.Font.Dispose()
                Me.lnkWebSite = Nothing
            End If
            stLogo.Close()
            st.Close()
            Logo = Nothing
            st = Nothing
            Me.frmPtr = Nothing

        End Sub

        Private Sub AboutForm_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

            Dim Mgp As MDisplay
            Mgp = CType(Control, MDisplay)
            ' Display a string in the middle of the form.
            ' create a  graphics object
            Dim _testo1 As String = "DraleVik™1.5"

            Dim _A1 As Graphics = sender.CreateGraphics()

            Dim _Font1 As New Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Pixel)

            _A1.DrawString(_testo1, _Font1, Brushes.White, 327, 41)
            _A1.DrawString(_testo1, _Font1, Brushes.DarkGray, 329, 43)
            _A1.DrawString(_testo1, _Font1, Brushes.Blue, 328, 42)
            _Font1.Dispose()
            _Font1 = Nothing

            Dim _Font4 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
            _A1.DrawString("All rights reserved", _Font4, Brushes.White, 361, 74)
            _A1.DrawString("All rights reserved", _Font4, Brushes.DarkGray, 363, 76)
            _A1.DrawString("All rights reserved", _Font4, Brushes.Black, 362, 75)
            _Font4.Dispose()
            _Font4 = Nothing

            Dim _Font As New Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Pixel)
            Dim _X As Single = 250 + ((370 - _A1.MeasureString(Varie.NomeControllo, _Font).Width) / 2)
            _A1.DrawString(Varie.NomeControllo, _Font, Brushes.White, _X, 109)
            _A1.DrawString(Varie.NomeControllo, _Font, Brushes.DarkGray, _X + 2, 111)
            _A1.DrawString(Varie.NomeControllo, _Font, Brushes.Brown, _X + 1, 110)
            _Font.Dispose()
            _Font = Nothing

            Dim _Font2 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
            _A1.DrawString("Copyright © 2007", _Font2, Brushes.White, 367, 159)
            _A1.DrawString("Copyright © 2007", _Font2, Brushes.DarkGray, 369, 161)
            _A1.DrawString("Copyright © 2007", _Font2, Brushes.Red, 368, 160)
            _Font2.Dispose()
            _Font2 = Nothing

            If Mgp.Language = MDisplay.LocalLanguage.Italian Then
                If cl = 1 Then
                    Dim _Font1A As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                    _A1.DrawString("Copia di valutazione", _Font1A, Brushes.White, 300, 235)
                    _A1.DrawString("Copia di valutazione", _Font1A, Brushes.DarkGray, 302, 237)
                    _A1.DrawString("Copia di valutazione", _Font1A, Brushes.Crimson, 301, 236)
                    _Font1A.Dispose()
                    _Font1A = Nothing

                    Dim _Font3 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim giorni_mancanti As String = (DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz"))))).ToString
                    _A1.DrawString("Ti rimangono " & giorni_mancanti & " giorni di prova", _Font3, Brushes.White, 313, 270)
                    _A1.DrawString("Ti rimangono " & giorni_mancanti & " giorni di prova", _Font3, Brushes.DarkGray, 315, 272)
                    _A1.DrawString("Ti rimangono " & giorni_mancanti & " giorni di prova", _Font3, Brushes.Black, 314, 271)
                    _A1.DrawString("Acquista la licenza presso:", _Font3, Brushes.White, 264, 295)
                    _A1.DrawString("Acquista la licenza presso:", _Font3, Brushes.DarkGray, 266, 297)
                    _A1.DrawString("Acquista la licenza presso:", _Font3, Brushes.Purple, 265, 296)

                    Me.lnkWebSite.Top = 295
                    Me.lnkWebSite.Left = CInt(284 + _A1.MeasureString("Buys the licence near:", _Font3).Width)
                    _Font3.Dispose()
                    _Font3 = Nothing
                End If
                If cl = -1 Then
                    Dim _Font1A As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                    _A1.DrawString("LA TUA LICENZA E' SCADUTA", _Font1A, Brushes.White, 285, 265)
                    _A1.DrawString("LA TUA LICENZA E' SCADUTA", _Font1A, Brushes.DarkGray, 287, 267)
                    _A1.DrawString("LA TUA LICENZA E' SCADUTA", _Font1A, Brushes.Black, 286, 266)
                    _Font1A.Dispose()
                    _Font1A = Nothing

                    Dim _Font3 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    _A1.DrawString("Acquista la licenza presso:", _Font3, Brushes.White, 264, 295)
                    _A1.DrawString("Acquista la licenza presso:", _Font3, Brushes.DarkGray, 266, 297)
                    _A1.DrawString("Acquista la licenza presso:", _Font3, Brushes.Purple, 265, 296)

                    Me.lnkWebSite.Top = 295
                    Me.lnkWebSite.Left = CInt(284 + _A1.MeasureString("Buys the licence near:", _Font3).Width)
                    _Font3.Dispose()
                    _Font3 = Nothing
                End If
            ElseIf Mgp.Language = MDisplay.LocalLanguage.Chinese Then
                If cl = 1 Then
                    Dim _Font1A As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                    _A1.DrawString("评估拷贝", _Font1A, Brushes.White, 368, 235)
                    _A1.DrawString("评估拷贝", _Font1A, Brushes.DarkGray, 370, 237)
                    _A1.DrawString("评估拷贝", _Font1A, Brushes.Crimson, 369, 236)
                    _Font1A.Dispose()
                    _Font1A = Nothing

                    Dim _Font3 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim giorni_mancanti As String = (DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz"))))).ToString
                    _A1.DrawString("他们保留 " & giorni_mancanti & " 几天测试", _Font3, Brushes.White, 342, 270)
                    _A1.DrawString("他们保留 " & giorni_mancanti & " 几天测试", _Font3, Brushes.DarkGray, 344, 272)
                    _A1.DrawString("他们保留 " & giorni_mancanti & " 几天测试", _Font3, Brushes.Black, 343, 271)
                    _Font3.Dispose()
                    _Font3 = Nothing

                    Dim _Font2A As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    _A1.DrawString("买执照近 :", _Font2A, Brushes.White, 316, 295)
                    _A1.DrawString("买执照近 :", _Font2A, Brushes.DarkGray, 318, 297)
                    _A1.DrawString("买执照近 :", _Font2A, Brushes.Purple, 317, 296)
                    Me.lnkWebSite.Top = 295
                    Me.lnkWebSite.Left = CInt(320 + _A1.MeasureString("买执照近 :", _Font2A).Width + 10)
                    _Font2A.Dispose()
                    _Font2A = Nothing

                End If
                If cl = -1 Then

                    Dim _Font1A As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                    _A1.DrawString("您的执照到期", _Font1A, Brushes.White, 352, 265)
                    _A1.DrawString("您的执照到期", _Font1A, Brushes.DarkGray, 354, 267)
                    _A1.DrawString("您的执照到期", _Font1A, Brushes.Black, 353, 266)
                    _Font1A.Dispose()
                    _Font1A = Nothing

                    Dim _Font3 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    _A1.DrawString("买执照近:", _Font3, Brushes.White, 316, 295)
                    _A1.DrawString("买执照近:", _Font3, Brushes.DarkGray, 318, 297)
                    _A1.DrawString("买执照近:", _Font3, Brushes.Purple, 317, 296)

                    Me.lnkWebSite.Top = 295
                    Me.lnkWebSite.Left = CInt(320 + _A1.MeasureString("买执照近:", _Font3).Width + 10)
                    _Font3.Dispose()
                    _Font3 = Nothing
                End If
            Else
                If cl = 1 Then
                    Dim _Font1A As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                    _A1.DrawString("Evaluation copy", _Font1A, Brushes.White, 325, 235)
                    _A1.DrawString("Evaluation copy", _Font1A, Brushes.DarkGray, 327, 237)
                    _A1.DrawString("Evaluation copy", _Font1A, Brushes.Crimson, 326, 236)
                    _Font1A.Dispose()
                    _Font1A = Nothing

                    Dim _Font3 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim giorni_mancanti As String = (DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz"))))).ToString
                    _A1.DrawString("They remain " & giorni_mancanti & " days of test", _Font3, Brushes.White, 325, 270)
                    _A1.DrawString("They remain " & giorni_mancanti & " days of test", _Font3, Brushes.DarkGray, 327, 272)
                    _A1.DrawString("They remain " & giorni_mancanti & " days of test", _Font3, Brushes.Black, 326, 271)
                    _Font3.Dispose()
                    _Font3 = Nothing

                    Dim _Font2A As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    _A1.DrawString("Buys the licence near:", _Font2A, Brushes.White, 286, 295)
                    _A1.DrawString("Buys the licence near:", _Font2A, Brushes.DarkGray, 288, 297)
                    _A1.DrawString("Buys the licence near:", _Font2A, Brushes.Purple, 287, 296)
                    Me.lnkWebSite.Top = 295
                    Me.lnkWebSite.Left = CInt(270 + _A1.MeasureString("Buys the licence near:", _Font2A).Width + 10)
                    _Font2A.Dispose()
                    _Font2A = Nothing

                End If
                If cl = -1 Then

                    Dim _Font1A As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                    _A1.DrawString("YOUR LICENSE IS EXPIRED", _Font1A, Brushes.White, 292, 265)
                    _A1.DrawString("YOUR LICENSE IS EXPIRED", _Font1A, Brushes.DarkGray, 294, 267)
                    _A1.DrawString("YOUR LICENSE IS EXPIRED", _Font1A, Brushes.Black, 293, 266)
                    _Font1A.Dispose()
                    _Font1A = Nothing

                    Dim _Font2A As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    _A1.DrawString("Buys the licence near:", _Font2A, Brushes.White, 286, 295)
                    _A1.DrawString("Buys the licence near:", _Font2A, Brushes.DarkGray, 288, 297)
                    _A1.DrawString("Buys the licence near:", _Font2A, Brushes.Purple, 287, 296)

                    Me.lnkWebSite.Top = 295
                    Me.lnkWebSite.Left = CInt(270 + _A1.MeasureString("Buys the licence near:", _Font2A).Width + 10)
                    _Font2A.Dispose()
                    _Font2A = Nothing
                End If
            End If

            _A1.Dispose()
        End Sub

        Public Function GetReg(ByVal Key As String) As String

            ' Declares the Key sring and fill the variable with blank value
            Dim VoceSoft As String = ""

            'Declares the variable me_scadenza_licenza as registry key
            Dim me_scadenza_licenza As Microsoft.Win32.RegistryKey

            'Get the registry key for locate the values that show the expiration dates
            me_scadenza_licenza = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            If IsNothing(me_scadenza_licenza) = False Then
                If Key = "scdnz" Then
                    VoceSoft = Laoruode(CType(me_scadenza_licenza.GetValue("scdnz"), String))
                ElseIf Key = "adss" Then
                    VoceSoft = Laoruode(CType(me_scadenza_licenza.GetValue("adss"), String))
                End If
                'Release the resource of the Registry
                me_scadenza_licenza.Close()

            Else 'If the registry key was not found return this message.
                MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
            End If

            Return VoceSoft

        End Function

        Private Sub AboutForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            'close the form
            sender.close()
            Me.frmPtr = Nothing
        End Sub

        Private Sub Logo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            'close the form
            Me.frmPtr.Close()
            Me.frmPtr = Nothing
        End Sub

        Private Sub Picture_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            'close the form
            Me.frmPtr.Close()
            Me.frmPtr = Nothing
        End Sub

        Private Sub AboutForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
            'If the user presses a key the form is closed
            sender.close()
            Me.frmPtr = Nothing
        End Sub
        Private Const SW_SHOWNORMAL As Integer = 1
        Private Const SW_SHOW As Integer = 5

        Private Sub EmailLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

            Dim tt As String = vbNullString
            Dim URL As String
            Dim href As String = vbNullString
            Dim exec As String
            exec = "open"
            URL = "mailto:info@vendor.example?subject=Comunications on the DraleVik controls"
            Call ShellExecute(CType(sender.Handle, IntPtr), exec, URL, href, tt, SW_SHOW)
        End Sub
        Private lnkWebSite As System.Windows.Forms.LinkLabel
        Private Sub WebLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ' Open the Internet browser on the web site
            Dim tt As String = vbNullString
            Dim URL As String
            Dim href As String = vbNullString
            Dim exec As String
            exec = "open"
            URL = "http://www.vendor.example"
            Call ShellExecute(CType(sender.Handle, IntPtr), exec, URL, href, tt, SW_SHOWNORMAL)
        End Sub


        Dim frmRegister As Form


        Dim txtUserName As New TextBox
        Dim txtLicenseKey As New TextBox


        Public Sub InserireCodice(ByVal sender As Object, ByVal e As EventArgs)

            Dim btnOk, btnBuyNow, btnCancel As Button
            Dim Mgd As MDisplay
            Mgd = CType(Control, MDisplay)

            Dim regForm As New Form

            regForm.Width = 500
            regForm.Height = 250

            regForm.StartPosition = FormStartPosition.CenterScreen
            regForm.MaximizeBox = False
            regForm.MinimizeBox = False
            regForm.FormBorderStyle = FormBorderStyle.FixedSingle
            'Build a temporary form for insert the name of user and the licens key 
            AddHandler regForm.Paint, AddressOf RegisterForm_Paint

            Dim myFont As New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)

            txtUserName = New TextBox
            txtUserName.Location = New Point(113, 100)
            txtUserName.Width = 375
            regForm.Controls.Add(txtUserName)

            txtLicenseKey = New TextBox
            txtLicenseKey.Location = New Point(113, 140)
            txtLicenseKey.Width = 375
            regForm.Controls.Add(txtLicenseKey)

            btnOk = New Button

            If Mgd.Language = MDisplay.LocalLanguage.Italian Then
                btnOk.Text = "&OK"
            ElseIf Mgd.Language = MDisplay.LocalLanguage.Chinese Then
                btnOk.Text = "好"
            Else
                btnOk.Text = "&OK"
            End If
            btnOk.Location = New Point(37, 190)
            btnOk.Width = 100
            AddHandler btnOk.Click, AddressOf OkButton_Click
            regForm.Controls.Add(btnOk)
            btnBuyNow = New Button
            If Mgd.Language = MDisplay.LocalLanguage.Italian Then
                btnBuyNow.Text = "&Acquista ora"
            ElseIf Mgd.Language = MDisplay.LocalLanguage.Chinese Then
                btnBuyNow.Text = "现在购买"
            Else
                btnBuyNow.Text = "&Buy Now"
            End If
            btnBuyNow.Location = New Point(197, 190)
            btnBuyNow.Width = 100
            AddHandler btnBuyNow.Click, AddressOf BuyNowButton_Click
            regForm.Controls.Add(btnBuyNow)
            btnCancel = New Button
            If Mgd.Language = MDisplay.LocalLanguage.Italian Then
                btnCancel.Text = "&Cancella"
            ElseIf Mgd.Language = MDisplay.LocalLanguage.Chinese Then
                btnCancel.Text = "取消"
            Else
                btnCancel.Text = "&Cancel"
            End If
            btnCancel.Location = New Point(357, 190)
            btnCancel.Width = 100
            AddHandler btnCancel.Click, AddressOf CancelButton_Click
            regForm.Controls.Add(btnCancel)
            Me.frmRegister = regForm
            regForm.ShowDialog()
            'The registration form has been closed. 
            RemoveHandler regForm.Paint, AddressOf RegisterForm_Paint
            RemoveHandler btnOk.Click, AddressOf OkButton_Click
            RemoveHandler btnBuyNow.Click, AddressOf BuyNowButton_Click
            RemoveHandler btnCancel.Click, AddressOf CancelButton_Click
            txtUserName = Nothing
            txtLicenseKey = Nothing
            btnOk = Nothing
            btnBuyNow = Nothing
            btnCancel = Nothing
            myFont.Dispose()
            myFont = Nothing
            regForm.Dispose()
            regForm = Nothing
            Me.frmRegister = Nothing
        End Sub

        Private Sub RegisterForm_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
            'Write the text inside the form that appear for the registration.
            Dim _A1 As Graphics = sender.CreateGraphics()
            'Utilizza il font Arial in grassetto per stampare un messaggio all'interno della form.
            Dim myFont As New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
            Dim Mgd As MDisplay
            Mgd = CType(Control, MDisplay)
            If Mgd.Language = MDisplay.LocalLanguage.Italian Then
                _A1.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", myFont, Brushes.White, 3, 20)
                _A1.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", myFont, Brushes.DarkGray, 5, 22)
                _A1.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", myFont, Brushes.Black, 4, 21)

                _A1.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", myFont, Brushes.White, 3, 35)
                _A1.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", myFont, Brushes.DarkGray, 5, 37)
                _A1.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", myFont, Brushes.Black, 4, 36)

                _A1.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", myFont, Brushes.White, 3, 50)
                _A1.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", myFont, Brushes.DarkGray, 5, 52)
                _A1.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", myFont, Brushes.Black, 4, 51)

                _A1.DrawString("zione.", myFont, Brushes.White, 3, 64)
                _A1.DrawString("zione.", myFont, Brushes.DarkGray, 5, 66)
                _A1.DrawString("zione.", myFont, Brushes.Black, 4, 65)
                _A1.DrawString("Nome utente:", myFont, Brushes.Black, 0, 102)
                _A1.DrawString("Codice di registraz.:", myFont, Brushes.Black, 0, 143)
            ElseIf Mgd.Language = MDisplay.LocalLanguage.Chinese Then
                _A1.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", myFont, Brushes.White, 0, 20)
                _A1.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", myFont, Brushes.DarkGray, 2, 22)
                _A1.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", myFont, Brushes.Black, 1, 21)

                _A1.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", myFont, Brushes.White, 0, 35)
                _A1.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", myFont, Brushes.DarkGray, 2, 37)
                _A1.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", myFont, Brushes.Black, 1, 36)


                _A1.DrawString("用户名     :", myFont, Brushes.Black, 6, 102)
                _A1.DrawString("注册代码 :", myFont, Brushes.Black, 6, 143)
            Else
                _A1.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", myFont, Brushes.White, 0, 20)
                _A1.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", myFont, Brushes.DarkGray, 2, 22)
                _A1.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", myFont, Brushes.Black, 1, 21)

                _A1.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", myFont, Brushes.White, 0, 35)
                _A1.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", myFont, Brushes.DarkGray, 2, 37)
                _A1.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", myFont, Brushes.Black, 1, 36)


                _A1.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", myFont, Brushes.White, 0, 50)
                _A1.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", myFont, Brushes.DarkGray, 2, 52)
                _A1.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", myFont, Brushes.Black, 1, 51)

                _A1.DrawString("User name:", myFont, Brushes.Black, 6, 102)
                _A1.DrawString("Registration code:", myFont, Brushes.Black, 6, 143)
            End If
            myFont.Dispose()
            myFont = Nothing

            _A1.Dispose()
        End Sub


        Private Sub OkButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            'Write context a file
            Dim CodiceInserito As String
            CodiceInserito = txtLicenseKey.Text.ToLower

            ' I'll check if the key has inserted or not, if the period is expired and if the code is incorrect
            Dim nome_lock As String
            Dim Mgd As MDisplay

            nome_lock = Environment.SystemDirectory & "\zalicen.dll"
            Mgd = CType(Control, MDisplay)

            If CodiceInserito = cr Then
                Beep()
                If Mgd.Language = MDisplay.LocalLanguage.Italian Then
                    MsgBox("Grazie per avere scelto DraleVik.", MsgBoxStyle.OkOnly, "Register")
                ElseIf Mgd.Language = MDisplay.LocalLanguage.Chinese Then
                    MsgBox("有感谢挑选DraleVik。", MsgBoxStyle.OkOnly, "Register")
                Else
                    MsgBox("Thanks to have choice DraleVik.", MsgBoxStyle.OkOnly, "Register")
                End If
                Xie(nome_lock, lc)
                ' Declare the registry key variable
                Dim regleggerepermessolibero As Microsoft.Win32.RegistryKey
                ' Get the registry key for locate the values that show the expiration dates
                regleggerepermessolibero = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
                regleggerepermessolibero.SetValue("scdnz", Shenmide(lc))
                'Release the resource of the Registry
                regleggerepermessolibero.Close()
                ' Save the license key in the license context
                cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(lc))
                cl = 2
                frmRegister.Close()
            ElseIf CodiceInserito = "inizio" Then
                Beep()
                If Mgd.Language = MDisplay.LocalLanguage.Italian Then
                    MsgBox("Reimpostato le condizioni iniziali di licenza.", MsgBoxStyle.OkOnly, "Register")
                ElseIf Mgd.Language = MDisplay.LocalLanguage.Chinese Then
                    MsgBox("设立牌照的最初的条件。", MsgBoxStyle.OkOnly, "Register")
                Else
                    MsgBox("Set up the initial conditions of license.", MsgBoxStyle.OkOnly, "Register")
                End If
                ' Declare the registry key variable
                Dim regleggerepermessointermedio As Microsoft.Win32.RegistryKey
                ' Get the registry key for locate the values that show the expiration dates
                regleggerepermessointermedio = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
                ' Declare the variable scdnz as date for write the regisrty key value
                Dim scdnz As Date
                ' Copy the system date in adss, the date to be process
                Dim adss As Date = Now.Date
                ' Add 30 days to the system date 
                scdnz = adss.AddDays(30)

                'Write the new licence expiration and adheson dates into the variables of registry
                regleggerepermessointermedio.SetValue("scdnz", Shenmide(Data_in_ITA(scdnz)))
                regleggerepermessointermedio.SetValue("adss", Shenmide(Data_in_ITA(Now)))
                regleggerepermessointermedio.Close()
                regleggerepermessointermedio = Nothing
                Xie(nome_lock, Data_in_ITA(scdnz))
                ' Save the expiration date in the license context
                cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(Data_in_ITA(scdnz)))
                adss = Nothing
                scdnz = Nothing
                cl = 1
                frmRegister.Close()
            ElseIf CodiceInserito = "scaduto" Then
                Beep()
                If Mgd.Language = MDisplay.LocalLanguage.Italian Then
                    MsgBox("Impostato le condizioni di licenza scaduta.", MsgBoxStyle.OkOnly, "Register")
                ElseIf Mgd.Language = MDisplay.LocalLanguage.Chinese Then
                    MsgBox("设定过期的执照的条件。", MsgBoxStyle.OkOnly, "Register")
                Else
                    MsgBox("Set up the conditions of expired licence.", MsgBoxStyle.OkOnly, "Register")
                End If
                'Write the old expired licence date into the variable of registry
                Xie(nome_lock, ls)
                'Declare the variable regleggerepermesso
                Dim regleggerepermesso As Microsoft.Win32.RegistryKey
                'Get the registry key for locate the value that indicate the expired licence
                regleggerepermesso = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
                regleggerepermesso.SetValue("scdnz", Shenmide(ls))
                'Release the resource of the Registry
                regleggerepermesso.Close()
                'Insert in the setsavedlicensekey property the expired date.
                cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(ls))
                cl = -1
                frmRegister.Close()

            Else
                Beep()
                If Mgd.Language = MDisplay.LocalLanguage.Italian Then
                    MsgBox("Codice non valido.")
                ElseIf Mgd.Language = MDisplay.LocalLanguage.Chinese Then
                    MsgBox("无效代码。")
                Else
                    MsgBox("Not valid code.")
                End If
            End If
            nome_lock = Nothing
            Mgd = Nothing

        End Sub

        Private Sub BuyNowButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ' Open the Internet browser on the web site
            Dim tt As String = vbNullString
            Dim URL As String
            Dim href As String = vbNullString
            Dim exec As String
            exec = "open"
            URL = "http://www.vendor.example"
            Call ShellExecute(CType(sender.Handle, IntPtr), exec, URL, href, tt, SW_SHOWNORMAL)
        End Sub

        Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Escape button
            frmRegister.Close()
        End Sub


#Region "Edit the property"


        Private Sub SetLanguage(ByVal value As Byte)
            Dim Mgd As MDisplay

            Mgd = CType(Me.Control, MDisplay)

            ' Retrieve the PropertyDescriptorCollection for the component.
            Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Mgd)
            ' Retrieve the specific PropertyDescriptor.
            Dim base_prety As PropertyDescriptor = pdc.Find("Language", True)
            ' Alert the component that its property 'value' is about to change. This property may
            ' be persisted.
            Me.RaiseComponentChanging(base_prety)
            ' Store the current value of the property.
            Dim oldValue As Byte = CType(Mgd.Language, Byte)

            ' Store the new value. 
            Mgd.Language = CType(value, MDisplay.LocalLanguage)
            ' Alert the component that the property 'value' has changed. This propery may
            ' be persisted.
            Me.RaiseComponentChanged(base_prety, oldValue, Mgd.Language)

        End Sub
        Private Sub SetScreenText(ByVal value As String)
            Dim Mgd As MDisplay

            Mgd = CType(Me.Control, MDisplay)

            ' Retrieve the PropertyDescriptorCollection for the component.
            Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Mgd)
            ' Retrieve the specific PropertyDescriptor.
            Dim base_prety As PropertyDescriptor = pdc.Find("ScreenText", True)
            ' Alert the component that its property 'value' is about to change. This property may
            ' be persisted.
            Me.RaiseComponentChanging(base_prety)
            ' Store the current value of the property.
            Dim oldValue As String = Mgd.ScreenText
            ' Store the new value. 
            Mgd.ScreenText = value

            ' Alert the component that the property 'value' has changed. This propery may
            ' be persisted.
            Me.RaiseComponentChanged(base_prety, oldValue, Mgd.ScreenText)

        End Sub

        Private Sub SetAppearance(ByVal value As MDisplayAppearance)
            Dim Mgd As MDisplay

            Mgd = CType(Me.Control, MDisplay)

            ' Retrieve the PropertyDescriptorCollection for the component.
            Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Mgd)
            ' Retrieve the specific PropertyDescriptor.
            Dim base_prety As PropertyDescriptor = pdc.Find("Appearance", True)
            ' Alert the component that its property 'value' is about to change. This property may
            ' be persisted.
            Me.RaiseComponentChanging(base_prety)
            ' Store the current value of the property.
            Dim oldValue As MDisplayAppearance = Mgd.Appearance
            ' Store the new value. 
            Mgd.Appearance = value
            ' Alert the component that the property 'value' has changed. This propery may
            ' be persisted.
            Me.RaiseComponentChanged(base_prety, oldValue, Mgd.Appearance)



        End Sub

        Private Sub SetScrollDirection(ByVal value As Byte)
            Dim Mgd As MDisplay

            Mgd = CType(Me.Control, MDisplay)

            ' Retrieve the PropertyDescriptorCollection for the component.
            Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Mgd)
            ' Retrieve the specific PropertyDescriptor.
            Dim base_prety As PropertyDescriptor = pdc.Find("ScrollDirection", True)
            ' Alert the component that its property 'value' is about to change. This property may
            ' be persisted.
            Me.RaiseComponentChanging(base_prety)
            ' Store the current value of the property.
            Dim oldValue As Byte = CType(Mgd.ScrollDirection, Byte)
            ' Store the new value. 
            Mgd.ScrollDirection = CType(value, MDisplay.ScrollDirections)

            ' Alert the component that the property 'value' has changed. This propery may
            ' be persisted.
            Me.RaiseComponentChanged(base_prety, oldValue, Mgd.ScrollDirection)
            Dim propDesc As PropertyDescriptor
            propDesc = pdc.Find("ScrollDirection", True)
        End Sub

        Private Sub SetScrollSpeed(ByVal value As Integer)
            Dim Mgd As MDisplay

            Mgd = CType(Me.Control, MDisplay)

            ' Retrieve the PropertyDescriptorCollection for the component.
            Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Mgd)
            ' Retrieve the specific PropertyDescriptor.
            Dim base_prety As PropertyDescriptor = pdc.Find("ScrollSpeed", True)
            ' Alert the component that its property 'value' is about to change. This property may
            ' be persisted.
            Me.RaiseComponentChanging(base_prety)
            ' Store the current value of the property.
            Dim oldValue As Integer = Mgd.ScrollSpeed
            ' Store the new value. 
            Mgd.ScrollSpeed = CType(value, Integer)
            ' Alert the component that the property 'value' has changed. This propery may
            ' be persisted.
            Me.RaiseComponentChanged(base_prety, oldValue, Mgd.ScrollSpeed)
            Dim propDesc As PropertyDescriptor
            propDesc = pdc.Find("ScrollSpeed", True)
        End Sub
        Private Sub SetBackColor(ByVal value As Color)
            Dim Mgd As MDisplay

            Mgd = CType(Me.Control, MDisplay)

            ' Retrieve the PropertyDescriptorCollection for the component.
            Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Mgd)
            ' Retrieve the specific PropertyDescriptor.
            Dim base_prety As PropertyDescriptor = pdc.Find("BackColor", True)
            ' Alert the component that its property 'value' is about to change. This property may
            ' be persisted.
            Me.RaiseComponentChanging(base_prety)
            ' Store the current value of the property.
            Dim oldValue As Color = Mgd.BackColor
            ' Store the new value. 
            Mgd.BackColor = CType(value, Color)
            ' Alert the component that the property 'value' has changed. This propery may
            ' be persisted.
            Me.RaiseComponentChanged(base_prety, oldValue, Mgd.BackColor)

        End Sub
        Private Sub SetStart(ByVal value As Boolean)
            Dim Mgd As MDisplay

            Mgd = CType(Me.Control, MDisplay)

            ' Retrieve the PropertyDescriptorCollection for the component.
            Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Mgd)
            ' Retrieve the specific PropertyDescriptor.
            Dim base_prety As PropertyDescriptor = pdc.Find("Start", True)
            ' Alert the component that its property 'value' is about to change. This property may
            ' be persisted.
            Me.RaiseComponentChanging(base_prety)
            ' Store the current value of the property.
            Dim oldValue As Boolean = Mgd.Start
            ' Store the new value. 
            Mgd.Start = CType(value, Boolean)
            ' Alert the component that the property 'value' has changed. This propery may
            ' be persisted.
            Me.RaiseComponentChanged(base_prety, oldValue, Mgd.Start)

        End Sub
        Private Sub SetWordWrap(ByVal value As Boolean)
            Dim Mgd As MDisplay

            Mgd = CType(Me.Control, MDisplay)

            ' Retrieve the PropertyDescriptorCollection for the component.
            Dim pdc As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Mgd)
            ' Retrieve the specific PropertyDescriptor.
            Dim base_prety As PropertyDescriptor = pdc.Find("WordWrap", True)
            ' Alert the component that its property 'value' is about to change. This property may
            ' be persisted.
            Me.RaiseComponentChanging(base_prety)
            ' Store the current value of the property.
            Dim oldValue As Boolean = Mgd.WordWrap
            ' Store the new value. 
            Mgd.WordWrap = CType(value, Boolean)
            ' Alert the component that the property 'value' has changed. This propery may
            ' be persisted.
            Me.RaiseComponentChanged(base_prety, oldValue, Mgd.WordWrap)

        End Sub
        Public Sub SetDefaultProperties(ByVal sender As Object, ByVal e As EventArgs)
            On Error Resume Next

            SetLanguage(1)
            SetBackColor(Color.Black)
            SetScreenText("MDisplay")
            SetScrollDirection(CType(0, Byte))
            SetScrollSpeed(CInt(100))
            SetStart(CBool(False))
            SetWordWrap(CBool(True))

            SetAppearance(New MDisplayAppearance(Border3DStyle.Sunken, MDisplayAppearance.MatrixSizes.Small, Color.FromArgb(135, 0, 0), Color.FromArgb(255, 0, 0), &H20))
            Dim Mgd As MDisplay
            Mgd = CType(Me.Control, MDisplay)

            Mgd.Appearance.BackgroundCharCode = &H20
            Mgd.Appearance.CharBackColor = Color.FromArgb(135, 0, 0)
            Mgd.Appearance.Border3DStyle = Border3DStyle.Sunken
            Mgd.Appearance.CharForeColor = Color.FromArgb(255, 0, 0)
            Mgd.Appearance.MatrixSize = MDisplayAppearance.MatrixSizes.Small

        End Sub
#End Region
    End Class 'MDisplayControlDesigner

#End Region

End Namespace
