Imports System.IO
Imports System.Xml

Public Class frmEditList

    Private TheListLocation As String
    Private LoadedTime As Date

    Private Sub frmEditDatabase_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The Code column width persists between sessions and is restored in Shown.
        My.Settings.CodeColumnWidth = DataGridView.Columns(0).Width
        My.Settings.Save()

        'Give other processes back some system time before calling AutoTextList and passing it a dataset
        Application.DoEvents()

        'Rebuild the list dataset in case private changes were made.
        AutoTextList.BuildAutoTextList(My.Settings.PrivateList, My.Settings.PrivateAutoTextMeLocation, My.Settings.SharedList, My.Settings.SharedAutoTextMe, My.Settings.SharedAutoTextMeLocation, My.Settings.SharedSharepoint, My.Settings.SharedSharepointLocation, True)
    End Sub

    Public Function LoadAutoTextMeList(ByVal AutoTextMeListPath As String)
        Dim MyList As XmlTextReader = Nothing
        Try
            LoadedTime = Now
            TheListLocation = AutoTextMeListPath
            ' The grid is cleared so a reload replaces the rows instead of appending to them.
            DataGridView.Rows.Clear()

            MyList = New XmlTextReader(AutoTextMeListPath)

            'Don't resolve external resources referenced by the list
            MyList.XmlResolver = Nothing

            'Clean up whitespace
            MyList.WhitespaceHandling = WhitespaceHandling.None

            'Read past XML declaration
            MyList.Read()

            'Read past root node
            MyList.Read()


            While Not MyList.EOF

                'Read past opening node
                MyList.Read()

                'Make sure we're at an opening AutoText node, exit loop if we are at closing node
                If MyList.IsStartElement = False Then
                    Exit While
                End If

                'Read past opening AutoText node
                MyList.Read()

                Dim MyRow As New DataGridViewRow
                Dim MyCell As DataGridViewCell

                MyCell = New DataGridViewTextBoxCell
                ' The elements must appear in the order Code, Code_Text, Code_Group. A different
                ' name makes ReadElementString throw, which ends in the error message and returns
                ' False with the grid only partly filled, which no save writes.
                MyCell.Value = MyList.ReadElementString("Code")

                MyRow.Cells.Add(MyCell)

                MyCell = New DataGridViewTextBoxCell
                MyCell.Value = MyList.ReadElementString("Code_Text")

                MyRow.Cells.Add(MyCell)

                MyCell = New DataGridViewTextBoxCell
                MyCell.Value = MyList.ReadElementString("Code_Group")

                MyRow.Cells.Add(MyCell)

                DataGridView.Rows.Add(MyRow)

            End While

            MyList.Close()
            DataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells

            Return True

        Catch
            If MyList IsNot Nothing Then MyList.Close()
            LoadedTime = Date.MinValue 'every save now finds the list changed since it was loaded
            MsgBox("An error occured while loading your AutoTextMe list.  ", MsgBoxStyle.Critical, "Error")
            Return False
        End Try
    End Function

    Private Function UpdateAutoTextMeList()
        Try
            'Sort the list by Code (ascending) before saving.
            DataGridView.Sort(DataGridView.Columns(0), System.ComponentModel.ListSortDirection.Ascending)


            ' The temp file sits in the list's own folder, so everyone sharing that folder sees it
            ' and its presence works as a save lock. For example, "C:\Lists\my.xml" gives
            ' "C:\Lists\atml.temp". A path without a backslash gives LastIndexOf -1 and Remove(0),
            ' so the name is just "atml.temp".
            Dim TempFilePath As String = TheListLocation.Remove(TheListLocation.LastIndexOf("\") + 1) + "atml.temp"
            If File.Exists(TempFilePath) = True Then
                MsgBox("A temporary file that is used for updating your AutoTextMe list already exists.  " + vbNewLine + vbNewLine + "Another user may be in the process of updating.  Please try again later.", MsgBoxStyle.Exclamation, "Warning")
                LoadAutoTextMeList(TheListLocation)
                Return False
            End If

            ' LoadedTime is set on every load, so any write to the file after this window last
            ' loaded it cancels the save, as does a load that failed. The reload drops the unsaved
            ' grid edits.
            If LoadedTime < CDate(GetFileModifiedDate(TheListLocation)) Then
                MsgBox("Your AutoTextMe list has been modified since you last opened it for editing.  " + vbNewLine + vbNewLine + "Your action will be cancelled and the list will be reloaded.  ", MsgBoxStyle.Exclamation, "Warning")
                LoadAutoTextMeList(TheListLocation)
                Return False
            End If

            ' The whole new list is written to the temp file before the original is deleted, so a
            ' failed write leaves the old list untouched. The original must be gone first because
            ' File.Move fails if the destination exists.
            If CreateTempListFile(TempFilePath) Then
                Kill(TheListLocation)
                File.Move(TempFilePath, TheListLocation)
                ' Reloading resets LoadedTime past our own write. Without it, the next save would
                ' see this write as someone else's change and be refused.
                LoadAutoTextMeList(TheListLocation)
                Return True
            Else
                Return False
            End If

        Catch
            MsgBox("An error occured while updating your AutoTextMe list.  ", MsgBoxStyle.Exclamation, "Warning")
            Return False
        End Try
    End Function

    Private Function GetFileModifiedDate(ByVal FilePath As String)
        Dim FileDataInfo As New FileInfo(FilePath)
        Return FileDataInfo.LastWriteTime
    End Function

    Private Function CreateTempListFile(ByVal TempFilePath As String)
        Dim NewList As StreamWriter = Nothing
        Try
            NewList = New StreamWriter(TempFilePath)
            NewList.WriteLine("<?xml version=" + """1.0""" + "?>")
            NewList.WriteLine("<AutoTextMe_List>")

            ' Cells 0, 1 and 2 map to Code, Code_Text and Code_Group. Every row built by the load,
            ' CreateRow and EditRow keeps that column order.
            For Each items In DataGridView.Rows
                NewList.WriteLine(vbTab + "<AutoText>")
                NewList.WriteLine(vbTab + vbTab + "<Code>" & ConvertSpecialXmlCharacters(items.Cells(0).Value.ToString) & "</Code>")
                NewList.WriteLine(vbTab + vbTab + "<Code_Text>" & ConvertSpecialXmlCharacters(items.Cells(1).Value.ToString) & "</Code_Text>")
                NewList.WriteLine(vbTab + vbTab + "<Code_Group>" & ConvertSpecialXmlCharacters(items.Cells(2).Value.ToString) & "</Code_Group>")
                NewList.WriteLine(vbTab + "</AutoText>")
            Next

            NewList.WriteLine("</AutoTextMe_List>")
            NewList.Close()

            Return True
        Catch
            If NewList IsNot Nothing Then
                NewList.Close()
                File.Delete(TempFilePath) 'or it would lock every later save
            End If
            MsgBox("Error creating temp list file.")
            Return False
        End Try
    End Function

    Private Function ConvertSpecialXmlCharacters(ByVal MyString As String)
        ' & must be replaced first, or the entities added below would be escaped again. For
        ' example, "<" would become "&amp;lt;" instead of "&lt;".
        MyString = MyString.Replace("&", "&amp;")
        MyString = MyString.Replace("<", "&lt;")
        MyString = MyString.Replace(">", "&gt;")
        MyString = MyString.Replace("""", "&quot;")
        MyString = MyString.Replace("'", "&#39;")
        Return MyString
    End Function

    Private Sub DataGridView_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles DataGridView.ColumnWidthChanged
        ' Mono sizes the Code column as the designer adds it, before the Text column exists.
        If DataGridView.Columns.Count < 2 Then Exit Sub
        grpCode.Left = DataGridView.Left + 6
        ' The group boxes act as column headers, inset by 6 on each side. For example, a Code
        ' column 200 wide gives grpCode a width of 188 at DataGridView.Left + 6.
        grpCode.Width = DataGridView.Columns(0).Width - 12
        grpText.Left = grpCode.Right + 12
        grpText.Width = DataGridView.Columns(1).Width - 12
    End Sub

    Private Sub frmEditDatabase_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        DataGridView.Columns(0).Width = My.Settings.CodeColumnWidth
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If UpdateAutoTextMeList() Then
            Me.Close()
        Else

            ' This discards any grid changes that could not be saved.
            LoadAutoTextMeList(TheListLocation)
        End If
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If DataGridView.SelectedRows.Count >= 1 Then
            Select Case MsgBox("Are you sure you want to delete the selected item(s)?  ", MsgBoxStyle.ApplicationModal Or vbInformation Or MsgBoxStyle.YesNo, "Delete?")
                Case MsgBoxResult.Yes
                    ' Each delete, new or edit is saved at once. If the save is refused, the
                    ' reload brings back the deleted rows.
                    DeleteSelectedRows()
                    UpdateAutoTextMeList()
            End Select
        Else

            MsgBox("Select at least one autotext to delete.  ", MsgBoxStyle.Exclamation, "Warning")
        End If

    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        EditAutoText()
        UpdateAutoTextMeList()
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        NewAutoText()
        UpdateAutoTextMeList()
    End Sub

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click

        Select Case MsgBox("To import data into your AutoTextMe List you must select and copy the desired Excel cells to the Clipboard." + vbNewLine + vbNewLine +
                           "If you choose to continue AutoTextMe will validate the cells and import the auto texts into the existing AutoTextMe List." + vbNewLine + vbNewLine +
                           "Would you like to continue with the import?  ", vbInformation Or MsgBoxStyle.YesNo, "Information")

            Case vbNo
                'Abort sub

            Case Else
                Dim Imported As Boolean = False
                If Clipboard.ContainsText = True Then

                    Dim AllText As String = Clipboard.GetText
                    ' Excel ends each copied row with a line break and separates its cells with
                    ' tabs. A row needs a code and a text; a third cell is its group.
                    For Each items In AllText.Split(vbCrLf.ToCharArray)
                        Dim myArray As String() = items.Split(vbTab)
                        If myArray.Length > 1 AndAlso myArray(0) <> "" AndAlso myArray(1) <> "" Then
                            CreateRow(myArray(0), myArray(1), If(myArray.Length > 2, myArray(2), ""))
                            Imported = True
                        End If
                    Next

                End If
                If Imported Then
                    UpdateAutoTextMeList()
                Else
                    MsgBox("Invalid clipboard format.  ", MsgBoxStyle.Critical, "Error")
                End If
        End Select
    End Sub

    Private Sub NewAutoText()
        frmNewEdit.Text = "Create new auto text."
        frmNewEdit.txtCode.Text = ""
        frmNewEdit.txtText.Text = ""
        frmNewEdit.Editing = False
        frmNewEdit.EditRowIndex = -1
        frmNewEdit.ShowDialog()
    End Sub

    Private Sub EditAutoText()
        frmNewEdit.Text = "Edit existing auto text."
        ' This needs a selected row and uses only the first one. The timer enables Edit only when
        ' exactly one row is selected.
        frmNewEdit.txtCode.Text = DataGridView.Rows(DataGridView.SelectedRows(0).Index).Cells(0).Value.ToString
        frmNewEdit.txtText.Text = DataGridView.Rows(DataGridView.SelectedRows(0).Index).Cells(1).Value.ToString
        frmNewEdit.Editing = True
        frmNewEdit.EditRowIndex = DataGridView.SelectedRows(0).Index
        frmNewEdit.ShowDialog()
    End Sub

    Private Sub DataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView.CellDoubleClick
        ' Double-click only changes the grid; the change reaches the file with the next save.
        EditAutoText()
    End Sub

    Private Sub DataGridView_CellMouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView.CellMouseDown


        If e.Button = Windows.Forms.MouseButtons.Right Then

            'Don't disturb other selected rows
            If Not DataGridView.Rows(e.RowIndex).Selected Then
                'Clear selection
                For Each row As DataGridViewRow In DataGridView.SelectedRows
                    row.Selected = False
                Next
                'Select right clicked row
                DataGridView.Rows(e.RowIndex).Selected = True
            End If
        End If
    End Sub

    Private Sub DeleteSelectedRows()
        'Sort the list of selected row IDs
        Dim ListofRowtoDelete As ArrayList = New ArrayList
        For Each i In DataGridView.SelectedRows
            ListofRowtoDelete.Add(i.index)
        Next
        ListofRowtoDelete.Sort()

        'Reverse the list so the largest ID is listed first
        ListofRowtoDelete.Reverse()

        'Delete rows in the reversed order so items do not get mixed up as the list changes.
        For Each i In ListofRowtoDelete
            ' For example, with rows 2 and 5 selected, removing 5 first leaves row 2 in place.
            ' Removing 2 first would shift the old row 5 to index 4.
            DataGridView.Rows.RemoveAt(i)
        Next
    End Sub

    Public Sub CreateRow(ByVal Code As String, ByVal Text As String, Optional ByVal Group As String = "")

        Dim MyRow As New DataGridViewRow
        Dim MyCell As DataGridViewCell

        MyCell = New DataGridViewTextBoxCell
        MyCell.Value = Code
        MyRow.Cells.Add(MyCell)

        MyCell = New DataGridViewTextBoxCell
        MyCell.Value = Text
        MyRow.Cells.Add(MyCell)

        MyCell = New DataGridViewTextBoxCell
        MyCell.Value = Group
        MyRow.Cells.Add(MyCell)

        DataGridView.Rows.Add(MyRow)
    End Sub

    Public Sub EditRow(ByVal RowIndex As Integer, ByVal Code As String, ByVal Text As String, Optional ByVal Group As String = "")
        Dim rowValues As String() = New String() {Code, Text, Group}
        ' SetValues fills the cells in column order, so the array must stay Code, Text, Group.
        Me.DataGridView.Rows(RowIndex).SetValues(rowValues)
    End Sub

#Region "Right-click menu Items Enable/Disable"

    Private Sub tmrEnabled_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEnabled.Tick
        ' Button and menu states are polled on every tick instead of on selection events.
        If DataGridView.SelectedRows.Count < 1 Then
            cmdEdit.Enabled = False
            cmdDelete.Enabled = False
            EditToolStripMenuItem.Enabled = False
            DeleteToolStripMenuItem.Enabled = False

        ElseIf DataGridView.SelectedRows.Count = 1 Then
            cmdEdit.Enabled = True
            cmdDelete.Enabled = True
            EditToolStripMenuItem.Enabled = True
            DeleteToolStripMenuItem.Enabled = True

        Else
            cmdEdit.Enabled = False
            cmdDelete.Enabled = True
            EditToolStripMenuItem.Enabled = False
            DeleteToolStripMenuItem.Enabled = True
        End If
    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        cmdNew.PerformClick()
    End Sub

    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        cmdEdit.PerformClick()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        cmdDelete.PerformClick()
    End Sub

#End Region

End Class
