' Shows a small popup near the text caret when the last typed word matches one or more codes in
' the auto text list, and hides it otherwise. LastWordChanged is the entry point: it finds the
' matching rows, and ShowTheAutoText fills either the single or the multiple panel of frmMain,
' sizes the form and records the chosen row in ShownAutoText. The form is then kept topmost and
' placed 16 pixels below and right of the caret, or centred on the foreground window. SlideFade
' and its timer handler animate it into place. The form, the current point and the timer are
' shared module state.
Imports System.Runtime.InteropServices

Partial Module ShowAutoText

    Private Const SM_CXSIZEFRAME As Integer = 32
    Private SlideFadeTimer As Timer
    ''' <summary>
    ''' One row of three columns holding the entry now shown; it is Nothing until ShowTheAutoText
    ''' first runs, which is what IsAutoTextShown tests.
    ''' </summary>
    Private ShownAutoText(,) As String
    ''' <summary>
    ''' Last word for which lsbMultiple was filled, so that retyping the same word keeps the user's
    ''' selection.
    ''' </summary>
    Private PreviousLastWord As String
    Private MyPoint As Point
    ''' <summary>
    ''' Where the form was last placed; a change in Y triggers a new slide.
    ''' </summary>
    Private PreviousMyPoint As Point

''' <summary>
''' Sequential layout so the fields line up with the native RECT that GetWindowRect fills.
''' </summary>
<StructLayout(LayoutKind.Sequential)> _
Private Structure Rect
    Public Left As Integer
    Public Top As Integer
    Public Right As Integer
    Public Bottom As Integer
End Structure

