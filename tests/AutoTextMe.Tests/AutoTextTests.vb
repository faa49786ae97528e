Imports StandIn = Launcher.Launcher

''' <summary>
''' Job 5: keys reach LastWord's hook as the launcher types them through the Windows stand-in
''' (libuser32.so, found on LD_LIBRARY_PATH); the popup is frmMain, the insertion goes into the
''' stand-in's foreground text.
''' </summary>
Public Class AutoTextTests
    Implements IDisposable

    Private ReadOnly Folder As New ListFolder
    Private ReadOnly Popup As Global.AutoTextMe.frmMain = Global.AutoTextMe.My.MyProject.Forms.frmMain
    Private ReadOnly Settings As Global.AutoTextMe.My.MySettings = Global.AutoTextMe.My.MySettings.Default

    Public Sub New()
        AutoTextList.BuildAutoTextList(True, Folder.WriteList("private.atml", {"brb", "be right back"}, {"addr", "1 Main Street"}, {"addr", "PO Box 7"}), False, False, "", False, "", False)
        LastWord.LastWordHook()
        StandIn.TypeKeys(" ")
    End Sub

    <Fact>
    Public Sub CodeShowsItsTextAndEnterReplacesIt()
        Dim Before As String = StandIn.ForegroundText()
        StandIn.TypeKeys("brb")
        Assert.True(ShowAutoText.IsAutoTextShown())
        Assert.Equal("be right back", Popup.lblSingleText.Text)

        StandIn.TypeKeys("{ENTER}")
        Assert.Equal(Before & "be right back", StandIn.ForegroundText())
        Assert.False(ShowAutoText.IsAutoTextShown())
        Assert.Equal("", LastWord.GetTheLastWord())
    End Sub

    <Fact>
    Public Sub KeyThatEndsTheWordHidesThePopupAndBackspaceTakesOffALetter()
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

        Settings.CaseSensitive = False
        StandIn.TypeKeys(" BRB")
        Assert.Equal("BRB", LastWord.GetTheLastWord())
        Assert.True(ShowAutoText.IsAutoTextShown())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        StandIn.TypeKeys(" ")
        LastWord.LastWordUnhook()
        Settings.Reload()
        Folder.Dispose()
    End Sub
End Class
