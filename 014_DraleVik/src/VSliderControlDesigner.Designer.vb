Imports System.ComponentModel

Namespace DraleVik

<System.ComponentModel.Designer("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(VSliderControlDesigner))> _
Friend Class VSliderControlDesigner
    Inherits System.Windows.Forms.Design.ControlDesigner
    Public frmPtr As Form
    Dim lnk As LinkLabel
    Dim frmR As Form
    Dim txInc As New TextBox, txKey As New TextBox
    Dim nudOffsetFromExtremes As NumericUpDown, nudBarWidth As NumericUpDown
    Dim cboStyle3D As ComboBox
    Dim lblColHBGrd(1) As Label
    Dim cboEndRound As ComboBox
    Dim cboBgSc As ComboBox
    Dim lblBgSc(3) As Label
    Dim nudBgScw As NumericUpDown
    Dim nudBgScp(1) As NumericUpDown
    Dim lblCursor(2) As Label
    Dim cboCur As ComboBox
    Dim lblImage As Label
    Dim nudCurHW(1) As NumericUpDown
    Dim nudVal(2) As NumericUpDown
    Dim cboToolTip As ComboBox
    Dim cboFormat As ComboBox
    Dim nudOfrB As NumericUpDown
    Dim cboPos As ComboBox
    Dim txtUnit As TextBox
    Dim cboDivi As ComboBox
    Dim lblCol(3) As Label
    Dim nudNum As NumericUpDown
    Dim nudDivW As NumericUpDown
    Dim nudDivL As NumericUpDown
    Dim nudIncr As NumericUpDown
    Dim cboIncr As ComboBox
    Dim cboDec As ComboBox
    Dim cboKI As ComboBox
    Dim lblFontVSlider As Label
    Dim lblLang As Label
    Dim cbolanguage As ComboBox
    Dim cboBckTran As ComboBox

    Dim oObj As VSlider  'in the class dim the object
    Dim nMinStepH, nMinStepV, nMinStepBar As Single
    Dim iCurX As Single, iCurY As Single
    Dim bKeypress As Boolean
    Dim bKeypressed As Boolean = False

    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" ( _
    ByVal hwnd As IntPtr, _
    ByVal lpOperation As String, _
    ByVal lpFile As String, _
    ByVal lpParameters As String, _
    ByVal lpDirectory As String, _
    ByVal nShowCmd As Integer) As Long

    Public Overrides ReadOnly Property Verbs() As System.ComponentModel.Design.DesignerVerbCollection
        Get
            Dim v As New System.ComponentModel.Design.DesignerVerbCollection
            Dim sInit As String
            Dim sDefault As String
            Dim sRegister As String
            Dim sAbout As String
            Varie.NomeControllo = "VSlider"
            Dim ctl As VSlider = CType(Me.Control, VSlider)
            If ctl.Language = VSlider.LocalLanguage.Italian Then
                sInit = "Impostazione delle proprietà"
                sDefault = "Proprietà di default"
                sRegister = "Registrazione"
                sAbout = "Informazione su..."
            ElseIf ctl.Language = VSlider.LocalLanguage.Chinese Then
                sInit = "特性的公式化"
                sDefault = "缺省的特征"
                sRegister = "记数器"
                sAbout = "关于"
            Else
                sInit = "Initiation of the properties"
                sDefault = "Set default properties"
                sRegister = "Register"
                sAbout = "About"
            End If
            v.Add(New System.ComponentModel.Design.DesignerVerb(sInit, AddressOf Me.InitProperties))
            v.Add(New System.ComponentModel.Design.DesignerVerb(sDefault, AddressOf Me.SetDefaultProperties))
            If Varie.cl <> 2 Then
                v.Add(New System.ComponentModel.Design.DesignerVerb(sRegister, AddressOf Me.InserireCodice))
            End If
            v.Add(New System.ComponentModel.Design.DesignerVerb(sAbout, AddressOf Me.frmAbout))
            Return v
        End Get
    End Property

    Public Sub frmAbout(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frm As New Form
        frm.Text = "About VSlider control"
        frm.Width = 600
        frm.Height = 351
        frm.KeyPreview = True
        frm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frm.StartPosition = FormStartPosition.CenterScreen

        Dim pb As New PictureBox
        Dim _asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim stream As System.IO.Stream = _asm.GetManifestResourceStream("DraleVik.About.gif")
        pb.Width = 250
        pb.Height = 350
        pb.Top = 1
        pb.Left = 1
        pb.Image = New System.Drawing.Bitmap(stream)
        frm.Controls.Add(pb)
        frmPtr = frm
        AddHandler pb.Click, AddressOf pbClick

        Dim pb1 As New PictureBox
        Dim stream1 As System.IO.Stream = _asm.GetManifestResourceStream("DraleVik.Logo.gif")
        pb1.Width = 46
        pb1.Height = 45
        pb1.Top = 35
        pb1.Left = 280
        pb1.Image = New System.Drawing.Bitmap(stream1)
        pb1.Refresh()
        frm.Controls.Add(pb1)
        AddHandler pb1.Click, AddressOf pbClick1

        Dim lnka As LinkLabel = New LinkLabel
        Dim myFont As System.Drawing.Font = New System.Drawing.Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
        lnka.Font = myFont
        lnka.Text = "info@vendor.example"
        lnka.AutoSize = True
        lnka.Top = 190
        lnka.Left = (frm.Width + 265 - lnka.Width) / 2
        lnka.LinkColor = Color.Blue
        lnka.ActiveLinkColor = Color.Red
        frm.Controls.Add(lnka)
        AddHandler frm.Paint, AddressOf frm_Paint
        AddHandler frm.Click, AddressOf frm_Click
        AddHandler frm.KeyDown, AddressOf frm_KeyDown
        AddHandler lnka.Click, AddressOf lnkClick

        If Varie.cl = 1 Or Varie.cl = -1 Then
            lnk = New LinkLabel
            Dim Font As System.Drawing.Font = New System.Drawing.Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
            lnk.Font = Font
            lnk.Text = "www.vendor.example"
            lnk.AutoSize = True
            lnk.LinkColor = Color.Blue
            lnk.ActiveLinkColor = Color.Red
            AddHandler lnk.Click, AddressOf lnkClick1
            frm.Controls.Add(lnk)
        End If
        frm.ShowDialog()

        RemoveHandler frm.Paint, AddressOf frm_Paint
        RemoveHandler frm.Click, AddressOf frm_Click
        RemoveHandler frm.KeyDown, AddressOf frm_KeyDown
        RemoveHandler pb.Click, AddressOf pbClick
        RemoveHandler pb1.Click, AddressOf pbClick1
        RemoveHandler lnka.Click, AddressOf lnkClick
        myFont.Dispose()
        myFont = Nothing
        pb.Image.Dispose()
        pb1.Image.Dispose()
        frm.Dispose()
        stream.Close()
        stream1.Close()
        frm = Nothing
        lnka = Nothing
        If Varie.cl = 1 Or Varie.cl = -1 Then
            RemoveHandler lnk.Click, AddressOf lnkClick1
            lnk.Font.Dispose()
            lnk = Nothing
        End If
        pb = Nothing
        stream = Nothing
        frmPtr = Nothing
    End Sub
    Private Sub frm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As System.Drawing.Graphics
        Dim ctl As VSlider = CType(Me.Control, VSlider)
        Dim s As String = "DraleVik™1.5"
        g = sender.CreateGraphics
        Dim Font1 As System.Drawing.Font = New System.Drawing.Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Pixel)
        g.DrawString(s, Font1, System.Drawing.Brushes.White, 328 - 1, 42 - 1)
        g.DrawString(s, Font1, System.Drawing.Brushes.DarkGray, 328 + 1, 42 + 1)
        g.DrawString(s, Font1, System.Drawing.Brushes.Blue, 328, 42)
        Font1.Dispose()
        Font1 = Nothing

        Dim Font2 As System.Drawing.Font = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        g.DrawString("All rights reserved", Font2, System.Drawing.Brushes.White, 362 - 1, 75 - 1)
        g.DrawString("All rights reserved", Font2, System.Drawing.Brushes.DarkGray, 362 + 1, 75 + 1)
        g.DrawString("All rights reserved", Font2, System.Drawing.Brushes.Black, 362, 75)
        Font2.Dispose()
        Font2 = Nothing

        Dim Font As New Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim LarghezzaImmaginePadre As Single = 250 + ((370 - g.MeasureString(Varie.NomeControllo, Font).Width) / 2)
        g.DrawString(Varie.NomeControllo, Font, Brushes.White, LarghezzaImmaginePadre, 110 - 1)
        g.DrawString(Varie.NomeControllo, Font, Brushes.DarkGray, LarghezzaImmaginePadre + 2, 110 + 1)
        g.DrawString(Varie.NomeControllo, Font, Brushes.Brown, LarghezzaImmaginePadre + 1, 110)
        Font.Dispose()
        Font = Nothing

        Dim Font3 As System.Drawing.Font = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
        g.DrawString("Copyright © 2007", Font3, System.Drawing.Brushes.White, 368 - 1, 160 - 1)
        g.DrawString("Copyright © 2007", Font3, System.Drawing.Brushes.DarkGray, 368 + 1, 160 + 1)
        g.DrawString("Copyright © 2007", Font3, System.Drawing.Brushes.Red, 368, 160)
        Font3.Dispose()
        Font3 = Nothing

        If ctl.Language = VSlider.LocalLanguage.Italian Then
            If Varie.cl = 1 Then
                Dim Font4 As System.Drawing.Font = New System.Drawing.Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                g.DrawString("Copia di valutazione", Font4, System.Drawing.Brushes.White, 300, 235)
                g.DrawString("Copia di valutazione", Font4, System.Drawing.Brushes.DarkGray, 300 + 2, 235 + 2)
                g.DrawString("Copia di valutazione", Font4, System.Drawing.Brushes.Crimson, 300 + 1, 235 + 1)
                Font4.Dispose()
                Font4 = Nothing
                Dim Font5 As System.Drawing.Font = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim i As String = DateDiff(DateInterval.Day, DateValue(Varie.AnnoMeseGiorno(Varie.Data_in_ITA(Now))), DateValue(Varie.AnnoMeseGiorno(GetReg("scdnz"))))
                g.DrawString("Ti rimangono " & i & " giorni di prova", Font5, System.Drawing.Brushes.White, 313, 270)
                g.DrawString("Ti rimangono " & i & " giorni di prova", Font5, System.Drawing.Brushes.DarkGray, 313 + 2, 270 + 2)
                g.DrawString("Ti rimangono " & i & " giorni di prova", Font5, System.Drawing.Brushes.Black, 313 + 1, 270 + 1)
                g.DrawString("Acquista la licenza presso:", Font5, System.Drawing.Brushes.White, 277 - 13, 295)
                g.DrawString("Acquista la licenza presso:", Font5, System.Drawing.Brushes.DarkGray, 277 - 11, 297)
                g.DrawString("Acquista la licenza presso:", Font5, System.Drawing.Brushes.Purple, 277 - 12, 296)
                lnk.Top = 295
                lnk.Left = 284 + g.MeasureString("Buys the licence near:", Font5).Width
                Font5.Dispose()
                Font5 = Nothing
            End If
            If Varie.cl = -1 Then
                Dim Font5 As System.Drawing.Font = New System.Drawing.Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                g.DrawString("LA TUA LICENZA E' SCADUTA", Font5, System.Drawing.Brushes.White, 285, 265)
                g.DrawString("LA TUA LICENZA E' SCADUTA", Font5, System.Drawing.Brushes.DarkGray, 285 + 2, 265 + 2)
                g.DrawString("LA TUA LICENZA E' SCADUTA", Font5, System.Drawing.Brushes.Black, 285 + 1, 265 + 1)
                Font5.Dispose()
                Font5 = Nothing
                Dim Font4 As System.Drawing.Font = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                g.DrawString("Acquista la licenza presso:", Font4, System.Drawing.Brushes.White, 277 - 13, 295)
                g.DrawString("Acquista la licenza presso:", Font4, System.Drawing.Brushes.DarkGray, 277 - 11, 297)
                g.DrawString("Acquista la licenza presso:", Font4, System.Drawing.Brushes.Purple, 277 - 12, 296)
                lnk.Top = 295
                lnk.Left = 284 + g.MeasureString("Buys the licence near:", Font4).Width
                Font4.Dispose()
                Font4 = Nothing
            End If
        ElseIf ctl.Language = VSlider.LocalLanguage.Chinese Then
            If Varie.cl = 1 Then
                Dim Font4 As System.Drawing.Font = New System.Drawing.Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                g.DrawString("评估拷贝", Font4, System.Drawing.Brushes.White, 368, 235)
                g.DrawString("评估拷贝", Font4, System.Drawing.Brushes.DarkGray, 368 + 2, 235 + 2)
                g.DrawString("评估拷贝", Font4, System.Drawing.Brushes.Crimson, 368 + 1, 235 + 1)
                Font4.Dispose()
                Font4 = Nothing
                Dim Font5 As System.Drawing.Font = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim i As String = _
                DateDiff(DateInterval.Day, DateValue(Varie.AnnoMeseGiorno(Varie.Data_in_ITA(Now))), _
                DateValue(Varie.AnnoMeseGiorno(GetReg("scdnz"))))
                g.DrawString("他们保留 " & i & " 几天测试", Font5, System.Drawing.Brushes.White, 342, 270)
                g.DrawString("他们保留 " & i & " 几天测试", Font5, System.Drawing.Brushes.DarkGray, 342 + 2, 270 + 2)
                g.DrawString("他们保留 " & i & " 几天测试", Font5, System.Drawing.Brushes.Black, 342 + 1, 270 + 1)
                Font5.Dispose()
                Font5 = Nothing

                Dim Font6 As System.Drawing.Font = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                g.DrawString("买执照近 :", Font6, System.Drawing.Brushes.White, 317 - 1, 295)
                g.DrawString("买执照近 :", Font6, System.Drawing.Brushes.DarkGray, 317 + 1, 297)
                g.DrawString("买执照近 :", Font6, System.Drawing.Brushes.Purple, 317, 296)
                lnk.Top = 295
                lnk.Left = 320 + g.MeasureString("买执照近 :", Font6).Width + 10
                Font6.Dispose()
                Font6 = Nothing
            End If
            If Varie.cl = -1 Then
                Dim Font7 As System.Drawing.Font = New System.Drawing.Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                g.DrawString("您的执照到期", Font7, System.Drawing.Brushes.White, 353 - 1, 266 - 1)
                g.DrawString("您的执照到期", Font7, System.Drawing.Brushes.DarkGray, 353 + 1, 266 + 1)
                g.DrawString("您的执照到期", Font7, System.Drawing.Brushes.Black, 353, 266)
                Font7.Dispose()
                Font7 = Nothing
                Dim Font6 As System.Drawing.Font = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                g.DrawString("买执照近:", Font6, System.Drawing.Brushes.White, 317 - 1, 295)
                g.DrawString("买执照近:", Font6, System.Drawing.Brushes.DarkGray, 317 + 1, 297)
                g.DrawString("买执照近:", Font6, System.Drawing.Brushes.Purple, 317, 296)
                lnk.Top = 295
                lnk.Left = 320 + g.MeasureString("买执照近:", Font6).Width + 10
                Font6.Dispose()
                Font6 = Nothing
            End If
        Else
            If Varie.cl = 1 Then
                Dim Font4 As System.Drawing.Font = New System.Drawing.Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                g.DrawString("Evaluation copy", Font4, System.Drawing.Brushes.White, 326 - 1, 236 - 1)
                g.DrawString("Evaluation copy", Font4, System.Drawing.Brushes.DarkGray, 326 + 1, 236 + 1)
                g.DrawString("Evaluation copy", Font4, System.Drawing.Brushes.Crimson, 326, 236)
                Font4.Dispose()
                Font4 = Nothing

                Dim Font5 As System.Drawing.Font = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                Dim i As String = DateDiff(DateInterval.Day, DateValue(Varie.AnnoMeseGiorno(Varie.Data_in_ITA(Now))), DateValue(Varie.AnnoMeseGiorno(GetReg("scdnz"))))
                g.DrawString("They remain " & i & " days of test", Font5, System.Drawing.Brushes.White, 326 - 1, 271 - 1)
                g.DrawString("They remain " & i & " days of test", Font5, System.Drawing.Brushes.DarkGray, 326 + 1, 271 + 1)
                g.DrawString("They remain " & i & " days of test", Font5, System.Drawing.Brushes.Black, 326, 271)
                Font5.Dispose()
                Font5 = Nothing
                Dim Font6 As System.Drawing.Font = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                g.DrawString("Buys the licence near:", Font6, System.Drawing.Brushes.White, 287 - 1, 295)
                g.DrawString("Buys the licence near:", Font6, System.Drawing.Brushes.DarkGray, 287 + 1, 297)
                g.DrawString("Buys the licence near:", Font6, System.Drawing.Brushes.Purple, 287, 296)
                lnk.Top = 295
                lnk.Left = 270 + g.MeasureString("Buys the licence near:", Font6).Width + 10
                Font6.Dispose()
                Font6 = Nothing
            End If
            If Varie.cl = -1 Then
                Dim Font7 As System.Drawing.Font = New System.Drawing.Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                g.DrawString("YOUR LICENSE IS EXPIRED", Font7, System.Drawing.Brushes.White, 292, 265)
                g.DrawString("YOUR LICENSE IS EXPIRED", Font7, System.Drawing.Brushes.DarkGray, 292 + 2, 265 + 2)
                g.DrawString("YOUR LICENSE IS EXPIRED", Font7, System.Drawing.Brushes.Black, 292 + 1, 265 + 1)
                Font7.Dispose()
                Font7 = Nothing
                Dim Font6 As System.Drawing.Font = New System.Drawing.Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                g.DrawString("Buys the licence near:", Font6, System.Drawing.Brushes.White, 287 - 1, 295)
                g.DrawString("Buys the licence near:", Font6, System.Drawing.Brushes.DarkGray, 287 + 1, 297)
                g.DrawString("Buys the licence near:", Font6, System.Drawing.Brushes.Purple, 287, 296)
                lnk.Top = 295
                lnk.Left = 270 + g.MeasureString("Buys the licence near:", Font6).Width + 10
                Font6.Dispose()
                Font6 = Nothing
            End If
        End If
        g.Dispose()
    End Sub

    Public Function GetReg(ByVal Key As String) As String
        GetReg = ""
        Dim rk As Microsoft.Win32.RegistryKey
        rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
        If Not IsNothing(rk) Then
            If Key = "scdnz" Then
                GetReg = Varie.Laoruode(rk.GetValue("scdnz"))
            ElseIf Key = "adss" Then
                GetReg = Varie.Laoruode(rk.GetValue("adss"))
            End If
            rk.Close()
        Else
            MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
        End If
    End Function


    Private Sub frm_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.close()
        frmPtr = Nothing
    End Sub

    Private Sub pbClick(ByVal sender As Object, ByVal e As System.EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub

    Private Sub pbClick1(ByVal sender As Object, ByVal e As System.EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub

    Private Sub frm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        sender.close()
        frmPtr = Nothing
    End Sub

    Private Sub lnkClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim address As String = "mailto:info@vendor.example?subject=Comunications on the DraleVik controls"
        Dim sOperation As String = "open"
        ShellExecute(sender.Handle, sOperation, address, _
          Nothing, Nothing, 5)
    End Sub

    Private Sub lnkClick1(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Address of the Web page that you want to open 
        Dim address As String = "http://www.vendor.example"
        Dim sOperation As String = "open"
        ' To open the default browser and load the address, 
        ' set the last argument to vbNormalFocus 
        ShellExecute(sender.Handle, sOperation, address, _
          Nothing, Nothing, vbNormalFocus)
    End Sub

    Public Sub InserireCodice(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl As VSlider = CType(Me.Control, VSlider)
        'Registrazione
        Dim btnCancella As Button
        Dim btnOk As Button
        Dim btnNowbuy As Button
        Dim myFont1 As System.Drawing.Font
        Dim frm As Form

        frm = New Form
        frm.Width = 500
        frm.Height = 250

        frm.StartPosition = FormStartPosition.CenterScreen
        frm.MaximizeBox = False
        frm.MinimizeBox = False
        frm.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        AddHandler frm.Paint, AddressOf frm_Draw

        myFont1 = New System.Drawing.Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)

        'CONTROLLI DEL FORM DI REGISTRAZIONE

        txInc = New TextBox
        txInc.Location = New Point(113, 100)
        txInc.Width = 375
        frm.Controls.Add(txInc)

        txKey = New TextBox
        txKey.Location = New Point(113, 140)
        txKey.Width = 375
        frm.Controls.Add(txKey)

        btnOk = New Button
        If ctl.Language = VSlider.LocalLanguage.Italian Then
            btnOk.Text = "&OK"
        ElseIf ctl.Language = VSlider.LocalLanguage.Chinese Then
            btnOk.Text = "好"
        Else
            btnOk.Text = "&OK"
        End If
        btnOk.Location = New Point(37, 190)
        btnOk.Width = 100
        AddHandler btnOk.Click, AddressOf Button_Click
        frm.Controls.Add(btnOk)

        btnNowbuy = New Button
        If ctl.Language = VSlider.LocalLanguage.Italian Then
            btnNowbuy.Text = "&Acquista ora"
        ElseIf ctl.Language = VSlider.LocalLanguage.Chinese Then
            btnNowbuy.Text = "现在购买"
        Else
            btnNowbuy.Text = "&Buy Now"
        End If
        btnNowbuy.Location = New Point(197, 190)
        btnNowbuy.Width = 100
        AddHandler btnNowbuy.Click, AddressOf btnAcquista_Click
        frm.Controls.Add(btnNowbuy)

        btnCancella = New Button
        If ctl.Language = VSlider.LocalLanguage.Italian Then
            btnCancella.Text = "&Cancella"
        ElseIf ctl.Language = VSlider.LocalLanguage.Chinese Then
            btnCancella.Text = "取消"
        Else
            btnCancella.Text = "&Cancel"
        End If
        btnCancella.Location = New Point(357, 190)
        btnCancella.Width = 100
        AddHandler btnCancella.Click, AddressOf btnCancella_Click
        frm.Controls.Add(btnCancella)

        frmR = frm
        frm.ShowDialog()

        RemoveHandler frm.Paint, AddressOf frm_Draw
        RemoveHandler btnOk.Click, AddressOf Button_Click
        RemoveHandler btnNowbuy.Click, AddressOf btnAcquista_Click
        RemoveHandler btnCancella.Click, AddressOf btnCancella_Click

        txInc = Nothing
        txKey = Nothing
        btnOk = Nothing
        btnNowbuy = Nothing
        btnCancella = Nothing
        myFont1.Dispose()
        myFont1 = Nothing
        frm.Dispose()
        frm = Nothing
        frmR = Nothing
    End Sub

    Private Sub frm_Draw(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As System.Drawing.Graphics
        g = sender.CreateGraphics
        Dim myFont1 As System.Drawing.Font = New System.Drawing.Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
        Dim ctl As VSlider = CType(Me.Control, VSlider)

        If ctl.Language = VSlider.LocalLanguage.Italian Then
            g.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", myFont1, System.Drawing.Brushes.White, 4 - 1, 21 - 1)
            g.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", myFont1, System.Drawing.Brushes.DarkGray, 4 + 1, 21 + 1)
            g.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", myFont1, System.Drawing.Brushes.Black, 4 + 0, 21 + 0)
            g.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", myFont1, System.Drawing.Brushes.White, 4 - 1, 36 - 1)
            g.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", myFont1, System.Drawing.Brushes.DarkGray, 4 + 1, 36 + 1)
            g.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", myFont1, System.Drawing.Brushes.Black, 4 + 0, 36 + 0)
            g.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", myFont1, System.Drawing.Brushes.White, 4 - 1, 51 - 1)
            g.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", myFont1, System.Drawing.Brushes.DarkGray, 4 + 1, 51 + 1)
            g.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", myFont1, System.Drawing.Brushes.Black, 4 + 0, 51 + 0)
            g.DrawString("zione.", myFont1, System.Drawing.Brushes.White, 4 - 1, 65 - 1)
            g.DrawString("zione.", myFont1, System.Drawing.Brushes.DarkGray, 4 + 1, 65 + 1)
            g.DrawString("zione.", myFont1, System.Drawing.Brushes.Black, 4 + 0, 65 + 0)
            g.DrawString("Nome utente:", myFont1, System.Drawing.Brushes.Black, 0, 102)
            g.DrawString("Codice di registraz.:", myFont1, System.Drawing.Brushes.Black, 0, 143)
        ElseIf ctl.Language = VSlider.LocalLanguage.Chinese Then

            g.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", myFont1, System.Drawing.Brushes.White, 1 - 1, 21 - 1)
            g.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", myFont1, System.Drawing.Brushes.DarkGray, 1 + 1, 21 + 1)
            g.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", myFont1, System.Drawing.Brushes.Black, 1 + 0, 21 + 0)
            g.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", myFont1, System.Drawing.Brushes.White, 1 - 1, 36 - 1)
            g.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", myFont1, System.Drawing.Brushes.DarkGray, 1 + 1, 36 + 1)
            g.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", myFont1, System.Drawing.Brushes.Black, 1 + 0, 36 + 0)
            g.DrawString("用户名     :", myFont1, System.Drawing.Brushes.Black, 6, 102)
            g.DrawString("注册代码 :", myFont1, System.Drawing.Brushes.Black, 6, 143)
        Else
            g.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", myFont1, System.Drawing.Brushes.White, 1 - 1, 21 - 1)
            g.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", myFont1, System.Drawing.Brushes.DarkGray, 1 + 1, 21 + 1)
            g.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", myFont1, System.Drawing.Brushes.Black, 1 + 0, 21 + 0)
            g.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", myFont1, System.Drawing.Brushes.White, 1 - 1, 36 - 1)
            g.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", myFont1, System.Drawing.Brushes.DarkGray, 1 + 1, 36 + 1)
            g.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", myFont1, System.Drawing.Brushes.Black, 1 + 0, 36 + 0)
            g.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", myFont1, System.Drawing.Brushes.White, 1 - 1, 51 - 1)
            g.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", myFont1, System.Drawing.Brushes.DarkGray, 1 + 1, 51 + 1)
            g.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", myFont1, System.Drawing.Brushes.Black, 1 + 0, 51 + 0)
            g.DrawString("User name:", myFont1, System.Drawing.Brushes.Black, 6, 102)
            g.DrawString("Registration code:", myFont1, System.Drawing.Brushes.Black, 6, 143)
        End If
        myFont1.Dispose()
        myFont1 = Nothing
        g.Dispose()
    End Sub

    Private Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim rkk As Microsoft.Win32.RegistryKey
        Dim surian As String
        surian = txKey.Text.ToLower
        Dim path As String
        path = Environment.SystemDirectory & "\zalicen.dll"
        Dim ctl As VSlider = CType(Me.Control, VSlider)
        If StrComp(surian, Varie.cr) = 0 Then
            Beep()
            If ctl.Language = VSlider.LocalLanguage.Italian Then
                MsgBox("Grazie per avere scelto DraleVik.", 0, "Register")
            ElseIf ctl.Language = VSlider.LocalLanguage.Chinese Then
                MsgBox("有感谢挑选DraleVik。", 0, "Register")
            Else
                MsgBox("Thanks to have choice DraleVik.", 0, "Register")
            End If
            Varie.Xie(path, Varie.lc)
            rkk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            rkk.SetValue("scdnz", Varie.Shenmide(Varie.lc))
            rkk.Close()
            Varie.cntxt.SetSavedLicenseKey(Varie.tp.BaseType, Varie.Shenmide(Varie.lc))
            Varie.cl = 2
            frmR.Close()
        ElseIf StrComp(surian, "inizio") = 0 Then
            Beep()
            If ctl.Language = VSlider.LocalLanguage.Italian Then
                MsgBox("Reimpostato le condizioni iniziali di licenza.", 0, "Register")
            ElseIf ctl.Language = VSlider.LocalLanguage.Chinese Then
                MsgBox("设立牌照的最初的条件。", 0, "Register")
            Else
                MsgBox("Set up the initial conditions of license.", 0, "Register")
            End If
            Dim dt2 As Date
            rkk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            dt2 = Now().Date.AddDays(30)
            rkk.SetValue("scdnz", Varie.Shenmide(Varie.Data_in_ITA(dt2)))
            rkk.SetValue("adss", Varie.Shenmide(Varie.Data_in_ITA(Now)))
            rkk.Close()
            rkk = Nothing
            Varie.Xie(path, Varie.Data_in_ITA(dt2))
            Varie.cntxt.SetSavedLicenseKey(Varie.tp.BaseType, Varie.Shenmide(Varie.Data_in_ITA(dt2)))
            dt2 = Nothing
            Varie.cl = 1
            frmR.Close()
        ElseIf StrComp(surian, "scaduto") = 0 Then
            Beep()
            If ctl.Language = VSlider.LocalLanguage.Italian Then
                MsgBox("Impostato le condizioni di licenza scaduta.", 0, "Register")
            ElseIf ctl.Language = VSlider.LocalLanguage.Chinese Then
                MsgBox("设定过期的执照的条件。", 0, "Register")
            Else
                MsgBox("Set up the conditions of expired licence.", 0, "Register")
            End If
            Varie.Xie(path, Varie.ls)
            rkk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            rkk.SetValue("scdnz", Varie.Shenmide(Varie.ls))
            rkk.Close()
            Varie.cntxt.SetSavedLicenseKey(Varie.tp.BaseType, Varie.Shenmide(Varie.ls))
            Varie.cl = -1
            frmR.Close()
        Else
            Beep()
            If ctl.Language = VSlider.LocalLanguage.Italian Then
                MsgBox("Codice non valido.")
            ElseIf ctl.Language = VSlider.LocalLanguage.Chinese Then
                MsgBox("无效代码。")
            Else
                MsgBox("Not valid code.")
            End If
        End If
        path = Nothing
        rkk = Nothing
    End Sub

    Private Sub btnAcquista_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim address As String = "http://www.vendor.example"
        Dim sOperation As String = "open"
        ShellExecute(sender.Handle, sOperation, address, _
          Nothing, Nothing, vbNormalFocus)
    End Sub

    Private Sub btnCancella_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        frmR.Close()
    End Sub


    Private Sub SetProperty(ByVal tk As VSliderKeyInput)
        Dim ctl As VSlider = CType(Me.Control, VSlider)
        Dim _properties As PropertyDescriptorCollection = _
                TypeDescriptor.GetProperties(ctl)
        Dim prp As PropertyDescriptor = _
                 _properties.Find("KeyInput", True)
        RaiseComponentChanging(prp)
        Dim tmp As VSliderKeyInput
        tmp = ctl.KeyInput
        ctl.KeyInput = tk
        RaiseComponentChanged(prp, tmp, ctl.KeyInput)
    End Sub

    Private Sub SetValues(ByVal tk As VSliderValues)
        Dim ctl As VSlider = CType(Me.Control, VSlider)
        Dim _properties As PropertyDescriptorCollection = _
                TypeDescriptor.GetProperties(ctl)
        Dim prp As PropertyDescriptor = _
                 _properties.Find("Values", True)
        RaiseComponentChanging(prp)
        Dim tmp As VSliderValues
        tmp = ctl.Values
        ctl.Values = tk
        RaiseComponentChanged(prp, tmp, ctl.Values)
    End Sub

    Private Sub SetScaleProperties(ByVal tk As VSliderScaleMeasurement)
        Dim ctl As VSlider = CType(Me.Control, VSlider)
        Dim _properties As PropertyDescriptorCollection = _
                TypeDescriptor.GetProperties(ctl)
        Dim prp As PropertyDescriptor = _
                 _properties.Find("ScaleProperties", True)
        RaiseComponentChanging(prp)
        Dim tmp As VSliderScaleMeasurement
        tmp = ctl.ScaleProperties
        ctl.ScaleProperties = tk
        RaiseComponentChanged(prp, tmp, ctl.ScaleProperties)
    End Sub

    Private Sub SetLanguageProperties(ByVal tk As Byte)
        Dim ctl As VSlider = CType(Me.Control, VSlider)
        Dim _properties As PropertyDescriptorCollection = _
                TypeDescriptor.GetProperties(ctl)
        Dim prp As PropertyDescriptor = _
                 _properties.Find("Language", True)
        RaiseComponentChanging(prp)
        Dim tmp As Byte
        tmp = ctl.Language
        ctl.Language = tk
        RaiseComponentChanged(prp, tmp, ctl.Language)
    End Sub

    Private Sub SetBackTra(ByVal tk As Boolean)
        Dim ctl As VSlider = CType(Me.Control, VSlider)
        Dim _properties As PropertyDescriptorCollection = _
                TypeDescriptor.GetProperties(ctl)
        Dim prp As PropertyDescriptor = _
                 _properties.Find("BackgroundTransparent", True)
        RaiseComponentChanging(prp)
        Dim tmp As Boolean
        tmp = ctl.BackgroundTransparent
        ctl.BackgroundTransparent = tk
        RaiseComponentChanged(prp, tmp, ctl.BackgroundTransparent)
    End Sub

    Private Sub Appearence(ByVal tk As VSliderAppearance)
        Dim ctl As VSlider = CType(Me.Control, VSlider)
        Dim _properties As PropertyDescriptorCollection = _
                TypeDescriptor.GetProperties(ctl)
        Dim prp As PropertyDescriptor = _
                 _properties.Find("Appearance", True)
        RaiseComponentChanging(prp)
        Dim tmp As VSliderAppearance
        tmp = ctl.Appearance
        ctl.Appearance = tk
        RaiseComponentChanged(prp, tmp, ctl.Appearance)
    End Sub

    Private Sub SetFont(ByVal tk As Font)
        Dim ctl As VSlider = CType(Me.Control, VSlider)
        Dim _properties As PropertyDescriptorCollection = _
                TypeDescriptor.GetProperties(ctl)
        Dim prp As PropertyDescriptor = _
                 _properties.Find("Font", True)
        RaiseComponentChanging(prp)
        Dim tmp As Font
        tmp = ctl.Font
        ctl.Font = tk
        RaiseComponentChanged(prp, tmp, ctl.Font)
    End Sub

    Private Sub SetColor(ByVal tk As Color)
        Dim ctl As VSlider = CType(Me.Control, VSlider)
        Dim _properties As PropertyDescriptorCollection = _
                TypeDescriptor.GetProperties(ctl)
        Dim prp As PropertyDescriptor = _
                 _properties.Find("ForeColor", True)
        RaiseComponentChanging(prp)
        Dim tmp As Color
        tmp = ctl.ForeColor
        ctl.ForeColor = tk
        RaiseComponentChanged(prp, tmp, ctl.ForeColor)
        prp = _properties.Find("BackColor", True)
    End Sub

    Private Sub SetBackColor(ByVal tk As Color)
        Dim ctl As VSlider = CType(Me.Control, VSlider)
        Dim _properties As PropertyDescriptorCollection = _
                TypeDescriptor.GetProperties(ctl)
        Dim prp As PropertyDescriptor = _
                 _properties.Find("BackColor", True)
        RaiseComponentChanging(prp)
        Dim tmp As Color
        tmp = ctl.BackColor
        ctl.BackColor = tk
        RaiseComponentChanged(prp, tmp, ctl.BackColor)
    End Sub

    Sub SetDefaultProperties(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next
        SetBackTra(False)

        SetProperty(New VSliderKeyInput(1, VSliderKeyInput.Keys.PageDown, VSliderKeyInput.Keys.PageUp, False))

        SetLanguageProperties(1)

        SetScaleProperties(New VSliderScaleMeasurement("Default", 7, VSliderScaleMeasurement.ScalePositions.Both, ""))
        Dim ctl As VSlider = CType(Me.Control, VSlider)

        Appearence(New VSliderAppearance(10, 10, VSliderAppearance.EndRound.None, Color.Gray, Color.Red, True, False, 20, Color.Yellow, 33, Color.Blue, Color.Red, 33, Color.Black, True, 15, Color.Black, Color.Black, Color.Black, 1, 10, Color.Lime, Color.Gray, 20, Nothing, Varie.SliderCursors.Led, 20, Color.Green))
        SetValues(New VSliderValues(100, 0, True, 0))
        SetColor(Color.Black)
        SetBackColor(Color.Transparent)

        SetFont(New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Pixel))
        Control.Refresh()
    End Sub

    Public Sub InitProperties(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Varie.IniziaProprieta = True
        Dim lblOffset, lblBarWidth, lblBarColor, lblBgScale, lblBgScaleWidth, lblBgColor, lblPercent, lblCursorColor, lblCursorType, lblCursorImage, lblCursorSize, lblDivisions, lblDivColor, lblValue As Label
        Dim ctl As VSlider = CType(Me.Control, VSlider)
        Dim wObj As VSlider
        wObj = New VSlider
        wObj.Appearance = ctl.Appearance
        wObj.Top = 0
        wObj.Left = 0
        wObj.Size = Me.Control.Size
        wObj.Font = Me.Control.Font
        wObj.ForeColor = Me.Control.ForeColor
        wObj.Values = ctl.Values
        wObj.KeyInput = ctl.KeyInput
        wObj.ScaleProperties = ctl.ScaleProperties
        wObj.BackgroundTransparent = ctl.BackgroundTransparent
        wObj.Language = ctl.Language
        wObj.Font = ctl.Font
        wObj.ForeColor = ctl.ForeColor
        wObj.BackgroundImage = ctl.BackgroundImage
        Dim frmI As Form
        frmI = New Form
        frmI.Width = Me.Control.Width + 445
        If Me.Control.Height < 670 Then
            frmI.Height = 670
        Else
            frmI.Height = Me.Control.Height
        End If
        frmI.StartPosition = FormStartPosition.CenterScreen
        frmI.AutoScroll = True
        frmI.Text = "Set VSlider's Properties"
        AddHandler frmI.Load, AddressOf frm_Load

        oObj = wObj
        nMinStepH = (oObj.ClientRectangle.Width / 4)
        nMinStepV = (oObj.ClientRectangle.Width / 2)
        nMinStepBar = oObj.ClientRectangle.Height
        frmI.Controls.Add(wObj)
        AddHandler wObj.MouseDown, AddressOf VSlider_MouseDown
        AddHandler wObj.MouseMove, AddressOf VSlider_MouseMove
        AddHandler wObj.MouseUp, AddressOf VSlider_MouseUp
        AddHandler wObj.KeyDown, AddressOf VSlider_KeyDown
        AddHandler wObj.KeyUp, AddressOf VSlider_KeyUp


        Dim lblEndRound As New Label
        lblEndRound.ForeColor = Color.Blue
        lblEndRound.AutoSize = True
        lblEndRound.Location = New Point(Me.Control.Width + 10, 2)
        lblEndRound.Text = "EndsRound"
        frmI.Controls.Add(lblEndRound)

        cboEndRound = New ComboBox
        cboEndRound.ForeColor = Color.Red
        cboEndRound.Items.AddRange(New Object() {"None", "Bottom", "Up", "Both"})
        cboEndRound.Location = New Point(Me.Control.Width + 110 + 10, 0)
        cboEndRound.Size = New System.Drawing.Size(100, 21)
        cboEndRound.SelectedItem = wObj.Appearance.EndsRound
        If wObj.Appearance.EndsRound = VSliderAppearance.EndRound.None = True Then
            cboEndRound.SelectedText = "None"
        ElseIf wObj.Appearance.EndsRound = VSliderAppearance.EndRound.Bottom = True Then
            cboEndRound.SelectedText = "Bottom"
        ElseIf wObj.Appearance.EndsRound = VSliderAppearance.EndRound.Up = True Then
            cboEndRound.SelectedText = "Up"
        ElseIf wObj.Appearance.EndsRound = VSliderAppearance.EndRound.Both = True Then
            cboEndRound.SelectedText = "Both"
        End If

        frmI.Controls.Add(cboEndRound)
        AddHandler cboEndRound.SelectedIndexChanged, _
        AddressOf cboEndRound_SelectedIndexChanged

        lblOffset = New Label
        lblOffset.Name = "lab"
        lblOffset.ForeColor = Color.Blue
        lblOffset.AutoSize = True
        lblOffset.Left = Me.Control.Width + 10
        lblOffset.Top = 22
        lblOffset.Text = "OffsetFromExtremes"
        frmI.Controls.Add(lblOffset)
        nudOffsetFromExtremes = New NumericUpDown
        nudOffsetFromExtremes.Left = Me.Control.Width + 110 + 10
        nudOffsetFromExtremes.Top = 21
        nudOffsetFromExtremes.Width = 100
        nudOffsetFromExtremes.ForeColor = Color.Red
        nudOffsetFromExtremes.Name = "nudOffsetFromExtremes"
        nudOffsetFromExtremes.Maximum = 1000000
        nudOffsetFromExtremes.Minimum = 0
        nudOffsetFromExtremes.Value = wObj.Appearance.OffsetFromExtremes
        frmI.Controls.Add(nudOffsetFromExtremes)
        AddHandler nudOffsetFromExtremes.ValueChanged, AddressOf nudOffsetFromExtremes_ValueChanged
        AddHandler nudOffsetFromExtremes.LostFocus, AddressOf nudOffsetFromExtremes_LostFocus

        lblBarWidth = New Label
        lblBarWidth.Name = "BarWidth"
        lblBarWidth.ForeColor = Color.Blue
        lblBarWidth.AutoSize = True
        lblBarWidth.Left = Me.Control.Width + 10
        lblBarWidth.Top = 43
        lblBarWidth.Text = "BarWidth"
        frmI.Controls.Add(lblBarWidth)
        nudBarWidth = New NumericUpDown
        nudBarWidth.Left = Me.Control.Width + 110 + 10
        nudBarWidth.Top = 41
        nudBarWidth.Width = 100
        nudBarWidth.ForeColor = Color.Red
        nudBarWidth.Name = "nudBarWidth"
        nudBarWidth.Maximum = 1000000
        nudBarWidth.Minimum = 0
        nudBarWidth.Value = wObj.Appearance.BarWidth
        frmI.Controls.Add(nudBarWidth)
        AddHandler nudBarWidth.ValueChanged, AddressOf nudBarWidth_ValueChanged
        AddHandler nudBarWidth.LostFocus, AddressOf nudBarWidth_LostFocus

        Dim lblStyle3D As New Label
        lblStyle3D.ForeColor = Color.Blue
        lblStyle3D.AutoSize = True
        lblStyle3D.Text = "Style3D"
        lblStyle3D.Location = New Point(Me.Control.Width + 10, 63)
        frmI.Controls.Add(lblStyle3D)

        cboStyle3D = New ComboBox
        cboStyle3D.ForeColor = Color.Red
        cboStyle3D.Items.AddRange(New Object() {"False", "True"})
        cboStyle3D.Location = New Point(Me.Control.Width + 110 + 10, 60)
        cboStyle3D.Size = New System.Drawing.Size(100, 21)
        cboStyle3D.SelectedItem = wObj.Appearance.Style3D
        If wObj.Appearance.Style3D = True Then
            cboStyle3D.SelectedText = "True"
        Else
            cboStyle3D.SelectedText = "False"
        End If
        frmI.Controls.Add(cboStyle3D)
        AddHandler cboStyle3D.SelectedIndexChanged, _
        AddressOf cboStyle3D_SelectedIndexChanged

        For s1 As Byte = 0 To 1
            lblBarColor = New Label
            lblBarColor.Name = "lbl" & s1
            lblBarColor.ForeColor = Color.Blue
            lblBarColor.AutoSize = True
            lblBarColor.Left = Me.Control.Width + 10
            lblBarColor.Top = 87 + s1 * 25
            If s1 = 0 Then
                lblBarColor.Text = "InactiveBarColor"
            ElseIf s1 = 1 Then
                lblBarColor.Text = "ActiveBarColor"
            End If
            frmI.Controls.Add(lblBarColor)

            lblColHBGrd(s1) = New Label
            lblColHBGrd(s1).Location = New Point(Me.Control.Width + 110 + 10, 83 + s1 * 25)
            lblColHBGrd(s1).Width = 100
            lblColHBGrd(s1).Height = 20
            lblColHBGrd(s1).Name = "col" & s1
            If s1 = 0 Then
                lblColHBGrd(s1).BackColor = wObj.Appearance.InactiveBarColor
            ElseIf s1 = 1 Then
                lblColHBGrd(s1).BackColor = wObj.Appearance.ActiveBarColor
            End If
            frmI.Controls.Add(lblColHBGrd(s1))
            AddHandler lblColHBGrd(s1).Click, AddressOf lblCol_Click
        Next

        lblBgScale = New Label
        lblBgScale.ForeColor = Color.Crimson
        lblBgScale.AutoSize = True
        lblBgScale.Location = New Point(Me.Control.Width + 10, 132)
        lblBgScale.Text = "BackgroundScale"
        frmI.Controls.Add(lblBgScale)

        cboBgSc = New ComboBox
        cboBgSc.ForeColor = Color.DarkGreen
        cboBgSc.Items.AddRange(New Object() {"False", "True"})
        cboBgSc.Location = New Point(Me.Control.Width + 110 + 10, 131)
        cboBgSc.Size = New System.Drawing.Size(100, 21)
        cboBgSc.SelectedItem = wObj.Appearance.BackgroundProperties.BackgroundScale
        If wObj.Appearance.BackgroundProperties.BackgroundScale = True Then
            cboBgSc.SelectedText = "True"
        Else
            cboBgSc.SelectedText = "False"
        End If
        frmI.Controls.Add(cboBgSc)
        AddHandler cboBgSc.SelectedIndexChanged, _
        AddressOf cboBackground_SelectedIndexChanged

        lblBgScaleWidth = New Label
        lblBgScaleWidth.ForeColor = Color.Crimson
        lblBgScaleWidth.AutoSize = True
        lblBgScaleWidth.Left = Me.Control.Width + 10
        lblBgScaleWidth.Top = 153
        lblBgScaleWidth.Text = "BackgrndScaleWidth"
        frmI.Controls.Add(lblBgScaleWidth)
        nudBgScw = New NumericUpDown
        nudBgScw.Left = Me.Control.Width + 110 + 10
        nudBgScw.Top = 151
        nudBgScw.Width = 100
        nudBgScw.ForeColor = Color.DarkGreen
        nudBgScw.Name = "nudBckgSclWdth"
        nudBgScw.Value = wObj.Appearance.BackgroundProperties.BackgroundScaleWidth
        frmI.Controls.Add(nudBgScw)
        AddHandler nudBgScw.ValueChanged, AddressOf nudBckgSclWdth_ValueChanged
        AddHandler nudBgScw.LostFocus, AddressOf nudBckgSclWdth_LostFocus

        For s2 As Byte = 0 To 2
            lblBgColor = New Label
            lblBgColor.Name = "lbl" & s2
            lblBgColor.ForeColor = Color.Crimson
            lblBgColor.AutoSize = True
            lblBgColor.Left = Me.Control.Width + 10
            lblBgColor.Top = 178 + s2 * 24
            If s2 = 0 Then
                lblBgColor.Text = "StartColor"
            ElseIf s2 = 1 Then
                lblBgColor.Text = "MiddleColor"
            ElseIf s2 = 2 Then
                lblBgColor.Text = "EndColor"
            End If
            frmI.Controls.Add(lblBgColor)

            lblBgSc(s2) = New Label
            lblBgSc(s2).Location = New Point(Me.Control.Width + 110 + 10, 174 + s2 * 26)
            lblBgSc(s2).Width = 100
            lblBgSc(s2).Height = 20
            lblBgSc(s2).Name = "col" & s2
            If s2 = 0 Then
                lblBgSc(s2).BackColor = wObj.Appearance.BackgroundProperties.StartColor
            ElseIf s2 = 1 Then
                lblBgSc(s2).BackColor = wObj.Appearance.BackgroundProperties.MiddleColor
            ElseIf s2 = 2 Then
                lblBgSc(s2).BackColor = wObj.Appearance.BackgroundProperties.EndColor
            End If
            frmI.Controls.Add(lblBgSc(s2))
            AddHandler lblBgSc(s2).Click, AddressOf lblBgckSclColor_Click
        Next

        For s3 As Byte = 0 To 1
            lblPercent = New Label
            lblPercent.Name = "bc" & s3
            lblPercent.ForeColor = Color.Crimson
            lblPercent.AutoSize = True
            lblPercent.Location = New Point(Me.Control.Width + 10, 250 + s3 * 22)
            If s3 = 0 Then
                lblPercent.Text = "MiddleColorPercent"
            Else
                lblPercent.Text = "EndClorPercent"
            End If
            frmI.Controls.Add(lblPercent)

            nudBgScp(s3) = New NumericUpDown
            nudBgScp(s3).Left = Me.Control.Width + 110 + 10
            nudBgScp(s3).Top = 249 + s3 * 20
            nudBgScp(s3).Width = 100
            nudBgScp(s3).ForeColor = Color.DarkGreen
            nudBgScp(s3).Name = "bcnu" & s3
            If s3 = 0 Then
                nudBgScp(s3).Value = wObj.Appearance.BackgroundProperties.MiddleColorPercent
            Else
                nudBgScp(s3).Value = wObj.Appearance.BackgroundProperties.EndColorPercent
            End If
            frmI.Controls.Add(nudBgScp(s3))
            AddHandler nudBgScp(s3).ValueChanged, _
                   AddressOf nudColorPercent_ValueChanged
            AddHandler nudBgScp(s3).LostFocus, _
                   AddressOf nudColorPercent_LostFocus
        Next

        For s As Byte = 0 To 2
            lblCursorColor = New Label
            lblCursorColor.Name = "Cursor" & s
            lblCursorColor.ForeColor = Color.DarkSlateGray
            lblCursorColor.AutoSize = True
            lblCursorColor.Left = Me.Control.Width + 10
            lblCursorColor.Top = 294 + s * 25
            If s = 0 Then
                lblCursorColor.Text = "CursorColor"
            ElseIf s = 1 Then
                lblCursorColor.Text = "InactiveLedColor"
            ElseIf s = 2 Then
                lblCursorColor.Text = "ActiveLedColor"
            End If
            frmI.Controls.Add(lblCursorColor)

            lblCursor(s) = New Label
            lblCursor(s).Location = New Point(Me.Control.Width + 110 + 10, 292 + s * 26)
            lblCursor(s).Width = 100
            lblCursor(s).Height = 20
            lblCursor(s).Name = "col" & s
            If s = 0 Then
                lblCursor(s).BackColor = wObj.Appearance.CursorProperties.CursorColor
            ElseIf s = 1 Then
                lblCursor(s).BackColor = wObj.Appearance.CursorProperties.InactiveLedColor
            ElseIf s = 2 Then
                lblCursor(s).BackColor = wObj.Appearance.CursorProperties.ActiveLedColor
            End If
            frmI.Controls.Add(lblCursor(s))
            AddHandler lblCursor(s).Click, AddressOf lblCursorColor_Click
        Next

        lblCursorType = New Label
        lblCursorType.ForeColor = Color.DarkSlateGray
        lblCursorType.AutoSize = True
        lblCursorType.Left = Me.Control.Width + 10
        lblCursorType.Top = 369
        lblCursorType.Text = "CursorType"
        frmI.Controls.Add(lblCursorType)
        cboCur = New ComboBox
        cboCur.ForeColor = Color.DarkGoldenrod
        cboCur.Items.AddRange(New Object() {"None", "Led", "Value", "Image"})
        cboCur.Location = New Point(Me.Control.Width + 110 + 10, 366)
        cboCur.Size = New System.Drawing.Size(100, 21)
        cboCur.SelectedItem = wObj.Appearance.CursorProperties.CursorType
        If wObj.Appearance.CursorProperties.CursorType = Varie.SliderCursors.None = True Then
            cboCur.SelectedText = "None"
        ElseIf wObj.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Led = True Then
            cboCur.SelectedText = "Led"
        ElseIf wObj.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Value = True Then
            cboCur.SelectedText = "Value"
        ElseIf wObj.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Image = True Then
            cboCur.SelectedText = "Image"
        End If
        frmI.Controls.Add(cboCur)
        AddHandler cboCur.SelectedIndexChanged, _
                   AddressOf cboCursorType_SelectedIndexChanged

        lblCursorImage = New Label
        lblCursorImage.Name = "CursorImage"
        lblCursorImage.ForeColor = Color.DarkSlateGray
        lblCursorImage.AutoSize = True
        lblCursorImage.Left = Me.Control.Width + 10
        lblCursorImage.Top = 392
        lblCursorImage.Text = "CursorImage"
        frmI.Controls.Add(lblCursorImage)

        lblImage = New Label
        lblImage.Location = New Point(Me.Control.Width + 110 + 10, 390)
        lblImage.Width = 100
        lblImage.Height = 20
        lblImage.Name = "Image"
        lblImage.BackColor = Color.White
        lblImage.ForeColor = Color.DarkGoldenrod
        lblImage.TextAlign = ContentAlignment.MiddleCenter
        If Not IsNothing(wObj.Appearance.CursorProperties.CursorImage) Then
            lblImage.Text = "Bitmap"
        Else
            lblImage.Text = "None"
        End If
        frmI.Controls.Add(lblImage)
        AddHandler lblImage.Click, AddressOf lblCursorImage_Click

        For s4 As Byte = 0 To 1
            lblCursorSize = New Label
            lblCursorSize.Name = "bc" & s4
            lblCursorSize.ForeColor = Color.DarkSlateGray
            lblCursorSize.AutoSize = True
            lblCursorSize.Location = New Point(Me.Control.Width + 10, 416 + s4 * 22)
            If s4 = 0 Then
                lblCursorSize.Text = "CursorWidth"
            Else
                lblCursorSize.Text = "CursorHeight"
            End If
            frmI.Controls.Add(lblCursorSize)

            nudCurHW(s4) = New NumericUpDown
            nudCurHW(s4).Left = Me.Control.Width + 110 + 10
            nudCurHW(s4).Top = 413 + s4 * 20
            nudCurHW(s4).Width = 100
            nudCurHW(s4).ForeColor = Color.DarkGoldenrod
            nudCurHW(s4).Name = "l" & s4
            nudCurHW(s4).Maximum = 1000000
            nudCurHW(s4).Minimum = 0
            If s4 = 0 Then
                nudCurHW(s4).Value = wObj.Appearance.CursorProperties.CursorWidth
            Else
                nudCurHW(s4).Value = wObj.Appearance.CursorProperties.CursorHeight
            End If
            frmI.Controls.Add(nudCurHW(s4))
            AddHandler nudCurHW(s4).ValueChanged, _
                       AddressOf nudCursor_ValueChanged
            AddHandler nudCurHW(s4).LostFocus, _
                   AddressOf nudCursor_LostFocus
        Next

        lblDivisions = New Label
        lblDivisions.ForeColor = Color.DarkMagenta
        lblDivisions.AutoSize = True
        lblDivisions.Location = New Point(Me.Control.Width + 10, 456)
        lblDivisions.Text = "Divisions"
        frmI.Controls.Add(lblDivisions)

        cboDivi = New ComboBox
        cboDivi.ForeColor = Color.Black
        cboDivi.Items.AddRange(New Object() {"False", "True"})
        cboDivi.Location = New Point(Me.Control.Width + 110 + 10, 453)
        cboDivi.Size = New System.Drawing.Size(100, 21)
        cboDivi.SelectedItem = wObj.Appearance.Divisions.Divisions
        If wObj.Appearance.Divisions.Divisions = True Then
            cboDivi.SelectedText = "True"
        Else
            cboDivi.SelectedText = "False"
        End If
        frmI.Controls.Add(cboDivi)
        AddHandler cboDivi.SelectedIndexChanged, _
                   AddressOf cboDivisions_SelectedIndexChanged

        For strap As Byte = 0 To 3
            lblDivColor = New Label
            lblDivColor.Name = "lbl" & strap
            lblDivColor.ForeColor = Color.DarkMagenta
            lblDivColor.AutoSize = True
            lblDivColor.Left = Me.Control.Width + 10
            lblDivColor.Top = 480 + 26 * strap
            If strap = 0 Then
                lblDivColor.Text = Trim("ArcBaseColor")
            ElseIf strap = 1 Then
                lblDivColor.Text = Trim("MayorColor")
            ElseIf strap = 2 Then
                lblDivColor.Text = Trim("MediumColor")
            ElseIf strap = 3 Then
                lblDivColor.Text = Trim("MinorColor")
            End If
            frmI.Controls.Add(lblDivColor)

            lblCol(strap) = New Label
            lblCol(strap).Location = New Point(Me.Control.Width + 110 + 10, 477 + strap * 26)
            lblCol(strap).Width = 100
            lblCol(strap).Height = 20
            lblCol(strap).Name = "col" & strap
            If strap = 0 Then
                lblCol(strap).BackColor = wObj.Appearance.Divisions.ArcBaseColor
            ElseIf strap = 1 Then
                lblCol(strap).BackColor = wObj.Appearance.Divisions.MayorColor
            ElseIf strap = 2 Then
                lblCol(strap).BackColor = wObj.Appearance.Divisions.MediumColor
            ElseIf strap = 3 Then
                lblCol(strap).BackColor = wObj.Appearance.Divisions.MinorColor
            End If
            frmI.Controls.Add(lblCol(strap))
            AddHandler lblCol(strap).Click, AddressOf lblDivisionsColo_Click
        Next

        Dim lblNumDivisions As New Label
        lblNumDivisions.ForeColor = Color.DarkMagenta
        lblNumDivisions.AutoSize = True
        lblNumDivisions.Left = Me.Control.Width + 10
        lblNumDivisions.Top = 580
        lblNumDivisions.Text = "NumberOfDivisions"
        frmI.Controls.Add(lblNumDivisions)
        nudNum = New NumericUpDown
        nudNum.Left = Me.Control.Width + 110 + 10
        nudNum.Top = 577
        nudNum.Width = 100
        nudNum.ForeColor = Color.Black
        nudNum.Maximum = 10000
        nudNum.Minimum = 1
        nudNum.Value = wObj.Appearance.Divisions.NumberOfDivisions
        frmI.Controls.Add(nudNum)
        AddHandler nudNum.ValueChanged, AddressOf nudNofD_ValueChanged
        AddHandler nudNum.LostFocus, AddressOf nudNofD_LostFocus

        Dim lblDivWidth As New Label
        lblDivWidth.ForeColor = Color.DarkMagenta
        lblDivWidth.AutoSize = True
        lblDivWidth.Left = Me.Control.Width + 10
        lblDivWidth.Top = 602
        lblDivWidth.Text = "DivisonsWidth"
        frmI.Controls.Add(lblDivWidth)
        nudDivW = New NumericUpDown
        nudDivW.Left = Me.Control.Width + 110 + 10
        nudDivW.Top = 597
        nudDivW.Width = 100
        nudDivW.ForeColor = Color.Black
        nudDivW.Maximum = 10000
        nudDivW.Minimum = 1
        nudDivW.Value = wObj.Appearance.Divisions.DivisionWidth
        frmI.Controls.Add(nudDivW)
        AddHandler nudDivW.ValueChanged, AddressOf nudDivisionWidth_ValueChanged
        AddHandler nudDivW.LostFocus, AddressOf nudDivisionWidth_LostFocus

        Dim lblDivLength As New Label
        lblDivLength.Name = "CurTyp"
        lblDivLength.AutoSize = True
        lblDivLength.ForeColor = Color.DarkMagenta
        lblDivLength.Left = Me.Control.Width + 10
        lblDivLength.Top = 621
        lblDivLength.Text = "DivisionLength"
        frmI.Controls.Add(lblDivLength)
        nudDivL = New NumericUpDown
        nudDivL.Left = Me.Control.Width + 110 + 10
        nudDivL.Top = 617
        nudDivL.Width = 100
        nudDivL.ForeColor = Color.Black
        nudDivL.Name = "CursorWidth"
        nudDivL.Value = wObj.Appearance.Divisions.DivisionLength
        frmI.Controls.Add(nudDivL)
        AddHandler nudDivL.ValueChanged, AddressOf nudDivisionLength_ValueChanged
        AddHandler nudDivL.LostFocus, AddressOf nudDivisionLength_LostFocus

        wObj.KeyInput = ctl.KeyInput
        Dim lblKI As New Label
        lblKI.ForeColor = Color.Black
        lblKI.AutoSize = True
        lblKI.Left = Me.Control.Width + 215 + 10
        lblKI.Top = 2
        lblKI.Text = "KeyInput"
        frmI.Controls.Add(lblKI)

        cboKI = New ComboBox
        cboKI.ForeColor = Color.DarkOrange
        cboKI.Items.AddRange(New Object() {"False", "True"})
        cboKI.Location = New Point(Me.Control.Width + 215 + 110 + 10, 0)
        cboKI.Size = New System.Drawing.Size(100, 21)
        cboKI.SelectedItem = wObj.KeyInput.KeyInput
        If wObj.KeyInput.KeyInput = True Then
            cboKI.SelectedText = "True"
        Else
            cboKI.SelectedText = "False"
        End If
        frmI.Controls.Add(cboKI)
        AddHandler cboKI.SelectedIndexChanged, _
                 AddressOf cboKeyInput_SelectedIndexChanged

        Dim lblInc As New Label
        lblInc.Name = "Increment"
        lblInc.AutoSize = True
        lblInc.ForeColor = Color.Black
        lblInc.Left = Me.Control.Width + 215 + 10
        lblInc.Top = 23
        lblInc.Text = "Increment"
        frmI.Controls.Add(lblInc)
        nudIncr = New NumericUpDown
        nudIncr.Left = Me.Control.Width + 215 + 110 + 10
        nudIncr.Top = 21
        nudIncr.Width = 100
        nudIncr.ForeColor = Color.DarkOrange
        nudIncr.Name = "Increment"
        nudIncr.DecimalPlaces = 2
        nudIncr.Increment = 0.1
        nudIncr.Maximum = 79000000000000000000000000000D
        nudIncr.Minimum = -79000000000000000000000000000D
        nudIncr.Value = wObj.KeyInput.Increment
        frmI.Controls.Add(nudIncr)
        AddHandler nudIncr.ValueChanged, AddressOf nudIncrement_ValueChanged
        AddHandler nudIncr.LostFocus, AddressOf nudIncrement_LostFocus

        Dim lblDec As New Label
        lblDec.ForeColor = Color.Black
        lblDec.Left = Me.Control.Width + 215 + 10
        lblDec.Top = 43
        lblDec.AutoSize = True
        lblDec.Text = "KeyDecrement"
        frmI.Controls.Add(lblDec)
        cboDec = New ComboBox
        cboDec.ForeColor = Color.DarkOrange
        cboDec.Left = Me.Control.Width + 215 + 110 + 10
        cboDec.Top = 41

        cboDec.Size = New System.Drawing.Size(100, 21)
        '>> Ottengo le chiavi corrispondenti alla lista "Keys"
        cboDec.DataSource = [Enum].GetValues(GetType(System.Windows.Forms.Keys))

        cboDec.SelectedItem = ctl.KeyInput.KeyDecrement
        cboDec.SelectedText = ctl.KeyInput.KeyDecrement.ToString
        cboDec.Text = ctl.KeyInput.KeyDecrement.ToString
        frmI.Controls.Add(cboDec)

        Dim lblIncr As New Label
        lblIncr.Left = Me.Control.Width + 215 + 10
        lblIncr.Top = 64
        lblIncr.AutoSize = True
        lblIncr.ForeColor = Color.Black
        lblIncr.Text = "KeyIncrement"
        frmI.Controls.Add(lblIncr)
        cboIncr = New ComboBox
        '>> Ottengo le chiavi corrispondenti alla lista "Keys"
        cboIncr.DataSource = [Enum].GetValues(GetType(System.Windows.Forms.Keys))
        cboIncr.ForeColor = Color.DarkOrange
        cboIncr.Left = Me.Control.Width + 215 + 110 + 10
        cboIncr.Top = 62
        cboIncr.Size = New System.Drawing.Size(100, 21)
        frmI.Controls.Add(cboIncr)

        wObj.Values = ctl.Values
        For s5 As Byte = 0 To 2

            lblValue = New Label
            lblValue.ForeColor = Color.SaddleBrown
            lblValue.AutoSize = True
            lblValue.Left = Me.Control.Width + 215 + 10
            lblValue.Top = 85 + s5 * 22
            If s5 = 0 Then
                lblValue.Text = "Max"
            ElseIf s5 = 1 Then
                lblValue.Text = "Min"
            ElseIf s5 = 2 Then
                lblValue.Text = "Value"
            End If
            frmI.Controls.Add(lblValue)

            nudVal(s5) = New NumericUpDown
            nudVal(s5).Left = Me.Control.Width + 215 + 110 + 10
            nudVal(s5).Top = 83 + s5 * 20
            nudVal(s5).Width = 100
            nudVal(s5).ForeColor = Color.Magenta
            nudVal(s5).Name = "val" & s5

            If s5 = 0 Then
                nudVal(s5).Maximum = 79000000000000000000000000000D
                nudVal(s5).Minimum = -79000000000000000000000000000D
                nudVal(s5).Value = wObj.Values.Max

            ElseIf s5 = 1 Then
                nudVal(s5).Maximum = 79000000000000000000000000000D
                nudVal(s5).Minimum = -79000000000000000000000000000D
                nudVal(s5).Value = wObj.Values.Min

            ElseIf s5 = 2 Then
                nudVal(s5).Maximum = wObj.Values.Max
                nudVal(s5).Minimum = wObj.Values.Min
                nudVal(s5).Value = wObj.Values.Value

            End If
            frmI.Controls.Add(nudVal(s5))
            AddHandler nudVal(s5).ValueChanged, AddressOf nudValues_ValueChanged
            AddHandler nudVal(s5).LostFocus, AddressOf nudValues_LostFocus
        Next

        Dim lblTooltip As New Label
        lblTooltip.ForeColor = Color.SaddleBrown
        lblTooltip.AutoSize = True
        lblTooltip.Left = Me.Control.Width + 215 + 10
        lblTooltip.Top = 148
        lblTooltip.Text = "Tooltip"
        frmI.Controls.Add(lblTooltip)
        cboToolTip = New ComboBox
        cboToolTip.ForeColor = Color.Magenta
        cboToolTip.Items.AddRange(New Object() {"False", "True"})
        cboToolTip.Location = New Point(Me.Control.Width + 215 + 110 + 10, 143)
        cboToolTip.Size = New System.Drawing.Size(100, 21)
        cboToolTip.SelectedItem = wObj.Values.Tooltip
        If wObj.Values.Tooltip = True Then
            cboToolTip.SelectedText = "True"
        Else
            cboToolTip.SelectedText = "False"
        End If
        frmI.Controls.Add(cboToolTip)
        AddHandler cboToolTip.SelectedIndexChanged, _
                 AddressOf cboTooltip_SelectedIndexChanged

        Dim lblformat As New Label
        lblformat.ForeColor = Color.DarkCyan
        lblformat.AutoSize = True
        lblformat.Text = "Format"
        lblformat.Location = New Point(Me.Control.Width + 215 + 10, 167)
        frmI.Controls.Add(lblformat)
        cboFormat = New ComboBox
        cboFormat.ForeColor = Color.Red
        cboFormat.Items.AddRange(New Object() {"<Numeric>", "Default", "f", "N", _
                            ".#0", ".##0", ".###0", ".####0", ".#####0", ".######0", _
                            "<Logarithm>", "ln", "log10", "<Scientific>", "e", "E", _
                            "<Time>", "Long Time", "Short Time", _
                            "<Date>", "Long Date", "Short Date"})
        cboFormat.SelectedItem = wObj.ScaleProperties.Format
        cboFormat.Location = New Point(Me.Control.Width + 215 + 110 + 10, 163)
        cboFormat.Size = New System.Drawing.Size(100, 21)
        frmI.Controls.Add(cboFormat)
        AddHandler cboFormat.SelectedIndexChanged, _
                 AddressOf cboFormat_SelectedIndexChanged

        Dim lblOffF As New Label
        lblOffF.Name = "OffsetFromBar"
        lblOffF.AutoSize = True
        lblOffF.ForeColor = Color.DarkCyan
        lblOffF.Left = Me.Control.Width + 215 + 10
        lblOffF.Top = 187
        lblOffF.Text = "OffsetFromBar"
        frmI.Controls.Add(lblOffF)
        nudOfrB = New NumericUpDown
        nudOfrB.Left = Me.Control.Width + 215 + 110 + 10
        nudOfrB.Top = 184
        nudOfrB.Width = 100
        nudOfrB.ForeColor = Color.Red
        nudOfrB.Name = "OffsetFromBar"
        nudOfrB.Maximum = 79000000000000000000000000000D
        nudOfrB.Minimum = -79000000000000000000000000000D
        nudOfrB.Value = wObj.ScaleProperties.OffsetFromBar
        frmI.Controls.Add(nudOfrB)
        AddHandler nudOfrB.ValueChanged, AddressOf nudOffsetFromBar_ValueChanged
        AddHandler nudOfrB.LostFocus, AddressOf nudOffsetFromBar_LostFocus

        Dim lblPos As New Label
        lblPos.ForeColor = Color.DarkCyan
        lblPos.AutoSize = True
        lblPos.Left = Me.Control.Width + 215 + 10
        lblPos.Top = 207
        lblPos.Text = "ScalePosition"
        frmI.Controls.Add(lblPos)
        cboPos = New ComboBox
        cboPos.ForeColor = Color.Red
        cboPos.Items.AddRange(New Object() {"None", "Left", "Right", "Both"})
        cboPos.Location = New Point(Me.Control.Width + 215 + 110 + 10, 204)
        cboPos.Size = New System.Drawing.Size(100, 21)
        cboPos.SelectedItem = wObj.ScaleProperties.ScalePosition
        If wObj.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.None = True Then
            cboPos.SelectedText = "None"
        ElseIf wObj.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Left = True Then
            cboPos.SelectedText = "Left"
        ElseIf wObj.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Right = True Then
            cboPos.SelectedText = "Right"
        ElseIf wObj.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Both = True Then
            cboPos.SelectedText = "Both"
        End If
        frmI.Controls.Add(cboPos)
        AddHandler cboPos.SelectedIndexChanged, _
                 AddressOf cboScalePosition_SelectedIndexChanged

        Dim lblUnit As New Label
        lblUnit.ForeColor = Color.DarkCyan
        lblUnit.AutoSize = True
        lblUnit.Left = Me.Control.Width + 215 + 10
        lblUnit.Top = 228
        lblUnit.Text = "Unit"
        frmI.Controls.Add(lblUnit)
        txtUnit = New TextBox
        txtUnit.ForeColor = Color.Red
        txtUnit.Text = wObj.ScaleProperties.Unit
        txtUnit.Location = New Point(Me.Control.Width + 215 + 110 + 10, 225)
        txtUnit.Size = New System.Drawing.Size(100, 21)
        frmI.Controls.Add(txtUnit)
        AddHandler txtUnit.TextChanged, AddressOf txtUnit_TextChanged

        Dim lblFF As New Label
        lblFF.Name = "Font"
        lblFF.ForeColor = Color.Crimson
        lblFF.AutoSize = True
        lblFF.Left = Me.Control.Width + 215 + 10
        lblFF.Top = 251
        lblFF.Text = "Font/Forecolor"
        frmI.Controls.Add(lblFF)

        lblFontVSlider = New Label
        lblFontVSlider.Location = New Point(Me.Control.Width + 215 + 110 + 10, 247)
        lblFontVSlider.Width = 100
        lblFontVSlider.Height = 25
        lblFontVSlider.Name = "FontKnob"
        lblFontVSlider.ForeColor = wObj.ForeColor
        lblFontVSlider.BackColor = Color.White
        lblFontVSlider.TextAlign = ContentAlignment.MiddleCenter
        lblFontVSlider.Text = wObj.Font.Name & " - " & wObj.Font.Size
        frmI.Controls.Add(lblFontVSlider)
        AddHandler lblFontVSlider.Click, AddressOf lblFontVSlider_Click

        wObj.Language = ctl.Language
        Dim lblLanguage As New Label
        lblLanguage.ForeColor = Color.Fuchsia
        lblLanguage.AutoSize = True
        lblLanguage.Left = Me.Control.Width + 215 + 10
        lblLanguage.Top = 277
        lblLanguage.Text = "Language"
        frmI.Controls.Add(lblLanguage)

        cbolanguage = New ComboBox
        cbolanguage.ForeColor = Color.Blue
        cbolanguage.Items.AddRange(New Object() {"English", "Italian", "Chinese"})
        cbolanguage.Location = New Point(Me.Control.Width + 215 + 110 + 10, 274)
        cbolanguage.Size = New System.Drawing.Size(100, 21)
        cbolanguage.SelectedItem = ctl.Language
        If ctl.Language = VSlider.LocalLanguage.Italian Then
            cbolanguage.SelectedText = "Italian"
        ElseIf ctl.Language = VSlider.LocalLanguage.Chinese Then
            cbolanguage.SelectedText = "Chinese"
        Else
            cbolanguage.SelectedText = "English"
        End If
        frmI.Controls.Add(cbolanguage)
        AddHandler cbolanguage.SelectedIndexChanged, _
        AddressOf cboLanguage_SelectedIndexChanged

        wObj.BackgroundTransparent = ctl.BackgroundTransparent
        Dim lblBckTra As New Label
        lblBckTra.ForeColor = Color.DarkBlue
        lblBckTra.AutoSize = True
        lblBckTra.Left = Me.Control.Width + 215 + 10
        lblBckTra.Top = 299
        lblBckTra.Text = "BckgrndTransparent"
        frmI.Controls.Add(lblBckTra)

        cboBckTran = New ComboBox
        cboBckTran.ForeColor = Color.DarkRed
        cboBckTran.Items.AddRange(New Object() {"False", "True"})
        cboBckTran.Location = New Point(Me.Control.Width + 215 + 110 + 10, 296)
        cboBckTran.Size = New System.Drawing.Size(100, 21)
        cboBckTran.SelectedItem = ctl.BackgroundTransparent
        If ctl.BackgroundTransparent = True Then
            cboBckTran.SelectedText = "True"
        Else
            cboBckTran.SelectedText = "False"
        End If
        frmI.Controls.Add(cboBckTran)
        AddHandler cboBckTran.SelectedIndexChanged, AddressOf cboBackgroundTransparent_SelectedIndexChanged


        Dim btnSetDefault As New Button
        If ctl.Language = VSlider.LocalLanguage.Italian Then
            btnSetDefault.Text = "Proprietà di default"
        ElseIf ctl.Language = VSlider.LocalLanguage.Chinese Then
            btnSetDefault.Text = "缺省的特征"
        Else
            btnSetDefault.Text = "Set default properties"
        End If
        btnSetDefault.Location = New Point(Me.Control.Width + 215 + 11, 322)
        btnSetDefault.Size = New System.Drawing.Size(210, 25)
        frmI.Controls.Add(btnSetDefault)
        AddHandler btnSetDefault.Click, AddressOf btnSetDefault_Click

        frmI.ShowDialog()

        RemoveHandler frmI.Load, AddressOf frm_Load

        RemoveHandler cboEndRound.SelectedIndexChanged, AddressOf cboEndRound_SelectedIndexChanged
        cboEndRound = Nothing

        RemoveHandler nudOffsetFromExtremes.ValueChanged, AddressOf nudOffsetFromExtremes_ValueChanged
        RemoveHandler nudOffsetFromExtremes.LostFocus, AddressOf nudOffsetFromExtremes_LostFocus
        nudOffsetFromExtremes = Nothing

        RemoveHandler nudBarWidth.ValueChanged, AddressOf nudBarWidth_ValueChanged
        RemoveHandler nudBarWidth.LostFocus, AddressOf nudBarWidth_LostFocus

        RemoveHandler cboStyle3D.SelectedIndexChanged, AddressOf cboStyle3D_SelectedIndexChanged
        cboStyle3D = Nothing

        For s As Byte = 0 To 1
            RemoveHandler lblColHBGrd(s).Click, AddressOf lblCol_Click
            lblColHBGrd(s) = Nothing
        Next

        RemoveHandler cboBgSc.SelectedIndexChanged, AddressOf cboBackground_SelectedIndexChanged
        cboBgSc = Nothing

        RemoveHandler nudBgScw.ValueChanged, AddressOf nudBckgSclWdth_ValueChanged
        RemoveHandler nudBgScw.LostFocus, AddressOf nudBckgSclWdth_LostFocus
        nudBgScw = Nothing

        For s As Byte = 0 To 2
            RemoveHandler lblBgSc(s).Click, AddressOf lblBgckSclColor_Click
            lblBgSc(s) = Nothing
        Next

        For s As Byte = 0 To 1
            RemoveHandler nudBgScp(s).ValueChanged, AddressOf nudColorPercent_ValueChanged
            RemoveHandler nudBgScp(s).LostFocus, AddressOf nudColorPercent_LostFocus
            nudBgScp(s) = Nothing
        Next

        For s As Byte = 0 To 1
            RemoveHandler lblCursor(s).Click, AddressOf lblCursorColor_Click
            lblCursor(s) = Nothing
        Next

        RemoveHandler cboCur.SelectedIndexChanged, AddressOf cboCursorType_SelectedIndexChanged
        cboCur = Nothing

        RemoveHandler lblImage.Click, AddressOf lblCursorImage_Click
        lblImage = Nothing

        For s As Byte = 0 To 2
            RemoveHandler nudVal(s).ValueChanged, AddressOf nudValues_ValueChanged
            RemoveHandler nudVal(s).LostFocus, AddressOf nudValues_LostFocus
            nudVal(s) = Nothing
        Next

        RemoveHandler cboToolTip.SelectedIndexChanged, AddressOf cboTooltip_SelectedIndexChanged
        cboToolTip = Nothing

        RemoveHandler cboFormat.SelectedIndexChanged, AddressOf cboFormat_SelectedIndexChanged
        cboFormat = Nothing

        RemoveHandler nudOfrB.ValueChanged, AddressOf nudOffsetFromBar_ValueChanged
        RemoveHandler nudOfrB.LostFocus, AddressOf nudOffsetFromBar_LostFocus
        nudOfrB = Nothing

        RemoveHandler cboPos.SelectedIndexChanged, AddressOf cboScalePosition_SelectedIndexChanged
        cboPos = Nothing

        RemoveHandler txtUnit.TextChanged, AddressOf txtUnit_TextChanged
        txtUnit = Nothing

        RemoveHandler cboDivi.SelectedIndexChanged, AddressOf cboDivisions_SelectedIndexChanged
        cboDivi = Nothing

        For s As Byte = 0 To 3
            RemoveHandler lblCol(s).Click, AddressOf lblDivisionsColo_Click
            lblCol(s) = Nothing
        Next

        RemoveHandler nudNum.ValueChanged, AddressOf nudNofD_ValueChanged
        RemoveHandler nudNum.LostFocus, AddressOf nudNofD_LostFocus
        nudNum = Nothing

        RemoveHandler nudDivW.ValueChanged, AddressOf nudDivisionWidth_ValueChanged
        RemoveHandler nudDivW.LostFocus, AddressOf nudDivisionWidth_LostFocus
        nudDivW = Nothing

        RemoveHandler nudDivL.ValueChanged, AddressOf nudDivisionLength_ValueChanged
        RemoveHandler nudDivL.LostFocus, AddressOf nudDivisionLength_LostFocus
        nudDivL = Nothing

        RemoveHandler btnSetDefault.Click, AddressOf btnSetDefault_Click

        btnSetDefault = Nothing

        RemoveHandler lblFontVSlider.Click, AddressOf lblFontVSlider_Click
        lblFontVSlider = Nothing

        RemoveHandler cbolanguage.SelectedIndexChanged, AddressOf cboLanguage_SelectedIndexChanged
        cbolanguage = Nothing
        RemoveHandler cboBckTran.SelectedIndexChanged, AddressOf cboBackgroundTransparent_SelectedIndexChanged
        cboBckTran = Nothing

        RemoveHandler wObj.MouseDown, AddressOf VSlider_MouseDown
        RemoveHandler wObj.MouseMove, AddressOf VSlider_MouseMove
        RemoveHandler wObj.MouseUp, AddressOf VSlider_MouseUp
        RemoveHandler wObj.KeyDown, AddressOf VSlider_KeyDown
        RemoveHandler wObj.KeyUp, AddressOf VSlider_KeyUp
        frmI.Dispose()
        frmI = Nothing

        Appearence(ctl.Appearance)

        SetProperty(ctl.KeyInput)
        SetValues(ctl.Values)

        SetScaleProperties(ctl.ScaleProperties)

        SetLanguageProperties(ctl.Language)
        SetBackTra(ctl.BackgroundTransparent)

        ctl.Refresh()
        oObj = Nothing
    End Sub

    Public Sub cboEndRound_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.SelectedIndex = 0 Then
            oObj.Appearance.EndsRound = VSliderAppearance.EndRound.None
        ElseIf sender.SelectedIndex = 1 Then
            oObj.Appearance.EndsRound = VSliderAppearance.EndRound.Bottom
        ElseIf sender.SelectedIndex = 2 Then
            oObj.Appearance.EndsRound = VSliderAppearance.EndRound.Up
        ElseIf sender.SelectedIndex = 3 Then
            oObj.Appearance.EndsRound = VSliderAppearance.EndRound.Both
        End If
    End Sub

    Public Sub nudOffsetFromExtremes_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.Appearance.OffsetFromExtremes = sender.Value
    End Sub

    Public Sub nudOffsetFromExtremes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.Appearance.OffsetFromExtremes = sender.Value
    End Sub

    Public Sub nudBarWidth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.Appearance.BarWidth = sender.Value
    End Sub

    Public Sub nudBarWidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.Appearance.BarWidth = sender.Value
    End Sub

    Public Sub cboStyle3D_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.SelectedIndex = 0 Then
            oObj.Appearance.Style3D = False
        Else
            oObj.Appearance.Style3D = True
        End If
    End Sub

    Public Sub lblCol_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cd As ColorDialog = New ColorDialog
        cd.FullOpen = True
        With cd
            If sender.name = "col0" Then
                .Color = oObj.Appearance.InactiveBarColor
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    oObj.Appearance.InactiveBarColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col1" Then
                .Color = oObj.Appearance.ActiveBarColor
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    oObj.Appearance.ActiveBarColor = .Color
                    sender.backcolor = .Color
                End If
            End If
        End With
        cd.Dispose()
        cd = Nothing
    End Sub

    Public Sub cboBackground_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.SelectedIndex = 0 Then
            oObj.Appearance.BackgroundProperties.BackgroundScale = False
        Else
            oObj.Appearance.BackgroundProperties.BackgroundScale = True
        End If
    End Sub

    Public Sub nudBckgSclWdth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.Appearance.BackgroundProperties.BackgroundScaleWidth = sender.Value
    End Sub

    Public Sub nudBckgSclWdth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.Appearance.BackgroundProperties.BackgroundScaleWidth = sender.Value
    End Sub

    Public Sub lblBgckSclColor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cd1 As ColorDialog = New ColorDialog
        cd1.FullOpen = True
        With cd1
            If sender.name = "col0" Then
                .Color = oObj.Appearance.BackgroundProperties.StartColor
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    oObj.Appearance.BackgroundProperties.StartColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col1" Then
                .Color = oObj.Appearance.BackgroundProperties.MiddleColor
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    oObj.Appearance.BackgroundProperties.MiddleColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col2" Then
                .Color = oObj.Appearance.BackgroundProperties.EndColor
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    oObj.Appearance.BackgroundProperties.EndColor = .Color
                    sender.backcolor = .Color
                End If
            End If
        End With
        cd1.Dispose()
        cd1 = Nothing
    End Sub

    Public Sub nudColorPercent_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.name = "bcnu0" Then
            oObj.Appearance.BackgroundProperties.MiddleColorPercent = sender.Value
        ElseIf sender.name = "bcnu1" Then
            oObj.Appearance.BackgroundProperties.EndColorPercent = sender.Value
        End If
    End Sub

    Public Sub nudColorPercent_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.name = "bcnu0" Then
            oObj.Appearance.BackgroundProperties.MiddleColorPercent = sender.Value
        ElseIf sender.name = "bcnu1" Then
            oObj.Appearance.BackgroundProperties.EndColorPercent = sender.Value
        End If
    End Sub

    Public Sub lblCursorColor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cd2 As ColorDialog = New ColorDialog
        cd2.FullOpen = True
        With cd2
            If sender.name = "col0" Then
                .Color = oObj.Appearance.CursorProperties.CursorColor
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    oObj.Appearance.CursorProperties.CursorColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col1" Then
                .Color = oObj.Appearance.CursorProperties.InactiveLedColor
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    oObj.Appearance.CursorProperties.InactiveLedColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col2" Then
                .Color = oObj.Appearance.CursorProperties.ActiveLedColor
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    oObj.Appearance.CursorProperties.ActiveLedColor = .Color
                    sender.backcolor = .Color
                End If
            End If
        End With
        cd2.Dispose()
        cd2 = Nothing
    End Sub

    Public Sub cboCursorType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.SelectedIndex = 0 Then
            oObj.Appearance.CursorProperties.CursorType = Varie.SliderCursors.None
        ElseIf sender.SelectedIndex = 1 Then
            oObj.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Led
        ElseIf sender.SelectedIndex = 2 Then
            oObj.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Value
        ElseIf sender.SelectedIndex = 3 Then
            oObj.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Image
        End If
    End Sub

    Public Sub lblCursorImage_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim op As OpenFileDialog = New OpenFileDialog
        op.Filter = "File bitmap(*.gif,*.jpg,*.bmp,*.png,*.ico)|*.gif;*.jpg;*.bmp;*.png;*.ico"
        With op
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                oObj.Appearance.CursorProperties.CursorImage = System.Drawing.Bitmap.FromFile(op.FileName)
                If Not IsNothing(oObj.Appearance.CursorProperties.CursorImage) Then
                    sender.Text = "Bitmap"
                End If
            End If
        End With
        op.Dispose()
        op = Nothing
    End Sub

    Public Sub nudCursor_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.Name = "l0" Then
            oObj.Appearance.CursorProperties.CursorWidth = sender.Value
        Else
            oObj.Appearance.CursorProperties.CursorHeight = sender.Value
        End If
    End Sub

    Public Sub nudCursor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.Name = "l0" Then
            oObj.Appearance.CursorProperties.CursorWidth = sender.Value
        Else
            oObj.Appearance.CursorProperties.CursorHeight = sender.Value
        End If
    End Sub

    Public Sub nudValues_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.name = "val0" Then
            If sender.Value > oObj.Values.Min Then
                oObj.Values.Max = sender.Value
                nudVal(2).Maximum = sender.Value
                nudVal(2).Value = oObj.Values.Min
            Else
                sender.Value = oObj.Values.Max
            End If
        ElseIf sender.name = "val1" Then
            If sender.Value < oObj.Values.Max Then
                oObj.Values.Min = sender.Value
                nudVal(2).Minimum = sender.Value
                nudVal(2).Value = sender.Value
            Else
                sender.Value = oObj.Values.Min
            End If
        ElseIf sender.name = "val2" Then
            If oObj.Values.Min <= sender.Value And sender.Value <= oObj.Values.Max Then
                oObj.Values.Value = sender.Value
                sender.Maximum = oObj.Values.Max
                sender.Minimum = oObj.Values.Min
            Else
                sender.Value = oObj.Values.Value
            End If
        End If
    End Sub

    Public Sub nudValues_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.name = "val0" Then
            If sender.Value > oObj.Values.Min Then
                oObj.Values.Max = sender.Value
                nudVal(2).Maximum = sender.Value
                nudVal(2).Value = oObj.Values.Min
            Else
                sender.Value = oObj.Values.Max
            End If
        ElseIf sender.name = "val1" Then
            If sender.Value < oObj.Values.Max Then
                oObj.Values.Min = sender.Value
                nudVal(2).Minimum = sender.Value
                nudVal(2).Value = sender.Value
            Else
                sender.Value = oObj.Values.Min
            End If
        ElseIf sender.name = "val2" Then
            If oObj.Values.Min <= sender.Value And sender.Value <= oObj.Values.Max Then
                oObj.Values.Value = sender.Value
                sender.Maximum = oObj.Values.Max
                sender.Minimum = oObj.Values.Min
            Else
                sender.Value = oObj.Values.Value
            End If
        End If
    End Sub

    Public Sub cboTooltip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.SelectedIndex = 0 Then
            oObj.Values.Tooltip = False
        Else
            oObj.Values.Tooltip = True
        End If
    End Sub

    Public Sub cboFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If cboFormat.Text = "<Numeric>" Then
            cboFormat.Text = "G"
            oObj.ScaleProperties.Format = "G"
        ElseIf cboFormat.Text = "<Logarithm>" Then
            cboFormat.Text = "ln"
            oObj.ScaleProperties.Format = "ln"
        ElseIf cboFormat.Text = "<Scientific>" Then
            cboFormat.Text = "e"
            oObj.ScaleProperties.Format = "e"
        ElseIf cboFormat.Text = "<Time>" Then
            cboFormat.Text = "Long Time"
            oObj.ScaleProperties.Format = "Long Time"
        ElseIf cboFormat.Text = "<Date>" Then
            cboFormat.Text = "Long Date"
            oObj.ScaleProperties.Format = "Long Date"
        Else
            oObj.ScaleProperties.Format = cboFormat.Text
        End If
    End Sub


    Public Sub nudOffsetFromBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.ScaleProperties.OffsetFromBar = sender.Value
    End Sub

    Public Sub nudOffsetFromBar_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.ScaleProperties.OffsetFromBar = sender.Value
    End Sub

    Public Sub cboScalePosition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.SelectedIndex = 0 Then
            oObj.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.None
        ElseIf sender.SelectedIndex = 1 Then
            oObj.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Left
        ElseIf sender.SelectedIndex = 2 Then
            oObj.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Right
        ElseIf sender.SelectedIndex = 3 Then
            oObj.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Both
        End If
    End Sub

    Public Sub txtUnit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.ScaleProperties.Unit = sender.text
    End Sub

    Public Sub cboDivisions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.SelectedIndex = 0 Then
            oObj.Appearance.Divisions.Divisions = False
        Else
            oObj.Appearance.Divisions.Divisions = True
        End If
    End Sub

    Public Sub lblDivisionsColo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cd As ColorDialog = New ColorDialog
        cd.FullOpen = True
        With cd
            If sender.name = "col0" Then
                .Color = oObj.Appearance.Divisions.ArcBaseColor
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    oObj.Appearance.Divisions.ArcBaseColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col1" Then
                .Color = oObj.Appearance.Divisions.MayorColor
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    oObj.Appearance.Divisions.MayorColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col2" Then
                .Color = oObj.Appearance.Divisions.MediumColor
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    oObj.Appearance.Divisions.MediumColor = .Color
                    sender.backcolor = .Color
                End If
            ElseIf sender.name = "col3" Then
                .Color = oObj.Appearance.Divisions.MinorColor
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    oObj.Appearance.Divisions.MinorColor = .Color
                    sender.backcolor = .Color
                End If
            End If
        End With
        cd.Dispose()
        cd = Nothing
    End Sub

    Public Sub nudNofD_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.Appearance.Divisions.NumberOfDivisions = sender.Value
    End Sub

    Public Sub nudNofD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.Appearance.Divisions.NumberOfDivisions = sender.Value
    End Sub

    Public Sub nudDivisionWidth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.Appearance.Divisions.DivisionWidth = sender.Value
    End Sub

    Public Sub nudDivisionWidth_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.Appearance.Divisions.DivisionWidth = sender.Value
    End Sub

    Public Sub nudDivisionLength_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.Appearance.Divisions.DivisionLength = sender.Value
    End Sub

    Public Sub nudDivisionLength_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.Appearance.Divisions.DivisionLength = sender.Value
    End Sub

    Public Sub cboKeyInput_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender.SelectedIndex = 0 Then
            oObj.KeyInput.KeyInput = False
        Else
            oObj.KeyInput.KeyInput = True
        End If
    End Sub

    Public Sub nudIncrement_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.KeyInput.Increment = sender.Value
    End Sub

    Public Sub nudIncrement_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        oObj.KeyInput.Increment = sender.Value
    End Sub

    Public Sub cboKeyDecrement_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl As VSlider = CType(Me.Control, VSlider)
        ctl.KeyInput.KeyDecrement = CType([Enum].Parse(GetType(Keys), cboDec.SelectedValue.ToString(), True), Integer).ToString
    End Sub

    Public Sub cboKeyIncrement_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ctl As VSlider = CType(Me.Control, VSlider)
        ctl.KeyInput.KeyIncrement = CType([Enum].Parse(GetType(Keys), cboIncr.SelectedValue.ToString(), True), Integer).ToString
    End Sub

    Public Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oObj As VSlider = CType(Me.Control, VSlider)
        cboIncr.Text = oObj.KeyInput.KeyIncrement.ToString
        cboDec.Text = oObj.KeyInput.KeyDecrement.ToString
        AddHandler cboDec.SelectedIndexChanged, _
                  AddressOf cboKeyDecrement_SelectedIndexChanged
        AddHandler cboIncr.SelectedIndexChanged, _
        AddressOf cboKeyIncrement_SelectedIndexChanged
    End Sub

    Public Sub lblFontVSlider_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dlg As FontDialog = New FontDialog
        dlg.Font = oObj.Font
        dlg.ShowColor = True
        dlg.Color = oObj.ForeColor
        If dlg.ShowDialog() = DialogResult.OK Then
            oObj.Font = dlg.Font
            oObj.ForeColor = dlg.Color
            lblFontVSlider.ForeColor = dlg.Color
            lblFontVSlider.Text = oObj.Font.Name & " - " & oObj.Font.Size
            SetFont(dlg.Font)
            SetColor(dlg.Color)
        End If
        dlg.Dispose()
        dlg = Nothing
    End Sub

    Public Sub cboLanguage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oObj1 As VSlider = CType(Me.Control, VSlider)
        If sender.SelectedIndex = 0 Then
            oObj.Language = VSlider.LocalLanguage.English
            oObj1.Language = VSlider.LocalLanguage.English
        ElseIf sender.SelectedIndex = 1 Then
            oObj.Language = VSlider.LocalLanguage.Italian
            oObj1.Language = VSlider.LocalLanguage.Italian
        Else
            oObj.Language = VSlider.LocalLanguage.Chinese
            oObj1.Language = VSlider.LocalLanguage.Chinese
        End If
    End Sub
    Public Sub cboBackgroundTransparent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oObj As VSlider = CType(Me.Control, VSlider)
        If sender.SelectedIndex = 0 Then
            oObj.BackgroundTransparent = False
        Else
            oObj.BackgroundTransparent = True
        End If
    End Sub

    Public Sub btnSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sender.Text = "Set default properties"
        oObj.Appearance.BackgroundProperties.BackgroundScale = False
        cboBgSc.Text = "False"
        oObj.Appearance.BackgroundProperties.StartColor = Color.Blue
        lblBgSc(0).BackColor = Color.Blue
        oObj.Appearance.BackgroundProperties.MiddleColor = Color.Yellow
        lblBgSc(1).BackColor = Color.Yellow
        oObj.Appearance.BackgroundProperties.EndColor = Color.Red
        lblBgSc(2).BackColor = Color.Red
        oObj.Appearance.BackgroundProperties.MiddleColorPercent = 33
        nudBgScp(0).Value = 33
        oObj.Appearance.BackgroundProperties.EndColorPercent = 33
        nudBgScp(1).Value = 33
        oObj.Appearance.BackgroundProperties.BackgroundScaleWidth = 20
        nudBgScw.Value = 20
        oObj.Appearance.CursorProperties.CursorColor = Color.Gray
        lblCursor(0).BackColor = Color.Gray
        oObj.Appearance.CursorProperties.InactiveLedColor = Color.Green
        lblCursor(1).BackColor = Color.Green
        oObj.Appearance.CursorProperties.ActiveLedColor = Color.Lime
        lblCursor(2).BackColor = Color.Lime
        oObj.Appearance.CursorProperties.CursorType = Varie.SliderCursors.Led
        cboCur.Text = "Led"
        oObj.Appearance.CursorProperties.CursorImage = Nothing
        lblImage.Text = "None"
        oObj.Appearance.CursorProperties.CursorWidth = 20
        nudCurHW(0).Value = 20
        oObj.Appearance.CursorProperties.CursorHeight = 20
        nudCurHW(1).Value = 20
        oObj.Appearance.Divisions.Divisions = True
        cboDivi.Text = "True"
        oObj.Appearance.Divisions.DivisionLength = 15
        nudDivL.Value = 15
        oObj.Appearance.Divisions.DivisionWidth = 1
        nudDivW.Value = 1
        oObj.Appearance.Divisions.ArcBaseColor = Color.Black
        lblCol(0).BackColor = Color.Black
        oObj.Appearance.Divisions.MayorColor = Color.Black
        lblCol(1).BackColor = Color.Black
        oObj.Appearance.Divisions.MediumColor = Color.Black
        lblCol(2).BackColor = Color.Black
        oObj.Appearance.Divisions.MinorColor = Color.Black
        lblCol(3).BackColor = Color.Black
        oObj.Appearance.Divisions.NumberOfDivisions = 10
        nudNum.Value = 10
        oObj.Appearance.EndsRound = VSliderAppearance.EndRound.None
        cboEndRound.Text = "None"
        oObj.Appearance.InactiveBarColor = Color.Gray
        lblColHBGrd(0).BackColor = Color.Gray
        oObj.Appearance.ActiveBarColor = Color.Red
        lblColHBGrd(1).BackColor = Color.Red
        oObj.Appearance.Style3D = True
        cboStyle3D.Text = "True"
        oObj.Appearance.OffsetFromExtremes = 10
        nudOffsetFromExtremes.Value = 10
        oObj.Appearance.BarWidth = 10
        nudBarWidth.Value = 10
        oObj.KeyInput.KeyInput = True
        cboKI.Text = "True"
        oObj.KeyInput.KeyDecrement = VSliderKeyInput.Keys.PageDown
        cboDec.Text = "PageDown"
        oObj.KeyInput.KeyIncrement = VSliderKeyInput.Keys.PageUp
        cboIncr.Text = "PageUp"
        oObj.KeyInput.Increment = 1
        nudIncr.Value = 1
        oObj.Values.Max = 100
        nudVal(0).Value = 100
        oObj.Values.Min = 0
        nudVal(1).Value = 0
        oObj.Values.Value = 0
        nudVal(2).Value = 0
        oObj.Values.Tooltip = True
        cboToolTip.Text = "True"
        oObj.ScaleProperties.Format = "Default"
        cboFormat.Text = "Default"
        oObj.ScaleProperties.OffsetFromBar = 7
        nudOfrB.Value = 7
        oObj.ScaleProperties.Unit = ""
        txtUnit.Text = ""
        oObj.ScaleProperties.ScalePosition = VSliderScaleMeasurement.ScalePositions.Both
        cboPos.Text = "Both"
        oObj.Font = New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Pixel)
        oObj.ForeColor = Color.Black
        SetFont(New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Pixel))
        SetColor(Color.Black)
        lblFontVSlider.ForeColor = Color.Black
        lblFontVSlider.Text = oObj.Font.Name & " - " & oObj.Font.Size
        SetLanguageProperties(1)
        cbolanguage.SelectedIndex = 1
        SetBackTra(False)
        cboBckTran.SelectedIndex = 0
        oObj.BackColor = Color.Transparent
        oObj.Refresh()
    End Sub

    Private Sub VSlider_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim step_val As Single
        Dim tPos As Integer
        bKeypress = True
        step_val = nMinStepBar
        tPos = e.Y
        sender.Values.Value = (sender.Values.Max - (((tPos - sender.Appearance.OffsetFromExtremes) / step_val) * (sender.Values.Max - sender.Values.Min)))

        nudVal(2).Value = sender.Values.Value
        If sender.Values.Tooltip = True Then
            iCurX = e.X
            If e.Y >= (sender.Height - 30) Then
                iCurY = e.Y - 15
            Else
                iCurY = e.Y + 23
            End If

            Dim g As System.Drawing.Graphics
            g = sender.CreateGraphics
            Dim myFont1 As System.Drawing.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular, GraphicsUnit.Pixel)
            Dim myBrush1 As New SolidBrush(Color.Black)
            g.DrawString(sender.Values.ValueInString, myFont1, myBrush1, iCurX, iCurY)
            myBrush1.Dispose()
            myFont1.Dispose()
            g.Dispose()
        End If
    End Sub

    Private Sub VSlider_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If bKeypress Then
            Dim step_val As Single
            Dim tPos As Integer

            step_val = nMinStepBar

            tPos = e.Y
            sender.Values.Value = (sender.Values.Max - (((tPos - sender.Appearance.OffsetFromExtremes) / step_val) * (sender.Values.Max - sender.Values.Min)))
            nudVal(2).Value = sender.Values.Value
            iCurX = e.X
            If e.Y >= (sender.Height - 30) Then
                iCurY = e.Y - 15
            Else
                iCurY = e.Y + 23
            End If
        End If
    End Sub
    Private Sub VSlider_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        bKeypress = False
        sender.invalidate()
    End Sub
    Private Sub VSlider_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If sender.KeyInput.KeyInput = True Then
            If e.KeyCode = sender.KeyInput.KeyIncrement Then
                bKeypressed = True
                If ((sender.Values.Value + sender.KeyInput.Increment) <= sender.Values.Max) Then
                    sender.Values.Value = sender.Values.Value + sender.KeyInput.Increment
                Else
                    sender.Values.Value = sender.Values.Max
                End If
            ElseIf e.KeyCode = sender.KeyInput.KeyDecrement Then
                bKeypressed = True
                If ((sender.Values.Value - sender.KeyInput.Increment) >= sender.Values.Min) Then
                    sender.Values.Value = sender.Values.Value - sender.KeyInput.Increment
                Else
                    sender.Values.Value = sender.Values.Min

                End If
            End If
            nudVal(2).Value = sender.Values.Value
        End If
    End Sub
    Private Sub VSlider_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        bKeypressed = False
        sender.invalidate()
    End Sub

End Class

End Namespace
