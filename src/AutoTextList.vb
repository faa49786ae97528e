' Builds the in-memory AutoText list, an N-by-3 string array holding code, text and group in each
' row. Rows come from a private XML list file, a shared XML list file or a SharePoint list, and
' the module also converts old database lists into the XML format. BuildAutoTextList clears the
' module-level array and then calls the loaders in a fixed order. Each loader reads its source
' into its own array and appends it through CommonFunctions.MergeLists, so rows from later sources
' follow earlier ones. Conversion reads the old table, writes an escaped XML file, and only then
' repoints the saved setting.
Imports System.Data.OleDb
Imports System.Web.Services

Module AutoTextList
    ''' <summary>
    ''' Holds rows of (code, text, group) in columns 0, 1 and 2. It is Nothing until a loader merges
    ''' rows, and it is reset to Nothing at the start of each build.
    ''' </summary>
    Private TheAutoTextList As String(,) = Nothing

    ''' <summary>
    ''' Returns the module's array reference itself, so callers see the array the builder filled.
    ''' The result is Nothing before any build, or when no source was enabled.
    ''' </summary>
    Function GetTheAutoTextList()
        Return TheAutoTextList
    End Function
#Region "Build the List"
    ''' <summary>
    ''' Returns True only when every enabled source loads. The private list is read first, then at
    ''' most one shared source: the shared XML file wins over SharePoint when both flags are set. On
    ''' the first failing source it closes the loading window and returns False, and TheAutoTextList
    ''' keeps whatever earlier sources merged.
    ''' </summary>
    Function BuildAutoTextList(ByVal PrivateAutoTextMe As Boolean, ByVal PrivateAutoTextMeLocation As String, ByVal SharedList As Boolean, ByVal SharedAutoTextMe As Boolean, ByVal SharedAutoTextMeLocation As String, ByVal SharedSharepoint As Boolean, ByVal SharedSharepointLocation As String, ByVal ShowLoad As Boolean)
        If ShowLoad = True Then CommonFunctions.ShowLoading("Reading from your AutoTextMe lists...")
        ' Cleared first so a rebuild does not append to the previous build's rows, since each
        ' loader merges onto the current value.
        TheAutoTextList = Nothing
        If PrivateAutoTextMe = True Then
            If AddFromAutoTextMeList(PrivateAutoTextMeLocation) = False Then
                ' Needed for the missing-file path, which returns False without closing the
                ' loading window itself.
                CloseLoading()
                Return False
            End If
        End If
        If SharedList = True Then
            If SharedAutoTextMe = True Then
                If AddFromAutoTextMeList(SharedAutoTextMeLocation) = False Then
                    CloseLoading()
                    Return False
                End If
            ElseIf SharedSharepoint = True Then
                If AddFromSharepointList(SharedSharepointLocation) = False Then
                    CloseLoading()
                    Return False
                End If
            End If
        End If
        CloseLoading()
        Return True
    End Function

    ''' <summary>
    ''' Reads the XML list in two passes. The first pass counts AutoText entries to size the array
    ''' and the second fills it. Both passes expect each entry to hold Code, Code_Text and
    ''' Code_Group in that order. Any read or parse error lands in the Catch, which closes both
    ''' readers, shows an error and returns False.
    ''' </summary>
    Private Function AddFromAutoTextMeList(ByVal MyListPath As String)
        Dim SizeReader As Xml.XmlTextReader = Nothing, MyReader As Xml.XmlTextReader = Nothing
        Try
            If System.IO.File.Exists(MyListPath) = False Then
                MsgBox("The location of your AutoTextMe list couldn't be found.  ", MsgBoxStyle.Critical, "Error")
                Return False
            End If
            'get size of the xml
            Dim MatrixSize As Integer = 0
            SizeReader = New Xml.XmlTextReader(MyListPath)
            ' With no resolver, external resources referenced by the file are not fetched.
            SizeReader.XmlResolver = Nothing
            ' Whitespace nodes are dropped so each Read lands on an element or end tag, which the
            ' fixed sequence of reads below relies on.
            SizeReader.WhitespaceHandling = Xml.WhitespaceHandling.None
            SizeReader.Read() 'skip past the ?xml
            SizeReader.Read() 'skip past AutoTextMe_List
            ' Each pass of the loop reads one node. On an AutoText start tag, the three child
            ' elements are read, leaving the reader on the </AutoText> end tag. The next Read then
            ' reaches either the next AutoText or the root's end tag.
            While SizeReader.EOF = False 'read the whole file
                SizeReader.Read()
                ' IsStartElement is False on the closing AutoTextMe_List tag, which ends the
                ' count. A list with no entries gives a size of 0.
                If SizeReader.IsStartElement() = False Then Exit While
                SizeReader.Read() 'skip past AutoText
                SizeReader.ReadElementString("Code")
                SizeReader.ReadElementString("Code_Text")
                SizeReader.ReadElementString("Code_Group")
                MatrixSize = MatrixSize + 1
            End While
            SizeReader.Close()

            ' Three entries give bounds (2, 2), so 3 rows by 3 columns. A size of 0 gives an upper
            ' bound of -1, an array with zero rows, so an empty file adds nothing when merged.
            Dim MatrixToAdd(MatrixSize - 1, 2) As String

            MyReader = New Xml.XmlTextReader(MyListPath)
            MyReader.XmlResolver = Nothing
            MyReader.WhitespaceHandling = Xml.WhitespaceHandling.None
            MyReader.Read() 'skip past the ?xml
            MyReader.Read() 'skip past AutoTextMe_List
            Dim i As Integer = 0
            While MyReader.EOF = False 'read the whole file
                MyReader.Read()
                If MyReader.IsStartElement() = False Then Exit While
                MyReader.Read() 'skip past AutoText
                MatrixToAdd(i, 0) = MyReader.ReadElementString("Code")
                MatrixToAdd(i, 1) = MyReader.ReadElementString("Code_Text")
                MatrixToAdd(i, 2) = MyReader.ReadElementString("Code_Group")
                i = i + 1
            End While
            MyReader.Close()
            ' Appends after the rows already loaded, so in BuildAutoTextList private entries come
            ' before shared ones.
            TheAutoTextList = CommonFunctions.MergeLists(TheAutoTextList, MatrixToAdd)
            Return True
        Catch
            ' Either reader may still be open if the error came in the middle of a pass.
            If SizeReader IsNot Nothing Then SizeReader.Close()
            If MyReader IsNot Nothing Then MyReader.Close()
            MsgBox("An error occured while loading your AutoTextMe list.  ", MsgBoxStyle.Critical, "Error")
            CommonFunctions.CloseLoading()
            Return False
        End Try
    End Function
