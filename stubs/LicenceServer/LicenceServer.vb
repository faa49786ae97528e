' Stands in for the vendor's licence and update web service (Activation.services in AutoTextMe):
' a SOAP server on 127.0.0.1 that refuses every product key, gives its own clock's date, records
' started trials and tells whether a version is older than the newest one it was started with.
' Usage: mono LicenceServer.exe <port> <newestVersion>; serves http://127.0.0.1:<port>/services.asmx
Imports System
Imports System.Collections.Generic
Imports System.Net
Imports System.Xml.Linq

Module LicenceServer

    Private ReadOnly Ns As XNamespace = "http://activate.vendor.example"
    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly Xsi As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"
    Private ReadOnly Xsd As XNamespace = "http://www.w3.org/2001/XMLSchema"
    Private ReadOnly TrialProducts As New List(Of String)
    Private NewestVersion As Version

    Sub Main(ByVal Args As String())
        NewestVersion = New Version(Args(1))
        Dim Listener As New HttpListener
        Listener.Prefixes.Add("http://127.0.0.1:" & Args(0) & "/")
        Listener.Start()
        Console.WriteLine("Licence stand-in listening on http://127.0.0.1:" & Args(0) & "/services.asmx, newest version " & NewestVersion.ToString())
        Do
            Dim Context As HttpListenerContext = Listener.GetContext()
            Dim Operation As XElement = XDocument.Load(Context.Request.InputStream).Root.Element(Soap + "Body").Elements().First()
            Dim Result As String = Answer(Operation.Name.LocalName, Operation)
            If Result Is Nothing Then
                Context.Response.StatusCode = 400
            Else
                Dim Reply As New XDocument(New XElement(Soap + "Envelope",
                    New XAttribute(XNamespace.Xmlns + "soap", Soap), New XAttribute(XNamespace.Xmlns + "xsi", Xsi), New XAttribute(XNamespace.Xmlns + "xsd", Xsd),
                    New XElement(Soap + "Body", New XElement(Ns + (Operation.Name.LocalName & "Response"),
                        New XElement(Ns + (Operation.Name.LocalName & "Result"), New XAttribute(Xsi + "type", "xsd:string"), Result)))))
                Context.Response.ContentType = "text/xml; charset=utf-8"
                Reply.Save(Context.Response.OutputStream)
            End If
            Context.Response.Close()
        Loop
    End Sub

    ''' <summary>The reply to one operation, or Nothing for an operation the service lacks.</summary>
    Private Function Answer(ByVal Name As String, ByVal Operation As XElement) As String
        Select Case Name
            Case "CheckProductKey", "Increment", "Decrement"
                Return "False"
            Case "ConnectionCheck"
                Return "True"
            Case "GetMonth"
                Return Date.Today.Month.ToString()
            Case "GetDay"
                Return Date.Today.Day.ToString()
            Case "GetYear"
                Return Date.Today.Year.ToString()
            Case "TrialStarted"
                TrialProducts.Add(CStr(Operation.Element(Ns + "AppName")))
                Console.WriteLine("Trial started: " & TrialProducts.Last())
                Return "True"
            Case "NeedsUpdate"
                Return If(New Version(CStr(Operation.Element(Ns + "Version"))) < NewestVersion, "Yes", "No")
        End Select
        Return Nothing
    End Function

End Module
