Partial Public Class Searching

End Class
