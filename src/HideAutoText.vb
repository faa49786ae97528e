' PLACEHOLDER (to be replaced)
Partial Module ShowAutoText
    Sub HideAutoText()
    End Sub
End Module
