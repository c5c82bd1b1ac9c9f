' A SOAP client for a remote ISBN lookup web service, built on SoapHttpClientProtocol. Each remote
' operation has a blocking method plus a Begin/End pair for asynchronous calls, and all of them
' route through Invoke, BeginInvoke and EndInvoke by operation name. Responses are deserialized
' into ISBNLookupResults, which carries book details and an array of Error messages.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace myebooklibrarywebservices
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="LookupISBN Web ServiceSoap", [Namespace]:="http://www.isbnlookup.example/webservices/lookupisbn")>  _
    Public Class LookupISBNWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Points the client at the service endpoint. Callers can change Url afterward to target
        ''' another host.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = "http://www.isbnlookup.example/webservices/lookupisbn.asmx"
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.isbnlookup.example/webservices/lookupisbn/IsServiceAvailable", RequestNamespace:="http://www.isbnlookup.example/webservices/lookupisbn", ResponseNamespace:="http://www.isbnlookup.example/webservices/lookupisbn", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsServiceAvailable() As Boolean
            ' New Object(-1) {} is an empty argument array, because the operation takes no
            ' parameters. The return value arrives as the first element of results.
            Dim results() As Object = Me.Invoke("IsServiceAvailable", New Object(-1) {})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts the call without blocking. The IAsyncResult it returns must be passed to
        ''' EndIsServiceAvailable to obtain the Boolean or any exception.
        ''' </summary>
        Public Function BeginIsServiceAvailable(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("IsServiceAvailable", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndIsServiceAvailable(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.isbnlookup.example/webservices/lookupisbn/PerformLookup", RequestNamespace:="http://www.isbnlookup.example/webservices/lookupisbn", ResponseNamespace:="http://www.isbnlookup.example/webservices/lookupisbn", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PerformLookup(ByVal ISBN As String, ByVal AccessKey As String) As ISBNLookupResults
            ' Arguments are sent in the order ISBN then AccessKey, matching the operation's
            ' parameter list.
            Dim results() As Object = Me.Invoke("PerformLookup", New Object() {ISBN, AccessKey})
            Return CType(results(0),ISBNLookupResults)
        End Function
        
        Public Function BeginPerformLookup(ByVal ISBN As String, ByVal AccessKey As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PerformLookup", New Object() {ISBN, AccessKey}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult from BeginPerformLookup, and it waits if the call has not
        ''' yet finished.
        ''' </summary>
        Public Function EndPerformLookup(ByVal asyncResult As System.IAsyncResult) As ISBNLookupResults
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),ISBNLookupResults)
        End Function
    End Class
    
    ''' <summary>
    ''' Fields are serialized as XML elements in the service namespace, and their names must match
    ''' the service's element names to be filled in.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.isbnlookup.example/webservices/lookupisbn")>  _
    Public Class ISBNLookupResults
        
        Public FromCache As Boolean
        
        Public ISBN As String
        
        Public Title As String
        
        Public Authors() As String
        
        Public Year As Short
        
        Public YearNull As Boolean
        
        Public Publisher As String
        
        Public ImageUrl As String
        
        Public Errors() As [Error]
    End Class
    
    ''' <summary>
    ''' The brackets let the class use Error, a Visual Basic keyword, as its name.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.isbnlookup.example/webservices/lookupisbn")>  _
    Public Class [Error]
        
        Public Text As String
    End Class
End Namespace
