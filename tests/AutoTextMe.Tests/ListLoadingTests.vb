''' <summary>
''' Job 6: the private and shared .atml lists are read and merged by AutoTextList.
''' </summary>
Public Class ListLoadingTests

    <Fact>
    Public Sub PrivateAndSharedListsAreMergedPrivateFirst()
        Using Folder As New ListFolder, Boxes As New MessageBoxCatcher
            Dim PrivatePath = Folder.WriteList("private.atml", {"brb", "be right back", "Chat"}, {"addr", "1 Main Street"})
            Dim SharedPath = Folder.WriteList("shared.atml", {"sig", "Kind regards", "Mail"})

            Assert.True(AutoTextList.BuildAutoTextList(True, PrivatePath, True, True, SharedPath, False, "", False))

            Dim List As String(,) = AutoTextList.GetTheAutoTextList()
            Assert.Equal(3, List.GetLength(0))
            Assert.Equal({"brb", "be right back", "Chat"}, {List(0, 0), List(0, 1), List(0, 2)})
            Assert.Equal({"addr", "1 Main Street", ""}, {List(1, 0), List(1, 1), List(1, 2)})
            Assert.Equal({"sig", "Kind regards", "Mail"}, {List(2, 0), List(2, 1), List(2, 2)})
            Assert.Empty(Boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub MissingListFileIsReported()
        Using Folder As New ListFolder, Boxes As New MessageBoxCatcher
            Assert.False(AutoTextList.BuildAutoTextList(True, Path.Combine(Folder.Path, "none.atml"), False, False, "", False, "", False))
            Assert.Equal({"The location of your AutoTextMe list couldn't be found.  "}, Boxes.Texts)
        End Using
    End Sub
End Class
