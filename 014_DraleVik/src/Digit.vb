' Draws one seven-segment digit as a Windows Forms user control. The stored value picks which of
' seven segment routines Plot calls from OnPaint. Each routine builds its polygon from the
' control's current Width and Height and from the thickness tks, which Plot copies from Appearance
' before any segment is drawn. When BackgroundTransparent is on, InvalidateRegion rebuilds the
' same polygons for the lit segments and makes them the control's Region, so only the lit shape
' remains part of the control. Mouse-up and the configured keys step the value; each Value
' assignment repaints and raises ValueChanged. Designer descriptions come from resource sets
' chosen by the shared language that Language writes.
Imports System.ComponentModel

Namespace DraleVik
''' <summary>
''' These attributes tie the control to its designer, licence provider, toolbox bitmap, default
''' event and default property. The licence provider named here is the one LicenseManager.Validate
''' consults in the public constructor.
''' </summary>
<System.ComponentModel.DesignerAttribute(GetType(DigitControlDesigner)), System.ComponentModel.ToolboxItem(True), System.ComponentModel.LicenseProvider(GetType(LicWindowsFileLicenseProvider)), System.ComponentModel.DefaultEventAttribute("ValueChanged"), System.ComponentModel.DefaultPropertyAttribute("Appearance"), System.Drawing.ToolboxBitmap(GetType(System.Drawing.Bitmap), "Digit.bmp")> Public Class Digit
    Inherits System.Windows.Forms.UserControl

#Region " Class Description Attribute "
    ''' <summary>
    ''' Nested inside Digit, this is the class that the Description(...) and
    ''' DescriptionAttribute(...) attributes on the properties below resolve to, because a nested
    ''' type is found before the imported System.ComponentModel one. It stores a resource key rather
    ''' than the text itself.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)> Public Class DescriptionAttribute '<-- Il nome di questa classe, quando il controllo sarà aricato nella toolbox avra l'aggiunta di Attribute dopo Description 
        Inherits System.ComponentModel.DescriptionAttribute


        ''' <summary>
        ''' The resource key given to the constructor, for example "TankValue" on Value or
        ''' "Language" on Language. It is looked up again on each read of Description.
        ''' </summary>
        Dim descriptionValue As String

        ' The constructor is called when the attribute is set.
        Public Sub New(ByVal Proprieta As String)
            MyBase.New()
            descriptionValue = Proprieta
        End Sub

        ' Reutrns the description stored in this attribute.
        Public Overrides ReadOnly Property Description() As String
            Get
                ' The text is resolved on every read, so it follows whatever Lingua holds at that
                ' moment, not the language in force when the attribute was created. The resource
                ' base name is the executing assembly's simple name plus a culture suffix.
                Dim NomeCompleto As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
                Dim risultato As String = ""
                ' Italian and Chinese each get their own resource set. Any other value, including
                ' English (0) and the names that share its value, falls to the en-GB set.
                If Lingua = LocalLanguage.Italian Then
                    risultato = NomeCompleto.GetName().Name & ".Knob_it"
                ElseIf Lingua = LocalLanguage.Chinese Then
                    risultato = NomeCompleto.GetName().Name & ".Knob_zh-CHS"
                Else
                    risultato = NomeCompleto.GetName().Name & ".Knob_en-GB"
                End If
                ' A new ResourceManager is built on each read. The named resource set must be
                ' embedded in this same assembly, or GetString cannot find it.
                Dim MyManager As New System.Resources.ResourceManager(risultato, NomeCompleto)
                ' Only the Language property gets an extra line, joined by a carriage return and
                ' line feed (Chr(13) & Chr(10)), telling the user to rebuild so that open
                ' designers show the change. The note's language matches the chosen resource set.
                If descriptionValue = "Language" Then
                    If Lingua = LocalLanguage.Italian Then
                        Return MyManager.GetString(descriptionValue) & Chr(13) & Chr(10) & "N.B.: Affinché le modifiche apportate al controllo vengano visualizzate in tutte le finestre di progettazione aperte, è necessario ricompilare il progetto."
                    ElseIf Lingua = LocalLanguage.Chinese Then
                        Return MyManager.GetString(descriptionValue) & Chr(13) & Chr(10) & "注： 您在其中任一必须重建您的项目为对控制的变动出现开放设计师。"
                    Else
                        Return MyManager.GetString(descriptionValue) & Chr(13) & Chr(10) & "Note: You must rebuild your project for the changes to control to show up in any open designers."
                    End If
                Else
                    ' For every other key the resource string is returned unchanged, so each key
                    ' must exist in all three resource sets for every language to show text.
                    Return MyManager.GetString(descriptionValue)
                End If
            End Get
        End Property

    End Class
#End Region

#Region " Class Definition "


    ' Il controllo deve essere dichiarato come ereditato dalla classe System.Windows.Forms.USerControl e non System.WinForms.Control

#End Region


