' Provides helpers shared by the list code: writing bytes to a file, opening a list for editing
' after backing it up, typing an entry into the foreground window, concatenating entry arrays, and
' showing a loading window on a background thread. ShowLoading and CloseLoading work together
' through the ExitThread flag. The loading thread polls that flag while pumping messages and
' closes its window once the flag is set.
Imports System.Threading

Module CommonFunctions
    Private Declare Function GetForegroundWindow Lib "user32.dll" () As IntPtr
    Public Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hwnd As IntPtr) As Int32
    Private LoadingThread As New Threading.Thread(AddressOf LoadingThreadRun)
    ''' <summary>
    ''' Set by CloseLoading and reset by the loading thread when it closes its window.
    ''' </summary>
    Private ExitThread As Boolean = False

    Public Sub SaveFile(ByVal SavePath As String, ByVal Content() As Byte)
        Dim fs As System.IO.FileStream = Nothing
        ' FileMode.Create overwrites an existing file at the path.
        fs = System.IO.File.Open(SavePath, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        fs.Write(Content, 0, Content.Length)
        fs.Flush()
        fs.Close()
    End Sub
    Public Sub EditDatabase(ByVal DatabaseLocation As String)
        If frmEditList.Visible = False Then
            If System.IO.File.Exists(DatabaseLocation) Then
                Dim BackupLocation As String
                ' Copies the list beside itself before editing, for example list.atml to
                ' list_BACKUP.atml, replacing any older backup.
                BackupLocation = DatabaseLocation.Substring(0, DatabaseLocation.LastIndexOf(".")) & "_BACKUP.atml"
                System.IO.File.Copy(DatabaseLocation, BackupLocation, True)
                If frmEditList.LoadAutoTextMeList(DatabaseLocation) = True Then
                    frmEditList.ShowDialog()
                End If
            Else
                MsgBox("The location of your AutoTextMe list couldn't be found.  ", MsgBoxStyle.Critical, "Error")
            End If
        Else
            MsgBox("Cannot edit this AutoTextMe list at this time.  You can only edit one AutoTextMe list at a time.  ", MsgBoxStyle.Critical, "Warning")
        End If
    End Sub
    ''' <summary>
    ''' Expects row 0 to hold the code in column 0 and its text in column 1. Returns False only when
    ''' focus cannot be given back to the target window while backspacing.
    ''' </summary>
    Public Function InsertAnAutoText(ByVal MyAutoText(,) As String, ByVal DeleteCode As Boolean)
        Dim MyHandle As IntPtr = GetForegroundWindow()
        If MyHandle = 1 Then 'my windows is the foreground window, so just wait util MsgBox is gone.
            While MyHandle = 1
                MyHandle = GetForegroundWindow()
            End While
        End If
        If DeleteCode = True Then
            Dim CodeMinusCodeNote As String = MyAutoText(0, 0)
            Dim i As Integer = 0
            While i < CodeMinusCodeNote.Length
                ' Focus is forced back onto the target window before each backspace so that every
                ' keystroke reaches it. One backspace is sent per character of the code. When the
                ' window is closed or may not take the focus, nothing more is sent.
                While GetForegroundWindow <> MyHandle
                    If SetForegroundWindow(MyHandle) = 0 Then Return False
                End While
                ReliableSendKeys.MySendKey(&H8, -1) 'delete the Code
                i = i + 1
            End While
        End If

        Dim CodeText As String = MyAutoText(0, 1)
        ' The text is pasted with Ctrl+V from the clipboard, which replaces whatever the clipboard
        ' held before.
        Clipboard.SetText(CodeText)
        ReliableSendKeys.MySendKey(86, 17) 'send 86 (v) w/ ctrl

        Return True
    End Function
    Function MergeLists(ByVal List1(,) As String, ByVal List2(,) As String)
        'merge two lists by table
        If List1 Is Nothing Then Return List2
        ' When List1 is not Nothing, the upper bound is the total row count minus one. For
        ' example, 2 rows plus 3 rows gives bounds (4, 2), which is five rows, with List1's rows
        ' first.
        Dim Length As Integer = List1.GetLength(0) + List2.GetLength(0) - 1
        Dim NewArray(Length, 2) As String
        Dim i As Integer = 0
        Dim l1 As Integer = 0
        Dim l2 As Integer = 0

        While l1 < List1.GetLength(0)
            NewArray(i, 0) = List1(l1, 0)
            NewArray(i, 1) = List1(l1, 1)
            NewArray(i, 2) = List1(l1, 2)
            l1 = l1 + 1
            i = i + 1
        End While
        While l2 < List2.GetLength(0)
            NewArray(i, 0) = List2(l2, 0)
            NewArray(i, 1) = List2(l2, 1)
            NewArray(i, 2) = List2(l2, 2)
            l2 = l2 + 1
            i = i + 1
        End While
        Return NewArray
    End Function

    Sub ShowLoading(ByVal MessageText As String)
        ' A new thread is created on each call, because a thread that has already been started
        ' cannot be started again.
        LoadingThread = New Threading.Thread(AddressOf LoadingThreadRun)
        LoadingThread.IsBackground = True
        LoadingThread.Start(MessageText)
    End Sub
    Private Sub LoadingThreadRun(ByVal MessageText As String)
        frmLoading.lblMessage.Text = MessageText
        frmLoading.Show()
        While frmLoading.Visible = True
            Application.DoEvents()
            If ExitThread = True Then
                ExitThread = False
                frmLoading.Close() 'Mono keeps the window after its thread ends
                Exit Sub
            End If
        End While
    End Sub
    Sub CloseLoading()
        ExitThread = True
    End Sub
End Module
