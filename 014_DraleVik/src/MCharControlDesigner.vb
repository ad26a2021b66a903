' Supplies design-time behavior for the MChar control through a localized set of designer verbs: a
' property wizard, a reset to defaults, a registration dialog and an about box. Each verb builds a
' Form in code, shows it modally with ShowDialog, then detaches its handlers and disposes it.
' While a dialog is open, its handlers reach it through fields such as frmPtr, frm, lnkWeb,
' tmpCtrl and the editor controls, so those fields only hold meaningful values during that time.
' Wizard edits go straight to a preview MChar and to the designed control. When the wizard closes,
' those edits are replayed through helpers that raise component change notifications so the
' designer records them. License state is kept in three places: the shared Varie.cl value, a
' registry value under HKEY_LOCAL_MACHINE and a file written through Varie.Xie. The registration
' dialog changes all three, and the verb list and about box read Varie.cl to decide what to show.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports System.Reflection
Imports System.IO
Imports Microsoft.Win32

Namespace DraleVik
    ''' <summary>
    ''' This Designer attribute is applied to the designer class itself and names
    ''' ParentControlDesigner by its assembly-qualified string, while the class derives from
    ''' ControlDesigner.
    ''' </summary>
    <System.ComponentModel.Designer("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(MCharControlDesigner))> _
    Friend Class MCharControlDesigner
        Inherits System.Windows.Forms.Design.ControlDesigner

        ''' <summary>
        ''' Points to the about box while it is open so that picBox_Click and pic_Click, which
        ''' receive a picture box as sender, can still close the form. It is reset to Nothing both
        ''' in those handlers and after ShowDialog returns.
        ''' </summary>
        Public frmPtr As Form

        ''' <summary>
        ''' Created only when the about box shows purchase text, that is when Varie.cl is 1 or -1.
        ''' frmAbout_Paint sets its position, so it must exist before the first paint in those
        ''' states.
        ''' </summary>
        Private lnkWeb As LinkLabel
        ''' <summary>
        ''' The registration dialog while InserireCodice has it open; btnOK_Click and
        ''' btnCancel_Click close the dialog through this field.
        ''' </summary>
        Private frm As Form
        ''' <summary>
        ''' Replaced with a new box each time the registration dialog opens and set to Nothing after
        ''' it closes, so the initial instance is never shown.
        ''' </summary>
        Private txtPass As New TextBox
        ''' <summary>
        ''' btnOK_Click reads the typed code from this box while the registration dialog is up.
        ''' </summary>
        Private txtCode As New TextBox
        ''' <summary>
        ''' These editor controls sit on the wizard dialog. They are kept as fields so the click,
        ''' change and reset handlers can update what they display, and InitProperties clears them
        ''' after the wizard closes.
        ''' </summary>
        Private lblCharBackColor As Label
        Private lblCharColor As Label
        Private txtCharText As TextBox
        Private cboPointType As ComboBox
        Private lblBackColor As Label
        Private cboLanguage As ComboBox

        ''' <summary>
        ''' The preview MChar inside the wizard. Every editor handler writes to it, and
        ''' InitProperties reads its final values after the dialog closes in order to commit them to
        ''' the designed control.
        ''' </summary>
        Private tmpCtrl As MChar
        ''' <summary>
        ''' InitProperties sets these from the preview's client size: a quarter of the width, half
        ''' the width and the full height.
        ''' </summary>
        Private CharBackColorY As Double, CharColorY As Double, CharTextY As Double, pointtypeY As Double, languageY As Double

        ''' <summary>
        ''' Declares the ANSI ShellExecuteA entry of shell32. It hands a mailto or web address to
        ''' the shell with the open verb, so the user's default mail client or browser handles it;
        ''' the last argument is a show-window command.
        ''' </summary>
        Declare Ansi Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Long

        ''' <summary>
        ''' The verb collection is rebuilt on every read, so the captions follow the control's
        ''' current Language. The verbs call InitProperties, SetDefaultProperties, InserireCodice
        ''' and frmAbout, in menu order.
        ''' </summary>
        Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection
            Get
                Dim info As String
                Dim designerVerbColl As New DesignerVerbCollection

                ' Stored in shared state before any verb runs; frmAbout_Paint reads this name and
                ' draws it centered in the about box.
                Varie.NomeControllo = "MChar"
                Dim Wizard As String
                Dim SetDefaultProperty As String
                Dim Register As String
                Dim ctrl As MChar = CType(Control, MChar)
                ' Italian and Chinese have their own captions; any other language value falls back
                ' to the English set.
                If ctrl.Language = MChar.LocalLanguage.Italian Then
                    Wizard = "Wizard"
                    SetDefaultProperty = "Proprietà di default"
                    Register = "Registrazione"
                    info = "Informazione su..."
                ElseIf ctrl.Language = MChar.LocalLanguage.Chinese Then
                    Wizard = "特性的公式化"
                    SetDefaultProperty = "缺省的特征"
                    Register = "记数器"
                    info = "关于"
                Else
                    Wizard = "Wizard"
                    SetDefaultProperty = "Set default properties"
                    Register = "Register"
                    info = "About"
                End If

                designerVerbColl.Add(New DesignerVerb(Wizard, AddressOf InitProperties))
                designerVerbColl.Add(New DesignerVerb(SetDefaultProperty, AddressOf SetDefaultProperties))
                ' The Register verb is left out once the shared license state is 2, which is the
                ' value btnOK_Click stores after a matching registration code.
                If Varie.cl <> 2 Then designerVerbColl.Add(New DesignerVerb(Register, AddressOf InserireCodice))
                designerVerbColl.Add(New DesignerVerb(info, AddressOf frmAbout))
                Return designerVerbColl
            End Get
        End Property

        ''' <summary>
        ''' Shows a borderless, centered about box. The left 250 pixels hold a large picture and the
        ''' right side holds a logo, a mail link and an optional web link, while frmAbout_Paint
        ''' draws the text. The method blocks in ShowDialog, then detaches every handler it attached
        ''' and releases the images, font, streams and form.
        ''' </summary>
        Sub frmAbout(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim frm As New Form
            With frm
                .Text = "About MChar control"
                .Width = 620
                .Height = 351
                ' KeyPreview routes key presses to the form's KeyDown even while a child link has
                ' focus, so any key closes the box through frmAbout_KeyDown.
                .KeyPreview = True
                ' With no border there is no title-bar close button; the box closes on a click on
                ' the form or either picture, or on a key press.
                .FormBorderStyle = FormBorderStyle.None
                .StartPosition = FormStartPosition.CenterScreen

                Dim asm As Assembly = System.Reflection.Assembly.GetExecutingAssembly()
                Dim image As String = "DraleVik.About.gif"
                ' GetManifestResourceStream returns Nothing when the name does not match an
                ' embedded resource. Names take the root namespace as prefix, so "DraleVik." must
                ' match the project's root namespace.
                Dim Imm As Stream = asm.GetManifestResourceStream(image)

                Dim picBox As New PictureBox()
                With picBox
                    .Width = 250
                    .Height = 350
                    .Top = 1
                    .Left = 1
                    ' New Bitmap throws if Imm is Nothing, so a resource name that does not match
                    ' stops the about box at this line.
                    .Image = New Bitmap(Imm)
                End With
                frm.Controls.Add(picBox)
                ' Set before ShowDialog so the picture click handlers can reach the form while it
                ' is modal.
                frmPtr = frm
                AddHandler picBox.Click, AddressOf picBox_Click

                Dim pic As New PictureBox()
                Dim image1 As String = "DraleVik.Logo.gif"
                Dim im As Stream = asm.GetManifestResourceStream(image1)

                With pic
                    .Width = 46
                    .Height = 45
                    .Top = 35
                    .Left = 280
                    .Image = New Bitmap(im)
                    .Refresh()
                End With
                frm.Controls.Add(pic)
                AddHandler pic.Click, AddressOf pic_Click

                Dim lnkMail As New LinkLabel
                Dim ft As New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
                lnkMail.Font = ft
                lnkMail.Text = "info@controls.example"
                lnkMail.AutoSize = True
                lnkMail.Top = 190
                ' Centers the link in the region to the right of the 250-pixel picture. (620 + 250
                ' - width) / 2 puts the link's midpoint at 435, the middle of 250 to 620; a link
                ' 180 pixels wide gets Left = 345.
                lnkMail.Left = CInt((frm.Width + 250 - lnkMail.Width) / 2)
                lnkMail.LinkColor = Color.Blue
                lnkMail.ActiveLinkColor = Color.Red

                frm.Controls.Add(lnkMail)

                AddHandler frm.Paint, AddressOf frmAbout_Paint
                AddHandler frm.Click, AddressOf frmAbout_Click
                AddHandler frm.KeyDown, AddressOf frmAbout_KeyDown
                AddHandler lnkMail.Click, AddressOf lnkMail_Click

                ' The web link is added only for states 1 and -1, for which frmAbout_Paint draws
                ' an evaluation or expired message followed by a purchase prompt, and moves the
                ' link beside that prompt.
                If Varie.cl = 1 Or Varie.cl = -1 Then
                    lnkWeb = New LinkLabel

                    Dim ft1 As New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
                    lnkWeb.Font = ft1
                    lnkWeb.Text = "www.controls.example"
                    lnkWeb.AutoSize = True
                    lnkWeb.LinkColor = Color.Blue
                    lnkWeb.ActiveLinkColor = Color.Red

                    AddHandler lnkWeb.Click, AddressOf lnkWeb_Click

                    frm.Controls.Add(lnkWeb)
                End If

                ' Blocks until one of the close handlers closes the form; everything after this
                ' call is cleanup.
                .ShowDialog()

                ' The handlers point back to this designer instance. Detaching them before
                ' disposal leaves no delegate from the form's controls to the designer.
                RemoveHandler frm.Paint, AddressOf frmAbout_Paint
                RemoveHandler frm.Click, AddressOf frmAbout_Click
                RemoveHandler frm.KeyDown, AddressOf frmAbout_KeyDown
                RemoveHandler picBox.Click, AddressOf picBox_Click
                RemoveHandler pic.Click, AddressOf pic_Click
                RemoveHandler lnkMail.Click, AddressOf lnkMail_Click

                ft.Dispose()
                ft = Nothing

                ' A Bitmap built from a stream relies on that stream for its lifetime, so the
                ' images are disposed before Imm and im are closed.
                picBox.Image.Dispose()
                pic.Image.Dispose()
                frm.Dispose()
                Imm.Close()
                im.Close()
                frm = Nothing
                lnkMail = Nothing
                ' Same condition as when lnkWeb was created, so the handler is removed only when
                ' it was actually added.
                If Varie.cl = 1 Or Varie.cl = -1 Then
                    RemoveHandler lnkWeb.Click, AddressOf lnkWeb_Click
                    lnkWeb = Nothing
                End If
                picBox = Nothing
                Imm = Nothing
                ' Cleared here as well as in the close handlers, so frmPtr is Nothing once the box
                ' is gone, however it was closed.
                frmPtr = Nothing
            End With
        End Sub

        Private Sub frmAbout_Paint(ByVal sender As System.Object, ByVal e As PaintEventArgs)
            Dim ctrl As MChar = CType(Control, MChar)

            Dim title As String = "DraleVik™1.91"
            ' Uses a Graphics made with CreateGraphics on the sender form rather than e.Graphics,
            ' so this method owns it and disposes it at the end. sender is Object, so the call is
            ' late bound.
            Dim g As Graphics = sender.CreateGraphics
            Dim ft As New Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Pixel)
            g.DrawString(title, ft, Brushes.White, 327, 41)
            g.DrawString(title, ft, Brushes.DarkGray, 329, 43)
            g.DrawString(title, ft, Brushes.Blue, 328, 42)
            ft.Dispose()
            ft = Nothing

            Dim ft1 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
            g.DrawString("All rights reserved", ft1, Brushes.White, 361, 74)
            g.DrawString("All rights reserved", ft1, Brushes.DarkGray, 363, 76)
            g.DrawString("All rights reserved", ft1, Brushes.Black, 362, 75)
            ft1.Dispose()
            ft1 = Nothing

            Dim ft2 As New Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Pixel)
            ' Centers the control name in the 370-pixel area to the right of the picture, which
            ' runs from x = 250 to 620. A name 150 pixels wide gives 250 + (370 - 150) / 2 = 360.
            Dim dbl As Double = 250 + (370 - g.MeasureString(Varie.NomeControllo, ft2).Width) / 2
            g.DrawString(Varie.NomeControllo, ft2, Brushes.White, CType(dbl, Single), 109)
            g.DrawString(Varie.NomeControllo, ft2, Brushes.DarkGray, CType(dbl + 2, Single), 111)
            g.DrawString(Varie.NomeControllo, ft2, Brushes.Brown, CType(dbl + 1, Single), 110)
            ft2.Dispose()
            ft2 = Nothing

            Dim ft3 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
            g.DrawString("Copyright © 2007", ft3, Brushes.White, 367, 159)
            g.DrawString("Copyright © 2007", ft3, Brushes.DarkGray, 369, 161)
            g.DrawString("Copyright © 2007", ft3, Brushes.Red, 368, 160)
            ft3.Dispose()
            ft3 = Nothing


            If ctrl.Language = MChar.LocalLanguage.Italian Then
                ' State 1 draws the evaluation heading, the number of days left and a purchase
                ' prompt followed by the link.
                If Varie.cl = 1 Then
                    Dim ft4 As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                    g.DrawString("Copia di valutazione", ft4, Brushes.White, 300, 235)
                    g.DrawString("Copia di valutazione", ft4, Brushes.DarkGray, 302, 237)
                    g.DrawString("Copia di valutazione", ft4, Brushes.Crimson, 301, 236)
                    ft4.Dispose()
                    ft4 = Nothing

                    Dim ft5 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)


                    ' Days left is the whole-day difference from today, passed through
                    ' Varie.Data_in_ITA, to the date decoded from the registry value scdnz. A
                    ' stored date 10 days ahead shows 10, and a past date gives a negative count.
                    ' If GetReg returns text that is not a date, CType throws here.
                    Dim str As String = CType(DateDiff(DateInterval.Day, CType(Varie.Data_in_ITA(Now()), Date), CType(GetReg("scdnz"), Date)), String)
                    g.DrawString("Ti rimangono " & str & " giorni di prova", ft5, Brushes.White, 313, 270)
                    g.DrawString("Ti rimangono " & str & " giorni di prova", ft5, Brushes.DarkGray, 315, 272)
                    g.DrawString("Ti rimangono " & str & " giorni di prova", ft5, Brushes.Black, 314, 271)
                    g.DrawString("Acquista la licenza presso:", ft5, Brushes.White, 264, 295)
                    g.DrawString("Acquista la licenza presso:", ft5, Brushes.DarkGray, 266, 297)
                    g.DrawString("Acquista la licenza presso:", ft5, Brushes.Purple, 265, 296)
                    ' The link shares the prompt's row at y = 295. Its Left is 284 plus the
                    ' measured width of the given string in ft5, placing it just past the drawn
                    ' text.
                    lnkWeb.Top = 295
                    lnkWeb.Left = CType(284 + g.MeasureString("Buys the licence near:", ft5).Width, Integer)

                    ft5.Dispose()
                    ft5 = Nothing
                End If
                ' State -1 draws an expired heading and the same purchase prompt, with no day
                ' count.
                If Varie.cl = -1 Then
                    Dim ft6 As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                    g.DrawString("LA TUA LICENZA E' SCADUTA", ft6, Brushes.White, 285, 265)
                    g.DrawString("LA TUA LICENZA E' SCADUTA", ft6, Brushes.DarkGray, 287, 267)
                    g.DrawString("LA TUA LICENZA E' SCADUTA", ft6, Brushes.Black, 286, 266)
                    ft6.Dispose()
                    ft6 = Nothing

                    Dim ft7 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    g.DrawString("Acquista la licenza presso:", ft7, Brushes.White, 264, 295)
                    g.DrawString("Acquista la licenza presso:", ft7, Brushes.DarkGray, 266, 297)
                    g.DrawString("Acquista la licenza presso:", ft7, Brushes.Purple, 265, 296)
                    lnkWeb.Top = 295
                    lnkWeb.Left = CType(284 + g.MeasureString("Buys the licence near:", ft7).Width, Integer)
                    ft7.Dispose()
                    ft7 = Nothing
                End If
            ElseIf ctrl.Language = MChar.LocalLanguage.Chinese Then
                If Varie.cl = 1 Then
                    Dim ft4 As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                    g.DrawString("评估拷贝", ft4, Brushes.White, 368, 235)
                    g.DrawString("评估拷贝", ft4, Brushes.DarkGray, 370, 237)
                    g.DrawString("评估拷贝", ft4, Brushes.Crimson, 369, 236)
                    ft4.Dispose()
                    ft4 = Nothing

                    Dim ft5 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    ' Same day count as the Italian branch, except the decoded registry date is
                    ' cut to midnight with .Date before subtracting.
                    Dim str As String = CType(DateDiff(DateInterval.Day, CType(Varie.Data_in_ITA(Now()), Date), CType(GetReg("scdnz"), Date).Date), String)
                    g.DrawString("他们保留 " & str & " 几天测试", ft5, Brushes.White, 342, 270)
                    g.DrawString("他们保留 " & str & " 几天测试", ft5, Brushes.DarkGray, 344, 272)
                    g.DrawString("他们保留 " & str & " 几天测试", ft5, Brushes.Black, 343, 271)
                    ft5.Dispose()
                    ft5 = Nothing
                    Dim ft6 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    g.DrawString("买执照近 :", ft6, Brushes.White, 316, 295)
                    g.DrawString("买执照近 :", ft6, Brushes.DarkGray, 318, 297)
                    g.DrawString("买执照近 :", ft6, Brushes.Purple, 317, 296)
                    lnkWeb.Top = 295
                    ' The link's Left is the prompt's x of 320, plus the prompt's measured width,
                    ' plus a 10-pixel gap.
                    lnkWeb.Left = CType(320 + g.MeasureString("买执照近 :", ft6).Width + 10, Integer)
                    ft6.Dispose()
                    ft6 = Nothing
                End If
                If Varie.cl = -1 Then
                    Dim ft7 As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                    g.DrawString("您的执照到期", ft7, Brushes.White, 352, 265)
                    g.DrawString("您的执照到期", ft7, Brushes.DarkGray, 354, 267)
                    g.DrawString("您的执照到期", ft7, Brushes.Black, 353, 266)
                    ft7.Dispose()
                    ft7 = Nothing
                    Dim ft8 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    g.DrawString("买执照近:", ft8, Brushes.White, 316, 295)
                    g.DrawString("买执照近:", ft8, Brushes.DarkGray, 318, 297)
                    g.DrawString("买执照近:", ft8, Brushes.Purple, 317, 296)
                    lnkWeb.Top = 295
                    lnkWeb.Left = CType(320 + g.MeasureString("买执照近:", ft8).Width + 10, Integer)
                    ft8.Dispose()
                    ft8 = Nothing
                End If
            Else
                ' Any language other than Italian or Chinese uses this English layout.
                If Varie.cl = 1 Then
                    Dim ft4 As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                    g.DrawString("Evaluation copy", ft4, Brushes.White, 325, 235)
                    g.DrawString("Evaluation copy", ft4, Brushes.DarkGray, 327, 237)
                    g.DrawString("Evaluation copy", ft4, Brushes.Crimson, 326, 236)
                    ft4.Dispose()
                    ft4 = Nothing

                    Dim ft5 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim str As String = CType(DateDiff(DateInterval.Day, CType(Varie.Data_in_ITA(Now()), Date), CType(GetReg("scdnz"), Date)), String)
                    g.DrawString("They remain " & str & " days of test", ft5, Brushes.White, 325, 270)
                    g.DrawString("They remain " & str & " days of test", ft5, Brushes.DarkGray, 327, 272)
                    g.DrawString("They remain " & str & " days of test", ft5, Brushes.Black, 326, 271)
                    ft5.Dispose()
                    ft5 = Nothing
                    Dim ft6 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    g.DrawString("Buys the licence near:", ft6, Brushes.White, 286, 295)
                    g.DrawString("Buys the licence near:", ft6, Brushes.DarkGray, 288, 297)
                    g.DrawString("Buys the licence near:", ft6, Brushes.Purple, 287, 296)
                    lnkWeb.Top = 295
                    ' For a prompt measuring 160 pixels, Left = 270 + 160 + 10 = 440, so the link
                    ' starts just past the text.
                    lnkWeb.Left = CType(270 + g.MeasureString("Buys the licence near:", ft6).Width + 10, Integer)
                    ft6.Dispose()
                    ft6 = Nothing
                End If
                If Varie.cl = -1 Then
                    Dim ft7 As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                    g.DrawString("YOUR LICENSE IS EXPIRED", ft7, Brushes.White, 292, 265)
                    g.DrawString("YOUR LICENSE IS EXPIRED", ft7, Brushes.DarkGray, 294, 267)
                    g.DrawString("YOUR LICENSE IS EXPIRED", ft7, Brushes.Black, 293, 266)
                    ft7.Dispose()
                    ft7 = Nothing
                    Dim ft8 As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    g.DrawString("Buys the licence near:", ft8, Brushes.White, 286, 295)
                    g.DrawString("Buys the licence near:", ft8, Brushes.DarkGray, 288, 297)
                    g.DrawString("Buys the licence near:", ft8, Brushes.Purple, 287, 296)
                    lnkWeb.Top = 295
                    lnkWeb.Left = CType(270 + g.MeasureString("Buys the licence near:", ft8).Width + 10, Integer)
                    ft8.Dispose()
                    ft8 = Nothing
                End If
            End If
            ' Disposes the Graphics created at the top; each font was already disposed after its
            ' own block.
            g.Dispose()
        End Sub

        ''' <summary>
        ''' Reads one of two named values, scdnz or adss, from a fixed subkey of HKEY_LOCAL_MACHINE
        ''' and returns it decoded by Varie.Laoruode. Any other Key returns an empty string. If the
        ''' subkey cannot be opened, it shows a critical message box and also returns an empty
        ''' string, which frmAbout_Paint then tries to convert to a date.
        ''' </summary>
        Public Function GetReg(ByVal Key As String) As String
            Dim CMD As String = ""

            'read registry
            Dim rk As RegistryKey
            ' OpenSubKey returns Nothing when the subkey does not exist, which leads to the
            ' message box branch.
            rk = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            If Not IsNothing(rk) Then
                If Key = "scdnz" Then CMD = Varie.Laoruode(CStr(rk.GetValue("scdnz")))
                If Key = "adss" Then CMD = Varie.Laoruode(CStr(rk.GetValue("adss")))

                ' Closed only on the success path, since the other branch has no key to close.
                rk.Close()
            Else
                MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
            End If
            Return CMD
        End Function

        ''' <summary>
        ''' Any click on the form background closes the about box; sender is the form itself, called
        ''' late bound.
        ''' </summary>
        Private Sub frmAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            sender.close()
            frmPtr = Nothing
        End Sub

        ''' <summary>
        ''' The picture box is the sender here, so the form can only be reached through frmPtr.
        ''' </summary>
        Private Sub picBox_Click(ByVal sender As Object, ByVal e As EventArgs)
            frmPtr.Close()
            frmPtr = Nothing
        End Sub

        ''' <summary>
        ''' Same as picBox_Click, for the logo picture.
        ''' </summary>
        Private Sub pic_Click(ByVal sender As Object, ByVal e As EventArgs)
            frmPtr.Close()
            frmPtr = Nothing
        End Sub

        ''' <summary>
        ''' Any key closes the box, because KeyPreview set in frmAbout delivers keys here even when
        ''' a link has focus.
        ''' </summary>
        Private Sub frmAbout_KeyDown(ByVal sender As System.Object, ByVal e As KeyEventArgs)
            sender.close()
            frmPtr = Nothing
        End Sub

        ''' <summary>
        ''' Starts a new mail message through the shell's default mailto handler with a preset
        ''' subject. The sender's window handle is passed as owner, and show command 5 displays the
        ''' window in its current size and position.
        ''' </summary>
        Private Sub lnkMail_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim hwnd As IntPtr = CType(sender.Handle, IntPtr)
            Dim lpDirectory As String
            Dim lpParameters As String
            Dim estoQu As String
            Dim lpOperation As String = "open"
            estoQu = "mailto:info@controls.example?subject=Comunications on the DraleVik controls"
            lpParameters = Nothing
            lpDirectory = Nothing
            ShellExecute(hwnd, lpOperation, estoQu, lpParameters, lpDirectory, 5)
        End Sub

        ''' <summary>
        ''' Opens the web page in the default browser; show command 1 displays the window normally.
        ''' </summary>
        Private Sub lnkWeb_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim hwnd As IntPtr = CType(sender.Handle, IntPtr)
            Dim lpDirectory As String
            Dim lpParameters As String
            Dim estoQu As String
            Dim lpOperation As String = "open"
            estoQu = "http://www.controls.example"
            lpParameters = Nothing
            lpDirectory = Nothing
            ShellExecute(hwnd, lpOperation, estoQu, lpParameters, lpDirectory, 1)
        End Sub

        ''' <summary>
        ''' Builds and shows the registration dialog modally. It holds a user name box, a code box,
        ''' and OK, Buy Now and Cancel buttons with localized captions, while frmReg_Paint draws the
        ''' instructions and field labels. The form is stored in Me.frm before ShowDialog so the
        ''' button handlers can close it; afterwards the handlers are detached and the form is
        ''' disposed.
        ''' </summary>
        Sub InserireCodice(ByVal sender As Object, ByVal e As EventArgs)
            Dim ctrl As MChar = CType(Control, MChar)
            Dim frm As Form
            frm = New Form
            With frm
                .Width = 500
                .Height = 250
                .StartPosition = FormStartPosition.CenterScreen
                .MaximizeBox = False
                .MinimizeBox = False
                .FormBorderStyle = FormBorderStyle.FixedSingle

                AddHandler frm.Paint, AddressOf frmReg_Paint
                Dim ft As New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)

                ' A new box each time, so text typed in an earlier dialog never carries over.
                txtPass = New TextBox

                ' The boxes start at x = 113, to the right of the labels frmReg_Paint draws at y =
                ' 102 and 143.
                txtPass.Location = New Point(113, 100)
                txtPass.Width = 375
                frm.Controls.Add(txtPass)

                txtCode = New TextBox
                txtCode.Location = New Point(113, 140)
                txtCode.Width = 375

                frm.Controls.Add(txtCode)

                Dim btnOK As New Button
                If ctrl.Language = MChar.LocalLanguage.Italian Then
                    btnOK.Text = "&OK"
                ElseIf ctrl.Language = MChar.LocalLanguage.Chinese Then
                    btnOK.Text = "好"
                Else
                    btnOK.Text = "&OK"
                End If

                btnOK.Location = New Point(37, 190)
                btnOK.Width = 100
                AddHandler btnOK.Click, AddressOf btnOK_Click
                frm.Controls.Add(btnOK)

                Dim btnBuy As New Button
                If ctrl.Language = MChar.LocalLanguage.Italian Then
                    btnBuy.Text = "&Acquista ora"
                ElseIf ctrl.Language = MChar.LocalLanguage.Chinese Then

                    btnBuy.Text = "现在购买"
                Else
                    btnBuy.Text = "&Buy Now"
                End If


                btnBuy.Location = New Point(197, 190)
                btnBuy.Width = 100
                AddHandler btnBuy.Click, AddressOf btnBuy_Click
                frm.Controls.Add(btnBuy)

                Dim btnCancel As New Button
                If ctrl.Language = MChar.LocalLanguage.Italian Then
                    btnCancel.Text = "&Cancella"
                ElseIf ctrl.Language = MChar.LocalLanguage.Chinese Then
                    btnCancel.Text = "取消"
                Else
                    btnCancel.Text = "&Cancel"
                End If

                btnCancel.Location = New Point(357, 190)
                btnCancel.Width = 100
                AddHandler btnCancel.Click, AddressOf btnCancel_Click
                frm.Controls.Add(btnCancel)

                ' Must be set before ShowDialog, because btnOK_Click and btnCancel_Click call
                ' Close on this field.
                Me.frm = frm

                ' Returns once btnOK_Click accepts a code, Cancel is pressed or the title bar
                ' closes the form. An invalid code leaves the dialog open.
                frm.ShowDialog()

                RemoveHandler frm.Paint, AddressOf frmReg_Paint
                RemoveHandler btnOK.Click, AddressOf btnOK_Click
                RemoveHandler btnBuy.Click, AddressOf btnBuy_Click
                RemoveHandler btnCancel.Click, AddressOf btnCancel_Click
                txtPass = Nothing
                txtCode = Nothing
                btnOK = Nothing
                btnBuy = Nothing
                btnCancel = Nothing
                ft.Dispose()
                ft = Nothing
                frm.Dispose()
                frm = Nothing
                Me.frm = Nothing
            End With
        End Sub

        ''' <summary>
        ''' Draws the localized instructions with the same three-pass shadow as the about box. The
        ''' two field labels are drawn in plain black next to the text boxes at y = 100 and 140.
        ''' This is a separate Graphics from CreateGraphics, disposed at the end.
        ''' </summary>
        Private Sub frmReg_Paint(ByVal sender As System.Object, ByVal e As PaintEventArgs)
            Dim g As Graphics = sender.CreateGraphics
            Dim ft As New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
            Dim ctrl As MChar = CType(Control, MChar)

            If ctrl.Language = MChar.LocalLanguage.Italian Then

                g.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", ft, Brushes.White, 3, 20)
                g.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", ft, Brushes.DarkGray, 5, 22)
                g.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", ft, Brushes.Black, 4, 21)
                g.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", ft, Brushes.White, 3, 35)
                g.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", ft, Brushes.DarkGray, 5, 37)
                g.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", ft, Brushes.Black, 4, 36)
                g.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", ft, Brushes.White, 3, 50)
                g.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", ft, Brushes.DarkGray, 5, 52)
                g.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", ft, Brushes.Black, 4, 51)
                g.DrawString("zione.", ft, Brushes.White, 3, 64)
                g.DrawString("zione.", ft, Brushes.DarkGray, 5, 66)
                g.DrawString("zione.", ft, Brushes.Black, 4, 65)
                g.DrawString("Nome utente:", ft, Brushes.Black, 0, 102)
                g.DrawString("Codice di registraz.:", ft, Brushes.Black, 0, 143)
            ElseIf ctrl.Language = MChar.LocalLanguage.Chinese Then

                g.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", ft, Brushes.White, 0, 20)
                g.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", ft, Brushes.DarkGray, 2, 22)
                g.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", ft, Brushes.Black, 1, 21)
                g.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", ft, Brushes.White, 0, 35)
                g.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", ft, Brushes.DarkGray, 2, 37)
                g.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", ft, Brushes.Black, 1, 36)
                g.DrawString("用户名     :", ft, Brushes.Black, 6, 102)
                g.DrawString("注册代码 :", ft, Brushes.Black, 6, 143)
            Else
                g.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", ft, Brushes.White, 0, 20)
                g.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", ft, Brushes.DarkGray, 2, 22)
                g.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", ft, Brushes.Black, 1, 21)
                g.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", ft, Brushes.White, 0, 35)
                g.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", ft, Brushes.DarkGray, 2, 37)
                g.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", ft, Brushes.Black, 1, 36)
                g.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", ft, Brushes.White, 0, 50)
                g.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", ft, Brushes.DarkGray, 2, 52)
                g.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", ft, Brushes.Black, 1, 51)
                g.DrawString("User name:", ft, Brushes.Black, 6, 102)
                g.DrawString("Registration code:", ft, Brushes.Black, 6, 143)
            End If
            ft.Dispose()
            ft = Nothing
            g.Dispose()
        End Sub

        ''' <summary>
        ''' Compares the lower-cased code text with three accepted values and updates the license
        ''' state: Varie.cr gives state 2, inizio gives state 1 with a 30-day date, and scaduto
        ''' gives state -1. Each accepted path shows a localized message, writes a file in the
        ''' system directory through Varie.Xie, stores an encoded scdnz value in the registry and
        ''' closes the dialog. Any other text only shows an invalid-code message.
        ''' </summary>
        Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim rk As RegistryKey
            ' Only the typed side is lower-cased, so Inizio or INIZIO still selects the inizio
            ' case.
            Dim f As String = txtCode.Text.ToLower
            Dim ctrl As MChar = CType(Control, MChar)
            Dim dllfile As String = Environment.SystemDirectory & "\zalicen.dll"
            If f = Varie.cr Then
                Beep()
                If ctrl.Language = MChar.LocalLanguage.Italian Then
                    MsgBox("Grazie per avere scelto DraleVik.", , "Register")
                ElseIf ctrl.Language = MChar.LocalLanguage.Chinese Then
                    MsgBox("有感谢挑选DraleVik。", , "Register")
                Else
                    MsgBox("Thanks to have choice DraleVik.", , "Register")
                End If
                ' The file and the registry value both carry Varie.lc; here the file is written
                ' before the key is opened.
                Varie.Xie(dllfile, Varie.lc)

                ' The registry and file are written after the message box, so nothing is stored
                ' until the user dismisses it.
                rk = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
                rk.SetValue("scdnz", Varie.Shenmide(Varie.lc))
                rk.Close()
                ' State 2 removes the Register verb from the verb list and the web link from the
                ' about box.
                Varie.cl = 2
                frm.Close()
            ElseIf f = "inizio" Then
                Beep()
                If ctrl.Language = MChar.LocalLanguage.Italian Then
                    MsgBox("Reimpostato le condizioni iniziali di licenza.", , "Register")

                ElseIf ctrl.Language = MChar.LocalLanguage.Chinese Then
                    MsgBox("设立牌照的最初的条件。", , "Register")
                Else
                    MsgBox("Set up the initial conditions of license.", , "Register")
                End If
                rk = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
                Dim ths As Date = Now.Date
                ' Expiry is 30 days after today's date: run on day D, the stored expiry is D + 30,
                ' and frmAbout_Paint counts down from that.
                Dim days2 As Date = ths.AddDays(30)
                ' scdnz holds the expiry and adss holds today's date; each is passed through
                ' Varie.Data_in_ITA and encoded by Varie.Shenmide before storage.
                rk.SetValue("scdnz", Varie.Shenmide(CStr(CDate(Varie.Data_in_ITA(days2)))))
                rk.SetValue("adss", Varie.Shenmide(CType(Varie.Data_in_ITA(Now()), String)))
                rk.Close()
                rk = Nothing
                ' The file receives the same expiry, in the current culture's short date format
                ' and without Shenmide encoding.
                Varie.Xie(dllfile, days2.ToShortDateString)
                ths = Nothing
                days2 = Nothing
                Varie.cl = 1
                frm.Close()
            ElseIf f = "scaduto" Then
                Beep()
                If ctrl.Language = MChar.LocalLanguage.Italian Then
                    MsgBox("Impostato le condizioni di licenza scaduta.", , "Register")
                ElseIf ctrl.Language = MChar.LocalLanguage.Chinese Then
                    MsgBox("设定过期的执照的条件。", , "Register")
                Else
                    MsgBox("Set up the conditions of expired licence.", , "Register")
                End If
                ' Here the file is written before the registry, and both receive Varie.ls.
                Varie.Xie(dllfile, Varie.ls)
                rk = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
                rk.SetValue("scdnz", Varie.Shenmide(Varie.ls))
                rk.Close()
                Varie.cl = -1
                frm.Close()

            Else
                ' The dialog stays open so the user can try another code.
                Beep()
                If ctrl.Language = MChar.LocalLanguage.Italian Then
                    MsgBox("Codice non valido.")
                ElseIf ctrl.Language = MChar.LocalLanguage.Chinese Then
                    MsgBox("无效代码。")
                Else
                    MsgBox("Not valid code.")
                End If
            End If
            dllfile = Nothing
            rk = Nothing
        End Sub

        ''' <summary>
        ''' Same shell call as lnkWeb_Click, opening the web page from the registration dialog.
        ''' </summary>
        Private Sub btnBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim hwnd As IntPtr = CType(sender.Handle, IntPtr)
            Dim lpDirectory As String
            Dim lpParameters As String
            Dim estoQu As String
            Dim lpOperation As String = "open"
            estoQu = "http://www.controls.example"
            lpParameters = Nothing
            lpDirectory = Nothing
            ShellExecute(hwnd, lpOperation, estoQu, lpParameters, lpDirectory, 1)
        End Sub


        ''' <summary>
        ''' Closes the dialog without touching license state; InserireCodice then runs its cleanup
        ''' after ShowDialog returns.
        ''' </summary>
        Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            frm.Close()
        End Sub

