''' <summary>
''' An empty class body that declares no fields, methods or event handlers.
''' </summary>
Public Class Dialog5

End Class