#End Region
#Region "Conversion of old to new lists"
    ''' <summary>
    ''' Runs the private conversion, then the shared one. Each swallows its own errors, so a failure
    ''' in the first does not stop the second.
    ''' </summary>
    Public Sub ConvertAllOldLists()
        PrivateList()
        SharedList()
    End Sub
    Private Sub PrivateList()
        Try
            ' Takes the text from the last dot on, so mine.mdb gives ".mdb". A path with no dot
            ' makes LastIndexOf return -1 and Substring throw; the Catch absorbs this and the
            ' setting is left unchanged.
            Dim Extension As String = My.Settings.PrivateAutoTextMeLocation.Substring(My.Settings.PrivateAutoTextMeLocation.LastIndexOf("."))
            If Extension = ".mdb" Then
                Dim OldList As String = My.Settings.PrivateAutoTextMeLocation
                Dim NewList As String = My.Settings.PrivateAutoTextMeLocation
                ' Swaps the extension, for example mine.mdb becomes mine.atml in the same folder.
                NewList = NewList.Remove(NewList.LastIndexOf(".")) & ".atml"

                ' The setting is repointed and saved, and the old list deleted, only when both
                ' reading the old list and writing the new file succeed.
                If OldListToNewList(OldList, NewList) = True Then
                    My.Settings.PrivateAutoTextMeLocation = NewList
                    My.Settings.Save()
                    Kill(OldList)
                End If
            End If
        Catch
            'No need for an error message.  Assume that user will locate their list if missing.
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as PrivateList, applied to the shared list setting.
    ''' </summary>
    Private Sub SharedList()
        Try
            Dim Extension As String = My.Settings.SharedAutoTextMeLocation.Substring(My.Settings.SharedAutoTextMeLocation.LastIndexOf("."))
            If Extension = ".mdb" Then
                Dim OldList As String = My.Settings.SharedAutoTextMeLocation
                Dim NewList As String = My.Settings.SharedAutoTextMeLocation
                NewList = NewList.Remove(NewList.LastIndexOf(".")) & ".atml"

                If OldListToNewList(OldList, NewList) = True Then
                    My.Settings.SharedAutoTextMeLocation = NewList
                    My.Settings.Save()
                    Kill(OldList)
                End If
            End If
        Catch
            'No need for an error message.  Assume that user will locate their list if missing.
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the old database was read and the new XML file was written. A read
    ''' failure returns False before any file is created.
    ''' </summary>
    Private Function OldListToNewList(ByVal OldListPath As String, ByVal NewListPath As String)
        Dim AutoTextMatrix(,) As String = AutoTextMatrixFromOldListFile(OldListPath)
        If AutoTextMatrix Is Nothing Then Return False
        If CreateNewListFileFromAutoTextMatrix(NewListPath, AutoTextMatrix) = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns a rows-by-3 array of Code, CodeText and CodeGroup from the AutoTextMe table, or
    ''' Nothing on any error. The command runs twice, once to count rows and once to fill, because
    ''' the data reader is forward-only and does not report a row count up front.
    ''' </summary>
    Private Function AutoTextMatrixFromOldListFile(ByVal OldListPath As String)
        Dim Connection As OleDbConnection = Nothing, Reader As OleDbDataReader = Nothing
        Try
            ' Opens the old file through the Jet OLE DB provider.
            Dim ConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & OldListPath
            Connection = New OleDbConnection(ConnectionString)
            Connection.Open()
            Dim Command As New OleDbCommand("SELECT Code, CodeText, CodeGroup FROM AutoTextMe", Connection)
            Reader = Command.ExecuteReader

            Dim MatrixSize As Integer = 0
            If Reader.HasRows Then
                While Reader.Read
                    MatrixSize += 1
                End While
            End If
            Reader.Close()

            'Populate the AutoText Array
            Dim MyAutoTextArray(MatrixSize - 1, 2) As String
            Reader = Command.ExecuteReader
            Dim i As Integer = 0
            If Reader.HasRows Then
                While Reader.Read
                    ' ToString turns a database null into an empty string, so every cell holds a
                    ' string.
                    MyAutoTextArray(i, 0) = Reader("Code").ToString() ' can only read each value once
                    MyAutoTextArray(i, 1) = Reader("CodeText").ToString() ' can only read each value once
                    MyAutoTextArray(i, 2) = Reader("CodeGroup").ToString() ' can only read each value once
                    i = i + 1
                End While
            End If
            Reader.Close()
            Connection.Close()
            ' With no rows this is a zero-row array, not Nothing, so OldListToNewList still writes
            ' an empty list file.
            Return MyAutoTextArray
        Catch
            If Reader IsNot Nothing Then Reader.Close()
            If Connection IsNot Nothing Then Connection.Close()
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes the XML by hand in the layout AddFromAutoTextMeList reads: an AutoTextMe_List root
    ''' holding one AutoText element per row, with Code, Code_Text and Code_Group in that order. A
    ''' file already at the path is overwritten. On a write error the writer is closed and False is
    ''' returned.
    ''' </summary>
    Private Function CreateNewListFileFromAutoTextMatrix(ByVal NewListPath As String, ByVal AutoTextMatrix(,) As String)
        Dim Writer As System.IO.StreamWriter = Nothing
        Try
            Writer = New System.IO.StreamWriter(NewListPath)
            Writer.WriteLine("<?xml version=" & Chr(34) & "1.0" & Chr(34) & "?>")
            Writer.WriteLine("<AutoTextMe_List>")
            Dim i As Integer = 0
            While i < AutoTextMatrix.GetLength(0)
                Writer.WriteLine(vbTab & "<AutoText>")
                ' Each cell is escaped so that characters such as < or & in a code or its text do
                ' not break the markup when the file is read back.
                Writer.WriteLine(vbTab & vbTab & "<Code>" & ConvertSpecialXmlCharacters(AutoTextMatrix(i, 0)) & "</Code>")
                Writer.WriteLine(vbTab & vbTab & "<Code_Text>" & ConvertSpecialXmlCharacters(AutoTextMatrix(i, 1)) & "</Code_Text>")
                Writer.WriteLine(vbTab & vbTab & "<Code_Group>" & ConvertSpecialXmlCharacters(AutoTextMatrix(i, 2)) & "</Code_Group>")
                Writer.WriteLine(vbTab & "</AutoText>")
                i = i + 1
            End While
            Writer.WriteLine("</AutoTextMe_List>")
            Writer.Close()
            Return True
        Catch
            If Writer IsNot Nothing Then Writer.Close()
            Return False
        End Try
    End Function
    Private Function ConvertSpecialXmlCharacters(ByVal MyString As String)
        ' The ampersand must be replaced first. Otherwise "&lt;" from the next line would become
        ' "&amp;lt;". For example, "a<b&c" becomes "a&lt;b&amp;c".
        MyString = MyString.Replace("&", "&amp;")
        MyString = MyString.Replace("<", "&lt;")
        MyString = MyString.Replace(">", "&gt;")
        MyString = MyString.Replace(Chr(34), "&quot;")
        MyString = MyString.Replace("'", "&#39;")
        Return MyString
    End Function
