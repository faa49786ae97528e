Public Class frmWizard

#Region " Form Events "

    Private Sub cmdCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCreate.Click

        ' The chosen file gets the list template, as Create in Preferences does.
        If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            CommonFunctions.SaveFile(SaveFileDialog.FileName, My.Resources.ListTemplate)
            txtPrivate.Text = SaveFileDialog.FileName
        End If

    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click

        If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then txtPrivate.Text = OpenFileDialog.FileName

    End Sub

    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click

        ' Without a list the start would only report a missing file, so Finish needs one.
        If txtPrivate.Text = "" Then MsgBox("Create or browse to your AutoTextMe list first.  ", MsgBoxStyle.Critical, "Error") : Exit Sub

        My.Settings.PrivateList = True
        My.Settings.PrivateAutoTextMeLocation = txtPrivate.Text
        ' The wizard shows at start until it has been finished once.
        My.Settings.RunTheWizard = False
        My.Settings.Save()
        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        ' Nothing is stored, so the wizard runs again at the next start.
        Me.Close()

    End Sub

#End Region

End Class
