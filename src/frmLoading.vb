' PLACEHOLDER (to be replaced)
Public Class frmLoading
    Inherits Form
    Friend lblMessage As New Label
End Class
