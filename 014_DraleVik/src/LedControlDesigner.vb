Option Explicit On
Imports System.Windows.Forms.Design
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32

Namespace DraleVik

    ''' <summary>
    ''' Design-time designer for the Led control: it supplies the smart verbs for resetting
    ''' defaults, for registering and for an About dialog, and it builds those dialogs in code. The
    ''' reset verb calls one setter per property, and each setter brackets its direct assignment
    ''' with RaiseComponentChanging and RaiseComponentChanged, so the designer host sees every
    ''' change. The About and register dialogs are shown with ShowDialog and painted by Paint
    ''' handlers. Once ShowDialog returns, the handlers are removed and the forms, fonts, images and
    ''' streams are disposed. The fields frmPtr, registerForm, webLink, userNameBox and codeBox
    ''' carry state from the method that builds a dialog to the handlers that close or read it.
    ''' Varie.cl, Varie.NomeControllo and the control's Language decide which verbs appear and what
    ''' text the dialogs draw.
    ''' </summary>
    <System.ComponentModel.Designer("System.Windows.Forms.Design.ParentControlDesigner,System.Design", GetType(LedControlDesigner))> _
    Friend Class LedControlDesigner : Inherits ControlDesigner

        ''' <summary>
        ''' Refers to the About form only while it is open; frmAbout sets it before showing the
        ''' dialog. The picture and logo click handlers need it because their sender is a
        ''' PictureBox, not the form. Those handlers and frmAbout clear it when the dialog closes.
        ''' </summary>
        Public frmPtr As Form
        ''' <summary>
        ''' ANSI shell entry point used by the mail, web and buy handlers to pass a mailto or http
        ''' target to the shell. The last argument is the Win32 show command: 5 shows the window, 1
        ''' shows it normally.
        ''' </summary>
        Declare Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" _
           (ByVal hwnd As IntPtr, ByVal lpOperation As String, _
            ByVal lpFile As String, ByVal lpParameters As String, _
            ByVal lpDirectory As String, ByVal nShowCmd As Integer) As IntPtr

#Region " Costruttore della classe "
        ''' <summary>
        ''' Nothing is set up here; the base ControlDesigner supplies Control once the host
        ''' initializes the designer, and every member below reads it.
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region " DesignVerb "

        ''' <summary>
        ''' Rebuilt on every read, so the labels follow the control's current Language and the
        ''' register verb follows the current Varie.cl. A change made through one verb is reflected
        ''' the next time the host asks for the list.
        ''' </summary>
        Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection
            Get
                ' The three label strings are filled by the language branch below before any verb
                ' is created.
                Dim About As String
                Dim vColl As New DesignerVerbCollection

                ' PaintAbout measures and centres this name, so it has to be set before the About
                ' verb can run.
                Varie.NomeControllo = "Led"
                Dim ResetVerbText As String
                Dim register As String
                Dim controller As Led
                ' Implicit cast to Led; the designer only works when the component it is attached
                ' to is a Led.
                controller = Control

                ' Any Language other than Italian or Chinese falls through to the English labels.
                If controller.Language = Led.LocalLanguage.Italian Then
                    ResetVerbText = "Proprietà di default"
                    register = "Registrazione"
                    About = "Informazione su..."
                ElseIf controller.Language = Led.LocalLanguage.Chinese Then
                    ResetVerbText = "缺省的特征"
                    register = "记数器"
                    About = "关于"
                Else
                    ResetVerbText = "Set default properties"
                    register = "Register"
                    About = "About"
                End If
                ' setDefaultProperties 
                vColl.Add(New DesignerVerb(ResetVerbText, AddressOf SetDefaultProperties))

                ' The register verb is left out when Varie.cl is 2, which is the value OkClick
                ' stores after a code matches Varie.cr. For example, after a successful
                ' registration the next read of Verbs returns only the reset and About verbs.
                If Varie.cl <> 2 Then
                    ' register
                    vColl.Add(New DesignerVerb(register, AddressOf InserireCodice))
                End If
                ' About
                vColl.Add(New DesignerVerb(About, AddressOf frmAbout))

                ' Verb order is reset, then register if present, then About.
                Return vColl

            End Get
        End Property

#End Region

