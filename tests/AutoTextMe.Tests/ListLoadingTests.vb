''' <summary>
''' Job 6: the private and shared .atml lists are read and merged by AutoTextList.
''' </summary>
Public Class ListLoadingTests

    <Fact>
    Public Sub PrivateAndSharedListsAreMergedPrivateFirst()
        Using Folder As New ListFolder, Boxes As New MessageBoxCatcher
            Dim PrivatePath = Folder.WriteList("private.atml", {"brb", "be right back", "Chat"}, {"addr", "1 Main Street"})
            Dim SharedPath = Folder.WriteList("shared.atml", {"sig", "Kind regards", "Mail"})

            ' The private list is given first and the shared second; the merged array keeps that
            ' order, three rows of code, text and group.
            Assert.True(AutoTextList.BuildAutoTextList(True, PrivatePath, True, True, SharedPath, False, "", False))

            Dim List As String(,) = AutoTextList.GetTheAutoTextList()
            Assert.Equal(3, List.GetLength(0))
            Assert.Equal({"brb", "be right back", "Chat"}, {List(0, 0), List(0, 1), List(0, 2)})
            ' An entry written without a group reads back with an empty group.
            Assert.Equal({"addr", "1 Main Street", ""}, {List(1, 0), List(1, 1), List(1, 2)})
            Assert.Equal({"sig", "Kind regards", "Mail"}, {List(2, 0), List(2, 1), List(2, 2)})
            ' No message box came up while both lists loaded.
            Assert.Empty(Boxes.Texts)
        End Using
    End Sub

    ''' <summary>An old .mdb list that can't be converted (here no Jet provider reads it) stays, and so does the setting.</summary>
    <Fact>
    Public Sub OldListsThatFailToConvertAreKept()
        Using Folder As New ListFolder
            Dim Settings = AutoTextMe.My.MySettings.Default
            ' The files are empty, so conversion fails for both; each must stay, and the shared
            ' location must still name the .mdb file.
            Settings.PrivateAutoTextMeLocation = Path.Combine(Folder.Path, "private.mdb")
            Settings.SharedAutoTextMeLocation = Path.Combine(Folder.Path, "shared.mdb")
            File.WriteAllText(Settings.PrivateAutoTextMeLocation, "")
            File.WriteAllText(Settings.SharedAutoTextMeLocation, "")
            Try
                AutoTextList.ConvertAllOldLists()
                Assert.True(File.Exists(Settings.PrivateAutoTextMeLocation) And File.Exists(Settings.SharedAutoTextMeLocation))
                Assert.EndsWith("shared.mdb", Settings.SharedAutoTextMeLocation)
            Finally
                ' Reset runs in Finally so the changed locations don't outlive the test.
                Settings.Reset()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub MissingListFileIsReported()
        Using Folder As New ListFolder, Boxes As New MessageBoxCatcher
            ' A missing file makes BuildAutoTextList return False and show one message, with no
            ' other box.
            Assert.False(AutoTextList.BuildAutoTextList(True, Path.Combine(Folder.Path, "none.atml"), False, False, "", False, "", False))
            Assert.Equal({"The location of your AutoTextMe list couldn't be found.  "}, Boxes.Texts)
        End Using
    End Sub
End Class
