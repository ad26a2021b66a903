' Design-time support for the Led7 control: it offers four designer verbs whose captions follow
' the control's Language, and each verb opens a modal form built entirely in code. The property
' wizard hosts an editable preview Led7 held in the field ctl next to a column of editors. Their
' handlers write to the preview, to the designed control, or to both. When the wizard closes, the
' values are pushed through the txt… helpers, which raise ComponentChanging and ComponentChanged
' so the designer host records them. The About and registration dialogs paint their text according
' to Varie.cl and the language, and the registration dialog rewrites registry values, a file and
' Varie.cl. frmPtr, frmWho and ctl are valid only while their dialog is showing, because the
' handlers that use them run inside ShowDialog.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports System.Reflection
Imports Microsoft.Win32

Namespace DraleVik

 ''' <summary>
 ''' The attribute sits on this designer class itself, not on Led7: it names ParentControlDesigner
 ''' as a designer whose base type is Led7ControlDesigner.
 ''' </summary>
 <System.ComponentModel.DesignerAttribute("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(Led7ControlDesigner))> _
 Friend Class Led7ControlDesigner
  Inherits ControlDesigner

  ''' <summary>
  ''' Points to the About form while it is open, so handlers raised by its child PictureBoxes, whose
  ''' sender is not the form, can still close it. frmAbout clears it after the dialog returns.
  ''' </summary>
  Public frmPtr As Form

  ''' <summary>
  ''' Created by frmAbout when Varie.cl is 1 or -1, and otherwise left Nothing. PaintForm2 moves it
  ''' only inside those same two cl branches, which is why it is never touched when it is Nothing.
  ''' </summary>
  Private lblAbout2 As System.Windows.Forms.LinkLabel
  ''' <summary>
  ''' Holds the registration form during its ShowDialog so that the OK and Cancel handlers can close
  ''' it; InserireCodice sets it back to Nothing afterwards.
  ''' </summary>
  Private frmWho As Form
  ''' <summary>
  ''' Both text boxes are replaced with new instances each time InserireCodice runs. btnCodice_Click
  ''' reads txtCodice, so it can only work while that dialog is open.
  ''' </summary>
  Private txtUser As New TextBox
  Private txtCodice As New TextBox
  ''' <summary>
  ''' The editor fields below are created by InitProperties and kept as fields so that frm_Load,
  ''' btnSetDefault_Click and the change handlers can reach them while the wizard form is showing.
  ''' </summary>
  Private cboBorder3DStyle As ComboBox
  Private lblLed7Color As Label
  Private cboSegmentBackground As ComboBox
  Private nudSegmentSize As NumericUpDown
  Private cboShowDecimalPoint As ComboBox
  Private cboKeyIncrement As ComboBox
  Private cboKeyDecrement As ComboBox
  Private cboKeyInput As ComboBox
  Private nudValue As NumericUpDown
  Private lblFontLed7 As Label
  Private lblValue As Label
  Private cboLanguage As ComboBox
  Private cboBackgroundTransparent As ComboBox

  ''' <summary>
  ''' The preview Led7 shown inside the wizard form. Handlers such as lblLed7Color_Click and
  ''' cboSegmentBackground_SelectedIndexChanged write to it, and InitProperties resets it to Nothing
  ''' at the end, so those handlers must not run once the wizard has closed.
  ''' </summary>
  Private ctl As Led7
  ''' <summary>
  ''' InitProperties fills these from the preview's client area: a quarter of its width, half of its
  ''' width, and its height. For a 200 by 80 preview that gives 50, 100 and 80.
  ''' </summary>
  Private BufferWidth As Single
  Private BufferHeight As Single
  Private FontHeight As Single
  Private StartX As Single
  Private StartY As Single
  ''' <summary>
  ''' Set to True while an increment or decrement key is being handled, and cleared by the KeyUp and
  ''' MouseUp handlers, which also invalidate the preview.
  ''' </summary>
  Private InUse As Boolean

  ''' <summary>
  ''' Uses the ANSI entry point of the Win32 shell call to open a URI with its default handler. The
  ''' show-command argument takes the standard Win32 values: 1 shows the window normally and 5 shows
  ''' it in its current state.
  ''' </summary>
  Declare Function ShellExecute Lib "shell32.dll" _
     Alias "ShellExecuteA" (ByVal hwnd As IntPtr, _
     ByVal lpOperation As String, ByVal lpFile As String, _
     ByVal lpParameters As String, ByVal lpDirectory As String, _
     ByVal nShowCmd As Integer) As Long

  ''' <summary>
  ''' The collection is rebuilt on every read, so a change of Language or of Varie.cl shows up the
  ''' next time the designer asks for verbs. The order of the Add calls is the order of the menu
  ''' entries.
  ''' </summary>
  Public Overloads Overrides ReadOnly Property Verbs() As DesignerVerbCollection
   Get
    Dim strAbout As String
    Dim strSetDefault As String
    Dim strRegister As String
    Dim strInitProperties As String
    Dim dvcVerbs As New DesignerVerbCollection()

    ' PaintForm2 centres this name in the About box, so it must be set before any verb can open
    ' that box.
    Varie.NomeControllo = "Led7"
    ' Me.Control is converted implicitly to Led7; the late-bound calls elsewhere in the class show
    ' that Option Strict is off here.
    Dim w As Led7 = Me.Control

    ' Italian and Chinese have their own captions; any other Language value falls back to English.
    If w.Language = Led7.LocalLanguage.Italian Then
     strInitProperties = "Wizard"
     strSetDefault = "Proprietà di default"
     strRegister = "Registrazione"
     strAbout = "Informazione su..."
    ElseIf w.Language = Led7.LocalLanguage.Chinese Then
     strInitProperties = "特性的公式化"
     strSetDefault = "缺省的特征"
     strRegister = "记数器"
     strAbout = "关于"
    Else
     strInitProperties = "Wizard"
     strSetDefault = "Set default properties"
     strRegister = "Register"
     strAbout = "About"
    End If

    ' Each DesignerVerb calls the bound method with the (sender, EventArgs) signature that all
    ' four verb handlers share.
    dvcVerbs.Add(New DesignerVerb(strInitProperties, AddressOf Me.InitProperties))
    dvcVerbs.Add(New DesignerVerb(strSetDefault, AddressOf Me.SetDefaultProperties))
    '
    'the registration verb is offered until the control is registered
    If Varie.cl <> 2 Then
     ' A control that is registered (cl = 2) shows three verbs, and any other state shows four.
     dvcVerbs.Add(New DesignerVerb(strRegister, AddressOf Me.InserireCodice))
    End If
    '
    dvcVerbs.Add(New DesignerVerb(strAbout, AddressOf Me.frmAbout))
    '
    Return dvcVerbs
   End Get
  End Property

  ''' <summary>
  ''' Builds a borderless 620 by 351 About form: a 250-pixel-wide image on the left, a logo and an
  ''' e-mail link on the right, and a web link in the trial and expired states. PaintForm2 draws the
  ''' remaining text at paint time. Clicking the form, the image or the logo, or pressing any key,
  ''' closes it. After ShowDialog returns, every handler is detached and the fonts, images, streams
  ''' and form are released.
  ''' </summary>
  Sub frmAbout(ByVal sender As Object, ByVal e As EventArgs)
   Dim About As System.Reflection.Assembly = Assembly.GetExecutingAssembly()
   Dim Resource As String, Resource2 As String, ResourceStream As System.IO.Stream, ResourceStream2 As System.IO.Stream
   Dim fnt As Font
   Dim frmInfo As New Form
   Dim lblInfo As System.Windows.Forms.LinkLabel
   Dim PicBox As New PictureBox, PicLogo As PictureBox
   '
   'Reading form's frame
   '
   frmInfo.Text = "About Led7 control"
   frmInfo.Width = 620
   frmInfo.Height = 351
   ' With KeyPreview on, KeyDown reaches the form even when a child has focus, so any key closes
   ' the box through frmInfoKeyDown.
   frmInfo.KeyPreview = True
   ' A borderless form has no close button, so closing depends entirely on the click and key
   ' handlers attached below.
   frmInfo.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
   frmInfo.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen

   'Reading of images from embedded resource
   Resource = "DraleVik.About.gif"
   ' The name must match the embedded resource exactly, including the namespace prefix. If it does
   ' not, the stream is Nothing and the Bitmap constructor on the next lines throws.
   ResourceStream = About.GetManifestResourceStream(Resource)
   PicBox.Width = 250
   PicBox.Height = 350
   PicBox.Top = 1
   PicBox.Left = 1
   ' A Bitmap made from a stream needs that stream to stay open for the Bitmap's whole lifetime.
   ' That is why the streams are closed only after both images have been disposed.
   PicBox.Image = New Bitmap(ResourceStream)
   frmInfo.Controls.Add(PicBox)
   ' Assigned before ShowDialog, because the handlers that read it run while ShowDialog is
   ' blocking.
   frmPtr = frmInfo
   AddHandler PicBox.Click, AddressOf frmInfoClick2

   PicLogo = New PictureBox
   Resource2 = "DraleVik.Logo.gif"
   ResourceStream2 = About.GetManifestResourceStream(Resource2)
   PicLogo.Width = 46
   PicLogo.Height = 45
   PicLogo.Top = 35
   PicLogo.Left = 280
   PicLogo.Image = New Bitmap(ResourceStream2)
   PicLogo.Refresh()
   frmInfo.Controls.Add(PicLogo)
   AddHandler PicLogo.Click, AddressOf frmLogoClick

   lblInfo = New System.Windows.Forms.LinkLabel
   fnt = New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
   lblInfo.Font = fnt
   lblInfo.Text = "info@ledcontrols.example"
   lblInfo.AutoSize = True
   lblInfo.Top = 190
   ' Centres the label over the right-hand panel that runs from x = 250 to x = 620. The formula
   ' equals 435 minus half the label width, and 435 is the midpoint of that panel. A 200-pixel
   ' label gets Left = 335.
   lblInfo.Left = (frmInfo.Width + 250 - lblInfo.Width) / 2
   lblInfo.LinkColor = Color.Blue
   lblInfo.ActiveLinkColor = Color.Red
   frmInfo.Controls.Add(lblInfo)

   AddHandler frmInfo.Paint, AddressOf PaintForm2
   AddHandler frmInfo.Click, AddressOf frmInfoClick
   AddHandler frmInfo.KeyDown, AddressOf frmInfoKeyDown
   AddHandler lblInfo.Click, AddressOf frmInfoClick4
   '
   If Varie.cl = 1 Or Varie.cl = -1 Then
    ' The web link exists in the trial and expired states only. The same condition guards its
    ' removal after the dialog, so nothing touches it when it was never created.
    lblAbout2 = New System.Windows.Forms.LinkLabel
    Dim fnt2 As Font = New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
    lblAbout2.Font = fnt2
    lblAbout2.Text = "www.ledcontrols.example"
    lblAbout2.AutoSize = True
    lblAbout2.LinkColor = Color.Blue
    lblAbout2.ActiveLinkColor = Color.Red
    AddHandler lblAbout2.Click, AddressOf frmInfoClick3
    frmInfo.Controls.Add(lblAbout2)
   End If
   '
   frmInfo.ShowDialog()

   ' The dialog has returned by this point, so detaching the handlers cannot interrupt an event
   ' still in progress.
   RemoveHandler frmInfo.Paint, AddressOf PaintForm2
   RemoveHandler frmInfo.Click, AddressOf frmInfoClick
   RemoveHandler frmInfo.KeyDown, AddressOf frmInfoKeyDown
   RemoveHandler PicBox.Click, AddressOf frmInfoClick2
   RemoveHandler PicLogo.Click, AddressOf frmLogoClick
   RemoveHandler lblInfo.Click, AddressOf frmInfoClick4

   ' The Bitmaps are disposed before their source streams are closed, to keep the order that
   ' stream-based Bitmaps need.
   fnt.Dispose() : fnt = Nothing
   PicBox.Image.Dispose() : PicLogo.Image.Dispose()
   frmInfo.Dispose()
   ResourceStream.Close() : ResourceStream2.Close()
   frmInfo = Nothing
   lblInfo = Nothing

   ' Repeats the creation test, because lblAbout2 is Nothing in every other state.
   If Varie.cl = 1 Or Varie.cl = -1 Then
    RemoveHandler lblAbout2.Click, AddressOf frmInfoClick3
    lblAbout2.Font.Dispose()
    lblAbout2 = Nothing
   End If
   '
   PicBox = Nothing
   ResourceStream = Nothing
   '
   frmPtr = Nothing

  End Sub

  ''' <summary>
  ''' Draws each line of text three times, in white one pixel up and left, then in dark gray one
  ''' pixel down and right, then in its own colour at the exact spot; the last pass sits on top and
  ''' gives an embossed look. It draws with a Graphics created from the sender rather than with
  ''' e.Graphics. It also places lblAbout2, so the link moves into position on the first paint.
  ''' </summary>
  Private Sub PaintForm2(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
   Dim gr As System.Drawing.Graphics
   Dim frmName As String
   Dim fnt As Font, fnt1 As Font, fnt3 As Font
   Dim str As String
   Dim ctl As Led7
   Dim arg As Single

   '
   'Access to the control object
   '
   ctl = Me.Control
   '
   'Sets graphic environment
   '
   gr = sender.CreateGraphics()
   '
   'Writing text
   '
   'Program name
   frmName = "FenteTro Tools™1.91"
   ' Creating and disposing each Font right after use keeps no GDI font handle alive between
   ' paints.
   fnt = New Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Pixel)
   gr.DrawString(frmName, fnt, Brushes.White, 327, 41)
   gr.DrawString(frmName, fnt, Brushes.DarkGray, 329, 43)
   gr.DrawString(frmName, fnt, Brushes.Blue, 328, 42)
   fnt.Dispose() : fnt = Nothing
   'Statement
   fnt1 = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
   gr.DrawString("All rights reserved", fnt1, Brushes.White, 361, 74)
   gr.DrawString("All rights reserved", fnt1, Brushes.DarkGray, 363, 76)
   gr.DrawString("All rights reserved", fnt1, Brushes.Black, 362, 75)
   fnt1.Dispose() : fnt1 = Nothing
   'Control name
   fnt3 = New Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Pixel)
   ' Centres the name inside the 370-pixel panel that starts at x = 250. If the name measures 130
   ' pixels wide, arg = 250 + (370 − 130) / 2 = 370.
   arg = 250 + ((370 - gr.MeasureString(Varie.NomeControllo, fnt3).Width) / 2)
   gr.DrawString(Varie.NomeControllo, fnt3, Brushes.White, arg, 109)
   gr.DrawString(Varie.NomeControllo, fnt3, Brushes.DarkGray, arg + 2, 111)
   gr.DrawString(Varie.NomeControllo, fnt3, Brushes.Brown, arg + 1, 110)
   fnt3.Dispose() : fnt3 = Nothing
   'Copyright
   Dim fntCopy As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
   gr.DrawString("Copyright © 2007", fntCopy, Brushes.White, 367, 159)
   gr.DrawString("Copyright © 2007", fntCopy, Brushes.DarkGray, 369, 161)
   gr.DrawString("Copyright © 2007", fntCopy, Brushes.Red, 368, 160)
   fntCopy.Dispose() : fntCopy = Nothing
   '
   'Info on registration
   '
   If ctl.Language = Led7.LocalLanguage.Italian Then
    '
    'italian language
    '
    If Varie.cl = 1 Then
     ' The trial branch (cl = 1) shows the evaluation notice, the number of days left and the
     ' purchase prompt. The expired branch (cl = -1) shows the expiry notice and the same prompt.
     ' Any other cl value draws neither.
     Dim fnt4 As Font = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
     gr.DrawString("Copia di valutazione", fnt4, Brushes.White, 300, 235)
     gr.DrawString("Copia di valutazione", fnt4, Brushes.DarkGray, 302, 237)
     gr.DrawString("Copia di valutazione", fnt4, Brushes.Crimson, 301, 236)
     fnt4.Dispose() : fnt4 = Nothing
     Dim fnt5 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
     ' Days left is the whole-day difference from today to the date stored under "scdnz". It is 30
     ' for an expiry 30 days ahead and goes negative once that date has passed. Both dates go
     ' through strings, so what Data_in_ITA and Laoruode return must stay parseable by CDate; an
     ' empty result from GetReg makes CDate throw.
     str = DateDiff(DateInterval.Day, CDate(Varie.Data_in_ITA(Now)), CDate(GetReg("scdnz")))
     gr.DrawString("Ti rimangono " + str + " giorni di prova", fnt5, Brushes.White, 313, 270)
     gr.DrawString("Ti rimangono " + str + " giorni di prova", fnt5, Brushes.DarkGray, 315, 272)
     gr.DrawString("Ti rimangono " + str + " giorni di prova", fnt5, Brushes.Black, 314, 271)
     gr.DrawString("Acquista la licenza presso:", fnt5, Brushes.White, 264, 295)
     gr.DrawString("Acquista la licenza presso:", fnt5, Brushes.DarkGray, 266, 297)
     gr.DrawString("Acquista la licenza presso:", fnt5, Brushes.Purple, 265, 296)
     ' The link goes on the same row as the purchase prompt, y = 295, and its Left comes from the
     ' width that MeasureString reports in fnt5.
     lblAbout2.Top = 295
     lblAbout2.Left = 284 + gr.MeasureString("Buys the licence near:", fnt5).Width
     fnt5.Dispose() : fnt5 = Nothing
    End If
    'licence expired
    If Varie.cl = -1 Then
     Dim fnt4 As Font = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
     gr.DrawString("LA TUA LICENZA E' SCADUTA", fnt4, Brushes.White, 285, 265)
     gr.DrawString("LA TUA LICENZA E' SCADUTA", fnt4, Brushes.DarkGray, 287, 267)
     gr.DrawString("LA TUA LICENZA E' SCADUTA", fnt4, Brushes.Black, 286, 266)
     fnt4.Dispose() : fnt4 = Nothing
     Dim fnt5 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
     gr.DrawString("Acquista la licenza presso:", fnt5, Brushes.White, 264, 295)
     gr.DrawString("Acquista la licenza presso:", fnt5, Brushes.DarkGray, 266, 297)
     gr.DrawString("Acquista la licenza presso:", fnt5, Brushes.Purple, 265, 296)
     lblAbout2.Top = 295
     lblAbout2.Left = 284 + gr.MeasureString("Buys the licence near:", fnt5).Width
     fnt5.Dispose() : fnt5 = Nothing
    End If
   ElseIf ctl.Language = Led7.LocalLanguage.Chinese Then
    '
    'chinese language
    '
    If Varie.cl = 1 Then
     Dim fntEvaluationCopy As Font = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
     gr.DrawString("评估拷贝", fntEvaluationCopy, Brushes.White, 368, 235)
     gr.DrawString("评估拷贝", fntEvaluationCopy, Brushes.DarkGray, 370, 237)
     gr.DrawString("评估拷贝", fntEvaluationCopy, Brushes.Crimson, 369, 236)
     fntEvaluationCopy.Dispose() : fntEvaluationCopy = Nothing
     Dim fnt5 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
     ' Here the expiry date read from the registry is cut to its Date part before DateDiff counts
     ' whole days, so any time of day stored with it does not affect the count.
     str = DateDiff(DateInterval.Day, CDate(Varie.Data_in_ITA(Now)), CDate(GetReg("scdnz")).Date)
     gr.DrawString("他们保留 " + str + " 几天测试", fnt5, Brushes.White, 342, 270)
     gr.DrawString("他们保留 " + str + " 几天测试", fnt5, Brushes.DarkGray, 344, 272)
     gr.DrawString("他们保留 " + str + " 几天测试", fnt5, Brushes.Black, 343, 271)
     fnt5.Dispose() : fnt5 = Nothing
     Dim fnt6 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
     gr.DrawString("买执照近 :", fnt6, Brushes.White, 316, 295)
     gr.DrawString("买执照近 :", fnt6, Brushes.DarkGray, 318, 297)
     gr.DrawString("买执照近 :", fnt6, Brushes.Purple, 317, 296)
     lblAbout2.Top = 295
     ' The link starts 10 pixels past the end of a run that begins at 320. A prompt 80 pixels wide
     ' puts it at 320 + 80 + 10 = 410.
     lblAbout2.Left = 320 + gr.MeasureString("买执照近 :", fnt6).Width + 10
     fnt6.Dispose() : fnt6 = Nothing
    End If
    'licence expired
    If Varie.cl = -1 Then
     Dim fnt4 As Font = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
     gr.DrawString("您的执照到期", fnt4, Brushes.White, 352, 265)
     gr.DrawString("您的执照到期", fnt4, Brushes.DarkGray, 354, 267)
     gr.DrawString("您的执照到期", fnt4, Brushes.Black, 353, 266)
     fnt4.Dispose() : fnt4 = Nothing
     Dim fnt5 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
     gr.DrawString("买执照近:", fnt5, Brushes.White, 316, 295)
     gr.DrawString("买执照近:", fnt5, Brushes.DarkGray, 318, 297)
     gr.DrawString("买执照近:", fnt5, Brushes.Purple, 317, 296)
     lblAbout2.Top = 295
     lblAbout2.Left = 320 + gr.MeasureString("买执照近:", fnt5).Width + 10
     fnt5.Dispose() : fnt5 = Nothing
    End If
   Else
    '
    'default language
    '
    If Varie.cl = 1 Then
     Dim fntEvaluationCopy As Font = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
     gr.DrawString("Evaluation copy", fntEvaluationCopy, Brushes.White, 325, 235)
     gr.DrawString("Evaluation copy", fntEvaluationCopy, Brushes.DarkGray, 327, 237)
     gr.DrawString("Evaluation copy", fntEvaluationCopy, Brushes.Crimson, 326, 236)
     fntEvaluationCopy.Dispose() : fntEvaluationCopy = Nothing
     Dim fnt5 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
     str = DateDiff(DateInterval.Day, CDate(Varie.Data_in_ITA(Now)), CDate(GetReg("scdnz")))
     gr.DrawString("They remain " + str + " days of test", fnt5, Brushes.White, 325, 270)
     gr.DrawString("They remain " + str + " days of test", fnt5, Brushes.DarkGray, 327, 272)
     gr.DrawString("They remain " + str + " days of test", fnt5, Brushes.Black, 326, 271)
     fnt5.Dispose() : fnt5 = Nothing
     Dim fnt6 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
     gr.DrawString("Buys the licence near:", fnt6, Brushes.White, 286, 295)
     gr.DrawString("Buys the licence near:", fnt6, Brushes.DarkGray, 288, 297)
     gr.DrawString("Buys the licence near:", fnt6, Brushes.Purple, 287, 296)
     lblAbout2.Top = 295
     ' The same rule with a base of 270: a 160-pixel prompt puts the link at 270 + 160 + 10 = 440.
     lblAbout2.Left = 270 + gr.MeasureString("Buys the licence near:", fnt6).Width + 10
     fnt6.Dispose() : fnt6 = Nothing
    End If
    'licence expired
    If Varie.cl = -1 Then
     Dim fnt4 As Font = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
     gr.DrawString("YOUR LICENSE IS EXPIRED", fnt4, Brushes.White, 292, 265)
     gr.DrawString("YOUR LICENSE IS EXPIRED", fnt4, Brushes.DarkGray, 294, 267)
     gr.DrawString("YOUR LICENSE IS EXPIRED", fnt4, Brushes.Black, 293, 266)
     fnt4.Dispose() : fnt4 = Nothing
     Dim fnt5 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
     gr.DrawString("Buys the licence near:", fnt5, Brushes.White, 286, 295)
     gr.DrawString("Buys the licence near:", fnt5, Brushes.DarkGray, 288, 297)
     gr.DrawString("Buys the licence near:", fnt5, Brushes.Purple, 287, 296)
     lblAbout2.Top = 295
     lblAbout2.Left = 270 + gr.MeasureString("Buys the licence near:", fnt5).Width + 10
     fnt5.Dispose() : fnt5 = Nothing
    End If
   End If
   '
   gr.Dispose()
  End Sub

  ''' <summary>
  ''' Returns the decoded value stored under "scdnz" or "adss" in the HKLM key, and returns an empty
  ''' string for any other name. If the key is missing it shows a critical message box and also
  ''' returns an empty string. Callers feed the result straight to CDate, so an empty string makes
  ''' them throw.
  ''' </summary>
  Function GetReg(ByVal Key As String) As String
   Dim myAppKey As RegistryKey
   Dim strReg As String
   '
   'Reading the value of a key
   '
   strReg = ""
   ' The key is opened writable even though this method only reads. Opening HKLM for writing
   ' without enough rights throws a security exception instead of returning Nothing.
   myAppKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
   If Not IsNothing(myAppKey) Then
    If Key = "scdnz" Then
     ' The stored value goes through Varie.Laoruode before it is returned, so callers receive the
     ' form that Varie produces, not the raw registry data.
     strReg = Varie.Laoruode(myAppKey.GetValue("scdnz"))
    ElseIf Key = "adss" Then
     strReg = Varie.Laoruode(myAppKey.GetValue("adss"))
    End If
    ' The key is closed only on the path where it was opened.
    myAppKey.Close()
   Else
    MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
   End If

   Return strReg

  End Function

  ''' <summary>
  ''' Attached to the form's own Click, so the sender is the form, and the call to close it is
  ''' late-bound.
  ''' </summary>
  Private Sub frmInfoClick(ByVal sender As Object, ByVal e As System.EventArgs)
   sender.close()
   frmPtr = Nothing
  End Sub

  ''' <summary>
  ''' Raised by the PictureBox, whose sender is not the form, so the form is reached through frmPtr.
  ''' </summary>
  Private Sub frmInfoClick2(ByVal sender As Object, ByVal e As System.EventArgs)
   frmPtr.Close()
   frmPtr = Nothing
  End Sub

  ''' <summary>
  ''' Same reason as for the image: the logo's sender is not the form.
  ''' </summary>
  Private Sub frmLogoClick(ByVal sender As Object, ByVal e As System.EventArgs)
   frmPtr.Close()
   frmPtr = Nothing
  End Sub

  ''' <summary>
  ''' Any key at all closes the box, because KeyPreview sends every keystroke to the form first.
  ''' </summary>
  Private Sub frmInfoKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
   sender.close()
   frmPtr = Nothing
  End Sub

  ''' <summary>
  ''' The label's window handle is passed as the owner window, and the mailto URI, which carries a
  ''' subject, opens the default mail client in show mode 5.
  ''' </summary>
  Private Sub frmInfoClick4(ByVal sender As Object, ByVal e As EventArgs)
   Dim frmInfo As IntPtr
   '
   frmInfo = sender.Handle
   ShellExecute(frmInfo, "open", "mailto:info@ledcontrols.example?subject=Comunications on the DraleVik controls", vbNullString, vbNullString, 5)
  End Sub

  ''' <summary>
  ''' Opens the site with the default browser using the normal show command, 1.
  ''' </summary>
  Private Sub frmInfoClick3(ByVal sender As Object, ByVal e As EventArgs)
   Dim frmInfo As IntPtr
   '
   frmInfo = sender.Handle
   ShellExecute(frmInfo, "open", "http://www.ledcontrols.example", vbNullString, vbNullString, 1)
  End Sub

  ''' <summary>
  ''' Builds a fixed-size 500 by 250 registration dialog: two text boxes, an OK button that checks
  ''' the code, a Buy button that opens the site, and a Cancel button. PaintCodice draws the
  ''' explanation text and the field prompts. After ShowDialog returns, the handlers are detached
  ''' and the form is disposed; the field references are cleared so stale text boxes are not reused
  ''' next time.
  ''' </summary>
  Sub InserireCodice(ByVal sender As Object, ByVal e As System.EventArgs)
   Dim btnOK As Button
   Dim btnAcquista As Button
   Dim btnCancella As Button
   Dim frmCodice As New Form
   Dim font1 As Font
   Dim w As Led7 = Me.Control
   '
   font1 = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
   '
   'window properties
   '
   frmCodice.Width = 500 : frmCodice.Height = 250
   frmCodice.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen 'center the dialog
   frmCodice.MaximizeBox = False
   frmCodice.MinimizeBox = False
   frmCodice.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
   AddHandler frmCodice.Paint, AddressOf PaintCodice

   'user name
   txtUser = New TextBox
   ' The text boxes sit at y = 100 and y = 140, level with the prompts that PaintCodice draws at y
   ' = 102 and y = 143.
   txtUser.Location = New Point(113, 100)
   txtUser.Width = 375
   frmCodice.Controls.Add(txtUser)

   'registration code
   txtCodice = New TextBox
   txtCodice.Location = New Point(113, 140)
   txtCodice.Width = 375
   frmCodice.Controls.Add(txtCodice)

   'OK Button
   btnOK = New Button
   If w.Language = Led7.LocalLanguage.Italian Then
    btnOK.Text = "&OK"
   ElseIf w.Language = Led7.LocalLanguage.Chinese Then
    btnOK.Text = "好"
   Else
    btnOK.Text = "&OK"
   End If
   btnOK.Location = New Point(37, 190)
   btnOK.Width = 100
   ' Each button's caption follows the control's Language with the same three-way test used
   ' elsewhere: Italian, Chinese, otherwise English.
   AddHandler btnOK.Click, AddressOf btnCodice_Click
   frmCodice.Controls.Add(btnOK)

   'Buy Now Button
   btnAcquista = New Button
   If w.Language = Led7.LocalLanguage.Italian Then
    btnAcquista.Text = "&Acquista ora"
   ElseIf w.Language = Led7.LocalLanguage.Chinese Then
    btnAcquista.Text = "现在购买"
   Else
    btnAcquista.Text = "&Buy Now"
   End If
   btnAcquista.Location = New Point(197, 190)
   btnAcquista.Width = 100
   AddHandler btnAcquista.Click, AddressOf frmInfoClick5
   frmCodice.Controls.Add(btnAcquista)

   'Cancel button
   btnCancella = New Button
   If w.Language = Led7.LocalLanguage.Italian Then
    btnCancella.Text = "&Cancella"
   ElseIf w.Language = Led7.LocalLanguage.Chinese Then
    btnCancella.Text = "取消"
   Else
    btnCancella.Text = "&Cancel"
   End If
   btnCancella.Location = New Point(357, 190)
   btnCancella.Width = 100
   AddHandler btnCancella.Click, AddressOf btnCancella_Click
   frmCodice.Controls.Add(btnCancella)

   ' Must be assigned before ShowDialog, because btnCodice_Click and btnCancella_Click call
   ' frmWho.Close while the dialog is blocking.
   frmWho = frmCodice
   frmCodice.ShowDialog()

   ' Runs after the dialog has closed, whichever button closed it.
   RemoveHandler frmCodice.Paint, AddressOf PaintCodice
   RemoveHandler btnOK.Click, AddressOf btnCodice_Click
   RemoveHandler btnAcquista.Click, AddressOf frmInfoClick5
   RemoveHandler btnCancella.Click, AddressOf btnCancella_Click

   ' Clearing these means btnCodice_Click cannot work outside an open dialog: txtCodice is Nothing
   ' until the next InserireCodice call.
   txtUser = Nothing
   txtCodice = Nothing
   btnOK = Nothing
   btnAcquista = Nothing
   btnCancella = Nothing
   font1.Dispose()
   font1 = Nothing
   frmCodice.Dispose()
   frmCodice = Nothing
   frmWho = Nothing

  End Sub

  ''' <summary>
  ''' Paints the registration explanation in the same three-pass embossed style, then plain black
  ''' prompts placed to the left of the two text boxes. The language test matches the one used for
  ''' the button captions.
  ''' </summary>
  Private Sub PaintCodice(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
   Dim gr As Graphics
   Dim font1 As Font

   ' The Graphics is created from the sender form and disposed at the end of each paint.
   gr = sender.CreateGraphics()

   font1 = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)

   Dim w As Led7 = Me.Control
   If w.Language = Led7.LocalLanguage.Italian Then
    ' The text is broken into fixed lines by hand at about 15-pixel spacing, because DrawString
    ' with only a point does not wrap.
    gr.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", font1, Brushes.White, 3, 20)
    gr.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", font1, Brushes.DarkGray, 5, 22)
    gr.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", font1, Brushes.Black, 4, 21)
    gr.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", font1, Brushes.White, 3, 35)
    gr.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", font1, Brushes.DarkGray, 5, 37)
    gr.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", font1, Brushes.Black, 4, 36)
    gr.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", font1, Brushes.White, 3, 50)
    gr.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", font1, Brushes.DarkGray, 5, 52)
    gr.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", font1, Brushes.Black, 4, 51)
    gr.DrawString("zione.", font1, Brushes.White, 3, 64)
    gr.DrawString("zione.", font1, Brushes.DarkGray, 5, 66)
    gr.DrawString("zione.", font1, Brushes.Black, 4, 65)
    gr.DrawString("Nome utente:", font1, Brushes.Black, 0, 102)
    gr.DrawString("Codice di registraz.:", font1, Brushes.Black, 0, 143)
   ElseIf w.Language = Led7.LocalLanguage.Chinese Then
    gr.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", font1, Brushes.White, 0, 20)
    gr.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", font1, Brushes.DarkGray, 2, 22)
    gr.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", font1, Brushes.Black, 1, 21)
    gr.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", font1, Brushes.White, 0, 35)
    gr.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", font1, Brushes.DarkGray, 2, 37)
    gr.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", font1, Brushes.Black, 1, 36)
    gr.DrawString("用户名     :", font1, Brushes.Black, 6, 102)
    gr.DrawString("注册代码 :", font1, Brushes.Black, 6, 143)
   Else
    gr.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", font1, Brushes.White, 0, 20)
    gr.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", font1, Brushes.DarkGray, 2, 22)
    gr.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", font1, Brushes.Black, 1, 21)
    gr.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", font1, Brushes.White, 0, 35)
    gr.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", font1, Brushes.DarkGray, 2, 37)
    gr.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", font1, Brushes.Black, 1, 36)
    gr.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", font1, Brushes.White, 0, 50)
    gr.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", font1, Brushes.DarkGray, 2, 52)
    gr.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", font1, Brushes.Black, 1, 51)
    gr.DrawString("User name:", font1, Brushes.Black, 6, 102)
    gr.DrawString("Registration code:", font1, Brushes.Black, 6, 143)
   End If
   font1.Dispose() : font1 = Nothing
   gr.Dispose()
  End Sub

  ''' <summary>
  ''' Lowercases the typed code and compares it with three accepted values. Each match shows a
  ''' message, writes a file in the Windows system directory and a registry value, sets Varie.cl,
  ''' and closes the dialog. Any other input only shows an error, and the dialog stays open for
  ''' another try.
  ''' </summary>
  Private Sub btnCodice_Click(ByVal sender As Object, ByVal e As System.EventArgs)
   Dim pathzalicen As String
   Dim w As Led7
   '
   pathzalicen = System.Environment.SystemDirectory + "\zalicen.dll"
   ' Lowercasing lets "inizio" and "scaduto" be typed in any case.
   Dim stx As String = Me.txtCodice.Text.ToLower()
   w = Me.Control
   '
   If stx = Varie.cr Then
    ' cl = 2 marks the registered state. The expiry value is overwritten with the encoded
    ' Varie.lc, and Verbs then stops offering the Register verb.
    Beep()
    If w.Language = Led7.LocalLanguage.Italian Then
     MsgBox("Grazie per avere scelto DraleVik.", MsgBoxStyle.OkOnly, "Register")
    ElseIf w.Language = Led7.LocalLanguage.Chinese Then
     MsgBox("有感谢挑选DraleVik。", MsgBoxStyle.OkOnly, "Register")
    Else
     MsgBox("Thanks to have choice DraleVik.", MsgBoxStyle.OkOnly, "Register")
    End If
    Varie.Xie(pathzalicen, Varie.lc) 'crea un file
    ' The key must already exist: OpenSubKey returns Nothing for a missing key, and the SetValue
    ' call then fails.
    Dim myAppKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
    'impostazione valore associato alla chiave "scdnz"
    myAppKey.SetValue("scdnz", Varie.Shenmide(Varie.lc))

    'close the key
    myAppKey.Close()
    Varie.cl = 2

    ' Closing through frmWho ends ShowDialog in InserireCodice, which then does the cleanup.
    frmWho.Close()
   ElseIf stx = "inizio" Then
    Beep()
    If w.Language = Led7.LocalLanguage.Italian Then
     MsgBox("Reimpostato le condizioni iniziali di licenza.", MsgBoxStyle.OkOnly, "Register")
    ElseIf w.Language = Led7.LocalLanguage.Chinese Then
     MsgBox("设立牌照的最初的条件。", MsgBoxStyle.OkOnly, "Register")
    Else
     MsgBox("Set up the initial conditions of license.", MsgBoxStyle.OkOnly, "Register")
    End If
    Dim myAppKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
    ' Starts a new 30-day trial from today. PaintForm2 then reports 30 days left, and each later
    ' day lowers that count by one.
    Dim dtz As Date = Now.Date()
    Dim dtz1 As Date = dtz.AddDays(30)
    'impostazione valore associato alle due chiavi
    myAppKey.SetValue("scdnz", Varie.Shenmide(Varie.Data_in_ITA(dtz1)))
    ' Stores today's date, encoded the same way as the expiry date, under a second value.
    myAppKey.SetValue("adss", Varie.Shenmide(Varie.Data_in_ITA(Now)))

    'close the key
    myAppKey.Close()
    myAppKey = Nothing
    ' The file receives the expiry date in the short date format of the current culture, while the
    ' registry stores it through Data_in_ITA.
    Varie.Xie(pathzalicen, dtz1.ToShortDateString()) 'crea un file
    dtz = Nothing
    dtz1 = Nothing

    ' With cl = 1 the About box shows the trial notice and the days left, and Verbs keeps offering
    ' Register.
    Varie.cl = 1
    frmWho.Close()
   ElseIf stx = "scaduto" Then
    Beep()
    If w.Language = Led7.LocalLanguage.Italian Then
     MsgBox("Impostato le condizioni di licenza scaduta.", MsgBoxStyle.OkOnly, "Register")
    ElseIf w.Language = Led7.LocalLanguage.Chinese Then
     MsgBox("设定过期的执照的条件。", MsgBoxStyle.OkOnly, "Register")
    Else
     MsgBox("Set up the conditions of expired licence.", MsgBoxStyle.OkOnly, "Register")
    End If
    Varie.Xie(pathzalicen, Varie.ls)
    Dim myAppKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
    'impostazione valore associato a "scdnz" (scadenza)
    myAppKey.SetValue("scdnz", Varie.Shenmide(Varie.ls))
    'close the key
    myAppKey.Close()
    ' With cl = -1 the About box shows the expired notice, and Verbs keeps offering Register.
    Varie.cl = -1
    frmWho.Close()
   Else
    ' An unrecognised code changes no state and leaves the dialog open.
    Beep()
    If w.Language = Led7.LocalLanguage.Italian Then
     MsgBox("Codice non valido.")
    ElseIf w.Language = Led7.LocalLanguage.Chinese Then
     MsgBox("无效代码。")
    Else
     MsgBox("Not valid code.")
    End If
   End If

   pathzalicen = Nothing

  End Sub

  Private Sub frmInfoClick5(ByVal sender As Object, ByVal e As System.EventArgs)
   Dim frmInfo As IntPtr

   frmInfo = sender.Handle
   ShellExecute(frmInfo, "open", "http://www.ledcontrols.example", vbNullString, vbNullString, 1)

  End Sub

  ''' <summary>
  ''' Closing ends ShowDialog, and InserireCodice then releases the form and its handlers.
  ''' </summary>
  Private Sub btnCancella_Click(ByVal sender As Object, ByVal e As System.EventArgs)
   frmWho.Close()
  End Sub

  ''' <summary>
  ''' The txt… helpers share one pattern. They look up the property's descriptor, call
  ''' RaiseComponentChanging, save the old value, set the new one, and call RaiseComponentChanged
  ''' with both values. This tells the designer host about the edit, which marks the document
  ''' modified and gets the change serialized and undoable. If RaiseComponentChanging throws, the
  ''' property is left unchanged.
  ''' </summary>
  Private Sub txtKeyInput(ByVal value As Led7KeyInput)
   Dim p As Led7KeyInput
   Dim pd As PropertyDescriptor
   Dim pdc As PropertyDescriptorCollection
   Dim w As Led7 = Me.Control
   ' Descriptors come from TypeDescriptor, so any descriptor the host has added or filtered is the
   ' one reported.
   pdc = TypeDescriptor.GetProperties(w)
   '
   'get the property descriptor for the KeyInput property
   '
   pd = pdc.Find("KeyInput", True)
   '
   'verifies that the current property can be modified
   '
   Me.RaiseComponentChanging(pd)
   '
   'changes the value of the property
   '
   p = w.KeyInput
   ' The old value is read before the assignment so the notification can carry both the old and
   ' the new value.
   w.KeyInput = value
   '
   'notifies the designer for a change
   '
   Me.RaiseComponentChanged(pd, p, w.KeyInput)
  End Sub

  ''' <summary>
  ''' The Value property has the same notify pattern. In the wizard, values come from a
  ''' NumericUpDown limited to 0 through 9.
  ''' </summary>
  Private Sub txtValue(ByVal value As Integer)
   Dim p As Integer
   Dim pd As PropertyDescriptor
   Dim pdc As PropertyDescriptorCollection
   Dim w As Led7 = Me.Control
   pdc = TypeDescriptor.GetProperties(w)
   '
   'get the property descriptor for the Value property
   '
   pd = pdc.Find("Value", True)
   '
   'verifies that the current property can be modified
   '
   Me.RaiseComponentChanging(pd)
   '
   'changes the value of the property
   '
   p = w.Value
   ' Value is read back from the control after the set, so the notification reports whatever the
   ' control actually stored.
   w.Value = value
   '
   'notifies the designer for a change
   '
   Me.RaiseComponentChanged(pd, p, w.Value)
  End Sub

  ''' <summary>
  ''' The Byte argument is converted implicitly to the type of Language. SetDefaultProperties and
  ''' btnSetDefault_Click pass 0 here.
  ''' </summary>
  Private Sub txtLanguage(ByVal value As Byte)
   Dim p As Byte
   Dim pd As PropertyDescriptor
   Dim pdc As PropertyDescriptorCollection
   Dim w As Led7 = Me.Control
   pdc = TypeDescriptor.GetProperties(w)
   '
   'get the property descriptor for the Language property
   '
   pd = pdc.Find("Language", True)
   '
   'verifies that the current property can be modified
   '
   Me.RaiseComponentChanging(pd)
   '
   'changes the value of the property
   '
   p = w.Language
   w.Language = value
   '
   'notifies the designer for a change
   '
   Me.RaiseComponentChanged(pd, p, w.Language)
  End Sub

  ''' <summary>
  ''' BackgroundTransparent has the same notify pattern.
  ''' </summary>
  Private Sub txtBackgroundTransparent(ByVal value As Boolean)
   Dim p As Boolean
   Dim pd As PropertyDescriptor
   Dim pdc As PropertyDescriptorCollection
   Dim w As Led7 = Me.Control
   pdc = TypeDescriptor.GetProperties(w)
   '
   'get the property descriptor for the BackgroundTransparent property
   '
   pd = pdc.Find("BackgroundTransparent", True)
   '
   'verifies that the current property can be modified
   '
   Me.RaiseComponentChanging(pd)
   '
   'changes the value of the property
   '
   p = w.BackgroundTransparent
   w.BackgroundTransparent = value
   '
   'notifies the designer for a change
   '
   Me.RaiseComponentChanged(pd, p, w.BackgroundTransparent)
  End Sub

  ''' <summary>
  ''' The Appearance object carries the colour, segment size, border style, decimal point and
  ''' segment background together, so one notification covers all of them.
  ''' </summary>
  Private Sub txtAppearance(ByVal value As Led7Appearance)
   Dim p As Led7Appearance
   Dim pd As PropertyDescriptor
   Dim pdc As PropertyDescriptorCollection
   Dim w As Led7 = Me.Control
   pdc = TypeDescriptor.GetProperties(w)
   '
   'get the property descriptor for the Appearance property
   '
   pd = pdc.Find("Appearance", True)
   '
   'verifies that the current property can be modified
   '
   Me.RaiseComponentChanging(pd)
   '
   'changes the value of the property
   '
   p = w.Appearance
   w.Appearance = value
   '
   'notifies the designer for a change
   '
   Me.RaiseComponentChanged(pd, p, w.Appearance)
  End Sub

  ''' <summary>
  ''' BackColor has the same notify pattern. SetDefaultProperties uses it to set Color.Transparent.
  ''' </summary>
  Private Sub txtBackColor(ByVal value As System.Drawing.Color)
   Dim p As System.Drawing.Color
   Dim pd As PropertyDescriptor
   Dim pdc As PropertyDescriptorCollection
   Dim w As Led7 = Me.Control
   pdc = TypeDescriptor.GetProperties(w)
   '
   'get the property descriptor for the BackColor property
   '
   pd = pdc.Find("BackColor", True)
   '
   'verifies that the current property can be modified
   '
   Me.RaiseComponentChanging(pd)
   '
   'changes the value of the property
   '
   p = w.BackColor
   w.BackColor = value
   '
   'notifies the designer for a change
   '
   Me.RaiseComponentChanged(pd, p, w.BackColor)
  End Sub

  ''' <summary>
  ''' Writes a fixed set of defaults through the notify helpers, so the host records each one and
  ''' each can be undone. With On Error Resume Next, a helper that fails is skipped and the rest
  ''' still run. The final Refresh repaints the designed control with the new values.
  ''' </summary>
  Sub SetDefaultProperties(ByVal sender As Object, ByVal e As System.EventArgs)
   '
   'Set the default values
   '
   On Error Resume Next
   '
   Me.txtBackgroundTransparent(False)
   ' The key pair is PageDown for decrement and PageUp for increment, matching the keys
   ' btnSetDefault_Click selects.
   Me.txtKeyInput(New Led7KeyInput(Led7KeyInput.Keys.PageDown, Led7KeyInput.Keys.PageUp, False))
   Me.txtLanguage(0)
   ' The Appearance defaults are a red segment colour, segment size 15 and Border3DStyle.Adjust,
   ' with the two flags as passed; btnSetDefault_Click uses the same colour, size and border
   ' style.
   Me.txtAppearance(New Led7Appearance(Drawing.Color.Red, 15, Windows.Forms.Border3DStyle.Adjust, False, True))
   ' 8 lies inside the 0 to 9 range the wizard's value editor allows.
   Me.txtValue(8)
   ' Set after BackgroundTransparent, so the transparency setting is already in place when the
   ' back colour changes.
   Me.txtBackColor(Drawing.Color.Transparent)

   '
   Control.Refresh()

  End Sub

  ''' <summary>
  ''' The property wizard. It builds a preview Led7 that copies the designed control, places the
  ''' editors in a column to its right, and shows the form modally. Edits during the dialog go to
  ''' the preview, the designed control or both, depending on the handler. Afterwards it detaches
  ''' the handlers and pushes Appearance, Value, KeyInput, Language and BackgroundTransparent
  ''' through the notify helpers so the host records them.
  ''' </summary>
  Sub InitProperties(ByVal sender As Object, ByVal e As System.EventArgs)
   Dim frm As Form
   Dim lblSegmentSize As Label, pl3 As Label
   Dim lblKeyIncrement As Label
   Dim pl1 As Label
   Dim lblLanguage As Label
   Dim btnSetDefault As Button
   ' ctlTemp is the control being designed; w below is the separate preview shown in the wizard
   ' form.
   Dim ctlTemp As Led7 = Me.Control
   Dim w As Led7
   '
   Varie.IniziaProprieta = True
   '
   w = New Led7
   '
   w.Top = 0
   ' The preview starts at the form's top-left corner with the designed control's size, so the
   ' editor column can begin just past ctlTemp.Width.
   w.Left = 0
   w.Size = Me.Control.Size
   w.Font = Me.Control.Font
   w.ForeColor = Me.Control.ForeColor
   w.BackgroundTransparent = ctlTemp.BackgroundTransparent
   w.Language = ctlTemp.Language
   w.Font = ctlTemp.Font
   w.ForeColor = ctlTemp.ForeColor
   ' Font and ForeColor are copied twice, first from Me.Control and then from ctlTemp; both refer
   ' to the designed control, so the result is the same.
   w.BackgroundImage = ctlTemp.BackgroundImage
   '
   'reading of the form starting
   '
   frm = New Form
   ' The extra 250 pixels make room for the labels at +10 and the 100-pixel editors at +120.
   frm.Width = ctlTemp.Width + 250
   ' The form is at least 310 high so that every editor down to the button at y = 240 fits. A
   ' 200-pixel control gives 310; a 400-pixel control gives 400 + 30 = 430.
   If ctlTemp.Height < 310 Then
    frm.Height = 310
   Else
    frm.Height = Me.Control.Height + 30
   End If
   frm.StartPosition = FormStartPosition.CenterScreen
   frm.AutoScroll = True
   frm.Text = "Set Led7's Properties"
   AddHandler frm.Load, AddressOf frm_Load

   '
   'Set up graphic environment
   '
   ctl = w
   '
   BufferWidth = ctl.ClientRectangle.Width / 4
   BufferHeight = ctl.ClientRectangle.Width / 2
   FontHeight = ctl.ClientRectangle.Height
   '
   frm.Controls.Add(w)
   '
   AddHandler w.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf Me.txtImageClick)
   AddHandler w.KeyUp, New KeyEventHandler(AddressOf Me.txtKeyUp)
   '
   'Appearance
   w.Appearance = ctlTemp.Appearance

   '
   'Border3dStyle
   '
   Dim lblPro22 As Label = New Label
   lblPro22.ForeColor = Drawing.Color.Blue
   lblPro22.AutoSize = True
   ' Labels sit at the control width plus 10 and editors at plus 120. For a 200-pixel control that
   ' means x = 210 and x = 320, so the 100-pixel editors end at 420, inside the 450-pixel form.
   lblPro22.Location = New Point(ctlTemp.Width + 10, 2)
   lblPro22.Text = "Border3DStyle"
   frm.Controls.Add(lblPro22)
   '
   cboBorder3DStyle = New ComboBox
   cboBorder3DStyle.ForeColor = Color.Red
   cboBorder3DStyle.Location = New Point(ctlTemp.Width + 110 + 10, 0)
   cboBorder3DStyle.Size = New Size(100, 21)
   ' The list is bound to every Border3DStyle name. Its current choice is set and its change
   ' handler attached in frm_Load.
   cboBorder3DStyle.DataSource = System.Enum.GetValues(GetType(Border3DStyle))
   frm.Controls.Add(cboBorder3DStyle)
   '
   'Led7ColorSelector
   '
   Dim lblPro21 As Label = New Label
   lblPro21.ForeColor = Drawing.Color.Blue
   lblPro21.AutoSize = True
   lblPro21.Text = "Led7Color"
   lblPro21.Location = New Point(ctlTemp.Width + 10, 25)
   frm.Controls.Add(lblPro21)
   '
   lblLed7Color = New Label
   lblLed7Color.Location = New Point(ctlTemp.Width + 110 + 10, 23)
   lblLed7Color.Width = 100
   lblLed7Color.Height = 20
   lblLed7Color.Name = "lblLed7Color"
   ' The label's back colour shows the current segment colour, and clicking it opens
   ' lblLed7Color_Click.
   lblLed7Color.BackColor = w.Appearance.Led7Color
   frm.Controls.Add(lblLed7Color)
   AddHandler lblLed7Color.Click, AddressOf lblLed7Color_Click
   '
   'SegmentBackground
   '
   Dim lblPro20 As Label = New Label
   lblPro20.ForeColor = Drawing.Color.Blue
   lblPro20.AutoSize = True
   lblPro20.Location = New Point(ctlTemp.Width + 10, 47)
   lblPro20.Text = "SegmentBackground"
   frm.Controls.Add(lblPro20)
   '
   cboSegmentBackground = New ComboBox
   cboSegmentBackground.ForeColor = Color.Red
   ' The item order is fixed: index 0 is "False" and index 1 is "True". The change handlers map
   ' index 0 to False and every other index to True.
   cboSegmentBackground.Items.AddRange(New Object() {"False", "True"})
   cboSegmentBackground.Location = New Point(ctlTemp.Width + 110 + 10, 45)
   cboSegmentBackground.Size = New Size(100, 21)
   cboSegmentBackground.SelectedItem = w.Appearance.SegmentBackground
   If w.Appearance.SegmentBackground = True Then
    cboSegmentBackground.SelectedText = "True"
   Else
    cboSegmentBackground.SelectedText = "False"
   End If
   frm.Controls.Add(cboSegmentBackground)
   AddHandler cboSegmentBackground.SelectedIndexChanged, AddressOf cboSegmentBackground_SelectedIndexChanged
   '
   'SegmentSize
   '
   lblSegmentSize = New Label
   lblSegmentSize.ForeColor = Drawing.Color.Blue
   lblSegmentSize.AutoSize = True
   lblSegmentSize.Left = ctlTemp.Width + 10
   lblSegmentSize.Top = 69
   lblSegmentSize.Text = "SegmentSize"
   frm.Controls.Add(lblSegmentSize)
   '
   nudSegmentSize = New NumericUpDown
   nudSegmentSize.Left = ctlTemp.Width + 110 + 10
   nudSegmentSize.Top = 66
   nudSegmentSize.Width = 100
   nudSegmentSize.ForeColor = Color.Red
   ' The editor accepts 1 to 500. Setting Value outside that range throws, so a stored SegmentSize
   ' below 1 or above 500 stops the wizard on the next line.
   nudSegmentSize.Maximum = 500
   nudSegmentSize.Minimum = 1
   nudSegmentSize.Value = w.Appearance.SegmentSize
   frm.Controls.Add(nudSegmentSize)
   AddHandler nudSegmentSize.ValueChanged, AddressOf nudSegmentSize_ValueChanged
   AddHandler nudSegmentSize.LostFocus, AddressOf nudSegmentSize_LostFocus
   '
   'ShowDecimalPoint
   '
   Dim lblPro19 As Label = New Label
   lblPro19.ForeColor = Drawing.Color.Blue
   lblPro19.AutoSize = True
   lblPro19.Location = New Point(ctlTemp.Width + 10, 91)
   lblPro19.Text = "ShowDecimalPoint"
   frm.Controls.Add(lblPro19)
   '
   cboShowDecimalPoint = New ComboBox
   cboShowDecimalPoint.ForeColor = Color.Red
   cboShowDecimalPoint.Items.AddRange(New Object() {"False", "True"})
   cboShowDecimalPoint.Location = New Point(ctlTemp.Width + 110 + 10, 86)
   cboShowDecimalPoint.Size = New Size(100, 21)
   cboShowDecimalPoint.SelectedItem = w.Appearance.ShowDecimalPoint
   If w.Appearance.ShowDecimalPoint = True Then
    cboShowDecimalPoint.SelectedText = "True"
   Else
    cboShowDecimalPoint.SelectedText = "False"
   End If
   frm.Controls.Add(cboShowDecimalPoint)
   AddHandler cboShowDecimalPoint.SelectedIndexChanged, AddressOf cboShowDecimalPoint_SelectedIndexChanged
   '
   'KeyInput Enable
   '
   w.KeyInput = ctlTemp.KeyInput
   ' The key settings use maroon labels, which sets them apart from the appearance settings above
   ' them.
   Dim lblKeyInput As Label = New Label
   lblKeyInput.ForeColor = Drawing.Color.Maroon
   lblKeyInput.AutoSize = True
   lblKeyInput.Left = ctlTemp.Width + 10
   lblKeyInput.Top = 113
   lblKeyInput.Text = "KeyInput"
   frm.Controls.Add(lblKeyInput)
   '
   cboKeyInput = New ComboBox
   cboKeyInput.ForeColor = Color.Green
   ' Same "False"/"True" order as the other Boolean lists, relied on by
   ' cboKeyInput_SelectedIndexChanged.
   cboKeyInput.Items.AddRange(New Object() {"False", "True"})
   cboKeyInput.Location = New Point(ctlTemp.Width + 110 + 10, 107)
   cboKeyInput.Size = New Size(100, 21)
   cboKeyInput.SelectedItem = w.KeyInput.KeyInput
   If w.KeyInput.KeyInput = True Then
    cboKeyInput.SelectedText = "True"
   Else
    cboKeyInput.SelectedText = "False"
   End If
   frm.Controls.Add(cboKeyInput)
   AddHandler cboKeyInput.SelectedIndexChanged, AddressOf cboKeyInput_SelectedIndexChanged
   '
   'KeyDecrement
   '
   Dim lblKeyDecrement1 As Label = New Label
   lblKeyDecrement1.ForeColor = Color.Maroon
   lblKeyDecrement1.Left = ctlTemp.Width + 10
   lblKeyDecrement1.Top = 135
   lblKeyDecrement1.AutoSize = True
   lblKeyDecrement1.Text = "KeyDecrement"
   frm.Controls.Add(lblKeyDecrement1)
   '
   cboKeyDecrement = New ComboBox
   cboKeyDecrement.ForeColor = Color.Green
   cboKeyDecrement.Left = ctlTemp.Width + 110 + 10
   cboKeyDecrement.Top = 128
   cboKeyDecrement.Size = New Size(100, 21)
   ' Bound to every System.Windows.Forms.Keys name. The selection is set by text in frm_Load, so
   ' the key name must appear in this list.
   cboKeyDecrement.DataSource = System.Enum.GetValues(GetType(Keys))
   frm.Controls.Add(cboKeyDecrement)
   '
   'KeyIncrement
   '
   lblKeyIncrement = New Label
   lblKeyIncrement.Left = ctlTemp.Width + 10
   lblKeyIncrement.Top = 155
   lblKeyIncrement.AutoSize = True
   lblKeyIncrement.ForeColor = Color.Maroon
   lblKeyIncrement.Text = "KeyIncrement"
   frm.Controls.Add(lblKeyIncrement)
   '
   cboKeyIncrement = New ComboBox
   cboKeyIncrement.DataSource = System.Enum.GetValues(GetType(Keys))
   cboKeyIncrement.ForeColor = Color.Green
   cboKeyIncrement.Left = ctlTemp.Width + 110 + 10
   cboKeyIncrement.Top = 149
   cboKeyIncrement.Size = New Size(100, 21)
   frm.Controls.Add(cboKeyIncrement)
   '
   'Value
   '
   w.Value = ctlTemp.Value
   pl3 = New Label
   pl3.ForeColor = Color.Black
   pl3.AutoSize = True
   pl3.Left = ctlTemp.Width + 10
   pl3.Top = 175
   pl3.Text = "Value"
   frm.Controls.Add(pl3)
   '
   nudValue = New NumericUpDown
   nudValue.Left = ctlTemp.Width + 110 + 10
   nudValue.Top = 170
   nudValue.Width = 100
   nudValue.ForeColor = Color.Fuchsia
   ' A single digit, 0 to 9. Assigning ctlTemp.Value outside that range on the following lines
   ' throws.
   nudValue.Maximum = 9
   nudValue.Minimum = 0
   nudValue.Value = ctlTemp.Value
   frm.Controls.Add(nudValue)
   AddHandler nudValue.ValueChanged, AddressOf nudValue_ValueChanged
   AddHandler nudValue.LostFocus, AddressOf nudValue_LostFocus
   '
   'Language
   '
   w.Language = ctlTemp.Language
   lblLanguage = New Label
   lblLanguage.ForeColor = Color.Fuchsia
   lblLanguage.AutoSize = True
   lblLanguage.Left = ctlTemp.Width + 10
   lblLanguage.Top = 193
   lblLanguage.Text = "Language"
   frm.Controls.Add(lblLanguage)
   '
   cboLanguage = New ComboBox
   cboLanguage.ForeColor = Color.Blue
   ' English, Italian, Chinese is the index order that cboLanguage_SelectedIndexChanged maps as 0,
   ' 1 and anything else.
   cboLanguage.Items.AddRange(New Object() {"English", "Italian", "Chinese"})
   cboLanguage.Location = New Point(ctlTemp.Width + 110 + 10, 190)
   cboLanguage.Size = New Size(100, 21)
   ' The text set just below picks the visible entry that matches the current language.
   cboLanguage.SelectedItem = ctlTemp.Language
   If ctlTemp.Language = Led7.LocalLanguage.Italian Then
    cboLanguage.SelectedText = "Italian"
   ElseIf ctlTemp.Language = Led7.LocalLanguage.Chinese Then
    cboLanguage.SelectedText = "Chinese"
   Else
    cboLanguage.SelectedText = "English"
   End If
   frm.Controls.Add(cboLanguage)
   AddHandler cboLanguage.SelectedIndexChanged, AddressOf cboLanguage_SelectedIndexChanged
   '
   'BackgroundTransparent
   '
   w.BackgroundTransparent = ctlTemp.BackgroundTransparent
   pl1 = New Label
   pl1.ForeColor = Color.DarkBlue
   pl1.AutoSize = True
   pl1.Left = ctlTemp.Width + 10
   pl1.Top = 215
   pl1.Text = "BckgrndTransparent"
   frm.Controls.Add(pl1)
   '
   cboBackgroundTransparent = New ComboBox
   cboBackgroundTransparent.ForeColor = Color.DarkRed
   cboBackgroundTransparent.Items.AddRange(New Object() {"False", "True"})
   cboBackgroundTransparent.Location = New Point(ctlTemp.Width + 110 + 10, 211)
   cboBackgroundTransparent.Size = New Size(100, 21)
   cboBackgroundTransparent.SelectedItem = ctlTemp.BackgroundTransparent
   If ctlTemp.BackgroundTransparent = True Then
    cboBackgroundTransparent.SelectedText = "True"
   Else
    cboBackgroundTransparent.SelectedText = "False"
   End If
   frm.Controls.Add(cboBackgroundTransparent)
   AddHandler cboBackgroundTransparent.SelectedIndexChanged, AddressOf cboBackgroundTransparent_SelectedIndexChanged
   '
   'SetDefault button
   '
   btnSetDefault = New Button
   If ctlTemp.Language = Led7.LocalLanguage.Italian Then
    btnSetDefault.Text = "Proprietà di default"
   ElseIf ctlTemp.Language = Led7.LocalLanguage.Chinese Then
    btnSetDefault.Text = "缺省的特征"
   Else
    btnSetDefault.Text = "Set default properties"
   End If
   ' The default button sits below the last editor row, which starts at y = 211.
   btnSetDefault.Location = New Point(ctlTemp.Width + 11, 240)
   btnSetDefault.Size = New Size(210, 25)
   frm.Controls.Add(btnSetDefault)
   AddHandler btnSetDefault.Click, AddressOf btnSetDefault_Click
   '
   'show property's frame
   '
   frm.ShowDialog()
   '
   RemoveHandler frm.Load, AddressOf frm_Load
   '
   RemoveHandler cboBorder3DStyle.SelectedIndexChanged, AddressOf cboBorder3DStyle_SelectedIndexChanged
   ' Releasing the editor fields leaves them Nothing until the next wizard run creates new ones.
   cboBorder3DStyle = Nothing
   RemoveHandler lblLed7Color.Click, AddressOf lblLed7Color_Click
   lblLed7Color = Nothing
   RemoveHandler cboSegmentBackground.SelectedIndexChanged, AddressOf cboSegmentBackground_SelectedIndexChanged
   cboSegmentBackground = Nothing
   AddHandler nudSegmentSize.ValueChanged, AddressOf nudSegmentSize_ValueChanged
   AddHandler nudSegmentSize.LostFocus, AddressOf nudSegmentSize_LostFocus
   nudSegmentSize = Nothing
   RemoveHandler cboShowDecimalPoint.SelectedIndexChanged, AddressOf cboShowDecimalPoint_SelectedIndexChanged
   cboShowDecimalPoint = Nothing
   RemoveHandler cboKeyInput.SelectedIndexChanged, AddressOf cboKeyInput_SelectedIndexChanged
   RemoveHandler cboKeyDecrement.SelectedIndexChanged, AddressOf cboKeyDecrement_SelectedIndexChanged
   RemoveHandler cboKeyIncrement.SelectedIndexChanged, AddressOf cboKeyIncrement_SelectedIndexChanged
   RemoveHandler nudValue.ValueChanged, AddressOf nudValue_ValueChanged
   RemoveHandler nudValue.LostFocus, AddressOf nudValue_LostFocus
   nudValue = Nothing
   RemoveHandler cboLanguage.SelectedIndexChanged, AddressOf cboLanguage_SelectedIndexChanged
   cboLanguage = Nothing
   RemoveHandler cboBackgroundTransparent.SelectedIndexChanged, AddressOf cboBackgroundTransparent_SelectedIndexChanged
   cboBackgroundTransparent = Nothing
   RemoveHandler w.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf Me.txtImageClick)
   RemoveHandler w.KeyDown, New KeyEventHandler(AddressOf Me.txtImageKeyDown)
   RemoveHandler w.KeyUp, New KeyEventHandler(AddressOf Me.txtKeyUp)
   '
   'Reimpostazione di un controllo con le proprieta nuove
   '
   txtAppearance(w.Appearance)
   ' Value and KeyInput are pushed from the preview, so the host records what was shown there.
   txtValue(w.Value)
   txtKeyInput(w.KeyInput)
   txtLanguage(ctlTemp.Language)
   txtBackgroundTransparent(ctlTemp.BackgroundTransparent)
   ' Language and BackgroundTransparent are taken from ctlTemp, because their handlers already
   ' wrote them to the designed control during the dialog.
   ctlTemp.Refresh()
   ' Disposing the form also disposes the preview and the editors it contains.
   frm.Dispose()
   frm = Nothing
   '
   ctl = Nothing
   '
  End Sub

  ''' <summary>
  ''' Parses the selected name into a Border3DStyle value, converts that to an Integer and then to a
  ''' String, and the implicit conversion turns it back when it is assigned. The write goes to the
  ''' designed control, not to the preview.
  ''' </summary>
  Sub cboBorder3DStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
   Dim w As Led7
   w = Me.Control
   w.Appearance.Border3DStyle = CInt([Enum].Parse(GetType(Border3DStyle), Me.cboBorder3DStyle.SelectedValue.ToString, True)).ToString
  End Sub

  ''' <summary>
  ''' Opens a full colour dialog seeded with the preview's segment colour. Only OK writes the new
  ''' colour to the preview and to the clicked label; Cancel leaves both unchanged.
  ''' </summary>
  Sub lblLed7Color_Click(ByVal sender As Object, ByVal e As System.EventArgs)
   Dim cdlTemp As New ColorDialog
   'Set the FullOpen property to true, so the dialog box shows
   'the custom colors area by default
   cdlTemp.FullOpen = True
   With cdlTemp
    'Set the current color to the segment color
    .Color = Me.ctl.Appearance.Led7Color
    'Display the color dialog
    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
     'Change the segment color to the selected color
     Me.ctl.Appearance.Led7Color = .Color
     'Change the back color of the label to the selected color
     sender.backcolor = .Color
    End If
   End With
   cdlTemp.Dispose()
   cdlTemp = Nothing
  End Sub

  ''' <summary>
  ''' Index 0 sets False and any other index sets True, including -1, the index when nothing is
  ''' selected.
  ''' </summary>
  Sub cboSegmentBackground_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
   If sender.SelectedIndex = 0 Then
    ctl.Appearance.SegmentBackground = False
   Else
    ctl.Appearance.SegmentBackground = True
   End If
  End Sub

  ''' <summary>
  ''' Writes the spinner value straight into the preview's segment size, so the preview follows each
  ''' step.
  ''' </summary>
  Sub nudSegmentSize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
   ctl.Appearance.SegmentSize = sender.Value
  End Sub

  ''' <summary>
  ''' Writes the same value again when focus leaves, so a repeat assignment must stay harmless.
  ''' </summary>
  Sub nudSegmentSize_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
   ctl.Appearance.SegmentSize = sender.Value
  End Sub

  ''' <summary>
  ''' Same index mapping as the segment background list: 0 gives False and anything else gives True.
  ''' </summary>
  Sub cboShowDecimalPoint_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
   If sender.SelectedIndex = 0 Then
    ctl.Appearance.ShowDecimalPoint = False
   Else
    ctl.Appearance.ShowDecimalPoint = True
   End If
  End Sub

  Sub cboKeyInput_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
   '
   'if False is selected, key input is disabled on the Led7
   '
   If sender.SelectedIndex = 0 Then
    ctl.KeyInput.KeyInput = False
   Else
    ctl.KeyInput.KeyInput = True
   End If
  End Sub

  ''' <summary>
  ''' Parses the key name into its Keys value and writes it, through an Integer and a String, to the
  ''' designed control's KeyInput.
  ''' </summary>
  Sub cboKeyDecrement_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
   Dim w As Led7
   w = Me.Control
   w.KeyInput.KeyDecrement = CInt([Enum].Parse(GetType(Keys), Me.cboKeyDecrement.SelectedValue.ToString, True)).ToString
  End Sub

  ''' <summary>
  ''' Same conversion as for the decrement key, applied to the increment key of the designed
  ''' control.
  ''' </summary>
  Sub cboKeyIncrement_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
   Dim w As Led7
   w = Me.Control
   w.KeyInput.KeyIncrement = CInt([Enum].Parse(GetType(Keys), Me.cboKeyIncrement.SelectedValue.ToString, True)).ToString
  End Sub

  ''' <summary>
  ''' The digit is written to both the designed control and the preview so the two agree while the
  ''' dialog is open.
  ''' </summary>
  Sub nudValue_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
   Dim w As Led7
   w = Me.Control
   w.Value = sender.Value
   ctl.Value = sender.Value
  End Sub

  Sub nudValue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
   Dim w As Led7
   w = Me.Control
   w.Value = sender.Value
   ctl.Value = sender.Value
  End Sub

  ''' <summary>
  ''' Current key and border choices are selected by text once the form loads, after the
  ''' DataSource-bound lists have been filled; only then are the lists hooked, so their filling
  ''' writes nothing into the control.
  ''' </summary>
  Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs)
   Dim w As Led7
   w = Me.Control
   ' Setting Text picks the list entry whose text matches the current value's name.
   cboKeyIncrement.Text = w.KeyInput.KeyIncrement.ToString
   cboKeyDecrement.Text = w.KeyInput.KeyDecrement.ToString
   cboBorder3DStyle.Text = w.Appearance.Border3DStyle.ToString
   AddHandler cboBorder3DStyle.SelectedIndexChanged, AddressOf cboBorder3DStyle_SelectedIndexChanged
   AddHandler cboKeyDecrement.SelectedIndexChanged, AddressOf cboKeyDecrement_SelectedIndexChanged
   AddHandler cboKeyIncrement.SelectedIndexChanged, AddressOf cboKeyIncrement_SelectedIndexChanged
  End Sub

  ''' <summary>
  ''' Seeds a font dialog with the preview's font and colour, then copies the dialog's font and
  ''' colour back to the preview and to lblFontLed7. The label caption becomes the font name
  ''' followed by its size, for example "Arial - 12".
  ''' </summary>
  Sub lblFontLed7_Click(ByVal sender As Object, ByVal e As System.EventArgs)
   Dim dlgFontLed7 As New FontDialog
   dlgFontLed7.Font = ctl.Font
   dlgFontLed7.ShowColor = True
   dlgFontLed7.Color = ctl.ForeColor

   dlgFontLed7.ShowDialog()

   ctl.Font = dlgFontLed7.Font
   ctl.ForeColor = dlgFontLed7.Color

   lblFontLed7.ForeColor = dlgFontLed7.Color
   lblFontLed7.Text = ctl.Font.Name & " - " & ctl.Font.Size

   dlgFontLed7.Dispose() : dlgFontLed7 = Nothing
  End Sub

  ''' <summary>
  ''' Writes the chosen language to both the preview and the designed control: index 0 is English, 1
  ''' is Italian, and any other index, including -1, is Chinese.
  ''' </summary>
  Sub cboLanguage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
   Dim w As Led7

   w = Me.Control
   If sender.SelectedIndex = 0 Then
    ctl.Language = Led7.LocalLanguage.English
    w.Language = Led7.LocalLanguage.English
   ElseIf sender.SelectedIndex = 1 Then
    ctl.Language = Led7.LocalLanguage.Italian
    w.Language = Led7.LocalLanguage.Italian
   Else
    ctl.Language = Led7.LocalLanguage.Chinese
    w.Language = Led7.LocalLanguage.Chinese
   End If

  End Sub

  ''' <summary>
  ''' Writes the transparency choice to both the preview and the designed control; index 0 gives
  ''' False and any other index gives True.
  ''' </summary>
  Sub cboBackgroundTransparent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
   Dim w As Led7

   w = Me.Control
   If sender.SelectedIndex = 0 Then
    Me.ctl.BackgroundTransparent = False
    w.BackgroundTransparent = False
   Else
    Me.ctl.BackgroundTransparent = True
    w.BackgroundTransparent = True
   End If
  End Sub

  ''' <summary>
  ''' Resets the preview, the designed control and every editor to one set of defaults. Setting an
  ''' editor's Text or SelectedIndex can raise its change handler, which writes the same value
  ''' again. Language and transparency go through the notify helpers, so the host records those two
  ''' at once rather than when the wizard closes.
  ''' </summary>
  Sub btnSetDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs)
   Dim w As Led7

   ' The caption is set to English whatever the control's language.
   sender.Text = "Set default properties"
   w = Me.Control
   ctl.Appearance.Border3DStyle = Border3DStyle.Adjust
   w.Appearance.Border3DStyle = Border3DStyle.Adjust
   cboBorder3DStyle.Text = "Adjust"
   ctl.Appearance.Led7Color = Color.Red
   w.Appearance.Led7Color = Color.Red
   lblLed7Color.BackColor = Color.Red
   ctl.Appearance.SegmentBackground = True
   w.Appearance.SegmentBackground = True
   cboSegmentBackground.Text = "True"
   ctl.Appearance.SegmentSize = 15
   w.Appearance.SegmentSize = 15
   nudSegmentSize.Value = 15
   ctl.Appearance.ShowDecimalPoint = False
   w.Appearance.ShowDecimalPoint = False
   cboShowDecimalPoint.Text = "False"
   ctl.KeyInput.KeyInput = True
   w.KeyInput.KeyInput = True
   cboKeyInput.Text = "True"
   ctl.KeyInput.KeyDecrement = Led7KeyInput.Keys.PageDown
   w.KeyInput.KeyDecrement = Led7KeyInput.Keys.PageDown
   cboKeyDecrement.Text = "PageDown"
   ctl.KeyInput.KeyIncrement = Led7KeyInput.Keys.PageUp
   w.KeyInput.KeyIncrement = Led7KeyInput.Keys.PageUp
   cboKeyIncrement.Text = "PageUp"
   ctl.Value = 8
   w.Value = 8
   nudValue.Value = 8
   ' The helper changes the designed control first. Setting SelectedIndex to 0 on the next line
   ' then brings the preview to English through cboLanguage_SelectedIndexChanged.
   txtLanguage(0)
   cboLanguage.SelectedIndex = 0
   txtBackgroundTransparent(False)
   cboBackgroundTransparent.SelectedIndex = 0
   ' Only the preview's back colour changes here.
   ctl.BackColor = Color.Transparent
   ctl.Refresh()
  End Sub

  ''' <summary>
  ''' A mouse release ends any key-driven change and repaints the preview.
  ''' </summary>
  Private Sub txtImageClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
   InUse = False
   sender.invalidate()
  End Sub

  ''' <summary>
  ''' When key input is enabled, the increment key adds Increment and the decrement key subtracts
  ''' it, clamped to Max and Min. With Value 8, Increment 1 and Max 9, one press gives 9 and further
  ''' presses stay at 9. Every member is reached by late binding through sender.
  ''' </summary>
  Private Sub txtImageKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

   If sender.KeyInput.KeyInput = True Then
    If e.KeyCode = sender.KeyInput.KeyIncrement Then
     InUse = True
     ' The sum is checked before it is assigned, so Value never goes past Max.
     If (sender.Values.Value + sender.KeyInput.Increment) <= sender.Values.Max Then
      sender.Values.Value = sender.Values.Value + sender.KeyInput.Increment
     Else
      sender.Values.Value = sender.Values.Max
     End If
    ElseIf e.KeyCode = sender.KeyInput.KeyDecrement Then
     InUse = True
     ' The same check at the bottom keeps Value from going below Min.
     If (sender.Values.Value - sender.KeyInput.Increment) >= sender.Values.Min Then
      sender.Values.Value = sender.Values.Value - sender.KeyInput.Increment
     Else
      sender.Values.Value = sender.Values.Min
     End If
    End If
   End If
  End Sub

  ''' <summary>
  ''' Releasing a key ends the change and repaints the preview.
  ''' </summary>
  Private Sub txtKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
   InUse = False
   sender.invalidate()
  End Sub
 End Class
End Namespace
