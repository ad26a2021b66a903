Imports System.ComponentModel

Namespace DraleVik
''' <summary>
''' The licence provider that every control names in its LicenseProvider attribute.
''' It reads the licence date that the Register dialogs write, Shenmide-encoded: the saved key of the
''' LicenseContext, the value scdnz of HKLM\SOFTWARE\CILFLDT, or the file zalicen.dll in the system folder.
''' cl: 2 registered (the date lc), 1 trial (a date still to come), -1 expired (a date gone).
''' With no licence data it refuses and leaves cl as it is.
''' </summary>
Public Class LicWindowsFileLicenseProvider
    Inherits LicenseProvider

    Public Overrides Function GetLicense(ByVal context As LicenseContext, ByVal type As Type, ByVal instance As Object, ByVal allowExceptions As Boolean) As License
        cntxt = context
        tp = type
        Dim data As String = LicenceDate(context, type)
        If data <> "" Then
            Dim dg() As String = Split(data, "/")
            Dim scadenza As Date
            If dg.Length = 3 AndAlso IsNumeric(dg(0)) AndAlso IsNumeric(dg(1)) AndAlso IsNumeric(dg(2)) Then
                Try
                    scadenza = DateSerial(CInt(dg(0)), CInt(dg(1)), CInt(dg(2)))
                Catch
                    data = ""
                End Try
            Else
                data = ""
            End If
            If data <> "" Then
                If data = AnnoMeseGiorno(lc) Then
                    cl = 2
                ElseIf scadenza > Now.Date Then
                    cl = 1
                Else
                    cl = -1
                End If
                If cl > 0 Then Return New LicDraleVik(data)
            End If
        End If
        If allowExceptions Then Throw New LicenseException(type, instance, "DraleVik: no valid licence for " & type.Name)
        Return Nothing
    End Function

    ' The licence date as year/month/day, or "" where there is none.
    Private Function LicenceDate(ByVal context As LicenseContext, ByVal type As Type) As String
        Dim codice As String = Nothing
        If Not IsNothing(context) AndAlso Not IsNothing(type.BaseType) Then codice = context.GetSavedLicenseKey(type.BaseType, Nothing)
        If String.IsNullOrEmpty(codice) Then
            Try
                Dim RegObj As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CILFLDT", False)
                If Not IsNothing(RegObj) Then
                    codice = CStr(RegObj.GetValue("scdnz"))
                    RegObj.Close()
                End If
            Catch
                codice = Nothing
            End Try
        End If
        If Not String.IsNullOrEmpty(codice) Then
            Try
                Return AnnoMeseGiorno(Laoruode(codice))
            Catch
                Return ""
            End Try
        End If
        Dim Percorso As String = Environment.SystemDirectory & "\zalicen.dll"
        If IO.File.Exists(Percorso) Then Return Du(Percorso)
        Return ""
    End Function

    Private Class LicDraleVik
        Inherits License
        Private chiave As String
        Public Sub New(ByVal key As String)
            chiave = key
        End Sub
        Public Overrides ReadOnly Property LicenseKey() As String
            Get
                Return chiave
            End Get
        End Property
        Public Overrides Sub Dispose()
        End Sub
    End Class
End Class
End Namespace
