''' <summary>
''' Drives a blinking switch demo from a timer on this form. Each tick, the phase field n
''' alternates, so ticks flip hs and vs in turn, while vos2 and hos2 flip on every tick. Text and
''' light colors are set on each flip so the active state shows red or green.
''' </summary>
Public Class frmDemoSwitchToggle

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' STAThread gives the UI thread the apartment Windows Forms requires; Application.Run blocks
    ''' until the default form instance closes.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Application.Run(My.Forms.frmDemoSwitchToggle)
    End Sub

    ''' <summary>
    ''' Alternates 0 and 1: ticks 1, 3, 5 flip hs and ticks 2, 4 flip vs.
    ''' </summary>
    Dim n As Byte = 0
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If n = 0 Then

            ' Colors are chosen from the value before the flip, so False sets ONStringColor red,
            ' then Value becomes True.
            If hs.Value = False Then
                hs.TextProperties.ONStringColor = Color.Red
                hs.TextProperties.OFFStringColor = Color.Black
            Else
                hs.TextProperties.ONStringColor = Color.Black
                hs.TextProperties.OFFStringColor = Color.Red
                vos2.DarkColor = Color.FromArgb(255, 0, 0)
            End If

            n = 1
            hs.Value = Not (hs.Value)

        Else

            If vs.Value = False Then
                vs.TextProperties.ONStringColor = Color.Red
                vs.TextProperties.OFFStringColor = Color.Black
                vos2.DarkColor = Color.FromArgb(40, 0, 0)
            Else
                vs.TextProperties.ONStringColor = Color.Black
                vs.TextProperties.OFFStringColor = Color.Red
                vos2.DarkColor = Color.FromArgb(255, 0, 0)
            End If

            n = 0
            vs.Value = Not (vs.Value)

        End If

        vos2.Value = Not (vos2.Value)

        ' Colors follow the new value: False gives red shades (40 dark, 255 light), True the green
        ' ones.
        If vos2.Value = False Then
            vos2.DarkColor = Color.FromArgb(40, 0, 0)
            vos2.LightColor = Color.FromArgb(255, 0, 0)
        Else
            vos2.DarkColor = Color.FromArgb(0, 40, 0)
            vos2.LightColor = Color.FromArgb(0, 255, 0)
        End If

        hos2.Value = Not (hos2.Value)

        If hos2.Value = False Then
            hos2.DarkColor = Color.FromArgb(40, 0, 0)
            hos2.LightColor = Color.FromArgb(255, 0, 0)
        Else
            hos2.DarkColor = Color.FromArgb(0, 40, 0)
            hos2.LightColor = Color.FromArgb(0, 255, 0)
        End If

    End Sub

    Private Sub frmDemoSwitch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Toggle6_ValueChanged(ByVal sender As Object, ByVal e As DraleVik.ControlEventArgs) Handles Toggle6.ValueChanged

    End Sub

End Class
