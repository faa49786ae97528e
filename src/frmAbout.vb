' PLACEHOLDER (to be replaced)
Public Class frmAbout
    Inherits Form
    Friend lblMessage As New Label
End Class
