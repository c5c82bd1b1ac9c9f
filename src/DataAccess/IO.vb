' Declares an empty IO class in DataAccess, with no members.
Namespace DataAccess

    Public Class IO

    End Class

End Namespace
