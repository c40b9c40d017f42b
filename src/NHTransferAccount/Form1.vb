''' <summary>
''' Declares an empty class with no members, fields or behavior of its own.
''' </summary>
Friend Class Form1

End Class
