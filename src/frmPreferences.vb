''' <summary>
''' Lets the user view, change and persist the application's preferences held in My.Settings.
''' LoadSettings copies settings into the controls, and SaveSettings copies the controls back,
''' writes the per-user Run registry entry, saves and then reloads. OK saves only after a
''' BuildAutoTextList call over the unsaved control values, with last argument False, returns True;
''' it then calls BuildAutoTextList again from the saved settings with True. A timer redraws a
''' notification preview at the chosen opacity. Two short-lived timers slide the shared-source group
''' boxes toward the position stored in SharedGroupLocation, so the load handler must record that
''' position before any slide runs.
''' </summary>
Public Class frmPreferences
    ''' <summary>
    ''' Created anew each time radAutoTextMe becomes checked, and disposed by DnTimer_Event when its
    ''' slide ends.
    ''' </summary>
    Private DnTimer As Timer
    Private UpTimer As Timer
    ''' <summary>
    ''' Designer position of grpSharedAutoTextMe, captured once at load; both slide animations stop
    ''' at its Y.
    ''' </summary>
    Private SharedGroupLocation As Point

    Private Sub frmPreferences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Recorded before LoadSettings, because setting the radio buttons there can fire
        ' CheckedChanged and start a slide whose ticks compare against this Y.
        SharedGroupLocation = grpSharedAutoTextMe.Location
        LoadSettings()
    End Sub
    ''' <summary>
    ''' Copies every control into My.Settings, saves, then reloads so the controls show exactly what
    ''' was stored.
    ''' </summary>
    Private Sub SaveSettings()
        My.Settings.PrivateAutoTextMeLocation = txtPrivate.Text
        My.Settings.SharedAutoTextMeLocation = txtSharedAutoTextMe.Text
        My.Settings.SharedSharepointLocation = txtSharedSharepoint.Text
        My.Settings.SharedAutoTextMe = radAutoTextMe.Checked
        My.Settings.SharedSharepoint = radSharepoint.Checked
        My.Settings.PrivateList = chkPrivate.Checked
        My.Settings.SharedList = chkShared.Checked
        ' If neither radio is checked, NotifyType keeps its previous value.
        If radPreview.Checked Then
            My.Settings.NotifyType = "Preview"
        ElseIf radFull.Checked Then
            My.Settings.NotifyType = "Full"
        End If
        My.Settings.NotifyColor = cmbNotifyColor.SelectedItem
        My.Settings.NotifyOpacity = trkNotifyOpacity.Value
        My.Settings.WelcomeTip = chkWelcomeTip.Checked
        My.Settings.AutoTextTip = chkAutoTextTip.Checked
        My.Settings.AskExit = chkAskExit.Checked
        My.Settings.DoubleClickAction = cmbDoubleClickAction.SelectedItem

        My.Settings.AutoStart = chkAutoStart.Checked
        ' Opens the per-user Run key for writing; a value there starts the executable at logon.
        Dim rk As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
        If chkAutoStart.Checked Then
            rk.SetValue("AutoTextMe", System.Windows.Forms.Application.ExecutablePath)
        ElseIf Not chkAutoStart.Checked Then
            ' The value is deleted only when present, because the single-name DeleteValue throws
            ' for a missing name.
            If rk.GetValueNames().Contains("AutoTextMe") Then
                rk.DeleteValue("AutoTextMe")
            End If
        End If
        rk.Close()

        My.Settings.Update = chkUpdates.Checked

        My.Settings.SpaceEnter = chkSpaceEnter.Checked
        My.Settings.CaseSensitive = chkCaseSensitive.Checked

        My.Settings.SlideFade = cmbSlideFade.SelectedItem

        My.Settings.Save()
        ' Reloading after Save makes the controls reflect the stored values, including any
        ' conversions made when assigning them.
        LoadSettings()
    End Sub
    ''' <summary>
    ''' Reverse of SaveSettings. It runs at load, after saving, after restoring defaults, after the
    ''' wizard closes and after either list button succeeds, so any unsaved edits in the form are
    ''' replaced by the stored values.
    ''' </summary>
    Private Sub LoadSettings()
        txtPrivate.Text = My.Settings.PrivateAutoTextMeLocation
        txtSharedAutoTextMe.Text = My.Settings.SharedAutoTextMeLocation
        txtSharedSharepoint.Text = My.Settings.SharedSharepointLocation
        radAutoTextMe.Checked = My.Settings.SharedAutoTextMe
        radSharepoint.Checked = My.Settings.SharedSharepoint
        chkPrivate.Checked = My.Settings.PrivateList
        chkShared.Checked = My.Settings.SharedList
        ' An unrecognised NotifyType leaves both radios as they were.
        If My.Settings.NotifyType = "Preview" Then
            radPreview.Checked = True
        ElseIf My.Settings.NotifyType = "Full" Then
            radFull.Checked = True
        End If
        cmbNotifyColor.SelectedItem = My.Settings.NotifyColor
        ' TrackBar.Value throws for a number outside Minimum..Maximum, so the stored opacity must
        ' fit the designer range.
        trkNotifyOpacity.Value = My.Settings.NotifyOpacity
        chkWelcomeTip.Checked = My.Settings.WelcomeTip
        chkAutoTextTip.Checked = My.Settings.AutoTextTip
        chkAskExit.Checked = My.Settings.AskExit
        cmbDoubleClickAction.SelectedItem = My.Settings.DoubleClickAction

        ' Only the checkbox is set here; the Run registry value changes only in SaveSettings.
        chkAutoStart.Checked = My.Settings.AutoStart

        chkUpdates.Checked = My.Settings.Update

        chkSpaceEnter.Checked = My.Settings.SpaceEnter
        chkCaseSensitive.Checked = My.Settings.CaseSensitive

        cmbSlideFade.SelectedItem = My.Settings.SlideFade
    End Sub
    ''' <summary>
    ''' On Yes, overwrites the listed preferences, saves and reloads; list locations and source
    ''' choices are untouched. On No, nothing changes.
    ''' </summary>
    Private Sub DefaultSettings()

        Dim Msg As String

        Msg = MsgBox("This will restore all settings to their default values (excluding your source settings)." & vbNewLine & vbNewLine & "Are you sure you want to continue?  ", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Warning")

        Select Case Msg
            Case vbYes
                My.Settings.Update = True
                My.Settings.NotifyOpacity = "90"
                My.Settings.AskExit = True
                My.Settings.WelcomeTip = True

                My.Settings.NotifyType = "Preview"
                My.Settings.NotifyColor = "Green"
                ' Only the setting is reset; the Run registry value follows it only when
                ' SaveSettings next runs, such as on OK.
                My.Settings.AutoStart = True

                My.Settings.SpaceEnter = False
                My.Settings.CaseSensitive = False
                My.Settings.AutoTextTip = True

                My.Settings.DoubleClickAction = "Enable/Disable"

                My.Settings.SlideFade = "Left"

                My.Settings.Save()

                LoadSettings()
        End Select
    End Sub

    ''' <summary>
    ''' Order matters: the check runs on unsaved control values, and if it returns False the form
    ''' stays open and nothing is saved.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If CheckFields() Then
            SaveSettings()
            AutoTextList.BuildAutoTextList(My.Settings.PrivateList, My.Settings.PrivateAutoTextMeLocation, My.Settings.SharedList, My.Settings.SharedAutoTextMe, My.Settings.SharedAutoTextMeLocation, My.Settings.SharedSharepoint, My.Settings.SharedSharepointLocation, True)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes without saving, though values already saved by the list buttons stay saved.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Passes the current control values to BuildAutoTextList with the final flag False; its
    ''' Boolean result alone decides whether OK proceeds.
    ''' </summary>
    Private Function CheckFields()
        If AutoTextList.BuildAutoTextList(chkPrivate.Checked, txtPrivate.Text, chkShared.Checked, radAutoTextMe.Checked, txtSharedAutoTextMe.Text, radSharepoint.Checked, txtSharedSharepoint.Text, False) = False Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' There are three outcomes: no update shows a message; an update without activation shows a
    ''' notice and stops; otherwise the user is asked, and Yes calls GetUpdate.
    ''' </summary>
    Private Sub cmdUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdates.Click
        If My.Forms.ProductCheckForm.CheckForUpdate() Then
            If My.Forms.ProductCheckForm.ProductActivated = False Then
                MsgBox("There are updates available for AutoTextMe!" & vbNewLine & vbNewLine & "Updates are not supported in the trial version of AutoTextMe.  Purchase the retail version to obtain these updates now.", MsgBoxStyle.Information, "Information")
                Exit Sub
            Else
                Dim Msg As String
                Msg = MsgBox("There are updates available for AutoTextMe!" & vbNewLine & vbNewLine & "Would you like to download these updates now?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Information")
                Select Case Msg
                    Case vbYes
                        My.Forms.ProductCheckForm.GetUpdate()
                    Case vbNo
                        Exit Sub
                End Select
            End If
        Else
            MsgBox("There are no updates for AutoTextMe available at this time.  ", MsgBoxStyle.Critical, "Error")
        End If
    End Sub

    Private Sub cmdDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDefaults.Click
        DefaultSettings()
    End Sub

    ''' <summary>
    ''' The wizard may change settings, so the controls are reloaded after its modal dialog closes.
    ''' </summary>
    Private Sub cmdWizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWizard.Click
        My.Forms.frmWizard.ShowDialog()
        LoadSettings()
    End Sub

    ''' <summary>
    ''' Rebuilds the preview each tick from a resource named by type prefix plus selected colour,
    ''' e.g. "Preview_" and "Green" give "Preview_Green". A trackbar value of 90 becomes a factor of
    ''' 0.9. If neither radio is checked, the image is left in place.
    ''' </summary>
    Private Sub tmrNotifyPreview_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrNotifyPreview.Tick
        Dim OldImage As Image = picCurrent.BackgroundImage
        If radPreview.Checked = True Then
            picCurrent.BackgroundImage = SetImageOpacity(My.Resources.ResourceManager.GetObject("Preview_" & cmbNotifyColor.SelectedItem), trkNotifyOpacity.Value * 0.01)
        ElseIf radFull.Checked = True Then
            picCurrent.BackgroundImage = SetImageOpacity(My.Resources.ResourceManager.GetObject("Full_" & cmbNotifyColor.SelectedItem), trkNotifyOpacity.Value * 0.01)
        End If
        ' Disposed only after replacement, and only when a different image was assigned, so the
        ' displayed image is never disposed.
        If OldImage IsNot Nothing AndAlso OldImage IsNot picCurrent.BackgroundImage Then OldImage.Dispose() 'the preview it replaced
    End Sub

    ''' <summary>
    ''' Draws the image into a new bitmap of the same size through a colour matrix that leaves
    ''' colour unchanged and multiplies alpha by MyOpacity. For example, 0.9 turns alpha 255 into
    ''' about 230. The caller owns the returned bitmap; the source image is not disposed here.
    ''' </summary>
    Private Function SetImageOpacity(ByVal MyImage As Image, ByVal MyOpacity As Double)
        Dim bm As New Bitmap(MyImage.Width, MyImage.Height)
        Dim g As Graphics = Graphics.FromImage(bm)

        Dim ptsArray(4)() As Single

        ptsArray(0) = New Single() {1, 0, 0, 0, 0}
        ptsArray(1) = New Single() {0, 1, 0, 0, 0}
        ptsArray(2) = New Single() {0, 0, 1, 0, 0}
        ' Row 3, column 3 scales alpha. Rows 0 to 2 pass red, green and blue through, and row 4 is
        ' the translation row, left at zero.
        ptsArray(3) = New Single() {0, 0, 0, MyOpacity, 0}
        ptsArray(4) = New Single() {0, 0, 0, 0, 1}

        Dim clrMatrix As New System.Drawing.Imaging.ColorMatrix(ptsArray)

        Dim iaAttributes As New System.Drawing.Imaging.ImageAttributes()
        iaAttributes.SetColorMatrix(clrMatrix, Drawing.Imaging.ColorMatrixFlag.[Default], Drawing.Imaging.ColorAdjustType.Bitmap)

        ' The source and destination sizes are equal, so pixels are copied without scaling.
        g.DrawImage(MyImage, New Rectangle(0, 0, bm.Width, bm.Height), 0, 0, bm.Width, bm.Height, GraphicsUnit.Pixel, iaAttributes)

        g.Dispose()
        iaAttributes.Dispose()
        Return bm
    End Function

    ''' <summary>
    ''' The private-list settings group is usable only while that list is enabled.
    ''' </summary>
    Private Sub chkPrivate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrivate.CheckedChanged
        If chkPrivate.Checked Then
            grpPrivate.Enabled = True
        Else
            grpPrivate.Enabled = False
        End If
    End Sub

    Private Sub chkShared_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShared.CheckedChanged
        If chkShared.Checked Then
            grpShared.Enabled = True
        Else
            grpShared.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reacts only to becoming checked. The other radio is disabled until the slide ends, so a
    ''' second animation cannot start while this one runs. Each 20 ms tick moves the groups 10 px.
    ''' </summary>
    Private Sub radAutoTextMe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radAutoTextMe.CheckedChanged
        If radAutoTextMe.Checked Then
            DnTimer = New Timer()
            AddHandler DnTimer.Tick, AddressOf DnTimer_Event
            DnTimer.Interval = 20
            radSharepoint.Enabled = False
            grpSharedAutoTextMe.Visible = True
            DnTimer.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Moves both groups down 10 px per tick until the top of grpSharedAutoTextMe reaches the
    ''' stored Y; starting 50 px above takes 5 ticks. It then snaps that group to the exact Y in
    ''' case the last step passed it, hides the other group and re-enables its radio.
    ''' </summary>
    Private Sub DnTimer_Event() ' Animate the slide down
        If grpSharedAutoTextMe.Top < SharedGroupLocation.Y Then
            grpSharedSharepoint.Top = grpSharedSharepoint.Top + 10
            grpSharedAutoTextMe.Top = grpSharedAutoTextMe.Top + 10
        Else
            DnTimer.Enabled = False
            DnTimer.Dispose()
            grpSharedAutoTextMe.Top = SharedGroupLocation.Y
            grpSharedSharepoint.Visible = False
            radSharepoint.Enabled = True
        End If
    End Sub
    Private Sub radSharepoint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radSharepoint.CheckedChanged
        If radSharepoint.Checked Then
            UpTimer = New Timer()
            AddHandler UpTimer.Tick, AddressOf UpTimer_Event
            UpTimer.Interval = 20
            radAutoTextMe.Enabled = False
            grpSharedSharepoint.Visible = True
            UpTimer.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Mirror of DnTimer_Event: moves both groups up until the top of grpSharedSharepoint reaches
    ''' the stored Y, then snaps it, hides the AutoTextMe group and re-enables its radio.
    ''' </summary>
    Private Sub UpTimer_Event() ' Animate the slide up
        If grpSharedSharepoint.Top > SharedGroupLocation.Y Then
            grpSharedAutoTextMe.Top = grpSharedAutoTextMe.Top - 10
            grpSharedSharepoint.Top = grpSharedSharepoint.Top - 10
        Else
            UpTimer.Enabled = False
            UpTimer.Dispose()
            grpSharedSharepoint.Top = SharedGroupLocation.Y
            grpSharedAutoTextMe.Visible = False
            radAutoTextMe.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' If the typed path names an existing file, the dialog opens there, split at the last
    ''' backslash into folder and name; otherwise it offers a default name. On OK, the ListTemplate
    ''' resource goes to CommonFunctions.SaveFile for the chosen path. The text box changes, but
    ''' settings are saved only later.
    ''' </summary>
    Private Sub cmdPrivateCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrivateCreate.Click
        If IO.File.Exists(txtPrivate.Text) Then
            SaveFileDialog.FileName = txtPrivate.Text.Substring(txtPrivate.Text.LastIndexOf("\") + 1)
            SaveFileDialog.InitialDirectory = txtPrivate.Text.Remove(txtPrivate.Text.LastIndexOf("\"))
        Else
            SaveFileDialog.FileName = "MyAutoTextList"
            SaveFileDialog.InitialDirectory = ""
        End If
        If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            CommonFunctions.SaveFile(SaveFileDialog.FileName, My.Resources.ListTemplate)
            txtPrivate.Text = SaveFileDialog.FileName
        End If
    End Sub

    Private Sub cmdPrivateBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrivateBrowse.Click
        ' The warning appears every time, before the dialog opens.
        MsgBox("Make sure the file you select was previously created by AutoTextMe.  Otherwise it may not be the correct format.  ", MsgBoxStyle.Exclamation, "Warning")
        If IO.File.Exists(txtPrivate.Text) Then
            OpenFileDialog.FileName = txtPrivate.Text.Substring(txtPrivate.Text.LastIndexOf("\") + 1)
            OpenFileDialog.InitialDirectory = txtPrivate.Text.Remove(txtPrivate.Text.LastIndexOf("\"))
        Else
            OpenFileDialog.FileName = ""
            OpenFileDialog.InitialDirectory = ""
        End If
        If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtPrivate.Text = OpenFileDialog.FileName
        End If
    End Sub

    ''' <summary>
    ''' Passes only the private source, with the shared arguments False or empty. On success it
    ''' saves just those two settings and reloads all controls, which discards other unsaved edits,
    ''' then opens the stored file with EditDatabase.
    ''' </summary>
    Private Sub cmdPrivateList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrivateList.Click
        If AutoTextList.BuildAutoTextList(chkPrivate.Checked, txtPrivate.Text, False, False, "", False, "", False) Then
            My.Settings.PrivateList = chkPrivate.Checked
            My.Settings.PrivateAutoTextMeLocation = txtPrivate.Text
            My.Settings.Save()
            LoadSettings()
            CommonFunctions.EditDatabase(My.Settings.PrivateAutoTextMeLocation)
        End If
    End Sub

    Private Sub cmdSharedBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSharedBrowse.Click
        MsgBox("Make sure the file you select was previously created by AutoTextMe.  Otherwise it may not be the correct format.  ", MsgBoxStyle.Exclamation, "Warning")
        If IO.File.Exists(txtSharedAutoTextMe.Text) Then
            OpenFileDialog.FileName = txtSharedAutoTextMe.Text.Substring(txtSharedAutoTextMe.Text.LastIndexOf("\") + 1)
            OpenFileDialog.InitialDirectory = txtSharedAutoTextMe.Text.Remove(txtSharedAutoTextMe.Text.LastIndexOf("\"))
        Else
            OpenFileDialog.FileName = ""
            OpenFileDialog.InitialDirectory = ""
        End If
        If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtSharedAutoTextMe.Text = OpenFileDialog.FileName
        End If
    End Sub

    Private Sub cmdSharedCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSharedCreate.Click
        If IO.File.Exists(txtSharedAutoTextMe.Text) Then
            SaveFileDialog.FileName = txtSharedAutoTextMe.Text.Substring(txtSharedAutoTextMe.Text.LastIndexOf("\") + 1)
            SaveFileDialog.InitialDirectory = txtSharedAutoTextMe.Text.Remove(txtSharedAutoTextMe.Text.LastIndexOf("\"))
        Else
            SaveFileDialog.FileName = "SharedAutoTextList"
            SaveFileDialog.InitialDirectory = ""
        End If
        If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            CommonFunctions.SaveFile(SaveFileDialog.FileName, My.Resources.ListTemplate)
            txtSharedAutoTextMe.Text = SaveFileDialog.FileName
        End If
    End Sub

    Private Sub cmdSharedAutoTextMeList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSharedAutoTextMeList.Click
        ' Same pattern for the shared file, except that both radio flags are also saved before the
        ' file is opened.
        If AutoTextList.BuildAutoTextList(False, "", chkShared.Checked, radAutoTextMe.Checked, txtSharedAutoTextMe.Text, False, "", False) Then
            My.Settings.SharedList = chkShared.Checked
            My.Settings.SharedAutoTextMe = radAutoTextMe.Checked
            My.Settings.SharedSharepoint = radSharepoint.Checked
            My.Settings.SharedAutoTextMeLocation = txtSharedAutoTextMe.Text
            My.Settings.Save()
            LoadSettings()
            CommonFunctions.EditDatabase(My.Settings.SharedAutoTextMeLocation)
        End If
    End Sub

    ''' <summary>
    ''' Appends a fixed page path to the text as typed, without checking or saving it; a trailing
    ''' slash in the text gives a doubled slash.
    ''' </summary>
    Private Sub cmdSharedList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSharedSharepointList.Click

        System.Diagnostics.Process.Start(txtSharedSharepoint.Text & "/Lists/AutoTextMe/AllItems.aspx")

    End Sub

    Private Sub cmdCreds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreds.Click
        ' Opens the credentials dialog modally; nothing on this form is reloaded afterwards.
        My.Forms.frmCredentials.ShowDialog()
    End Sub

    Private Sub lnkSharepoint_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSharepoint.LinkClicked
        ' The help file is looked for only in the executable's startup folder; if it is absent, an
        ' error message is shown instead.
        If IO.File.Exists(Application.StartupPath & "\AutoTextMeHelpTopics.chm") Then
            System.Diagnostics.Process.Start(Application.StartupPath & "\AutoTextMeHelpTopics.chm")
        Else
            MsgBox("The location of your AutoTextMe help file couldn't be found.  ", MsgBoxStyle.Critical, "Error")
        End If
    End Sub

End Class
