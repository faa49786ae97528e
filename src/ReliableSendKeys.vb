' PLACEHOLDER (to be replaced)
Module ReliableSendKeys
    Sub MySendKey(ByVal Key As Integer, ByVal Modifier As Integer)
    End Sub
End Module