#Region " Property helpers "
        ''' <summary>
        ''' Each helper in this region follows the same pattern. It finds the property's descriptor
        ''' by name, ignoring case, calls RaiseComponentChanging, sets the value and calls
        ''' RaiseComponentChanged with the old and new values. Those notifications reach the
        ''' designer's change service, which records the edit for undo and serialization; assigning
        ''' the property alone would not.
        ''' </summary>
        Private Sub SetBackC(ByVal Color As Color)
            Dim oldColor As Color
            Dim property0 As PropertyDescriptor
            Dim propertValCol As PropertyDescriptorCollection
            Dim ctrl As MChar = CType(Control, MChar)
            propertValCol = TypeDescriptor.GetProperties(ctrl)
            property0 = propertValCol.Find("CharBackColor", True)
            RaiseComponentChanging(property0)
            oldColor = ctrl.CharBackColor
            ctrl.CharBackColor = Color
            RaiseComponentChanged(property0, oldColor, ctrl.CharBackColor)
        End Sub
        ''' <summary>
        ''' Same pattern for CharColor.
        ''' </summary>
        Private Sub SetBackC1(ByVal Color As Color)
            Dim oldColor As Color
            Dim property0 As PropertyDescriptor
            Dim propertValCol As PropertyDescriptorCollection
            Dim ctrl As MChar = CType(Control, MChar)
            propertValCol = TypeDescriptor.GetProperties(ctrl)
            property0 = propertValCol.Find("CharColor", True)
            RaiseComponentChanging(property0)
            oldColor = ctrl.CharColor
            ctrl.CharColor = Color
            RaiseComponentChanged(property0, oldColor, ctrl.CharColor)
        End Sub
        ''' <summary>
        ''' Same pattern for CharText, a single Char.
        ''' </summary>
        Private Sub SetCharText(ByVal Text As Char)
            Dim oldText As Char
            Dim property0 As PropertyDescriptor
            Dim propertValCol As PropertyDescriptorCollection
            Dim ctrl As MChar = CType(Control, MChar)
            propertValCol = TypeDescriptor.GetProperties(ctrl)
            property0 = propertValCol.Find("CharText", True)
            RaiseComponentChanging(property0)
            oldText = ctrl.CharText
            ctrl.CharText = Text
            RaiseComponentChanged(property0, oldText, ctrl.CharText)
        End Sub
        ''' <summary>
        ''' Takes a Byte and assigns it to Language; callers pass LocalLanguage members.
        ''' </summary>
        Private Sub SetLanguage(ByVal L_anguage As Byte)
            Dim Languageold As Byte
            Dim property0 As PropertyDescriptor
            Dim propertValCol As PropertyDescriptorCollection
            Dim ctrl As MChar = CType(Control, MChar)
            propertValCol = TypeDescriptor.GetProperties(ctrl)
            property0 = propertValCol.Find("Language", True)
            RaiseComponentChanging(property0)
            Languageold = ctrl.Language
            ctrl.Language = L_anguage
            RaiseComponentChanged(property0, Languageold, ctrl.Language)
        End Sub
        ''' <summary>
        ''' Same pattern for PointType, taking a Byte; callers pass PointTypes members.
        ''' </summary>
        Private Sub SetPointType(ByVal Style As Byte)
            Dim StyleOld As Byte
            Dim property0 As PropertyDescriptor
            Dim propertValCol As PropertyDescriptorCollection
            Dim ctrl As MChar = CType(Control, MChar)
            propertValCol = TypeDescriptor.GetProperties(ctrl)
            property0 = propertValCol.Find("PointType", True)
            RaiseComponentChanging(property0)
            StyleOld = ctrl.PointType
            ctrl.PointType = Style
            RaiseComponentChanged(property0, StyleOld, ctrl.PointType)
        End Sub
        ''' <summary>
        ''' Despite its name, this helper sets BackColor through the BackColor descriptor.
        ''' </summary>
        Private Sub SetForeColor1(ByVal Color As Color)
            Dim oldColor As Color
            Dim property0 As PropertyDescriptor
            Dim propertValCol As PropertyDescriptorCollection
            Dim ctrl As MChar = CType(Control, MChar)
            propertValCol = TypeDescriptor.GetProperties(ctrl)
            property0 = propertValCol.Find("BackColor", True)
            RaiseComponentChanging(property0)
            oldColor = ctrl.BackColor
            ctrl.BackColor = Color
            RaiseComponentChanged(property0, oldColor, ctrl.BackColor)
        End Sub

        ''' <summary>
        ''' Resets the six properties the wizard edits to fixed values through the notifying
        ''' helpers. Because of On Error Resume Next, a helper that fails is skipped and the
        ''' remaining ones still run.
        ''' </summary>
        Sub SetDefaultProperties(ByVal sender As Object, ByVal e As EventArgs)
            On Error Resume Next
            SetBackC(Color.Maroon)
            SetBackC1(Color.Red)
            ' The null character is the cleared value for CharText, the same one an empty wizard
            ' text box produces.
            SetCharText(ControlChars.NullChar)
            SetLanguage(MChar.LocalLanguage.English)
            SetPointType(MChar.PointTypes.Circle)
            SetForeColor1(Color.Transparent)
            ' Repaints the designed control with the reset values.
            CType(Control, MChar).Refresh()

        End Sub

        ''' <summary>
        ''' Shows the wizard dialog box.
        ''' </summary>
        ''' <param name="sender">The control to apply this wizard to.</param>
        ''' <param name="e">System.EventArgs()</param>
        ''' <remarks>Creates a dynamically generated dialog
        ''' box by creating a new Form, and dropping
        ''' controls onto it. Shows the form as a Dialog, then
        ''' if the OK button is clicked, converts the user responses
        ''' into control methods, properties, and event handlers.</remarks>
        Sub InitProperties(ByVal sender As Object, ByVal e As EventArgs)
            Varie.IniziaProprieta = True
            Dim ctrl As MChar = CType(Control, MChar)
            ' The preview copies size, font, fore color and language from the designed control,
            ' and each editor block below copies one more edited property into it.
            Dim preview As New MChar
            preview.Top = 0
            preview.Left = 0

            preview.Size = Control.Size
            preview.Font = Control.Font
            preview.ForeColor = Control.ForeColor
            preview.Language = ctrl.Language

            Dim dlg As New Form
            With dlg

                ' The dialog is 250 pixels wider than the control, to fit two columns: captions at
                ' control width + 10 and editors at control width + 120. Height is 200 for
                ' controls under 200 pixels tall and control height + 30 otherwise. A 150 x 80
                ' control gives a 400 x 200 dialog, and a 150 x 260 control gives a 400 x 290
                ' dialog.
                .Width = ctrl.Width + 250
                If ctrl.Height < 200 Then .Height = 200 Else .Height = Control.Height + 30
                .StartPosition = FormStartPosition.CenterScreen
                ' AutoScroll adds scroll bars when the preview and editors extend past the client
                ' area.
                .AutoScroll = True

                .Text = "Set MChar's Properties"

                ' frm_Load sets the point type box's text once the form loads.
                AddHandler dlg.Load, AddressOf frm_Load

                ' tmpCtrl must be assigned before ShowDialog, because every editor handler writes
                ' to it.
                tmpCtrl = preview
                CharBackColorY = (tmpCtrl.ClientRectangle.Width) / 4
                CharColorY = (tmpCtrl.ClientRectangle.Width) / 2
                CharTextY = tmpCtrl.ClientRectangle.Height
                .Controls.Add(preview)

                'set up all of the sub controls
                preview.CharBackColor = ctrl.CharBackColor
                Dim capCharBackColor As New Label
                capCharBackColor.ForeColor = Color.Blue
                capCharBackColor.AutoSize = True
                capCharBackColor.Text = "CharBackColor"
                capCharBackColor.Location = New Point(Me.Control.Width + 10, 2)
                .Controls.Add(capCharBackColor)


                lblCharBackColor = New Label

                lblCharBackColor.Location = New Point(Me.Control.Width + 110 + 10, 0)
                lblCharBackColor.Width = 100
                lblCharBackColor.Height = 20
                lblCharBackColor.Name = "lblCharBackColor"
                lblCharBackColor.BackColor = preview.CharBackColor
                .Controls.Add(lblCharBackColor)
                AddHandler lblCharBackColor.Click, AddressOf lblCharBackColor_Click

                preview.CharColor = ctrl.CharColor
                Dim capCharColor As New Label
                capCharColor.ForeColor = Color.Blue
                capCharColor.AutoSize = True
                capCharColor.Text = "CharColor"
                capCharColor.Location = New Point(Me.Control.Width + 10, 24)
                .Controls.Add(capCharColor)


                lblCharColor = New Label

                lblCharColor.Location = New Point(Me.Control.Width + 110 + 10, 22)
                lblCharColor.Width = 100
                lblCharColor.Height = 20
                lblCharColor.Name = "lblCharColor"
                lblCharColor.BackColor = preview.CharColor
                .Controls.Add(lblCharColor)
                AddHandler lblCharColor.Click, AddressOf lblCharColor_Click

                preview.CharText = ctrl.CharText
                Dim capCharText As New Label
                capCharText.ForeColor = Color.Blue
                capCharText.AutoSize = True
                capCharText.Text = "CharText"
                capCharText.Location = New Point(Me.Control.Width + 10, 48)
                .Controls.Add(capCharText)

                txtCharText = New TextBox
                txtCharText.ForeColor = Color.Red

                txtCharText.Location = New Point(Me.Control.Width + 110 + 10, 43)
                txtCharText.Width = 100
                txtCharText.Height = 20
                txtCharText.Name = "txtCharText"
                ' Converting the Char gives a one-character string; a null character gives a
                ' string holding that single character.
                txtCharText.Text = CType(preview.CharText, String)
                .Controls.Add(txtCharText)
                AddHandler txtCharText.TextChanged, AddressOf txtCharText_TextChanged

                preview.PointType = ctrl.PointType
                Dim capPointType As New Label
                capPointType.ForeColor = Color.Blue
                capPointType.AutoSize = True
                capPointType.Left = Me.Control.Width + 10
                capPointType.Top = 68
                capPointType.Text = "PointType"
                .Controls.Add(capPointType)

                cboPointType = New ComboBox
                cboPointType.ForeColor = Color.Red
                cboPointType.Items.AddRange(New Object() {"Circle", "Square"})
                cboPointType.Location = New Point(Me.Control.Width + 110 + 10, 63)
                cboPointType.Size = New Size(100, 21)
                ' The combo shows Circle for a Circle preview and Square for any other PointType.
                If preview.PointType = MChar.PointTypes.Circle Then
                    cboPointType.SelectedText = "Circle"
                Else
                    cboPointType.SelectedText = "Square"
                End If
                .Controls.Add(cboPointType)
                AddHandler cboPointType.SelectedIndexChanged, AddressOf cboPointType_SelectedIndexChanged

                preview.Language = ctrl.Language
                Dim capLanguage As New Label
                capLanguage.ForeColor = Color.Fuchsia
                capLanguage.AutoSize = True
                capLanguage.Left = Me.Control.Width + 10
                capLanguage.Top = 88
                capLanguage.Text = "Language"
                .Controls.Add(capLanguage)

                cboLanguage = New ComboBox
                cboLanguage.ForeColor = Color.Blue
                cboLanguage.Items.AddRange(New Object() {"English", "Italian", "Chinese"})
                cboLanguage.Location = New Point(Me.Control.Width + 110 + 10, 84)
                cboLanguage.Size = New Size(100, 21)
                cboLanguage.SelectedItem = ctrl.Language
                ' The displayed language text follows the same Italian, Chinese, otherwise English
                ' choice used for captions.
                If ctrl.Language = MChar.LocalLanguage.Italian Then
                    cboLanguage.SelectedText = "Italian"
                ElseIf ctrl.Language = MChar.LocalLanguage.Chinese Then
                    cboLanguage.SelectedText = "Chinese"
                Else
                    cboLanguage.SelectedText = "English"
                End If
                .Controls.Add(cboLanguage)
                AddHandler cboLanguage.SelectedIndexChanged, AddressOf cboLanguage_SelectedIndexChanged

                preview.BackColor = CType(Control, MChar).BackColor
                Dim capBackColor As New Label
                capBackColor.ForeColor = Color.DarkViolet
                capBackColor.AutoSize = True
                capBackColor.Text = "BackColor"
                capBackColor.Location = New Point(Me.Control.Width + 10, 112)
                .Controls.Add(capBackColor)


                lblBackColor = New Label

                lblBackColor.Location = New Point(Me.Control.Width + 110 + 10, 107)
                lblBackColor.Width = 100
                lblBackColor.Height = 20
                lblBackColor.Name = "lblBackColor"
                lblBackColor.BackColor = preview.BackColor
                .Controls.Add(lblBackColor)
                AddHandler lblBackColor.Click, AddressOf lblBackColor_Click

                Dim btn As New Button
                If ctrl.Language = MChar.LocalLanguage.Italian Then
                    btn.Text = "Proprietà di default"
                ElseIf ctrl.Language = MChar.LocalLanguage.Chinese Then
                    btn.Text = "缺省的特征"
                Else
                    btn.Text = "Set default properties"
                End If

                ' This button resets preview, designed control and editors through
                ' btnSetDefault_Click without closing the dialog.
                btn.Location = New Point(Me.Control.Width + 11, 140)
                btn.Size = New Size(210, 25)
                AddHandler btn.Click, AddressOf btnSetDefault_Click
                .Controls.Add(btn)

                ' Blocks until the user closes the dialog. There is no OK or Cancel button, so the
                ' values below are applied however the dialog was closed.
                .ShowDialog()


                RemoveHandler dlg.Load, AddressOf frm_Load

                ' Each handler is detached and its field cleared so no stale editor can raise
                ' events into this designer.
                RemoveHandler lblCharBackColor.Click, AddressOf lblCharBackColor_Click
                lblCharBackColor = Nothing
                RemoveHandler lblCharColor.Click, AddressOf lblCharColor_Click
                lblCharColor = Nothing
                RemoveHandler txtCharText.TextChanged, AddressOf txtCharText_TextChanged
                txtCharText = Nothing
                RemoveHandler cboPointType.SelectedIndexChanged, AddressOf cboPointType_SelectedIndexChanged
                cboPointType = Nothing
                RemoveHandler cboLanguage.SelectedIndexChanged, AddressOf cboLanguage_SelectedIndexChanged
                cboLanguage = Nothing
                RemoveHandler lblBackColor.Click, AddressOf lblBackColor_Click
                lblBackColor = Nothing
                ' Disposing a form also disposes its child controls. The preview is removed first
                ' because its values are still read after the With block.
                .Controls.Remove(preview)
                .Dispose()
                dlg = Nothing

            End With

            'actually make the changes to the control at hand
            SetBackC(tmpCtrl.CharBackColor)
            ' These calls and the SetBackC call above reapply the preview's final values. The
            ' editor handlers already set them on the designed control directly, so this pass
            ' exists to raise the change notifications that let the designer record them.
            SetBackC1(tmpCtrl.CharColor)
            SetCharText(tmpCtrl.CharText)
            SetLanguage(tmpCtrl.Language)
            SetPointType(tmpCtrl.PointType)
            SetForeColor1(tmpCtrl.BackColor)
            CType(Control, MChar).Refresh()
            ' The field is cleared before the preview is disposed, so no handler can reach a
            ' disposed preview.
            tmpCtrl = Nothing
            preview.Dispose()
        End Sub

        ''' <summary>
        ''' Opens a full color dialog seeded with the preview's current CharBackColor. On OK the
        ''' color goes to the preview, the designed control and the clicked swatch label (sender);
        ''' on cancel nothing changes.
        ''' </summary>
        Sub lblCharBackColor_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim ctrl As MChar = CType(Control, MChar)
            Dim colorDlg As New ColorDialog
            colorDlg.FullOpen = True

            ' Set the default control color.
            colorDlg.Color = tmpCtrl.CharBackColor
            ' Set property value based On the selected
            ' color. If the dialog Is cancelled, this code
            ' doesn't execute.
            If colorDlg.ShowDialog() = DialogResult.OK Then
                tmpCtrl.CharBackColor = colorDlg.Color
                ctrl.CharBackColor = colorDlg.Color
                sender.backcolor = colorDlg.Color
            End If

            colorDlg.Dispose()
            colorDlg = Nothing
        End Sub
        ''' <summary>
        ''' Same flow as lblCharBackColor_Click, for CharColor.
        ''' </summary>
        Sub lblCharColor_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim ctrl As MChar = CType(Control, MChar)
            Dim colorDlg As New ColorDialog
            colorDlg.FullOpen = True

            ' Set the default control color.
            colorDlg.Color = tmpCtrl.CharColor
            ' Set property value based On the selected
            ' color. If the dialog Is cancelled, this code
            ' doesn't execute.
            If colorDlg.ShowDialog() = DialogResult.OK Then
                tmpCtrl.CharColor = colorDlg.Color
                ctrl.CharColor = colorDlg.Color
                sender.backcolor = colorDlg.Color
            End If

            colorDlg.Dispose()
            colorDlg = Nothing
        End Sub

        ''' <summary>
        ''' CChar keeps only the first character, so typing ab sets CharText to a, and an empty box
        ''' gives a null character. Both the preview and the designed control are updated on every
        ''' keystroke.
        ''' </summary>
        Sub txtCharText_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim ctrl As MChar = CType(Control, MChar)
            tmpCtrl.CharText = CChar(sender.Text)
            ctrl.CharText = CChar(sender.Text)
        End Sub
        ''' <summary>
        ''' Index 0 means Circle; any other index, including -1 when nothing is selected, means
        ''' Square.
        ''' </summary>
        Sub cboPointType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim ctrl As MChar = CType(Control, MChar)
            If sender.SelectedIndex = 0 Then
                tmpCtrl.PointType = MChar.PointTypes.Circle
                ctrl.PointType = MChar.PointTypes.Circle
            Else
                tmpCtrl.PointType = MChar.PointTypes.Square
                ctrl.PointType = MChar.PointTypes.Square
            End If
        End Sub

        ''' <summary>
        ''' Shows the enum member name of the control's PointType, for example Circle, once the
        ''' wizard has loaded.
        ''' </summary>
        Sub frm_Load(ByVal sender As Object, ByVal e As EventArgs)
            Dim ctrl As MChar = CType(Control, MChar)
            cboPointType.Text = ctrl.PointType.ToString
        End Sub

        ''' <summary>
        ''' The indexes follow the item order English, Italian, Chinese; any index other than 0 or 1
        ''' gives Chinese.
        ''' </summary>
        Sub cboLanguage_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim ctrl As MChar = CType(Control, MChar)
            If sender.SelectedIndex = 0 Then
                tmpCtrl.Language = MChar.LocalLanguage.English
                ctrl.Language = MChar.LocalLanguage.English
            ElseIf sender.SelectedIndex = 1 Then
                tmpCtrl.Language = MChar.LocalLanguage.Italian
                ctrl.Language = MChar.LocalLanguage.Italian
            Else
                tmpCtrl.Language = MChar.LocalLanguage.Chinese
                ctrl.Language = MChar.LocalLanguage.Chinese
            End If
        End Sub

        ''' <summary>
        ''' Same color dialog flow for BackColor, which lblBackColor displays.
        ''' </summary>
        Sub lblBackColor_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim ctrl As MChar = CType(Control, MChar)
            Dim colorDlg As New ColorDialog
            colorDlg.FullOpen = True

            ' Set the default control color.
            colorDlg.Color = tmpCtrl.BackColor
            ' Set property value based On the selected
            ' color. If the dialog Is cancelled, this code
            ' doesn't execute.
            If colorDlg.ShowDialog() = DialogResult.OK Then
                tmpCtrl.BackColor = colorDlg.Color
                ctrl.BackColor = colorDlg.Color
                sender.backcolor = colorDlg.Color
            End If

            colorDlg.Dispose()
            colorDlg = Nothing
        End Sub

        ''' <summary>
        ''' Resets the wizard to the same defaults as SetDefaultProperties, updating the preview,
        ''' the designed control and the editor displays. Only the language change goes through a
        ''' notifying helper here. The other values are recorded when InitProperties replays tmpCtrl
        ''' after the dialog closes.
        ''' </summary>
        Sub btnSetDefault_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' The button caption switches to English, matching the English default applied below.
            sender.Text = "Set default properties"
            Dim ctrl As MChar = CType(Control, MChar)
            tmpCtrl.CharBackColor = Color.Maroon
            ctrl.CharBackColor = Color.Maroon
            lblCharBackColor.BackColor = Color.Maroon

            tmpCtrl.CharColor = Color.Red
            ctrl.CharColor = Color.Red
            lblCharColor.BackColor = Color.Red

            tmpCtrl.CharText = Nothing
            ctrl.CharText = Nothing
            ' Clearing the box raises TextChanged when the text actually changes, and that handler
            ' sets CharText to a null character again.
            txtCharText.Text = ""
            tmpCtrl.PointType = MChar.PointTypes.Circle
            ctrl.PointType = MChar.PointTypes.Circle
            cboPointType.Text = "Circle"
            SetLanguage(MChar.LocalLanguage.English)
            tmpCtrl.Language = MChar.LocalLanguage.English
            ' When the index actually changes, cboLanguage_SelectedIndexChanged runs and sets
            ' English on both controls again.
            cboLanguage.SelectedIndex = 0
            tmpCtrl.BackColor = Color.Transparent
            tmpCtrl.BackColor = Color.Transparent
            ctrl.BackColor = Color.Transparent
            lblBackColor.BackColor = Color.Transparent
            ' Only the preview is refreshed here; InitProperties refreshes the designed control
            ' after the dialog closes.
            tmpCtrl.Refresh()

        End Sub
#End Region

    End Class
End Namespace
