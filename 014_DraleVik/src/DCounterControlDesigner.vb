' Supplies the design-time behaviour of the DCounter control: designer verbs whose captions follow
' the control's Language, an About box painted by hand, a registration dialog that writes values
' to a file and to the registry, and a property wizard. The wizard builds a second DCounter as a
' live preview and binds editor controls to it. Some edits go straight into the designed control,
' and others reach it through the Set* helpers when the dialog closes. Those helpers wrap each
' assignment in RaiseComponentChanging and RaiseComponentChanged so the design host records it.
' Class fields (frm, frmPtr, dcc and the editor controls) carry dialog state from the method that
' opens a modal form to that form's event handlers, and most are cleared once it closes.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Imports DraleVik
Imports Microsoft.Win32
Imports System.IO
Imports System.Reflection


Namespace DraleVik
''' <summary>
''' Control designer for DCounter. Every method casts MyBase.Control to DCounter with CType, so this
''' designer only works when attached to that control type; any other component makes each cast
''' throw.
''' </summary>
<Designer("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(DCounterControlDesigner))> _
Friend Class DCounterControlDesigner
    Inherits ControlDesigner

    'To declare the About Form:
    Public frmPtr As Form
    ' LinkLabel to the on-line page:
    Private lnkLabel_dralevik_com As LinkLabel
    'The code insertion Form:
    Dim frm As Form
    'To insert the user name:
    Dim TXT_Utente As New TextBox
    'To insert the registration code:
    Dim TXT_Res As New TextBox
    'To call the editor for the Border3DStyle property:
    Dim CBO_Border3DStyle As ComboBox
    'To call the editor for the DCounterColor property:
    Dim LBL_DCounterColor As Label
    'To call the editor for the property SegmentBackground:
    Dim CBO_SegmentBackground As ComboBox
    'To call the editor for the property SegmentSize.
    Dim NUD_SegmentSize As NumericUpDown
    Dim CBO_BackColor As ComboBox
    ''' <summary>
    ''' Wizard editors created in InitProperties. The handlers for nudIncrement, cboKeyInput,
    ''' nudValue, cboLanguage, cboBackgroundTransparent and cboSigned read their value through
    ''' sender. cboKeyDecrement, cboKeyIncrement and the reset button reach the editors through
    ''' these fields, so those fields must still hold the open dialog's controls when the handlers
    ''' fire.
    ''' </summary>
    Dim nudIncrement As NumericUpDown
    Dim cboKeyIncrement As ComboBox
    Dim cboKeyDecrement As ComboBox
    Dim cboKeyInput As ComboBox
    Dim nudValue As NumericUpDown
    Dim cboLanguage As ComboBox
    Dim cboBackgroundTransparent As ComboBox
    Dim cboSigned As ComboBox
    Dim txtFormat As TextBox
    'To call the editor for the BackColor property:
    Dim LBL_BackColor As Label
    ''' <summary>
    ''' The wizard's preview DCounter. InitProperties assigns it before attaching any handler and
    ''' sets it to Nothing after the dialog closes, so every handler that touches dcc assumes the
    ''' wizard is open.
    ''' </summary>
    Dim dcc As DCounter

    ''' <summary>
    ''' Filled from the preview's client rectangle in InitProperties and rounded with CInt, which
    ''' rounds halves to even: a 150-pixel-wide preview gives ThumbWidth 38 (150 / 4 = 37.5) and
    ''' ThumbThird 75.
    ''' </summary>
    Dim BLD_ThumbWidth As Single
    Dim BLD_ThumbThird As Single
    Dim BLD_ThumbHeight As Single
    Dim BLD_SliderWidth As Single
    Dim BLD_SliderHeight As Single

    ''' <summary>
    ''' dcc_KeyDown sets this to True, and the preview's KeyUp and MouseUp handlers set it back to
    ''' False, so it is True only between a key press on the preview and the next release.
    ''' </summary>
    Dim Blnx As Boolean

    ''' <summary>
    ''' Bound to the ANSI entry point of the shell. The mail, site and buy handlers pass the
    ''' sender's window handle and the verb open, so the shell launches whatever program is
    ''' registered for the mailto or http target.
    ''' </summary>
    Public Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Long

    ''' <summary>
    ''' Rebuilt on every read, so a change to Language shows in the captions the next time the
    ''' designer asks for verbs. The order is wizard, defaults, the optional register verb, then
    ''' About. Each verb is bound to a handler with the (sender, e) signature that DesignerVerb
    ''' requires.
    ''' </summary>
    Public Overrides ReadOnly Property Verbs() As System.ComponentModel.Design.DesignerVerbCollection
        Get
            Dim strAbout As String
            Dim verbList As New DesignerVerbCollection
            ' frm_Paint draws Varie.NomeControllo as the large title. The About box is opened from
            ' this list, so the name is already set before that box first paints.
            Varie.NomeControllo = "DCounter"
            Dim strWizard As String
            Dim strDefault As String
            Dim strReg As String
            ' This local shadows the dcc field, so building the verb list never reads or changes
            ' the wizard's preview.
            Dim dcc As DCounter = CType(MyBase.Control, DCounter)
            ' Italian and Chinese get their own captions, and any other Language value falls
            ' through to the English set.
            If dcc.Language = DCounter.LocalLanguage.Italian Then
                strWizard = "Wizard"
                strDefault = "Proprietà di default"
                strReg = "Registrazione"
                strAbout = "Informazione su..."
            Else
                If dcc.Language = DCounter.LocalLanguage.Chinese Then
                    strWizard = "特性的公式化"
                    strDefault = "缺省的特征"
                    strReg = "记数器"
                    strAbout = "关于"
                Else
                    strWizard = "Wizard"
                    strDefault = "Set default properties"
                    strReg = "Register"
                    strAbout = "About"
                End If
            End If
            verbList.Add(New DesignerVerb(strWizard, AddressOf Me.InitProperties))
            verbList.Add(New DesignerVerb(strDefault, AddressOf Me.SetDefaultProperties))

            ' The register verb is added for every Varie.cl value except 2. cmdOK_Click sets 2
            ' after a matching name, so the verb disappears on the next read of Verbs.
            If Varie.cl <> 2 Then
                ' se la copia è da valutazione o completamente scaduta
                ' allora mostra il verbo per la registrazione
                verbList.Add(New DesignerVerb(strReg, AddressOf Me.InserireCodice))
            End If

            verbList.Add(New DesignerVerb(strAbout, AddressOf Me.frmAbout))
            Return verbList
        End Get
    End Property

    ''' <summary>
    ''' Builds a borderless 620 by 351 About form. It has a 250-pixel image on the left, a logo and
    ''' a mail link to its right, text painted by frm_Paint, and a second link only for Varie.cl
    ''' values 1 and -1. A click on the form or on either picture, or any key, closes it. When
    ''' ShowDialog returns, the method detaches the handlers and releases the images, form, streams
    ''' and fonts.
    ''' </summary>
    Public Sub frmAbout(ByVal sender As Object, ByVal e As EventArgs)
        Dim asa As System.Reflection.Assembly
        Dim key1 As System.IO.Stream
        Dim key2 As System.IO.Stream
        Dim filename As String
        Dim filename2 As String
        Dim fontAbout As System.Drawing.Font

        Dim frm As New Form
        Dim lnkLabel_info_dralevik_com As LinkLabel
        Dim PicBx As New PictureBox
        Dim PicBx1 As PictureBox
        frm.Text = "About DCounter control"
        frm.Width = 620
        frm.Height = 351
        ' KeyPreview sends key events to the form before the focused child control, which lets
        ' frm_KeyDown close the box even while a link label has focus.
        frm.KeyPreview = True
        frm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        frm.StartPosition = Windows.Forms.FormStartPosition.CenterScreen

        ' Both images are loaded from resources embedded in the executing assembly.
        ' GetManifestResourceStream returns Nothing when the name matches no resource, and New
        ' Bitmap would then throw.
        asa = Assembly.GetExecutingAssembly()

        filename = "DraleVik.About.gif"
        key1 = asa.GetManifestResourceStream(filename)

        PicBx.Width = 250
        PicBx.Height = 350
        PicBx.Top = 1
        PicBx.Left = 1
        ' The Bitmap is built directly on the resource stream. GDI+ needs such a stream to stay
        ' open for the bitmap's lifetime, which is why key1 and key2 are closed only after both
        ' images have been disposed.
        PicBx.Image = New Bitmap(key1)
        frm.Controls.Add(PicBx)
        ' Published before ShowDialog because frm1_Click and PicBx1_Click receive a picture box as
        ' sender and can only reach the form through this field.
        frmPtr = frm
        AddHandler PicBx.Click, AddressOf frm1_Click
        PicBx1 = New PictureBox
        filename2 = "DraleVik.Logo.gif"
        key2 = asa.GetManifestResourceStream(filename2)

        PicBx1.Width = 46
        PicBx1.Height = 45
        PicBx1.Top = 35
        PicBx1.Left = 280
        PicBx1.Image = New Bitmap(key2)
        PicBx1.Refresh()
        frm.Controls.Add(PicBx1)
        AddHandler PicBx1.Click, AddressOf PicBx1_Click

        lnkLabel_info_dralevik_com = New LinkLabel
        fontAbout = New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Point)
        lnkLabel_info_dralevik_com.Font = fontAbout
        lnkLabel_info_dralevik_com.Text = "info@countercontrols.example"
        lnkLabel_info_dralevik_com.AutoSize = True
        lnkLabel_info_dralevik_com.Top = 190
        ' Centres the link across the form width plus the 250-pixel image width. AutoSize has
        ' already measured the label, so a label 270 pixels wide gets Left = (620 + 250 - 270) / 2
        ' = 300.
        lnkLabel_info_dralevik_com.Left = CInt((frm.Width + 250 - lnkLabel_info_dralevik_com.Width) / 2)
        lnkLabel_info_dralevik_com.LinkColor = Color.Blue
        lnkLabel_info_dralevik_com.ActiveLinkColor = System.Drawing.Color.Red
        frm.Controls.Add(lnkLabel_info_dralevik_com)
        AddHandler frm.Paint, AddressOf frm_Paint
        AddHandler frm.Click, AddressOf frm_Click
        AddHandler frm.KeyDown, AddressOf frm_KeyDown
        AddHandler lnkLabel_info_dralevik_com.Click, AddressOf lnkLabel_info_dralevik_com_Click

        ' The second link is given no position here. frm_Paint sets its Top and Left on every
        ' paint, next to the prompt it draws for the current language.
        If Varie.cl = 1 Or Varie.cl = -1 Then
            lnkLabel_dralevik_com = New LinkLabel
            Dim fontAbout1 As New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Point)
            lnkLabel_dralevik_com.Font = fontAbout1
            lnkLabel_dralevik_com.Text = "www.countercontrols.example"
            lnkLabel_dralevik_com.AutoSize = True

            lnkLabel_dralevik_com.LinkColor = Color.Blue
            lnkLabel_dralevik_com.ActiveLinkColor = System.Drawing.Color.Red
            AddHandler lnkLabel_dralevik_com.Click, AddressOf lnkLabel_dralevik_com_Click
            frm.Controls.Add(lnkLabel_dralevik_com)
        End If
        ' ShowDialog blocks until one of the close handlers runs, so every line after it is
        ' cleanup for this call.
        frm.ShowDialog()
        RemoveHandler frm.Paint, AddressOf frm_Paint
        RemoveHandler frm.Click, AddressOf frm_Click
        RemoveHandler frm.KeyDown, AddressOf frm_KeyDown
        RemoveHandler PicBx.Click, AddressOf frm1_Click
        RemoveHandler PicBx1.Click, AddressOf PicBx1_Click
        RemoveHandler lnkLabel_info_dralevik_com.Click, AddressOf lnkLabel_info_dralevik_com_Click
        PicBx.Image.Dispose()
        PicBx1.Image.Dispose()
        frm.Dispose()
        key1.Close()
        key2.Close()
        fontAbout.Dispose()
        fontAbout = Nothing
        frm = Nothing
        lnkLabel_info_dralevik_com = Nothing
        ' This must repeat the test used at creation: for other values this call never created
        ' lnkLabel_dralevik_com, so its handler and font cannot be released.
        If Varie.cl = 1 Or Varie.cl = -1 Then
            RemoveHandler lnkLabel_dralevik_com.Click, AddressOf lnkLabel_dralevik_com_Click
            ' The font created as fontAbout1 is reachable only through the label, because that
            ' local went out of scope when the If block ended.
            lnkLabel_dralevik_com.Font.Dispose()
            lnkLabel_dralevik_com = Nothing
        End If
        PicBx = Nothing
        key1 = Nothing
        frmPtr = Nothing

    End Sub

    ''' <summary>
    ''' Paints the About text on each Paint event, using a Graphics from CreateGraphics rather than
    ''' e.Graphics and disposing it at the end. Each string is drawn three times: white one pixel up
    ''' and left, dark gray one pixel down and right, then the colour at the nominal point, which
    ''' gives a raised look. Language and Varie.cl choose which trial or expiry lines appear and
    ''' where lnkLabel_dralevik_com is placed.
    ''' </summary>
    Private Sub frm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim size As Single

        Dim fontdcaboutmainLBL As System.Drawing.Font
        Dim fontdcaboutsmallLBL As System.Drawing.Font
        Dim fontdcaboutcontrolnameLBL As System.Drawing.Font
        Dim fontdcsmallerLBL As System.Drawing.Font

        Dim dc As DCounter = CType(MyBase.Control, DCounter)

        Dim msg As String
        msg = "FenteTro Tools™1.91"
        Dim grfx As System.Drawing.Graphics
        ' sender is declared As Object, so CreateGraphics is called late bound. That only compiles
        ' with Option Strict off, which the Click and KeyDown handlers rely on as well.
        grfx = sender.CreateGraphics()
        fontdcaboutmainLBL = New Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Point)
        ' Positions are written as 250 plus an offset because the image covers the left 250
        ' pixels; here 327 is the highlight, 329 the shadow and 328 the blue text.
        grfx.DrawString(msg, fontdcaboutmainLBL, Brushes.White, 250 + 77, 41)
        grfx.DrawString(msg, fontdcaboutmainLBL, Brushes.DarkGray, 250 + 79, 43)
        grfx.DrawString(msg, fontdcaboutmainLBL, Brushes.Blue, 250 + 78, 42)
        fontdcaboutmainLBL.Dispose()
        fontdcaboutmainLBL = Nothing

        fontdcaboutsmallLBL = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
        grfx.DrawString("All rights reserved", fontdcaboutsmallLBL, Brushes.White, 250 + 111, 74)
        grfx.DrawString("All rights reserved", fontdcaboutsmallLBL, Brushes.DarkGray, 250 + 113, 76)
        grfx.DrawString("All rights reserved", fontdcaboutsmallLBL, Brushes.Black, 250 + 112, 75)
        fontdcaboutsmallLBL.Dispose()
        fontdcaboutsmallLBL = Nothing
        fontdcaboutcontrolnameLBL = New Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Point)
        ' Centres the control name in the 370 pixels to the right of the image: a name measuring
        ' 210 pixels starts at 250 + (370 - 210) / 2 = 330.
        size = 250 + (370 - grfx.MeasureString(Varie.NomeControllo, fontdcaboutcontrolnameLBL).Width) / 2
        grfx.DrawString(Varie.NomeControllo, fontdcaboutcontrolnameLBL, Brushes.White, size, 109)
        grfx.DrawString(Varie.NomeControllo, fontdcaboutcontrolnameLBL, Brushes.DarkGray, size + 2, 111)
        grfx.DrawString(Varie.NomeControllo, fontdcaboutcontrolnameLBL, Brushes.Brown, size + 1, 110)
        fontdcaboutcontrolnameLBL.Dispose()
        fontdcaboutcontrolnameLBL = Nothing

        fontdcsmallerLBL = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
        grfx.DrawString("Copyright © 2007", fontdcsmallerLBL, Brushes.White, 250 + 117, 159)
        grfx.DrawString("Copyright © 2007", fontdcsmallerLBL, Brushes.DarkGray, 250 + 119, 161)
        grfx.DrawString("Copyright © 2007", fontdcsmallerLBL, Brushes.Red, 250 + 118, 160)
        fontdcsmallerLBL.Dispose()
        fontdcsmallerLBL = Nothing

        ' The Language branches must cover the same cl values as frmAbout, because each branch
        ' moves lnkLabel_dralevik_com, which exists only for cl 1 or -1.
        If dc.Language = DCounter.LocalLanguage.Italian Then
            If Varie.cl = 1 Then
                Dim fontdctypoLBL As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Point)
                grfx.DrawString("Copia di valutazione", fontdctypoLBL, Brushes.White, 300, 235)
                grfx.DrawString("Copia di valutazione", fontdctypoLBL, Brushes.DarkGray, 302, 237)
                grfx.DrawString("Copia di valutazione", fontdctypoLBL, Brushes.Crimson, 301, 236)
                fontdctypoLBL.Dispose()
                fontdctypoLBL = Nothing

                Dim fontdcremindLBL As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                Dim quantaval As String
                ' The days left are DateDiff in whole days from today, after Varie.Data_in_ITA, to
                ' the date GetReg returns for scdnz. If that date is 12 days ahead the line reads
                ' 12, and a date already past gives a negative number.
                quantaval = CStr(DateDiff(DateInterval.Day, CDate(Varie.Data_in_ITA(Now)), CDate(GetReg("scdnz"))))
                grfx.DrawString("Ti rimangono " & quantaval & " giorni di prova", fontdcremindLBL, Brushes.White, 313, 270)
                grfx.DrawString("Ti rimangono " & quantaval & " giorni di prova", fontdcremindLBL, Brushes.DarkGray, 315, 272)
                grfx.DrawString("Ti rimangono " & quantaval & " giorni di prova", fontdcremindLBL, Brushes.Black, 314, 271)
                grfx.DrawString("Acquista la licenza presso:", fontdcremindLBL, Brushes.White, 264, 295)
                grfx.DrawString("Acquista la licenza presso:", fontdcremindLBL, Brushes.DarkGray, 266, 297)
                grfx.DrawString("Acquista la licenza presso:", fontdcremindLBL, Brushes.Purple, 265, 296)
                ' The link moves onto the row of the purchase prompt at y 295. Its Left is 284
                ' plus the measured width of a prompt string in the same 15-point font.
                lnkLabel_dralevik_com.Top = 295
                lnkLabel_dralevik_com.Left = 284 + grfx.MeasureString("Buys the licence near:", fontdcremindLBL).Width
                fontdcremindLBL.Dispose()
                fontdcremindLBL = Nothing
            End If
            If Varie.cl = -1 Then
                Dim fontdctypoLBL As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Point)
                grfx.DrawString("LA TUA LICENZA E' SCADUTA", fontdctypoLBL, Brushes.White, 250 + 35, 265)
                grfx.DrawString("LA TUA LICENZA E' SCADUTA", fontdctypoLBL, Brushes.DarkGray, 250 + 37, 267)
                grfx.DrawString("LA TUA LICENZA E' SCADUTA", fontdctypoLBL, Brushes.Black, 250 + 36, 266)
                fontdctypoLBL.Dispose()
                fontdctypoLBL = Nothing

                Dim fontdcremindLBL As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                grfx.DrawString("Acquista la licenza presso:", fontdcremindLBL, Brushes.White, 264, 295)
                grfx.DrawString("Acquista la licenza presso:", fontdcremindLBL, Brushes.DarkGray, 266, 297)
                grfx.DrawString("Acquista la licenza presso:", fontdcremindLBL, Brushes.Purple, 265, 296)
                lnkLabel_dralevik_com.Top = 295
                lnkLabel_dralevik_com.Left = 284 + grfx.MeasureString("Buys the licence near:", fontdcremindLBL).Width
                fontdcremindLBL.Dispose()
                fontdcremindLBL = Nothing
            End If
        Else
            If dc.Language = DCounter.LocalLanguage.Chinese Then


                If Varie.cl = 1 Then
                    Dim fontdctypoLBL As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Point)
                    grfx.DrawString("评估拷贝", fontdctypoLBL, Brushes.White, 250 + 118, 235)
                    grfx.DrawString("评估拷贝", fontdctypoLBL, Brushes.DarkGray, 250 + 120, 237)
                    grfx.DrawString("评估拷贝", fontdctypoLBL, Brushes.Crimson, 250 + 119, 236)
                    fontdctypoLBL.Dispose()
                    fontdctypoLBL = Nothing

                    Dim fontdcremindLBL As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                    Dim quantaval As String
                    quantaval = CStr(DateDiff(DateInterval.Day, CDate(Varie.Data_in_ITA(Now)), CDate(GetReg("scdnz")).Date))
                    grfx.DrawString("他们保留 " & quantaval & " 几天测试", fontdcremindLBL, Brushes.White, 250 + 92, 270)
                    grfx.DrawString("他们保留 " & quantaval & " 几天测试", fontdcremindLBL, Brushes.DarkGray, 250 + 94, 272)
                    grfx.DrawString("他们保留 " & quantaval & " 几天测试", fontdcremindLBL, Brushes.Black, 250 + 93, 271)
                    fontdcremindLBL.Dispose()
                    fontdcremindLBL = Nothing

                    Dim fontdcbuyLBL As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                    grfx.DrawString("买执照近 :", fontdcbuyLBL, Brushes.White, 250 + 66, 295)
                    grfx.DrawString("买执照近 :", fontdcbuyLBL, Brushes.DarkGray, 250 + 68, 297)
                    grfx.DrawString("买执照近 :", fontdcbuyLBL, Brushes.Purple, 250 + 67, 296)
                    lnkLabel_dralevik_com.Top = 295
                    ' For Chinese the prompt starts near 250 + 67 and the link is placed 250 + 70
                    ' + the measured prompt width + 10; a prompt measuring 90 pixels puts the link
                    ' at 420.
                    lnkLabel_dralevik_com.Left = 250 + 70 + grfx.MeasureString("买执照近 :", fontdcbuyLBL).Width + 10
                    fontdcbuyLBL.Dispose()
                    fontdcbuyLBL = Nothing
                End If


                If Varie.cl = -1 Then
                    Dim fontdctypoLBL As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Point)
                    grfx.DrawString("您的执照到期", fontdctypoLBL, Brushes.White, 250 + 102, 265)
                    grfx.DrawString("您的执照到期", fontdctypoLBL, Brushes.DarkGray, 250 + 104, 267)
                    grfx.DrawString("您的执照到期", fontdctypoLBL, Brushes.Black, 250 + 103, 266)
                    fontdctypoLBL.Dispose()
                    fontdctypoLBL = Nothing

                    Dim fontdcremindLBL As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)

                    grfx.DrawString("买执照近:", fontdcremindLBL, Brushes.White, 250 + 66, 295)
                    grfx.DrawString("买执照近:", fontdcremindLBL, Brushes.DarkGray, 250 + 68, 297)
                    grfx.DrawString("买执照近:", fontdcremindLBL, Brushes.Purple, 250 + 67, 296)

                    lnkLabel_dralevik_com.Top = 295
                    ' Same placement rule as the trial branch, measured on this branch's prompt
                    ' string, so the link follows the width of the text just drawn.
                    lnkLabel_dralevik_com.Left = 250 + 70 + grfx.MeasureString("买执照近:", fontdcremindLBL).Width + 10
                    fontdcremindLBL.Dispose()
                    fontdcremindLBL = Nothing
                End If
            Else
                If Varie.cl = 1 Then
                    Dim fontdctypoLBL As New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Point)
                    grfx.DrawString("Evaluation copy", fontdctypoLBL, Brushes.White, 250 + 75, 235)
                    grfx.DrawString("Evaluation copy", fontdctypoLBL, Brushes.DarkGray, 250 + 77, 237)
                    grfx.DrawString("Evaluation copy", fontdctypoLBL, Brushes.Crimson, 250 + 76, 236)
                    fontdctypoLBL.Dispose()
                    fontdctypoLBL = Nothing

                    Dim fontdcremindLBL As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                    Dim quantaval As String
                    quantaval = CStr(DateDiff(DateInterval.Day, CDate(Varie.Data_in_ITA(Now)), CDate(GetReg("scdnz"))))
                    grfx.DrawString("They remain " & quantaval & " days of test", fontdcremindLBL, Brushes.White, 250 + 75, 270)
                    grfx.DrawString("They remain " & quantaval & " days of test", fontdcremindLBL, Brushes.DarkGray, 250 + 77, 272)
                    grfx.DrawString("They remain " & quantaval & " days of test", fontdcremindLBL, Brushes.Black, 250 + 76, 271)
                    fontdcremindLBL.Dispose()
                    fontdcremindLBL = Nothing

                    Dim fontdcbuyLBL As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                    grfx.DrawString("Buys the licence near:", fontdcbuyLBL, Brushes.White, 250 + 36, 295)
                    grfx.DrawString("Buys the licence near:", fontdcbuyLBL, Brushes.DarkGray, 250 + 38, 297)
                    grfx.DrawString("Buys the licence near:", fontdcbuyLBL, Brushes.Purple, 250 + 37, 296)
                    lnkLabel_dralevik_com.Top = 295
                    ' English layout is 250 + 20 + the measured prompt width + 10; a prompt
                    ' measuring 180 pixels puts the link at Left 460.
                    lnkLabel_dralevik_com.Left = 250 + 20 + grfx.MeasureString("Buys the licence near:", fontdcbuyLBL).Width + 10
                    fontdcbuyLBL.Dispose()
                    fontdcbuyLBL = Nothing
                End If
                If Varie.cl = -1 Then
                    Dim fontdctypoLBL As New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Point)
                    grfx.DrawString("YOUR LICENSE IS EXPIRED", fontdctypoLBL, Brushes.White, 250 + 42, 265)
                    grfx.DrawString("YOUR LICENSE IS EXPIRED", fontdctypoLBL, Brushes.DarkGray, 250 + 44, 267)
                    grfx.DrawString("YOUR LICENSE IS EXPIRED", fontdctypoLBL, Brushes.Black, 250 + 43, 266)
                    fontdctypoLBL.Dispose()
                    fontdctypoLBL = Nothing

                    Dim fontdcremindLBL As New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Point)
                    grfx.DrawString("Buys the licence near:", fontdcremindLBL, Brushes.White, 250 + 36, 295)
                    grfx.DrawString("Buys the licence near:", fontdcremindLBL, Brushes.DarkGray, 250 + 38, 297)
                    grfx.DrawString("Buys the licence near:", fontdcremindLBL, Brushes.Purple, 250 + 37, 296)
                    lnkLabel_dralevik_com.Top = 295
                    lnkLabel_dralevik_com.Left = 250 + 20 + grfx.MeasureString("Buys the licence near:", fontdcremindLBL).Width + 10
                    fontdcremindLBL.Dispose()
                    fontdcremindLBL = Nothing
                End If
            End If
        End If


        ' The Graphics from CreateGraphics belongs to this method, so it is disposed on every
        ' paint; without this each repaint would hold on to a device context.
        grfx.Dispose()
    End Sub

    ''' <summary>
    ''' Opens a subkey of HKEY_LOCAL_MACHINE for writing and returns one named value passed through
    ''' Varie.Laoruode. Only the names scdnz and adss are handled; any other name returns an empty
    ''' string. A missing subkey shows a message box and also returns an empty string. Opening the
    ''' key with write access under HKEY_LOCAL_MACHINE generally needs administrative rights.
    ''' </summary>
    Function GetReg(ByVal Key As String) As String
        Dim RegistryValue As String = ""
        Dim rkey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
        ' check engine subkey
        If Not IsNothing(rkey) Then
            Select Case Key
                Case "scdnz"
                    RegistryValue = Varie.Laoruode(rkey.GetValue("scdnz"))
                Case "adss"
                    RegistryValue = Varie.Laoruode(rkey.GetValue("adss"))
            End Select
            rkey.Close()
        Else
            MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
        End If
        Return RegistryValue
    End Function

    ''' <summary>
    ''' Here the sender is the About form itself, so it is closed directly. frmPtr is cleared
    ''' because frmAbout's ShowDialog is about to return.
    ''' </summary>
    Private Sub frm_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.close()
        frmPtr = Nothing
    End Sub

    ''' <summary>
    ''' The sender is the large picture box, not the form, so the close goes through frmPtr, which
    ''' frmAbout set before ShowDialog.
    ''' </summary>
    Private Sub frm1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub

    Private Sub PicBx1_Click(ByVal sender As Object, ByVal e As EventArgs)
        frmPtr.Close()
        frmPtr = Nothing
    End Sub

    ''' <summary>
    ''' Closes on any key at all. This works even with a child focused, because frmAbout set
    ''' KeyPreview.
    ''' </summary>
    Private Sub frm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        sender.close()
        frmPtr = Nothing
    End Sub

    ''' <summary>
    ''' Opens the default mail program with a prefilled subject through the shell, using the link
    ''' label's Handle as the owner window.
    ''' </summary>
    Private Sub lnkLabel_info_dralevik_com_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShellExecute(sender.Handle, "open", "mailto:info@countercontrols.example?subject=Comunications on the DraleVik controls", vbNullString, vbNullString, _
                          5)

    End Sub

    Private Sub lnkLabel_dralevik_com_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShellExecute(sender.Handle, "open", "http://www.countercontrols.example", vbNullString, vbNullString, _
                  vbNormalFocus)
    End Sub

    ''' <summary>
    ''' Shows a fixed-size dialog with a user-name box, a registration-code box, and OK, buy and
    ''' cancel buttons whose captions follow Language; frmCode_Paint draws the instructions. The
    ''' form is kept in the frm field so cmdOK_Click and cmdCanc_Click can close it. After
    ''' ShowDialog returns, the handlers are removed and the fields cleared.
    ''' </summary>
    Sub InserireCodice(ByVal sender As Object, ByVal e As EventArgs)
        Dim dc As DCounter = CType(MyBase.Control, DCounter)
        Dim FONT1 As System.Drawing.Font
        Dim cmdOK As Button
        Dim cmdAcq As Button
        Dim cmdCanc As Button
        Dim frmCode As Form
        frmCode = New Form
        frmCode.Width = 500
        frmCode.Height = 250
        frmCode.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
        frmCode.MaximizeBox = False
        frmCode.MinimizeBox = False
        frmCode.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        AddHandler frmCode.Paint, AddressOf frmCode_Paint
        'define the associated font:
        FONT1 = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        '*Type text:
        TXT_Utente = New TextBox
        ' New text boxes replace the ones in the fields on every call, so cmdOK_Click always reads
        ' the box on the dialog that is currently open.
        TXT_Utente.Location = New Point(113, 100)
        TXT_Utente.Width = 375
        frmCode.Controls.Add(TXT_Utente)
        TXT_Res = New TextBox
        'Defines coordinates expressed in pixels, with reference to a point in the
        'upper left of the form.
        TXT_Res.Location = New Point(113, 140)
        TXT_Res.Width = 375
        frmCode.Controls.Add(TXT_Res)
        '*Type buttons:
        cmdOK = New Button
        If dc.Language = DCounter.LocalLanguage.Italian Then
            cmdOK.Text = "&OK"
        Else
            If dc.Language = DCounter.LocalLanguage.Chinese Then
                cmdOK.Text = "好"
            Else
                cmdOK.Text = "&OK"
            End If
        End If

        ' The three buttons are 100 pixels wide at x 37, 197 and 357, which spreads them evenly
        ' across the 500-pixel form.
        cmdOK.Location = New Point(37, 190)
        cmdOK.Width = 100
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
        frmCode.Controls.Add(cmdOK)
        cmdAcq = New Button
        If dc.Language = DCounter.LocalLanguage.Italian Then
            cmdAcq.Text = "&Acquista ora"
        Else
            If dc.Language = DCounter.LocalLanguage.Chinese Then
                cmdAcq.Text = "现在购买"
            Else
                cmdAcq.Text = "&Buy Now"
            End If
        End If
        cmdAcq.Location = New Point(197, 190)
        cmdAcq.Width = 100
        AddHandler cmdAcq.Click, AddressOf cmdAcq_Click
        frmCode.Controls.Add(cmdAcq)
        cmdCanc = New Button
        If dc.Language = DCounter.LocalLanguage.Italian Then
            cmdCanc.Text = "&Cancella"
        Else
            If dc.Language = DCounter.LocalLanguage.Chinese Then
                cmdCanc.Text = "取消"
            Else
                cmdCanc.Text = "&Cancel"
            End If
        End If
        cmdCanc.Location = New Point(357, 190)
        cmdCanc.Width = 100
        AddHandler cmdCanc.Click, AddressOf cmdCanc_Click
        frmCode.Controls.Add(cmdCanc)

        ' This must be assigned before ShowDialog, because the OK and cancel handlers close the
        ' dialog through this field.
        frm = frmCode
        frmCode.ShowDialog()
        RemoveHandler frmCode.Paint, AddressOf frmCode_Paint
        RemoveHandler cmdOK.Click, AddressOf cmdOK_Click
        RemoveHandler cmdAcq.Click, AddressOf cmdAcq_Click
        RemoveHandler cmdCanc.Click, AddressOf cmdCanc_Click
        TXT_Utente = Nothing
        TXT_Res = Nothing
        cmdOK = Nothing
        cmdAcq = Nothing
        cmdCanc = Nothing
        FONT1.Dispose()
        FONT1 = Nothing
        frmCode.Dispose()
        frmCode = Nothing
        frm = Nothing
    End Sub
    ''' <summary>
    ''' Draws the instructions and the two field captions for the current Language on each paint,
    ''' using the same white, gray and black layering as the About box. The captions sit at y 102
    ''' and 143, level with the text boxes at 100 and 140.
    ''' </summary>
    Private Sub frmCode_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim FONT1 As System.Drawing.Font
        Dim grfx As System.Drawing.Graphics
        grfx = sender.CreateGraphics()
        FONT1 = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Dim dc As DCounter = CType(MyBase.Control, DCounter)
        If dc.Language = DCounter.LocalLanguage.Italian Then
            grfx.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", FONT1, Brushes.White, 3, 20)
            grfx.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", FONT1, Brushes.DarkGray, 5, 22)
            grfx.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", FONT1, Brushes.Black, 4, 21)
            grfx.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", FONT1, Brushes.White, 3, 35)
            grfx.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", FONT1, Brushes.DarkGray, 5, 37)
            grfx.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", FONT1, Brushes.Black, 4, 36)
            grfx.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", FONT1, Brushes.White, 3, 50)
            grfx.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", FONT1, Brushes.DarkGray, 5, 52)
            grfx.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", FONT1, Brushes.Black, 4, 51)
            grfx.DrawString("zione.", FONT1, Brushes.White, 3, 64)
            grfx.DrawString("zione.", FONT1, Brushes.DarkGray, 5, 66)
            grfx.DrawString("zione.", FONT1, Brushes.Black, 4, 65)
            grfx.DrawString("Nome utente:", FONT1, Brushes.Black, 0, 102)
            grfx.DrawString("Codice di registraz.:", FONT1, Brushes.Black, 0, 143)
        Else
            If dc.Language = DCounter.LocalLanguage.Chinese Then
                grfx.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", FONT1, Brushes.White, 0, 20)
                grfx.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", FONT1, Brushes.DarkGray, 2, 22)
                grfx.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", FONT1, Brushes.Black, 1, 21)
                grfx.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", FONT1, Brushes.White, 0, 35)
                grfx.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", FONT1, Brushes.DarkGray, 2, 37)
                grfx.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", FONT1, Brushes.Black, 1, 36)
                grfx.DrawString("用户名     :", FONT1, Brushes.Black, 6, 102)
                grfx.DrawString("注册代码 :", FONT1, Brushes.Black, 6, 143)
            Else
                grfx.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", FONT1, Brushes.White, 0, 20)
                grfx.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", FONT1, Brushes.DarkGray, 2, 22)
                grfx.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", FONT1, Brushes.Black, 1, 21)
                grfx.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", FONT1, Brushes.White, 0, 35)
                grfx.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", FONT1, Brushes.DarkGray, 2, 37)
                grfx.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", FONT1, Brushes.Black, 1, 36)
                grfx.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", FONT1, Brushes.White, 0, 50)
                grfx.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", FONT1, Brushes.DarkGray, 2, 52)
                grfx.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", FONT1, Brushes.Black, 1, 51)
                grfx.DrawString("User name:", FONT1, Brushes.Black, 6, 102)
                grfx.DrawString("Registration code:", FONT1, Brushes.Black, 6, 143)
            End If
        End If
        FONT1.Dispose()
        FONT1 = Nothing
        grfx.Dispose()
    End Sub

    ''' <summary>
    ''' Compares the lower-cased user-name text with three cases. A match with Varie.cr writes
    ''' Varie.lc to the file and, through Varie.Shenmide, to scdnz, then sets Varie.cl to 2. The
    ''' word inizio stores a date 30 days ahead and today's date, then sets cl to 1. The word
    ''' scaduto writes Varie.ls and sets cl to -1. Each of these closes the dialog; any other text
    ''' shows an invalid-code message and leaves the dialog open.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only the typed text is lower-cased, so the comparison ignores the case the user types
        ' but matches only values that are themselves lower case.
        Dim cu As String = TXT_Utente.Text.ToLower
        Dim reg As RegistryKey
        Dim dc As DCounter
        ' The file sits in the system directory, so writing it, like writing the
        ' HKEY_LOCAL_MACHINE values, needs write access to protected locations.
        Dim path As String = Environment.SystemDirectory + "\zalicen.dll"
        dc = CType(MyBase.Control, DCounter)
        If cu = Varie.cr Then
            Beep()
            If dc.Language = DCounter.LocalLanguage.Italian Then
                MsgBox("Grazie per avere scelto DraleVik.", vbOKOnly, "Register")
            Else
                If dc.Language = DCounter.LocalLanguage.Chinese Then
                    MsgBox("有感谢挑选DraleVik。", vbOKOnly, "Register")
                Else
                    MsgBox("Thanks to have choice DraleVik.", vbOKOnly, "Register")
                End If
            End If
            Varie.Xie(path, Varie.lc)

            ' OpenSubKey returns Nothing when the subkey does not exist, so SetValue here relies
            ' on the subkey being present already.
            reg = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            reg.SetValue("scdnz", Varie.Shenmide(Varie.lc))
            reg.Close()
            ' With cl at 2 the register verb is left out the next time Verbs is read.
            Varie.cl = 2
            frm.Close()
        Else
            If cu = "inizio" Then
                Beep()
                If dc.Language = DCounter.LocalLanguage.Italian Then
                    MsgBox("Reimpostato le condizioni iniziali di licenza.", vbOKOnly, "Register")
                Else
                    If dc.Language = DCounter.LocalLanguage.Chinese Then
                        MsgBox("设立牌照的最初的条件。", vbOKOnly, "Register")
                    Else
                        MsgBox("Set up the initial conditions of license.", vbOKOnly, "Register")
                    End If
                End If


                reg = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
                Dim scdnz As Date
                ' Now.Date drops the time of day, so pressing OK at any hour of a given day stores
                ' the same date 30 days on, and the About box then counts 30 days left.
                scdnz = Now.Date.AddDays(30)
                reg.SetValue("scdnz", Varie.Shenmide(CDate(Varie.Data_in_ITA(scdnz))))
                reg.SetValue("adss", Varie.Shenmide(Varie.Data_in_ITA(Now)))
                reg.Close()
                reg = Nothing
                ' The file receives the date as a culture-dependent short-date string, while the
                ' registry receives it through Data_in_ITA and Shenmide.
                Varie.Xie(path, scdnz.ToShortDateString)
                scdnz = Nothing
                ' With cl at 1 the About box draws the trial lines and the second link, and the
                ' register verb stays in the list.
                Varie.cl = 1
                frm.Close()
            Else
                If cu = "scaduto" Then
                    Beep()
                    If dc.Language = DCounter.LocalLanguage.Italian Then
                        MsgBox("Impostato le condizioni di licenza scaduta.", vbOKOnly, "Register")
                    Else
                        If dc.Language = DCounter.LocalLanguage.Chinese Then
                            MsgBox("设定过期的执照的条件。", vbOKOnly, "Register")
                        Else
                            MsgBox("Set up the conditions of expired licence.", vbOKOnly, "Register")
                        End If
                    End If

                    ' File and registry both receive Varie.ls, and cl = -1 makes the About box
                    ' show the expired text.
                    Varie.Xie(path, Varie.ls)
                    reg = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)

                    reg.SetValue("scdnz", Varie.Shenmide(Varie.ls))

                    reg.Close()
                    Varie.cl = -1

                    frm.Close()

                Else
                    Beep()
                    If dc.Language = DCounter.LocalLanguage.Italian Then
                        MsgBox("Codice non valido.")
                    Else
                        If dc.Language = DCounter.LocalLanguage.Chinese Then
                            MsgBox("无效代码。")
                        Else
                            MsgBox("Not valid code.")
                        End If
                    End If

                End If
            End If
        End If
        path = Nothing
        reg = Nothing
    End Sub
    ''' <summary>
    ''' Opens the purchase page through the shell, with the button as the owner window. The dialog
    ''' stays open, so a name can still be entered afterwards.
    ''' </summary>
    Private Sub cmdAcq_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShellExecute(sender.Handle, "open", "http://www.countercontrols.example", vbNullString, vbNullString, _
                 vbNormalFocus)
    End Sub
    ''' <summary>
    ''' Closing through the field ends ShowDialog in InserireCodice, which then runs its cleanup.
    ''' </summary>
    Private Sub cmdCanc_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        frm.Close()
    End Sub
    '------------------------
    Private Sub SetKeyInput(ByVal KeyInput As DraleVik.DCounterKeyInput)
        ' Every Set* helper follows the same pattern: find the property descriptor by name, raise
        ' ComponentChanging, assign, then raise ComponentChanged with the old and new values. The
        ' design host uses these notifications to record the edit for undo and to mark the form as
        ' modified for code serialization; a plain assignment changes the control without either.
        Dim props As PropertyDescriptorCollection
        Dim prop As PropertyDescriptor
        Dim old_KeyInput As DraleVik.DCounterKeyInput
        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)

        props = TypeDescriptor.GetProperties(dc)

        ' With ignoreCase True the name matches whatever its casing. If no property matches, prop
        ' is Nothing and the change events name no member.
        prop = props.Find("KeyInput", True)

        RaiseComponentChanging(prop)
        old_KeyInput = dc.KeyInput
        dc.KeyInput = KeyInput
        ' The new value is read back from dc rather than taken from the argument, so whatever the
        ' setter actually stored is what gets reported.
        RaiseComponentChanged(prop, old_KeyInput, dc.KeyInput)
    End Sub

    Private Sub SetValue(ByVal Value As Decimal)
        Dim props As PropertyDescriptorCollection
        Dim prop As PropertyDescriptor
        Dim old_Value As Decimal
        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)

        props = TypeDescriptor.GetProperties(dc)

        prop = props.Find("Value", True)

        RaiseComponentChanging(prop)
        old_Value = dc.Value
        dc.Value = Value
        RaiseComponentChanged(prop, old_Value, dc.Value)
    End Sub

    ''' <summary>
    ''' Language is passed as a Byte and assigned as such, so callers supply the numeric enum value;
    ''' SetDefaultProperties passes 0.
    ''' </summary>
    Private Sub SetLanguage(ByVal Language As Byte)
        Dim props As PropertyDescriptorCollection
        Dim prop As PropertyDescriptor
        Dim old_Language As Byte
        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)

        props = TypeDescriptor.GetProperties(dc)

        prop = props.Find("Language", True)

        RaiseComponentChanging(prop)
        old_Language = dc.Language
        dc.Language = Language
        RaiseComponentChanged(prop, old_Language, dc.Language)
    End Sub

    Private Sub SetBackgroundTransparent(ByVal Backgroundtransparent As Boolean)
        Dim props As PropertyDescriptorCollection
        Dim prop As PropertyDescriptor
        Dim old_backgroundtransparent As Boolean
        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)

        props = TypeDescriptor.GetProperties(dc)

        prop = props.Find("BackgroundTransparent", True)

        RaiseComponentChanging(prop)
        old_backgroundtransparent = dc.BackgroundTransparent
        dc.BackgroundTransparent = Backgroundtransparent
        RaiseComponentChanged(prop, old_backgroundtransparent, dc.BackgroundTransparent)
    End Sub

    Private Sub SetSigned(ByVal Signed As Boolean)
        Dim props As PropertyDescriptorCollection
        Dim prop As PropertyDescriptor
        Dim old_signed As Boolean
        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)

        props = TypeDescriptor.GetProperties(dc)

        prop = props.Find("Signed", True)

        RaiseComponentChanging(prop)
        old_signed = dc.Signed
        dc.Signed = Signed
        RaiseComponentChanged(prop, old_signed, dc.Signed)
    End Sub

    Private Sub SetAppearance(ByVal appearance As DCounterAppearance)
        Dim props As PropertyDescriptorCollection
        Dim prop As PropertyDescriptor
        Dim old_Appearance As DCounterAppearance
        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)

        props = TypeDescriptor.GetProperties(dc)

        prop = props.Find("Appearance", True)

        RaiseComponentChanging(prop)
        old_Appearance = dc.Appearance
        dc.Appearance = appearance
        RaiseComponentChanged(prop, old_Appearance, dc.Appearance)
    End Sub

    Private Sub SetFormat(ByVal Format As String)
        Dim props As PropertyDescriptorCollection
        Dim prop As PropertyDescriptor
        Dim old_Format As String
        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)

        props = TypeDescriptor.GetProperties(dc)

        prop = props.Find("Format", True)

        RaiseComponentChanging(prop)
        old_Format = dc.Format
        dc.Format = Format
        RaiseComponentChanged(prop, old_Format, dc.Format)
    End Sub

    Private Sub SetBackColor(ByVal Color As System.Drawing.Color)
        Dim props As PropertyDescriptorCollection
        Dim prop As PropertyDescriptor
        Dim old_Color As System.Drawing.Color
        Dim dc As DCounter

        dc = CType(MyBase.Control, DCounter)
        props = TypeDescriptor.GetProperties(dc)

        prop = props.Find("BackColor", True)

        RaiseComponentChanging(prop)
        old_Color = dc.BackColor
        dc.BackColor = Color
        RaiseComponentChanged(prop, old_Color, dc.BackColor)
    End Sub

    ''' <summary>
    ''' Applies one fixed set of defaults through the Set* helpers, so each change is recorded by
    ''' the design host. On Error Resume Next skips any step that throws and continues with the
    ''' next, with no message to the user.
    ''' </summary>
    Public Sub SetDefaultProperties(ByVal sender As Object, ByVal e As EventArgs)
        On Error Resume Next
        SetFormat("000.00")
        SetBackgroundTransparent(False)
        SetKeyInput(New DCounterKeyInput(1, DCounterKeyInput.Keys.PageDown, DCounterKeyInput.Keys.PageUp, False))
        SetLanguage(0)
        SetAppearance(New DCounterAppearance(Color.Red, 10, System.Windows.Forms.Border3DStyle.Adjust, True))
        SetBackColor(Color.Black)
        SetSigned(False)
        SetValue(0)
    End Sub

    ''' <summary>
    ''' Opens the property wizard, a modal form with a preview copy of the designed control on the
    ''' left and two columns of labels and editors on the right. Each editor's handler writes to the
    ''' preview, to the designed control, or to both, and the preview reacts to its own configured
    ''' keys. On close, the handlers are removed. The preview's Appearance, Value and KeyInput, and
    ''' the designed control's own Language and BackgroundTransparent, then go through the Set*
    ''' helpers so the host records them.
    ''' </summary>
    Public Sub InitProperties(ByVal sender As Object, ByVal e As EventArgs)
        ' This local shadows the frm field, so the wizard never disturbs the registration dialog's
        ' close handlers.
        Dim frm As Form

        Dim lblBorder3DStyle, lblDCounterColor, lblSegmentBackground, lblSegmentSize As Label
        Dim lblIncrement, lblKeyInput, lblKeyDecrement, lblKeyIncrement As Label
        Dim lblFormat, lblSigned, lblValue, lblLanguage As Label
        Dim lblBackgroundTransparent, lblBackColor As Label

        Dim newdc As DCounter

        Dim sourcedc As DCounter
        Dim BtnSetDef As Button

        ' Set to True before the preview DCounter is constructed.
        Varie.IniziaProprieta = True
        sourcedc = CType(MyBase.Control, DCounter)
        ' The preview is a new DCounter filled property by property from the designed control;
        ' each handler below decides whether an edit also goes to the designed control.
        newdc = New DCounter
        newdc.Top = 0
        newdc.Left = 0
        newdc.Font = MyBase.Control.Font
        newdc.ForeColor = MyBase.Control.ForeColor
        newdc.Appearance = sourcedc.Appearance
        newdc.KeyInput = sourcedc.KeyInput
        newdc.Value = sourcedc.Value
        newdc.BackgroundTransparent = sourcedc.BackgroundTransparent
        newdc.Language = sourcedc.Language
        newdc.Font = sourcedc.Font
        newdc.ForeColor = sourcedc.ForeColor
        newdc.BackColor = sourcedc.BackColor
        newdc.BackgroundImage = sourcedc.BackgroundImage
        newdc.Size = sourcedc.Size
        newdc.Language = sourcedc.Language
        newdc.Signed = sourcedc.Signed

        newdc.Format = sourcedc.Format

        frm = New Form

        ' Width leaves 250 pixels beside the preview for the two columns. Height is at least 360
        ' so every row and the reset button fit, and otherwise the control's height plus 30, so a
        ' 400-pixel control gives 430.
        frm.Width = sourcedc.Width + 250
        If sourcedc.Height < 360 Then
            frm.Height = 360
        Else
            frm.Height = MyBase.Control.Height + 30
        End If

        frm.StartPosition = FormStartPosition.CenterScreen
        frm.AutoScroll = True
        frm.Text = "Set DCounter's Properties"

        ' frm_Load runs when ShowDialog first shows the form, by which time every editor below
        ' exists, so it can safely reach the combo fields.
        AddHandler frm.Load, AddressOf frm_Load

        ' This must be set before any handler is attached, because every handler that edits the
        ' preview goes through this field.
        dcc = newdc
        BLD_ThumbWidth = CInt(Me.dcc.ClientRectangle.Width / 4)
        BLD_ThumbThird = CInt(Me.dcc.ClientRectangle.Width / 2)
        BLD_ThumbHeight = CInt(Me.dcc.ClientRectangle.Height)

        frm.Controls.Add(newdc)

        ' The preview takes the keyboard and mouse itself: KeyDown steps the designed control's
        ' value, and KeyUp and MouseUp repaint the preview, with MouseUp also copying its value
        ' back.
        AddHandler newdc.MouseUp, AddressOf frm_MouseUp
        AddHandler newdc.KeyUp, AddressOf frm_KeyUp
        AddHandler newdc.KeyDown, AddressOf dcc_KeyDown

        lblBorder3DStyle = New Label
        lblBorder3DStyle.ForeColor = Color.Blue
        lblBorder3DStyle.AutoSize = True
        ' Layout rule for every row: label at control width + 10, editor at control width + 120
        ' and 100 pixels wide, with rows about 21 pixels apart. A 200-pixel control puts the
        ' labels at 210 and the editors from 320 to 420, inside a 450-pixel form.
        lblBorder3DStyle.Location = New Point(MyBase.Control.Width + 10, 2)
        lblBorder3DStyle.Text = "Border3DStyle"
        frm.Controls.Add(lblBorder3DStyle)

        CBO_Border3DStyle = New ComboBox

        CBO_Border3DStyle.ForeColor = Color.Red
        CBO_Border3DStyle.Location = New Point(MyBase.Control.Width + 110 + 10, 0)
        CBO_Border3DStyle.Size = New Size(100, 21)
        ' DataSource binds the combo to every Border3DStyle member, so SelectedValue later gives
        ' back an enum value whose name cboBorder3DStyle_SelectedIndexChanged parses.
        CBO_Border3DStyle.DataSource = System.Enum.GetValues(GetType(Border3DStyle))

        frm.Controls.Add(CBO_Border3DStyle)

        lblDCounterColor = New Label
        lblDCounterColor.ForeColor = Color.Blue
        lblDCounterColor.AutoSize = True
        lblDCounterColor.Text = "DCounterColor"
        lblDCounterColor.Location = New Point(MyBase.Control.Width + 10, 25)
        frm.Controls.Add(lblDCounterColor)

        LBL_DCounterColor = New Label
        LBL_DCounterColor.Location = New Point(MyBase.Control.Width + 110 + 10, 23)
        LBL_DCounterColor.Width = 100
        LBL_DCounterColor.Height = 20
        LBL_DCounterColor.Name = "lblDCounterColor"
        ' The swatch is a plain label whose BackColor shows the current segment colour; clicking
        ' it opens the colour dialog in lblDCounterColor_Click.
        LBL_DCounterColor.BackColor = newdc.Appearance.DCounterColor
        frm.Controls.Add(LBL_DCounterColor)

        AddHandler LBL_DCounterColor.Click, AddressOf lblDCounterColor_Click

        lblSegmentBackground = New Label
        lblSegmentBackground.ForeColor = Color.Blue
        lblSegmentBackground.AutoSize = True
        lblSegmentBackground.Location = New Point(MyBase.Control.Width + 10, 47)
        lblSegmentBackground.Text = "SegmentBackground"
        frm.Controls.Add(lblSegmentBackground)

        CBO_SegmentBackground = New ComboBox
        CBO_SegmentBackground.ForeColor = Color.Red
        ' The items are the strings False and True in that order; the handler maps index 0 to
        ' False and any other index to True.
        CBO_SegmentBackground.Items.AddRange(New Object() {"False", "True"})
        CBO_SegmentBackground.Location = New Point(MyBase.Control.Width + 110 + 10, 45)
        CBO_SegmentBackground.Size = New Size(100, 21)
        ' SelectedItem is given a Boolean while the items are strings, so the displayed text is
        ' then written out explicitly to match the current value.
        CBO_SegmentBackground.SelectedItem = newdc.Appearance.SegmentBackground
        If newdc.Appearance.SegmentBackground = True Then
            CBO_SegmentBackground.SelectedText = "True"
        Else
            CBO_SegmentBackground.SelectedText = "False"
        End If

        frm.Controls.Add(CBO_SegmentBackground)
        AddHandler CBO_SegmentBackground.SelectedIndexChanged, AddressOf cboSegmentBackground_SelectedIndexChanged

        lblSegmentSize = New Label
        lblSegmentSize.ForeColor = Color.Blue
        lblSegmentSize.AutoSize = True
        lblSegmentSize.Left = MyBase.Control.Width + 10
        lblSegmentSize.Top = 69
        lblSegmentSize.Text = "SegmentSize"
        frm.Controls.Add(lblSegmentSize)

        NUD_SegmentSize = New NumericUpDown
        NUD_SegmentSize.Left = MyBase.Control.Width + 110 + 10
        NUD_SegmentSize.Top = 66
        NUD_SegmentSize.Width = 100
        NUD_SegmentSize.ForeColor = Color.Red
        ' The spinner limits SegmentSize to 1 through 500. NumericUpDown throws when Value is set
        ' outside its range, so a current SegmentSize outside those bounds fails here.
        NUD_SegmentSize.Maximum = 500
        NUD_SegmentSize.Minimum = 1
        NUD_SegmentSize.Value = CInt(newdc.Appearance.SegmentSize)
        frm.Controls.Add(NUD_SegmentSize)
        AddHandler NUD_SegmentSize.ValueChanged, AddressOf nudSegmentSize_ValueChanged
        ' LostFocus repeats the write made by ValueChanged, so the preview holds the spinner's
        ' value once focus leaves it.
        AddHandler NUD_SegmentSize.LostFocus, AddressOf nudSegmentSize_LostFocus


        lblIncrement = New Label
        lblIncrement.Name = "Increment"
        lblIncrement.AutoSize = True
        lblIncrement.ForeColor = Color.Maroon
        lblIncrement.Left = MyBase.Control.Width + 10
        lblIncrement.Top = 90
        lblIncrement.Text = "Increment"
        frm.Controls.Add(lblIncrement)

        nudIncrement = New NumericUpDown
        nudIncrement.Left = MyBase.Control.Width + 110 + 10
        nudIncrement.Top = 85
        nudIncrement.Width = 100
        nudIncrement.ForeColor = Color.Green
        nudIncrement.Name = "nduInc"

        ' Three decimal places and the full Decimal range, so any Increment can be loaded; finer
        ' values are shown rounded to three places.
        nudIncrement.DecimalPlaces = 3
        nudIncrement.Increment = 1
        nudIncrement.Maximum = Decimal.MaxValue
        nudIncrement.Minimum = Decimal.MinValue
        nudIncrement.Value = newdc.KeyInput.Increment
        frm.Controls.Add(nudIncrement)
        AddHandler nudIncrement.ValueChanged, AddressOf nudIncrement_ValueChanged
        AddHandler nudIncrement.LostFocus, AddressOf nudIncrement_LostFocus

        lblKeyInput = New Label
        lblKeyInput.ForeColor = Color.Maroon
        lblKeyInput.AutoSize = True
        lblKeyInput.Left = MyBase.Control.Width + 10
        lblKeyInput.Top = 111
        lblKeyInput.Text = "KeyInput"
        frm.Controls.Add(lblKeyInput)

        cboKeyInput = New ComboBox
        cboKeyInput.ForeColor = Color.Green
        cboKeyInput.Items.AddRange(New Object() {"False", "True"})
        cboKeyInput.Location = New Point(MyBase.Control.Width + 110 + 10, 105)
        cboKeyInput.Size = New Size(100, 21)
        cboKeyInput.SelectedItem = newdc.KeyInput.KeyInput
        If newdc.KeyInput.KeyInput = True Then
            cboKeyInput.SelectedText = "True"
        Else
            cboKeyInput.SelectedText = "False"
        End If

        frm.Controls.Add(cboKeyInput)
        AddHandler cboKeyInput.SelectedIndexChanged, AddressOf cboKeyInput_SelectedIndexChanged

        lblKeyDecrement = New Label
        lblKeyDecrement.ForeColor = Color.Maroon
        lblKeyDecrement.Left = MyBase.Control.Width + 10
        lblKeyDecrement.Top = 133
        lblKeyDecrement.AutoSize = True
        lblKeyDecrement.Text = "KeyDecrement"
        frm.Controls.Add(lblKeyDecrement)

        cboKeyDecrement = New ComboBox
        cboKeyDecrement.ForeColor = Color.Green
        cboKeyDecrement.Left = MyBase.Control.Width + 110 + 10
        cboKeyDecrement.Top = 126
        cboKeyDecrement.Size = New Size(100, 21)
        ' Both key combos list every member of the Keys enum. Their handlers parse the chosen name
        ' back to an integer for KeyDecrement and KeyIncrement.
        cboKeyDecrement.DataSource = System.Enum.GetValues(GetType(Keys))
        frm.Controls.Add(cboKeyDecrement)

        lblKeyIncrement = New Label
        lblKeyIncrement.Left = MyBase.Control.Width + 10
        lblKeyIncrement.Top = 153
        lblKeyIncrement.AutoSize = True
        lblKeyIncrement.ForeColor = Color.Maroon
        lblKeyIncrement.Text = "KeyIncrement"
        frm.Controls.Add(lblKeyIncrement)

        cboKeyIncrement = New ComboBox
        cboKeyIncrement.DataSource = System.Enum.GetValues(GetType(Keys))
        cboKeyIncrement.ForeColor = Color.Green
        cboKeyIncrement.Left = MyBase.Control.Width + 110 + 10
        cboKeyIncrement.Top = 147
        cboKeyIncrement.Size = New Size(100, 21)

        frm.Controls.Add(cboKeyIncrement)


        lblFormat = New Label
        lblFormat.ForeColor = Color.Red
        lblFormat.AutoSize = True
        lblFormat.Left = MyBase.Control.Width + 10
        lblFormat.Top = 172
        lblFormat.Text = "Format"
        frm.Controls.Add(lblFormat)

        txtFormat = New TextBox
        txtFormat.ForeColor = Color.DarkViolet
        txtFormat.Location = New Point(MyBase.Control.Width + 110 + 10, 168)
        txtFormat.Size = New Size(100, 21)
        ' The text starts from the designed control's Format. txtFormat_TextChanged writes every
        ' keystroke to both controls, so even partial format strings are applied as they are
        ' typed.
        txtFormat.Text = sourcedc.Format
        frm.Controls.Add(txtFormat)
        AddHandler txtFormat.TextChanged, AddressOf txtFormat_TextChanged

        lblSigned = New Label
        lblSigned.ForeColor = Color.Indigo
        lblSigned.AutoSize = True
        lblSigned.Left = MyBase.Control.Width + 10
        lblSigned.Top = 192
        lblSigned.Text = "Signed"
        frm.Controls.Add(lblSigned)

        cboSigned = New ComboBox
        cboSigned.ForeColor = Color.IndianRed
        cboSigned.Items.AddRange(New Object() {"False", "True"})
        cboSigned.Location = New Point(MyBase.Control.Width + 110 + 10, 188)
        cboSigned.Size = New Size(100, 21)
        cboSigned.SelectedItem = sourcedc.Signed
        If sourcedc.Signed = True Then
            cboSigned.SelectedText = "True"
        Else
            cboSigned.SelectedText = "False"
        End If

        frm.Controls.Add(cboSigned)
        AddHandler cboSigned.SelectedIndexChanged, AddressOf cboSigned_SelectedIndexChanged

        lblValue = New Label
        lblValue.ForeColor = Color.Black
        lblValue.AutoSize = True
        lblValue.Left = MyBase.Control.Width + 10
        lblValue.Top = 213
        lblValue.Text = "Value"
        frm.Controls.Add(lblValue)

        nudValue = New NumericUpDown
        nudValue.Left = MyBase.Control.Width + 110 + 10
        nudValue.Top = 209
        nudValue.Width = 100
        nudValue.ForeColor = Color.Fuchsia

        nudValue.DecimalPlaces = 5
        nudValue.Increment = 1
        nudValue.Maximum = Decimal.MaxValue
        nudValue.Minimum = Decimal.MinValue
        nudValue.Value = sourcedc.Value
        frm.Controls.Add(nudValue)
        AddHandler nudValue.ValueChanged, AddressOf nudValue_ValueChanged
        AddHandler nudValue.LostFocus, AddressOf nudValue_LostFocus

        lblLanguage = New Label
        lblLanguage.ForeColor = Color.Fuchsia
        lblLanguage.AutoSize = True
        lblLanguage.Left = MyBase.Control.Width + 10
        lblLanguage.Top = 233
        lblLanguage.Text = "Language"
        frm.Controls.Add(lblLanguage)

        cboLanguage = New ComboBox
        cboLanguage.ForeColor = Color.Blue
        ' cboLanguage_SelectedIndexChanged relies on this item order, English, Italian, Chinese:
        ' index 0, index 1, then anything else.
        cboLanguage.Items.AddRange(New Object() {"English", "Italian", "Chinese"})
        cboLanguage.Location = New Point(MyBase.Control.Width + 110 + 10, 229)
        cboLanguage.Size = New Size(100, 21)

        cboLanguage.SelectedItem = sourcedc.Language
        If sourcedc.Language = DCounter.LocalLanguage.Italian Then
            cboLanguage.SelectedText = "Italian"
        Else
            If sourcedc.Language = DCounter.LocalLanguage.Chinese Then
                cboLanguage.SelectedText = "Chinese"
            Else
                cboLanguage.SelectedText = "English"
            End If
        End If

        frm.Controls.Add(cboLanguage)
        AddHandler cboLanguage.SelectedIndexChanged, AddressOf cboLanguage_SelectedIndexChanged
        lblBackgroundTransparent = New Label
        lblBackgroundTransparent.ForeColor = Color.DarkBlue
        lblBackgroundTransparent.AutoSize = True
        lblBackgroundTransparent.Left = MyBase.Control.Width + 10
        lblBackgroundTransparent.Top = 253
        lblBackgroundTransparent.Text = "BckgrndTransparent"
        frm.Controls.Add(lblBackgroundTransparent)

        cboBackgroundTransparent = New ComboBox
        cboBackgroundTransparent.ForeColor = Color.DarkRed
        cboBackgroundTransparent.Items.AddRange(New Object() {"False", "True"})
        cboBackgroundTransparent.Location = New Point(MyBase.Control.Width + 110 + 10, 250)
        cboBackgroundTransparent.Size = New Size(100, 21)
        cboBackgroundTransparent.SelectedItem = sourcedc.BackgroundTransparent
        If sourcedc.BackgroundTransparent = True Then
            cboBackgroundTransparent.SelectedText = "True"
        Else
            cboBackgroundTransparent.SelectedText = "False"
        End If

        frm.Controls.Add(cboBackgroundTransparent)
        AddHandler cboBackgroundTransparent.SelectedIndexChanged, AddressOf cboBackgroundTransparent_SelectedIndexChanged

        lblBackColor = New Label
        lblBackColor.ForeColor = Color.DarkGreen
        lblBackColor.AutoSize = True
        lblBackColor.Text = "BackColor"
        lblBackColor.Location = New Point(MyBase.Control.Width + 10, 276)
        frm.Controls.Add(lblBackColor)

        LBL_BackColor = New Label
        LBL_BackColor.Location = New Point(MyBase.Control.Width + 110 + 10, 273)
        LBL_BackColor.Width = 100
        LBL_BackColor.Height = 20
        LBL_BackColor.Name = "lblBackcolor"
        ' The back-colour swatch starts from the designed control's BackColor, and
        ' lblBackColor_Click keeps it in step with later choices.
        LBL_BackColor.BackColor = MyBase.Control.BackColor
        frm.Controls.Add(LBL_BackColor)
        AddHandler LBL_BackColor.Click, AddressOf lblBackColor_Click

        BtnSetDef = New Button
        ' The reset button caption follows the designed control's Language at the moment the
        ' wizard opens.
        If sourcedc.Language = DCounter.LocalLanguage.Italian Then
            BtnSetDef.Text = "Proprietà di default"
        Else
            If sourcedc.Language = DCounter.LocalLanguage.Chinese Then
                BtnSetDef.Text = "缺省的特征"
            Else
                BtnSetDef.Text = "Set default properties"
            End If
        End If
        BtnSetDef.Location = New Point(MyBase.Control.Width + 11, 305)
        BtnSetDef.Size = New Size(210, 25)
        frm.Controls.Add(BtnSetDef)
        AddHandler BtnSetDef.Click, AddressOf btnSetDefault_Click

        ' Blocks until the user closes the wizard; everything below runs afterwards.
        frm.ShowDialog()
        RemoveHandler frm.Load, AddressOf frm_Load
        ' The handlers attached in frm_Load are removed here too. In Visual Basic, removing a
        ' handler that is not attached does nothing.
        RemoveHandler CBO_Border3DStyle.SelectedIndexChanged, AddressOf cboBorder3DStyle_SelectedIndexChanged
        CBO_Border3DStyle = Nothing
        RemoveHandler LBL_DCounterColor.Click, AddressOf lblDCounterColor_Click
        LBL_DCounterColor = Nothing
        RemoveHandler CBO_SegmentBackground.SelectedIndexChanged, AddressOf cboSegmentBackground_SelectedIndexChanged
        CBO_SegmentBackground = Nothing


        RemoveHandler NUD_SegmentSize.ValueChanged, AddressOf nudSegmentSize_ValueChanged
        RemoveHandler NUD_SegmentSize.LostFocus, AddressOf nudSegmentSize_LostFocus


        NUD_SegmentSize = Nothing

        RemoveHandler nudIncrement.ValueChanged, AddressOf nudIncrement_ValueChanged
        RemoveHandler nudIncrement.LostFocus, AddressOf nudIncrement_LostFocus
        nudIncrement = Nothing

        RemoveHandler cboKeyInput.SelectedIndexChanged, AddressOf cboKeyInput_SelectedIndexChanged
        cboKeyInput = Nothing
        RemoveHandler cboKeyDecrement.SelectedIndexChanged, AddressOf cboKeyDecrement_SelectedIndexChanged
        cboKeyDecrement = Nothing

        RemoveHandler cboKeyIncrement.SelectedIndexChanged, AddressOf cboKeyIncrement_SelectedIndexChanged
        cboKeyIncrement = Nothing

        RemoveHandler txtFormat.TextChanged, AddressOf txtFormat_TextChanged
        txtFormat = Nothing
        RemoveHandler cboSigned.SelectedIndexChanged, AddressOf cboSigned_SelectedIndexChanged
        cboSigned = Nothing
        RemoveHandler nudValue.ValueChanged, AddressOf nudValue_ValueChanged
        RemoveHandler nudValue.LostFocus, AddressOf nudValue_LostFocus
        nudValue = Nothing


        RemoveHandler cboLanguage.SelectedIndexChanged, AddressOf cboLanguage_SelectedIndexChanged
        cboLanguage = Nothing

        RemoveHandler cboBackgroundTransparent.SelectedIndexChanged, AddressOf cboBackgroundTransparent_SelectedIndexChanged
        cboBackgroundTransparent = Nothing



        RemoveHandler newdc.MouseUp, AddressOf frm_MouseUp
        RemoveHandler newdc.KeyDown, AddressOf dcc_KeyDown
        RemoveHandler newdc.KeyUp, AddressOf frm_KeyUp
        RemoveHandler LBL_BackColor.Click, AddressOf lblBackColor_Click

        ' Pushes the preview's values onto the designed control through the helpers so they are
        ' recorded, even where handlers already assigned them directly. Language and
        ' BackgroundTransparent are re-applied with the designed control's own current values,
        ' which still raises change notifications for the edits their combos made directly.
        SetAppearance(dcc.Appearance)
        SetValue(dcc.Value)
        SetKeyInput(dcc.KeyInput)

        SetLanguage(sourcedc.Language)
        SetBackgroundTransparent(sourcedc.BackgroundTransparent)


        ' Repaints the designed control on the design surface with its final values.
        sourcedc.Refresh()

        dcc = Nothing
        ' Disposing the form also disposes the controls it contains, including the preview, which
        ' is why dcc is cleared first.
        frm.Dispose()
        frm = Nothing

    End Sub

    ''' <summary>
    ''' Writes to the designed control only, not to the preview. The selected enum value is parsed
    ''' from its name, converted to an integer, then to text, then back to an integer before being
    ''' assigned.
    ''' </summary>
    Public Sub cboBorder3DStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)

        dc.Appearance.Border3DStyle = CInt(CInt(System.Enum.Parse(GetType(Border3DStyle), CBO_Border3DStyle.SelectedValue.ToString, True)).ToString)

    End Sub
    ''' <summary>
    ''' Changes the preview's segment colour and gives the swatch the same colour. The designed
    ''' control receives it when InitProperties passes the preview's Appearance to SetAppearance at
    ''' close.
    ''' </summary>
    Public Sub lblDCounterColor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ColorDialogControl As New ColorDialog
        ColorDialogControl.FullOpen = True
        With ColorDialogControl
            .Color = dcc.Appearance.DCounterColor
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                dcc.Appearance.DCounterColor = .Color
                sender.backcolor = .Color
            End If
        End With
        ColorDialogControl.Dispose()
        ColorDialogControl = Nothing

    End Sub
    ''' <summary>
    ''' Index 0 is the item False; any other index is True. Only the preview is changed until the
    ''' close-time SetAppearance.
    ''' </summary>
    Public Sub cboSegmentBackground_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If sender.SelectedIndex = 0 Then
            dcc.Appearance.SegmentBackground = False
        Else
            dcc.Appearance.SegmentBackground = True
        End If


    End Sub
    ''' <summary>
    ''' sender.Value is a Decimal assigned late bound to SegmentSize; the LostFocus handler below
    ''' repeats the same write.
    ''' </summary>
    Public Sub nudSegmentSize_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        dcc.Appearance.SegmentSize = sender.Value
    End Sub
    Public Sub nudSegmentSize_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        dcc.Appearance.SegmentSize = sender.Value
    End Sub
    ''' <summary>
    ''' Both controls receive the text on each change, including empty or incomplete format strings.
    ''' </summary>
    Public Sub txtFormat_TextChanged(ByVal sender As Object, ByVal e As EventArgs)

        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)
        dcc.Format = sender.Text
        dc.Format = sender.Text
    End Sub
    ''' <summary>
    ''' Only the preview's Increment changes here; it reaches the designed control through
    ''' SetKeyInput when the wizard closes.
    ''' </summary>
    Public Sub nudIncrement_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        dcc.KeyInput.Increment = sender.Value
    End Sub
    Public Sub nudIncrement_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        dcc.KeyInput.Increment = sender.Value
    End Sub
    ''' <summary>
    ''' Writes both controls at once, so a key-input change on the designed control does not wait
    ''' for the wizard to close.
    ''' </summary>
    Public Sub cboKeyInput_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)
        If sender.SelectedIndex = 0 Then
            dcc.KeyInput.KeyInput = False
            dc.KeyInput.KeyInput = False
        Else
            dcc.KeyInput.KeyInput = True
            dc.KeyInput.KeyInput = True
        End If
    End Sub
    ''' <summary>
    ''' Unlike the preview-only handlers, the chosen key is written to the designed control's
    ''' KeyInput.
    ''' </summary>
    Public Sub cboKeyDecrement_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)
        dc.KeyInput.KeyDecrement = CInt(CInt(System.Enum.Parse(GetType(Keys), cboKeyDecrement.SelectedValue.ToString, True)).ToString)
    End Sub
    Public Sub cboKeyIncrement_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)
        dc.KeyInput.KeyIncrement = CInt(CInt(System.Enum.Parse(GetType(Keys), cboKeyIncrement.SelectedValue.ToString, True)).ToString)
    End Sub
    ''' <summary>
    ''' Each change to the spinner goes to both controls, and LostFocus below repeats the same
    ''' writes.
    ''' </summary>
    Public Sub nudValue_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)
        dc.Value = sender.Value
        dcc.Value = sender.Value
    End Sub
    Public Sub nudValue_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)
        dc.Value = sender.Value
        dcc.Value = sender.Value
    End Sub
    ''' <summary>
    ''' The three combos filled through DataSource get their starting text here, when the form
    ''' loads, rather than when they are built, and are hooked after it, so their filling writes
    ''' nothing into the control.
    ''' </summary>
    Public Sub frm_Load(ByVal sender As Object, ByVal e As EventArgs)
        Dim sourcedc As DCounter
        sourcedc = CType(MyBase.Control, DCounter)
        ' ToString gives the enum member's name, which matches an item's text because these combos
        ' were filled from the same enums.
        cboKeyIncrement.Text = sourcedc.KeyInput.KeyIncrement.ToString
        cboKeyDecrement.Text = sourcedc.KeyInput.KeyDecrement.ToString
        CBO_Border3DStyle.Text = sourcedc.Appearance.Border3DStyle.ToString
        AddHandler CBO_Border3DStyle.SelectedIndexChanged, AddressOf cboBorder3DStyle_SelectedIndexChanged
        AddHandler cboKeyDecrement.SelectedIndexChanged, AddressOf cboKeyDecrement_SelectedIndexChanged
        AddHandler cboKeyIncrement.SelectedIndexChanged, AddressOf cboKeyIncrement_SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' Index 0 is the item False and any other index is True; both controls are updated
    ''' immediately.
    ''' </summary>
    Public Sub cboSigned_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)
        If sender.SelectedIndex = 0 Then
            dcc.Signed = False
            dc.Signed = False
        Else
            dcc.Signed = True
            dc.Signed = True
        End If
    End Sub
    ''' <summary>
    ''' Both controls get the language at once; the designed control's value is pushed again through
    ''' SetLanguage when the wizard closes.
    ''' </summary>
    Public Sub cboLanguage_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)
        If sender.SelectedIndex = 0 Then
            dcc.Language = DCounter.LocalLanguage.English
            dc.Language = DCounter.LocalLanguage.English
        Else
            If sender.SelectedIndex = 1 Then
                dcc.Language = DCounter.LocalLanguage.Italian
                dc.Language = DCounter.LocalLanguage.Italian
            Else
                dcc.Language = DCounter.LocalLanguage.Chinese
                dc.Language = DCounter.LocalLanguage.Chinese
            End If
        End If
    End Sub
    ''' <summary>
    ''' Index 0 is the item False and any other index is True; both controls are updated
    ''' immediately.
    ''' </summary>
    Public Sub cboBackgroundTransparent_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim dc As DCounter
        dc = CType(MyBase.Control, DCounter)

        If sender.SelectedIndex = 0 Then
            dcc.BackgroundTransparent = False
            dc.BackgroundTransparent = False
        Else
            dcc.BackgroundTransparent = True
            dc.BackgroundTransparent = True
        End If
    End Sub
    ''' <summary>
    ''' A confirmed colour goes to the preview, the designed control and the swatch label; a
    ''' cancelled dialog changes nothing.
    ''' </summary>
    Public Sub lblBackColor_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ColorDialogControl As New ColorDialog
        Dim sourcedc As DCounter
        sourcedc = CType(MyBase.Control, DCounter)
        ColorDialogControl.FullOpen = True
        With ColorDialogControl
            .Color = dcc.BackColor
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                dcc.BackColor = .Color
                sourcedc.BackColor = .Color
                sender.backcolor = .Color
            End If
        End With
        ColorDialogControl.Dispose()
        ColorDialogControl = Nothing
    End Sub
    ''' <summary>
    ''' Resets the preview, the designed control and each editor to one fixed set of defaults. Most
    ''' properties are written directly; only Signed goes through SetSigned. Setting an editor's
    ''' text or index can fire that editor's handler, which writes the same value again: for
    ''' example, changing cboLanguage.SelectedIndex to 0 runs cboLanguage_SelectedIndexChanged and
    ''' sets English on both controls.
    ''' </summary>
    Public Sub btnSetDefault_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim sourcedc As DCounter
        ' The caption becomes the English text whatever the current Language.
        sender.Text = "Set default properties"
        ' Return to Default Values
        sourcedc = CType(MyBase.Control, DCounter)

        dcc.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        sourcedc.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        CBO_Border3DStyle.Text = "Adjust"
        LBL_DCounterColor.BackColor = Color.Red


        dcc.Appearance.DCounterColor = Color.Red
        sourcedc.Appearance.DCounterColor = Color.Red
        LBL_DCounterColor.BackColor = Color.Red

        dcc.Appearance.SegmentBackground = True
        sourcedc.Appearance.SegmentBackground = True
        CBO_SegmentBackground.Text = "True"

        dcc.Appearance.SegmentSize = 10
        sourcedc.Appearance.SegmentSize = 10
        NUD_SegmentSize.Value = 10

        dcc.KeyInput.Increment = 1
        sourcedc.KeyInput.Increment = 1
        nudIncrement.Value = 1
        dcc.KeyInput.KeyInput = True
        sourcedc.KeyInput.KeyInput = True
        cboKeyInput.Text = "True"
        dcc.KeyInput.KeyDecrement = DraleVik.DCounterKeyInput.Keys.PageDown
        sourcedc.KeyInput.KeyDecrement = DraleVik.DCounterKeyInput.Keys.PageDown
        cboKeyDecrement.Text = "PageDown"
        dcc.KeyInput.KeyIncrement = DraleVik.DCounterKeyInput.Keys.PageUp
        sourcedc.KeyInput.KeyIncrement = DraleVik.DCounterKeyInput.Keys.PageUp
        cboKeyIncrement.Text = "PageUp"

        dcc.Value = 0
        sourcedc.Value = 0
        nudValue.Value = 0

        dcc.Format = "000.00"
        sourcedc.Format = "000.00"
        txtFormat.Text = "000.00"

        SetSigned(False)
        cboSigned.SelectedIndex = 0
        dcc.Signed = False
        dcc.BackColor = Color.Black
        sourcedc.BackColor = Color.Black
        LBL_BackColor.BackColor = Color.Black
        sourcedc.Language = DCounter.LocalLanguage.English
        dcc.Language = DCounter.LocalLanguage.English
        cboLanguage.SelectedIndex = 0

        sourcedc.BackgroundTransparent = False
        ' When the index actually changes, the combo's handler also sets the preview's
        ' BackgroundTransparent to False, which this method does not do directly.
        cboBackgroundTransparent.SelectedIndex = 0


        dcc.Refresh()
    End Sub

    ''' <summary>
    ''' After a mouse click on the preview, copies its value to the designed control and repaints
    ''' the preview; sender is the preview, reached late bound.
    ''' </summary>
    Private Sub frm_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Blnx = False
        Dim sourcedc As DCounter
        sourcedc = CType(MyBase.Control, DCounter)
        sourcedc.Value = sender.Value
        sender.invalidate()
    End Sub
    ''' <summary>
    ''' Acts only while the preview has KeyInput switched on, and changes the designed control
    ''' directly. Increment key: 8 goes to 9, and 9 or more goes to 0. Decrement key: 5 goes to 4,
    ''' and 0 goes to 9.
    ''' </summary>
    Private Sub dcc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Blnx = True
        Dim sourcedc As DCounter
        sourcedc = CType(MyBase.Control, DCounter)
        If sender.KeyInput.KeyInput = True Then
            If e.KeyCode = sender.KeyInput.KeyIncrement Then
                If sourcedc.Value < 9 Then
                    sourcedc.Value += 1
                Else
                    sourcedc.Value = 0
                End If
            Else
                If e.KeyCode = sender.KeyInput.KeyDecrement Then
                    If sourcedc.Value > 0 Then
                        sourcedc.Value -= 1
                    Else
                        ' This branch only covers 0, so a negative value is left unchanged by the
                        ' decrement key, while the increment key moves it up by one, for example
                        ' from -3 to -2.
                        If sourcedc.Value = 0 Then
                            sourcedc.Value = 9
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears the key flag and repaints the preview once the key is released.
    ''' </summary>
    Private Sub frm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Blnx = False
        sender.invalidate()
    End Sub

End Class
End Namespace
