Partial Public Class frmDemoDigitDispaly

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
