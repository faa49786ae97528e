Module ReliableSendKeys

    Private Const KEYEVENTF_KEYUP As Integer = &H2

    'Windows marks the keys sent this way as injected
    Private Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As IntPtr)

    ''' <summary>
    ''' Presses and releases Key. Modifier, when it is not -1, is held down around it: for example
    ''' Key 86 (V) with Modifier 17 (Ctrl) pastes.
    ''' </summary>
    Sub MySendKey(ByVal Key As Integer, ByVal Modifier As Integer)
        If Modifier <> -1 Then keybd_event(Modifier, 0, 0, IntPtr.Zero)
        keybd_event(Key, 0, 0, IntPtr.Zero)
        keybd_event(Key, 0, KEYEVENTF_KEYUP, IntPtr.Zero)
        If Modifier <> -1 Then keybd_event(Modifier, 0, KEYEVENTF_KEYUP, IntPtr.Zero)
    End Sub

End Module
