''' <summary>
''' Exception type deriving from MyLibraryException; each constructor hands its arguments unchanged
''' to the base, so a Catch for MyLibraryException also catches it.
''' </summary>
Public Class FileScanException
    Inherits MyEbookLibrary.MyLibraryException

#Region "Constructors"

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(ByVal message As String, ByVal innerException As System.Exception)
        MyBase.New(message, innerException)
    End Sub

    ''' <summary>
    ''' Used by the runtime when rebuilding the exception during deserialization.
    ''' </summary>
    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
    ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

#End Region

End Class
