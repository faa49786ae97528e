Imports System.ComponentModel
Imports System.Reflection
Imports Microsoft.Win32
Imports App = AutoTextMe.My

''' <summary>
''' Job 8: the Edit list window saves the grid to the list file, refuses a save while the list is
''' locked or changed since it was loaded, and imports Excel cells from the clipboard.
''' </summary>
Public Class EditListTests

    <Fact>
    Public Sub SaveWritesTheGridToTheFile()
        Using Folder As New ListFolder, Boxes As New MessageBoxCatcher
            Dim List As String = EditList(Folder)
            Dim Form = App.MyProject.Forms.frmEditList
            Form.CreateRow("addr", "1 Main & Co", "Mail")
            Form.cmdSave.PerformClick()

            Assert.Equal(ListXml({"addr", "1 Main &amp; Co", "Mail"}, {"brb", "be right back", "Chat"}), File.ReadAllText(List))
            Assert.False(Form.Visible)
        End Using
        App.MySettings.Default.Reset()
    End Sub

    <Fact>
    Public Sub SaveIsRefusedAndReloadsWhileLockedOrChangedSinceLoading()
        Using Folder As New ListFolder, Boxes As New MessageBoxCatcher
            Dim List As String = EditList(Folder)
            Dim Form = App.MyProject.Forms.frmEditList
            Dim Saved As String = File.ReadAllText(List)
            File.WriteAllText(Path.Combine(Folder.Path, "atml.temp"), "")
            Form.CreateRow("addr", "1 Main Street")
            Form.cmdSave.PerformClick()
            Assert.StartsWith("A temporary file that is used for updating your AutoTextMe list already exists.", Boxes.Texts.Last())
            Assert.Equal(1, Form.DataGridView.Rows.Count)

            File.Delete(Path.Combine(Folder.Path, "atml.temp"))
            File.SetLastWriteTime(List, Now.AddMinutes(1))
            Form.CreateRow("addr", "1 Main Street")
            Form.cmdSave.PerformClick()
            Assert.StartsWith("Your AutoTextMe list has been modified since you last opened it for editing.", Boxes.Texts.Last())
            Assert.Equal(1, Form.DataGridView.Rows.Count)
            Assert.Equal(Saved, File.ReadAllText(List))
            Form.Close()
        End Using
        App.MySettings.Default.Reset()
    End Sub

    <Fact>
    Public Sub ImportAddsTheCopiedRowsOrReportsAnInvalidClipboard()
        Using Folder As New ListFolder, Boxes As New MessageBoxCatcher
            Dim List As String = EditList(Folder)
            Dim Form = App.MyProject.Forms.frmEditList
            Clipboard.SetText("sig" & vbTab & "Kind regards" & vbTab & "Mail" & vbCrLf & "addr" & vbTab & "1 Main Street" & vbCrLf)
            Form.cmdImport.PerformClick()
            Assert.Equal(ListXml({"addr", "1 Main Street", ""}, {"brb", "be right back", "Chat"}, {"sig", "Kind regards", "Mail"}), File.ReadAllText(List))

            Clipboard.SetText("just some text")
            Form.cmdImport.PerformClick()
            Assert.Equal("Invalid clipboard format.  ", Boxes.Texts.Last())
            Assert.Equal(3, Form.DataGridView.Rows.Count)
            Form.Close()
        End Using
        App.MySettings.Default.Reset()
    End Sub

    ''' <summary>Writes a one-row list, loads it into the Edit list window and shows it.</summary>
    Private Function EditList(ByVal Folder As ListFolder) As String
        ' The window finds the lock file by the last backslash, as on Windows.
        Dim List As String = Folder.WriteList("my.atml", {"brb", "be right back", "Chat"}).Replace("/", "\")
        Assert.True(App.MyProject.Forms.frmEditList.LoadAutoTextMeList(List))
        App.MyProject.Forms.frmEditList.Show()
        Return List
    End Function

    ''' <summary>The list file the Edit list window writes for these rows.</summary>
    Private Function ListXml(ByVal ParamArray Rows As String()()) As String
        Return "<?xml version=""1.0""?>" & vbLf & "<AutoTextMe_List>" & vbLf &
            String.Concat(Rows.Select(Function(Row) vbTab & "<AutoText>" & vbLf & vbTab & vbTab & "<Code>" & Row(0) & "</Code>" & vbLf & vbTab & vbTab & "<Code_Text>" & Row(1) & "</Code_Text>" & vbLf & vbTab & vbTab & "<Code_Group>" & Row(2) & "</Code_Group>" & vbLf & vbTab & "</AutoText>" & vbLf)) &
            "</AutoTextMe_List>" & vbLf
    End Function
End Class
