''' <summary>
''' Declares the F_Status class; this declaration adds no members or behavior.
''' </summary>
Public Class F_Status
End Class
