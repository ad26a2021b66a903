' Builds a scrolling list of every GDI+ hatch pattern, each row a 25-pixel swatch picture with the
' pattern's name as a label beside it. Clicking either the swatch or the label stores that pattern
' in the public field and sends an Escape keystroke, so the choice is kept in the field rather
' than announced by an event.
Namespace DraleVik

    Friend Class HatchStyleControl

        Public HatchStyleSelect As Drawing2D.HatchStyle

        Public Sub New()
            SetStyle(ControlStyles.DoubleBuffer, True)

            InitializeDropDown()
            InitializeComponent()

        End Sub

        Public Sub HSComboBox()
            Dispose()
            MyBase.Dispose()
        End Sub

        Protected Sub InitializeDropDown()

        End Sub

        Private Sub HatchStyleControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

            Height = 150
            HScroll = True
            VScroll = False
            AutoScroll = True

            Dim y As Single = 0


            ' Each enum name gives one row, stacked 26 pixels apart (25-pixel image plus a 1-pixel
            ' gap). For example, the third row sits at y=52, and its label sits at 57 so the text
            ' lines up with the swatch.
            For Each name As [String] In [Enum].GetNames(GetType(Drawing2D.HatchStyle))
                Dim hatch As Drawing2D.HatchStyle = CType([Enum].Parse(GetType(Drawing2D.HatchStyle), name), Drawing2D.HatchStyle)


                Dim hBrush As New Drawing2D.HatchBrush(hatch, System.Drawing.Color.Black, System.Drawing.Color.White)
                Dim myBitmap As New Bitmap(25, 25)

                Dim g1 As Graphics = Graphics.FromImage(myBitmap)

                Using rectPen As New Pen(Color.Black, 2)
                    g1.DrawRectangle(rectPen, 2, 2, 21, 21)
                End Using
                g1.FillRectangle(hBrush, New Rectangle(2, 2, 21, 21))
                g1.Dispose()
                hBrush.Dispose()

                Dim p1 As New PictureBox()
                ' CStr on an enum value yields its number as text. The click handlers parse that
                ' number back, so the picture and the label share the same name.
                p1.Name = CStr(hatch)

                p1.Left = 1
                p1.Top = CInt(y)
                p1.Width = 25
                p1.Height = 25
                p1.Image = myBitmap
                Controls.Add(p1)
                AddHandler p1.MouseDown, New MouseEventHandler(AddressOf p1_MouseDown)
                Dim l As New Label()
                l.Name = CStr(hatch)
                l.AutoSize = True
                l.Left = 27
                l.Top = CInt(y + 5)
                l.Text = name
                Controls.Add(l)
                AddHandler l.MouseDown, New MouseEventHandler(AddressOf l_MouseDown)

                y += 26


            Next

        End Sub

        Private Sub p1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            ' The late-bound sender.name turns the numeric text back into the pattern. Every
            ' HatchStyle value fits in a byte.
            HatchStyleSelect = CByte(sender.name)
            Me.HatchStyleControl_MouseUp(sender, e)
        End Sub

        Private Sub l_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
            HatchStyleSelect = CByte(sender.name)
            Me.HatchStyleControl_MouseUp(sender, e)
        End Sub

        ''' <summary>
        ''' This override is left empty, so the control itself draws nothing. The child pictures and
        ''' labels still paint themselves.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        End Sub

        Private Sub HatchStyleControl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
            ' The Escape keystroke goes to whichever window is active.
            System.Windows.Forms.SendKeys.Send("{ESC}")
        End Sub
    End Class


End Namespace
