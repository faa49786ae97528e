''' <summary>
''' A dialog that lets the user choose between default credentials and a custom domain, username and
''' password, keeping both in application settings. On load, LoadCredentials fills the checkbox and
''' text fields from settings, first storing an empty NetworkCredential if none exists. OK runs
''' CheckFields and saves and closes only when it passes, while Cancel closes without saving
''' anything.
''' </summary>
Public Class frmCredentials

#Region " Form Events "

    Private Sub frmCredentials_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadCredentials()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Both statements after Then belong to the single-line If, so on a failed check the form
        ' stays open and nothing is saved.
        If CheckFields() Then SaveCredentials() : Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

    Private Sub chkDefaultCreds_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDefaultCreds.CheckedChanged

        ' Setting Checked in LoadCredentials raises this handler when the value changes, so the
        ' custom group matches the stored choice.
        If chkDefaultCreds.Checked = True Then grpCustomCreds.Enabled = False Else grpCustomCreds.Enabled = True

    End Sub

#End Region

#Region " Credentials "

    ''' <summary>
    ''' When default credentials are checked, no field is checked; otherwise only the first blank
    ''' field, in domain, username, password order, is reported.
    ''' </summary>
    Private Function CheckFields()

        If chkDefaultCreds.Checked = False Then
            If txtDomain.Text = "" Then MsgBox("Domain field cannot be blank.  ", MsgBoxStyle.Critical, "Error") : Return False
            If txtUsername.Text = "" Then MsgBox("Username field cannot be blank.  ", MsgBoxStyle.Critical, "Error") : Return False
            If txtPassword.Text = "" Then MsgBox("Password field cannot be blank.  ", MsgBoxStyle.Critical, "Error") : Return False
        End If

        Return True

    End Function

    Private Sub LoadCredentials()

        ' load default or custom credentials
        chkDefaultCreds.Checked = My.Settings.DefaultCredentials

        ' if custom credentials have not been init, do so here
        If My.Settings.CustomSharepointCredentials Is Nothing Then My.Settings.CustomSharepointCredentials = New Net.NetworkCredential : My.Settings.Save()

        ' load from settings into fields
        txtDomain.Text = My.Settings.CustomSharepointCredentials.Domain
        txtUsername.Text = My.Settings.CustomSharepointCredentials.UserName
        txtPassword.Text = My.Settings.CustomSharepointCredentials.Password

    End Sub

    Private Sub SaveCredentials()

        ' save default or custom credentials
        My.Settings.DefaultCredentials = chkDefaultCreds.Checked

        ' save credentials from fields
        Dim currentcreds As New Net.NetworkCredential(txtUsername.Text, txtPassword.Text, txtDomain.Text)
        My.Settings.CustomSharepointCredentials = currentcreds
        My.Settings.Save()

    End Sub

#End Region

End Class
