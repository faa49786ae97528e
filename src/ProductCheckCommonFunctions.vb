' PLACEHOLDER (to be replaced)
Module ProductCheckCommonFunctions
    Function CheckProductKey(ByVal ProductName As String) As Boolean
        Return False
    End Function
    Function CheckAndGetRegistryProductKey(ByVal ProductName As String, ByRef ProductKey As String) As Boolean
        Return False
    End Function
    Function CheckWebServiceProductKey(ByVal ProductName As String, ByVal ProductKey As String) As Boolean
        Return False
    End Function
    Function GetRegistryKeyNameTrial(ByVal ProductName As String, ByVal Version As String) As String
        Return ProductName & Version
    End Function
    Function GetDaysLeftTrial(ByVal ProductName As String, ByVal Version As String) As Integer
        Return 30
    End Function
End Module
