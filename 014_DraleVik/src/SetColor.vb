Namespace DraleVik
Friend Class SetColor

    ''' <summary>
    ''' colore holds the ARGB colour built from the four track bars, and old_color is what Escape
    ''' restores.
    ''' </summary>
    Public colore As Color
    Public old_color As Color

    Public Sub New()
        MyBase.New()
        ' These styles make the form paint itself into an off-screen buffer, so the frequent
        ' Invalidate calls while dragging on the wheel don't flicker.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        InitializeComponent()
    End Sub

    Private Sub SetColor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Escape discards the edit by copying old_color back into colore.
        If e.KeyChar = ChrW(Keys.Escape) Then
            Me.colore = Me.old_color
        End If
    End Sub

    Private Sub trackBarAlpha_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles trackBarAlpha.Scroll
        ' Each scroll handler rebuilds colore from all four bars, not just the one that moved. For
        ' example, alpha 128 with red 255, green 0 and blue 0 gives a half-transparent red
        ' preview, and the wheel's alpha is kept in step.
        Me.colore = Color.FromArgb(trackBarAlpha.Value, trackBarRed.Value, trackBarGreen.Value, trackBarBlue.Value)
        Me.labelColor.BackColor = Me.colore
        Me.lblAlpha.Text = CStr(Me.trackBarAlpha.Value)
        myColorWheel.alpha = CByte(trackBarAlpha.Value)
    End Sub

    Private Sub trackBarRed_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles trackBarRed.Scroll
        Me.colore = Color.FromArgb(trackBarAlpha.Value, trackBarRed.Value, trackBarGreen.Value, trackBarBlue.Value)
        Me.labelColor.BackColor = Me.colore
        Me.lblRed.Text = CStr(Me.trackBarRed.Value)
        myColorWheel.alpha = CByte(trackBarAlpha.Value)
    End Sub

    Private Sub trackBarBlue_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles trackBarBlue.Scroll
        Me.colore = Color.FromArgb(trackBarAlpha.Value, trackBarRed.Value, trackBarGreen.Value, trackBarBlue.Value)
        Me.labelColor.BackColor = Me.colore
        Me.lblBlue.Text = CStr(Me.trackBarBlue.Value)
        myColorWheel.alpha = CByte(trackBarAlpha.Value)
    End Sub

    Private Sub trackBarGreen_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles trackBarGreen.Scroll
        Me.colore = Color.FromArgb(trackBarAlpha.Value, trackBarRed.Value, trackBarGreen.Value, trackBarBlue.Value)
        Me.labelColor.BackColor = Me.colore
        Me.lblGreen.Text = CStr(Me.trackBarGreen.Value)
        myColorWheel.alpha = CByte(trackBarAlpha.Value)
    End Sub

    Private Sub SetColor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The two panels are only layout placeholders: their bounds become the wheel and
        ' brightness rectangles that ColorWheel paints directly onto the form.
        pnlBrightness.Visible = False
        pnlColor.Visible = False

        myColorWheel = New ColorWheel(New Rectangle(pnlColor.Location, pnlColor.Size), _
                                     New Rectangle(pnlBrightness.Location, pnlBrightness.Size))
        ' Pushes RGBSet into the bars through SetColorWheel, so dontFire keeps the ValueChanged
        ' handler from queuing an RGB redraw.
        SetColorWheel(RGBSet)
        ' panelColor gets a white bitmap with "BACK" centred on it, drawn once here rather than on
        ' every paint.
        Dim MyPicture As Bitmap = New Bitmap(panelColor.Width, panelColor.Height)
        panelColor.BackgroundImage = MyPicture

        Dim G As Graphics = Graphics.FromImage(panelColor.BackgroundImage)
        G.FillRectangle(Brushes.White, 0, 0, panelColor.Width, panelColor.Height)
        Dim STR_C As New StringFormat()
        STR_C.Alignment = StringAlignment.Center
        STR_C.LineAlignment = StringAlignment.Center
        G.DrawString("BACK", New Font("Arial", 16, FontStyle.Bold), Brushes.Black, _
                      New RectangleF(0, 0, panelColor.Width, panelColor.Height), STR_C)
        G.Dispose()
        STR_C.Dispose()
    End Sub

    Private Enum p
        MouseMove
        RGB
        None
    End Enum
    ''' <summary>
    ''' myDrawType picks which Draw overload Paint calls: the mouse point for MouseMove and None, or
    ''' the stored RGBSet for RGB.
    ''' </summary>
    Private myDrawType As p = p.None
    Private MousePoint As Point
    Private RGBSet As ColorHandler.RGB

    ''' <summary>
    ''' Handling MouseDown as well as MouseMove lets a single click select a colour, but only the
    ''' left button records the point and asks for a repaint.
    ''' </summary>
    Private Sub SetColor_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, Me.MouseMove
        If e.Button = MouseButtons.Left Then
            myDrawType = p.MouseMove
            MousePoint = New Point(e.X, e.Y)
            Me.Invalidate()
        End If
    End Sub
    Private Sub SetColor_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Ends the wheel's drag and resets the mode, so later paints fall back to the mouse-point
        ' path.
        myColorWheel.SetMouseUp()
        myDrawType = p.None
    End Sub

    Private Sub ScrollRGB_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles trackBarBlue.ValueChanged, trackBarGreen.ValueChanged, trackBarRed.ValueChanged
        ' dontFire is true while SetColorWheel writes the bars, so a wheel-driven change doesn't
        ' turn into an RGB redraw. A move made by the user redraws the wheel from the bar values.
        If Not dontFire Then
            myDrawType = p.RGB
            RGBSet = New ColorHandler.RGB(trackBarRed.Value, trackBarGreen.Value, trackBarBlue.Value)
            Me.Invalidate()
        End If
    End Sub

    Private Sub SetColorWheel(ByVal RGB As ColorHandler.RGB)
        dontFire = True
        ScrollBarSet(trackBarRed, lblRed, RGB.Red)
        ScrollBarSet(trackBarBlue, lblBlue, RGB.Blue)
        ScrollBarSet(trackBarGreen, lblGreen, RGB.Green)
        ' dontFire must be cleared here, or user moves of the bars would no longer drive the
        ' wheel.
        dontFire = False
    End Sub

    Dim dontFire As Boolean = False

    Private Sub ScrollRGB_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trackBarBlue.TextChanged, trackBarGreen.TextChanged, trackBarRed.TextChanged
        Dim trackValue As Decimal = CType(sender, TrackBar).Value
    End Sub
    Private Sub ScrollBarSet(ByVal TB As TrackBar, ByVal Lb As Label, ByVal Value As Integer)
        ' Writes only when the value differs, so an unchanged component leaves the bar, its label
        ' and its ValueChanged event alone.
        If TB.Value <> Value Then
            TB.Value = Value
            Lb.Text = CStr(Value)
            TB.Refresh()
        End If
    End Sub

    Public Property Color() As Color
        Get
            ' The getter reads the wheel's colour, not colore.
            Return myColorWheel.Color
        End Get
        Set(ByVal Value As Color)
            ' Only R, G and B are kept, so Value's alpha is dropped, and the wheel picks the
            ' values up on its next paint.
            myDrawType = p.RGB
            RGBSet = New ColorHandler.RGB(Value.R, Value.G, Value.B)
        End Set
    End Property

    Private WithEvents myColorWheel As ColorWheel
    Private Sub myColorWheel_ColorChanged(ByVal sender As Object, ByVal e As ColorChangedEventArgs) Handles myColorWheel.ColorChanged
        ' The bars are updated without firing the RGB redraw, then colore is rebuilt from them, so
        ' it keeps the alpha bar's current value.
        SetColorWheel(e.RGB)
        Me.colore = Color.FromArgb(trackBarAlpha.Value, trackBarRed.Value, trackBarGreen.Value, trackBarBlue.Value)
    End Sub
    Private Sub SetColor_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Select Case myDrawType
            Case p.MouseMove, p.None
                Me.myColorWheel.Draw(e.Graphics, MousePoint)
            Case p.RGB
                Me.myColorWheel.Draw(e.Graphics, RGBSet)
        End Select
        ' The preview label is refreshed on every paint, then a 15-pixel red box with an X is
        ' drawn at the top-left corner.
        Me.labelColor.BackColor = Color.FromArgb(trackBarAlpha.Value, trackBarRed.Value, trackBarGreen.Value, trackBarBlue.Value)
        Dim f As Pen = New System.Drawing.Pen(Color.Red, 2)
        e.Graphics.DrawRectangle(f, 2, 2, 15, 15)
        f.Dispose()
        Dim fnt As Font = New Font("Arial", 10, FontStyle.Bold)
        e.Graphics.DrawString("X", fnt, Brushes.Red, _
                      New RectangleF(3, 1, 14, 14))
        fnt.Dispose()
    End Sub
End Class
End Namespace