''' <summary>
''' Sequential layout matching the native WINDOWPLACEMENT; Length must be set before the call.
''' </summary>
<StructLayout(LayoutKind.Sequential)> _
Private Structure WindowPlacement
    Public Length As UInteger
    Public Flags As UInteger
    Public ShowCmd As UInteger
    Public MinPos As Point
    Public MaxPos As Point
    Public NormPos As Rect
End Structure

Private Declare Function GetForegroundWindow Lib "user32.dll" () As IntPtr

Private Declare Function GetWindowRect Lib "user32.dll" (ByVal hwnd As IntPtr, ByRef lprect As Rect) As Boolean

Private Declare Function GetWindowPlacement Lib "user32.dll" (ByVal hwnd As IntPtr, ByRef lpwndpl As WindowPlacement) As Boolean

Private Declare Function GetSystemMetrics Lib "user32.dll" (ByVal smIndex As Integer) As Integer

Private Declare Function GetDesktopWindow Lib "user32.dll" () As IntPtr

''' <summary>
''' Both helpers read the same list, so a true result from CodeInTheList means
''' GetListOfMatchingCodes returns at least one row.
''' </summary>
Public Sub LastWordChanged()
    If (CodeInTheList(LastWord.GetTheLastWord(), AutoTextList.GetTheAutoTextList())) Then
        ShowTheAutoText(GetListOfMatchingCodes(LastWord.GetTheLastWord(), AutoTextList.GetTheAutoTextList()))
    Else
        HideAutoText()
    End If
End Sub

Public Function IsAutoTextShown()
    If ShownAutoText Is Nothing Then Return False
    Return True
End Function

Public Function GetShownAutoText()
    Return ShownAutoText
End Function

''' <summary>
''' Compares only column 0 of each row, either exactly or in lower case, depending on the
''' CaseSensitive setting; a list that is Nothing gives False.
''' </summary>
Private Function CodeInTheList(ByVal MyCode As String, ByVal MyList As String(,))
    If MyList Is Nothing Then
        Return False
    Else
        For i = 0 To MyList.GetLength(0) - 1
            If My.Settings.CaseSensitive Then
                If MyList(i, 0) = MyCode Then Return True
            Else
                If MyList(i, 0).ToLower = MyCode.ToLower Then Return True
            End If
        Next
        Return False
    End If
End Function

''' <summary>
''' Copies every matching row, all three columns, in list order, appending each one through
''' MergeLists. With no match the result stays Nothing, so callers check with CodeInTheList first.
''' </summary>
Private Function GetListOfMatchingCodes(ByVal MyCode As String, ByVal MyList As String(,))
    Dim Result(,) As String = Nothing
    For i = 0 To MyList.GetLength(0) - 1
        If My.Settings.CaseSensitive Then
            If MyList(i, 0) = MyCode Then
                Dim SingleResult(0, 2) As String
                SingleResult(0, 0) = MyList(i, 0)
                SingleResult(0, 1) = MyList(i, 1)
                SingleResult(0, 2) = MyList(i, 2)
                Result = MergeLists(Result, SingleResult)
            End If
        Else
            If MyList(i, 0).ToLower = MyCode.ToLower Then
                Dim SingleResult(0, 2) As String
                SingleResult(0, 0) = MyList(i, 0)
                SingleResult(0, 1) = MyList(i, 1)
                SingleResult(0, 2) = MyList(i, 2)
                Result = MergeLists(Result, SingleResult)
            End If
        End If
    Next
    Return Result
End Function

Private Sub ShowTheAutoText(ByVal MyList As String(,))
    ' One match fills the single panel directly; two or more use the list box so the user can pick
    ' a row.
    If MyList.GetLength(0) = 1 Then
        frmMain.pnlMultiple.Visible = False
        frmMain.pnlSingle.Visible = True
        frmMain.lblSingleText.Text = MyList(0, 1)
        If My.Settings.NotifyType = "Preview" Then
            ' In Preview mode long text is cut: a 40-character text shows its first 32 characters
            ' plus "...", 35 in all.
            If frmMain.lblSingleText.Text.Length > 32 Then frmMain.lblSingleText.Text = frmMain.lblSingleText.Text.Substring(0, 32) & "..."
        End If
        Dim MyShownAutoText(0, 2) As String
        MyShownAutoText(0, 0) = MyList(0, 0)
        MyShownAutoText(0, 1) = MyList(0, 1)
        MyShownAutoText(0, 2) = MyList(0, 2)
        ShownAutoText = MyShownAutoText
        frmMain.Size = frmMain.lblSingleText.Size
    Else
        frmMain.pnlSingle.Visible = False
        frmMain.pnlMultiple.Visible = True
        ' The list box is refilled and reset to the first row only for a new word; otherwise the
        ' user's current selection is kept.
        If PreviousLastWord <> LastWord.GetTheLastWord Then
            PreviousLastWord = LastWord.GetTheLastWord
            frmMain.lsbMultiple.Items.Clear()
            For i = 0 To MyList.GetLength(0) - 1
                frmMain.lsbMultiple.Items.Add(MyList(i, 0))
            Next
            frmMain.lsbMultiple.SelectedIndex = 0
        End If
        ' The list box holds the rows in the same order as MyList, so its SelectedIndex picks the
        ' matching row.
        frmMain.lblMultipleText.Text = MyList(frmMain.lsbMultiple.SelectedIndex, 1)
        If My.Settings.NotifyType = "Preview" Then
            If frmMain.lblMultipleText.Text.Length > 32 Then frmMain.lblMultipleText.Text = frmMain.lblMultipleText.Text.Substring(0, 32) & "..."
        End If
        Dim MyShownAutoText(0, 2) As String
        MyShownAutoText(0, 0) = MyList(frmMain.lsbMultiple.SelectedIndex, 0)
        MyShownAutoText(0, 1) = MyList(frmMain.lsbMultiple.SelectedIndex, 1)
        MyShownAutoText(0, 2) = MyList(frmMain.lsbMultiple.SelectedIndex, 2)
        ShownAutoText = MyShownAutoText
        ' The form spans the text label and the list box side by side, and takes the taller of
        ' their two heights.
        frmMain.Width = frmMain.lblMultipleText.Width + frmMain.lsbMultiple.Width
        If frmMain.lblMultipleText.Height > frmMain.lsbMultiple.Height Then
            frmMain.Height = frmMain.lblMultipleText.Height
        Else
            frmMain.Height = frmMain.lsbMultiple.Height
        End If
    End If
    AbsoluteTopMost(frmMain)
    frmMain.BackgroundImage = My.Resources.ResourceManager.GetObject("Back_" & My.Settings.NotifyColor)
    MyPoint = GetCaretScreenPosition()
    ' When the caret position comes back as this exact point, the popup is instead centred
    ' horizontally on the foreground window, along its top edge.
    If MyPoint = New Point(888888888, 888888888) Then
        Dim MyHWND As IntPtr = GetForegroundWindow()
        Dim MyWindow As Rectangle = GetWindowsRectangle(MyHWND)
        ' For example, a window at Left 100 and 800 wide with a 200-wide form gives X = 100 + 400
        ' - 100 = 400.
        MyPoint.X = MyWindow.Left + (MyWindow.Width / 2) - (frmMain.Width / 2)
        MyPoint.Y = MyWindow.Top
    Else
        ' Offsets the popup so that it does not cover the caret itself.
        MyPoint.X = MyPoint.X + 16
        MyPoint.Y = MyPoint.Y + 16
    End If
    ' A slide runs only when the vertical position changes; otherwise the form is moved at once,
    ' so typing along the same line does not restart the animation.
    If PreviousMyPoint.Y <> MyPoint.Y Then
        PreviousMyPoint = MyPoint
        SlideFade()
    Else
        PreviousMyPoint = MyPoint
        frmMain.Location = MyPoint
        frmMain.Opacity = My.Settings.NotifyOpacity * 0.01
    End If
    If My.Settings.AutoTextTip Then frmMain.ShowBalloon("AutoText", 12000, "You've typed an auto text!", "Press the enter key on your keyboard to insert the corresponding text." & vbCrLf & vbCrLf & "Click this popup to hide this message in the future.", ToolTipIcon.Info)
End Sub

''' <summary>
''' Returns the window's screen rectangle as a Rectangle, moved inward by the sizing frame when the
''' window is maximized. If GetWindowRect fails, the result is all zeros.
''' </summary>
Private Function GetWindowsRectangle(ByVal hwnd As IntPtr)
    Dim BorderThickness As Integer = 0
    Dim lpwndpl As New WindowPlacement()
    ' GetWindowPlacement needs Length set to the structure size.
    lpwndpl.Length = Marshal.SizeOf(lpwndpl)
    If GetWindowPlacement(hwnd, lpwndpl) Then
        ' A ShowCmd of 3 is a maximized window, whose frame reaches past the screen edge, so it is
        ' trimmed off.
        If lpwndpl.ShowCmd = 3UI Then BorderThickness = GetSystemMetrics(SM_CXSIZEFRAME)
    End If

    Dim win32Rect As New Rect()
    Dim windowPosition As New Rectangle()
    If GetWindowRect(hwnd, win32Rect) Then
        windowPosition.X = win32Rect.Left + BorderThickness
        windowPosition.Y = win32Rect.Top + BorderThickness
        ' For example, Left 0, Right 800 and a border of 8 give X = 8 and Width = 800 - 8 - 8 - 1
        ' = 783.
        windowPosition.Width = win32Rect.Right - BorderThickness - windowPosition.X - 1
        windowPosition.Height = win32Rect.Bottom - BorderThickness - windowPosition.Y - 1
    End If
    Return windowPosition
End Function

''' <summary>
''' Starts the form 75 pixels away from MyPoint on the side chosen by the SlideFade setting, nearly
''' transparent, and starts a 20 ms timer that moves it in. With "None" it is placed at once at full
''' opacity.
''' </summary>
Private Sub SlideFade()
    If SlideFadeTimer IsNot Nothing Then SlideFadeTimer.Dispose() 'stops a slide that still runs
    If My.Settings.SlideFade = "Up" Then
        SlideFadeTimer = New Timer
        AddHandler SlideFadeTimer.Tick, AddressOf SlideFadeTimer_Event
        SlideFadeTimer.Interval = 20
        frmMain.Top = MyPoint.Y + 75
        frmMain.Left = MyPoint.X
        frmMain.Opacity = 0.01
        SlideFadeTimer.Enabled = True
    End If
    If My.Settings.SlideFade = "Down" Then
        SlideFadeTimer = New Timer
        AddHandler SlideFadeTimer.Tick, AddressOf SlideFadeTimer_Event
        SlideFadeTimer.Interval = 20
        frmMain.Top = MyPoint.Y - 75
        frmMain.Left = MyPoint.X
        frmMain.Opacity = 0.01
        SlideFadeTimer.Enabled = True
    End If
    If My.Settings.SlideFade = "Left" Then
        SlideFadeTimer = New Timer
        AddHandler SlideFadeTimer.Tick, AddressOf SlideFadeTimer_Event
        SlideFadeTimer.Interval = 20
        frmMain.Top = MyPoint.Y
        frmMain.Left = MyPoint.X + 75
        frmMain.Opacity = 0.01
        SlideFadeTimer.Enabled = True
    End If
    If My.Settings.SlideFade = "Right" Then
        SlideFadeTimer = New Timer
        AddHandler SlideFadeTimer.Tick, AddressOf SlideFadeTimer_Event
        SlideFadeTimer.Interval = 20
        frmMain.Top = MyPoint.Y
        frmMain.Left = MyPoint.X - 75
        frmMain.Opacity = 0.01
        SlideFadeTimer.Enabled = True
    End If
    If My.Settings.SlideFade = "None" Then
        frmMain.Location = MyPoint
        frmMain.Opacity = My.Settings.NotifyOpacity * 0.01
    End If
