''' <summary>
''' The class body adds no fields, methods or event handlers of its own.
''' </summary>
Public Class AutoFill


End Class
