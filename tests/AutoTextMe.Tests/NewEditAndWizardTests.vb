Imports System.Reflection

''' <summary>
''' Jobs 8 and 13: frmNewEdit changes frmEditList's grid and file; the wizard's Finish stores the
''' private list.
''' </summary>
Public Class NewEditAndWizardTests

    ''' <summary>The program's default form instances and settings, as its own code sees them.</summary>
    Private ReadOnly Forms As Global.AutoTextMe.My.MyProject.MyForms = Global.AutoTextMe.My.MyProject.Forms
    ''' <summary>
    ''' Reload reads stored values, which WizardFinish uses to see what Finish saved.
    ''' </summary>
    Private ReadOnly Settings As Global.AutoTextMe.My.MySettings = Global.AutoTextMe.My.MySettings.Default

    ''' <summary>
    ''' Calls frmEditList's private click handler, which shows frmNewEdit modally, and once
    ''' frmNewEdit is up types Code and Text, clicks OK, then Cancel in case OK refused.
    ''' </summary>
    Private Sub ClickWithNewEdit(ByVal Handler As String, ByVal Code As String, ByVal Text As String)
        ' The handler's modal dialog blocks Invoke, so a WinForms timer, whose Tick runs inside
        ' that dialog's message loop, does the typing; it stops at its first tick with the dialog
        ' visible so it acts once, and Cancel then closes a dialog whose OK refused, letting
        ' Invoke return.
        Using Ticker As New Timer With {.Interval = 50}
            AddHandler Ticker.Tick, Sub()
                                        If Not Forms.frmNewEdit.Visible Then Exit Sub
                                        Ticker.Stop()
                                        Forms.frmNewEdit.txtCode.Text = Code
                                        Forms.frmNewEdit.txtText.Text = Text
                                        Forms.frmNewEdit.cmdOK.PerformClick()
                                        Forms.frmNewEdit.cmdCancel.PerformClick()
                                    End Sub
            Ticker.Start()
            ' The sender is Nothing; Invoke returns only once the dialog has closed.
            GetType(frmEditList).GetMethod(Handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Forms.frmEditList, {Nothing, EventArgs.Empty})
        End Using
    End Sub

    <Fact>
    Public Sub NewAndEditChangeTheGridAndTheSavedFile()
        Using Folder As New ListFolder, Boxes As New MessageBoxCatcher
            Dim List = Folder.WriteList("private.atml", {"sig", "Kind regards", "Mail"})
            Assert.True(Forms.frmEditList.LoadAutoTextMeList(List))

            ClickWithNewEdit("cmdNew_Click", "brb", "be right back")
            ' Row 1 is sig: the new brb row sorts before it, as the expected rows show.
            Forms.frmEditList.DataGridView.Rows(1).Selected = True
            ClickWithNewEdit("cmdEdit_Click", "sig", "Best wishes")

            ' Each row becomes code|text|group; an empty group leaves the string ending in a bar.
            Dim Rows = Forms.frmEditList.DataGridView.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToArray()
            Assert.Equal({"brb|be right back|", "sig|Best wishes|Mail"}, Rows)
            Dim Saved = XDocument.Load(List).Root.Elements("AutoText").Select(Function(a) a.Element("Code").Value & "|" & a.Element("Code_Text").Value & "|" & a.Element("Code_Group").Value).ToArray()
            ' The file already matches the grid without a Save click, so New and Edit write it
            ' themselves.
            Assert.Equal(Rows, Saved)
            Assert.Empty(Boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub EmptyCodeIsRefused()
        Using Folder As New ListFolder, Boxes As New MessageBoxCatcher
            ' WriteList with no rows gives a list that loads empty; the blank code is refused with
            ' one message and no row is added.
            Assert.True(Forms.frmEditList.LoadAutoTextMeList(Folder.WriteList("private.atml")))
            ClickWithNewEdit("cmdNew_Click", "", "no code")
            Assert.Equal(0, Forms.frmEditList.DataGridView.Rows.Count)
            Assert.Equal({"Code field cannot be blank.  "}, Boxes.Texts)
        End Using
    End Sub

    <Fact>
    Public Sub WizardFinishStoresThePrivateList()
        Try
            Forms.frmWizard.Show()
            Forms.frmWizard.txtPrivate.Text = "C:\Lists\Mine.atml"
            Forms.frmWizard.cmdFinish.PerformClick()
            ' Reload reads the stored values back, so the checks show Finish saved them, not just
            ' set them in memory; the path need not exist.
            Settings.Reload()
            Assert.True(Settings.PrivateList)
            Assert.Equal("C:\Lists\Mine.atml", Settings.PrivateAutoTextMeLocation)
            Assert.False(Settings.RunTheWizard)
        Finally
            ' Reset runs in Finally so the wizard's settings don't reach later tests.
            Settings.Reset()
        End Try
    End Sub
End Class
