Imports Microsoft.Win32

Module ProductCheckCommonFunctions

    ''' <summary>
    ''' True when a product key stored by ProductCheckForm.CreateRegistryEntries is still accepted
    ''' by the web service.
    ''' </summary>
    Public Function CheckProductKey(ByVal ProductName As String) As Boolean

        Dim ProductKey As String = ""
        Return CheckAndGetRegistryProductKey(ProductName, ProductKey) AndAlso CheckWebServiceProductKey(ProductName, ProductKey)

    End Function

    ''' <summary>
    ''' Reads the ProductKey value under HKLM\Software\1234 LanraRix\ProductName. ProductKey is set
    ''' only when the value exists.
    ''' </summary>
    Public Function CheckAndGetRegistryProductKey(ByVal ProductName As String, ByRef ProductKey As String) As Boolean

        Dim curProduct As RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("Software\1234 LanraRix\" & ProductName, False)
        If curProduct Is Nothing Then Return False

        Dim StoredKey As Object = curProduct.GetValue("ProductKey")
        curProduct.Close()
        If StoredKey Is Nothing Then Return False

        ProductKey = CStr(StoredKey)
        Return True

    End Function

    ''' <summary>
    ''' Only the exact reply "True" counts. A failed call (no connection, server fault) is False.
    ''' </summary>
    Public Function CheckWebServiceProductKey(ByVal ProductName As String, ByVal ProductKey As String) As Boolean

        Try
            Dim WS As New Activation.services
            Return WS.CheckProductKey("<SERVICE_PASSWORD>", ProductName, "Check", ProductKey) = "True"
        Catch ex As Exception
            Debug.WriteLine("No Internet Connection")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The name of the trial value directly under HKLM\Software, for example "AutoTextMe 2.3.0"
    ''' for product "AutoTextMe" and version "2.3.0". Each version gets its own trial.
    ''' </summary>
    Public Function GetRegistryKeyNameTrial(ByVal ProductName As String, ByVal Version As String) As String

        Return ProductName & " " & Version

    End Function

    ''' <summary>
    ''' 30 while no trial value exists. Otherwise 30 less the days since the start date that
    ''' SetRegistryTrial hid in the value ("**3*27**0***0*09*1**" holds year 2031, month 07, day 09;
    ''' each "*" is a random digit), counted to today on the local clock. A value that holds no
    ''' date returns -1, so the trial counts as run out.
    ''' </summary>
    Public Function GetDaysLeftTrial(ByVal ProductName As String, ByVal Version As String) As Integer

        Dim Value As String = CStr(My.Computer.Registry.LocalMachine.OpenSubKey("Software", False).GetValue(GetRegistryKeyNameTrial(ProductName, Version)))
        If Value Is Nothing Then Return 30

        Dim StartDate As Date
        If Value.Length <> 20 OrElse Not Date.TryParseExact(Value(4) & Value(12) & Value(2) & Value(17) & Value(14) & Value(5) & Value(8) & Value(15), _
                                                                 "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, StartDate) Then
            Return -1
        End If

        Return 30 - (Date.Today - StartDate).Days

    End Function

End Module