#Region " Variables "

    ' Quando si utilizza una proprieta di tipo classe dichiarata in un altro file con il modificatore WithEvents gli eventi generati della 
    ' classe verranno visualizzati nella lista a tendina degli eventi del controllo che la contiene.
    Private WithEvents m_Appearance As DigitAppearance = New DigitAppearance(System.Drawing.Color.Red, 10, False)
    ''' <summary>
    ''' Created with PageDown, PageUp and False as its defaults. Because the field is WithEvents,
    ''' its KeyInputPropertyChanged event reaches KeyInput_PropertyChanged, and Knob_KeyUP reads its
    ''' settings on each key release.
    ''' </summary>
    Private WithEvents m_KeyInput As DigitKeyInput = New DigitKeyInput(DigitKeyInput.Keys.PageDown, DigitKeyInput.Keys.PageUp, False)
#End Region

#Region " Perform Validation "
    ' Questa variabile vale Nothing quando non è richiesto il controllo della Chiave, altrimenti contiene un oggetto di tipo
    ' System.ComponentModel.License che ha accertato una valida licenza d'uso per il controllo. Il controllo della licenza
    ' viene eseguito dalla funzione di inizializzazione del controllo.
    Private Lic As System.ComponentModel.License
#End Region


#Region " Local Variables "
    ''' <summary>
    ''' Segment thickness in pixels. It is copied from Appearance.SegmentSize at the start of every
    ''' Plot and read by all DrawSegment routines and by InvalidateRegion. Calling those routines
    ''' outside Plot would use the thickness from the previous paint.
    ''' </summary>
    Private tks As Single
    ''' <summary>
    ''' Backed by Byte so it fits m_Language. The first three names share 0, so English, Default_
    ''' and LocalIsEnglishUS are one value, followed by Italian at 1 and Chinese at 2.
    ''' </summary>
    Public Enum LocalLanguage As Byte
        ' Names of Led7 in the demos' version; declared first so ToString still gives English.
        LocalIsEnglishUS = 0
        Default_ = 0
        English = 0
        Italian
        Chinese
    End Enum
    ''' <summary>
    ''' Signature of ValueChanged: sender is this Digit, and e is the object held in m_EventArgs at
    ''' the moment the value is set.
    ''' </summary>
    Public Delegate Sub DigitEventHandler(ByVal sender As Object, ByVal e As ControlEventArgs)
    Public Event ValueChanged As DigitEventHandler
    ''' <summary>
    ''' Arguments passed with ValueChanged. Mouse-up stores (0, button), key-up stores (1, None),
    ''' and the Value setter creates (0, None) if the field is still Nothing. The field is not
    ''' cleared after the event is raised, so a later assignment made in code reports the arguments
    ''' of the last mouse or key input.
    ''' </summary>
    Private m_EventArgs As ControlEventArgs
    ''' <summary>
    ''' When True, Plot clips the control to the lit segments; when False, Plot resets the Region to
    ''' the full client rectangle.
    ''' </summary>
    Private m_BackgroundTransparent As Boolean
    ' Friend: Led7 sets it for the moment it has Digit draw the 8 of its unlit segments.
    Friend m_Value As Integer
    ''' <summary>
    ''' Backing store for Language, kept as a Byte; the getter converts it back to LocalLanguage.
    ''' </summary>
    Private m_Language As Byte


#End Region

#Region " Perform Consturctor Tasks "
    ''' <summary>
    ''' Public entry point for designers and code. The shared set-up runs first and the licence
    ''' check second, and the License object that Validate returns is kept in Lic.
    ''' </summary>
    Public Sub New()
        Me.New("Digit")

        ' Runs outside the On Error Resume Next of the set-up, so a failed licence check throws
        ' out of the constructor.
        Lic = LicenseManager.Validate(GetType(Digit), Me)
    End Sub

    ''' <summary>
    ''' The set-up, shared with Led7, which is built on Digit and validates its own licence.
    ''' </summary>
    Friend Sub New(ByVal Nome As String)
        MyBase.New()
        ' The name passed in ("Digit" from the public constructor) is stored before the
        ' error-suppressed part of the set-up begins.
        NomeControllo = Nome

        ' From here to the end of the constructor, any runtime error is skipped and execution
        ' resumes at the next statement. A failure in SetStyle, InitializeComponent or
        ' LoadDefaults therefore leaves the control partly set up without throwing.
        On Error Resume Next

        ' Double buffering, with all painting done in WM_PAINT and by user code, means OnPaint
        ' draws into an off-screen buffer. This avoids flicker when the segments are redrawn.
        Call SetStyle(ControlStyles.DoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        ' Opaque skips the background paint, so OnPaint is the only drawing this control does.
        Call SetStyle(ControlStyles.Opaque, True)
        ' Each resize triggers a full repaint. The segment geometry needs this because every point
        ' is computed from Width and Height.
        Call SetStyle(ControlStyles.ResizeRedraw, True)
        ' Allows BackColor to hold a transparent colour. BackgroundTransparent works separately
        ' from this, by shaping the Region.
        Call SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' The control handles mouse input itself, and StandardDoubleClick enables double-click
        ' events alongside the MouseUp that steps the value.
        Call SetStyle(ControlStyles.UserMouse, True)
        Call SetStyle(ControlStyles.StandardDoubleClick, True)


        ' Starting with no stored arguments makes the first Value assignment, the one in
        ' LoadDefaults, create the default (0, None) arguments.
        m_EventArgs = Nothing
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()


        ' Runs last, so the defaults, including Value = 8 and the ValueChanged it raises, are
        ' applied to a control that has finished the earlier set-up steps.
        LoadDefaults()
    End Sub
#End Region


#Region " Public Properties "


    ''' <summary>
    ''' Design-time toggle. DescriptionAttribute here is the nested resource-backed class, with the
    ''' key "BackgroundTransparent".
    ''' </summary>
    <BrowsableAttribute(True), CategoryAttribute("Design"), DescriptionAttribute("BackgroundTransparent")> _
    Public Property BackgroundTransparent() As Boolean
        Get
            Return m_BackgroundTransparent
        End Get
        Set(ByVal Value As Boolean)
            m_BackgroundTransparent = Value

            ' Requests a repaint so Plot rebuilds the Region: the segment-shaped one when True,
            ' the full rectangle when False.
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Content serialization makes the designer write out the members of the DigitAppearance object
    ''' rather than replace the object. RefreshProperties.Repaint refreshes the property grid after
    ''' an edit.
    ''' </summary>
    <Browsable(True), Description("Appearance"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Bindable(False), CategoryAttribute("Appearance"), RefreshProperties(RefreshProperties.Repaint)> _
    Public Property Appearance() As DigitAppearance
        Get
            Return m_Appearance
        End Get
        Set(ByVal Value As DigitAppearance)

            ' Because m_Appearance is WithEvents, assigning a new object moves the
            ' DigitAppearancePropertyChanged handler onto it. This setter does not invalidate, so
            ' the new look appears at the next repaint.
            m_Appearance = Value
     
        End Set
    End Property


    ''' <summary>
    ''' Any change the appearance object reports just requests a repaint, after which Plot rereads
    ''' DigitColor, SegmentSize and Style3D. The name passed in e is not used.
    ''' </summary>
    Private Sub Appearance_PropertyChanged(ByVal e As String) Handles m_Appearance.DigitAppearancePropertyChanged
        Invalidate()
    End Sub
    ''' <summary>
    ''' Bindable, so data binding can drive the displayed digit. This setter keeps the stored value
    ''' within 0 to 9.
    ''' </summary>
    <Description("TankValue"), EditorBrowsable(EditorBrowsableState.Always), Bindable(True), NotifyParentProperty(True)> Public Property Value() As Integer
        Get
            Return m_Value
        End Get
        Set(ByVal Value As Integer)
            ' Out-of-range input wraps instead of being rejected: any negative number becomes 9
            ' and anything above 9 becomes 0, so 10 gives 0 and -1 gives 9. This is what lets the
            ' input handlers step past either end using plain +1.
            m_Value = Value
            If Value < 0 Then
                m_Value = 9
            End If
            If Value > 9 Then
                m_Value = 0
            End If

            ' The repaint and the event happen on each assignment, even when the new value equals
            ' the old one.
            Invalidate()
            ' Created only when no input handler has supplied arguments yet, so assignments made
            ' in code before any click or key report (0, None).
            If IsNothing(m_EventArgs) Then
                m_EventArgs = New ControlEventArgs(0, MouseButtons.None)
            End If
            ' Raised synchronously after Invalidate, so handlers see the new m_Value while the
            ' repaint is still pending.
            RaiseEvent ValueChanged(Me, m_EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same content-serialization pattern as Appearance, here for the keyboard settings
    ''' object.
    ''' </summary>
    <Browsable(True), Description("TankKeyInput"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Bindable(False), CategoryAttribute("Behavior"), RefreshProperties(RefreshProperties.Repaint)> Public Property KeyInput() As DigitKeyInput
        Get
            Return m_KeyInput
        End Get
        Set(ByVal Value As DigitKeyInput)
            m_KeyInput = Value
        End Set
    End Property


    ''' <summary>
    ''' Key settings do not affect drawing, but a change to them still requests a repaint.
    ''' </summary>
    Private Sub KeyInput_PropertyChanged(ByVal e As String) Handles m_KeyInput.KeyInputPropertyChanged
        Invalidate()
    End Sub
    ''' <summary>
    ''' RefreshProperties.All makes the property grid query every property again, so the
    ''' descriptions reread their resources in the new language.
    ''' </summary>
    <MergableProperty(True), Browsable(True), EditorBrowsable(EditorBrowsableState.Always), Description("Language"), RefreshProperties(RefreshProperties.All)> Public Property Language() As LocalLanguage
        Get
            Return m_Language
        End Get
        Set(ByVal Value As LocalLanguage)
            m_Language = Value
            ' Lingua lives outside this instance and is what DescriptionAttribute.Description
            ' reads. Setting Language on one control therefore changes which resource set every
            ' DescriptionAttribute uses.
            Lingua = Value
        End Set
    End Property


#End Region

#Region " Paint Code "


    ''' <summary>
    ''' When the test passes, anti-aliasing is turned on before Plot runs, so the slanted segment
    ''' edges come out smoothed.
    ''' </summary>
    Protected Overloads Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        If cl <> -1 Then
            ' Codice di rappresentazione grafica aggiunto qui
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Plot(e.Graphics)
        End If
    End Sub

    ''' <summary>
    ''' Public, so callers can reset the control. Setting English also resets the shared Lingua,
    ''' setting BackgroundTransparent to False requests a repaint, and setting Value to 8 lights all
    ''' seven segments and raises ValueChanged.
    ''' </summary>
    Public Sub LoadDefaults()
        With Me
            .Language = LocalLanguage.English
            .Enabled = True
            .BackgroundTransparent = False
            .Value = 8

        End With
    End Sub

    ''' <summary>
    ''' Top segment: a trapezoid along the upper edge that narrows toward the thickness line. With
    ''' Width 40 and tks 10, its corners are (1,0), (39,0), (30,9) and (11,9).
    ''' </summary>
    Private Sub DrawSegmentOne(ByVal e As System.Drawing.Graphics)
        ' Style3D only adds white lines; the fill is the same in both branches. A change to a
        ' segment's shape must be made in both branches here and also in InvalidateRegion.
        If Not Appearance.Style3D Then
            Dim poli As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            poli.StartFigure()
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(1, 0)
            pu(1) = New Point(Me.Width - 1, 0)
            pu(2) = New Point(Me.Width - tks, tks - 1)
            pu(3) = New Point(tks + 1, tks - 1)
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)
            poli.CloseFigure()
            Dim spazz As SolidBrush = New SolidBrush(Appearance.DigitColor)
            e.FillPath(spazz, poli)
            ' The brush and the path are disposed right after the fill, and new ones are created
            ' on each paint.
            spazz.Dispose()
            poli.Dispose()
        Else
            Dim poli As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            poli.StartFigure()
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(1, 0)
            pu(1) = New Point(Me.Width - 1, 0)
            pu(2) = New Point(Me.Width - tks, tks - 1)
            pu(3) = New Point(tks + 1, tks - 1)
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)
            poli.CloseFigure()
            Dim spazz As SolidBrush = New SolidBrush(Appearance.DigitColor)
            e.FillPath(spazz, poli)
            spazz.Dispose()
            poli.Dispose()
            ' ( X Y )
            e.DrawLine(Pens.White, 1, 0, Me.Width - 1, 0)
            ' (X0 Y0 , X1 Y1)
            e.DrawLine(Pens.White, 2, 1, Me.Width - 2, 1)
            ' Two parallel white lines trace the slanted left end of the segment, from the top
            ' corner down to the inner corner at y = tks - 1.
            e.DrawLine(Pens.White, 1, 0, tks + 1, tks - 1)
            e.DrawLine(Pens.White, 2, 0, tks + 2, tks - 1)
        End If
    End Sub
    ''' <summary>
    ''' Upper right segment, running from the top to the vertical middle. Values such as Height / 2
    ''' - tks / 2 become integer pixels by VB rounding, with halves going to the even number. For
    ''' example, Width 40, Height 81 and tks 10 give the corners (40,1), (40,40), (31,36) and
    ''' (31,10).
    ''' </summary>
    Private Sub DrawSegmentTwo(ByVal e As System.Drawing.Graphics)
        If Not Appearance.Style3D Then
            Dim poli As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            poli.StartFigure()
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(Me.Width, 1)
            pu(1) = New Point(Me.Width, Me.Height / 2 - 1)
            pu(2) = New Point(Me.Width - tks + 1, Me.Height / 2 - (tks) / 2)
            pu(3) = New Point(Me.Width - tks + 1, (tks))
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)
            poli.CloseFigure()
            Dim spazz As SolidBrush = New SolidBrush(Appearance.DigitColor)
            e.FillPath(spazz, poli)
            spazz.Dispose()
            poli.Dispose()
        Else
            Dim poli As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            poli.StartFigure()
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(Me.Width, 1)
            pu(1) = New Point(Me.Width, Me.Height / 2 - 1)
            pu(2) = New Point(Me.Width - tks + 1, Me.Height / 2 - (tks) / 2)
            pu(3) = New Point(Me.Width - tks + 1, (tks))
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)
            poli.CloseFigure()
            Dim spazz As SolidBrush = New SolidBrush(Appearance.DigitColor)
            e.FillPath(spazz, poli)
            spazz.Dispose()
            poli.Dispose()
            ' YY is the y of the lower inner corner. The highlight lines run along the inner edge
            ' and along both slanted ends.
            Dim YY As Single = Me.Height / 2 - (tks) / 2
            ' (X Y X0 Y0)
            e.DrawLine(Pens.White, Me.Width - tks + 1, YY, Me.Width - tks + 1, tks)
            e.DrawLine(Pens.White, Me.Width - tks + 2, YY + 1, Me.Width - tks + 2, tks - 1)
            e.DrawLine(Pens.White, Me.Width, 1, Me.Width - tks + 1, tks)
            e.DrawLine(Pens.White, Me.Width, 2, Me.Width - tks + 1, tks + 1)

            Dim YYY As Single = Me.Height / 2 - 1
            e.DrawLine(Pens.White, Me.Width, YYY, Me.Width - tks + 1, YY)
            e.DrawLine(Pens.White, Me.Width, YYY - 1, Me.Width - tks + 1, YY - 1)

        End If
    End Sub
    ''' <summary>
    ''' Lower right segment, running from the middle to the bottom. With Width 40, Height 80 and tks
    ''' 10, its corners are (40,40), (40,79), (31,69) and (31,45).
    ''' </summary>
    Private Sub DrawSegmentThree(ByVal e As System.Drawing.Graphics)
        If Not Appearance.Style3D Then
            Dim poli As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            poli.StartFigure()
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(Me.Width, Me.Height / 2)
            pu(1) = New Point(Me.Width, Me.Height - 1)
            pu(2) = New Point(Me.Width - tks + 1, Me.Height - tks - 1)
            pu(3) = New Point(Me.Width - tks + 1, Me.Height / 2 + (tks) / 2)
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)
            poli.CloseFigure()
            Dim spazz As SolidBrush = New SolidBrush(Appearance.DigitColor)
            e.FillPath(spazz, poli)
            spazz.Dispose()
            poli.Dispose()
        Else
            Dim poli As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            poli.StartFigure()
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(Me.Width, Me.Height / 2)
            pu(1) = New Point(Me.Width, Me.Height - 1)
            pu(2) = New Point(Me.Width - tks + 1, Me.Height - tks - 1)
            pu(3) = New Point(Me.Width - tks + 1, Me.Height / 2 + (tks) / 2)
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)
            poli.CloseFigure()
            Dim spazz As SolidBrush = New SolidBrush(Appearance.DigitColor)
            e.FillPath(spazz, poli)
            spazz.Dispose()
            poli.Dispose()

            ' YY is the y of the upper inner corner. The lines highlight the inner edge and the
            ' slanted top and bottom ends.
            Dim YY As Single = Me.Height / 2 + (tks) / 2
            e.DrawLine(Pens.White, Me.Width - tks + 1, Me.Height - tks - 1, Me.Width - tks + 1, YY)
            e.DrawLine(Pens.White, Me.Width - tks + 2, Me.Height - tks, Me.Width - tks + 2, YY - 1)

            Dim YYY As Single = Me.Height / 2
            ' (XA YA - XB YB)
            e.DrawLine(Pens.White, Me.Width, YYY, Me.Width - tks + 1, YY)
            e.DrawLine(Pens.White, Me.Width, YYY + 1, Me.Width - tks + 1, YY + 1)
            e.DrawLine(Pens.White, Me.Width, Me.Height - 1, Me.Width - tks + 1, Me.Height - tks - 1)
            e.DrawLine(Pens.White, Me.Width, Me.Height - 2, Me.Width - tks + 1, Me.Height - tks - 2)
        End If
    End Sub
    ''' <summary>
    ''' Bottom segment, the mirror of the top one. With Width 40, Height 80 and tks 10, its corners
    ''' are (39,80), (1,80), (10,71) and (31,71); y = Height lies one row past the last visible row.
    ''' </summary>
    Private Sub DrawSegmentFour(ByVal e As System.Drawing.Graphics)
        If Not Appearance.Style3D Then
            Dim poli As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            poli.StartFigure()
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(Me.Width - 1, Me.Height)
            pu(1) = New Point(1, Me.Height)
            pu(2) = New Point(tks, Me.Height - tks + 1)
            pu(3) = New Point(Me.Width - tks + 1, Me.Height - tks + 1)

            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)
            poli.CloseFigure()
            Dim spazz As SolidBrush = New SolidBrush(Appearance.DigitColor)
            e.FillPath(spazz, poli)
            spazz.Dispose()
            poli.Dispose()
        Else
            Dim poli As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            poli.StartFigure()
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(Me.Width - 1, Me.Height)
            pu(1) = New Point(1, Me.Height)
            pu(2) = New Point(tks, Me.Height - tks + 1)
            pu(3) = New Point(Me.Width - tks + 1, Me.Height - tks + 1)

            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)
            poli.CloseFigure()
            Dim spazz As SolidBrush = New SolidBrush(Appearance.DigitColor)
            e.FillPath(spazz, poli)
            spazz.Dispose()
            poli.Dispose()

            ' (X0 Y0 X1 Y1)
            e.DrawLine(Pens.White, tks, Me.Height - tks + 1, Me.Width - tks + 1, Me.Height - tks + 1)
            e.DrawLine(Pens.White, tks - 1, Me.Height - tks + 2, Me.Width - tks + 2, Me.Height - tks + 2)
            ' Highlights the slanted left end, from the bottom-left corner up to the inner corner.
            e.DrawLine(Pens.White, 1, Me.Height, tks, Me.Height - tks + 1)
            e.DrawLine(Pens.White, 2, Me.Height, tks + 1, Me.Height - tks + 1)

        End If
    End Sub
    ''' <summary>
    ''' Lower left segment. With Height 80 and tks 10, its corners are (0,79), (0,40), (9,45) and
    ''' (9,70).
    ''' </summary>
    Private Sub DrawSegmentFive(ByVal e As System.Drawing.Graphics)
        If Not Appearance.Style3D Then
            Dim poli As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            poli.StartFigure()
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(0, Me.Height - 1)
            pu(1) = New Point(0, Me.Height / 2)
            pu(2) = New Point(tks - 1, Me.Height / 2 + (tks) / 2)
            pu(3) = New Point(tks - 1, Me.Height - tks)
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)
            poli.CloseFigure()
            Dim spazz As SolidBrush = New SolidBrush(Appearance.DigitColor)
            e.FillPath(spazz, poli)
            spazz.Dispose()
            poli.Dispose()
        Else
            Dim poli As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            poli.StartFigure()
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(0, Me.Height - 1)
            pu(1) = New Point(0, Me.Height / 2)
            pu(2) = New Point(tks - 1, Me.Height / 2 + (tks) / 2)
            pu(3) = New Point(tks - 1, Me.Height - tks)
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)
            poli.CloseFigure()
            Dim spazz As SolidBrush = New SolidBrush(Appearance.DigitColor)
            e.FillPath(spazz, poli)
            spazz.Dispose()
            poli.Dispose()
            ' In 3D style only the outer left edge is highlighted, using two vertical lines at x =
            ' 0 and x = 1.
            Dim YY As Single = Me.Height / 2
            e.DrawLine(Pens.White, 0, Me.Height - 1, 0, YY)
            e.DrawLine(Pens.White, 1, Me.Height, 1, YY - 1)

        End If
    End Sub
    ''' <summary>
    ''' Upper left segment. With Height 80 and tks 10, its corners are (0,39), (0,1), (9,9) and
    ''' (9,35).
    ''' </summary>
    Private Sub DrawSegmentSix(ByVal e As System.Drawing.Graphics)
        If Not Appearance.Style3D Then
            Dim poli As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            poli.StartFigure()
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(0, Me.Height / 2 - 1)
            pu(1) = New Point(0, 1)
            pu(2) = New Point(tks - 1, tks - 1)
            pu(3) = New Point(tks - 1, Me.Height / 2 - (tks) / 2)
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)
            poli.CloseFigure()
            Dim spazz As SolidBrush = New SolidBrush(Appearance.DigitColor)
            e.FillPath(spazz, poli)
            spazz.Dispose()
            poli.Dispose()
        Else
            Dim poli As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            poli.StartFigure()
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(0, Me.Height / 2 - 1)
            pu(1) = New Point(0, 1)
            pu(2) = New Point(tks - 1, tks - 1)
            pu(3) = New Point(tks - 1, Me.Height / 2 - (tks) / 2)
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)
            poli.CloseFigure()
            Dim spazz As SolidBrush = New SolidBrush(Appearance.DigitColor)
            e.FillPath(spazz, poli)
            spazz.Dispose()
            poli.Dispose()
            Dim YY As Single = Me.Height / 2 - 1
            e.DrawLine(Pens.White, 0, YY, 0, 1)
            e.DrawLine(Pens.White, 1, YY - 1, 1, 2)

        End If
    End Sub
    ''' <summary>
    ''' Middle segment, the only hexagon. Its pointed ends sit at x = 2 and x = Width - 2 on the
    ''' centre line, and its flat sides are tks - 2 apart. With Width 40, Height 80 and tks 10, the
    ''' points are (2,40), (11,36), (29,36), (38,40), (29,44) and (11,44).
    ''' </summary>
    Private Sub DrawSegmentSeven(ByVal e As System.Drawing.Graphics)
        If Not Appearance.Style3D Then
            Dim poli As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            poli.StartFigure()
            Dim pu(5) As System.Drawing.Point
            pu(0) = New Point(2, Me.Height / 2)
            pu(1) = New Point(+tks + 1, Me.Height / 2 - (tks) / 2 + 1)
            pu(2) = New Point(Me.Width - tks - 1, Me.Height / 2 - (tks) / 2 + 1)
            pu(3) = New Point(Me.Width - 2, Me.Height / 2)
            pu(4) = New Point(Me.Width - tks - 1, Me.Height / 2 + (tks) / 2 - 1)
            pu(5) = New Point(+tks + 1, Me.Height / 2 + (tks) / 2 - 1)
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)
            poli.CloseFigure()
            Dim spazz As SolidBrush = New SolidBrush(Appearance.DigitColor)
            e.FillPath(spazz, poli)
            spazz.Dispose()
            poli.Dispose()
        Else
            Dim poli As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
            poli.StartFigure()
            Dim pu(5) As System.Drawing.Point
            pu(0) = New Point(2, Me.Height / 2)
            pu(1) = New Point(tks + 1, Me.Height / 2 - (tks) / 2 + 1)
            pu(2) = New Point(Me.Width - tks - 1, Me.Height / 2 - (tks) / 2 + 1)
            pu(3) = New Point(Me.Width - 2, Me.Height / 2)
            pu(4) = New Point(Me.Width - tks - 1, Me.Height / 2 + (tks) / 2 - 1)
            pu(5) = New Point(tks + 1, Me.Height / 2 + (tks) / 2 - 1)
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)
            poli.CloseFigure()
            Dim spazz As SolidBrush = New SolidBrush(Appearance.DigitColor)
            e.FillPath(spazz, poli)
            spazz.Dispose()
            poli.Dispose()
            ' YY is the centre line and YY1 the upper flat side. The highlight follows the left
            ' point and the upper side.
            Dim YY As Single = Me.Height / 2
            Dim YY1 As Single = Me.Height / 2 - (tks) / 2 + 1
            ' (X0, Y0, X1, Y1)
            e.DrawLine(Pens.White, 2, YY, tks + 1, YY1)
            e.DrawLine(Pens.White, 3, YY, tks + 2, YY1)
            e.DrawLine(Pens.White, tks + 1, YY1, Me.Width - tks - 1, YY1)
            e.DrawLine(Pens.White, tks - 1, YY1 + 1, Me.Width - tks + 2, YY1 + 1)
            e.DrawLine(Pens.White, tks + 1, YY1, Me.Width - tks - 1, YY1)
            e.DrawLine(Pens.White, tks - 1, YY1 + 1, Me.Width - tks + 2, YY1 + 1)
        End If
    End Sub
    ''' <summary>
    ''' Chooses the segments for each digit: 0 lights all but the middle, 1 only the two right-hand
    ''' ones, and 8 all seven. tks is refreshed first, so every segment and the Region use the
    ''' current SegmentSize. The -1 branch is reachable only by writing m_Value directly, because
    ''' the Value setter turns -1 into 9; any other value outside -1 to 9 draws nothing.
    ''' </summary>
    Private Sub Plot(ByRef e As Graphics)

        tks = Appearance.SegmentSize

        ' The routine numbers map to positions as follows: One is top, Two upper right, Three
        ' lower right, Four bottom, Five lower left, Six upper left and Seven middle.
        If Value = 0 Then
            DrawSegmentOne(e)
            DrawSegmentTwo(e)
            DrawSegmentThree(e)
            DrawSegmentFour(e)
            DrawSegmentFive(e)
            DrawSegmentSix(e)
        ElseIf Value = 1 Then
            DrawSegmentTwo(e)
            DrawSegmentThree(e)
        ElseIf Value = 2 Then
            DrawSegmentOne(e)
            DrawSegmentTwo(e)
            DrawSegmentFour(e)
            DrawSegmentFive(e)
            DrawSegmentSeven(e)
        ElseIf Value = 3 Then
            DrawSegmentOne(e)
            DrawSegmentTwo(e)
            DrawSegmentThree(e)
            DrawSegmentFour(e)
            DrawSegmentSeven(e)
        ElseIf Value = 4 Then
            DrawSegmentTwo(e)
            DrawSegmentThree(e)
            DrawSegmentSix(e)
            DrawSegmentSeven(e)
        ElseIf Value = 5 Then
            DrawSegmentOne(e)
            DrawSegmentThree(e)
            DrawSegmentFour(e)
            DrawSegmentSix(e)
            DrawSegmentSeven(e)
        ElseIf Value = 6 Then
            ' Six is drawn without the top segment (One). Likewise, Nine below leaves out the
            ' bottom segment (Four).
            DrawSegmentThree(e)
            DrawSegmentFour(e)
            DrawSegmentFive(e)
            DrawSegmentSix(e)
            DrawSegmentSeven(e)
        ElseIf Value = 7 Then
            DrawSegmentOne(e)
            DrawSegmentTwo(e)
            DrawSegmentThree(e)
        ElseIf Value = 8 Then
            DrawSegmentOne(e)
            DrawSegmentTwo(e)
            DrawSegmentThree(e)
            DrawSegmentFour(e)
            DrawSegmentFive(e)
            DrawSegmentSix(e)
            DrawSegmentSeven(e)
        ElseIf Value = 9 Then
            DrawSegmentOne(e)
            DrawSegmentTwo(e)
            DrawSegmentThree(e)
            DrawSegmentSix(e)
            DrawSegmentSeven(e)
        ElseIf Value = -1 Then
            ' The minus sign of a DCounter (m_Value -1, set by DCounter only).
            DrawSegmentSeven(e)
        End If
        ' The Region is reset on every paint, either to the lit-segment shape from
        ' InvalidateRegion or to the full client rectangle. Turning BackgroundTransparent off
        ' therefore restores the whole control on the next paint.
        If BackgroundTransparent = True Then InvalidateRegion(e) Else Region = New Region(New Rectangle(0, 0, Width, Height))

    End Sub
    ''' <summary>
    ''' Rebuilds the shapes Plot filled for the current value as one GraphicsPath, with a separate
    ''' polygon for each lit segment, then makes that path the control's Region. Each branch must
    ''' list the same segments as the matching branch in Plot; otherwise lit pixels would be clipped
    ''' away or unlit background kept.
    ''' </summary>
    Private Sub InvalidateRegion(ByVal e As System.Drawing.Graphics)
        Dim poli As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath
        poli.StartFigure()
        ' For 0, the path holds the six outer segments, so the middle bar and the hollow centre
        ' fall outside the Region.
        If Value = 0 Then
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(1, 0)
            pu(1) = New Point(Me.Width - 1, 0)
            pu(2) = New Point(Me.Width - tks, tks - 1)
            pu(3) = New Point(tks + 1, tks - 1)
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)
            'ok
            Dim pu1(3) As System.Drawing.Point
            pu1(0) = New Point(Me.Width, 1)
            pu1(1) = New Point(Me.Width, Me.Height / 2 - 1)
            pu1(2) = New Point(Me.Width - tks + 1, Me.Height / 2 - (tks) / 2)
            pu1(3) = New Point(Me.Width - tks + 1, (tks))
            Dim Pp1() As Point = pu1
            poli.AddPolygon(Pp1)

            Dim pu2(3) As System.Drawing.Point
            pu2(0) = New Point(Me.Width, Me.Height / 2)
            pu2(1) = New Point(Me.Width, Me.Height - 1)
            pu2(2) = New Point(Me.Width - tks + 1, Me.Height - tks - 1)
            pu2(3) = New Point(Me.Width - tks + 1, Me.Height / 2 + (tks) / 2)
            Dim Pp2() As Point = pu2
            poli.AddPolygon(Pp2)


            Dim pu3(3) As System.Drawing.Point
            pu3(0) = New Point(Me.Width - 1, Me.Height)
            pu3(1) = New Point(1, Me.Height)
            pu3(2) = New Point(tks, Me.Height - tks + 1)
            pu3(3) = New Point(Me.Width - tks + 1, Me.Height - tks + 1)
            Dim Pp3() As Point = pu3
            poli.AddPolygon(Pp3)


            Dim pu4(3) As System.Drawing.Point
            pu4(0) = New Point(0, Me.Height - 1)
            pu4(1) = New Point(0, Me.Height / 2)
            pu4(2) = New Point((tks) - 1, Me.Height / 2 + (tks) / 2)
            pu4(3) = New Point(tks - 1, Me.Height - tks)
            Dim Pp4() As Point = pu4
            poli.AddPolygon(Pp4)

            Dim pu5(3) As System.Drawing.Point
            pu5(0) = New Point(0, Me.Height / 2 - 1)
            pu5(1) = New Point(0, 1)
            pu5(2) = New Point(tks - 1, tks - 1)
            pu5(3) = New Point(tks - 1, Me.Height / 2 - (tks) / 2)
            Dim Pp5() As Point = pu5
            poli.AddPolygon(Pp5)

        ElseIf Value = 1 Then
            Dim pu1(3) As System.Drawing.Point
            pu1(0) = New Point(Me.Width, 1)
            pu1(1) = New Point(Me.Width, Me.Height / 2 - 1)
            pu1(2) = New Point(Me.Width - tks + 1, Me.Height / 2 - (tks) / 2)
            pu1(3) = New Point(Me.Width - tks + 1, (tks))
            Dim Pp1() As Point = pu1
            poli.AddPolygon(Pp1)

            Dim pu2(3) As System.Drawing.Point
            pu2(0) = New Point(Me.Width, Me.Height / 2)
            pu2(1) = New Point(Me.Width, Me.Height - 1)
            pu2(2) = New Point(Me.Width - tks + 1, Me.Height - tks - 1)
            pu2(3) = New Point(Me.Width - tks + 1, Me.Height / 2 + (tks) / 2)
            Dim Pp2() As Point = pu2
            poli.AddPolygon(Pp2)
        ElseIf Value = 2 Then
            Dim pu3(3) As System.Drawing.Point
            pu3(0) = New Point(1, 0)
            pu3(1) = New Point(Me.Width - 1, 0)
            pu3(2) = New Point(Me.Width - tks, tks - 1)
            pu3(3) = New Point((tks) + 1, tks - 1)
            Dim Pp3() As Point = pu3
            poli.AddPolygon(Pp3)

            'ok
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(Me.Width, 1)
            pu(1) = New Point(Me.Width, Me.Height / 2 - 1)
            pu(2) = New Point(Me.Width - tks + 1, Me.Height / 2 - (tks) / 2)
            pu(3) = New Point(Me.Width - tks + 1, (tks))
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)


            Dim pu3a(3) As System.Drawing.Point
            pu3a(0) = New Point(Me.Width - 1, Me.Height)
            pu3a(1) = New Point(1, Me.Height)
            pu3a(2) = New Point(tks, Me.Height - tks + 1)
            pu3a(3) = New Point(Me.Width - tks + 1, Me.Height - tks + 1)
            Dim Pp3a() As Point = pu3a
            poli.AddPolygon(Pp3a)

            Dim pu5(3) As System.Drawing.Point
            pu5(0) = New Point(0, Me.Height - 1)
            pu5(1) = New Point(0, Me.Height / 2)
            pu5(2) = New Point(tks - 1, Me.Height / 2 + (tks) / 2)
            pu5(3) = New Point(tks - 1, Me.Height - tks)
            Dim Pp5() As Point = pu5
            poli.AddPolygon(Pp5)

            Dim pu6(5) As System.Drawing.Point
            pu6(0) = New Point(2, Me.Height / 2)
            pu6(1) = New Point(+tks + 1, Me.Height / 2 - (tks) / 2 + 1)
            pu6(2) = New Point(Me.Width - tks - 1, Me.Height / 2 - (tks) / 2 + 1)
            pu6(3) = New Point(Me.Width - 2, Me.Height / 2)
            pu6(4) = New Point(Me.Width - tks - 1, Me.Height / 2 + (tks) / 2 - 1)
            pu6(5) = New Point(+tks + 1, Me.Height / 2 + (tks) / 2 - 1)
            Dim Pp6() As Point = pu6
            poli.AddPolygon(Pp6)

        ElseIf Value = 3 Then
            Dim pu3(3) As System.Drawing.Point
            pu3(0) = New Point(1, 0)
            pu3(1) = New Point(Me.Width - 1, 0)
            pu3(2) = New Point(Me.Width - tks, tks - 1)
            pu3(3) = New Point((tks) + 1, tks - 1)
            Dim Pp3() As Point = pu3
            poli.AddPolygon(Pp3)

            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(Me.Width, 1)
            pu(1) = New Point(Me.Width, Me.Height / 2 - 1)
            pu(2) = New Point(Me.Width - tks + 1, Me.Height / 2 - (tks) / 2)
            pu(3) = New Point(Me.Width - tks + 1, (tks))
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)


            Dim pu6(3) As System.Drawing.Point
            pu6(0) = New Point(Me.Width, Me.Height / 2)
            pu6(1) = New Point(Me.Width, Me.Height - 1)
            pu6(2) = New Point(Me.Width - tks + 1, Me.Height - tks - 1)
            pu6(3) = New Point(Me.Width - tks + 1, Me.Height / 2 + (tks) / 2)
            Dim Pp6() As Point = pu6
            poli.AddPolygon(Pp6)


            Dim pu4(3) As System.Drawing.Point
            pu4(0) = New Point(Me.Width - 1, Me.Height)
            pu4(1) = New Point(1, Me.Height)
            pu4(2) = New Point(tks, Me.Height - tks + 1)
            pu4(3) = New Point(Me.Width - tks + 1, Me.Height - tks + 1)
            Dim Pp4() As Point = pu4
            poli.AddPolygon(Pp4)

            Dim pu6a(5) As System.Drawing.Point
            pu6a(0) = New Point(2, Me.Height / 2)
            pu6a(1) = New Point((tks) + 1, Me.Height / 2 - (tks) / 2 + 1)
            pu6a(2) = New Point(Me.Width - tks - 1, Me.Height / 2 - (tks) / 2 + 1)
            pu6a(3) = New Point(Me.Width - 2, Me.Height / 2)
            pu6a(4) = New Point(Me.Width - tks - 1, Me.Height / 2 + (tks) / 2 - 1)
            pu6a(5) = New Point((tks) + 1, Me.Height / 2 + (tks) / 2 - 1)
            Dim Pp6a() As Point = pu6a
            poli.AddPolygon(Pp6a)
        ElseIf Value = 4 Then
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(Me.Width, 1)
            pu(1) = New Point(Me.Width, Me.Height / 2 - 1)
            pu(2) = New Point(Me.Width - tks + 1, Me.Height / 2 - (tks) / 2)
            pu(3) = New Point(Me.Width - tks + 1, (tks))
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)


            Dim pu1(3) As System.Drawing.Point
            pu1(0) = New Point(Me.Width, Me.Height / 2)
            pu1(1) = New Point(Me.Width, Me.Height - 1)
            pu1(2) = New Point(Me.Width - tks + 1, Me.Height - tks - 1)
            pu1(3) = New Point(Me.Width - tks + 1, Me.Height / 2 + (tks) / 2)
            Dim Pp1() As Point = pu1
            poli.AddPolygon(Pp1)

            Dim pu4(3) As System.Drawing.Point
            pu4(0) = New Point(0, Me.Height / 2 - 1)
            pu4(1) = New Point(0, 1)
            pu4(2) = New Point(tks - 1, tks - 1)
            pu4(3) = New Point(tks - 1, Me.Height / 2 - (tks) / 2)
            Dim Pp4() As Point = pu4
            poli.AddPolygon(Pp4)

            Dim pu5(5) As System.Drawing.Point
            pu5(0) = New Point(2, Me.Height / 2)
            pu5(1) = New Point((tks) + 1, Me.Height / 2 - (tks) / 2 + 1)
            pu5(2) = New Point(Me.Width - tks - 1, Me.Height / 2 - (tks) / 2 + 1)
            pu5(3) = New Point(Me.Width - 2, Me.Height / 2)
            pu5(4) = New Point(Me.Width - tks - 1, Me.Height / 2 + (tks) / 2 - 1)
            pu5(5) = New Point((tks) + 1, Me.Height / 2 + (tks) / 2 - 1)
            Dim Pp5() As Point = pu5
            poli.AddPolygon(Pp5)
        ElseIf Value = 5 Then
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(1, 0)
            pu(1) = New Point(Me.Width - 1, 0)
            pu(2) = New Point(Me.Width - tks, tks - 1)
            pu(3) = New Point((tks) + 1, tks - 1)
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)

            Dim pu1(3) As System.Drawing.Point
            pu1(0) = New Point(Me.Width, Me.Height / 2)
            pu1(1) = New Point(Me.Width, Me.Height - 1)
            pu1(2) = New Point(Me.Width - tks + 1, Me.Height - tks - 1)
            pu1(3) = New Point(Me.Width - tks + 1, Me.Height / 2 + (tks) / 2)
            Dim Pp1() As Point = pu1
            poli.AddPolygon(Pp1)

            Dim pu2(3) As System.Drawing.Point
            pu2(0) = New Point(Me.Width - 1, Me.Height)
            pu2(1) = New Point(1, Me.Height)
            pu2(2) = New Point(tks, Me.Height - tks + 1)
            pu2(3) = New Point(Me.Width - tks + 1, Me.Height - tks + 1)
            Dim Pp2() As Point = pu2
            poli.AddPolygon(Pp2)

            Dim pu3(3) As System.Drawing.Point
            pu3(0) = New Point(0, Me.Height / 2 - 1)
            pu3(1) = New Point(0, 1)
            pu3(2) = New Point(tks - 1, tks - 1)
            pu3(3) = New Point(tks - 1, Me.Height / 2 - (tks) / 2)
            Dim Pp3() As Point = pu3
            poli.AddPolygon(Pp3)
            Dim pu4(5) As System.Drawing.Point
            pu4(0) = New Point(2, Me.Height / 2)
            pu4(1) = New Point((tks) + 1, Me.Height / 2 - (tks) / 2 + 1)
            pu4(2) = New Point(Me.Width - tks - 1, Me.Height / 2 - (tks) / 2 + 1)
            pu4(3) = New Point(Me.Width - 2, Me.Height / 2)
            pu4(4) = New Point(Me.Width - tks - 1, Me.Height / 2 + (tks) / 2 - 1)
            pu4(5) = New Point((tks) + 1, Me.Height / 2 + (tks) / 2 - 1)
            Dim Pp4() As Point = pu4
            poli.AddPolygon(Pp4)
        ElseIf Value = 6 Then
            Dim pu1(3) As System.Drawing.Point
            pu1(0) = New Point(Me.Width, Me.Height / 2)
            pu1(1) = New Point(Me.Width, Me.Height - 1)
            pu1(2) = New Point(Me.Width - tks + 1, Me.Height - tks - 1)
            pu1(3) = New Point(Me.Width - tks + 1, Me.Height / 2 + (tks) / 2)
            Dim Pp1() As Point = pu1
            poli.AddPolygon(Pp1)

            Dim pu2(3) As System.Drawing.Point
            pu2(0) = New Point(Me.Width - 1, Me.Height)
            pu2(1) = New Point(1, Me.Height)
            pu2(2) = New Point(tks, Me.Height - tks + 1)
            pu2(3) = New Point(Me.Width - tks + 1, Me.Height - tks + 1)
            Dim Pp2() As Point = pu2
            poli.AddPolygon(Pp2)

            Dim pu4(3) As System.Drawing.Point
            pu4(0) = New Point(0, Me.Height - 1)
            pu4(1) = New Point(0, Me.Height / 2)
            pu4(2) = New Point((tks) - 1, Me.Height / 2 + (tks) / 2)
            pu4(3) = New Point(tks - 1, Me.Height - tks)
            Dim Pp4() As Point = pu4
            poli.AddPolygon(Pp4)


            Dim pu3(3) As System.Drawing.Point
            pu3(0) = New Point(0, Me.Height / 2 - 1)
            pu3(1) = New Point(0, 1)
            pu3(2) = New Point(tks - 1, tks - 1)
            pu3(3) = New Point(tks - 1, Me.Height / 2 - (tks) / 2)
            Dim Pp3() As Point = pu3
            poli.AddPolygon(Pp3)
            Dim pu5(5) As System.Drawing.Point
            pu5(0) = New Point(2, Me.Height / 2)
            pu5(1) = New Point(tks + 1, Me.Height / 2 - (tks) / 2 + 1)
            pu5(2) = New Point(Me.Width - tks - 1, Me.Height / 2 - (tks) / 2 + 1)
            pu5(3) = New Point(Me.Width - 2, Me.Height / 2)
            pu5(4) = New Point(Me.Width - tks - 1, Me.Height / 2 + (tks) / 2 - 1)
            pu5(5) = New Point(tks + 1, Me.Height / 2 + (tks) / 2 - 1)
            Dim Pp5() As Point = pu5
            poli.AddPolygon(Pp5)
        ElseIf Value = 7 Then
            Dim pu3(3) As System.Drawing.Point
            pu3(0) = New Point(1, 0)
            pu3(1) = New Point(Me.Width - 1, 0)
            pu3(2) = New Point(Me.Width - tks, tks - 1)
            pu3(3) = New Point((tks) + 1, tks - 1)
            Dim Pp3() As Point = pu3
            poli.AddPolygon(Pp3)

            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(Me.Width, 1)
            pu(1) = New Point(Me.Width, Me.Height / 2 - 1)
            pu(2) = New Point(Me.Width - tks + 1, Me.Height / 2 - (tks) / 2)
            pu(3) = New Point(Me.Width - tks + 1, (tks))
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)

            Dim pu6(3) As System.Drawing.Point
            pu6(0) = New Point(Me.Width, Me.Height / 2)
            pu6(1) = New Point(Me.Width, Me.Height - 1)
            pu6(2) = New Point(Me.Width - tks + 1, Me.Height - tks - 1)
            pu6(3) = New Point(Me.Width - tks + 1, Me.Height / 2 + (tks) / 2)
            Dim Pp6() As Point = pu6
            poli.AddPolygon(Pp6)

        ElseIf Value = 8 Then
            Dim pu3(3) As System.Drawing.Point
            pu3(0) = New Point(1, 0)
            pu3(1) = New Point(Me.Width - 1, 0)
            pu3(2) = New Point(Me.Width - tks, tks - 1)
            pu3(3) = New Point((tks) + 1, tks - 1)
            Dim Pp3() As Point = pu3
            poli.AddPolygon(Pp3)

            'ok
            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(Me.Width, 1)
            pu(1) = New Point(Me.Width, Me.Height / 2 - 1)
            pu(2) = New Point(Me.Width - tks + 1, Me.Height / 2 - (tks) / 2)
            pu(3) = New Point(Me.Width - tks + 1, (tks))
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)

            Dim pu6(3) As System.Drawing.Point
            pu6(0) = New Point(Me.Width, Me.Height / 2)
            pu6(1) = New Point(Me.Width, Me.Height - 1)
            pu6(2) = New Point(Me.Width - tks + 1, Me.Height - tks - 1)
            pu6(3) = New Point(Me.Width - tks + 1, Me.Height / 2 + (tks) / 2)
            Dim Pp6() As Point = pu6
            poli.AddPolygon(Pp6)


            Dim pu3a(3) As System.Drawing.Point
            pu3a(0) = New Point(Me.Width - 1, Me.Height)
            pu3a(1) = New Point(1, Me.Height)
            pu3a(2) = New Point(tks, Me.Height - tks + 1)
            pu3a(3) = New Point(Me.Width - tks + 1, Me.Height - tks + 1)
            Dim Pp3a() As Point = pu3a
            poli.AddPolygon(Pp3a)

            Dim pu5(3) As System.Drawing.Point
            pu5(0) = New Point(0, Me.Height - 1)
            pu5(1) = New Point(0, Me.Height / 2)
            pu5(2) = New Point((tks) - 1, Me.Height / 2 + (tks) / 2)
            pu5(3) = New Point(tks - 1, Me.Height - tks)
            Dim Pp5() As Point = pu5
            poli.AddPolygon(Pp5)

            Dim pu4(3) As System.Drawing.Point
            pu4(0) = New Point(0, Me.Height / 2 - 1)
            pu4(1) = New Point(0, 1)
            pu4(2) = New Point(tks - 1, tks - 1)
            pu4(3) = New Point(tks - 1, Me.Height / 2 - (tks) / 2)
            Dim Pp4() As Point = pu4
            poli.AddPolygon(Pp4)

            Dim pu6a(5) As System.Drawing.Point
            pu6a(0) = New Point(2, Me.Height / 2)
            pu6a(1) = New Point((tks) + 1, Me.Height / 2 - (tks) / 2 + 1)
            pu6a(2) = New Point(Me.Width - tks - 1, Me.Height / 2 - (tks) / 2 + 1)
            pu6a(3) = New Point(Me.Width - 2, Me.Height / 2)
            pu6a(4) = New Point(Me.Width - tks - 1, Me.Height / 2 + (tks) / 2 - 1)
            pu6a(5) = New Point((tks) + 1, Me.Height / 2 + (tks) / 2 - 1)
            Dim Pp6a() As Point = pu6a
            poli.AddPolygon(Pp6a)

        ElseIf Value = 9 Then
            Dim pu3(3) As System.Drawing.Point
            pu3(0) = New Point(1, 0)
            pu3(1) = New Point(Me.Width - 1, 0)
            pu3(2) = New Point(Me.Width - tks, tks - 1)
            pu3(3) = New Point((tks) + 1, tks - 1)
            Dim Pp3() As Point = pu3
            poli.AddPolygon(Pp3)

            Dim pu(3) As System.Drawing.Point
            pu(0) = New Point(Me.Width, 1)
            pu(1) = New Point(Me.Width, Me.Height / 2 - 1)
            pu(2) = New Point(Me.Width - tks + 1, Me.Height / 2 - (tks) / 2)
            pu(3) = New Point(Me.Width - tks + 1, (tks))
            Dim Pp() As Point = pu
            poli.AddPolygon(Pp)


            Dim pu6(3) As System.Drawing.Point
            pu6(0) = New Point(Me.Width, Me.Height / 2)
            pu6(1) = New Point(Me.Width, Me.Height - 1)
            pu6(2) = New Point(Me.Width - tks + 1, Me.Height - tks - 1)
            pu6(3) = New Point(Me.Width - tks + 1, Me.Height / 2 + (tks) / 2)
            Dim Pp6() As Point = pu6
            poli.AddPolygon(Pp6)


            Dim pu5(3) As System.Drawing.Point
            pu5(0) = New Point(0, Me.Height / 2 - 1)
            pu5(1) = New Point(0, 1)
            pu5(2) = New Point(tks - 1, tks - 1)
            pu5(3) = New Point(tks - 1, Me.Height / 2 - (tks) / 2)
            Dim Pp5() As Point = pu5
            poli.AddPolygon(Pp5)

            Dim pu3a(5) As System.Drawing.Point
            pu3a(0) = New Point(2, Me.Height / 2)
            pu3a(1) = New Point(tks + 1, Me.Height / 2 - (tks) / 2 + 1)
            pu3a(2) = New Point(Me.Width - tks - 1, Me.Height / 2 - (tks) / 2 + 1)
            pu3a(3) = New Point(Me.Width - 2, Me.Height / 2)
            pu3a(4) = New Point(Me.Width - tks - 1, Me.Height / 2 + (tks) / 2 - 1)
            pu3a(5) = New Point(tks + 1, Me.Height / 2 + (tks) / 2 - 1)
            Dim Pp3a() As Point = pu3a
            poli.AddPolygon(Pp3a)
        ElseIf Value = -1 Then
            ' The same hexagon as the middle segment, so for -1 only that bar stays part of the
            ' control.
            Dim pu(5) As System.Drawing.Point
            pu(0) = New Point(2, Me.Height / 2)
            pu(1) = New Point(tks + 1, Me.Height / 2 - (tks) / 2 + 1)
            pu(2) = New Point(Me.Width - tks - 1, Me.Height / 2 - (tks) / 2 + 1)
            pu(3) = New Point(Me.Width - 2, Me.Height / 2)
            pu(4) = New Point(Me.Width - tks - 1, Me.Height / 2 + (tks) / 2 - 1)
            pu(5) = New Point(tks + 1, Me.Height / 2 + (tks) / 2 - 1)
            poli.AddPolygon(pu)
        End If
        ' Closes the last figure; each AddPolygon call has already added its own closed figure.
        poli.CloseFigure()
        ' The Region follows the path's fill, so the window area outside the lit segments, mouse
        ' clicks included, no longer belongs to this control.
        Dim reg As System.Drawing.Region = New System.Drawing.Region(poli)
        ' The control keeps this Region, so it is not disposed here.
        Region = reg

        ' The path can be disposed once the Region has been built from it; the Region itself stays
        ' assigned to the control.
        poli.Dispose()
    End Sub
