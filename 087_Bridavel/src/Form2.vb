''' <summary>
''' Declares an empty form with no members or behaviour of its own.
''' </summary>
Public Class Form2

End Class
