' Gives callers typed .NET methods for the operations of a SOAP web service that works on files,
' folders, check-in/check-out state, properties and versions, and sends each call to the service
' endpoint over HTTP. Each operation comes as a triplet: a blocking method, a Begin method that
' starts the same request in the background, and an End method that collects its result. Every
' method passes an object array of its arguments to the inherited Invoke or BeginInvoke, by
' operation name. It then casts the first element of the returned array to the declared return
' type. The only state is the inherited connection settings, such as Url, which the constructor
' fills in.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ConnectService
    
    ''' <summary>
    ''' The binding name and namespace must match the service description, because the serializer
    ''' uses them to build and read the SOAP envelopes. DebuggerStepThrough makes the debugger step
    ''' over these thin wrappers, and DesignerCategory("code") opens the class in the code editor
    ''' rather than a designer surface.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://localhost/ConnectWebService/ConnectService.asmx")>  _
    Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Sets the endpoint address, so a new instance is ready to call without further setup.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Every request goes to this address unless the caller assigns another Url before
            ' calling, which is how the same proxy reaches a service hosted on a different
            ' machine.
            Me.Url = "http://localhost/ConnectWebService/ConnectService.asmx"
        End Sub
        
        ''' <summary>
        ''' Document/literal with the Wrapped parameter style means the request body is one element
        ''' named after the operation, with one child element per parameter. So the parameter names
        ''' and order in the signature below are part of the wire format, and renaming one would
        ''' send an element the service does not recognise.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/ConnectWebService/ConnectService.asmx/webSendSignal", RequestNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", ResponseNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webSendSignal() As Boolean
            ' Invoke finds the method named by the string on this class and reads its SOAP
            ' attribute, so the string must match the method name exactly. New Object(-1) {} is an
            ' empty array, which suits an operation with no parameters. Server faults come back as
            ' a SoapException and transport failures as a WebException, both thrown from this
            ' call.
            Dim results() As Object = Me.Invoke("webSendSignal", New Object(-1) {})
            ' Invoke returns the deserialised out values with the return value first, so element 0
            ' holds the Boolean the service sent.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts the same request without blocking and returns at once. The callback, if given,
        ''' runs when the response arrives, and asyncState comes back through the IAsyncResult so
        ''' the caller can match responses to requests.
        ''' </summary>
        Public Function BeginwebSendSignal(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The operation name here must be the same as in the synchronous method, because
            ' BeginInvoke looks up that method's SOAP attribute to serialise the call.
            Return Me.BeginInvoke("webSendSignal", New Object(-1) {}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Pass only the IAsyncResult returned by BeginwebSendSignal. If the request is still
        ''' running, EndInvoke waits for it, and it rethrows any fault or transport error here
        ''' rather than in Begin.
        ''' </summary>
        Public Function EndwebSendSignal(ByVal asyncResult As System.IAsyncResult) As Boolean
            ' For an asynchronous call the results array has the same layout as from Invoke, so
            ' the same index and cast apply.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Takes one folder address and returns an Integer code. The code comes straight from the
        ''' service, and this proxy gives its values no meaning.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/ConnectWebService/ConnectService.asmx/webFolderExist", RequestNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", ResponseNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webFolderExist(ByVal strInFolderUrl As String) As Integer
            ' The argument array is positional: element order must follow the parameter order of
            ' webFolderExist, because the serializer pairs each value with the parameter at the
            ' same index.
            Dim results() As Object = Me.Invoke("webFolderExist", New Object() {strInFolderUrl})
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' The extra callback and asyncState parameters come after the operation's own arguments,
        ''' and they are not sent to the service.
        ''' </summary>
        Public Function BeginwebFolderExist(ByVal strInFolderUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webFolderExist", New Object() {strInFolderUrl}, callback, asyncState)
        End Function
        
        Public Function EndwebFolderExist(ByVal asyncResult As System.IAsyncResult) As Integer
            ' EndInvoke returns the results array. Its first element is the Integer code, cast
            ' back from Object.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Sends one file address and returns the status code from the service unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/ConnectWebService/ConnectService.asmx/webFileStatus", RequestNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", ResponseNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webFileStatus(ByVal strInFileUrl As String) As Integer
            Dim results() As Object = Me.Invoke("webFileStatus", New Object() {strInFileUrl})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginwebFileStatus(ByVal strInFileUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webFileStatus", New Object() {strInFileUrl}, callback, asyncState)
        End Function
        
        Public Function EndwebFileStatus(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Returns a String, which the cast can give back as Nothing if the response element is
        ''' absent or nil. Callers should handle that as well as an empty string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/ConnectWebService/ConnectService.asmx/webGetFileCheckOutBy", RequestNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", ResponseNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webGetFileCheckOutBy(ByVal strInFileUrl As String) As String
            Dim results() As Object = Me.Invoke("webGetFileCheckOutBy", New Object() {strInFileUrl})
            ' CType to String does no conversion here, because the serializer already produced a
            ' String or Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Function BeginwebGetFileCheckOutBy(ByVal strInFileUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webGetFileCheckOutBy", New Object() {strInFileUrl}, callback, asyncState)
        End Function
        
        Public Function EndwebGetFileCheckOutBy(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Five string arguments are sent as five child elements in the order listed. Swapping two
        ''' arguments of the same type compiles without error but stores the values in the wrong
        ''' fields on the service side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/ConnectWebService/ConnectService.asmx/webCheckIn", RequestNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", ResponseNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webCheckIn(ByVal strInFileUrl As String, ByVal strCheckInComment As String, ByVal strTitle As String, ByVal strKeywords As String, ByVal strDescription As String) As Integer
            ' The array order must match the signature: file address, comment, title, keywords,
            ' description.
            Dim results() As Object = Me.Invoke("webCheckIn", New Object() {strInFileUrl, strCheckInComment, strTitle, strKeywords, strDescription})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginwebCheckIn(ByVal strInFileUrl As String, ByVal strCheckInComment As String, ByVal strTitle As String, ByVal strKeywords As String, ByVal strDescription As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the same five-element array as the blocking call, so both forms of the check-in
            ' send identical requests.
            Return Me.BeginInvoke("webCheckIn", New Object() {strInFileUrl, strCheckInComment, strTitle, strKeywords, strDescription}, callback, asyncState)
        End Function
        
        Public Function EndwebCheckIn(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Unlike the other file operations, the parameter here is named strOutFile. Under the
        ''' wrapped style that name is the request element, so it must stay as it is to match the
        ''' service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/ConnectWebService/ConnectService.asmx/webCheckOut", RequestNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", ResponseNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webCheckOut(ByVal strOutFile As String) As Integer
            Dim results() As Object = Me.Invoke("webCheckOut", New Object() {strOutFile})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginwebCheckOut(ByVal strOutFile As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webCheckOut", New Object() {strOutFile}, callback, asyncState)
        End Function
        
        Public Function EndwebCheckOut(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Sends a file address and a separate file name as two elements, and returns the service's
        ''' Integer code.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/ConnectWebService/ConnectService.asmx/Publish", RequestNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", ResponseNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Publish(ByVal strFileUrl As String, ByVal strFileName As String) As Integer
            ' Two-element array in signature order: the address first, then the name.
            Dim results() As Object = Me.Invoke("Publish", New Object() {strFileUrl, strFileName})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginPublish(ByVal strFileUrl As String, ByVal strFileName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Publish", New Object() {strFileUrl, strFileName}, callback, asyncState)
        End Function
        
        Public Function EndPublish(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/ConnectWebService/ConnectService.asmx/webAddFile", RequestNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", ResponseNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webAddFile(ByVal strFileFullUrl As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal byteContext() As Byte) As Integer
            ' The byte array goes into the request as a base64 text element, as the DataType on
            ' its parameter declares, so the message size grows to about four thirds of the
            ' content length. For example, 3,000 bytes of content become 4,000 characters.
            Dim results() As Object = Me.Invoke("webAddFile", New Object() {strFileFullUrl, byteContext})
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' The Begin form does not carry the base64Binary attribute. Serialisation still follows
        ''' the attributed synchronous method, which BeginInvoke looks up by the operation name.
        ''' </summary>
        Public Function BeginwebAddFile(ByVal strFileFullUrl As String, ByVal byteContext() As Byte, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The file content is placed in the argument array as the same array instance the
            ' caller passed. Changing the array before the request is written could change what is
            ' sent.
            Return Me.BeginInvoke("webAddFile", New Object() {strFileFullUrl, byteContext}, callback, asyncState)
        End Function
        
        Public Function EndwebAddFile(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Sends the same title, keywords and description fields as webCheckIn, but without a
        ''' check-in comment, as four positional elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/ConnectWebService/ConnectService.asmx/AddFileProperty", RequestNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", ResponseNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddFileProperty(ByVal strFileFullUrl As String, ByVal strTitle As String, ByVal strKeywords As String, ByVal strDescription As String) As Integer
            ' Array order must be address, title, keywords, description to line up with the
            ' signature.
            Dim results() As Object = Me.Invoke("AddFileProperty", New Object() {strFileFullUrl, strTitle, strKeywords, strDescription})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginAddFileProperty(ByVal strFileFullUrl As String, ByVal strTitle As String, ByVal strKeywords As String, ByVal strDescription As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("AddFileProperty", New Object() {strFileFullUrl, strTitle, strKeywords, strDescription}, callback, asyncState)
        End Function
        
        Public Function EndAddFileProperty(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' The result is an Integer code only. No field data comes back through this proxy method.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/ConnectWebService/ConnectService.asmx/webGetFieldList", RequestNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", ResponseNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webGetFieldList(ByVal strInFileUrl As String) As Integer
            Dim results() As Object = Me.Invoke("webGetFieldList", New Object() {strInFileUrl})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginwebGetFieldList(ByVal strInFileUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webGetFieldList", New Object() {strInFileUrl}, callback, asyncState)
        End Function
        
        Public Function EndwebGetFieldList(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Returns the Integer that the service sends for the given file address. Nothing here
        ''' checks or changes the value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/ConnectWebService/ConnectService.asmx/webGetVersionID", RequestNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", ResponseNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webGetVersionID(ByVal strInFileUrl As String) As Integer
            Dim results() As Object = Me.Invoke("webGetVersionID", New Object() {strInFileUrl})
            Return CType(results(0),Integer)
        End Function
        
        Public Function BeginwebGetVersionID(ByVal strInFileUrl As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("webGetVersionID", New Object() {strInFileUrl}, callback, asyncState)
        End Function
        
        Public Function EndwebGetVersionID(ByVal asyncResult As System.IAsyncResult) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' The two Integer bounds are sent as they are, with no check that nVerStart is not greater
        ''' than nVerEnd. Any range checking happens in the service. The Boolean comes back from the
        ''' response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://localhost/ConnectWebService/ConnectService.asmx/webDeleteVersions", RequestNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", ResponseNamespace:="http://localhost/ConnectWebService/ConnectService.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function webDeleteVersions(ByVal strInFileUrl As String, ByVal nVerStart As Integer, ByVal nVerEnd As Integer) As Boolean
            ' The boxed Integer bounds sit in positions 1 and 2, after the address, matching the
            ' signature order.
            Dim results() As Object = Me.Invoke("webDeleteVersions", New Object() {strInFileUrl, nVerStart, nVerEnd})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginwebDeleteVersions(ByVal strInFileUrl As String, ByVal nVerStart As Integer, ByVal nVerEnd As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Boxes the two bounds into the same three-element array as the blocking call, so both
            ' forms send identical requests.
            Return Me.BeginInvoke("webDeleteVersions", New Object() {strInFileUrl, nVerStart, nVerEnd}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Call once per Begin. It waits if needed, then casts the first result to Boolean, or
        ''' rethrows the failure of the asynchronous request.
        ''' </summary>
        Public Function EndwebDeleteVersions(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
    End Class
    
End Namespace
