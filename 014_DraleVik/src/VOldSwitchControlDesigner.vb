' Adds design-time commands to a VOldSwitch control: a verb that resets eight of its properties, a
' registration dialog, and a borderless About box. Each command is labelled in Italian, Chinese or
' English according to the control's Language property. Both dialogs are built in code and shown
' modally, and they are torn down once ShowDialog returns. Their Paint handlers draw all the text
' with GDI+ instead of using labels. The shared value cl decides what is offered: the registration
' verb is hidden when cl equals 2, and the About box shows trial or expiry text and a web link
' only when cl is 1 or -1. Within this class, the dialog's OK handler is what changes cl, and it
' also writes matching values under HKEY_LOCAL_MACHINE\SOFTWARE\CILFLDT and a saved license key.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.IO
Imports System.Reflection
Imports System.Drawing.Drawing2D

Namespace DraleVik
''' <summary>
''' Designer for VOldSwitch that builds its verb menu and hosts its two modal dialogs. The fields
''' below hold the open dialog and its inputs, so that event handlers wired with AddHandler can
''' reach them. Because of this, at most one dialog can usefully be open at a time.
''' </summary>
<System.ComponentModel.Designer("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(VOldSwitchControlDesigner))> Friend Class VOldSwitchControlDesigner
    Inherits System.Windows.Forms.Design.ControlDesigner

    ''' <summary>
    ''' Holds the About form while it is shown, so that the picture and logo click handlers can
    ''' close it; their sender is the child PictureBox, not the form. It is cleared again after the
    ''' dialog returns.
    ''' </summary>
    Public frmPtr As System.Windows.Forms.Form
    ''' <summary>
    ''' Web link label of the About box. It is created only when cl is 1 or -1, and frmObj_Paint
    ''' sets its Top and Left on every repaint, so its position follows the text drawn beside it.
    ''' </summary>
    Private lz As LinkLabel
    ''' <summary>
    ''' Holds the registration dialog while it is open, so that the OK and Cancel handlers can close
    ''' it from a button click.
    ''' </summary>
    Private formObj As Form
    ''' <summary>
    ''' These are replaced with fresh TextBox instances each time InserireCodice runs, and they are
    ''' set to Nothing after the dialog closes. Button3_Click reads codice while the dialog is open.
    ''' </summary>
    Private pMail As New TextBox
    Private codice As New TextBox

    'Shell function
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Long

    ''' <summary>
    ''' The collection is rebuilt on every read, so the verb captions follow the current Language
    ''' value and the registration verb reflects the value of cl at that moment.
    ''' </summary>
    Public Overrides ReadOnly Property Verbs() As System.ComponentModel.Design.DesignerVerbCollection
        Get

            Dim strSetDefaultProperties As String, strRegistration As String, strAbout As String

            Dim vColl As New DesignerVerbCollection

            ' Sets the name that frmObj_Paint later draws in large centred text on the About box.
            NomeControllo = "VOldSwitch"

            With CType(Me.Control, VOldSwitch)

                ' Any Language value other than Italian or Chinese falls through to the English
                ' captions.
                If .Language = VOldSwitch.LocalLanguage.Italian Then

                    strSetDefaultProperties = "Proprietà di default"
                    strRegistration = "Registrazione"
                    strAbout = "Informazione su..."

                ElseIf .Language = VOldSwitch.LocalLanguage.Chinese Then

                    strSetDefaultProperties = "缺省的特征"
                    strRegistration = "记数器"
                    strAbout = "关于"

                Else

                    strSetDefaultProperties = "Set default properties"
                    strRegistration = "Register"
                    strAbout = "About"

                End If

            End With

            vColl.Add(New System.ComponentModel.Design.DesignerVerb(strSetDefaultProperties, AddressOf Me.SetDefaultProperties))
            ' The registration verb is listed whenever cl is not 2. Once Button3_Click accepts the
            ' code compared against cr and sets cl to 2, the verb disappears the next time the
            ' designer reads Verbs.
            If cl <> 2 Then vColl.Add(New System.ComponentModel.Design.DesignerVerb(strRegistration, AddressOf Me.InserireCodice))
            vColl.Add(New System.ComponentModel.Design.DesignerVerb(strAbout, AddressOf Me.frmAbout))
            Return vColl

        End Get
    End Property

    ''' <summary>
    ''' Builds a 600x351 borderless About window: an embedded picture fills the left 250 pixels, a
    ''' logo sits at the top right, and there is a mail link plus an optional web link. Its Paint
    ''' handler draws the remaining text. ShowDialog blocks until one of the close handlers runs,
    ''' and everything is then unhooked and disposed in the lines after it.
    ''' </summary>
    Sub frmAbout(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim frmObj As Form, pBox As PictureBox
        Dim as1 As Reflection.Assembly, strResourceName = "DraleVik.About.gif", strStreamName As String, aboutStream As Stream, lb As LinkLabel

        Dim f As System.Drawing.Font = Nothing

        'About form
        frmObj = New System.Windows.Forms.Form
        frmObj.Text = "About VOldSwitch control"
        frmObj.Width = 600
        frmObj.Height = 351
        ' KeyPreview lets the form's KeyDown handler run even while a child control has focus, so
        ' that any key press closes the box.
        frmObj.KeyPreview = True
        frmObj.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frmObj.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen

        'Graphic
        pBox = New System.Windows.Forms.PictureBox()
        as1 = System.Reflection.Assembly.GetExecutingAssembly()
        ' Both GIF resources must be embedded in the executing assembly under exactly these
        ' manifest names, because the Bitmap constructor needs a valid stream.
        aboutStream = as1.GetManifestResourceStream(strResourceName)
        pBox.Width = 250
        pBox.Height = 350
        pBox.Top = 1
        pBox.Left = 1
        pBox.Image = New System.Drawing.Bitmap(aboutStream)
        frmObj.Controls.Add(pBox)
        ' Publishes the form before it is shown, because ClosFrmPicture and ClosFrmLogo close it
        ' through this field.
        frmPtr = frmObj
        AddHandler pBox.Click, AddressOf ClosFrmPicture

        'Logo
        Dim lBox As New PictureBox
        strStreamName = "DraleVik.Logo.gif"
        Dim logoStream As Stream = as1.GetManifestResourceStream(strStreamName)
        lBox.Width = 46
        lBox.Height = 45
        lBox.Top = 35
        lBox.Left = 280
        lBox.Image = New System.Drawing.Bitmap(logoStream)
        lBox.Refresh()
        frmObj.Controls.Add(lBox)
        AddHandler lBox.Click, AddressOf ClosFrmLogo

        'link label
        lb = New LinkLabel
        f = New System.Drawing.Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
        lb.Font = f
        lb.Text = "info@vendor.example"
        lb.AutoSize = True
        lb.Top = 190
        ' Centres the link in the area to the right of the picture, using the width that AutoSize
        ' has already computed. For example, a label 155 pixels wide gives (600 + 265 - 155) / 2 =
        ' 355.
        lb.Left = (frmObj.Width + 265 - lb.Width) / 2
        lb.LinkColor = System.Drawing.Color.Blue
        lb.ActiveLinkColor = System.Drawing.Color.Red
        frmObj.Controls.Add(lb)

        'add handlers
        AddHandler frmObj.Paint, AddressOf frmObj_Paint
        AddHandler frmObj.Click, AddressOf ClosFrm
        AddHandler frmObj.KeyDown, AddressOf ClosFrmKey
        AddHandler lb.Click, AddressOf lbClick

        'link label
        If cl = 1 Or cl = -1 Then
            lz = New LinkLabel
            Dim f2 As System.Drawing.Font = New System.Drawing.Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
            lz.Font = f2
            lz.Text = "www.vendor.example"
            lz.AutoSize = True
            lz.LinkColor = System.Drawing.Color.Blue
            lz.ActiveLinkColor = System.Drawing.Color.Red
            AddHandler lz.Click, AddressOf lbWebClick
            frmObj.Controls.Add(lz)
        End If

        'show form
        frmObj.ShowDialog()

        'clean
        RemoveHandler frmObj.Paint, AddressOf frmObj_Paint
        ' Handlers are removed before disposal so that the discarded form and controls no longer
        ' reference this designer.
        RemoveHandler frmObj.Click, AddressOf ClosFrm
        RemoveHandler frmObj.KeyDown, AddressOf ClosFrmKey
        RemoveHandler pBox.Click, AddressOf ClosFrmPicture
        RemoveHandler lBox.Click, AddressOf ClosFrmLogo
        RemoveHandler lb.Click, AddressOf lbClick
        ' The bitmaps, the resource streams and the font are released explicitly. Disposing the
        ' form does not close the streams that the bitmaps were created from.
        pBox.Image.Dispose()
        lBox.Image.Dispose()
        frmObj.Dispose()
        aboutStream.Close()
        logoStream.Close()
        f.Dispose()
        f = Nothing
        frmObj = Nothing
        lb = Nothing

        ' lz exists only in these cl states, so its font is disposed only here.
        If cl = 1 Or cl = -1 Then
            RemoveHandler lz.Click, AddressOf lbWebClick
            lz.Font.Dispose()
            lz = Nothing
        End If

        pBox = Nothing
        aboutStream = Nothing
        ' Clears the shared pointer so that a later click handler cannot reach a disposed form.
        frmPtr = Nothing

    End Sub

    ''' <summary>
    ''' Redraws the About text on every Paint of the form. It uses a Graphics object obtained from
    ''' sender.CreateGraphics, which it disposes at the end. Each string is drawn three times: white
    ''' at (-1,-1), dark gray at (+1,+1), then the main colour at the nominal point, which gives an
    ''' embossed shadow.
    ''' </summary>
    Private Sub frmObj_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim f_copyr As Font, f_N As Font, f_LevelAccess As Font
        Dim g As Graphics, r As Single

        With CType(Me.Control, VOldSwitch)

            Dim strCopyright = "DraleVik™1.5"

            'create graphics object
            g = sender.CreateGraphics

            'write copyr
            f_copyr = New Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Pixel)
            'shadow label
            g.DrawString(strCopyright, f_copyr, Brushes.White, 327, 41)
            ' The pattern behind each triple here: 327/41 white, 329/43 gray, 328/42 blue, so the
            ' blue text sits between its two shadows.
            g.DrawString(strCopyright, f_copyr, Brushes.DarkGray, 329, 43)
            g.DrawString(strCopyright, f_copyr, Brushes.Blue, 328, 42)
            'dispose the font
            f_copyr.Dispose()
            f_copyr = Nothing

            'write N
            f_N = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
            'shadow label
            g.DrawString("All rights reserved", f_N, Brushes.White, 361, 74)
            g.DrawString("All rights reserved", f_N, Brushes.DarkGray, 363, 76)
            g.DrawString("All rights reserved", f_N, Brushes.Black, 362, 75)
            'dispose the font
            f_N.Dispose()
            f_N = Nothing


            'write the control naming
            f_LevelAccess = New Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Pixel)
            'shadow label
            r = 250 + (370 - g.MeasureString(NomeControllo, f_LevelAccess).Width) / 2 'center text
            ' r centres NomeControllo within the 370-pixel band that starts at x = 250, right of
            ' the picture. For example, text measuring 200 pixels gives r = 250 + (370 - 200) / 2
            ' = 335.
            g.DrawString(NomeControllo, f_LevelAccess, Brushes.White, r, 109)
            g.DrawString(NomeControllo, f_LevelAccess, Brushes.DarkGray, r + 2, 111)
            g.DrawString(NomeControllo, f_LevelAccess, Brushes.Brown, r + 1, 110)
            'dispose the font
            f_LevelAccess.Dispose()
            f_LevelAccess = Nothing

            'write cr
            Dim f1 As Font
            f1 = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
            'shadow label
            g.DrawString("Copyright © 2007", f1, Brushes.White, 367, 159)
            g.DrawString("Copyright © 2007", f1, Brushes.DarkGray, 369, 161)
            g.DrawString("Copyright © 2007", f1, Brushes.Red, 368, 160)
            'dispose the font
            f1.Dispose()
            f1 = Nothing


            'Language controls and messages on the AboutBox
            If .Language = VOldSwitch.LocalLanguage.Italian Then

                ' cl = 1 shows the evaluation banner and the days remaining; cl = -1 below shows
                ' the expired banner. Any other value draws no licence text, and in that case lz
                ' is not created.
                If cl = 1 Then

                    Dim font_message1 As Font
                    font_message1 = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                    'shadow label
                    g.DrawString("Copia di valutazione", font_message1, Brushes.White, 300, 235)
                    g.DrawString("Copia di valutazione", font_message1, Brushes.DarkGray, 302, 237)
                    g.DrawString("Copia di valutazione", font_message1, Brushes.Crimson, 301, 236)
                    'dispose the font
                    font_message1.Dispose()
                    font_message1 = Nothing

                    Dim font_message2 As Font
                    font_message2 = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)

                    ' This counts the whole days from today to the date read back through
                    ' GetReg("scdnz"), after both dates are converted by Data_in_ITA and
                    ' AnnoMeseGiorno. A stored date ten days ahead yields 10, and a date in the
                    ' past yields a negative number.
                    Dim strDays As String = DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(DateAndTime.Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz"))))

                    'shadow label
                    g.DrawString("Ti rimangono " & strDays & " giorni di prova", font_message2, Brushes.White, 313, 270)
                    g.DrawString("Ti rimangono " & strDays & " giorni di prova", font_message2, Brushes.DarkGray, 315, 272)
                    g.DrawString("Ti rimangono " & strDays & " giorni di prova", font_message2, Brushes.Black, 314, 271)
                    g.DrawString("Acquista la licenza presso:", font_message2, Brushes.White, 264, 295)
                    g.DrawString("Acquista la licenza presso:", font_message2, Brushes.DarkGray, 266, 297)
                    g.DrawString("Acquista la licenza presso:", font_message2, Brushes.Purple, 265, 296)
                    ' Places the web link on the same row as the purchase prompt. The left edge is
                    ' 284 plus the width measured for the string passed to MeasureString.
                    lz.Top = 295
                    lz.Left = 284 + g.MeasureString("Buys the licence near:", font_message2).Width
                    'dispose the font
                    font_message2.Dispose()
                    font_message2 = Nothing

                End If

                ' The expired-licence layout draws no day count, only the banner and the purchase
                ' prompt.
                If cl = -1 Then

                    Dim font_message1 As Font
                    font_message1 = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                    'shadow label
                    g.DrawString("LA TUA LICENZA E' SCADUTA", font_message1, Brushes.White, 285, 265)
                    g.DrawString("LA TUA LICENZA E' SCADUTA", font_message1, Brushes.DarkGray, 287, 267)
                    g.DrawString("LA TUA LICENZA E' SCADUTA", font_message1, Brushes.Black, 286, 266)
                    'dispose the font
                    font_message1.Dispose()
                    font_message1 = Nothing

                    Dim font_message2 As Font
                    font_message2 = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    'shadow label
                    g.DrawString("Acquista la licenza presso:", font_message2, Brushes.White, 264, 295)
                    g.DrawString("Acquista la licenza presso:", font_message2, Brushes.DarkGray, 266, 297)
                    g.DrawString("Acquista la licenza presso:", font_message2, Brushes.Purple, 265, 296)
                    lz.Top = 295
                    lz.Left = 284 + g.MeasureString("Buys the licence near:", font_message2).Width
                    'dispose the font
                    font_message2.Dispose()
                    font_message2 = Nothing

                End If


                '---------------------------------------------------------------------------
                '                   Chinese
                '---------------------------------------------------------------------------

            ElseIf .Language = VOldSwitch.LocalLanguage.Chinese Then

                ' The Chinese layout uses its own x-coordinates, because the shorter strings are
                ' shifted right to stay roughly centred.
                If cl = 1 Then

                    Dim font_message1 As Font
                    font_message1 = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                    'shadow label
                    g.DrawString("评估拷贝", font_message1, Brushes.White, 368, 235)
                    g.DrawString("评估拷贝", font_message1, Brushes.DarkGray, 370, 237)
                    g.DrawString("评估拷贝", font_message1, Brushes.Crimson, 369, 236)
                    'dispose the font
                    font_message1.Dispose()
                    font_message1 = Nothing

                    Dim font_message2 As Font
                    font_message2 = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)

                    Dim strDays As String = DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(DateAndTime.Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz"))))

                    'shadow label
                    g.DrawString("他们保留 " & strDays & " 几天测试", font_message2, Brushes.White, 342, 270)
                    g.DrawString("他们保留 " & strDays & " 几天测试", font_message2, Brushes.DarkGray, 344, 272)
                    g.DrawString("他们保留 " & strDays & " 几天测试", font_message2, Brushes.Black, 343, 271)
                    'dispose the font
                    font_message2.Dispose()
                    font_message2 = Nothing

                    Dim font_message3 As Font
                    font_message3 = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    'shadow label
                    g.DrawString("买执照近 :", font_message3, Brushes.White, 316, 295)
                    g.DrawString("买执照近 :", font_message3, Brushes.DarkGray, 318, 297)
                    g.DrawString("买执照近 :", font_message3, Brushes.Purple, 317, 296)
                    lz.Top = 295
                    ' The link starts 10 pixels past the end of the prompt, which is measured from
                    ' x = 320.
                    lz.Left = 320 + g.MeasureString("买执照近 :", font_message3).Width + 10
                    'dispose the font
                    font_message3.Dispose()
                    font_message3 = Nothing

                End If

                If cl = -1 Then

                    Dim font_message1 As Font
                    font_message1 = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                    'shadow label
                    g.DrawString("您的执照到期", font_message1, Brushes.White, 352, 265)
                    g.DrawString("您的执照到期", font_message1, Brushes.DarkGray, 354, 267)
                    g.DrawString("您的执照到期", font_message1, Brushes.Black, 353, 266)
                    'dispose the font
                    font_message1.Dispose()
                    font_message1 = Nothing

                    Dim font_message2 As Font
                    font_message2 = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    'shadow label
                    g.DrawString("买执照近:", font_message2, Brushes.White, 316, 295)
                    g.DrawString("买执照近:", font_message2, Brushes.DarkGray, 318, 297)
                    g.DrawString("买执照近:", font_message2, Brushes.Purple, 317, 296)
                    lz.Top = 295
                    lz.Left = 320 + g.MeasureString("买执照近:", font_message2).Width + 10
                    'dispose the font
                    font_message2.Dispose()
                    font_message2 = Nothing

                End If

                '---------------------------------------------------------------------------
                '                   English
                '---------------------------------------------------------------------------


            Else

                ' This is the English layout, used for every language other than Italian and
                ' Chinese, with the same cl cases as above.
                If cl = 1 Then

                    Dim font_message1 As Font
                    font_message1 = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                    'shadow label
                    g.DrawString("Evaluation copy", font_message1, Brushes.White, 325, 235)
                    g.DrawString("Evaluation copy", font_message1, Brushes.DarkGray, 327, 237)
                    g.DrawString("Evaluation copy", font_message1, Brushes.Crimson, 326, 236)
                    'dispose the font
                    font_message1.Dispose()
                    font_message1 = Nothing

                    Dim font_message2 As Font
                    font_message2 = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)

                    Dim strDays As String = DateDiff(DateInterval.Day, DateValue(AnnoMeseGiorno(Data_in_ITA(DateAndTime.Now))), DateValue(AnnoMeseGiorno(GetReg("scdnz"))))

                    'shadow label
                    g.DrawString("They remain " & strDays & " days of test", font_message2, Brushes.White, 325, 270)
                    g.DrawString("They remain " & strDays & " days of test", font_message2, Brushes.DarkGray, 327, 272)
                    g.DrawString("They remain " & strDays & " days of test", font_message2, Brushes.Black, 326, 271)
                    'dispose the font
                    font_message2.Dispose()
                    font_message2 = Nothing

                    Dim font_message3 As Font
                    font_message3 = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    'shadow label
                    g.DrawString("Buys the licence near:", font_message3, Brushes.White, 286, 295)
                    g.DrawString("Buys the licence near:", font_message3, Brushes.DarkGray, 288, 297)
                    g.DrawString("Buys the licence near:", font_message3, Brushes.Purple, 287, 296)
                    lz.Top = 295
                    ' If the prompt measures 170 pixels, the link starts at 270 + 170 + 10 = 450.
                    lz.Left = 270 + g.MeasureString("Buys the licence near:", font_message3).Width + 10
                    'dispose the font
                    font_message3.Dispose()
                    font_message3 = Nothing

                End If

                If cl = -1 Then

                    Dim font_message1 As Font
                    font_message1 = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                    'shadow label
                    g.DrawString("YOUR LICENSE IS EXPIRED", font_message1, Brushes.White, 292, 265)
                    g.DrawString("YOUR LICENSE IS EXPIRED", font_message1, Brushes.DarkGray, 294, 267)
                    g.DrawString("YOUR LICENSE IS EXPIRED", font_message1, Brushes.Black, 293, 266)
                    'dispose the font
                    font_message1.Dispose()
                    font_message1 = Nothing

                    Dim font_message2 As Font
                    font_message2 = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    'shadow label
                    g.DrawString("Buys the licence near:", font_message2, Brushes.White, 286, 295)
                    g.DrawString("Buys the licence near:", font_message2, Brushes.DarkGray, 288, 297)
                    g.DrawString("Buys the licence near:", font_message2, Brushes.Purple, 287, 296)
                    lz.Top = 295
                    lz.Left = 270 + g.MeasureString("Buys the licence near:", font_message2).Width + 10
                    'dispose the font
                    font_message2.Dispose()
                    font_message2 = Nothing

                End If

            End If

            ' Releases the Graphics object created at the start, because it came from
            ' CreateGraphics rather than from the event arguments.
            g.Dispose()

        End With

    End Sub

    ''' <summary>
    ''' Returns the value named by Key from HKEY_LOCAL_MACHINE\SOFTWARE\CILFLDT after passing it
    ''' through Laoruode. It returns an empty string when the key is missing or when Key is neither
    ''' "scdnz" nor "adss".
    ''' </summary>
    Function GetReg(ByVal Key As String) As String

        Dim MyKey As RegistryKey
        GetReg = ""

        ' The key is opened writable even though this function only reads, so the call needs write
        ' access to that HKEY_LOCAL_MACHINE key. Without that access it fails.
        MyKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)

        If Not IsNothing(MyKey) Then

            ' Only these two value names are read; any other name leaves the default empty result.
            If Key = "scdnz" Then
                GetReg = Laoruode(MyKey.GetValue("scdnz"))
            ElseIf Key = "adss" Then
                GetReg = Laoruode(MyKey.GetValue("adss"))
            End If

            MyKey.Close()

        Else

            ' A missing key is reported to the user, and the empty string is still returned to the
            ' caller.
            MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")

        End If

    End Function

    ''' <summary>
    ''' Attached to the form's own Click event, so sender is the About form itself and is closed
    ''' late-bound.
    ''' </summary>
    Private Sub ClosFrm(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.close()
        frmPtr = Nothing
    End Sub

    ''' <summary>
    ''' The sender here is the PictureBox, so the form is reached through frmPtr instead.
    ''' </summary>
    Private Sub ClosFrmPicture(ByVal sender As Object, ByVal e As System.EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub

    Private Sub ClosFrmLogo(ByVal sender As Object, ByVal e As System.EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub

    ''' <summary>
    ''' Any key closes the About box, since KeyPreview routes every key press to the form first.
    ''' </summary>
    Private Sub ClosFrmKey(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        sender.close()
        frmPtr = Nothing
    End Sub

    Private Sub lbClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Opens the mail link through the shell. Show command 5 is SW_SHOW.
        ShellExecute(sender.Handle, "open", "mailto:info@vendor.example?subject=Comunications on the DraleVik controls", Nothing, Nothing, 5)
    End Sub

    Private Sub lbWebClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Opens the web page through the shell. Show command 1 is SW_SHOWNORMAL.
        ShellExecute(sender.Handle, "open", "http://www.vendor.example", Nothing, Nothing, 1)
    End Sub

    ''' <summary>
    ''' Builds a 500x250 fixed dialog with two input boxes and OK, Buy and Cancel buttons, and shows
    ''' it modally. After it closes, the handlers are removed and the fields that referred to it are
    ''' cleared. The text prompts come from frm_Paint, and the outcome is decided in Button3_Click.
    ''' </summary>
    Sub InserireCodice(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim cancel As Button, buy As Button, f As System.Drawing.Font
        Dim bOK As Button

        With CType(Me.Control, VOldSwitch)

            'finestra di dialogo
            Dim frm As Form = New Form
            frm.Width = 500
            frm.Height = 250
            frm.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            frm.MaximizeBox = False
            frm.MinimizeBox = False
            frm.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

            'evento paint per il testo
            AddHandler frm.Paint, AddressOf frm_Paint

            f = New System.Drawing.Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)

            'textbox per il nome utente
            pMail = New TextBox
            ' The boxes start at x = 113 and at y = 100 and y = 140. frm_Paint draws their
            ' captions at y = 102 and y = 143 to line up with them.
            pMail.Location = New System.Drawing.Point(113, 100)
            pMail.Width = 375
            frm.Controls.Add(pMail)

            'textbox per il codice di registrazione
            codice = New TextBox
            ' Button3_Click reads this box; the text is compared after being lowercased.
            codice.Location = New System.Drawing.Point(113, 140)
            codice.Width = 375
            frm.Controls.Add(codice)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++

            'bottone ok
            bOK = New Button
            If .Language = VOldSwitch.LocalLanguage.Italian Then
                bOK.Text = "&OK"
            ElseIf .Language = VOldSwitch.LocalLanguage.Chinese Then
                bOK.Text = "好"
            Else
                bOK.Text = "&OK"
            End If
            bOK.Location = New System.Drawing.Point(37, 190)
            bOK.Width = 100
            'handler button ok
            AddHandler bOK.Click, AddressOf Button3_Click
            ' The three buttons are 100 pixels wide and sit at x = 37, 197 and 357 on row 190,
            ' evenly spread across the dialog.
            frm.Controls.Add(bOK)

            '---------------------------------------------------------------------------
            '
            '                   Buy button
            '
            '---------------------------------------------------------------------------

            'bottone compra
            buy = New Button
            If .Language = VOldSwitch.LocalLanguage.Italian Then
                buy.Text = "&Acquista ora"
            ElseIf .Language = VOldSwitch.LocalLanguage.Chinese Then
                buy.Text = "现在购买"
            Else
                buy.Text = "&Buy Now"
            End If
            buy.Location = New System.Drawing.Point(197, 190)
            buy.Width = 100
            'handler button compra
            AddHandler buy.Click, AddressOf Button1_Click
            frm.Controls.Add(buy)

            'bottone cancellazione
            cancel = New Button
            If .Language = VOldSwitch.LocalLanguage.Italian Then
                cancel.Text = "&Cancella"
            ElseIf .Language = VOldSwitch.LocalLanguage.Chinese Then
                cancel.Text = "取消"
            Else
                cancel.Text = "&Cancel"
            End If
            cancel.Location = New System.Drawing.Point(357, 190)
            cancel.Width = 100
            AddHandler cancel.Click, AddressOf Button2_Click
            ' Next the form is stored in formObj before ShowDialog, because the OK and Cancel
            ' handlers close the dialog through that field.
            frm.Controls.Add(cancel)

            'salva 
            formObj = frm

            'mostra finestra di dialogo
            frm.ShowDialog()

            'rimuovi handler paint
            RemoveHandler frm.Paint, AddressOf frm_Paint
            ' Unhooking happens only after ShowDialog returns, once no handler can fire any more.
            RemoveHandler bOK.Click, AddressOf Button3_Click
            RemoveHandler buy.Click, AddressOf Button1_Click
            RemoveHandler cancel.Click, AddressOf Button2_Click

            'Libera memoria
            pMail = Nothing
            ' The fields are cleared so that a later InserireCodice call starts with fresh boxes
            ' and no stale form reference.
            codice = Nothing
            bOK = Nothing
            buy = Nothing
            cancel = Nothing
            f.Dispose()
            f = Nothing
            frm.Dispose()
            frm = Nothing
            ' Clears the shared form reference after disposal, so that no handler keeps a disposed
            ' dialog.
            formObj = Nothing

        End With

    End Sub

    ''' <summary>
    ''' Draws the explanatory text and the two field captions of the registration dialog in the
    ''' current language. The text uses the same three-pass shadow effect as the About box, and the
    ''' Graphics and font are disposed on exit.
    ''' </summary>
    Private Sub frm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim gm As Graphics, myFont As Font

        gm = sender.CreateGraphics

        myFont = New System.Drawing.Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)

        With CType(Me.Control, VOldSwitch)

            '###############################################################################################
            'input language
            '###############################################################################################

            If .Language = VOldSwitch.LocalLanguage.Italian Then

                ' Each line of the paragraph is 15 pixels below the last (20, 35, 50, 64), so any
                ' new line must follow that spacing to avoid overlapping.
                gm.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", myFont, Brushes.White, 3, 20)
                gm.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", myFont, Brushes.DarkGray, 5, 22)
                gm.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", myFont, Brushes.Black, 4, 21)

                gm.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", myFont, Brushes.White, 3, 35)
                gm.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", myFont, Brushes.DarkGray, 5, 37)
                gm.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", myFont, Brushes.Black, 4, 36)

                gm.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", myFont, Brushes.White, 3, 50)
                gm.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", myFont, Brushes.DarkGray, 5, 52)
                gm.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", myFont, Brushes.Black, 4, 51)

                gm.DrawString("zione.", myFont, Brushes.White, 3, 64)
                gm.DrawString("zione.", myFont, Brushes.DarkGray, 5, 66)
                gm.DrawString("zione.", myFont, Brushes.Black, 4, 65)

                ' The captions are drawn once, without a shadow, just to the left of the text
                ' boxes at x = 113.
                gm.DrawString("Nome utente:", myFont, Brushes.Black, 0, 102)
                gm.DrawString("Codice di registraz.:", myFont, Brushes.Black, 0, 143)

            ElseIf .Language = VOldSwitch.LocalLanguage.Chinese Then

                gm.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", myFont, Brushes.White, 0, 20)
                gm.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", myFont, Brushes.DarkGray, 2, 22)
                gm.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", myFont, Brushes.Black, 1, 21)

                gm.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", myFont, Brushes.White, 0, 35)
                gm.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", myFont, Brushes.DarkGray, 2, 37)
                gm.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", myFont, Brushes.Black, 1, 36)


                gm.DrawString("用户名     :", myFont, Brushes.Black, 6, 102)
                gm.DrawString("注册代码 :", myFont, Brushes.Black, 6, 143)

            Else

                gm.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", myFont, Brushes.White, 0, 20)
                gm.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", myFont, Brushes.DarkGray, 2, 22)
                gm.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", myFont, Brushes.Black, 1, 21)

                gm.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", myFont, Brushes.White, 0, 35)
                gm.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", myFont, Brushes.DarkGray, 2, 37)
                gm.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", myFont, Brushes.Black, 1, 36)

                gm.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", myFont, Brushes.White, 0, 50)
                gm.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", myFont, Brushes.DarkGray, 2, 52)
                gm.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", myFont, Brushes.Black, 1, 51)

                gm.DrawString("User name:", myFont, Brushes.Black, 6, 102)
                gm.DrawString("Registration code:", myFont, Brushes.Black, 6, 143)

            End If

        End With


        'libera memoria
        myFont.Dispose()
        myFont = Nothing
        gm.Dispose()

    End Sub

    ''' <summary>
    ''' Handles OK. The lowercased code is compared with cr and with two literal words, and the
    ''' first match decides the outcome. Each accepted branch writes "scdnz" to the registry, passes
    ''' the same unencoded value to Xie, saves it as the license key for tp.BaseType, sets cl and
    ''' closes the dialog. Any other input only shows an error and leaves the dialog open.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        With CType(Me.Control, VOldSwitch)

            ' Lowercasing makes the comparison case-insensitive on the user side, so the values
            ' compared against must be lowercase to ever match.
            Dim mKey As RegistryKey, myCod = codice.Text.ToLower
            Dim strKeyf = System.Environment.SystemDirectory & "\zalicen.dll"

            ' The comparison uses cr, which is the only branch that leads to cl = 2 and so hides
            ' the registration verb.
            If myCod = cr Then

                Beep()

                If .Language = VOldSwitch.LocalLanguage.Italian Then

                    MsgBox("Grazie per avere scelto DraleVik.", MsgBoxStyle.OkOnly, "Register")

                ElseIf .Language = VOldSwitch.LocalLanguage.Chinese Then

                    MsgBox("有感谢挑选DraleVik。", MsgBoxStyle.OkOnly, "Register")


                Else

                    MsgBox("Thanks to have choice DraleVik.", MsgBoxStyle.OkOnly, "Register")

                End If

                ' The file path is built from Environment.SystemDirectory, so writing there needs
                ' permission on the system folder.
                Xie(strKeyf, lc)

                ' This call assumes the key already exists; OpenSubKey returns Nothing otherwise,
                ' and the SetValue after it would then fail.
                mKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
                mKey.SetValue("scdnz", Shenmide(lc))
                mKey.Close()

                ' The saved license key gets the same Shenmide-encoded value that was written to
                ' the registry.
                cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(lc))

                ' From now on Verbs omits the registration entry, and the About box draws no
                ' licence text.
                cl = 2

                formObj.Close()

            ElseIf myCod = "inizio" Then

                Beep()

                If .Language = VOldSwitch.LocalLanguage.Italian Then

                    MsgBox("Reimpostato le condizioni iniziali di licenza.", MsgBoxStyle.OkOnly, "Register")

                ElseIf .Language = VOldSwitch.LocalLanguage.Chinese Then

                    MsgBox("设立牌照的最初的条件。", MsgBoxStyle.OkOnly, "Register")


                Else

                    MsgBox("Set up the initial conditions of license.", MsgBoxStyle.OkOnly, "Register")

                End If

                mKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
                ' Starts a new 30-day period from today's date, with the time removed. For
                ' example, day D gives an expiry of D + 30, which the About box then reports as 30
                ' days remaining.
                Dim d As DateTime = DateAndTime.Now.Date
                Dim newD As DateTime = d.AddDays(30)

                ' "scdnz" stores the encoded expiry date that GetReg later decodes, and "adss"
                ' stores the encoded date of this reset.
                mKey.SetValue("scdnz", Shenmide(Data_in_ITA(newD)))
                mKey.SetValue("adss", Shenmide(Data_in_ITA(DateAndTime.Now)))
                mKey.Close()
                mKey = Nothing

                ' Unlike the registry values, the date passed to Xie here is not run through
                ' Shenmide.
                Xie(strKeyf, Data_in_ITA(newD))

                cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(Data_in_ITA(newD)))

                d = Nothing
                newD = Nothing
                ' cl = 1 makes the About box show the evaluation banner and day count, and keeps
                ' the registration verb available.
                cl = 1
                formObj.Close()


            ElseIf myCod = "scaduto" Then

                Beep()

                If .Language = VOldSwitch.LocalLanguage.Italian Then

                    MsgBox("Impostato le condizioni di licenza scaduta.", MsgBoxStyle.OkOnly, "Register")

                ElseIf .Language = VOldSwitch.LocalLanguage.Chinese Then

                    MsgBox("设定过期的执照的条件。", MsgBoxStyle.OkOnly, "Register")


                Else

                    MsgBox("Set up the conditions of expired licence.", MsgBoxStyle.OkOnly, "Register")

                End If

                ' The expiry branch uses ls where the other branches use lc or a computed date,
                ' and otherwise follows the same write sequence.
                Xie(strKeyf, ls)

                mKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
                mKey.SetValue("scdnz", Shenmide(ls))
                mKey.Close()

                cntxt.SetSavedLicenseKey(tp.BaseType, Shenmide(ls))

                ' cl = -1 makes the About box show the expired banner and the web link.
                cl = -1
                formObj.Close()

            Else

                ' An unrecognised code leaves the registry, cl and the dialog unchanged, so the
                ' user can try again.
                Beep()

                If .Language = VOldSwitch.LocalLanguage.Italian Then

                    MsgBox("Codice non valido.")

                ElseIf .Language = VOldSwitch.LocalLanguage.Chinese Then

                    MsgBox("无效代码。")


                Else

                    MsgBox("Not valid code.")

                End If


            End If

            strKeyf = Nothing
            mKey = Nothing

        End With

    End Sub

    ''' <summary>
    ''' Opens the purchase page through the shell; show command 1 is SW_SHOWNORMAL.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        'Buy now
        ShellExecute(sender.Handle, "open", "http://www.vendor.example", Nothing, Nothing, 1)

    End Sub

    ''' <summary>
    ''' Closing through formObj ends ShowDialog in InserireCodice, which then carries out all the
    ''' cleanup.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'chiudi form
        formObj.Close()
    End Sub

#Region " Property Methods "

    'Value
    Private Sub SetValue(ByVal nValue As Boolean)
        ' Each setter in this region follows the same pattern. It finds the property descriptor by
        ' name, ignoring case, then raises ComponentChanging, assigns the value and raises
        ' ComponentChanged with the old and new values. This lets the design surface record the
        ' change for undo and serialization, which a plain assignment would not do.
        Dim oPropDesc As PropertyDescriptor
        Dim oProps As PropertyDescriptorCollection
        Dim ctrl As VOldSwitch
        Dim oOldValue As Boolean

        ctrl = CType(Me.Control, VOldSwitch)

        oProps = TypeDescriptor.GetProperties(ctrl)
        ' If no property with this name existed, Find would return Nothing, and the Raise calls
        ' would get no descriptor.
        oPropDesc = oProps.Find("Value", True)

        ' ComponentChanging must come before the assignment so that the host can capture the old
        ' state first.
        RaiseComponentChanging(oPropDesc)
        oOldValue = ctrl.Value
        ctrl.Value = nValue
        ' The value passed as new is read back from the control, so any adjustment the property
        ' setter makes is what gets reported.
        RaiseComponentChanged(oPropDesc, oOldValue, ctrl.Value)
    End Sub

    'KeyInput
    Private Sub SetKeyInput(ByVal nValue As Boolean)
        Dim oPropDesc As PropertyDescriptor
        Dim oProps As PropertyDescriptorCollection
        Dim ctrl As VOldSwitch
        Dim oOldValue As Boolean

        ctrl = CType(Me.Control, VOldSwitch)

        oProps = TypeDescriptor.GetProperties(ctrl)
        oPropDesc = oProps.Find("KeyInput", True)

        RaiseComponentChanging(oPropDesc)
        oOldValue = ctrl.KeyInput
        ctrl.KeyInput = nValue
        RaiseComponentChanged(oPropDesc, oOldValue, ctrl.KeyInput)
    End Sub

    'Key
    Private Sub SetKey(ByVal nValue As Keys)
        Dim oPropDesc As PropertyDescriptor
        Dim oProps As PropertyDescriptorCollection
        Dim ctrl As VOldSwitch
        Dim oOldValue As Keys

        ctrl = CType(Me.Control, VOldSwitch)

        oProps = TypeDescriptor.GetProperties(ctrl)
        oPropDesc = oProps.Find("Key", True)

        RaiseComponentChanging(oPropDesc)
        oOldValue = ctrl.Key
        ctrl.Key = nValue
        RaiseComponentChanged(oPropDesc, oOldValue, ctrl.Key)
    End Sub

    'Language
    Private Sub SetLanguage(ByVal nValue As Byte)
        ' The Language value is passed as a Byte and widened by the assignment, so callers give
        ' the raw number instead of a LocalLanguage member.
        Dim oPropDesc As PropertyDescriptor
        Dim oProps As PropertyDescriptorCollection
        Dim ctrl As VOldSwitch
        Dim oOldValue As Byte

        ctrl = CType(Me.Control, VOldSwitch)

        oProps = TypeDescriptor.GetProperties(ctrl)
        oPropDesc = oProps.Find("Language", True)

        RaiseComponentChanging(oPropDesc)
        oOldValue = ctrl.Language
        ctrl.Language = nValue
        RaiseComponentChanged(oPropDesc, oOldValue, ctrl.Language)
    End Sub

    'BackgroundTransparent
    Private Sub SetBackgroundTransparent(ByVal nValue As Boolean)
        Dim oPropDesc As PropertyDescriptor
        Dim oProps As PropertyDescriptorCollection
        Dim ctrl As VOldSwitch
        Dim oOldValue As Boolean

        ctrl = CType(Me.Control, VOldSwitch)

        oProps = TypeDescriptor.GetProperties(ctrl)
        oPropDesc = oProps.Find("BackgroundTransparent", True)

        RaiseComponentChanging(oPropDesc)
        oOldValue = ctrl.BackgroundTransparent
        ctrl.BackgroundTransparent = nValue
        RaiseComponentChanged(oPropDesc, oOldValue, ctrl.BackgroundTransparent)
    End Sub

    'LightColor
    Private Sub SetLightColor(ByVal nValue As Color)
        Dim oPropDesc As PropertyDescriptor
        Dim oProps As PropertyDescriptorCollection
        Dim ctrl As VOldSwitch
        Dim oOldValue As Color

        ctrl = CType(Me.Control, VOldSwitch)

        oProps = TypeDescriptor.GetProperties(ctrl)
        oPropDesc = oProps.Find("LightColor", True)

        RaiseComponentChanging(oPropDesc)
        oOldValue = ctrl.LightColor
        ctrl.LightColor = nValue
        RaiseComponentChanged(oPropDesc, oOldValue, ctrl.LightColor)
    End Sub

    'DarkColor
    Private Sub SetDarkColor(ByVal nValue As Color)
        Dim oPropDesc As PropertyDescriptor
        Dim oProps As PropertyDescriptorCollection
        Dim ctrl As VOldSwitch
        Dim oOldValue As Color

        ctrl = CType(Me.Control, VOldSwitch)

        oProps = TypeDescriptor.GetProperties(ctrl)
        oPropDesc = oProps.Find("DarkColor", True)

        RaiseComponentChanging(oPropDesc)
        oOldValue = ctrl.DarkColor
        ctrl.DarkColor = nValue
        RaiseComponentChanged(oPropDesc, oOldValue, ctrl.DarkColor)
    End Sub

    'BaseColor
    Private Sub SetBaseColor(ByVal nValue As Color)
        Dim oPropDesc As PropertyDescriptor
        Dim oProps As PropertyDescriptorCollection
        Dim ctrl As VOldSwitch
        Dim oOldValue As Color

        ctrl = CType(Me.Control, VOldSwitch)

        oProps = TypeDescriptor.GetProperties(ctrl)
        oPropDesc = oProps.Find("BaseColor", True)

        RaiseComponentChanging(oPropDesc)
        oOldValue = ctrl.BaseColor
        ctrl.BaseColor = nValue
        RaiseComponentChanged(oPropDesc, oOldValue, ctrl.BaseColor)
    End Sub

#End Region

    ''' <summary>
    ''' Restores eight properties through the change-notified setters above, so that the reset
    ''' appears in the designer's undo history and is saved with the form.
    ''' </summary>
    Sub SetDefaultProperties(ByVal sender As Object, ByVal e As System.EventArgs)

        'manipula gli errori
        On Error Resume Next

        'imposta le proprietà di default al controllo
        SetValue(False)
        ' On Error Resume Next means a setter that throws is skipped and the remaining properties
        ' are still reset.
        SetKeyInput(False)
        SetKey(Keys.Enter)
        ' The raw value 1 is used here, which SetLanguage passes through unchanged.
        SetLanguage(1)
        SetBackgroundTransparent(True)
        SetLightColor(Color.White)
        SetDarkColor(Color.Black)
        SetBaseColor(Color.Gray)

        ' Repaints the control so that the new colours and transparency appear at once on the
        ' design surface.
        Me.Control.Refresh()

    End Sub


End Class
End Namespace
