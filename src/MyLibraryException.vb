''' <summary>
''' Base exception type deriving from System.Exception; its four constructors forward unchanged to
''' Exception, so one Catch for this type also covers the exceptions derived from it.
''' </summary>
Public Class MyLibraryException
    Inherits System.Exception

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
    ''' Lets the serialization constructors of derived types chain down to Exception.
    ''' </summary>
    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
    ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub
#End Region

End Class
