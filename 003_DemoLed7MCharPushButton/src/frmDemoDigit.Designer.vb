Partial Class frmDemoDigit
    Inherits System.Windows.Forms.Form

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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents tmrDigit As System.Windows.Forms.Timer
    Friend WithEvents Led72 As DraleVik.Led7
    Friend WithEvents Led71 As DraleVik.Led7
    Friend WithEvents Led73 As DraleVik.Led7
    Friend WithEvents Led74 As DraleVik.Led7
    Friend WithEvents MChar1 As DraleVik.MChar
    Friend WithEvents MChar2 As DraleVik.MChar
    Friend WithEvents MChar3 As DraleVik.MChar
    Friend WithEvents MChar4 As DraleVik.MChar
    Friend WithEvents MChar5 As DraleVik.MChar
    Friend WithEvents MChar6 As DraleVik.MChar
    Friend WithEvents MChar7 As DraleVik.MChar
    Friend WithEvents MChar8 As DraleVik.MChar
    Friend WithEvents MChar9 As DraleVik.MChar
    Friend WithEvents MChar10 As DraleVik.MChar
    Friend WithEvents MChar11 As DraleVik.MChar
    Friend WithEvents MChar12 As DraleVik.MChar
    Friend WithEvents MChar13 As DraleVik.MChar
    Friend WithEvents MChar14 As DraleVik.MChar
    Friend WithEvents MChar15 As DraleVik.MChar
    Friend WithEvents MChar16 As DraleVik.MChar
    Friend WithEvents MChar17 As DraleVik.MChar
    Friend WithEvents PushButton1 As DraleVik.PushButton
    Friend WithEvents PushButton2 As DraleVik.PushButton
    Friend WithEvents PushButton3 As DraleVik.PushButton
    Friend WithEvents PushButton4 As DraleVik.PushButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tmrDigit = New System.Windows.Forms.Timer(Me.components)
        Me.Led72 = New DraleVik.Led7
        Me.Led71 = New DraleVik.Led7
        Me.Led73 = New DraleVik.Led7
        Me.Led74 = New DraleVik.Led7
        Me.MChar1 = New DraleVik.MChar
        Me.MChar2 = New DraleVik.MChar
        Me.MChar3 = New DraleVik.MChar
        Me.MChar4 = New DraleVik.MChar
        Me.MChar5 = New DraleVik.MChar
        Me.MChar6 = New DraleVik.MChar
        Me.MChar7 = New DraleVik.MChar
        Me.MChar8 = New DraleVik.MChar
        Me.MChar9 = New DraleVik.MChar
        Me.MChar10 = New DraleVik.MChar
        Me.MChar11 = New DraleVik.MChar
        Me.MChar12 = New DraleVik.MChar
        Me.MChar13 = New DraleVik.MChar
        Me.MChar14 = New DraleVik.MChar
        Me.MChar15 = New DraleVik.MChar
        Me.MChar16 = New DraleVik.MChar
        Me.MChar17 = New DraleVik.MChar
        Me.PushButton1 = New DraleVik.PushButton
        Me.PushButton2 = New DraleVik.PushButton
        Me.PushButton3 = New DraleVik.PushButton
        Me.PushButton4 = New DraleVik.PushButton
        Me.SuspendLayout()
        '
        'tmrDigit
        '
        Me.tmrDigit.Enabled = True
        Me.tmrDigit.Interval = 200
        '
        'Led72
        '
        Me.Led72.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.Led72.Appearance.Led7Color = System.Drawing.Color.Blue
        Me.Led72.Appearance.SegmentBackground = False
        Me.Led72.Appearance.SegmentSize = CType(15, Short)
        Me.Led72.Appearance.ShowDecimalPoint = False
        Me.Led72.BackColor = System.Drawing.Color.Transparent
        Me.Led72.BackgroundTransparent = False
        Me.Led72.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Led72.KeyInput.KeyDecrement = DraleVik.Led7KeyInput.Keys.PageDown
        Me.Led72.KeyInput.KeyIncrement = DraleVik.Led7KeyInput.Keys.PageUp
        Me.Led72.KeyInput.KeyInput = False
        Me.Led72.Language = DraleVik.Led7.LocalLanguage.LocalIsEnglishUS
        Me.Led72.Location = New System.Drawing.Point(112, 8)
        Me.Led72.Name = "Led72"
        Me.Led72.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Led72.Size = New System.Drawing.Size(56, 96)
        Me.Led72.TabIndex = 1
        Me.Led72.Value = CType(0, Byte)
        '
        'Led71
        '
        Me.Led71.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.Led71.Appearance.Led7Color = System.Drawing.Color.Green
        Me.Led71.Appearance.SegmentBackground = False
        Me.Led71.Appearance.SegmentSize = CType(15, Short)
        Me.Led71.Appearance.ShowDecimalPoint = False
        Me.Led71.BackColor = System.Drawing.Color.Transparent
        Me.Led71.BackgroundTransparent = False
        Me.Led71.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Led71.KeyInput.KeyDecrement = DraleVik.Led7KeyInput.Keys.PageDown
        Me.Led71.KeyInput.KeyIncrement = DraleVik.Led7KeyInput.Keys.PageUp
        Me.Led71.KeyInput.KeyInput = False
        Me.Led71.Language = DraleVik.Led7.LocalLanguage.LocalIsEnglishUS
        Me.Led71.Location = New System.Drawing.Point(200, 8)
        Me.Led71.Name = "Led71"
        Me.Led71.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Led71.Size = New System.Drawing.Size(56, 96)
        Me.Led71.TabIndex = 2
        Me.Led71.Value = CType(0, Byte)
        '
        'Led73
        '
        Me.Led73.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.Led73.Appearance.Led7Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Led73.Appearance.SegmentBackground = False
        Me.Led73.Appearance.SegmentSize = CType(15, Short)
        Me.Led73.Appearance.ShowDecimalPoint = False
        Me.Led73.BackColor = System.Drawing.Color.Transparent
        Me.Led73.BackgroundTransparent = False
        Me.Led73.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Led73.KeyInput.KeyDecrement = DraleVik.Led7KeyInput.Keys.PageDown
        Me.Led73.KeyInput.KeyIncrement = DraleVik.Led7KeyInput.Keys.PageUp
        Me.Led73.KeyInput.KeyInput = False
        Me.Led73.Language = DraleVik.Led7.LocalLanguage.LocalIsEnglishUS
        Me.Led73.Location = New System.Drawing.Point(16, 8)
        Me.Led73.Name = "Led73"
        Me.Led73.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Led73.Size = New System.Drawing.Size(56, 96)
        Me.Led73.TabIndex = 3
        Me.Led73.Value = CType(0, Byte)
        '
        'Led74
        '
        Me.Led74.Appearance.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.Led74.Appearance.Led7Color = System.Drawing.Color.Red
        Me.Led74.Appearance.SegmentBackground = True
        Me.Led74.Appearance.SegmentSize = CType(51, Short)
        Me.Led74.Appearance.ShowDecimalPoint = True
        Me.Led74.BackColor = System.Drawing.Color.Black
        Me.Led74.BackgroundTransparent = False
        Me.Led74.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Led74.KeyInput.KeyDecrement = DraleVik.Led7KeyInput.Keys.PageDown
        Me.Led74.KeyInput.KeyIncrement = DraleVik.Led7KeyInput.Keys.PageUp
        Me.Led74.KeyInput.KeyInput = False
        Me.Led74.Language = DraleVik.Led7.LocalLanguage.LocalIsEnglishUS
        Me.Led74.Location = New System.Drawing.Point(8, 128)
        Me.Led74.Name = "Led74"
        Me.Led74.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Led74.Size = New System.Drawing.Size(256, 440)
        Me.Led74.TabIndex = 4
        Me.Led74.Value = CType(8, Byte)
        '
        'MChar1
        '
        Me.MChar1.BackColor = System.Drawing.Color.Transparent
        Me.MChar1.CharBackColor = System.Drawing.Color.Maroon
        Me.MChar1.CharColor = System.Drawing.Color.Red
        Me.MChar1.CharText = Global.Microsoft.VisualBasic.ChrW(72)
        Me.MChar1.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar1.Location = New System.Drawing.Point(304, 24)
        Me.MChar1.Name = "MChar1"
        Me.MChar1.PointType = DraleVik.MChar.PointTypes.PointLeftTop
        Me.MChar1.Size = New System.Drawing.Size(88, 120)
        Me.MChar1.TabIndex = 5
        '
        'MChar2
        '
        Me.MChar2.BackColor = System.Drawing.Color.Transparent
        Me.MChar2.CharBackColor = System.Drawing.Color.Maroon
        Me.MChar2.CharColor = System.Drawing.Color.Lime
        Me.MChar2.CharText = Global.Microsoft.VisualBasic.ChrW(101)
        Me.MChar2.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar2.Location = New System.Drawing.Point(392, 24)
        Me.MChar2.Name = "MChar2"
        Me.MChar2.PointType = DraleVik.MChar.PointTypes.PointLeftTop
        Me.MChar2.Size = New System.Drawing.Size(88, 120)
        Me.MChar2.TabIndex = 6
        '
        'MChar3
        '
        Me.MChar3.BackColor = System.Drawing.Color.Transparent
        Me.MChar3.CharBackColor = System.Drawing.Color.Maroon
        Me.MChar3.CharColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MChar3.CharText = Global.Microsoft.VisualBasic.ChrW(108)
        Me.MChar3.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar3.Location = New System.Drawing.Point(480, 24)
        Me.MChar3.Name = "MChar3"
        Me.MChar3.PointType = DraleVik.MChar.PointTypes.PointLeftTop
        Me.MChar3.Size = New System.Drawing.Size(88, 120)
        Me.MChar3.TabIndex = 7
        '
        'MChar4
        '
        Me.MChar4.BackColor = System.Drawing.Color.Transparent
        Me.MChar4.CharBackColor = System.Drawing.Color.Maroon
        Me.MChar4.CharColor = System.Drawing.Color.Teal
        Me.MChar4.CharText = Global.Microsoft.VisualBasic.ChrW(108)
        Me.MChar4.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar4.Location = New System.Drawing.Point(568, 24)
        Me.MChar4.Name = "MChar4"
        Me.MChar4.PointType = DraleVik.MChar.PointTypes.PointLeftTop
        Me.MChar4.Size = New System.Drawing.Size(88, 120)
        Me.MChar4.TabIndex = 8
        '
        'MChar5
        '
        Me.MChar5.BackColor = System.Drawing.Color.Transparent
        Me.MChar5.CharBackColor = System.Drawing.Color.Maroon
        Me.MChar5.CharColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MChar5.CharText = Global.Microsoft.VisualBasic.ChrW(111)
        Me.MChar5.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar5.Location = New System.Drawing.Point(656, 24)
        Me.MChar5.Name = "MChar5"
        Me.MChar5.PointType = DraleVik.MChar.PointTypes.PointLeftTop
        Me.MChar5.Size = New System.Drawing.Size(88, 120)
        Me.MChar5.TabIndex = 9
        '
        'MChar6
        '
        Me.MChar6.BackColor = System.Drawing.Color.Transparent
        Me.MChar6.CharBackColor = System.Drawing.Color.Maroon
        Me.MChar6.CharColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(97, Byte), Integer))
        Me.MChar6.CharText = Global.Microsoft.VisualBasic.ChrW(87)
        Me.MChar6.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar6.Location = New System.Drawing.Point(304, 152)
        Me.MChar6.Name = "MChar6"
        Me.MChar6.PointType = DraleVik.MChar.PointTypes.PointRightBottom
        Me.MChar6.Size = New System.Drawing.Size(88, 120)
        Me.MChar6.TabIndex = 14
        '
        'MChar7
        '
        Me.MChar7.BackColor = System.Drawing.Color.Transparent
        Me.MChar7.CharBackColor = System.Drawing.Color.Maroon
        Me.MChar7.CharColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(6, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.MChar7.CharText = Global.Microsoft.VisualBasic.ChrW(111)
        Me.MChar7.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar7.Location = New System.Drawing.Point(392, 152)
        Me.MChar7.Name = "MChar7"
        Me.MChar7.PointType = DraleVik.MChar.PointTypes.PointRightBottom
        Me.MChar7.Size = New System.Drawing.Size(88, 120)
        Me.MChar7.TabIndex = 13
        '
        'MChar8
        '
        Me.MChar8.BackColor = System.Drawing.Color.Transparent
        Me.MChar8.CharBackColor = System.Drawing.Color.Maroon
        Me.MChar8.CharColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.MChar8.CharText = Global.Microsoft.VisualBasic.ChrW(114)
        Me.MChar8.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar8.Location = New System.Drawing.Point(480, 152)
        Me.MChar8.Name = "MChar8"
        Me.MChar8.PointType = DraleVik.MChar.PointTypes.PointRightBottom
        Me.MChar8.Size = New System.Drawing.Size(88, 120)
        Me.MChar8.TabIndex = 12
        '
        'MChar9
        '
        Me.MChar9.BackColor = System.Drawing.Color.Transparent
        Me.MChar9.CharBackColor = System.Drawing.Color.Maroon
        Me.MChar9.CharColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MChar9.CharText = Global.Microsoft.VisualBasic.ChrW(108)
        Me.MChar9.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar9.Location = New System.Drawing.Point(568, 152)
        Me.MChar9.Name = "MChar9"
        Me.MChar9.PointType = DraleVik.MChar.PointTypes.PointRightBottom
        Me.MChar9.Size = New System.Drawing.Size(88, 120)
        Me.MChar9.TabIndex = 11
        '
        'MChar10
        '
        Me.MChar10.BackColor = System.Drawing.Color.Transparent
        Me.MChar10.CharBackColor = System.Drawing.Color.Maroon
        Me.MChar10.CharColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.MChar10.CharText = Global.Microsoft.VisualBasic.ChrW(100)
        Me.MChar10.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar10.Location = New System.Drawing.Point(656, 152)
        Me.MChar10.Name = "MChar10"
        Me.MChar10.PointType = DraleVik.MChar.PointTypes.PointRightBottom
        Me.MChar10.Size = New System.Drawing.Size(88, 120)
        Me.MChar10.TabIndex = 10
        '
        'MChar11
        '
        Me.MChar11.BackColor = System.Drawing.Color.Transparent
        Me.MChar11.CharBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MChar11.CharColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MChar11.CharText = Global.Microsoft.VisualBasic.ChrW(65)
        Me.MChar11.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar11.Location = New System.Drawing.Point(304, 288)
        Me.MChar11.Name = "MChar11"
        Me.MChar11.PointType = DraleVik.MChar.PointTypes.PointLeftTop
        Me.MChar11.Size = New System.Drawing.Size(57, 80)
        Me.MChar11.TabIndex = 15
        '
        'MChar12
        '
        Me.MChar12.BackColor = System.Drawing.Color.Transparent
        Me.MChar12.CharBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MChar12.CharColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MChar12.CharText = Global.Microsoft.VisualBasic.ChrW(61)
        Me.MChar12.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar12.Location = New System.Drawing.Point(368, 288)
        Me.MChar12.Name = "MChar12"
        Me.MChar12.PointType = DraleVik.MChar.PointTypes.PointRightBottom
        Me.MChar12.Size = New System.Drawing.Size(57, 80)
        Me.MChar12.TabIndex = 16
        '
        'MChar13
        '
        Me.MChar13.BackColor = System.Drawing.Color.Transparent
        Me.MChar13.CharBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MChar13.CharColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MChar13.CharText = Global.Microsoft.VisualBasic.ChrW(960)
        Me.MChar13.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar13.Location = New System.Drawing.Point(432, 288)
        Me.MChar13.Name = "MChar13"
        Me.MChar13.PointType = DraleVik.MChar.PointTypes.PointLeftTop
        Me.MChar13.Size = New System.Drawing.Size(57, 80)
        Me.MChar13.TabIndex = 17
        '
        'MChar14
        '
        Me.MChar14.BackColor = System.Drawing.Color.Transparent
        Me.MChar14.CharBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MChar14.CharColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MChar14.CharText = Global.Microsoft.VisualBasic.ChrW(42)
        Me.MChar14.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar14.Location = New System.Drawing.Point(496, 288)
        Me.MChar14.Name = "MChar14"
        Me.MChar14.PointType = DraleVik.MChar.PointTypes.PointRightBottom
        Me.MChar14.Size = New System.Drawing.Size(57, 80)
        Me.MChar14.TabIndex = 18
        '
        'MChar15
        '
        Me.MChar15.BackColor = System.Drawing.Color.Transparent
        Me.MChar15.CharBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MChar15.CharColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MChar15.CharText = Global.Microsoft.VisualBasic.ChrW(114)
        Me.MChar15.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar15.Location = New System.Drawing.Point(560, 288)
        Me.MChar15.Name = "MChar15"
        Me.MChar15.PointType = DraleVik.MChar.PointTypes.PointLeftTop
        Me.MChar15.Size = New System.Drawing.Size(57, 80)
        Me.MChar15.TabIndex = 19
        '
        'MChar16
        '
        Me.MChar16.BackColor = System.Drawing.Color.Transparent
        Me.MChar16.CharBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MChar16.CharColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MChar16.CharText = Global.Microsoft.VisualBasic.ChrW(94)
        Me.MChar16.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar16.Location = New System.Drawing.Point(624, 288)
        Me.MChar16.Name = "MChar16"
        Me.MChar16.PointType = DraleVik.MChar.PointTypes.PointRightBottom
        Me.MChar16.Size = New System.Drawing.Size(57, 80)
        Me.MChar16.TabIndex = 20
        '
        'MChar17
        '
        Me.MChar17.BackColor = System.Drawing.Color.Transparent
        Me.MChar17.CharBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MChar17.CharColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MChar17.CharText = Global.Microsoft.VisualBasic.ChrW(50)
        Me.MChar17.Language = DraleVik.MChar.LocalLanguage.LocalIsEnglishUS
        Me.MChar17.Location = New System.Drawing.Point(688, 288)
        Me.MChar17.Name = "MChar17"
        Me.MChar17.PointType = DraleVik.MChar.PointTypes.PointLeftTop
        Me.MChar17.Size = New System.Drawing.Size(57, 80)
        Me.MChar17.TabIndex = 21
        '
        'PushButton1
        '
        Me.PushButton1.Appearance.Border = True
        Me.PushButton1.Appearance.BorderColor = System.Drawing.Color.Black
        Me.PushButton1.Appearance.Led = True
        Me.PushButton1.Appearance.OffLedColor = System.Drawing.Color.DarkRed
        Me.PushButton1.Appearance.OnLedColor = System.Drawing.Color.Red
        Me.PushButton1.Appearance.PushButtonColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.PushButton1.BackColor = System.Drawing.Color.Transparent
        Me.PushButton1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PushButton1.Key = DraleVik.PushButton.Keys.Return
        Me.PushButton1.KeyInput = False
        Me.PushButton1.Language = DraleVik.PushButton.LocalLanguage.LocalIsEnglishUS
        Me.PushButton1.Location = New System.Drawing.Point(776, 56)
        Me.PushButton1.Name = "PushButton1"
        Me.PushButton1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButton1.Size = New System.Drawing.Size(56, 56)
        Me.PushButton1.TabIndex = 22
        Me.PushButton1.Value = False
        '
        'PushButton2
        '
        Me.PushButton2.Appearance.Border = False
        Me.PushButton2.Appearance.BorderColor = System.Drawing.Color.Black
        Me.PushButton2.Appearance.Led = True
        Me.PushButton2.Appearance.OffLedColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PushButton2.Appearance.OnLedColor = System.Drawing.Color.Lime
        Me.PushButton2.Appearance.PushButtonColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(176, Byte), Integer))
        Me.PushButton2.BackColor = System.Drawing.Color.Transparent
        Me.PushButton2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PushButton2.Key = DraleVik.PushButton.Keys.Return
        Me.PushButton2.KeyInput = False
        Me.PushButton2.Language = DraleVik.PushButton.LocalLanguage.LocalIsEnglishUS
        Me.PushButton2.Location = New System.Drawing.Point(888, 40)
        Me.PushButton2.Name = "PushButton2"
        Me.PushButton2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButton2.Size = New System.Drawing.Size(88, 88)
        Me.PushButton2.TabIndex = 23
        Me.PushButton2.Value = False
        '
        'PushButton3
        '
        Me.PushButton3.Appearance.Border = True
        Me.PushButton3.Appearance.BorderColor = System.Drawing.Color.Black
        Me.PushButton3.Appearance.Led = False
        Me.PushButton3.Appearance.OffLedColor = System.Drawing.Color.DarkRed
        Me.PushButton3.Appearance.OnLedColor = System.Drawing.Color.Red
        Me.PushButton3.Appearance.PushButtonColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.PushButton3.BackColor = System.Drawing.Color.Transparent
        Me.PushButton3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PushButton3.Key = DraleVik.PushButton.Keys.Return
        Me.PushButton3.KeyInput = False
        Me.PushButton3.Language = DraleVik.PushButton.LocalLanguage.LocalIsEnglishUS
        Me.PushButton3.Location = New System.Drawing.Point(768, 192)
        Me.PushButton3.Name = "PushButton3"
        Me.PushButton3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButton3.Size = New System.Drawing.Size(96, 96)
        Me.PushButton3.TabIndex = 24
        Me.PushButton3.Value = False
        '
        'PushButton4
        '
        Me.PushButton4.Appearance.Border = False
        Me.PushButton4.Appearance.BorderColor = System.Drawing.Color.Black
        Me.PushButton4.Appearance.Led = False
        Me.PushButton4.Appearance.OffLedColor = System.Drawing.Color.DarkRed
        Me.PushButton4.Appearance.OnLedColor = System.Drawing.Color.Red
        Me.PushButton4.Appearance.PushButtonColor = System.Drawing.Color.Purple
        Me.PushButton4.BackColor = System.Drawing.Color.Transparent
        Me.PushButton4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PushButton4.Key = DraleVik.PushButton.Keys.Return
        Me.PushButton4.KeyInput = False
        Me.PushButton4.Language = DraleVik.PushButton.LocalLanguage.LocalIsEnglishUS
        Me.PushButton4.Location = New System.Drawing.Point(888, 192)
        Me.PushButton4.Name = "PushButton4"
        Me.PushButton4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PushButton4.Size = New System.Drawing.Size(88, 88)
        Me.PushButton4.TabIndex = 25
        Me.PushButton4.Value = False
        '
        'frmDemoDigit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1016, 597)
        Me.Controls.Add(Me.PushButton4)
        Me.Controls.Add(Me.PushButton3)
        Me.Controls.Add(Me.PushButton2)
        Me.Controls.Add(Me.PushButton1)
        Me.Controls.Add(Me.MChar17)
        Me.Controls.Add(Me.MChar16)
        Me.Controls.Add(Me.MChar15)
        Me.Controls.Add(Me.MChar14)
        Me.Controls.Add(Me.MChar13)
        Me.Controls.Add(Me.MChar12)
        Me.Controls.Add(Me.MChar11)
        Me.Controls.Add(Me.MChar6)
        Me.Controls.Add(Me.MChar7)
        Me.Controls.Add(Me.MChar8)
        Me.Controls.Add(Me.MChar9)
        Me.Controls.Add(Me.MChar10)
        Me.Controls.Add(Me.MChar5)
        Me.Controls.Add(Me.MChar4)
        Me.Controls.Add(Me.MChar3)
        Me.Controls.Add(Me.MChar2)
        Me.Controls.Add(Me.MChar1)
        Me.Controls.Add(Me.Led74)
        Me.Controls.Add(Me.Led73)
        Me.Controls.Add(Me.Led71)
        Me.Controls.Add(Me.Led72)
        Me.Name = "frmDemoDigit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Led7,MChar,PushButton  Demo in Visual Basic .NET"
        Me.ResumeLayout(False)

    End Sub

End Class
