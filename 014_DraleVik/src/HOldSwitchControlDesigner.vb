' Supplies the design-time behaviour of the HOldSwitch control: context verbs whose captions
' follow the control's Language, an about box, a registration dialog and a reset of the control's
' properties to fixed defaults. The Verbs property links each verb to a handler in this class. The
' about box and the registration dialog are built in code, shown modally, and torn down once
' ShowDialog returns. State shared with the rest of the program lives in Varie: cl decides which
' notices and verbs appear, and btnOk_Click changes cl together with registry, file and
' licence-context writes. Property resets go through the designer's change notifications so the
' host records each one.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design

Namespace DraleVik
''' <summary>
''' Every member casts Me.Control to HOldSwitch, so this designer only works when attached to that
''' control type; on any other control the cast throws InvalidCastException.
''' </summary>
<System.ComponentModel.Designer("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(HOldSwitchControlDesigner))>
Friend Class HOldSwitchControlDesigner
    Inherits System.Windows.Forms.Design.ControlDesigner
    ''' <summary>
    ''' Holds the open about box so the PictureBox click handlers can close it, since their sender
    ''' is the picture and not the form.
    ''' </summary>
    Public frmPtr As System.Windows.Forms.Form
    ''' <summary>
    ''' A field rather than a local because frmAbout_Paint repositions it beside the purchase text
    ''' it draws. It is created only when cl is 1 or -1, so it is Nothing in every other case.
    ''' </summary>
    Private LinkLabel2 As LinkLabel
    ''' <summary>
    ''' Holds the open registration form so btnOk_Click and btnCancel_Click, whose sender is a
    ''' button, can close it. It is Nothing whenever InserireCodice is not showing its dialog.
    ''' </summary>
    Private frmReg As Form
    ''' <summary>
    ''' Both text boxes are replaced with fresh instances each time InserireCodice runs, so
    ''' btnOk_Click always reads the boxes of the dialog currently open.
    ''' </summary>
    Private txtUserName As TextBox = New TextBox()
    Private txtRegCode As TextBox = New TextBox()
    ''' <summary>
    ''' Declared with the ANSI entry point. A Declare without Ansi, Unicode or Auto marshals strings
    ''' as ANSI, which matches the A suffix. Used to pass mailto and http targets to the shell's
    ''' default handlers.
    ''' </summary>
    Public Declare Function ShellExecute _
       Lib "shell32.dll" Alias "ShellExecuteA" _
           (ByVal hwnd As IntPtr, _
            ByVal lpOperation As String, _
            ByVal lpFile As String, _
            ByVal lpParameters As String, _
            ByVal lpDirectory As String, _
            ByVal nShowCmd As Integer) As IntPtr
    ''' <summary>
    ''' Rebuilt on every read, so the captions follow the current Language and the Register verb
    ''' appears or disappears as Varie.cl changes between reads.
    ''' </summary>
    Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection
        Get
            Dim verbList As New DesignerVerbCollection
            ' frmAbout_Paint centres Varie.NomeControllo, so it must be set before the about box
            ' paints. Setting it here ensures that, because a verb can only be invoked after this
            ' list is read.
            Varie.NomeControllo = "HOldSwitch"
            ' Each caption starts empty and is always overwritten by exactly one of the three
            ' branches below.
            Dim dv As String = ""
            Dim ra As String = ""
            Dim frmInfo As String = ""

            Dim ctrl As HOldSwitch = CType(Me.Control, HOldSwitch)
            ' Any Language value other than Italian or Chinese falls through to the English
            ' captions.
            If ctrl.Language = HOldSwitch.LocalLanguage.Italian Then
                dv = "Proprietà di default"
                ra = "Registrazione"
                frmInfo = "Informazione su..."
            ElseIf ctrl.Language = HOldSwitch.LocalLanguage.Chinese Then
                dv = "缺省的特征"
                ra = "记数器"
                frmInfo = "关于"
            Else
                dv = "Set default properties"
                ra = "Register"
                frmInfo = "About"
            End If

            ' Verbs are offered in the order they are added: defaults first, then Register when
            ' present, then About.
            verbList.Add(New DesignerVerb(dv, AddressOf SetDefaultProperties))
            ' Register is left out once cl is 2, the value btnOk_Click stores after an accepted
            ' registration code. With cl at 1 or -1 the verb stays available.
            If Varie.cl <> 2 Then verbList.Add(New DesignerVerb(ra, AddressOf InserireCodice))
            verbList.Add(New DesignerVerb(frmInfo, AddressOf frmAbout))

            Return verbList
        End Get
    End Property
    ''' <summary>
    ''' Builds a borderless 600 by 351 about box in code, with two resource images, an e-mail link
    ''' and, for cl of 1 or -1, a web link. It shows the box modally. After ShowDialog returns it
    ''' detaches every handler it attached and releases the fonts, images and form. The text itself
    ''' is painted by frmAbout_Paint on each repaint.
    ''' </summary>
    Sub frmAbout(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frm As New Form()
        frm.Text = "About HOldSwitch control"
        frm.Width = 600
        frm.Height = 351
        ' With KeyPreview on, the form's KeyDown fires even when a child control has focus. Any
        ' key therefore closes the about box through frm_KeyDown.
        frm.KeyPreview = True
        frm.FormBorderStyle = FormBorderStyle.None
        frm.StartPosition = FormStartPosition.CenterScreen
        Dim abimg As New PictureBox()
        Dim asm As System.Reflection.Assembly
        Dim strm As System.IO.Stream
        ' Both images come from resources embedded in the executing assembly, looked up by their
        ' full manifest names.
        asm = System.Reflection.Assembly.GetExecutingAssembly
        strm = asm.GetManifestResourceStream("DraleVik.About.gif")
        abimg.Width = 250
        abimg.Height = 350
        abimg.Top = 1
        abimg.Left = 1
        ' GDI+ needs the source stream to stay open for the whole life of a Bitmap built from it.
        ' Copying into a second Bitmap and disposing the first detaches the image, so the stream
        ' can be closed straight after.
        Using tmp As New Drawing.Bitmap(strm)
            abimg.Image = New Drawing.Bitmap(tmp)
        End Using
        strm.Close()
        frm.Controls.Add(abimg)
        ' frmPtr lets logoimg_Click and abimg_Click close the form. Their sender is the PictureBox, not the
        ' form. frmPtr is Nothing whenever no about box is open.
        frmPtr = frm
        AddHandler abimg.Click, AddressOf abimg_Click
        Dim logoimg As New PictureBox()
        strm = asm.GetManifestResourceStream("DraleVik.Logo.gif")
        logoimg.Width = 46
        logoimg.Height = 45
        logoimg.Top = 35
        logoimg.Left = 280
        Using tmp As New Drawing.Bitmap(strm)
            logoimg.Image = New Drawing.Bitmap(tmp)
        End Using
        logoimg.Refresh()
        strm.Close()
        frm.Controls.Add(logoimg)
        AddHandler logoimg.Click, AddressOf logoimg_Click

        Dim LinkLabel1 As New LinkLabel
        Dim fnt As New System.Drawing.Font("Microsoft Sans Serif", 15, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        LinkLabel1.Font = fnt
        LinkLabel1.Text = "info@switchparts.example"
        LinkLabel1.AutoSize = True
        LinkLabel1.Top = 190
        ' Centres the label over a span of 865 pixels, which is the form width plus 265. For
        ' example, a label 180 pixels wide gives (865 - 180) / 2 = 342.5, which conversion to the
        ' Integer Left rounds to 342.
        LinkLabel1.Left = (frm.Width + 265 - LinkLabel1.Width) / 2
        LinkLabel1.LinkColor = Color.Blue
        LinkLabel1.ActiveLinkColor = Color.Red
        frm.Controls.Add(LinkLabel1)
        AddHandler frm.Paint, AddressOf frmAbout_Paint
        ' frm_Click and frm_KeyDown get the form itself as sender, so they close it directly rather
        ' than through frmPtr.
        AddHandler frm.Click, AddressOf frm_Click
        AddHandler frm.KeyDown, AddressOf frm_KeyDown
        AddHandler LinkLabel1.Click, AddressOf LinkLabel1_Click
        ' The web link is only built for cl of 1 or -1. Those are the two cases in which
        ' frmAbout_Paint draws purchase text and moves LinkLabel2 next to it.
        If Varie.cl = 1 Or Varie.cl = -1 Then
            LinkLabel2 = New LinkLabel
            Dim fnt2 As New System.Drawing.Font("Microsoft Sans Serif", 15, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            LinkLabel2.Font = fnt2
            LinkLabel2.Text = "www.switchparts.example"
            LinkLabel2.AutoSize = True
            LinkLabel2.LinkColor = Color.Blue
            LinkLabel2.ActiveLinkColor = Color.Red
            AddHandler LinkLabel2.Click, AddressOf LinkLabel2_Click
            frm.Controls.Add(LinkLabel2)
        End If

        ' Blocks until a click or key press closes the form. All the cleanup below runs only after
        ' that.
        frm.ShowDialog()

        RemoveHandler frm.Paint, AddressOf frmAbout_Paint
        RemoveHandler frm.Click, AddressOf frm_Click
        RemoveHandler frm.KeyDown, AddressOf frm_KeyDown
        RemoveHandler abimg.Click, AddressOf abimg_Click
        RemoveHandler logoimg.Click, AddressOf logoimg_Click
        RemoveHandler LinkLabel1.Click, AddressOf LinkLabel1_Click
        fnt.Dispose()
        fnt = Nothing
        ' These are the copies made from the resource bitmaps; disposing them frees their GDI+
        ' memory without waiting for finalisation.
        abimg.Image.Dispose()
        logoimg.Image.Dispose()
        frm.Dispose()
        frm = Nothing
        LinkLabel1 = Nothing
        ' Same test as at creation, so LinkLabel2 is only touched when it was actually built.
        If Varie.cl = 1 Or Varie.cl = -1 Then
            RemoveHandler LinkLabel2.Click, AddressOf LinkLabel2_Click
            LinkLabel2.Font.Dispose()
            LinkLabel2 = Nothing
        End If
        abimg = Nothing
        strm = Nothing
        ' Cleared again here so frmPtr is Nothing even when the form closed without going through
        ' one of the click or key handlers.
        Me.frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' Paints the text of the about box directly onto the form on every repaint. Each string is
    ''' drawn three times: white one pixel up and left, dark gray one pixel down and right, then the
    ''' coloured text between them, which gives an embossed look. The Graphics comes from
    ''' sender.CreateGraphics, not e.Graphics, so it is disposed at the end.
    ''' </summary>
    Private Sub frmAbout_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim ctrl As HOldSwitch = CType(Me.Control, HOldSwitch)
        Dim s As String = "DraleVik™1.5"
        Dim g As System.Drawing.Graphics
        g = sender.CreateGraphics()
        Dim fnt As New System.Drawing.Font("Arial", 30, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        g.DrawString(s, fnt, Brushes.White, 327, 41)
        g.DrawString(s, fnt, Brushes.DarkGray, 329, 43)
        g.DrawString(s, fnt, Brushes.Blue, 328, 42)
        fnt.Dispose()
        fnt = Nothing

        Dim fnt0 As New System.Drawing.Font("Arial", 15, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        g.DrawString("All rights reserved", fnt0, Brushes.White, 361, 74)
        g.DrawString("All rights reserved", fnt0, Brushes.DarkGray, 363, 76)
        g.DrawString("All rights reserved", fnt0, Brushes.Black, 362, 75)
        fnt0.Dispose()
        fnt0 = Nothing

        Dim fnt1 As New System.Drawing.Font("Arial", 40, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        ' Centres the control name in a 370-pixel band that starts at x 250, the right edge of the
        ' 250-pixel picture. For example, a name measuring 200 pixels starts at 250 + (370 - 200)
        ' / 2 = 335.
        Dim sWidth As Single = g.MeasureString(Varie.NomeControllo, fnt1).Width
        Dim inRightStart As Single = 250 + (370 - sWidth) / 2
        g.DrawString(Varie.NomeControllo, fnt1, Brushes.White, inRightStart, 109)
        g.DrawString(Varie.NomeControllo, fnt1, Brushes.DarkGray, inRightStart + 2, 111)
        g.DrawString(Varie.NomeControllo, fnt1, Brushes.Brown, inRightStart + 1, 110)
        fnt1.Dispose()
        fnt1 = Nothing


        Dim fnt2 As New System.Drawing.Font("Arial", 15, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        g.DrawString("Copyright © 2007", fnt2, Brushes.White, 367, 159)
        g.DrawString("Copyright © 2007", fnt2, Brushes.DarkGray, 369, 161)
        g.DrawString("Copyright © 2007", fnt2, Brushes.Red, 368, 160)
        fnt2.Dispose()
        fnt2 = Nothing


        ' Language chooses the wording and cl chooses the block: 1 draws the evaluation notice
        ' with the days remaining, -1 draws the expired notice, and any other cl draws no notice
        ' text at all.
        If ctrl.Language = HOldSwitch.LocalLanguage.Italian Then
            If Varie.cl = 1 Then
                Dim fntITA As New System.Drawing.Font("Arial", 25, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                g.DrawString("Copia di valutazione", fntITA, Brushes.White, 300, 235)
                g.DrawString("Copia di valutazione", fntITA, Brushes.DarkGray, 302, 237)
                g.DrawString("Copia di valutazione", fntITA, Brushes.Crimson, 301, 236)
                fntITA.Dispose()
                fntITA = Nothing
                Dim fntITA2 As New System.Drawing.Font("Arial", 15, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                ' Days remaining is the day count from today to the expiry read by
                ' GetReg("scdnz"), both passed through the Varie date helpers first. An expiry 12
                ' days ahead gives "12"; an expiry already passed gives a negative count. DateDiff
                ' returns a Long that is converted to a String here.
                Dim prr As String = DateDiff(DateInterval.Day, DateValue(Varie.AnnoMeseGiorno(Varie.Data_in_ITA(Now))), DateValue(Varie.AnnoMeseGiorno(Me.GetReg("scdnz"))))
                g.DrawString("Ti rimangono " & prr & " giorni di prova", fntITA2, Brushes.White, 313, 270)
                g.DrawString("Ti rimangono " & prr & " giorni di prova", fntITA2, Brushes.DarkGray, 315, 272)
                g.DrawString("Ti rimangono " & prr & " giorni di prova", fntITA2, Brushes.Black, 314, 271)
                g.DrawString("Acquista la licenza presso:", fntITA2, Brushes.White, 264, 295)
                g.DrawString("Acquista la licenza presso:", fntITA2, Brushes.DarkGray, 266, 297)
                g.DrawString("Acquista la licenza presso:", fntITA2, Brushes.Purple, 265, 296)
                ' LinkLabel2 moves on each paint to 19 pixels past the start of the purchase text,
                ' at x 265, plus that text's measured width, so it follows the text whatever its
                ' rendered length.
                LinkLabel2.Top = 295
                LinkLabel2.Left = 284 + g.MeasureString("Acquista la licenza presso:", fntITA2).Width
                fntITA2.Dispose()
                fntITA2 = Nothing
            End If
            If Varie.cl = -1 Then
                Dim fntITA As New System.Drawing.Font("Arial", 20, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                g.DrawString("LA TUA LICENZA E' SCADUTA", fntITA, Brushes.White, 285, 265)
                g.DrawString("LA TUA LICENZA E' SCADUTA", fntITA, Brushes.DarkGray, 287, 267)
                g.DrawString("LA TUA LICENZA E' SCADUTA", fntITA, Brushes.Black, 286, 266)
                fntITA.Dispose()
                fntITA = Nothing
                Dim fntITA2 As New System.Drawing.Font("Arial", 15, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                g.DrawString("Acquista la licenza presso:", fntITA2, Brushes.White, 264, 295)
                g.DrawString("Acquista la licenza presso:", fntITA2, Brushes.DarkGray, 266, 297)
                g.DrawString("Acquista la licenza presso:", fntITA2, Brushes.Purple, 265, 296)
                LinkLabel2.Top = 295
                LinkLabel2.Left = 284 + g.MeasureString("Acquista la licenza presso:", fntITA2).Width
                fntITA2.Dispose()
                fntITA2 = Nothing
            End If
        ElseIf ctrl.Language = HOldSwitch.LocalLanguage.Chinese Then
            If Varie.cl = 1 Then
                Dim fntITA As New System.Drawing.Font("Arial", 25, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                g.DrawString("评估拷贝", fntITA, Brushes.White, 368, 235)
                g.DrawString("评估拷贝", fntITA, Brushes.DarkGray, 370, 237)
                g.DrawString("评估拷贝", fntITA, Brushes.Crimson, 369, 236)
                fntITA.Dispose()
                fntITA = Nothing
                Dim fntITA2 As New System.Drawing.Font("Arial", 15, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                Dim prr As String = DateDiff(DateInterval.Day, DateValue(Varie.AnnoMeseGiorno(Varie.Data_in_ITA(Now))), DateValue(Varie.AnnoMeseGiorno(Me.GetReg("scdnz"))))
                g.DrawString("他们保留 " & prr & " 几天测试", fntITA2, Brushes.White, 342, 270)
                g.DrawString("他们保留 " & prr & " 几天测试", fntITA2, Brushes.DarkGray, 344, 272)
                g.DrawString("他们保留 " & prr & " 几天测试", fntITA2, Brushes.Black, 343, 271)
                fntITA2.Dispose()
                fntITA2 = Nothing
                Dim fntITA3 As New System.Drawing.Font("Arial", 15, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                g.DrawString("买执照近 :", fntITA3, Brushes.White, 316, 295)
                g.DrawString("买执照近 :", fntITA3, Brushes.DarkGray, 318, 297)
                g.DrawString("买执照近 :", fntITA3, Brushes.Purple, 317, 296)
                LinkLabel2.Top = 295
                ' The Chinese layout starts the link 13 pixels past the text origin of 317 plus
                ' the measured width, because 320 + 10 is 330.
                LinkLabel2.Left = 320 + g.MeasureString("买执照近 :", fntITA3).Width + 10
                fntITA3.Dispose()
                fntITA3 = Nothing
            End If
            If Varie.cl = -1 Then
                Dim fntITA As New System.Drawing.Font("Arial", 20, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                g.DrawString("您的执照到期", fntITA, Brushes.White, 352, 265)
                g.DrawString("您的执照到期", fntITA, Brushes.DarkGray, 354, 267)
                g.DrawString("您的执照到期", fntITA, Brushes.Black, 353, 266)
                fntITA.Dispose()
                fntITA = Nothing
                Dim fntITA2 As New System.Drawing.Font("Arial", 15, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                g.DrawString("买执照近:", fntITA2, Brushes.White, 316, 295)
                g.DrawString("买执照近:", fntITA2, Brushes.DarkGray, 318, 297)
                g.DrawString("买执照近:", fntITA2, Brushes.Purple, 317, 296)
                LinkLabel2.Top = 295
                LinkLabel2.Left = 320 + g.MeasureString("买执照近:", fntITA2).Width + 10
                fntITA2.Dispose()
                fntITA2 = Nothing
            End If
        Else
            If Varie.cl = 1 Then
                Dim fntITA As New System.Drawing.Font("Arial", 25, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                g.DrawString("Evaluation copy", fntITA, Brushes.White, 325, 235)
                g.DrawString("Evaluation copy", fntITA, Brushes.DarkGray, 327, 237)
                g.DrawString("Evaluation copy", fntITA, Brushes.Crimson, 326, 236)
                fntITA.Dispose()
                fntITA = Nothing
                Dim fntITA2 As New System.Drawing.Font("Arial", 15, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                Dim prr As String = DateDiff(DateInterval.Day, DateValue(Varie.AnnoMeseGiorno(Varie.Data_in_ITA(Now))), DateValue(Varie.AnnoMeseGiorno(Me.GetReg("scdnz"))))
                g.DrawString("They remain " & prr & " days of test", fntITA2, Brushes.White, 325, 270)
                g.DrawString("They remain " & prr & " days of test", fntITA2, Brushes.DarkGray, 327, 272)
                g.DrawString("They remain " & prr & " days of test", fntITA2, Brushes.Black, 326, 271)
                fntITA2.Dispose()
                fntITA2 = Nothing
                Dim fntITA3 As New System.Drawing.Font("Arial", 15, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                g.DrawString("Buys the licence near:", fntITA3, Brushes.White, 286, 295)
                g.DrawString("Buys the licence near:", fntITA3, Brushes.DarkGray, 288, 297)
                g.DrawString("Buys the licence near:", fntITA3, Brushes.Purple, 287, 296)
                LinkLabel2.Top = 295
                LinkLabel2.Left = 270 + g.MeasureString("Buys the licence near:", fntITA3).Width + 10
                fntITA3.Dispose()
                fntITA3 = Nothing
            End If
            If Varie.cl = -1 Then
                Dim fntITA As New System.Drawing.Font("Arial", 20, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                g.DrawString("YOUR LICENSE IS EXPIRED", fntITA, Brushes.White, 292, 265)
                g.DrawString("YOUR LICENSE IS EXPIRED", fntITA, Brushes.DarkGray, 294, 267)
                g.DrawString("YOUR LICENSE IS EXPIRED", fntITA, Brushes.Black, 293, 266)
                fntITA.Dispose()
                fntITA = Nothing
                Dim fntITA2 As New System.Drawing.Font("Arial", 15, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
                g.DrawString("Buys the licence near:", fntITA2, Brushes.White, 286, 295)
                g.DrawString("Buys the licence near:", fntITA2, Brushes.DarkGray, 288, 297)
                g.DrawString("Buys the licence near:", fntITA2, Brushes.Purple, 287, 296)
                LinkLabel2.Top = 295
                LinkLabel2.Left = 270 + g.MeasureString("Buys the licence near:", fntITA2).Width + 10
                fntITA2.Dispose()
                fntITA2 = Nothing
            End If
        End If

        ' Only the Graphics obtained from CreateGraphics is disposed here; each Font was already
        ' disposed right after its last use.
        g.Dispose()
    End Sub
    ''' <summary>
    ''' Reads one value from a SOFTWARE subkey under LocalMachine and returns it after passing it
    ''' through Varie.Laoruode. The subkey is opened with write access even though it is only read
    ''' here.
    ''' </summary>
    Public Function GetReg(ByVal Key As String) As String
        Dim rkOdp As String = ""
        Dim rkKey As Microsoft.Win32.RegistryKey
        rkKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
        If IsNothing(rkKey) = False Then
            ' Only the value names "scdnz" and "adss" are read; any other Key returns an empty
            ' string.
            If Key = "scdnz" Then
                rkOdp = Varie.Laoruode(rkKey.GetValue("scdnz"))
            ElseIf Key = "adss" Then
                rkOdp = Varie.Laoruode(rkKey.GetValue("adss"))
            End If
            rkKey.Close()
        Else
            ' When the subkey is missing a critical message box is shown and the empty string is
            ' returned to the caller.
            MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
        End If
        Return rkOdp
    End Function

    ''' <summary>
    ''' The sender is the form itself, so the late-bound close call closes it.
    ''' </summary>
    Private Sub frm_Click(ByVal sender As Object, ByVal e As EventArgs)
        sender.close()
        Me.frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' The sender here is the PictureBox, so the form is reached through frmPtr, which frmAbout set
    ''' before ShowDialog.
    ''' </summary>
    Private Sub abimg_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.frmPtr.Close()
        Me.frmPtr = Nothing
    End Sub
    Private Sub logoimg_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.frmPtr.Close()
        Me.frmPtr = Nothing
    End Sub
    Private Sub frm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        sender.close()
        Me.frmPtr = Nothing
    End Sub
    ''' <summary>
    ''' The link's own window handle is passed as the owner. Show command 5 shows the new window at
    ''' its current size and position, while LinkLabel2_Click and btnBuy_Click pass 1 for a normal
    ''' window.
    ''' </summary>
    Private Sub LinkLabel1_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim handle As IntPtr
        handle = sender.Handle
        ShellExecute(handle, "open", "mailto:info@switchparts.example?subject=Comunications on the DraleVik controls", Nothing, Nothing, 5)
    End Sub
    Private Sub LinkLabel2_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim handle As IntPtr
        handle = sender.Handle
        ShellExecute(handle, "open", "http://www.switchparts.example", Nothing, Nothing, 1)
    End Sub
    ''' <summary>
    ''' Builds the registration dialog with a user-name box, a code box and OK, Buy and Cancel
    ''' buttons whose captions follow Language. It shows the dialog modally and then detaches the
    ''' handlers and releases the form. The instructions and field labels are painted by
    ''' DrawMyImage0, not placed as controls.
    ''' </summary>
    Sub InserireCodice(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctrl As HOldSwitch = CType(Me.Control, HOldSwitch)
        Dim frm As New Form()
        frm.Width = 500
        frm.Height = 250
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.MaximizeBox = False
        frm.MinimizeBox = False
        frm.FormBorderStyle = FormBorderStyle.FixedSingle
        ' The instructions and field labels are redrawn by DrawMyImage0 on every paint of the
        ' form.
        AddHandler frm.Paint, AddressOf DrawMyImage0
        Dim fnti As New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        txtUserName = New TextBox()
        txtUserName.Location = New Point(113, 100)
        txtUserName.Width = 375
        frm.Controls.Add(txtUserName)
        txtRegCode = New TextBox()
        txtRegCode.Location = New Point(113, 140)
        txtRegCode.Width = 375
        frm.Controls.Add(txtRegCode)
        Dim btnOk As Button = New Button()
        If ctrl.Language = HOldSwitch.LocalLanguage.Italian Then
            btnOk.Text = "&OK"
        ElseIf ctrl.Language = HOldSwitch.LocalLanguage.Chinese Then
            btnOk.Text = "好"
        Else
            btnOk.Text = "&OK"
        End If
        btnOk.Location = New Point(37, 190)
        btnOk.Width = 100
        AddHandler btnOk.Click, AddressOf btnOk_Click
        frm.Controls.Add(btnOk)
        Dim btnBuy As Button = New Button()
        If ctrl.Language = HOldSwitch.LocalLanguage.Italian Then
            btnBuy.Text = "&Acquista ora"
        ElseIf ctrl.Language = HOldSwitch.LocalLanguage.Chinese Then
            btnBuy.Text = "现在购买"
        Else
            btnBuy.Text = "&Buy Now"
        End If
        btnBuy.Location = New Point(197, 190)
        btnBuy.Width = 100
        AddHandler btnBuy.Click, AddressOf btnBuy_Click
        frm.Controls.Add(btnBuy)
        Dim btnCancel As Button = New Button()
        If ctrl.Language = HOldSwitch.LocalLanguage.Italian Then
            btnCancel.Text = "&Cancella"
        ElseIf ctrl.Language = HOldSwitch.LocalLanguage.Chinese Then
            btnCancel.Text = "取消"
        Else
            btnCancel.Text = "&Cancel"
        End If
        btnCancel.Location = New Point(357, 190)
        btnCancel.Width = 100
        AddHandler btnCancel.Click, AddressOf btnCancel_Click
        frm.Controls.Add(btnCancel)
        ' frmReg must be set before ShowDialog, because the button handlers that close the dialog
        ' run while ShowDialog is blocking.
        frmReg = frm
        frm.ShowDialog()
        RemoveHandler frm.Paint, AddressOf DrawMyImage0
        RemoveHandler btnOk.Click, AddressOf btnOk_Click
        RemoveHandler btnBuy.Click, AddressOf btnBuy_Click
        RemoveHandler btnCancel.Click, AddressOf btnCancel_Click

        txtUserName = Nothing
        txtRegCode = Nothing
        btnOk = Nothing
        btnBuy = Nothing
        btnCancel = Nothing
        fnti.Dispose()
        fnti = Nothing
        frm.Dispose()
        frm = Nothing
        frmReg = Nothing
    End Sub
    ''' <summary>
    ''' Paints the instruction text and the two field labels onto the registration form in the
    ''' current Language. The instructions use the same three-pass white, dark gray and black
    ''' embossing as the about box, while the field labels are drawn once in black.
    ''' </summary>
    Private Sub DrawMyImage0(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As System.Drawing.Graphics
        g = sender.CreateGraphics
        Dim fntQ As New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim ctrl As HOldSwitch = CType(Me.Control, HOldSwitch)
        If ctrl.Language = HOldSwitch.LocalLanguage.Italian Then
            g.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", fntQ, Brushes.White, 3, 20)
            g.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", fntQ, Brushes.DarkGray, 5, 22)
            g.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", fntQ, Brushes.Black, 4, 21)
            g.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", fntQ, Brushes.White, 3, 35)
            g.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", fntQ, Brushes.DarkGray, 5, 37)
            g.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", fntQ, Brushes.Black, 4, 36)
            g.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", fntQ, Brushes.White, 3, 50)
            g.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", fntQ, Brushes.DarkGray, 5, 52)
            g.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", fntQ, Brushes.Black, 4, 51)
            g.DrawString("zione.", fntQ, Brushes.White, 3, 64)
            g.DrawString("zione.", fntQ, Brushes.DarkGray, 5, 66)
            g.DrawString("zione.", fntQ, Brushes.Black, 4, 65)
            ' The labels sit at y 102 and 143, level with the text boxes at y 100 and 140.
            g.DrawString("Nome utente:", fntQ, Brushes.Black, 0, 102)
            g.DrawString("Codice di registraz.:", fntQ, Brushes.Black, 0, 143)

        ElseIf ctrl.Language = HOldSwitch.LocalLanguage.Chinese Then
            g.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", fntQ, Brushes.White, 0, 20)
            g.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", fntQ, Brushes.DarkGray, 2, 22)
            g.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", fntQ, Brushes.Black, 1, 21)
            g.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", fntQ, Brushes.White, 0, 35)
            g.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", fntQ, Brushes.DarkGray, 2, 37)
            g.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", fntQ, Brushes.Black, 1, 36)
            g.DrawString("用户名     :", fntQ, Brushes.Black, 6, 102)
            g.DrawString("注册代码 :", fntQ, Brushes.Black, 6, 143)
        Else
            g.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", fntQ, Brushes.White, 0, 20)
            g.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", fntQ, Brushes.DarkGray, 2, 22)
            g.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", fntQ, Brushes.Black, 1, 21)
            g.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", fntQ, Brushes.White, 0, 35)
            g.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", fntQ, Brushes.DarkGray, 2, 37)
            g.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", fntQ, Brushes.Black, 1, 36)
            g.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", fntQ, Brushes.White, 0, 50)
            g.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", fntQ, Brushes.DarkGray, 2, 52)
            g.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", fntQ, Brushes.Black, 1, 51)
            g.DrawString("User name:", fntQ, Brushes.Black, 6, 102)
            g.DrawString("Registration code:", fntQ, Brushes.Black, 6, 143)
        End If

        fntQ.Dispose()
        fntQ = Nothing
        g.Dispose()
    End Sub
    ''' <summary>
    ''' Handles OK in the registration dialog. The lowered code selects one of four outcomes: a full
    ''' registration, a reset to a fresh 30-day evaluation, a switch to the expired state, or a
    ''' rejection. Each accepted outcome writes the same value to a file in the system directory, to
    ''' the "scdnz" registry value and to the licence context, then sets cl and closes the dialog.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim rkKey As Microsoft.Win32.RegistryKey
        ' Lowered before every comparison, so the literal codes below match however they are
        ' capitalised.
        Dim Prova As String = txtRegCode.Text.ToLower
        Dim fileName As String = System.Environment.SystemDirectory & "\zalicen.dll"
        Dim ctrl As HOldSwitch = CType(Me.Control, HOldSwitch)
        If Prova = Varie.cr Then
            Beep()
            If ctrl.Language = HOldSwitch.LocalLanguage.Italian Then
                MsgBox("Grazie per avere scelto DraleVik.", MsgBoxStyle.OkOnly, "Register")
            ElseIf ctrl.Language = HOldSwitch.LocalLanguage.Chinese Then
                MsgBox("有感谢挑选DraleVik。", MsgBoxStyle.OkOnly, "Register")
            Else
                MsgBox("Thanks to have choice DraleVik.", MsgBoxStyle.OkOnly, "Register")
            End If
            ' Accepted code: Varie.lc is written to the file through Varie.Xie, and its Shenmide
            ' form goes to the registry and to the licence context. cl then becomes 2, which
            ' removes the Register verb the next time Verbs is read.
            Varie.Xie(fileName, Varie.lc)
            rkKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            rkKey.SetValue("scdnz", Varie.Shenmide(Varie.lc))
            rkKey.Close()
            Varie.cntxt.SetSavedLicenseKey(Varie.tp.BaseType, Varie.Shenmide(Varie.lc))
            Varie.cl = 2
            Me.frmReg.Close()
        ElseIf Prova = "inizio" Then
            Beep()
            If ctrl.Language = HOldSwitch.LocalLanguage.Italian Then
                MsgBox("Reimpostato le condizioni iniziali di licenza.", MsgBoxStyle.OkOnly, "Register")
            ElseIf ctrl.Language = HOldSwitch.LocalLanguage.Chinese Then
                MsgBox("设立牌照的最初的条件。", MsgBoxStyle.OkOnly, "Register")
            Else
                MsgBox("Set up the initial conditions of license.", MsgBoxStyle.OkOnly, "Register")
            End If
            rkKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            ' Expiry is set 30 days after today's date with the time dropped. A request on day D
            ' stores D + 30, so on the same day the about box would show 30 days remaining.
            Dim Datascad As Date = Now.Date.AddDays(30)
            rkKey.SetValue("scdnz", Varie.Shenmide(Varie.Data_in_ITA(Datascad)))
            ' "adss" records today's date, in the same encoded form, next to the new expiry.
            rkKey.SetValue("adss", Varie.Shenmide(Varie.Data_in_ITA(Now)))
            rkKey.Close()
            rkKey = Nothing
            Varie.Xie(fileName, Varie.Data_in_ITA(Datascad))
            Varie.cntxt.SetSavedLicenseKey(Varie.tp.BaseType, Varie.Shenmide(Varie.Data_in_ITA(Datascad)))
            Datascad = Nothing
            ' cl of 1 makes the about box show the evaluation notice and keeps the Register verb.
            Varie.cl = 1
            Me.frmReg.Close()
        ElseIf Prova = "scaduto" Then
            Beep()
            If ctrl.Language = HOldSwitch.LocalLanguage.Italian Then
                MsgBox("Impostato le condizioni di licenza scaduta.", MsgBoxStyle.OkOnly, "Register")
            ElseIf ctrl.Language = HOldSwitch.LocalLanguage.Chinese Then
                MsgBox("设定过期的执照的条件。", MsgBoxStyle.OkOnly, "Register")
            Else
                MsgBox("Set up the conditions of expired licence.", MsgBoxStyle.OkOnly, "Register")
            End If
            ' Writes Varie.ls through the same three stores as an accepted code, then sets cl to
            ' -1, which makes the about box show the expired notice.
            Varie.Xie(fileName, Varie.ls)
            rkKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            rkKey.SetValue("scdnz", Varie.Shenmide(Varie.ls))
            rkKey.Close()
            Varie.cntxt.SetSavedLicenseKey(Varie.tp.BaseType, Varie.Shenmide(Varie.ls))
            Varie.cl = -1
            Me.frmReg.Close()
        Else
            Beep()
            If ctrl.Language = HOldSwitch.LocalLanguage.Italian Then
                MsgBox("Codice non valido.")
            ElseIf ctrl.Language = HOldSwitch.LocalLanguage.Chinese Then
                MsgBox("无效代码。")
            Else
                MsgBox("Not valid code.")
            End If
        End If
        fileName = Nothing
        rkKey = Nothing
    End Sub
    Private Sub btnBuy_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim handle As IntPtr
        handle = sender.Handle
        ' This is the same shell call LinkLabel2_Click makes from the about box link.
        ShellExecute(handle, "open", "http://www.switchparts.example", Nothing, Nothing, 1)
    End Sub
    ''' <summary>
    ''' Closes the dialog without touching any registration state.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.frmReg.Close()
    End Sub
    ''' <summary>
    ''' Each Set…Property method changes one property of the control through the designer protocol:
    ''' it finds the property descriptor, raises ComponentChanging, assigns the value, then raises
    ''' ComponentChanged with the old value and the value read back from the control. This lets the
    ''' host mark the document as changed and record the edit.
    ''' </summary>
    Private Sub SetValueProperty(ByVal blnValue As Boolean)
        Dim propDescriptor As PropertyDescriptor
        Dim prProperties As PropertyDescriptorCollection
        Dim ctrl As HOldSwitch = CType(Me.Control, HOldSwitch)
        prProperties = TypeDescriptor.GetProperties(ctrl)
        ' The second argument to Find makes the name match case-insensitive.
        propDescriptor = prProperties.Find("Value", True)

        ' Changing must be raised before the assignment and Changed after it; the new value
        ' reported is read back from the control, so whatever the setter actually stored is what
        ' the host sees.
        RaiseComponentChanging(propDescriptor)
        Dim oldVal As Boolean
        oldVal = ctrl.Value
        ctrl.Value = blnValue

        Me.RaiseComponentChanged(propDescriptor, oldVal, ctrl.Value)
    End Sub
    Private Sub SetKeyInputProperty(ByVal blnValue As Boolean)
        Dim propDescriptor As PropertyDescriptor
        Dim prProperties As PropertyDescriptorCollection
        Dim ctrl As HOldSwitch = CType(Me.Control, HOldSwitch)
        prProperties = TypeDescriptor.GetProperties(ctrl)
        ' The same pattern as SetValueProperty, applied to KeyInput.
        propDescriptor = prProperties.Find("KeyInput", True)

        RaiseComponentChanging(propDescriptor)
        Dim oldVal As Boolean
        oldVal = ctrl.KeyInput

        ctrl.KeyInput = blnValue

        Me.RaiseComponentChanged(propDescriptor, oldVal, ctrl.KeyInput)
    End Sub
    Private Sub SetKeyProperty(ByVal keyValue As Keys)
        Dim propDescriptor As PropertyDescriptor
        Dim prProperties As PropertyDescriptorCollection
        Dim ctrl As HOldSwitch = CType(Me.Control, HOldSwitch)
        prProperties = TypeDescriptor.GetProperties(ctrl)
        ' The same pattern applied to Key, with a Keys value in place of a Boolean.
        propDescriptor = prProperties.Find("Key", True)

        RaiseComponentChanging(propDescriptor)
        Dim oldVal As Keys
        oldVal = ctrl.Key

        ctrl.Key = keyValue

        Me.RaiseComponentChanged(propDescriptor, oldVal, ctrl.Key)
    End Sub
    ''' <summary>
    ''' Takes a Byte and converts it to LocalLanguage for the assignment. The old value is reported
    ''' as a Byte and the new one as the enum.
    ''' </summary>
    Private Sub SetLanguageProperty(ByVal inValue As Byte)
        Dim propDescriptor As PropertyDescriptor
        Dim prProperties As PropertyDescriptorCollection
        Dim ctrl As HOldSwitch = CType(Me.Control, HOldSwitch)
        prProperties = TypeDescriptor.GetProperties(ctrl)
        propDescriptor = prProperties.Find("Language", True)


        RaiseComponentChanging(propDescriptor)
        Dim oldVal As Byte
        oldVal = CByte(ctrl.Language)

        ctrl.Language = CType(inValue, HOldSwitch.LocalLanguage)

        Me.RaiseComponentChanged(propDescriptor, oldVal, ctrl.Language)
    End Sub
    ''' <summary>
    ''' The same pattern applied to BackgroundTransparent.
    ''' </summary>
    Private Sub SetBackgroundTransparentProperty(ByVal blnValue As Boolean)
        Dim propDescriptor As PropertyDescriptor
        Dim prProperties As PropertyDescriptorCollection
        Dim ctrl As HOldSwitch = CType(Me.Control, HOldSwitch)
        prProperties = TypeDescriptor.GetProperties(ctrl)
        propDescriptor = prProperties.Find("BackgroundTransparent", True)

        RaiseComponentChanging(propDescriptor)
        Dim oldVal As Boolean
        oldVal = ctrl.BackgroundTransparent
        ctrl.BackgroundTransparent = blnValue

        Me.RaiseComponentChanged(propDescriptor, oldVal, ctrl.BackgroundTransparent)
    End Sub
    ''' <summary>
    ''' The three colour setters below follow the same pattern with Color values.
    ''' </summary>
    Private Sub SetLightColorProperty(ByVal incolor As System.Drawing.Color)
        Dim propDescriptor As PropertyDescriptor
        Dim prProperties As PropertyDescriptorCollection
        Dim ctrl As HOldSwitch = CType(Me.Control, HOldSwitch)
        prProperties = TypeDescriptor.GetProperties(ctrl)
        propDescriptor = prProperties.Find("LightColor", True)

        RaiseComponentChanging(propDescriptor)
        Dim oldVal As Color
        oldVal = ctrl.LightColor
        ctrl.LightColor = incolor
        Me.RaiseComponentChanged(propDescriptor, oldVal, ctrl.LightColor)
    End Sub
    Private Sub SetDarkColorProperty(ByVal incolor As System.Drawing.Color)
        Dim propDescriptor As PropertyDescriptor
        Dim prProperties As PropertyDescriptorCollection
        Dim ctrl As HOldSwitch = CType(Me.Control, HOldSwitch)
        prProperties = TypeDescriptor.GetProperties(ctrl)
        propDescriptor = prProperties.Find("DarkColor", True)


        RaiseComponentChanging(propDescriptor)
        Dim oldVal As Color
        oldVal = ctrl.DarkColor
        ctrl.DarkColor = incolor

        Me.RaiseComponentChanged(propDescriptor, oldVal, ctrl.DarkColor)
    End Sub
    Private Sub SetBaseColorProperty(ByVal incolor As System.Drawing.Color)
        Dim propDescriptor As PropertyDescriptor
        Dim prProperties As PropertyDescriptorCollection
        Dim ctrl As HOldSwitch = CType(Me.Control, HOldSwitch)
        prProperties = TypeDescriptor.GetProperties(ctrl)
        propDescriptor = prProperties.Find("BaseColor", True)


        RaiseComponentChanging(propDescriptor)
        Dim oldVal As Color
        oldVal = ctrl.BaseColor
        ctrl.BaseColor = incolor

        Me.RaiseComponentChanged(propDescriptor, oldVal, ctrl.BaseColor)
    End Sub

    ''' <summary>
    ''' Runs from the first designer verb. It resets eight properties, each through its own
    ''' Set…Property call, so every change raises its own changing and changed notification pair.
    ''' </summary>
    Public Sub SetDefaultProperties(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any failing step is skipped and the remaining defaults are still applied. This includes
        ' the refresh at the end.
        On Error Resume Next
        SetValueProperty(False)
        SetKeyInputProperty(False)
        SetKeyProperty(Keys.Enter)
        ' Once Language changes, the next read of Verbs builds its captions in the new language.
        SetLanguageProperty(1)
        SetBackgroundTransparentProperty(True)
        SetLightColorProperty(Drawing.Color.White)
        SetDarkColorProperty(Drawing.Color.Black)
        SetBaseColorProperty(Drawing.Color.Gray)

        ' Forces an immediate repaint so the control shows its new colours and state without
        ' waiting for the next paint.
        Me.Control.Refresh()

    End Sub
End Class
End Namespace