#End Region

#Region " Mouse Handler "
    ''' <summary>
    ''' Any button release steps the digit up by one, and 9 wraps to 0 through the Value setter (9 +
    ''' 1 = 10 gives 0). A value of -1 steps to 0.
    ''' </summary>
    Private Sub Knob_MouseUP(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' The button is recorded before the change, so the ValueChanged raised by the assignment
        ' below reports it.
        m_EventArgs = New ControlEventArgs(0, e.Button)

        Value = Value + 1
    End Sub
    Private Sub Knob_KeyUP(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Keys are ignored unless the settings object's KeyInput flag is True. Only key release is
        ' handled, so holding a key down steps the value once.
        If KeyInput.KeyInput = True Then
            ' 1 marks keyboard origin, in contrast to the 0 used by the mouse and by the default
            ' arguments. The arguments are stored even when the key matches neither setting, so
            ' the next assignment made in code reports them.
            m_EventArgs = New ControlEventArgs(1, MouseButtons.None)
            If e.KeyCode = KeyInput.KeyIncrement Then
                Value = Value + 1
            ElseIf e.KeyCode = KeyInput.KeyDecrement Then
                ' The wrap at 0 is done here explicitly. If m_Value is -1, neither branch runs and
                ' the decrement key does nothing.
                If Value > 0 Then
                    Value = Value - 1
                ElseIf Value = 0 Then
                    ' Going down from 0 gives 9 directly; assigning -1 would also become 9 through
                    ' the setter, so both routes give the same result.
                    Value = 9
                End If
            End If
        End If
    End Sub
#End Region

End Class
End Namespace
