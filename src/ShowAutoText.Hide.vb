Partial Module ShowAutoText

    ''' <summary>
    ''' Moves the popup off screen as frmMain.HideMe does and stops a slide still running. Nothing
    ''' counts as shown any more, the next list of matches is built afresh, and the next popup
    ''' slides in again.
    ''' </summary>
    Sub HideAutoText()
        If SlideFadeTimer IsNot Nothing Then SlideFadeTimer.Enabled = False
        frmMain.HideMe()
        ShownAutoText = Nothing
        PreviousLastWord = Nothing
        PreviousMyPoint = Nothing
    End Sub

End Module
