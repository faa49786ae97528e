Public Class frmExit

#Region " Form Events "

    Private Sub cmdYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYes.Click

        ' Closing the main form ends the program, and this form with it.
        frmMain.Close()

    End Sub

    Private Sub cmdNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNo.Click

        Me.Close()

    End Sub

#End Region

End Class
