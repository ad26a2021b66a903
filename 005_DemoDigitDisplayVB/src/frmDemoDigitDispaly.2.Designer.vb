Partial Public Class frmDemoDigitDispaly

	'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)

    End Sub

	'Required by the Windows Form Designer

    Friend WithEvents Digit1 As DraleVik.Digit
    Friend WithEvents Digit2 As DraleVik.Digit
    Friend WithEvents Digit3 As DraleVik.Digit
    Friend WithEvents Digit6 As DraleVik.Digit
    Friend WithEvents Digit5 As DraleVik.Digit
    Friend WithEvents Digit4 As DraleVik.Digit
    Friend WithEvents Digit7 As DraleVik.Digit
    Friend WithEvents Digit8 As DraleVik.Digit
End Class
