' Stand-in for the ISBN lookup web service (www.isbnlookup.example) and its cover images, which
' can't be had here. It answers the two SOAP operations that src/myebooklibrarywebservices/
' Reference.vb calls, IsServiceAvailable and PerformLookup, from a catalogue file, and serves the
' covers the catalogue names. The program reaches it through its own proxy preference, so the
' requests arrive addressed to www.isbnlookup.example, as a proxy receives them.
'
' Usage: mono IsbnLookupService.exe PORT CATALOGUE
' The catalogue holds one book a line, its fields separated by tabs: ISBN, title, authors
' (separated by ";"), year (may be empty), publisher, and the path of a JPEG cover (may be empty).

Module Service

    Private Const ServiceNamespace As String = "http://www.isbnlookup.example/webservices/lookupisbn"
    Private Const CoverPath As String = "/covers/"

    ''' <summary>
    ''' The catalogue's lines by ISBN, each split into its six fields.
    ''' </summary>
    Private pBooks As New Hashtable

    Public Sub Main(ByVal Arguments As String())
        For Each Line As String In File.ReadAllLines(Arguments(1))
            Dim Fields As String() = (Line & New String(ControlChars.Tab, 5)).Split(ControlChars.Tab)
            If Fields(0).Trim() <> String.Empty Then pBooks(Fields(0).Trim().ToUpperInvariant()) = Fields
        Next

        ' Mono's HttpListener matches a request addressed to another host only under a wildcard
        ' prefix.
        Dim Listener As New HttpListener
        Listener.Prefixes.Add(String.Format("http://*:{0}/", Arguments(0)))
        Listener.Start()
        Console.WriteLine("ISBN lookup stand-in listening on 127.0.0.1:{0} with {1} books.", Arguments(0), pBooks.Count)
        Do
            Dim Context As HttpListenerContext = Listener.GetContext()
            Try
                Answer(Context)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
            Context.Response.Close()
        Loop
    End Sub

    Private Sub Answer(ByVal Context As HttpListenerContext)
        Dim Path As String = Context.Request.Url.AbsolutePath
        If Path.StartsWith(CoverPath) Then
            Dim Fields As String() = DirectCast(pBooks(Path.Substring(CoverPath.Length).Replace(".jpg", "").ToUpperInvariant()), String())
            If Fields Is Nothing OrElse Fields(5).Trim() = String.Empty Then
                Context.Response.StatusCode = 404
                Return
            End If
            Context.Response.ContentType = "image/jpeg"
            Dim Cover As Byte() = File.ReadAllBytes(Fields(5).Trim())
            Context.Response.OutputStream.Write(Cover, 0, Cover.Length)
            Return
        End If

        Dim Request As New XmlDocument
        Request.Load(Context.Request.InputStream)
        Dim Operation As XmlNode = Request.GetElementsByTagName("Body", "http://schemas.xmlsoap.org/soap/envelope/")(0).FirstChild
        Dim Result As String
        Select Case Operation.LocalName
            Case "IsServiceAvailable"
                Result = "true"
            Case "PerformLookup"
                Result = Lookup(Operation("ISBN", ServiceNamespace).InnerText, Context.Request.Url.Host)
            Case Else
                Context.Response.StatusCode = 400
                Return
        End Select

        Dim Response As Byte() = Encoding.UTF8.GetBytes(String.Format("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body><{0}Response xmlns=""{1}""><{0}Result>{2}</{0}Result></{0}Response></soap:Body></soap:Envelope>", Operation.LocalName, ServiceNamespace, Result))
        Context.Response.ContentType = "text/xml; charset=utf-8"
        Context.Response.OutputStream.Write(Response, 0, Response.Length)
    End Sub

    ''' <summary>
    ''' The elements of ISBNLookupResults for the catalogue's book, or an error for an ISBN that is
    ''' not there. The access key is passed on and not judged.
    ''' </summary>
    Private Function Lookup(ByVal ISBN As String, ByVal Host As String) As String
        Dim Fields As String() = DirectCast(pBooks(ISBN.Trim().ToUpperInvariant()), String())
        If Fields Is Nothing Then
            Return String.Format("<FromCache>false</FromCache><Year>0</Year><YearNull>true</YearNull><Errors><Error><Text>No book was found for ISBN {0}.</Text></Error></Errors>", Escape(ISBN))
        End If

        Dim Result As New StringBuilder
        Result.AppendFormat("<FromCache>false</FromCache><ISBN>{0}</ISBN><Title>{1}</Title><Authors>", Escape(Fields(0).Trim()), Escape(Fields(1)))
        For Each Author As String In Fields(2).Split(";"c)
            If Author.Trim() <> String.Empty Then Result.AppendFormat("<string>{0}</string>", Escape(Author.Trim()))
        Next
        Dim YearNull As Boolean = Fields(3).Trim() = String.Empty
        Result.AppendFormat("</Authors><Year>{0}</Year><YearNull>{1}</YearNull><Publisher>{2}</Publisher>", If(YearNull, "0", Fields(3).Trim()), YearNull.ToString().ToLowerInvariant(), Escape(Fields(4)))
        If Fields(5).Trim() <> String.Empty Then Result.AppendFormat("<ImageUrl>http://{0}{1}{2}.jpg</ImageUrl>", Host, CoverPath, Escape(Fields(0).Trim()))
        Return Result.ToString()
    End Function

    Private Function Escape(ByVal Text As String) As String
        Return Security.SecurityElement.Escape(Text)
    End Function

End Module
