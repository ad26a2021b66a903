#Region " Imports "

Imports DraleVik

#End Region

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private knb As Knob



    Private Sub btnCreateKnob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateKnob.Click
        If Not IsNothing(knb) Then
            knb.Dispose()
        End If
        ' Then the knob is created in code
        knb = New Knob
        knb.Name = "knbMyKnob"
        knb.Appearance.Radius = 37
        ' Placed relative to the button: with the button at (832, 351) the new knob lands at top
        ' 166, left 812, just above the two buttons.
        knb.Top = btnCreateKnob.Top - 185
        knb.Left = btnCreateKnob.Left - 20
        knb.ForeColor = Color.Red

        ' We select the minimum necessary properties

        knb.Appearance.ArcStart = 270
        knb.Appearance.ArcEnd = 270
        knb.Appearance.CursorProperties.CursorColor = Color.Red
        knb.Appearance.Divisions.MayorColor = Color.Violet
        knb.Appearance.BorderProperties.BorderWidth = 11
        knb.Appearance.BackgroundScale.BackgroundScale = True
        'Background Scale width
        knb.Appearance.BackgroundScale.BackgroundScaleWidth = 15
        knb.Appearance.Divisions.NumberOfDivisions = 20
        knb.Appearance.Style = DraleVik.Appearance.StyleKnob.KnobHorizontalBar
        ' Set values
        knb.Values.Max = 1000
        knb.Values.Min_Visible = False
        knb.Values.Min = -1000

        ' we add to the form
        Me.Controls.Add(knb)
        ' Remove is enabled only once a knob has been created, since the designer starts it
        ' disabled.
        btnDisposeKnob.Enabled = True
    End Sub

    Private Sub btnDisposeKnob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisposeKnob.Click
        If Not IsNothing(knb) Then
            knb.Dispose()
        End If
        btnDisposeKnob.Enabled = False
    End Sub

    ''' <summary>
    ''' Windows Forms needs the UI thread to run in a single-threaded apartment.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(My.Forms.Form1)
    End Sub

End Class
