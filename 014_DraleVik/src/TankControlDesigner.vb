Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design

Namespace DraleVik
''' <summary>
''' Tank's designer: the verbs of its siblings, captioned in Tank.Language. Every change goes
''' through the designer host (RaiseComponentChanging/Changed), so it is saved in the form's code.
''' </summary>
Friend Class TankControlDesigner
    Inherits ControlDesigner

    ''' <summary>
    ''' What a Tank holds after its constructor and LoadDefaults, and what the set-up dialog edits.
    ''' </summary>
    Private ReadOnly Proprieta() As String = {"Appearance", "KeyInput", "Values", "ScaleProperties", "Language", "Font", "Enabled", "BackgroundTransparent"}

    Private Function Testo(ByVal en As String, ByVal it As String, ByVal zh As String) As String
        If CType(Control, Tank).Language = Tank.LocalLanguage.Italian Then Return it
        If CType(Control, Tank).Language = Tank.LocalLanguage.Chinese Then Return zh
        Return en
    End Function

    Public Overrides ReadOnly Property Verbs() As DesignerVerbCollection
        Get
            Dim v As New DesignerVerbCollection
            NomeControllo = "Tank"
            v.Add(New DesignerVerb(Testo("Initiation of the properties", "Impostazione delle proprietà", "特性的公式化"), AddressOf InitProperties))
            v.Add(New DesignerVerb(Testo("Set default properties", "Proprietà di default", "缺省的特征"), AddressOf SetDefaultProperties))
            If cl <> 2 Then v.Add(New DesignerVerb(Testo("Register", "Registrazione", "记数器"), AddressOf InserireCodice))
            v.Add(New DesignerVerb(Testo("About", "Informazione su...", "关于"), AddressOf frmAbout))
            Return v
        End Get
    End Property

    Private Sub SetProp(ByVal nome As String, ByVal valore As Object)
        Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(Control)(nome)
        Dim vecchio As Object = pd.GetValue(Control)
        RaiseComponentChanging(pd)
        pd.SetValue(Control, valore)
        RaiseComponentChanged(pd, vecchio, valore)
    End Sub

    ''' <summary>
    ''' Gives the designed Tank the settings of a new one.
    ''' </summary>
    Public Sub SetDefaultProperties(ByVal sender As Object, ByVal e As EventArgs)
        Dim nuovo As New Tank
        For Each p As String In Proprieta
            SetProp(p, TypeDescriptor.GetProperties(nuovo)(p).GetValue(nuovo))
        Next
        nuovo.Dispose()
    End Sub

    ''' <summary>
    ''' A preview Tank that shares the designed Tank's settings, beside a property grid on it; on
    ''' closing, the settings go back to the designed Tank.
    ''' </summary>
    Public Sub InitProperties(ByVal sender As Object, ByVal e As EventArgs)
        Dim anteprima As New Tank
        Dim griglia As New PropertyGrid
        Dim frm As New Form
        For Each p As String In Proprieta
            TypeDescriptor.GetProperties(anteprima)(p).SetValue(anteprima, TypeDescriptor.GetProperties(Control)(p).GetValue(Control))
        Next
        anteprima.Size = Control.Size
        griglia.SelectedObject = anteprima
        griglia.SetBounds(anteprima.Width + 10, 0, 320, Math.Max(anteprima.Height, 480))
        frm.Text = Testo("Set Tank's Properties", "Proprietà del Tank", "Tank 的特性")
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.ClientSize = New Size(griglia.Right, griglia.Height)
        frm.Controls.Add(anteprima)
        frm.Controls.Add(griglia)
        frm.ShowDialog()
        For Each p As String In Proprieta
            SetProp(p, TypeDescriptor.GetProperties(anteprima)(p).GetValue(anteprima))
        Next
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Register and About are the suite's dialogs, the Led designer's: they run on a Led that
    ''' carries this Tank's Language, in a design surface of their own. The About box shows
    ''' NomeControllo, "Tank".
    ''' </summary>
    Private Sub DialogoLed(ByVal registrazione As Boolean)
        Using superficie As New DesignSurface
            superficie.BeginLoad(GetType(UserControl))
            Dim host As IDesignerHost = CType(superficie.GetService(GetType(IDesignerHost)), IDesignerHost)
            Dim l As Led = CType(host.CreateComponent(GetType(Led)), Led)
            Dim d As LedControlDesigner = CType(host.GetDesigner(l), LedControlDesigner)
            l.Language = CType(Control, Tank).Language
            NomeControllo = "Tank"
            If registrazione Then d.InserireCodice(Me, EventArgs.Empty) Else d.frmAbout(Me, EventArgs.Empty)
        End Using
    End Sub

    Public Sub InserireCodice(ByVal sender As Object, ByVal e As EventArgs)
        DialogoLed(True)
    End Sub

    Public Sub frmAbout(ByVal sender As Object, ByVal e As EventArgs)
        DialogoLed(False)
    End Sub
End Class
End Namespace
