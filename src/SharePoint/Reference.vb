' PLACEHOLDER (to be replaced)
Namespace SharePoint
    Public Class Lists
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        Public Function GetListItems(ByVal listName As String, ByVal viewName As String, ByVal query As System.Xml.XmlNode, ByVal viewFields As System.Xml.XmlNode, ByVal rowLimit As String, ByVal queryOptions As System.Xml.XmlNode, ByVal webID As String) As System.Xml.XmlNode
            Return Nothing
        End Function
    End Class
End Namespace
