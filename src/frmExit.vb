' PLACEHOLDER (to be replaced)
Public Class frmExit
    Inherits Form
    Friend lblMessage As New Label
End Class
