''' <summary>
''' Shown by CommonFunctions.ShowLoading on its own thread while the lists load.
''' </summary>
Public Class frmLoading

End Class
