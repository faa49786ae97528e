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
            ' CreateRow adds addr after brb, yet the expected file lists addr first, so the saved
            ' order isn't the order of adding; the & comes out escaped as &amp;.
            Form.CreateRow("addr", "1 Main & Co", "Mail")
            Form.cmdSave.PerformClick()

            Assert.Equal(ListXml({"addr", "1 Main &amp; Co", "Mail"}, {"brb", "be right back", "Chat"}), File.ReadAllText(List))
            Assert.False(Form.Visible)
        End Using
        ' Returns the settings to their defaults for the next test.
        App.MySettings.Default.Reset()
    End Sub

    <Fact>
    Public Sub SaveIsRefusedAndReloadsWhileLockedOrChangedSinceLoading()
        Using Folder As New ListFolder, Boxes As New MessageBoxCatcher
            Dim List As String = EditList(Folder)
            Dim Form = App.MyProject.Forms.frmEditList
            Dim Saved As String = File.ReadAllText(List)
            ' An atml.temp file beside the list marks it as being updated: the save is refused
            ' with a message and the grid reloads from the file, dropping the unsaved addr row.
            File.WriteAllText(Path.Combine(Folder.Path, "atml.temp"), "")
            Form.CreateRow("addr", "1 Main Street")
            Form.cmdSave.PerformClick()
            Assert.StartsWith("A temporary file that is used for updating your AutoTextMe list already exists.", Boxes.Texts.Last())
            Assert.Equal(1, Form.DataGridView.Rows.Count)

            File.Delete(Path.Combine(Folder.Path, "atml.temp"))
            ' A write time a minute ahead makes the file look changed since loading: the save is
            ' refused again, the grid is reloaded, and the file text is untouched.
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

    ''' <summary>A reload that stops at an entry in another order leaves the grid partly filled, which no save may write over the list.</summary>
    <Fact>
    Public Sub PartlyLoadedListIsNotSaved()
        Using Folder As New ListFolder, Boxes As New MessageBoxCatcher
            Dim List As String = EditList(Folder)
            Dim Form = App.MyProject.Forms.frmEditList
            ' An empty Code_Group before the second entry's Code puts its elements in another
            ' order, so loading stops there and returns False; a later save, even with a new row,
            ' must leave this text as it is.
            Dim Broken As String = File.ReadAllText(Folder.WriteList("my.atml", {"brb", "be right back"}, {"sig", "Kind regards"})).Replace("<Code>sig</Code>", "<Code_Group /><Code>sig</Code>")
            File.WriteAllText(List, Broken)
            Assert.False(Form.LoadAutoTextMeList(List))
            Form.CreateRow("addr", "1 Main Street")
            Form.cmdSave.PerformClick()
            Assert.Equal(Broken, File.ReadAllText(List))
            Form.Close()
        End Using
        App.MySettings.Default.Reset()
    End Sub

    <Fact>
    Public Sub ImportAddsTheCopiedRowsOrReportsAnInvalidClipboard()
        Using Folder As New ListFolder, Boxes As New MessageBoxCatcher
            Dim List As String = EditList(Folder)
            Dim Form = App.MyProject.Forms.frmEditList
            ' Cells are split by tabs and rows by CRLF; the addr row lacks a third cell and gets
            ' an empty group. Import saves at once, and the file comes out as addr, brb, sig.
            Clipboard.SetText("sig" & vbTab & "Kind regards" & vbTab & "Mail" & vbCrLf & "addr" & vbTab & "1 Main Street" & vbCrLf)
            Form.cmdImport.PerformClick()
            Assert.Equal(ListXml({"addr", "1 Main Street", ""}, {"brb", "be right back", "Chat"}, {"sig", "Kind regards", "Mail"}), File.ReadAllText(List))

            ' Text without tabs is refused, and the three rows stay.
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
        ' Loading must succeed before Show; the path is returned with backslashes, as the window
        ' holds it.
        Assert.True(App.MyProject.Forms.frmEditList.LoadAutoTextMeList(List))
        App.MyProject.Forms.frmEditList.Show()
        Return List
    End Function

    ''' <summary>The list file the Edit list window writes for these rows.</summary>
    Private Function ListXml(ByVal ParamArray Rows As String()()) As String
        ' The exact text: a declaration without encoding, LF line ends, tab indents and one
        ' AutoText element per row. Row(1) goes in as given, so callers pass it already escaped.
        Return "<?xml version=""1.0""?>" & vbLf & "<AutoTextMe_List>" & vbLf &
            String.Concat(Rows.Select(Function(Row) vbTab & "<AutoText>" & vbLf & vbTab & vbTab & "<Code>" & Row(0) & "</Code>" & vbLf & vbTab & vbTab & "<Code_Text>" & Row(1) & "</Code_Text>" & vbLf & vbTab & vbTab & "<Code_Group>" & Row(2) & "</Code_Group>" & vbLf & vbTab & "</AutoText>" & vbLf)) &
            "</AutoTextMe_List>" & vbLf
    End Function
