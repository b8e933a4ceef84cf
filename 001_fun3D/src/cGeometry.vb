''' <summary>
''' Declares the cGeometry class; this declaration adds no fields, members or behavior.
''' </summary>
Public Class cGeometry
End Class