#Region "Sub register "

        ''' <summary>
        ''' Created in frmAbout only when Varie.cl is 1 or -1. PaintAbout reads it and sets its Top
        ''' and Left on each paint, so it stays Nothing outside those cases and those branches.
        ''' </summary>
        Private webLink As LinkLabel

        ''' <summary>
        ''' Points to the open registration dialog so that OkClick and CancelClick, whose sender is
        ''' a button, can close it.
        ''' </summary>
        Private registerForm As Form
        ''' <summary>
        ''' These initial boxes are replaced by new ones each time InserireCodice runs; OkClick
        ''' reads codeBox from the dialog that is currently open.
        ''' </summary>
        Private userNameBox As New TextBox
        Private codeBox As New TextBox

        ''' <summary>
        ''' Paint handler for the About form; e is the sender form, and drawing uses a Graphics from
        ''' CreateGraphics rather than args.Graphics. Each string is drawn three times: white at one
        ''' pixel up-left, dark gray at one pixel down-right, then the colour on top at the base
        ''' point, which gives an embossed edge. For example, the title goes at 327,41 in white,
        ''' 329,43 in gray and 328,42 in blue.
        ''' </summary>
        Private Sub PaintAbout(ByVal e As Object, ByVal args As PaintEventArgs)
            Dim controller As Led
            controller = Control

            ' The title and the two lines that follow are drawn at fixed pixel positions to the
            ' right of the 250-pixel picture on the left of the form.
            Dim titleText As String = "DraleVik™1.5"
            Dim gr As Graphics
            gr = e.CreateGraphics

            Dim theFont As Font
            theFont = New Font("Arial", 30, FontStyle.Bold, GraphicsUnit.Pixel)
            gr.DrawString(titleText, theFont, Brushes.White, CType(327, Single), CType(41, Single))
            gr.DrawString(titleText, theFont, Brushes.DarkGray, CType(329, Single), CType(43, Single))
            gr.DrawString(titleText, theFont, Brushes.Blue, CType(328, Single), CType(42, Single))
            ' Each font is disposed as soon as its three passes are done, because a new Font is
            ' created for every paint.
            theFont.Dispose()
            theFont = Nothing

            theFont = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
            gr.DrawString("All rights reserved", theFont, Brushes.White, CType(361, Single), CType(74, Single))
            gr.DrawString("All rights reserved", theFont, Brushes.DarkGray, CType(363, Single), CType(76, Single))
            gr.DrawString("All rights reserved", theFont, Brushes.Black, CType(362, Single), CType(75, Single))
            theFont.Dispose()
            theFont = Nothing

            Dim lang As Font
            lang = New Font("Arial", 40, FontStyle.Bold, GraphicsUnit.Pixel)

            ' The name is measured in the same 40-pixel font so it can be centred horizontally.
            Dim size As SizeF = gr.MeasureString(Varie.NomeControllo, lang)

            ' Centres the name inside a 370-pixel band that starts at x = 250, to the right of the
            ' picture. For example, a measured width of 100 gives 250 + (370 - 100) / 2 = 385.
            Dim YYpos As Single = CType(250 + (370 - size.Width) / 2, Single)
            gr.DrawString(Varie.NomeControllo, lang, Brushes.White, CType(YYpos, Single), CType(109, Single))
            gr.DrawString(Varie.NomeControllo, lang, Brushes.DarkGray, CType(YYpos + 2, Single), CType(111, Single))
            gr.DrawString(Varie.NomeControllo, lang, Brushes.Brown, CType(YYpos + 1, Single), CType(110, Single))
            lang.Dispose()
            lang = Nothing

            Dim copyrightFont As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)

            gr.DrawString("Copyright © 2007", copyrightFont, Brushes.White, CType(367, Single), CType(159, Single))
            gr.DrawString("Copyright © 2007", copyrightFont, Brushes.DarkGray, CType(369, Single), CType(161, Single))
            gr.DrawString("Copyright © 2007", copyrightFont, Brushes.Red, CType(368, Single), CType(160, Single))

            copyrightFont.Dispose()
            copyrightFont = Nothing

            ' The language picks the text set, and within it Varie.cl picks the extra block. A
            ' value of 1 draws the evaluation heading, the remaining days and a purchase line with
            ' the web link. A value of -1 draws the expired heading and the purchase line. Any
            ' other value draws nothing more.
            If controller.Language = Led.LocalLanguage.Italian Then
                If Varie.cl = 1 Then
                    Dim ReclamoLaQuandoNdo As Font = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                    gr.DrawString("Copia di valutazione", ReclamoLaQuandoNdo, Brushes.White, CType(300, Single), CType(235, Single))
                    gr.DrawString("Copia di valutazione", ReclamoLaQuandoNdo, Brushes.DarkGray, CType(302, Single), CType(237, Single))
                    gr.DrawString("Copia di valutazione", ReclamoLaQuandoNdo, Brushes.Crimson, CType(301, Single), CType(236, Single))
                    ReclamoLaQuandoNdo.Dispose()
                    ReclamoLaQuandoNdo = Nothing

                    Dim testjg As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim strStartCondition As String
                    ' Remaining days are the DateDiff in days from today to the date stored under
                    ' "scdnz". Both dates go through Varie.AnnoMeseGiorno and DateValue; today is
                    ' first formatted by Varie.Data_in_ITA, and the stored value is read through
                    ' GetReg. The Long result is converted to a string for drawing. For example, a
                    ' stored date 30 days ahead yields "30", and a past date yields a negative
                    ' number.
                    strStartCondition = DateDiff(DateInterval.Day, DateValue(Varie.AnnoMeseGiorno(Varie.Data_in_ITA(Now))), _
                        DateValue(Varie.AnnoMeseGiorno(GetReg("scdnz"))))
                    gr.DrawString("Ti rimangono " & strStartCondition & " giorni di prova", testjg, Brushes.White, CType(313, Single), CType(270, Single))
                    gr.DrawString("Ti rimangono " & strStartCondition & " giorni di prova", testjg, Brushes.DarkGray, CType(315, Single), CType(272, Single))
                    gr.DrawString("Ti rimangono " & strStartCondition & " giorni di prova", testjg, Brushes.Black, CType(314, Single), CType(271, Single))
                    gr.DrawString("Acquista la licenza presso:", testjg, Brushes.White, CType(264, Single), CType(295, Single))
                    gr.DrawString("Acquista la licenza presso:", testjg, Brushes.DarkGray, CType(266, Single), CType(297, Single))
                    gr.DrawString("Acquista la licenza presso:", testjg, Brushes.Purple, CType(265, Single), CType(296, Single))
                    ' The link is placed on the purchase line, at the same Top as the label's
                    ' text. Its Left is 284 plus the width of the measured label string.
                    webLink.Top = 295
                    ' The width is taken with the font still alive, so this has to run before
                    ' testjg is disposed.
                    webLink.Left = CType(284 + gr.MeasureString("Buys the licence near:", testjg).Width, Integer)
                    testjg.Dispose()
                    testjg = Nothing
                End If

                ' This is a separate test rather than an ElseIf, but 1 and -1 exclude each other,
                ' so at most one block is drawn.
                If Varie.cl = -1 Then
                    Dim scaduta As Font = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                    gr.DrawString("LA TUA LICENZA E' SCADUTA", scaduta, Brushes.White, CType(285, Single), CType(265, Single))
                    gr.DrawString("LA TUA LICENZA E' SCADUTA", scaduta, Brushes.DarkGray, CType(287, Single), CType(267, Single))
                    gr.DrawString("LA TUA LICENZA E' SCADUTA", scaduta, Brushes.Black, CType(286, Single), CType(266, Single))
                    scaduta.Dispose()
                    scaduta = Nothing
                    Dim scaduta2 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    gr.DrawString("Acquista la licenza presso:", scaduta2, Brushes.White, CType(264, Single), CType(295, Single))
                    gr.DrawString("Acquista la licenza presso:", scaduta2, Brushes.DarkGray, CType(266, Single), CType(297, Single))
                    gr.DrawString("Acquista la licenza presso:", scaduta2, Brushes.Purple, CType(265, Single), CType(296, Single))
                    webLink.Top = 295
                    ' The link sits on the same line as the purchase label drawn just above,
                    ' placed after its measured width.
                    webLink.Left = CType(284 + gr.MeasureString("Buys the licence near:", scaduta2).Width, Integer)
                    scaduta2.Dispose()
                    scaduta2 = Nothing
                End If
            ElseIf controller.Language = Led.LocalLanguage.Chinese Then

                ' Chinese layout: the same structure as the Italian branch, with its own x offsets
                ' for the shorter strings.
                If Varie.cl = 1 Then
                    Dim ReclamoLaQuandoNdo As Font = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                    gr.DrawString("评估拷贝", ReclamoLaQuandoNdo, Brushes.White, CType(368, Single), CType(235, Single))
                    gr.DrawString("评估拷贝", ReclamoLaQuandoNdo, Brushes.DarkGray, CType(370, Single), CType(237, Single))
                    gr.DrawString("评估拷贝", ReclamoLaQuandoNdo, Brushes.Crimson, CType(369, Single), CType(236, Single))
                    ReclamoLaQuandoNdo.Dispose()
                    ReclamoLaQuandoNdo = Nothing

                    Dim testjg As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim strStartCondition As String
                    ' Same remaining-day calculation as in the Italian branch; it re-reads the
                    ' registry on every paint.
                    strStartCondition = DateDiff(DateInterval.Day, DateValue(Varie.AnnoMeseGiorno(Varie.Data_in_ITA(Now))), _
                        DateValue(Varie.AnnoMeseGiorno(GetReg("scdnz"))))
                    gr.DrawString("他们保留 " & strStartCondition & " 几天测试", testjg, Brushes.White, CType(342, Single), CType(270, Single))
                    gr.DrawString("他们保留 " & strStartCondition & " 几天测试", testjg, Brushes.DarkGray, CType(344, Single), CType(272, Single))
                    gr.DrawString("他们保留 " & strStartCondition & " 几天测试", testjg, Brushes.Black, CType(343, Single), CType(271, Single))
                    testjg.Dispose()
                    testjg = Nothing
                    Dim testjg2 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    gr.DrawString("买执照近 :", testjg2, Brushes.White, CType(316, Single), CType(295, Single))
                    gr.DrawString("买执照近 :", testjg2, Brushes.DarkGray, CType(318, Single), CType(297, Single))
                    gr.DrawString("买执照近 :", testjg2, Brushes.Purple, CType(317, Single), CType(296, Single))
                    webLink.Top = 295
                    ' Here the link is placed at 320 plus the measured Chinese label width plus a
                    ' 10-pixel gap.
                    webLink.Left = CType(320 + gr.MeasureString("买执照近 :", testjg2).Width + 10, Integer)
                    testjg2.Dispose()
                    testjg2 = Nothing
                End If


                ' Expired state in Chinese; the web link is positioned the same way as in the
                ' evaluation block.
                If Varie.cl = -1 Then
                    Dim scaduta As Font = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                    gr.DrawString("您的执照到期", scaduta, Brushes.White, CType(352, Single), CType(265, Single))
                    gr.DrawString("您的执照到期", scaduta, Brushes.DarkGray, CType(354, Single), CType(267, Single))
                    gr.DrawString("您的执照到期", scaduta, Brushes.Black, CType(353, Single), CType(266, Single))
                    scaduta.Dispose()
                    scaduta = Nothing
                    Dim scaduta2 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    gr.DrawString("买执照近:", scaduta2, Brushes.White, CType(316, Single), CType(295, Single))
                    gr.DrawString("买执照近:", scaduta2, Brushes.DarkGray, CType(318, Single), CType(297, Single))
                    gr.DrawString("买执照近:", scaduta2, Brushes.Purple, CType(317, Single), CType(296, Single))
                    webLink.Top = 295
                    webLink.Left = CType(320 + gr.MeasureString("买执照近:", scaduta2).Width + 10, Integer)
                    scaduta2.Dispose()
                    scaduta2 = Nothing
                End If
            Else

                ' English is used for every Language that is neither Italian nor Chinese.
                If Varie.cl = 1 Then
                    Dim ReclamoLaQuandoNdo As Font = New Font("Arial", 25, FontStyle.Bold, GraphicsUnit.Pixel)
                    gr.DrawString("Evaluation copy", ReclamoLaQuandoNdo, Brushes.White, CType(325, Single), CType(235, Single))
                    gr.DrawString("Evaluation copy", ReclamoLaQuandoNdo, Brushes.DarkGray, CType(327, Single), CType(237, Single))
                    gr.DrawString("Evaluation copy", ReclamoLaQuandoNdo, Brushes.Crimson, CType(326, Single), CType(236, Single))
                    ReclamoLaQuandoNdo.Dispose()
                    ReclamoLaQuandoNdo = Nothing

                    Dim testjg As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    Dim strStartCondition As String
                    ' Same calculation again; a stored date 5 days ahead prints "They remain 5
                    ' days of test".
                    strStartCondition = DateDiff(DateInterval.Day, DateValue(Varie.AnnoMeseGiorno(Varie.Data_in_ITA(Now))), _
                        DateValue(Varie.AnnoMeseGiorno(GetReg("scdnz"))))
                    gr.DrawString("They remain " & strStartCondition & " days of test", testjg, Brushes.White, CType(325, Single), CType(270, Single))
                    gr.DrawString("They remain " & strStartCondition & " days of test", testjg, Brushes.DarkGray, CType(327, Single), CType(272, Single))
                    gr.DrawString("They remain " & strStartCondition & " days of test", testjg, Brushes.Black, CType(326, Single), CType(271, Single))
                    testjg.Dispose()
                    testjg = Nothing

                    Dim testjg2 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    gr.DrawString("Buys the licence near:", testjg2, Brushes.White, CType(286, Single), CType(295, Single))
                    gr.DrawString("Buys the licence near:", testjg2, Brushes.DarkGray, CType(288, Single), CType(297, Single))
                    gr.DrawString("Buys the licence near:", testjg2, Brushes.Purple, CType(287, Single), CType(296, Single))
                    webLink.Top = 295
                    ' English placement: 270 plus the measured label width plus a 10-pixel gap.
                    webLink.Left = CType(270 + gr.MeasureString("Buys the licence near:", testjg2).Width + 10, Integer)
                    testjg2.Dispose()
                    testjg2 = Nothing
                End If

                ' Expired state in English, with the link on the purchase line.
                If Varie.cl = -1 Then
                    Dim scaduta As Font = New Font("Arial", 20, FontStyle.Bold, GraphicsUnit.Pixel)
                    gr.DrawString("YOUR LICENSE IS EXPIRED", scaduta, Brushes.White, CType(292, Single), CType(265, Single))
                    gr.DrawString("YOUR LICENSE IS EXPIRED", scaduta, Brushes.DarkGray, CType(294, Single), CType(267, Single))
                    gr.DrawString("YOUR LICENSE IS EXPIRED", scaduta, Brushes.Black, CType(293, Single), CType(266, Single))
                    scaduta.Dispose()
                    scaduta = Nothing
                    Dim scaduta2 As Font = New Font("Arial", 15, FontStyle.Bold, GraphicsUnit.Pixel)
                    gr.DrawString("Buys the licence near:", scaduta2, Brushes.White, CType(286, Single), CType(295, Single))
                    gr.DrawString("Buys the licence near:", scaduta2, Brushes.DarkGray, CType(288, Single), CType(297, Single))
                    gr.DrawString("Buys the licence near:", scaduta2, Brushes.Purple, CType(287, Single), CType(296, Single))
                    webLink.Top = 295
                    webLink.Left = CType(270 + gr.MeasureString("Buys the licence near:", scaduta2).Width + 10, Integer)
                    scaduta2.Dispose()
                    scaduta2 = Nothing
                End If
            End If

            ' Disposed because CreateGraphics allocates a new Graphics on every paint; the fonts
            ' were already released above.
            gr.Dispose()
        End Sub

        ''' <summary>
        ''' Reads a named value from the HKLM subkey opened with write access and returns it after
        ''' passing it through Varie.Laoruode. Only "scdnz" and "adss" are recognised; any other key
        ''' returns an empty string. If the subkey cannot be opened, a critical message box is shown
        ''' and an empty string is returned.
        ''' </summary>
        Public Function GetReg(ByVal Key As String) As String
            Dim regValue As String = ""
            Dim regKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
            If Not IsNothing(regKey) Then
                If Key = "scdnz" Then
                    regValue = Varie.Laoruode(CStr(regKey.GetValue("scdnz")))
                ElseIf Key = "adss" Then
                    regValue = Varie.Laoruode(CStr(regKey.GetValue("adss")))
                End If
                ' The key is closed only in the branch where it was opened.
                regKey.Close()
            Else
                MsgBox("Registry error", MsgBoxStyle.Critical, "Registry")
            End If
            Return regValue
        End Function
#End Region


#Region "Passing the Property Grid"


        ''' <summary>
        ''' Every setter in this region follows the same order: find the property descriptor by
        ''' name, raise ComponentChanging, keep the old value, assign directly on the control, then
        ''' raise ComponentChanged with the old and new values. The control's property is assigned
        ''' directly rather than through the descriptor, so these two calls are what let the host
        ''' record undo and mark the document as changed. Without them, a reset would change the
        ''' control on screen but not in the designer's view of it.
        ''' </summary>
        Private Sub SetColorOFF(ByVal value As System.Drawing.Color)
            Dim controller As Led
            controller = DirectCast(Control, Led)

            '// Grab the TypeDesriptor in preparation of obtaining
            '// the PropertyDescriptor and value changes

            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(controller)
            ' Find with True ignores case, so the lookup matches the property name regardless of
            ' its capitalisation.
            Dim pd As PropertyDescriptor = props.Find("ColorOFF", True)

            '// Tell the ComponentDesigner that our control is changing

            Me.RaiseComponentChanging(pd)

            '// Get the old value from the control
            Dim oldValue As Color = controller.ColorOFF

            '// Set the new value
            controller.ColorOFF = value

            '// Tell the ComponentDesigner that the control has been changed.

            Me.RaiseComponentChanged(pd, oldValue, controller.ColorOFF)

        End Sub

        ''' <summary>
        ''' Same pattern as SetColorOFF, for the Shape property.
        ''' </summary>
        Private Sub SetShape(ByVal value As Shapes)
            Dim controller As Led
            controller = DirectCast(Control, Led)

            '// Grab the TypeDesriptor in preparation of obtaining
            '// the PropertyDescriptor and value changes

            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(controller)
            ' The new value passed to RaiseComponentChanged is read back from the control, so it
            ' reflects whatever the setter actually stored.
            Dim pd As PropertyDescriptor = props.Find("Shape", True)

            '// Tell the ComponentDesigner that our control is changing

            Me.RaiseComponentChanging(pd)

            '// Get the old value from the control
            Dim oldValue As Shapes = controller.Shape

            '// Set the new value
            controller.Shape = value

            '// Tell the ComponentDesigner that the control has been changed.

            Me.RaiseComponentChanged(pd, oldValue, controller.Shape)

        End Sub

        ''' <summary>
        ''' Same notify, assign and notify pattern for the lit colour.
        ''' </summary>
        Private Sub SetColorON(ByVal value As System.Drawing.Color)

            Dim controller As Led
            controller = DirectCast(Control, Led)

            '// Grab the TypeDesriptor in preparation of obtaining
            '// the PropertyDescriptor and value changes

            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(controller)
            Dim pd As PropertyDescriptor = props.Find("ColorON", True)

            '// Tell the ComponentDesigner that our control is changing

            Me.RaiseComponentChanging(pd)

            '// Get the old value from the control
            Dim oldValue As Color = controller.ColorON

            '// Set the new value
            controller.ColorON = value

            '// Tell the ComponentDesigner that the control has been changed.

            Me.RaiseComponentChanged(pd, oldValue, controller.ColorON)

        End Sub

        ''' <summary>
        ''' Same pattern for the gradient direction, which is typed as LinearGradientMode.
        ''' </summary>
        Private Sub SetGradientStyle(ByVal value As System.Drawing.Drawing2D.LinearGradientMode)

            Dim controller As Led
            controller = DirectCast(Control, Led)

            '// Grab the TypeDesriptor in preparation of obtaining
            '// the PropertyDescriptor and value changes

            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(controller)
            Dim pd As PropertyDescriptor = props.Find("GradientStyle", True)

            '// Tell the ComponentDesigner that our control is changing

            Me.RaiseComponentChanging(pd)

            '// Get the old value from the control
            Dim oldValue As LinearGradientMode = controller.GradientStyle

            '// Set the new value
            controller.GradientStyle = value

            '// Tell the ComponentDesigner that the control has been changed.

            Me.RaiseComponentChanged(pd, oldValue, controller.GradientStyle)

        End Sub

        ''' <summary>
        ''' Same pattern for the on/off state, a Boolean.
        ''' </summary>
        Private Sub SetValue(ByVal value As Boolean)
            Dim controller As Led
            controller = DirectCast(Control, Led)

            '// Grab the TypeDesriptor in preparation of obtaining
            '// the PropertyDescriptor and value changes

            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(controller)
            Dim pd As PropertyDescriptor = props.Find("Value", True)

            '// Tell the ComponentDesigner that our control is changing

            Me.RaiseComponentChanging(pd)

            '// Get the old value from the control
            Dim oldValue As Boolean = controller.Value

            '// Set the new value
            controller.Value = value

            '// Tell the ComponentDesigner that the control has been changed.

            Me.RaiseComponentChanged(pd, oldValue, controller.Value)

        End Sub

        ''' <summary>
        ''' Same pattern for BackgroundTransparent.
        ''' </summary>
        Private Sub SetBackgroundTransparent(ByVal value As Boolean)
            Dim controller As Led
            controller = DirectCast(Control, Led)

            '// Grab the TypeDesriptor in preparation of obtaining
            '// the PropertyDescriptor and value changes

            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(controller)
            Dim pd As PropertyDescriptor = props.Find("BackgroundTransparent", True)

            '// Tell the ComponentDesigner that our control is changing

            Me.RaiseComponentChanging(pd)

            '// Get the old value from the control
            Dim oldValue As Boolean = controller.BackgroundTransparent

            '// Set the new value
            controller.BackgroundTransparent = value

            '// Tell the ComponentDesigner that the control has been changed.

            Me.RaiseComponentChanged(pd, oldValue, controller.BackgroundTransparent)

        End Sub

        ''' <summary>
        ''' Same pattern for KeyInput.
        ''' </summary>
        Private Sub SetKeyInput(ByVal value As Boolean)
            Dim controller As Led
            controller = DirectCast(Control, Led)

            '// Grab the TypeDesriptor in preparation of obtaining
            '// the PropertyDescriptor and value changes

            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(controller)
            Dim pd As PropertyDescriptor = props.Find("KeyInput", True)

            '// Tell the ComponentDesigner that our control is changing

            Me.RaiseComponentChanging(pd)

            '// Get the old value from the control
            Dim oldValue As Boolean = controller.KeyInput

            '// Set the new value
            controller.KeyInput = value

            '// Tell the ComponentDesigner that the control has been changed.

            Me.RaiseComponentChanged(pd, oldValue, controller.KeyInput)

        End Sub

        ''' <summary>
        ''' Same pattern for Key, a Keys value.
        ''' </summary>
        Private Sub SetKey(ByVal value As Keys)
            Dim controller As Led
            controller = DirectCast(Control, Led)

            '// Grab the TypeDesriptor in preparation of obtaining
            '// the PropertyDescriptor and value changes

            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(controller)
            Dim pd As PropertyDescriptor = props.Find("Key", True)

            '// Tell the ComponentDesigner that our control is changing

            Me.RaiseComponentChanging(pd)

            '// Get the old value from the control
            Dim oldValue As Keys = controller.Key

            '// Set the new value
            controller.Key = value

            '// Tell the ComponentDesigner that the control has been changed.

            Me.RaiseComponentChanged(pd, oldValue, controller.Key)

        End Sub

        ''' <summary>
        ''' Language is handled as a Byte here; reading and assigning it relies on implicit
        ''' conversion between the Byte and the control's Language type.
        ''' </summary>
        Private Sub SetLanguage(ByVal value As Byte)
            Dim controller As Led
            controller = DirectCast(Control, Led)

            '// Grab the TypeDesriptor in preparation of obtaining
            '// the PropertyDescriptor and value changes

            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(controller)
            Dim pd As PropertyDescriptor = props.Find("Language", True)

            '// Tell the ComponentDesigner that our control is changing

            Me.RaiseComponentChanging(pd)

            '// Get the old value from the control
            Dim oldValue As Byte = controller.Language

            '// Set the new value
            controller.Language = value

            '// Tell the ComponentDesigner that the control has been changed.

            Me.RaiseComponentChanged(pd, oldValue, controller.Language)

        End Sub

        ''' <summary>
        ''' Same pattern for Smooth, written without the step comments.
        ''' </summary>
        Private Sub SetSmooth(ByVal value As Boolean)

            Dim controller As Led
            controller = DirectCast(Control, Led)

            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(controller)
            Dim pd As PropertyDescriptor = props.Find("Smooth", True)

            Me.RaiseComponentChanging(pd)

            Dim oldValue As Boolean = controller.Smooth
            controller.Smooth = value

            Me.RaiseComponentChanged(pd, oldValue, controller.Smooth)

        End Sub

        ''' <summary>
        ''' The method name differs from the property: it sets Style3D.
        ''' </summary>
        Private Sub Set3DRender(ByVal value As Boolean)

            Dim controller As Led
            controller = DirectCast(Control, Led)

            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(controller)
            Dim pd As PropertyDescriptor = props.Find("Style3D", True)

            Me.RaiseComponentChanging(pd)

            Dim oldValue As Boolean = controller.Style3D
            controller.Style3D = value

            Me.RaiseComponentChanged(pd, oldValue, controller.Style3D)

        End Sub

        ''' <summary>
        ''' Handler for the reset verb. It applies a fixed set of defaults one property at a time,
        ''' so each change raises its own changing and changed pair. On Error Resume Next lets a
        ''' failure in one setter leave the others to run, and the error is not reported.
        ''' </summary>
        Public Sub SetDefaultProperties(ByVal sender As Object, ByVal e As EventArgs)
            On Error Resume Next
            ' The unlit colour is ARGB 255,62,117,45 and the lit colour below is 255,142,255,86;
            ' both are fully opaque.
            SetColorOFF(Color.FromArgb(255, 62, 117, 45))
            SetColorON(Color.FromArgb(255, 142, 255, 86))
            SetShape(Shapes.Ellipse)
            SetGradientStyle(LinearGradientMode.ForwardDiagonal)
            SetValue(False)
            SetKeyInput(False)
            SetKey(Keys.Enter)
            SetLanguage(1)
            SetSmooth(False)
            Set3DRender(True)
            SetBackgroundTransparent(True)
            ' Forces a repaint so the canvas shows the new values at once.
            Control.Refresh()
        End Sub


#End Region

#Region "Sub Inserire Codice"


        ''' <summary>
        ''' Paint handler for the registration dialog, with e as the sender form. The explanatory
        ''' paragraph uses the same three-pass emboss as the About screen on lines at y 20, 35, 50
        ''' and 64. The two field labels are drawn once in black at y 102 and 143, just beside the
        ''' text boxes InserireCodice places at y 100 and 140.
        ''' </summary>
        Private Sub PaintRegister(ByVal e As Object, ByVal args As PaintEventArgs)

            Dim gr As Graphics
            gr = e.CreateGraphics


            Dim Fr As Font
            Fr = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)
            Dim controller As Led
            controller = Control

            ' Language picks one of three paragraph texts; as elsewhere, any value other than
            ' Italian or Chinese gets English.
            If controller.Language = Led.LocalLanguage.Italian Then
                gr.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", Fr, Brushes.White, CType(3, Single), CType(20, Single))
                gr.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", Fr, Brushes.DarkGray, CType(5, Single), CType(22, Single))
                gr.DrawString("Versione  di  valutazione di  DraleVik.  Per  avere  la  versione  completamente", Fr, Brushes.Black, CType(4, Single), CType(21, Single))
                gr.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", Fr, Brushes.White, CType(3, Single), CType(35, Single))
                gr.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", Fr, Brushes.DarkGray, CType(5, Single), CType(37, Single))
                gr.DrawString("funzionante occorre registrarlo. Se si dispone del codice  di  registrazione inserirlo e", Fr, Brushes.Black, CType(4, Single), CType(36, Single))
                gr.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", Fr, Brushes.White, CType(3, Single), CType(50, Single))
                gr.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", Fr, Brushes.DarkGray, CType(5, Single), CType(52, Single))
                gr.DrawString("premere ""OK"".Altrimenti premere ""Acquista ora"" per acquistare il codice di registra_", Fr, Brushes.Black, CType(4, Single), CType(51, Single))
                gr.DrawString("zione.", Fr, Brushes.White, CType(3, Single), CType(64, Single))
                gr.DrawString("zione.", Fr, Brushes.DarkGray, CType(5, Single), CType(66, Single))
                gr.DrawString("zione.", Fr, Brushes.Black, CType(4, Single), CType(65, Single))
                gr.DrawString("Nome utente:", Fr, Brushes.Black, CType(0, Single), CType(102, Single))
                gr.DrawString("Codice di registraz.:", Fr, Brushes.Black, CType(0, Single), CType(143, Single))
            ElseIf controller.Language = Led.LocalLanguage.Chinese Then
                gr.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", Fr, Brushes.White, CType(0, Single), CType(20, Single))
                gr.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", Fr, Brushes.DarkGray, CType(2, Single), CType(22, Single))
                gr.DrawString("DraleVik 的评估版本。为有版本完全运作它是必要登记它。如果它有插入", Fr, Brushes.Black, CType(1, Single), CType(21, Single))
                gr.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", Fr, Brushes.White, CType(0, Single), CType(35, Single))
                gr.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", Fr, Brushes.DarkGray, CType(2, Single), CType(37, Single))
                gr.DrawString("它和按的登记的代码""好""否则现在按""现在购买""为了获取登记的代码。", Fr, Brushes.Black, CType(1, Single), CType(36, Single))
                gr.DrawString("用户名     :", Fr, Brushes.Black, CType(6, Single), CType(102, Single))
                gr.DrawString("注册代码 :", Fr, Brushes.Black, CType(6, Single), CType(143, Single))
            Else
                gr.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", Fr, Brushes.White, CType(0, Single), CType(20, Single))
                gr.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", Fr, Brushes.DarkGray, CType(2, Single), CType(22, Single))
                gr.DrawString("Evaluation version of DraleVik.  For having the version completely working it is", Fr, Brushes.Black, CType(1, Single), CType(21, Single))
                gr.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", Fr, Brushes.White, CType(0, Single), CType(35, Single))
                gr.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", Fr, Brushes.DarkGray, CType(2, Single), CType(37, Single))
                gr.DrawString("necessary to record it. If it is had the registering code to insert it and to press ""OK"".", Fr, Brushes.Black, CType(1, Single), CType(36, Single))
                gr.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", Fr, Brushes.White, CType(0, Single), CType(50, Single))
                gr.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", Fr, Brushes.DarkGray, CType(2, Single), CType(52, Single))
                gr.DrawString("Otherwise to press ""Buy Now"" in order to acquire the registering code.", Fr, Brushes.Black, CType(1, Single), CType(51, Single))
                gr.DrawString("User name:", Fr, Brushes.Black, CType(6, Single), CType(102, Single))
                gr.DrawString("Registration code:", Fr, Brushes.Black, CType(6, Single), CType(143, Single))
            End If

            ' Both the font and the Graphics from CreateGraphics are created on each paint, so
            ' both are released here.
            Fr.Dispose()
            Fr = Nothing
            gr.Dispose()
        End Sub

#End Region

#Region "Interfaccia utente"

        ''' <summary>
        ''' Handler for the About verb. It builds a borderless 600 by 351 form, centred on the
        ''' screen, with a 250-pixel picture on the left, a logo, a mail link and, for Varie.cl of 1
        ''' or -1, a web link. It shows the form with ShowDialog, then unhooks every handler and
        ''' disposes the form, images, font and streams. KeyPreview sends every key press to the
        ''' form's KeyDown first, even when a child has focus, so any key closes the dialog.
        ''' </summary>
        Public Sub frmAbout(ByVal sender As Object, ByVal e As EventArgs)
            Dim aboutFrm As Form
            aboutFrm = New Form

            With aboutFrm
                .Text = "About Led control"
                .Width = 600
                .Height = 351
                .KeyPreview = True
                .FormBorderStyle = Windows.Forms.FormBorderStyle.None
                .StartPosition = FormStartPosition.CenterScreen
            End With

            Dim lb As LinkLabel
            Dim txt As New PictureBox()

            Dim maso As System.Reflection.Assembly
            maso = System.Reflection.Assembly.GetExecutingAssembly()

            ' Resource names are the default namespace followed by the file name.
            ' GetManifestResourceStream returns Nothing when the name does not match, and building
            ' the Bitmap below then fails.
            Dim aboutName As String = "DraleVik.About.gif"
            Dim stream1 As IO.Stream = maso.GetManifestResourceStream(aboutName)

            txt.Width = 250
            txt.Height = 350
            txt.Top = 1
            txt.Left = 1

            ' A Bitmap built from a stream needs that stream to stay open for the bitmap's
            ' lifetime. This is why stream1 and stream are closed only after the images are
            ' disposed, once the dialog has closed.
            txt.Image = New Bitmap(stream1)
            aboutFrm.Controls.Add(txt)

            ' Stored before any click can happen, so AboutImageClick and LogoClick can close the
            ' form.
            frmPtr = aboutFrm

            AddHandler txt.Click, AddressOf Me.AboutImageClick

            Dim img As PictureBox
            img = New PictureBox
            Dim logoName As String = "DraleVik.Logo.gif"
            Dim stream As IO.Stream = maso.GetManifestResourceStream(logoName)
            img.Width = 46
            img.Height = 45
            img.Top = 35
            img.Left = 280
            ' The logo follows the same rule: its stream stays open until after the dialog closes.
            img.Image = New Bitmap(stream)
            img.Refresh()
            aboutFrm.Controls.Add(img)
            AddHandler img.Click, AddressOf Me.LogoClick


            lb = New LinkLabel
            Dim theFont As Font
            theFont = New Font("Microsoft Sans Serif", 15, _
               FontStyle.Regular, GraphicsUnit.Pixel)
            lb.Font = theFont
            lb.Text = "info@vendor.example"
            lb.AutoSize = True
            lb.Top = 190
            ' With AutoSize on and the font and text already set, Width holds the link's real
            ' width. The link is centred in the space right of the picture: (600 + 265 - width) /
            ' 2. For example, a width of 140 gives 362.
            lb.Left = CType((aboutFrm.Width + 265 - lb.Width) / 2, Integer)
            lb.LinkColor = Color.Blue
            lb.ActiveLinkColor = Color.Red
            aboutFrm.Controls.Add(lb)
            ' PaintAbout draws all the text and positions webLink, so this hook is what fills the
            ' screen beyond the two images.
            AddHandler aboutFrm.Paint, AddressOf PaintAbout

            AddHandler aboutFrm.Click, AddressOf AboutFormClick
            AddHandler aboutFrm.KeyDown, AddressOf AboutFormKeyDown
            AddHandler lb.Click, AddressOf MailLinkClick

            ' Only these two values create the web link, matching the branches in PaintAbout that
            ' set its position. With any other value no link exists and PaintAbout does not touch
            ' it.
            If Varie.cl = 1 Or Varie.cl = -1 Then
                webLink = New LinkLabel
                Dim theFont4 As Font = New Font("Microsoft Sans Serif", 15, FontStyle.Regular, GraphicsUnit.Pixel)
                webLink.Font = theFont4
                webLink.Text = "www.vendor.example"
                webLink.AutoSize = True
                webLink.LinkColor = Color.Blue
                webLink.ActiveLinkColor = Color.Red
                AddHandler webLink.Click, AddressOf WebLinkClick
                aboutFrm.Controls.Add(webLink)
            End If

            ' Blocks until one of the click or key handlers closes the form; everything after this
            ' point is cleanup.
            aboutFrm.ShowDialog()

            ' Handlers are removed before the form and its children are disposed, so no events
            ' reach this designer afterwards.
            RemoveHandler aboutFrm.Paint, AddressOf PaintAbout

            RemoveHandler aboutFrm.Click, AddressOf AboutFormClick
            RemoveHandler aboutFrm.KeyDown, AddressOf AboutFormKeyDown
            RemoveHandler txt.Click, AddressOf Me.AboutImageClick
            RemoveHandler img.Click, AddressOf Me.LogoClick
            RemoveHandler lb.Click, AddressOf MailLinkClick


            theFont.Dispose()
            theFont = Nothing

            ' Images are disposed before their source streams are closed, following the bitmap
            ' stream rule above.
            txt.Image.Dispose()
            img.Image.Dispose()
            aboutFrm.Dispose()
            stream1.Close()
            stream.Close()
            aboutFrm = Nothing
            lb = Nothing

            ' This must repeat the creation test exactly, because webLink is Nothing when the link
            ' was never created.
            If Varie.cl = 1 Or Varie.cl = -1 Then
                RemoveHandler webLink.Click, AddressOf WebLinkClick
                webLink.Font.Dispose()
                webLink = Nothing
            End If

            txt = Nothing

            stream1 = Nothing
            frmPtr = Nothing

        End Sub
        ''' <summary>
        ''' The sender is the form itself; close is late bound, and closing ends the ShowDialog call
        ''' in frmAbout.
        ''' </summary>
        Private Sub AboutFormClick(ByVal e As Object, ByVal args As EventArgs)

            e.close()
            frmPtr = Nothing
        End Sub
        ''' <summary>
        ''' The sender here is the picture, so the form is reached through frmPtr.
        ''' </summary>
        Private Sub AboutImageClick(ByVal e As Object, ByVal args As EventArgs)
            frmPtr.Close()
            frmPtr = Nothing
        End Sub

        ''' <summary>
        ''' The logo closes the dialog the same way as the picture.
        ''' </summary>
        Private Sub LogoClick(ByVal e As Object, ByVal args As EventArgs)
            frmPtr.Close()
            frmPtr = Nothing
        End Sub
        ''' <summary>
        ''' Because KeyPreview is on, this fires for any key while the dialog has focus, and the
        ''' sender is the form.
        ''' </summary>
        Private Sub AboutFormKeyDown(ByVal e As Object, ByVal args As KeyEventArgs)
            e.close()
            frmPtr = Nothing
        End Sub

        ''' <summary>
        ''' Handle is read late bound from the LinkLabel sender and used as the owner window for the
        ''' shell call. The mailto target includes a subject line.
        ''' </summary>
        Private Sub MailLinkClick(ByVal e As Object, ByVal args As EventArgs)
            ' Click: send e-mail message
            Call ShellExecute(e.Handle, "open", "mailto:info@vendor.example?subject=Comunications on the DraleVik controls", Nothing, Nothing, 5)
        End Sub

        ''' <summary>
        ''' Only attached when the web link exists; it passes the web address to the shell to open
        ''' it.
        ''' </summary>
        Private Sub WebLinkClick(ByVal e As Object, ByVal args As EventArgs)
            ' Click: open web page
            Call ShellExecute(e.Handle, "open", "http://www.vendor.example", Nothing, Nothing, 1)
        End Sub

