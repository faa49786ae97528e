' PLACEHOLDER (to be replaced)
Public Class frmWizard
    Inherits Form
    Friend lblMessage As New Label
End Class
