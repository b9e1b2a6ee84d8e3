''' <summary>
''' Declares an empty class with no members, fields or behavior of its own.
''' </summary>
Public Class FormShortCut

End Class
