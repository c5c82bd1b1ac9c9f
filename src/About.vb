''' <summary>
''' Declares an empty About class with no members, state or behavior.
''' </summary>
Public Class About

End Class
