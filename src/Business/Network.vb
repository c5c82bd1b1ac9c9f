' Wraps the program's outbound network calls: a web service client that reports whether the lookup
' service is up and fetches book details for an ISBN and access key, and a plain web request that
' downloads cover art as a bitmap. Each call applies a proxy only when Configuration.UseProxy is
' set. GetProxyDetails chooses between the Internet Explorer proxy settings and an address and
' port from Configuration. It throws when UseProxy is false, so every caller tests that flag
' before asking for a proxy.
Imports System.Windows.Forms
Imports System.Net
Imports System.Windows.Forms.Cursors

Namespace Business

Public Class Network

#Region " Web Service Methods "
    Public Shared Function CheckServiceAvailability() As Boolean
        Dim oNet As New MyEbookLibrary.myebooklibrarywebservices.LookupISBNWebService
        ' The flag test must come first, because GetProxyDetails throws when no proxy is
        ' configured.
        If Configuration.UseProxy = True Then
            oNet.Proxy = GetProxyDetails()
        End If
        Return oNet.IsServiceAvailable()
    End Function

    Public Shared Function RetrieveBookDetails(ByVal ISBN As String, ByVal AccessKey As String) As MyEbookLibrary.myebooklibrarywebservices.ISBNLookupResults
        Dim oNet As New MyEbookLibrary.myebooklibrarywebservices.LookupISBNWebService
        If Configuration.UseProxy = True Then
            oNet.Proxy = GetProxyDetails()
        End If
        ' Nothing is caught here, so service or network failures reach the caller as exceptions.
        Return oNet.PerformLookup(ISBN, AccessKey)
    End Function

    Public Shared Function RetrieveCoverArt(ByVal Url As String) As Bitmap
        Dim wRequest As WebRequest = WebRequest.Create(Url)
        If Configuration.UseProxy = True Then
            wRequest.Proxy = Network.GetProxyDetails
        End If
        Dim wResponse As WebResponse = wRequest.GetResponse
        ' Only a "image/jpeg" content type is decoded; any other type, or none at all, returns
        ' Nothing rather than throwing.
        If Not wResponse.ContentType Is Nothing AndAlso wResponse.ContentType = "image/jpeg" Then
            Dim imageStream As System.IO.Stream = wResponse.GetResponseStream
            If Not imageStream Is Nothing Then
                ' FromStream returns an Image, which the cast narrows to the Bitmap this method
                ' promises.
                Dim picture As Bitmap = CType(Bitmap.FromStream(imageStream), Bitmap)
                imageStream.Close()
                Return picture
            End If
        End If
        Return Nothing
    End Function

    Public Shared Sub CheckForUpdates()

    End Sub
#End Region

#Region " Network Methods "
    Public Shared Function GetProxyDetails() As WebProxy
        If Not Configuration.UseProxy Then
            Throw New Exception("Cannot retrieve Proxy settings. UseProxy setting is set to FALSE.")
        End If
        If Configuration.UseIEProxySettings Then
            ' Takes the proxy from the Internet Explorer settings instead of the configured
            ' address and port.
            Return WebProxy.GetDefaultProxy
        Else
            Return New WebProxy(Configuration.ProxyAddress, Configuration.ProxyPort)
        End If
    End Function
#End Region

End Class

End Namespace