#End Region

#Region "Metodo insertCodice"

        ''' <summary>
        ''' Handler for the register verb. It builds a fixed-size 500 by 250 dialog with no minimise
        ''' or maximise box, two text boxes and OK, Buy and Cancel buttons, and shows it with
        ''' ShowDialog. registerForm gives the button handlers access to the form. After the dialog
        ''' closes, the handlers are removed, the fields are cleared and the form is disposed.
        ''' </summary>
        Public Sub InserireCodice(ByVal sender As Object, ByVal e As EventArgs)

            Dim controller As Led
            controller = DirectCast(Control, Led)

            Dim fr As Form
            fr = New Form

            fr.Width = 500
            fr.Height = 250
            fr.StartPosition = FormStartPosition.CenterScreen

            fr.MaximizeBox = False
            fr.MinimizeBox = False
            fr.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

            AddHandler fr.Paint, AddressOf PaintRegister

            Dim theFont As Font
            theFont = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Pixel)

            ' Fresh boxes replace whatever the fields held, so OkClick reads what was typed in
            ' this dialog.
            userNameBox = New TextBox
            userNameBox.Location = New Point(113, 100)
            userNameBox.Width = 375
            fr.Controls.Add(userNameBox)

            codeBox = New TextBox
            codeBox.Location = New Point(113, 140)
            codeBox.Width = 375
            fr.Controls.Add(codeBox)

            Dim okButton As Button
            okButton = New Button

            ' Italian and the default both use "&OK"; the ampersand makes Alt+O the mnemonic.
            If controller.Language = Led.LocalLanguage.Italian Then
                okButton.Text = "&OK"
            ElseIf controller.Language = Led.LocalLanguage.Chinese Then
                okButton.Text = "好"
            Else
                okButton.Text = "&OK"
            End If

            okButton.Location = New Point(37, 190)
            okButton.Width = 100
            AddHandler okButton.Click, AddressOf Me.OkClick
            fr.Controls.Add(okButton)

            Dim buyButton As Button
            buyButton = New Button
            ' Each button label follows the same three-way language choice as the verbs.
            If controller.Language = Led.LocalLanguage.Italian Then
                buyButton.Text = "&Acquista ora"
            ElseIf controller.Language = Led.LocalLanguage.Chinese Then
                buyButton.Text = "现在购买"
            Else
                buyButton.Text = "&Buy Now"
            End If

            buyButton.Location = New Point(197, 190)
            buyButton.Width = 100
            AddHandler buyButton.Click, AddressOf BuyNowClick
            fr.Controls.Add(buyButton)

            Dim cancelButton As Button
            cancelButton = New Button

            If controller.Language = Led.LocalLanguage.Italian Then
                cancelButton.Text = "&Cancella"
            ElseIf controller.Language = Led.LocalLanguage.Chinese Then
                cancelButton.Text = "取消"
            Else
                cancelButton.Text = "&Cancel"
            End If

            cancelButton.Location = New Point(357, 190)
            cancelButton.Width = 100
            AddHandler cancelButton.Click, AddressOf Me.CancelClick
            fr.Controls.Add(cancelButton)

            ' Must be assigned before ShowDialog, because OkClick and CancelClick call
            ' registerForm.Close while the dialog is open.
            registerForm = fr
            fr.ShowDialog()

            RemoveHandler fr.Paint, AddressOf PaintRegister
            RemoveHandler okButton.Click, AddressOf Me.OkClick
            RemoveHandler buyButton.Click, AddressOf BuyNowClick
            RemoveHandler cancelButton.Click, AddressOf Me.CancelClick

            ' The fields are cleared once the dialog has closed, and registerForm is reset at the
            ' end.
            userNameBox = Nothing
            codeBox = Nothing
            okButton = Nothing
            buyButton = Nothing
            cancelButton = Nothing
            theFont.Dispose()
            theFont = Nothing
            fr.Dispose()
            fr = Nothing
            registerForm = Nothing
        End Sub

        ''' <summary>
        ''' OK handler. It lowercases the typed code and checks it, in this order, against Varie.cr,
        ''' then "inizio", then "scaduto". Each match writes a value to a file in the system
        ''' directory through Varie.Xie, stores a "scdnz" value through Varie.Shenmide, saves a
        ''' licence key through Varie.cntxt, sets Varie.cl and closes the dialog. A code that
        ''' matches none of them shows a message and leaves the dialog open so another code can be
        ''' tried.
        ''' </summary>
        Private Sub OkClick(ByVal e As Object, ByVal args As EventArgs)

            Dim regKey As RegistryKey
            Dim code As String
            ' Because the text is lowercased, the user's input matches regardless of the case in
            ' which it was typed.
            code = codeBox.Text.ToLower

            Dim licenseFile As String = Environment.SystemDirectory & _
                "\zalicen.dll"

            Dim controller As Led
            controller = DirectCast(Control, Led)

            ' The Varie.cl value set in each branch drives the rest of the designer. A value of 2
            ' removes the register verb, and 1 or -1 choose the text PaintAbout draws.
            If code = Varie.cr Then
                ' codice valido.
                Beep()
                If controller.Language = Led.LocalLanguage.Italian Then
                    MsgBox("Grazie per avere scelto DraleVik.", _
                    MsgBoxStyle.OkOnly, "Register")
                ElseIf controller.Language = Led.LocalLanguage.Chinese Then
                    MsgBox("有感谢挑选DraleVik。", _
                    MsgBoxStyle.OkOnly, "Register")
                Else
                    MsgBox("Thanks to have choice DraleVik.", _
                    MsgBoxStyle.OkOnly, "Register")
                End If
                Varie.Xie(licenseFile, Varie.lc)
                ' The subkey must already exist, since SetValue is called on the result without a
                ' check.
                regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
                regKey.SetValue("scdnz", Varie.Shenmide(Varie.lc))
                regKey.Close()
                ' The same processed value written to the registry is also passed to
                ' SetSavedLicenseKey, keyed by Varie.tp.BaseType.
                Varie.cntxt.SetSavedLicenseKey(Varie.tp.BaseType, Varie.Shenmide(Varie.lc))
                Varie.cl = 2
                registerForm.Close()

            ElseIf code = "inizio" Then
                ' Imposta le condizioni iniziali di licenza.
                Beep()

                If controller.Language = Led.LocalLanguage.Italian Then
                    MsgBox("Reimpostato le condizioni iniziali di licenza.", _
                        MsgBoxStyle.OkOnly, "Register")
                ElseIf controller.Language = Led.LocalLanguage.Chinese Then
                    MsgBox("设立牌照的最初的条件。", _
                        MsgBoxStyle.OkOnly, "Register")
                Else
                    MsgBox("Set up the initial conditions of license.", _
                        MsgBoxStyle.OkOnly, "Register")
                End If

                ' Resets the trial. The end date is today plus 30 days and is written under
                ' "scdnz", and the current time is written under "adss". Both are formatted by
                ' Varie.Data_in_ITA and passed through Varie.Shenmide. For example, the next About
                ' paint computes DateDiff from today to that end date and shows 30 days left.
                regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)

                Dim abn As Date
                Dim today As Date = Now.Date

                ' today comes from Now.Date, so the end date has no time part before it is
                ' formatted.
                abn = today.AddDays(30)

                regKey.SetValue("scdnz", Varie.Shenmide(Varie.Data_in_ITA(abn)))
                regKey.SetValue("adss", Varie.Shenmide(Varie.Data_in_ITA(Now)))
                regKey.Close()
                regKey = Nothing
                ' The file receives the formatted date as it is, while the registry and the saved
                ' licence key get it after Varie.Shenmide.
                Varie.Xie(licenseFile, Varie.Data_in_ITA(abn))
                Varie.cntxt.SetSavedLicenseKey(Varie.tp.BaseType, Varie.Shenmide(Varie.Data_in_ITA(abn)))
                today = Nothing
                abn = Nothing
                ' Setting 1 keeps the register verb and makes the About screen show the evaluation
                ' block.
                Varie.cl = 1
                registerForm.Close()

            ElseIf code = "scaduto" Then
                Beep()
                If controller.Language = Led.LocalLanguage.Italian Then
                    MsgBox("Impostato le condizioni di licenza scaduta.", _
                    MsgBoxStyle.OkOnly, "Register")
                ElseIf controller.Language = Led.LocalLanguage.Chinese Then
                    MsgBox("设定过期的执照的条件。", _
                    MsgBoxStyle.OkOnly, "Register")
                Else
                    MsgBox("Set up the conditions of expired licence.", _
                    MsgBoxStyle.OkOnly, "Register")
                End If

                ' Sets up the expired state with Varie.ls, written to the file and, through
                ' Varie.Shenmide, to the registry and the saved licence key. It then sets Varie.cl
                ' to -1 so the About screen shows the expired text.
                Varie.Xie(licenseFile, Varie.ls)
                regKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", True)
                regKey.SetValue("scdnz", Varie.Shenmide(Varie.ls))
                regKey.Close()
                Varie.cntxt.SetSavedLicenseKey(Varie.tp.BaseType, Varie.Shenmide(Varie.ls))
                Varie.cl = -1
                registerForm.Close()

            Else

                ' For an unmatched code, neither the registry nor the file is touched and
                ' registerForm stays open.
                Beep()
                If controller.Language = Led.LocalLanguage.Italian Then
                    MsgBox("Codice non valido.")
                ElseIf controller.Language = Led.LocalLanguage.Chinese Then
                    MsgBox("无效代码。")
                Else
                    MsgBox("Not valid code.")
                End If
            End If

            licenseFile = Nothing
            regKey = Nothing

        End Sub

        ''' <summary>
        ''' Same shell call as WebLinkClick; the sender is the Buy button, and its handle is used as
        ''' the owner window.
        ''' </summary>
        Private Sub BuyNowClick(ByVal e As Object, ByVal args As EventArgs)
            ' Click: open web page
            Call ShellExecute(e.Handle, "open", "http://www.vendor.example", Nothing, Nothing, 1)
        End Sub

        ''' <summary>
        ''' Closes the dialog without writing anything; ShowDialog in InserireCodice then returns
        ''' and cleanup runs.
        ''' </summary>
        Private Sub CancelClick(ByVal e As Object, ByVal args As EventArgs)
            registerForm.Close()
        End Sub

#End Region


    End Class

End Namespace
