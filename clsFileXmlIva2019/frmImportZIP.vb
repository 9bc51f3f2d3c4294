''' <summary>
''' Declares the class with an empty body, adding no fields, methods or event handlers.
''' </summary>
Public Class frmImportZIP

End Class
