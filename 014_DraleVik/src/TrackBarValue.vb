' A labelled slider control: a TrackBar whose current number, followed by the Unita suffix, is
' shown in a red label centred above it, refreshed both when Value is set in code and when the
' user drags.
Namespace DraleVik

Friend Class TrackBarValue

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Event MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    ''' <summary>
    ''' Assigning Value outside the current Min..Max range makes the TrackBar throw, so set Min and
    ''' Max first.
    ''' </summary>
    Public Property Value() As Integer
        Get
            Return tbNumeric.Value
        End Get
        Set(ByVal Value As Integer)
            tbNumeric.Value = Value
            Me.lblNumeric.Text = Value & Unita
        End Set
    End Property

    Public Property Max() As Integer
        Get
            Return tbNumeric.Maximum
        End Get
        Set(ByVal Value As Integer)
            tbNumeric.Maximum = Value
        End Set
    End Property

    Public Property Min() As Integer
        Get
            Return tbNumeric.Minimum
        End Get
        Set(ByVal Value As Integer)
            tbNumeric.Minimum = Value
        End Set
    End Property

    ''' <summary>
    ''' Appended directly to the shown number: Value 5 with Unita "cm" displays "5cm".
    ''' </summary>
    Public Unita As String


    ''' <summary>
    ''' Tick spacing is computed only here, so later Min or Max changes keep it; a range of
    ''' -1e9..1e9 gives 2e9 \ 20 = 1e8 per tick.
    ''' </summary>
    Private Sub TrackBarValue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.lblNumeric.Top = 0
        Me.lblNumeric.Left = (Me.Width - Me.lblNumeric.Width) / 2 - 3
        Me.lblNumeric.ForeColor = Color.Red

        Me.tbNumeric.Top = Me.lblNumeric.Height
        Me.tbNumeric.Left = (Me.Width - Me.tbNumeric.Width) / 2
        ' Mono's TrackBar draws every tick: the ±1e9 value ranges get about 20 instead of 2e8.
        If Me.tbNumeric.Maximum - Me.tbNumeric.Minimum > 100000 Then Me.tbNumeric.TickFrequency = (Me.tbNumeric.Maximum - Me.tbNumeric.Minimum) \ 20
    End Sub

    Private Sub tbNumeric_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNumeric.Scroll
        Me.lblNumeric.Text = sender.value & Unita
    End Sub

    ''' <summary>
    ''' Re-raises the slider's MouseUp as this control's event, with the TrackBar still passed as
    ''' sender.
    ''' </summary>
    Private Sub tbNumeric_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbNumeric.MouseUp

        RaiseEvent MouseUp(sender, e)
    End Sub
End Class

End Namespace
