' Shows every value of the Shapes enum as a grid of small yellow figures outlined in red, and
' stores the value the user left-clicks in shp. Load sizes the control for three rows of seven
' cells. OnPaint draws the values in enum order, filling each row from left to right. MouseDown
' maps the pointer back to a cell using the same seven-column pitch, so painting and hit testing
' must change together.
Imports DraleVik.Varie

Namespace DraleVik
Partial Friend Class ShapeType

    ''' <summary>
    ''' Set only by a left click, to the row-major cell index; it keeps its default value until the
    ''' first click.
    ''' </summary>
    Public shp As Shapes
    Private xp As Integer
    Private xq As Integer
    Private xr As Integer

    ''' <summary>
    ''' Pixel size of each shape path; painting copies one extra pixel each way so the right and
    ''' bottom outline show.
    ''' </summary>
    Private xs As Integer = 20
    Private xt As Integer = 20

    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

    Private Sub ShapeType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim shpnum As Integer = System.Enum.GetValues(GetType(Shapes)).GetLength(0)
        Dim orcol As Integer = 0
        Dim orright As Integer = 0

        orcol = 3
        orright = 7
        shpnum = shpnum
        orcol = orcol
        orright = orright
        ' Seven 20-pixel cells plus six 6-pixel gaps, less 10: 140 + 36 - 10 = 166 wide; height is
        ' 3 * 20 + 15 = 75.
        Me.Width = orright * xs + (orright - 1) * 6 - 10
        Me.Height = orcol * xt + 15

    End Sub

    Private Sub ShapeType_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

        If e.Button.Equals(MouseButtons.Left) Then

            Dim right As Integer = 0
            Dim column As Integer
            Dim row As Integer
            Dim x As Integer = e.X
            Dim y As Integer = e.Y

            ' The cell drawn under the pointer: OnPaint draws them from (3, 4) at a pitch of 23 across
            ' and 24 down, whatever size the drop-down gives the control.
            column = Math.Min((x - 3) \ 23, 6) + 1
            ' For a click at (50, 30): column (47 \ 23) + 1 = 3, row (26 \ 24) + 1 = 2; Min keeps
            ' clicks past the last cell on the edge cell.
            row = Math.Min((y - 4) \ 24, 2) + 1

            ' Row 2, column 3 gives 7 + 2 = 9; this matches paint order only while the enum values
            ' run 0, 1, 2 and so on without gaps.
            shp = (row - 1) * 7 + column - 1

        End If

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' Each shape is drawn at the bitmap's origin, then its top-left corner is copied into its
        ' cell.
        Dim ima As New Bitmap(Me.Width, Me.Height, e.Graphics)
        Dim gr As Graphics = Graphics.FromImage(ima)
        gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        gr.FillRectangle(Brushes.LightGray, New Rectangle(0, 0, ima.Width, ima.Height))
        e.Graphics.FillRectangle(Brushes.LightGray, New Rectangle(0, 0, Me.Width, Me.Height))

        Dim orcol As Integer = 3
        Dim orrow As Integer = 4
        Dim orright As Integer = 0
        For Each cur As Shapes In System.Enum.GetValues(GetType(Shapes))
            Dim gp As New Drawing2D.GraphicsPath()
            ' Wipes the previous shape so that cells don't pile up.
            gr.FillRectangle(Brushes.LightGray, -1, -1, ima.Width + 1, ima.Height + 1)
            gp = CreateShapePathSmall(gp, CByte(cur), xs, xt)
            gr.FillPath(Brushes.Yellow, gp)
            gr.DrawPath(Pens.Red, gp)
            e.Graphics.DrawImage(ima, orcol, orrow, New Rectangle(New Point(0, 0), New Size(xs + 1, xt + 1)), GraphicsUnit.Pixel)
            orright += 1
            orcol += 23
            ' After the seventh cell, drawing moves 24 pixels down and back to x = 3.
            If orright = 7 Then
                orright = 0
                orrow += 24
                orcol = 3
            End If
        Next

    End Sub

End Class
End Namespace