#End Region
#Region "Shared Lists"
    ''' <summary>
    ''' Fetches up to 5000 items from the list named AutoTextMe through the site's SharePoint Lists
    ''' web service. Each z:row becomes a row whose code is the item's Title, whose text is its Text
    ''' field turned from HTML into plain lines, and whose group is empty. Errors show a message,
    ''' close the loading window and return False.
    ''' </summary>
    Private Function AddFromSharepointList(ByVal SharepointAddress As String)
        Try
            'set up reference to sharepoint
            Dim SharepointReference As New SharePoint.Lists
            ' Uses the current user's credentials, or credentials saved in settings.
            If My.Settings.DefaultCredentials = True Then
                SharepointReference.Credentials = System.Net.CredentialCache.DefaultCredentials
            Else
                SharepointReference.Credentials = My.Settings.CustomSharepointCredentials
            End If
            ' Appends the Lists service path to the given site address.
            SharepointReference.Url = SharepointAddress & "/_vti_bin/lists.asmx"
            Dim SharepointXml As New Xml.XmlDocument
            'Get the number of rows in the document
            Dim ListGUID As String = "AutoTextMe"
            Dim ViewGUID As String = ""
            Dim RowLimit As String = "5000"
            Dim Query As Xml.XmlElement = SharepointXml.CreateElement("Query")
            Dim ViewFields As Xml.XmlElement = SharepointXml.CreateElement("ViewFields")
            Dim QueryOptions As Xml.XmlElement = SharepointXml.CreateElement("QueryOptions")
            ViewFields.InnerXml = "<FieldRef Name=" & Chr(34) & "Code" & Chr(34) & " /><FieldRef Name=" & Chr(34) & "Text" & Chr(34) & " />"
            QueryOptions.InnerXml = ""
            ' The list is named rather than given by ID. The empty view name and empty query
            ' elements leave the service's defaults in place, capped by RowLimit.
            Dim ListXml As Xml.XmlNode = SharepointReference.GetListItems(ListGUID, ViewGUID, Query, ViewFields, RowLimit, QueryOptions, Nothing)
            Dim MatrixSize As Integer = 0
            Dim ListXmlDoc As New Xml.XmlDataDocument
            ListXmlDoc.XmlResolver = Nothing
            ' Re-parses the returned XML so its z:row elements, one per list item, can be
            ' collected by tag name.
            ListXmlDoc.LoadXml(ListXml.InnerXml)
            Dim ElementList As Xml.XmlNodeList = ListXmlDoc.GetElementsByTagName("z:row")
            ' Counts items to size the array. No items gives a zero-row array, as in the XML
            ' loader.
            For Each element As Xml.XmlNode In ElementList
                MatrixSize = MatrixSize + 1
            Next
            Dim MatrixToAdd(MatrixSize - 1, 2) As String
            Dim i As Integer = 0

            Dim ListXmlDoc2 As New Xml.XmlDataDocument
            ListXmlDoc2.XmlResolver = Nothing
            ListXmlDoc2.LoadXml(ListXml.InnerXml)
            Dim ElementList2 As Xml.XmlNodeList = ListXmlDoc2.GetElementsByTagName("z:row")
            For Each element As Xml.XmlNode In ElementList2
                ' ows_ is the prefix the service puts on field attributes. An item missing either
                ' attribute raises an error, which the Catch turns into a failed load.
                MatrixToAdd(i, 0) = element.Attributes("ows_Title").Value
                MatrixToAdd(i, 1) = element.Attributes("ows_Text").Value
                MatrixToAdd(i, 2) = ""

                ' Line breaks in the raw HTML are dropped here, so the only line breaks in the
                ' result come from the tags split out in GetLinesInHTML.
                If MatrixToAdd(i, 1).Contains("&amp;") Then MatrixToAdd(i, 1) = MatrixToAdd(i, 1).Replace("&amp;", "&")
                If MatrixToAdd(i, 1).Contains(vbCrLf) Then MatrixToAdd(i, 1) = MatrixToAdd(i, 1).Replace(vbCrLf, "")
                MatrixToAdd(i, 1) = FormatSharepointText(MatrixToAdd(i, 1))
                i = i + 1
            Next
            TheAutoTextList = CommonFunctions.MergeLists(TheAutoTextList, MatrixToAdd)
            Return True
        Catch
            MsgBox("An error occured while loading your AutoTextMe SharePoint list.  ", MsgBoxStyle.Critical, "Error")
            CommonFunctions.CloseLoading()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Joins the lines with CRLF between them and none after the last. Lines "Hi" and "Bye" give
    ''' "Hi" &amp; vbCrLf &amp; "Bye", and no lines give an empty string.
    ''' </summary>
    Private Function FormatSharepointText(ByVal HTML As String)
        'goes through the sharepoint html and separates breaks it into lines
        Dim LinesInHTML As New ArrayList
        LinesInHTML = GetLinesInHTML(HTML)
        Dim TotalString As String = ""
        For i = 0 To LinesInHTML.Count - 1
            TotalString = TotalString + LinesInHTML(i)
            If (i + 1) <> LinesInHTML.Count Then TotalString = TotalString + vbCrLf
        Next
        Return TotalString
    End Function
    ''' <summary>
    ''' Splits the HTML into pieces that each end with a closing tag, then strips tags from each
    ''' piece and decodes a few entities. Splitting goes by tag kind in this order: every &lt;/p&gt;
    ''' piece first, then &lt;br&gt;, &lt;/li&gt; and &lt;/div&gt; from what remains. For example,
    ''' "&lt;p&gt;a&lt;/p&gt;&lt;p&gt;b&lt;/p&gt;" yields "a" and "b". Text with none of these tags,
    ''' or after the last one found, yields no line.
    ''' </summary>
    Private Function GetLinesInHTML(ByVal HTML As String)
        Dim ParagraphLines As New ArrayList 'three different lines that go through the code line by line 
        Dim TestParagraphs As New ArrayList
        Dim TotalLineArray As New ArrayList
        While HTML.Contains("</p>") 'separates the main section and paragraphs into an Arraylist
            ' Each piece runs up to and includes the tag; 4 is the length of "</p>".
            ParagraphLines.Add(HTML.Substring(0, HTML.IndexOf("</p>") + 4))
            HTML = HTML.Substring(HTML.IndexOf("</p>") + 4)
        End While
        While HTML.Contains("<br>")
            ParagraphLines.Add(HTML.Substring(0, HTML.IndexOf("<br>") + 4))
            HTML = HTML.Substring(HTML.IndexOf("<br>") + 4)
        End While
        While HTML.Contains("</li>")
            ParagraphLines.Add(HTML.Substring(0, HTML.IndexOf("</li>") + 5))
            HTML = HTML.Substring(HTML.IndexOf("</li>") + 5)
        End While
        While HTML.Contains("</div>")
            ParagraphLines.Add(HTML.Substring(0, HTML.IndexOf("</div>") + 6))
            HTML = HTML.Substring(HTML.IndexOf("</div>") + 6)
        End While

        For Each lines As Object In ParagraphLines
            Dim HTMLLines As String = lines
            Dim CurrentChar As Long = 0
            Dim TagStart As Long = -1
            Dim TagEnd As Long = -1
            ' Drops one leading space. A piece is never empty here, since it always holds at least
            ' its closing tag.
            If HTMLLines(0) = " " Then HTMLLines = HTMLLines.Substring(1)

            ' The loop walks the original characters while HTMLLines shrinks, so CurrentChar is
            ' pulled back by the removed length to stay the index of the current character in the
            ' shortened string. For "<b>x</b>", the > at index 2 removes 3 characters, leaving
            ' "x</b>". CurrentChar goes to -1 and then 0, which is where x now sits.
            For Each [char] In HTMLLines
                If [char] = "<" Then
                    TagStart = CurrentChar
                ElseIf [char] = ">" Then
                    TagEnd = CurrentChar
                End If
                If TagStart <> -1 And TagEnd <> -1 Then 'Removes the html tag and the space that follows it 
                    If TagEnd + 2 <= HTMLLines.Length - 1 Then
                        ' When a tag is followed by a space and another tag, the space is removed
                        ' too, so "<b> <i>" loses "<b> ". This is checked only when at least two
                        ' characters follow the >.
                        If HTMLLines.Substring(TagEnd + 1, 2) = " <" Then
                            HTMLLines = HTMLLines.Remove(TagStart, TagEnd - TagStart + 2)
                            CurrentChar = CurrentChar - (TagEnd - TagStart + 2)
                        Else
                            HTMLLines = HTMLLines.Remove(TagStart, TagEnd - TagStart + 1)
                            CurrentChar = CurrentChar - (TagEnd - TagStart + 1)
                        End If
                    Else
                        HTMLLines = HTMLLines.Remove(TagStart, TagEnd - TagStart + 1)
                        CurrentChar = CurrentChar - (TagEnd - TagStart + 1)
                    End If

                    TagStart = -1
                    TagEnd = -1
                End If
                CurrentChar = CurrentChar + 1
            Next

            ' The &amp; entity was already decoded before splitting, so only these entities remain
            ' to handle.
            HTMLLines = HTMLLines.Replace("&nbsp;", "")
            ' These decodes run after tag removal, so decoded text such as "<x>" stays in the line
            ' as text.
            HTMLLines = HTMLLines.Replace("&quot;", Chr(34))
            HTMLLines = HTMLLines.Replace("&lt;", "<")
            HTMLLines = HTMLLines.Replace("&gt;", ">")
            TotalLineArray.Add(HTMLLines)
        Next
        Return TotalLineArray
    End Function
#End Region
End Module
