''' <summary>
''' Declares an empty class body, defining no fields, methods or state.
''' </summary>
Public Class Dialog1

End Class
