Public Class frmNewEdit

    ''' <summary>
    ''' Set by frmEditList before ShowDialog: True with the grid row being edited, False (and -1)
    ''' for a new auto text.
    ''' </summary>
    Public Editing As Boolean
    Public EditRowIndex As Integer

#Region " Form Events "

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' An empty code is refused and the dialog stays open.
        If txtCode.Text = "" Then MsgBox("Code field cannot be blank.  ", MsgBoxStyle.Critical, "Error") : Exit Sub

        ' Only the grid changes here; frmEditList saves the file. An edited row keeps its group,
        ' which this dialog does not show.
        If Editing = True Then
            frmEditList.EditRow(EditRowIndex, txtCode.Text, txtText.Text, frmEditList.DataGridView.Rows(EditRowIndex).Cells(2).Value)
        Else
            frmEditList.CreateRow(txtCode.Text, txtText.Text)
        End If
        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

#End Region

End Class