End Class

''' <summary>
''' Job 9: Preferences stores its controls in My.Settings on OK once the sources load, and
''' Restore Defaults resets the settings other than the sources.
''' </summary>
Public Class PreferencesTests

    <Fact>
    Public Sub OkStoresTheControlsOnlyWhenTheSourcesLoad()
        ' RunKeyKept puts the Run key back afterwards, since AutoStart writes to it.
        Using Folder As New ListFolder, Boxes As New MessageBoxCatcher, Run As New RunKeyKept
            Dim Form = App.MyProject.Forms.frmPreferences
            Form.Show()
            Form.chkPrivate.Checked = True
            ' For a path that doesn't exist, OK shows one message, keeps the window open and
            ' stores nothing.
            Form.txtPrivate.Text = Path.Combine(Folder.Path, "none.atml")
            Form.cmdOK.PerformClick()
            Assert.Equal({"The location of your AutoTextMe list couldn't be found.  "}, Boxes.Texts)
            Assert.True(Form.Visible)
            Assert.False(App.MySettings.Default.PrivateList)

            ' With a list that loads, each control gets a value, and the arrays below pair each
            ' one with its setting in the same order.
            Dim List As String = Folder.WriteList("my.atml", {"brb", "be right back"})
            Form.txtPrivate.Text = List
            Form.radFull.Checked = True
            Form.cmbNotifyColor.SelectedItem = "Blue"
            Form.trkNotifyOpacity.Value = 60
            Form.chkAskExit.Checked = False
            Form.cmbDoubleClickAction.SelectedItem = "Edit Private List"
            Form.chkSpaceEnter.Checked = True
            Form.cmbSlideFade.SelectedItem = "Up"
            Form.chkAutoStart.Checked = True
            Form.cmdOK.PerformClick()
            With App.MySettings.Default
                Assert.Equal(New Object() {True, List, "Full", "Blue", 60, False, "Edit Private List", True, "Up", True},
                             New Object() {.PrivateList, .PrivateAutoTextMeLocation, .NotifyType, .NotifyColor, .NotifyOpacity, .AskExit, .DoubleClickAction, .SpaceEnter, .SlideFade, .AutoStart})
            End With
            ' AutoStart puts the executable's path in the current user's Run key.
            Assert.Equal(Application.ExecutablePath, Registry.GetValue("HKEY_CURRENT_USER\" & RunKeyKept.RunKey, "AutoTextMe", Nothing))
            Assert.False(Form.Visible)
        End Using
        App.MySettings.Default.Reset()
    End Sub

    <Fact>
    Public Sub RestoreDefaultsKeepsTheSourcesAndOkKeepsTheDoubleClickAction()
        ' Non-default values go in first, so the check after OK shows which ones Restore Defaults
        ' reset and that the list location stayed.
        Using Boxes As New MessageBoxCatcher, Run As New RunKeyKept
            With App.MySettings.Default
                .DoubleClickAction = "Edit Shared List"
                .NotifyColor = "Red"
                .AskExit = False
                .SlideFade = "None"
                .PrivateAutoTextMeLocation = "kept.atml"
            End With
            Dim Form = App.MyProject.Forms.frmPreferences
            Form.Show()
            Form.TabControl1.SelectedTab = Form.TabPage3
            Form.cmdDefaults.PerformClick()
            ' The combo box shows the default before OK saves anything.
            Assert.Equal("Enable/Disable", Form.cmbDoubleClickAction.SelectedItem)
            Form.cmdOK.PerformClick()
            With App.MySettings.Default
                ' Enable/Disable, Green, True and Left are the values these settings return to.
                Assert.Equal(New Object() {"Enable/Disable", "Green", True, "Left", "kept.atml"}, New Object() {.DoubleClickAction, .NotifyColor, .AskExit, .SlideFade, .PrivateAutoTextMeLocation})
            End With
        End Using
        App.MySettings.Default.Reset()
    End Sub
End Class

''' <summary>
''' Job 12: the tray icon's Enable/Disable item and double click switch the program off and on,
''' its menu enables the Edit List items by the settings, and Help Topics opens the help file.
''' </summary>
Public Class TrayIconTests

    <Fact>
    Public Sub EnableDisableAndDoubleClickSwitchTheIcon()
        Using Boxes As New MessageBoxCatcher
            Dim Form = App.MyProject.Forms.frmMain
            ' Disabling sets the private Disabled field and swaps in the crossed icon; icons are
            ' compared by saved bytes, since Icon objects don't compare by content.
            Form.EnableDisableToolStripMenuItem.PerformClick()
            Assert.True(Member(Form, "Disabled"))
            Assert.Equal(IconBytes(AutoTextMe.My.Resources.Task_Icon_Crossed), IconBytes(Form.NotifyIcon.Icon))

            ' A left double click through the private handler turns the program back on, with the
            ' plain icon.
            Member(Form, "NotifyIcon_MouseDoubleClick", Nothing, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
            Assert.False(Member(Form, "Disabled"))
            Assert.Equal(IconBytes(AutoTextMe.My.Resources.Task_Icon), IconBytes(Form.NotifyIcon.Icon))
        End Using
    End Sub

    <Fact>
    Public Sub MenuEnablesTheEditListItemsBySettings()
        Dim Form = App.MyProject.Forms.frmMain
        App.MySettings.Default.PrivateList = True
        ' The private Opening handler, run directly, enables each Edit List item by its own
        ' setting: PrivateList for the private one, SharedList for the shared one.
        Member(Form, "cmsNotifyIcon_Opening", Nothing, New CancelEventArgs)
        Assert.Equal({True, False}, {Form.PrivateListToolStripMenuItem.Enabled, Form.SharedListToolStripMenuItem.Enabled})

        App.MySettings.Default.PrivateList = False
        App.MySettings.Default.SharedList = True
        Member(Form, "cmsNotifyIcon_Opening", Nothing, New CancelEventArgs)
        Assert.Equal({False, True}, {Form.PrivateListToolStripMenuItem.Enabled, Form.SharedListToolStripMenuItem.Enabled})
        App.MySettings.Default.Reset()
    End Sub

    ''' <summary>Help Topics opens the help file that the build puts beside the program, through the shell.</summary>
    <Fact>
    Public Sub HelpTopicsOpensTheBuiltHelpFile()
        Dim TestHost As String() = Environment.GetCommandLineArgs()
        Dim Program As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AutoTextMe.exe")
        ' The command line the program reads now names the built executable in the test output
        ' folder, beside which the help file is expected.
        Launcher.Launcher.CommandLine(Program)
        Try
            Using Shell As New XdgOpenRecorder, Boxes As New MessageBoxCatcher
                App.MyProject.Forms.frmMain.HelpTopicsToolStripMenuItem.PerformClick()
                Assert.Empty(Boxes.Texts)
                ' Single requires exactly one path to have gone to the shell, and the empty Boxes
                ' shows no error came up.
                Dim HelpFile As String = Shell.WaitFor(1).Single()
                Assert.Equal(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AutoTextMeHelpTopics.chm"), HelpFile)
                Assert.True(File.Exists(HelpFile))
            End Using
        Finally
            Launcher.Launcher.CommandLine(TestHost) 'the test host's own command line again, also when an assertion fails
        End Try
    End Sub

    ''' <summary>Reads a private field, or runs a private method with the arguments given.</summary>
    Private Function Member(ByVal Form As Object, ByVal Name As String, ByVal ParamArray Args As Object()) As Object
        ' With no arguments after the name a field is read, otherwise a method runs, so a
        ' parameterless method can't be called this way; an unknown name makes GetField or
        ' GetMethod return Nothing and the call throw.
        If Args.Length = 0 Then Return Form.GetType().GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form)
        Return Form.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, Args)
    End Function

    Private Function IconBytes(ByVal TheIcon As Drawing.Icon) As Byte()
        Using Stream As New MemoryStream
            TheIcon.Save(Stream)
            Return Stream.ToArray()
        End Using
    End Function
End Class

''' <summary>
''' Keeps the current user's Run key as the test found it. The key is made for the test when
''' missing, as Windows always has it, and removed again afterwards.
''' </summary>
Friend Class RunKeyKept
    Implements IDisposable

    Public Const RunKey As String = "Software\Microsoft\Windows\CurrentVersion\Run"
    Private ReadOnly Created As String
    Private ReadOnly Value As Object

    Public Sub New()
        ' Finds the shallowest missing key on the path: Created takes the first i parts, the loop
        ' exits at the first one that can't be opened, and Created is reset to Nothing for each
        ' that exists. If Software\Microsoft exists but Software\Microsoft\Windows doesn't,
        ' Created ends as the latter; if all exist, it is Nothing.
        Dim Names As String() = RunKey.Split("\"c)
        For i = 1 To Names.Length
            Created = String.Join("\", Names, 0, i)
            If Registry.CurrentUser.OpenSubKey(Created) Is Nothing Then Exit For
            Created = Nothing
        Next
        ' CreateSubKey makes every missing level; the value reads Nothing when none is stored.
        Dim Key As RegistryKey = Registry.CurrentUser.CreateSubKey(RunKey)
        Value = Key.GetValue("AutoTextMe")
        Key.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' When the test made part of the path, deleting from its shallowest made key removes all
        ' of it.
        If Created IsNot Nothing Then
            Registry.CurrentUser.DeleteSubKeyTree(Created)
            Return
        End If
        Using Key As RegistryKey = Registry.CurrentUser.OpenSubKey(RunKey, True)
            ' Otherwise the old value comes back, or a value added during the test is removed; the
            ' GetValue check keeps DeleteValue from throwing when none was added.
            If Value IsNot Nothing Then
                Key.SetValue("AutoTextMe", Value)
            ElseIf Key.GetValue("AutoTextMe") IsNot Nothing Then
                Key.DeleteValue("AutoTextMe")
            End If
        End Using
    End Sub
End Class
