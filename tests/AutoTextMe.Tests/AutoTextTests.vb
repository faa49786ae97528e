Imports StandIn = Launcher.Launcher

''' <summary>
''' Job 5: keys reach LastWord's hook as the launcher types them through the Windows stand-in
''' (libuser32.so, found on LD_LIBRARY_PATH); the popup is frmMain, the insertion goes into the
''' stand-in's foreground text.
''' </summary>
Public Class AutoTextTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for every test and disposes it afterwards, so the constructor and
    ''' Dispose frame each test.
    ''' </summary>
    Private ReadOnly Folder As New ListFolder
    Private ReadOnly Popup As Global.AutoTextMe.frmMain = Global.AutoTextMe.My.MyProject.Forms.frmMain
    ''' <summary>
    ''' Dispose calls Reload, which drops the in-memory CaseSensitive changes the case test makes.
    ''' </summary>
    Private ReadOnly Settings As Global.AutoTextMe.My.MySettings = Global.AutoTextMe.My.MySettings.Default
    Private Declare Function StandIn_Attached Lib "user32" () As Integer
    Private Declare Sub StandIn_Close Lib "user32" (ByVal Closed As Integer)

    Public Sub New()
        ' Two entries share the code addr, which the Down test needs; the shared list is off.
        AutoTextList.BuildAutoTextList(True, Folder.WriteList("private.atml", {"brb", "be right back"}, {"addr", "1 Main Street"}, {"addr", "PO Box 7"}), False, False, "", False, "", False)
        LastWord.LastWordHook()
        ' A space ends any leftover word, so each test types onto an empty last word.
        StandIn.TypeKeys(" ")
    End Sub

    <Fact>
    Public Sub CodeShowsItsTextAndEnterReplacesIt()
        Dim Before As String = StandIn.ForegroundText()
        StandIn.TypeKeys("brb")
        Assert.True(ShowAutoText.IsAutoTextShown())
        Assert.Equal("be right back", Popup.lblSingleText.Text)
        Assert.Equal(0, StandIn_Attached())

        StandIn.TypeKeys("{ENTER}")
        ' The typed brb is gone: the insertion deletes the code before adding its text.
        Assert.Equal(Before & "be right back", StandIn.ForegroundText())
        Assert.False(ShowAutoText.IsAutoTextShown())
        Assert.Equal("", LastWord.GetTheLastWord())
    End Sub

    <Fact>
    Public Sub KeyThatEndsTheWordHidesThePopupAndBackspaceTakesOffALetter()
        ' The x continues the word, so brbx matches nothing; Backspace brings back brb, while the
        ' full stop ends the word.
        StandIn.TypeKeys("brbx")
        Assert.False(ShowAutoText.IsAutoTextShown())
        StandIn.TypeKeys("{BACKSPACE}")
        Assert.True(ShowAutoText.IsAutoTextShown())
        StandIn.TypeKeys(".")
        Assert.False(ShowAutoText.IsAutoTextShown())
        Assert.Equal("", LastWord.GetTheLastWord())
    End Sub

    <Fact>
    Public Sub DownPicksTheNextOfSeveralMatches()
        Dim Before As String = StandIn.ForegroundText()
        StandIn.TypeKeys("addr")
        ' The entries appear in file order, and the first one's text shows first.
        Assert.Equal({"addr", "addr"}, Popup.lsbMultiple.Items.Cast(Of String)())
        Assert.Equal("1 Main Street", Popup.lblMultipleText.Text)

        StandIn.TypeKeys("{DOWN}")
        Assert.Equal("PO Box 7", Popup.lblMultipleText.Text)
        StandIn.TypeKeys("{ENTER}")
        Assert.Equal(Before & "PO Box 7", StandIn.ForegroundText())
    End Sub

    ''' <summary>Shift and Caps Lock give the word's case; CaseSensitive decides whether it counts.</summary>
    <Fact>
    Public Sub CaseOfTheWordCountsOnlyWhenCaseSensitive()
        Settings.CaseSensitive = True
        StandIn.TypeKeys("BRB")
        Assert.False(ShowAutoText.IsAutoTextShown())
        StandIn.TypeKeys("{CAPSLOCK} brb{CAPSLOCK}")
        Assert.True(ShowAutoText.IsAutoTextShown())

        ' The last word keeps the typed case, yet BRB still matches brb.
        Settings.CaseSensitive = False
        StandIn.TypeKeys(" BRB")
        Assert.Equal("BRB", LastWord.GetTheLastWord())
        Assert.True(ShowAutoText.IsAutoTextShown())
    End Sub

    ''' <summary>Deleting the code stops, and nothing is pasted, once the window closes and can't take the focus back.</summary>
    <Fact>
    Public Sub InsertionStopsWhenTheWindowClosesWhileTheCodeIsDeleted()
        Dim Result As Object = Nothing
        ' Ten million characters make the deletion last long enough for the close, 100 ms later,
        ' to land during it; a background thread can't keep the process alive if the insertion
        ' hangs.
        Dim Inserting As New Threading.Thread(Sub() Result = CommonFunctions.InsertAnAutoText({{New String("x"c, 10000000), "text"}}, True)) With {.IsBackground = True}
        Inserting.Start()
        Threading.Thread.Sleep(100)
        StandIn_Close(1)
        Try
            Assert.True(Inserting.Join(5000))
            Assert.False(Result)
        Finally
            ' Undoes StandIn_Close(1) even when an assertion fails, so later tests run normally.
            StandIn_Close(0)
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ends any unfinished word before the hook goes.
        StandIn.TypeKeys(" ")
        LastWord.LastWordUnhook()
        Settings.Reload()
        Folder.Dispose()
    End Sub
End Class
