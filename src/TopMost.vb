''' <summary>
''' Puts a form into the topmost z-order through the Win32 SetWindowPos call, passing the form's
''' current position and size so that only its z-order and visibility change. SWP_NOACTIVATE keeps
''' focus in the window the user is typing in, and SWP_SHOWWINDOW shows the form. Whether the call
''' succeeds or fails, the procedure simply returns.
''' </summary>
Module TopMost

    Private Const HWND_BOTTOM As Long = &H1
    Private Const HWND_NOTOPMOST As Long = -2
    Private Const HWND_TOP As Long = &H0
    Private Const HWND_TOPMOST As Long = -1
    Private Const SWP_NOSIZE As Long = &H1
    Private Const SWP_NOMOVE As Long = &H2
    Private Const SWP_NOZORDER As Long = &H4
    Private Const SWP_NOREDRAW As Long = &H8
    Private Const SWP_NOACTIVATE As Long = &H10
    Private Const SWP_FRAMECHANGED As Long = &H20
    Private Const SWP_SHOWWINDOW As Long = &H40
    Private Const SWP_HIDEWINDOW As Long = &H80
    Private Const SWP_NOCOPYBITS As Long = &H100
    Private Const SWP_NOOWNERZORDER As Long = &H200
    Private Const SWP_NOSENDCHANGING As Long = &H400

    Private Declare Function SetWindowPos Lib "user32.dll" (ByVal hWnd As IntPtr, _
            ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, _
            ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As Integer) As Boolean

    Public Sub AbsoluteTopMost(ByVal formOnTop As Form)
        If SetWindowPos(formOnTop.Handle, _
            New IntPtr(HWND_TOPMOST), formOnTop.Left, _
            formOnTop.Top, formOnTop.Width, formOnTop.Height, _
            SWP_NOACTIVATE Or SWP_FRAMECHANGED Or _
            SWP_SHOWWINDOW) Then Exit Sub
    End Sub

End Module
