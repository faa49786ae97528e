''' <summary>
''' Job 10: the shared list read from SharePoint through the Lists web service (the stand-in).
''' </summary>
Public Class SharePointTests

    ''' <summary>
    ''' The private list has one row with a group. The SharePoint rows arrive as a code, a tab and
    ''' HTML. The merged list must keep the private row first and turn each HTML body into plain
    ''' lines.
    ''' </summary>
    <Fact>
    Public Sub SharePointRowsAreMergedAfterPrivateRowsAsLines()
        ' Each row string is a code, a tab, then its HTML. The asserts below expect the tags to
        ' become CrLf line breaks and &amp; to become &.
        Using Folder As New ListFolder, Site As New SharePointStandIn(Folder, "sig" & vbTab & "<p>Dear Ann,</p><p>Tom &amp; Bob</p>",
                                                                      "addr" & vbTab & "<div>1 Main Street<br>Springfield</div>", "todo" & vbTab & "<ul><li>one</li><li>two</li></ul>"),
              Boxes As New MessageBoxCatcher
            ' Custom credentials TEAM\ann with password secret match the user the server was
            ' started with, so this load should succeed.
            Assert.True(Site.Load(False, New Net.NetworkCredential("ann", "secret", "TEAM"), Folder.WriteList("private.atml", {"brb", "be right back", "Chat"})))

            Dim List As String(,) = AutoTextList.GetTheAutoTextList()
            ' One private row plus three SharePoint rows gives four.
            Assert.Equal(4, List.GetLength(0))
            Assert.Equal({"brb", "be right back", "Chat"}, {List(0, 0), List(0, 1), List(0, 2)})
            ' The two <p> paragraphs become two lines joined by CrLf, and a SharePoint row comes
            ' back with an empty group.
            Assert.Equal({"sig", "Dear Ann," & vbCrLf & "Tom & Bob", ""}, {List(1, 0), List(1, 1), List(1, 2)})
            Assert.Equal({"addr", "1 Main Street" & vbCrLf & "Springfield"}, {List(2, 0), List(2, 1)})
            Assert.Equal({"todo", "one" & vbCrLf & "two"}, {List(3, 0), List(3, 1)})
            ' A successful load must show no message box.
            Assert.Empty(Boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub WrongOrDefaultCredentialsAreRefused()
        Using Folder As New ListFolder, Site As New SharePointStandIn(Folder, "sig" & vbTab & "<p>Kind regards</p>"), Boxes As New MessageBoxCatcher
            ' A wrong password is refused. Nothing as the private list means only SharePoint is
            ' read.
            Assert.False(Site.Load(False, New Net.NetworkCredential("ann", "wrong", "TEAM"), Nothing))
            ' The right custom credential does not help when DefaultCredentials is True, so this
            ' load fails too.
            Assert.False(Site.Load(True, New Net.NetworkCredential("ann", "secret", "TEAM"), Nothing))
            ' Each failed load shows one box with the same text, so exactly two are caught.
            Assert.Equal(Enumerable.Repeat("An error occured while loading your AutoTextMe SharePoint list.  ", 2), Boxes.Texts)
        End Using
    End Sub

    ''' <summary>Job 11: the next start (a reload of the settings) reads back the credentials that OK stored, with the password not in clear text.</summary>
    <Fact>
    Public Sub CredentialsOkStoresCustomCredentialsThatReadBackAfterAReload()
        Dim Form = AutoTextMe.My.MyProject.Forms.frmCredentials
        Form.Show()
        Form.chkDefaultCreds.Checked = False
        Form.txtDomain.Text = "TEAM"
        Form.txtUsername.Text = "ann"
        Form.txtPassword.Text = "secret"
        Form.cmdOK.PerformClick()
        Try
            ' The search is recursive, so any user.config below local application data that holds
            ' the setting counts.
            Dim Stores As String() = Directory.GetFiles(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "user.config", SearchOption.AllDirectories).Select(AddressOf File.ReadAllText).Where(Function(Text) Text.Contains("CustomSharepointCredentials")).ToArray()
            Assert.NotEmpty(Stores)
            ' No stored copy may hold the password as plain text.
            Assert.DoesNotContain(Stores, Function(Text) Text.Contains("secret"))
            ' Reload rereads the stored values, so the asserts below check what was persisted, not
            ' what is in memory.
            AutoTextMe.My.MySettings.Default.Reload()
            Dim Stored As Net.NetworkCredential = AutoTextMe.My.MySettings.Default.CustomSharepointCredentials
            Assert.Equal({"TEAM", "ann", "secret"}, {Stored.Domain, Stored.UserName, Stored.Password})
            Assert.False(AutoTextMe.My.MySettings.Default.DefaultCredentials)
        Finally
            ' Reset puts the defaults back, because the tests share one settings file.
            AutoTextMe.My.MySettings.Default.Reset()
        End Try
    End Sub

    ''' <summary>Both open the list page through the shell, which the launcher hands to xdg-open (here a script that notes it).</summary>
    <Fact>
    Public Sub GoToListAndTrayEditSharedListOpenTheListPageThroughXdgOpen()
        Using Shell As New XdgOpenRecorder, Run As New RunKeyKept
            Try
                Dim Form = AutoTextMe.My.MyProject.Forms.frmPreferences
                Form.Show()
                Form.TabControl1.SelectedTab = Form.TabPage1
                Form.chkShared.Checked = True
                Form.radSharepoint.Checked = True
                Form.txtSharedSharepoint.Text = "http://127.0.0.1:1/sites/team"
                ' The preferences button opens the address typed in the box, not the saved
                ' setting.
                Form.cmdSharedSharepointList.PerformClick()
                Form.Close()
                ' The tray item reads the saved settings, so a different site tells the two opens
                ' apart.
                AutoTextMe.My.MySettings.Default.SharedSharepoint = True
                AutoTextMe.My.MySettings.Default.SharedSharepointLocation = "http://127.0.0.1:1/sites/other"
                AutoTextMe.My.MyProject.Forms.frmMain.SharedListToolStripMenuItem.PerformClick()
                ' WaitFor sorts the lines, so the expected order is alphabetical, not click order.
                Assert.Equal({"http://127.0.0.1:1/sites/other/Lists/AutoTextMe/AllItems.aspx", "http://127.0.0.1:1/sites/team/Lists/AutoTextMe/AllItems.aspx"}, Shell.WaitFor(2))
            Finally
                AutoTextMe.My.MySettings.Default.Reset()
            End Try
        End Using
    End Sub
End Class

''' <summary>
''' Runs the SharePoint stand-in on a free port with the given data rows and the user TEAM\ann
''' (password secret); killed on Dispose.
''' </summary>
Friend Class SharePointStandIn
    Implements IDisposable

    Public ReadOnly Url As String
    Private ReadOnly Server As Process

    Public Sub New(ByVal Folder As ListFolder, ByVal ParamArray Rows As String())
        Dim DataFile As String = Path.Combine(Folder.Path, "rows.txt")
        ' Rows go one per line into rows.txt, whose path is handed to the server.
        File.WriteAllLines(DataFile, Rows)
        Dim Port As Integer
        ' StartServer picks the port and puts it first on the command line. It returns once the
        ' server prints its first line.
        Server = StandIns.StartServer("SharePointServer", Port, String.Format("/sites/team ""{0}"" ""TEAM\ann"" secret", DataFile))
        Url = "http://127.0.0.1:" & Port & "/sites/team"
    End Sub

    ''' <summary>Loads the private list (if any) and the SharePoint list with the given credential settings, then restores them.</summary>
    Public Function Load(ByVal DefaultCredentials As Boolean, ByVal Credentials As Net.NetworkCredential, ByVal PrivateList As String) As Boolean
        Dim Settings = Global.AutoTextMe.My.MySettings.Default
        ' The old values are kept so Finally restores them whether the load returns or throws.
        Dim OldDefault As Boolean = Settings.DefaultCredentials, OldCustom As Net.NetworkCredential = Settings.CustomSharepointCredentials
        Settings.DefaultCredentials = DefaultCredentials
        Settings.CustomSharepointCredentials = Credentials
        Try
            ' The private list is read only when a path is given. Url is passed as the SharePoint
            ' site.
            Return AutoTextList.BuildAutoTextList(PrivateList IsNot Nothing, PrivateList, True, False, "", True, Url, False)
        Finally
            Settings.DefaultCredentials = OldDefault
            Settings.CustomSharepointCredentials = OldCustom
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' WaitForExit after Kill makes sure the process is gone before the next test starts
        ' another server.
        Server.Kill()
        Server.WaitForExit()
    End Sub
End Class
