' Stands in for a SharePoint site holding the list AutoTextMe: a server on 127.0.0.1 that answers
' the Lists web service's GetListItems on <site>/_vti_bin/lists.asmx and serves the list page
' <site>/Lists/AutoTextMe/AllItems.aspx, both from a data file read at each request (UTF-8, one
' row per line: Title, a tab, then the text as the rich-text HTML SharePoint keeps). Started with a
' user and password it asks for them with HTTP Basic and refuses every request without them.
' Usage: mono SharePointServer.exe <port> <site path, e.g. /sites/team> <data file> [DOMAIN\user password]
Imports System
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Text
Imports System.Xml.Linq

Module SharePointServer

    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly ListsNs As XNamespace = "http://schemas.microsoft.com/sharepoint/soap/"
    Private ReadOnly Rs As XNamespace = "urn:schemas-microsoft-com:rowset"
    Private ReadOnly Z As XNamespace = "#RowsetSchema"
    Private DataFile As String

    Sub Main(ByVal Args As String())
        Dim Site As String = Args(1).TrimEnd("/"c)
        DataFile = Args(2)
        Dim Listener As New HttpListener
        Listener.Prefixes.Add("http://127.0.0.1:" & Args(0) & "/")
        Listener.Start()
        Console.WriteLine("SharePoint stand-in: site http://127.0.0.1:" & Args(0) & Site & If(Args.Length > 4, ", user " & Args(3), ""))
        Do
            Dim Context As HttpListenerContext = Listener.GetContext()
            Dim Path As String = Context.Request.Url.AbsolutePath
            Dim Reply As String = Nothing
            If Args.Length > 4 AndAlso Not Authorized(Context.Request.Headers("Authorization"), Args(3), Args(4)) Then
                Context.Response.StatusCode = 401
                Context.Response.AddHeader("WWW-Authenticate", "Basic realm=""127.0.0.1""")
            ElseIf Path.Equals(Site & "/_vti_bin/lists.asmx", StringComparison.OrdinalIgnoreCase) AndAlso Context.Request.HttpMethod = "POST" Then
                Reply = ListItems(Context)
            ElseIf Path.Equals(Site & "/Lists/AutoTextMe/AllItems.aspx", StringComparison.OrdinalIgnoreCase) Then
                Context.Response.ContentType = "text/html; charset=utf-8"
                Reply = "<html><head><title>AutoTextMe - All Items</title></head><body><h1>AutoTextMe</h1><table border=""1""><tr><th>Title</th><th>Text</th></tr>" &
                    String.Concat(Rows().Select(Function(Row) "<tr><td>" & WebUtility.HtmlEncode(Row(0)) & "</td><td>" & Row(1) & "</td></tr>")) & "</table></body></html>"
            Else
                Context.Response.StatusCode = 404
            End If
            If Reply IsNot Nothing Then
                Dim Bytes As Byte() = Encoding.UTF8.GetBytes(Reply)
                Context.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
            End If
            Context.Response.Close()
        Loop
    End Sub

    ''' <summary>
    ''' Basic credentials name the user as DOMAIN\user, or as the bare user name for the user's own
    ''' (default) domain; names compare without case, the password exactly.
    ''' </summary>
    Private Function Authorized(ByVal Header As String, ByVal User As String, ByVal Password As String) As Boolean
        If Header Is Nothing OrElse Not Header.StartsWith("Basic ", StringComparison.OrdinalIgnoreCase) Then Return False
        Dim Pair As String = Encoding.UTF8.GetString(Convert.FromBase64String(Header.Substring(6).Trim()))
        Dim Name As String = Pair.Substring(0, Math.Max(Pair.IndexOf(":"c), 0))
        Return Pair.Substring(Name.Length + 1) = Password AndAlso
            (Name.Equals(User, StringComparison.OrdinalIgnoreCase) OrElse Name.Equals(User.Substring(User.IndexOf("\"c) + 1), StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' Answers GetListItems for the list AutoTextMe with every row as a z:row carrying ows_Title and
    ''' ows_Text; any other operation or list gets a SOAP fault.
    ''' </summary>
    Private Function ListItems(ByVal Context As HttpListenerContext) As String
        Dim Operation As XElement = XDocument.Load(Context.Request.InputStream).Root.Element(Soap + "Body").Elements().First()
        Dim Body As XElement
        Context.Response.ContentType = "text/xml; charset=utf-8"
        If Operation.Name <> ListsNs + "GetListItems" OrElse Not String.Equals(CStr(Operation.Element(ListsNs + "listName")), "AutoTextMe", StringComparison.OrdinalIgnoreCase) Then
            Context.Response.StatusCode = 500
            Body = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", "List does not exist."))
        Else
            Dim Data As New XElement(Rs + "data", Rows().Select(Function(Row) New XElement(Z + "row", New XAttribute("ows_Title", Row(0)), New XAttribute("ows_Text", Row(1)))))
            Data.SetAttributeValue("ItemCount", Data.Elements().Count())
            Body = New XElement(ListsNs + "GetListItemsResponse", New XElement(ListsNs + "GetListItemsResult",
                New XElement(ListsNs + "listitems",
                    New XAttribute(XNamespace.Xmlns + "s", "uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882"), New XAttribute(XNamespace.Xmlns + "dt", "uuid:C2F41010-65B3-11d1-A29F-00AA00C14882"),
                    New XAttribute(XNamespace.Xmlns + "rs", Rs), New XAttribute(XNamespace.Xmlns + "z", Z), Data)))
        End If
        Return New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap), New XElement(Soap + "Body", Body)).ToString(SaveOptions.DisableFormatting)
    End Function

    ''' <summary>The data file's rows as Title and Text; blank lines are skipped.</summary>
    Private Function Rows() As String()()
        Return File.ReadAllLines(DataFile, Encoding.UTF8).Where(Function(Line) Line.Trim() <> "").Select(Function(Line) Line.Split({ControlChars.Tab}, 2)).ToArray()
    End Function

End Module
