Imports System.Runtime.InteropServices

Module CaretPosition

    ''' <summary>
    ''' Fields must stay in this order and keep these types so the layout matches the Win32
    ''' GUITHREADINFO that GetGUIThreadInfo fills.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Private Structure GUITHREADINFO
        Public cbSize As UInteger
        Public flags As UInteger
        Public hwndactive As IntPtr
        Public hwndFocus As IntPtr
        Public hwndCapture As IntPtr
        Public hwndMenuOwner As IntPtr
        Public hwndMoveSize As IntPtr
        Public hwndcaret As IntPtr
        Public rcCaret As RECT
    End Structure

    <StructLayout(LayoutKind.Sequential)> _
    Private Structure RECT
        Public Left As Int32
        Public Top As Int32
        Public Right As Int32
        Public Bottom As Int32
    End Structure
    'gets the active window when it is called
    Private Declare Function GetGuiThreadInfo Lib "user32" Alias "GetGUIThreadInfo" (ByVal idThread As UInteger, ByRef lpgui As GUITHREADINFO) As Integer
    Private Declare Function GetCurrentThreadId Lib "kernel32" Alias "GetCurrentThreadId" () As Integer
    Private Declare Function GetForegroundWindow Lib "user32" () As IntPtr
    'attaches my programs thead to caret window thread
    Private Declare Function AttachThreadInput Lib "user32" (ByVal idAttach As UInteger, ByVal idAttachTo As UInteger, ByVal fAttach As Integer) As Integer
    'Gets caret position for the attach form 
    Private Declare Function GetCaretPos Lib "user32" (ByRef lpPoint As Point) As Integer
    'Gets window thread id
    Private Declare Function GetWindowThreadProcessId Lib "user32" (ByVal hWnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer
    'Turns a point in a window's client area into screen coordinates
    Private Declare Function ClientToScreen Lib "user32" (ByVal hWnd As IntPtr, ByRef lpPoint As Point) As Integer

    ''' <summary>
    ''' Returns the caret position in screen coordinates for the foreground window's thread. Every
    ''' failure path returns the same fixed point.
    ''' </summary>
    Function GetCaretScreenPosition()
        Dim CaptureScreenPoint As Point
        Dim ActiveWindow As IntPtr = GetForegroundWindow()
        Dim CaretWindowThreadId As Integer
        Dim ThreadInfo As New GUITHREADINFO
        Dim TotaalOffsetX As Integer = 0
        Dim TotaalOffsetY As Integer = 0

        CaretWindowThreadId = GetWindowThreadProcessId(ActiveWindow, 1)
        ' GetGUIThreadInfo requires cbSize to be set to the structure size before the call.
        ThreadInfo.cbSize = System.Runtime.InteropServices.Marshal.SizeOf(ThreadInfo)
        If GetGuiThreadInfo(CaretWindowThreadId, ThreadInfo) Then
            Dim ClientOrigin As Point 'the top-left corner of the caret window's client area
            If ClientToScreen(ThreadInfo.hwndcaret, ClientOrigin) Then
                TotaalOffsetX += ClientOrigin.X
                TotaalOffsetY += ClientOrigin.Y
                ' GetCaretPos only reports the caret of the calling thread's input queue, so this
                ' thread is attached to the caret window's thread first.
                If AttachThreadInput(GetCurrentThreadId, CaretWindowThreadId, True) Then 'attached my code to caret thread id
                    Dim ptCaret As Point
                    Dim GotCaret As Boolean = GetCaretPos(ptCaret)
                    AttachThreadInput(GetCurrentThreadId, CaretWindowThreadId, False) 'detached again
                    If GotCaret Then
                        ' The caret position is relative to the caret window's client area, so
                        ' its top-left corner is added. For example, a client area at (100, 200)
                        ' with the caret at (15, 30) gives (115, 230).
                        TotaalOffsetX += ptCaret.X
                        TotaalOffsetY += ptCaret.Y
                        Return New Point(TotaalOffsetX, TotaalOffsetY)
                    Else
                        Return New Point(888888888, 888888888)
                    End If
                Else
                    Return New Point(888888888, 888888888)
                End If
            Else
                Return New Point(888888888, 888888888)
            End If
        Else
            ' The error code is shown only when GetGUIThreadInfo fails.
            MsgBox(Err.LastDllError)
            Return New Point(888888888, 888888888)
        End If
    End Function

End Module