End Sub

''' <summary>
''' Each tick moves the form 12 pixels toward MyPoint and raises its opacity by 0.1 until it reaches
''' or passes the target. From 75 pixels away this takes seven ticks (75, 63, ... 3, then -9), so
''' about 140 ms.
''' </summary>
Private Sub SlideFadeTimer_Event()
    Dim Speed As Integer = 12
    Dim Fade As Double = 0.1
    If My.Settings.SlideFade = "Up" Then
        If frmMain.Top > MyPoint.Y Then
            frmMain.Top -= Speed
            If frmMain.Opacity < My.Settings.NotifyOpacity * 0.01 Then frmMain.Opacity += Fade
        Else
            ' Stopping snaps the form exactly onto MyPoint and sets the configured opacity,
            ' undoing any overshoot from the last 12-pixel step.
            SlideFadeTimer.Enabled = False
            frmMain.Location = MyPoint
            frmMain.Opacity = My.Settings.NotifyOpacity * 0.01
        End If
    End If
    If My.Settings.SlideFade = "Down" Then
        If frmMain.Top < MyPoint.Y Then
            frmMain.Top += Speed
            If frmMain.Opacity < My.Settings.NotifyOpacity * 0.01 Then frmMain.Opacity += Fade
        Else
            SlideFadeTimer.Enabled = False
            frmMain.Location = MyPoint
            frmMain.Opacity = My.Settings.NotifyOpacity * 0.01
        End If
    End If
    If My.Settings.SlideFade = "Left" Then
        If frmMain.Left > MyPoint.X Then
            frmMain.Left -= Speed
            If frmMain.Opacity < My.Settings.NotifyOpacity * 0.01 Then frmMain.Opacity += Fade
        Else
            SlideFadeTimer.Enabled = False
            frmMain.Location = MyPoint
            frmMain.Opacity = My.Settings.NotifyOpacity * 0.01
        End If
    End If
    If My.Settings.SlideFade = "Right" Then
        If frmMain.Left < MyPoint.X Then
            frmMain.Left += Speed
            If frmMain.Opacity < My.Settings.NotifyOpacity * 0.01 Then frmMain.Opacity += Fade
        Else
            SlideFadeTimer.Enabled = False
            frmMain.Location = MyPoint
            frmMain.Opacity = My.Settings.NotifyOpacity * 0.01
        End If
    End If
End Sub

End Module
