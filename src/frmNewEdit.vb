' PLACEHOLDER (to be replaced)
Public Class frmNewEdit
    Inherits Form
    Friend txtCode As New TextBox
    Friend txtText As New TextBox
    Public Editing As Boolean
    Public EditRowIndex As Integer
End Class
