Imports System.ComponentModel

Namespace DraleVik
''' <summary>
''' Keyboard stepping of a control: the keys that step the value down and up, the step and an on/off
''' switch. Keys carries the names and numbers of System.Windows.Forms.Keys, so a control compares it
''' with e.KeyCode and a designer parses and prints it by name. Each setter raises
''' KeyInputPropertyChanged with the property name. The controls' own classes (MeterKeyInput, ...)
''' inherit it with the constructors they call.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> Public Class KeyInput
    Public Event KeyInputPropertyChanged(ByVal str As String)

    Public Enum Keys
        KeyCode = 65535
        Modifiers = -65536
        None = 0
        LButton = 1
        RButton = 2
        Cancel = 3
        MButton = 4
        XButton1 = 5
        XButton2 = 6
        Back = 8
        Tab = 9
        LineFeed = 10
        Clear = 12
        [Return] = 13
        Enter = 13
        ShiftKey = 16
        ControlKey = 17
        Menu = 18
        Pause = 19
        Capital = 20
        CapsLock = 20
        KanaMode = 21
        HanguelMode = 21
        HangulMode = 21
        JunjaMode = 23
        FinalMode = 24
        HanjaMode = 25
        KanjiMode = 25
        Escape = 27
        IMEConvert = 28
        IMENonconvert = 29
        IMEAccept = 30
        IMEAceept = 30
        IMEModeChange = 31
        Space = 32
        Prior = 33
        PageUp = 33
        [Next] = 34
        PageDown = 34
        [End] = 35
        Home = 36
        Left = 37
        Up = 38
        Right = 39
        Down = 40
        [Select] = 41
        [Print] = 42
        Execute = 43
        Snapshot = 44
        PrintScreen = 44
        Insert = 45
        Delete = 46
        Help = 47
        D0 = 48
        D1 = 49
        D2 = 50
        D3 = 51
        D4 = 52
        D5 = 53
        D6 = 54
        D7 = 55
        D8 = 56
        D9 = 57
        A = 65
        B = 66
        C = 67
        D = 68
        E = 69
        F = 70
        G = 71
        H = 72
        I = 73
        J = 74
        K = 75
        L = 76
        M = 77
        N = 78
        O = 79
        P = 80
        Q = 81
        R = 82
        S = 83
        T = 84
        U = 85
        V = 86
        W = 87
        X = 88
        Y = 89
        Z = 90
        LWin = 91
        RWin = 92
        Apps = 93
        Sleep = 95
        NumPad0 = 96
        NumPad1 = 97
        NumPad2 = 98
        NumPad3 = 99
        NumPad4 = 100
        NumPad5 = 101
        NumPad6 = 102
        NumPad7 = 103
        NumPad8 = 104
        NumPad9 = 105
        Multiply = 106
        Add = 107
        Separator = 108
        Subtract = 109
        [Decimal] = 110
        Divide = 111
        F1 = 112
        F2 = 113
        F3 = 114
        F4 = 115
        F5 = 116
        F6 = 117
        F7 = 118
        F8 = 119
        F9 = 120
        F10 = 121
        F11 = 122
        F12 = 123
        F13 = 124
        F14 = 125
        F15 = 126
        F16 = 127
        F17 = 128
        F18 = 129
        F19 = 130
        F20 = 131
        F21 = 132
        F22 = 133
        F23 = 134
        F24 = 135
        NumLock = 144
        Scroll = 145
        LShiftKey = 160
        RShiftKey = 161
        LControlKey = 162
        RControlKey = 163
        LMenu = 164
        RMenu = 165
        BrowserBack = 166
        BrowserForward = 167
        BrowserRefresh = 168
        BrowserStop = 169
        BrowserSearch = 170
        BrowserFavorites = 171
        BrowserHome = 172
        VolumeMute = 173
        VolumeDown = 174
        VolumeUp = 175
        MediaNextTrack = 176
        MediaPreviousTrack = 177
        MediaStop = 178
        MediaPlayPause = 179
        LaunchMail = 180
        SelectMedia = 181
        LaunchApplication1 = 182
        LaunchApplication2 = 183
        OemSemicolon = 186
        Oem1 = 186
        Oemplus = 187
        Oemcomma = 188
        OemMinus = 189
        OemPeriod = 190
        OemQuestion = 191
        Oem2 = 191
        Oemtilde = 192
        Oem3 = 192
        OemOpenBrackets = 219
        Oem4 = 219
        OemPipe = 220
        Oem5 = 220
        OemCloseBrackets = 221
        Oem6 = 221
        OemQuotes = 222
        Oem7 = 222
        Oem8 = 223
        OemBackslash = 226
        Oem102 = 226
        ProcessKey = 229
        Packet = 231
        Attn = 246
        Crsel = 247
        Exsel = 248
        EraseEof = 249
        Play = 250
        Zoom = 251
        NoName = 252
        Pa1 = 253
        OemClear = 254
        Shift = 65536
        Control = 131072
        Alt = 262144
    End Enum

    Private m_Increment As Single
    <NotifyParentProperty(True), Meter.Description("Increment")> Public Property Increment() As Single
        Get
            Return m_Increment
        End Get
        Set(ByVal value As Single)
            m_Increment = value
            RaiseEvent KeyInputPropertyChanged("Increment")
        End Set
    End Property

    Private m_KeyDecrement As Keys
    <NotifyParentProperty(True), Meter.Description("KeyDecrement")> Public Property KeyDecrement() As Keys
        Get
            Return m_KeyDecrement
        End Get
        Set(ByVal value As Keys)
            m_KeyDecrement = value
            RaiseEvent KeyInputPropertyChanged("KeyDecrement")
        End Set
    End Property

    Private m_KeyIncrement As Keys
    <NotifyParentProperty(True), Meter.Description("KeyIncrement")> Public Property KeyIncrement() As Keys
        Get
            Return m_KeyIncrement
        End Get
        Set(ByVal value As Keys)
            m_KeyIncrement = value
            RaiseEvent KeyInputPropertyChanged("KeyIncrement")
        End Set
    End Property

    Private m_KeyInput As Boolean
    <NotifyParentProperty(True), Meter.Description("KeyInput")> Public Property KeyInput() As Boolean
        Get
            Return m_KeyInput
        End Get
        Set(ByVal value As Boolean)
            m_KeyInput = value
            RaiseEvent KeyInputPropertyChanged("KeyInput")
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Writes the fields directly, so no event is raised.
    ''' </summary>
    Public Sub New(ByVal Increment As Single, ByVal KeyDecrement As Keys, ByVal KeyIncrement As Keys, Optional ByVal KeyInput As Boolean = False)
        Me.New(KeyDecrement, KeyIncrement, KeyInput)
        m_Increment = Increment
    End Sub

    Public Sub New(ByVal KeyDecrement As Keys, ByVal KeyIncrement As Keys, Optional ByVal KeyInput As Boolean = False)
        m_KeyDecrement = KeyDecrement
        m_KeyIncrement = KeyIncrement
        m_KeyInput = KeyInput
    End Sub
End Class

''' <summary>
''' Meter's keyboard stepping (Meter.KeyInput).
''' </summary>
Public Class MeterKeyInput
    Inherits KeyInput
    Public Sub New(ByVal Increment As Single, ByVal KeyDecrement As Keys, ByVal KeyIncrement As Keys, Optional ByVal KeyInput As Boolean = False)
        MyBase.New(Increment, KeyDecrement, KeyIncrement, KeyInput)
    End Sub
End Class
End Namespace
