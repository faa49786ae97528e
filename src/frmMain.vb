' Runs the program as a notification-area icon with a hidden, always-on-top tool window, and
' drives it from that icon's menu, double-click and balloon tips. On load it upgrades settings,
' checks activation, converts and builds the autotext lists, and only then starts the LastWord
' hook. The hook is stopped by disabling or closing the form and restarted by enabling it. The
' Disabled flag and BalloonTipType are the shared state: the flag tracks whether the hook is
' running, and the balloon type records which balloon was shown last so a later click knows what
' to do.
Imports System.ComponentModel

Public Class frmMain

#Region "Constants"
    Private Const CS_DROPSHADOW = &H20000
    Private Const WS_POPUP = &H80000000
    Private Const WS_EX_TOPMOST = &H8
    Private Const WS_EX_TOOLWINDOW = &H80
#End Region

#Region "Properties"
    Private BalloonTipType As String = "" 'used to determine which ballon tip was clicked
    Private Disabled As Boolean = False 'used to determine if AutoTextMe has been manually disabled.
    ''' <summary>
    ''' Adds a drop shadow, makes the window a borderless popup, and keeps it above other windows;
    ''' the tool-window style keeps it off the taskbar and out of Alt+Tab.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim oCp As CreateParams = MyBase.CreateParams
            oCp.ClassStyle = oCp.ClassStyle Or CS_DROPSHADOW
            oCp.Style = oCp.Style Or WS_POPUP
            oCp.ExStyle = oCp.ExStyle Or WS_EX_TOPMOST Or WS_EX_TOOLWINDOW
            Return oCp
        End Get
    End Property
#End Region

#Region "Form Related"
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        LastWord.LastWordUnhook()
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Upgrade settings if necessary
        If My.Settings.CallSettingsUpgrade = True Then 'AutoTextMeSettings file has been updated by installer.  Need to keep old settings saved in previous AutoTextMeSettings file upgrade.
            My.Settings.Upgrade()
            My.Settings.CallSettingsUpgrade = False 'Prevents further upgrades
            ' The new-features balloon is offered only after a settings upgrade, and it is shown
            ' only when the welcome tip is off.
            My.Settings.NewFeaturesTip = True 'Shows new features balloon only if rouggrade has been called
            My.Settings.Save()
        End If

        'Check product activation
        ProductCheckForm.ShowDialog("AutoTextMe")

        'Convert all autotext lists from previous versions to most recent version
        AutoTextList.ConvertAllOldLists()

        'Run the settings wizard if needed
        If My.Settings.RunTheWizard = True Then
            frmWizard.ShowDialog()
        End If

        'Build Auto Text List
        AutoTextList.BuildAutoTextList(My.Settings.PrivateList, My.Settings.PrivateAutoTextMeLocation, My.Settings.SharedList, My.Settings.SharedAutoTextMe, My.Settings.SharedAutoTextMeLocation, My.Settings.SharedSharepoint, My.Settings.SharedSharepointLocation, False)

        'Start hook
        LastWord.LastWordHook()

        'Show Icon
        NotifyIcon.Visible = True

        'Show Welcome Bubble
        If My.Settings.WelcomeTip = True Then
            ShowBalloon("Welcome", 12000, "Welcome to AutoTextMe!", "If you've already specified some auto texts try typing one in a program like Microsoft Word.  Otherwise right click this icon to get started." & vbNewLine & vbNewLine & "Click this popup to hide this message in the future.", ToolTipIcon.Info)
        ElseIf My.Settings.NewFeaturesTip = True Then
            ShowBalloon("NewFeatures", 12000, "Check out the new features!", "Next time you're typing and you've forgotten an auto text press SHIFT + INSERT to browse your auto texts and manually insert them!" & vbNewLine & vbNewLine & "Click this popup to hide this message in the future.", ToolTipIcon.Info)
        End If

    End Sub

    Public Sub HideMe()
        ' A very large position keeps the hidden form out of view without closing it.
        Me.Location = New Point(999999999, 999999999) 'Move window off screen so that it won't appear during animations
    End Sub

    ''' <summary>
    ''' Sets the same Disabled flag as the menu toggle, so later toggles start from the right state;
    ''' unlike the toggle, DisableProgram also hides the icon.
    ''' </summary>
    Public Sub EnableProgram()
        NotifyIcon.Visible = True
        LastWord.LastWordHook()
        Disabled = False
    End Sub

    Public Sub DisableProgram()
        NotifyIcon.Visible = False
        LastWord.LastWordUnhook()
        Disabled = True
    End Sub

    Public Sub UpdateNotification()
        ' Trial users get an empty balloon type, so clicking their balloon does nothing; only the
        ' "Update" type starts the update.
        If ProductCheckForm.ProductActivated = False Then
            ShowBalloon("", 12000, "There are updates available for AutoTextMe!", "Updates are not supported in the trial version of AutoTextMe.  Purchase the retail version to obtain these updates now.", ToolTipIcon.Warning)
        Else
            ShowBalloon("Update", 12000, "There are updates available for AutoTextMe!", "Click this popup to close AutoTextMe and download these updates.", ToolTipIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' TipDelay is in milliseconds, so 12000 shows a balloon for about 12 seconds. BalloonTipType
    ''' is overwritten on each call, so a click always acts on the most recent balloon.
    ''' </summary>
    Sub ShowBalloon(ByVal TipType As String, ByVal TipDelay As Integer, ByVal TipTitle As String, ByVal TipText As String, ByVal TipIcon As System.Windows.Forms.ToolTipIcon)
        'Runs the procedure to display the balloon
        'TipType is used to enable the proper clickable function when the balloon is clicked
        BalloonTipType = TipType
        NotifyIcon.ShowBalloonTip(TipDelay, TipTitle, TipText, TipIcon)
    End Sub

    ''' <summary>
    ''' The type strings must match the ones passed to ShowBalloon exactly. An empty or unknown type
    ''' falls through with no action, so the tip is shown again next time.
    ''' </summary>
    Private Sub NotifyIcon_BalloonTipClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon.BalloonTipClicked
        'Handles clicking different balloon tips
        If BalloonTipType = "Welcome" Then
            My.Settings.WelcomeTip = False
            My.Settings.Save()
        ElseIf BalloonTipType = "Update" Then
            ProductCheckForm.GetUpdate()
        ElseIf BalloonTipType = "AutoText" Then
            My.Settings.AutoTextTip = False
            My.Settings.Save()
        ElseIf BalloonTipType = "NewFeatures" Then
            My.Settings.NewFeaturesTip = False
            My.Settings.Save()
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' When AskExit is set, the exit form is shown instead, and the main form stays open.
        If My.Settings.AskExit = True Then
            frmExit.Show()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub AboutAutoTextMeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutAutoTextMeToolStripMenuItem.Click
        frmAbout.Show()
    End Sub

    Private Sub HelpTopicsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpTopicsToolStripMenuItem.Click
        ' Checking the help file first avoids an exception from opening a missing file; the shell
        ' opens it with its associated viewer.
        If IO.File.Exists(Application.StartupPath & "\AutoTextMeHelpTopics.chm") Then
            Process.Start(Application.StartupPath & "\AutoTextMeHelpTopics.chm")
        Else
            MsgBox("The location of your AutoTextMe help file couldn't be found.  ", MsgBoxStyle.Critical, "Error")
        End If
    End Sub

    Private Sub RetrieveDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetrieveDataToolStripMenuItem.Click
        'Build the autotext list
        AutoTextList.BuildAutoTextList(My.Settings.PrivateList, My.Settings.PrivateAutoTextMeLocation, My.Settings.SharedList, My.Settings.SharedAutoTextMe, My.Settings.SharedAutoTextMeLocation, My.Settings.SharedSharepoint, My.Settings.SharedSharepointLocation, True)
    End Sub

    Private Sub PrivateListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrivateListToolStripMenuItem.Click
        'Open private list
        CommonFunctions.EditDatabase(My.Settings.PrivateAutoTextMeLocation)
    End Sub

    Private Sub SharedListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SharedListToolStripMenuItem.Click
        'Open shared list
        If My.Settings.SharedSharepoint Then
            ' Opens the list's all-items page in the default browser, relative to the configured
            ' site location.
            Process.Start(My.Settings.SharedSharepointLocation & "/Lists/AutoTextMe/AllItems.aspx")
        ElseIf My.Settings.SharedAutoTextMe Then
            CommonFunctions.EditDatabase(My.Settings.SharedAutoTextMeLocation)
        End If
    End Sub

    Private Sub PreferencesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreferencesToolStripMenuItem.Click
        frmPreferences.Show()
    End Sub

    Private Sub EnableDisableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableDisableToolStripMenuItem.Click
        ' Unlike DisableProgram, this keeps the icon visible and swaps its image, so the user can
        ' re-enable it from the same menu.
        If Disabled = False Then
            LastWord.LastWordUnhook()
            NotifyIcon.Icon = My.Resources.Task_Icon_Crossed
            Disabled = True
            ' Given a 1200 ms delay, this notice is brief. Its empty type makes a click do
            ' nothing.
            ShowBalloon("", 1200, "AutoTextMe is now disabled.", "To re-enable AutoTextMe right click this icon and click 'Enable/Disable'.", ToolTipIcon.Warning)
        ElseIf Disabled = True Then
            LastWord.LastWordHook()
            NotifyIcon.Icon = My.Resources.Task_Icon
            Disabled = False
        End If
    End Sub

    Private Sub cmsNotifyIcon_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsNotifyIcon.Opening
        ' The menu is checked each time it opens, so settings changed since the last opening are
        ' picked up without restarting.
        If My.Settings.PrivateList Then
            PrivateListToolStripMenuItem.Enabled = True
        Else
            PrivateListToolStripMenuItem.Enabled = False
        End If
        If My.Settings.SharedList Then
            ' If the shared list is on but neither source flag is set, the item keeps whatever
            ' Enabled state it had before.
            If My.Settings.SharedSharepoint Then
                SharedListToolStripMenuItem.Enabled = True
            ElseIf My.Settings.SharedAutoTextMe Then
                SharedListToolStripMenuItem.Enabled = True
            End If
        Else
            SharedListToolStripMenuItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The close picture shows only while the pointer is over the label. The single-text pair below
    ''' works the same way.
    ''' </summary>
    Private Sub lblMultipleText_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMultipleText.MouseEnter
        picCloseMultiple.Visible = True
    End Sub

    Private Sub lblMultipleText_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMultipleText.MouseLeave
        picCloseMultiple.Visible = False
    End Sub

    Private Sub lblSingleText_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSingleText.MouseEnter
        picCloseSingle.Visible = True
    End Sub

    Private Sub lblSingleText_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSingleText.MouseLeave
        picCloseSingle.Visible = False
    End Sub

    Private Sub NotifyIcon_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon.MouseDoubleClick
        ' Only a left double-click does anything. The action is chosen by exact text match on
        ' DoubleClickAction, and any other value does nothing.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            'Enable/Disable function has been assigned to double click action.
            If My.Settings.DoubleClickAction = "Enable/Disable" Then
                ' Goes through the menu item's click, so the double-click toggle shares the
                ' Disabled flag and icon swap with the menu.
                EnableDisableToolStripMenuItem.PerformClick()
                'Private list function assigned to double click action
            ElseIf My.Settings.DoubleClickAction = "Edit Private List" Then
                ' Mirrors the menu's enabled rule: nothing opens when the private list is turned
                ' off.
                If My.Settings.PrivateList = True Then
                    CommonFunctions.EditDatabase(My.Settings.PrivateAutoTextMeLocation)
                End If
                'Shared list function assigned to double click action
            ElseIf My.Settings.DoubleClickAction = "Edit Shared List" Then
                ' Follows the same source precedence as the Shared List menu item: the web list
                ' first, then the shared database.
                If My.Settings.SharedList = True Then
                    If My.Settings.SharedSharepoint Then
                        Process.Start(My.Settings.SharedSharepointLocation & "/Lists/AutoTextMe/AllItems.aspx")
                    ElseIf My.Settings.SharedAutoTextMe Then
                        CommonFunctions.EditDatabase(My.Settings.SharedAutoTextMeLocation)
                    End If
                End If
            End If
        End If
    End Sub
#End Region

End Class
