''' <summary>
''' Dialog choosing 2 to 5 stem sections, numbered from the bottom.
''' </summary>
Public Class Stepped
End Class
