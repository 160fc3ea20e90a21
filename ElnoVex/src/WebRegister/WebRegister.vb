' Exposes a remote SOAP web service as a client class: each remote operation gets one blocking
' method plus a Begin/End pair for asynchronous use. Every method packs its arguments into an
' object array in declared order and hands it, with the operation's name, to the inherited
' SoapHttpClientProtocol. The base class builds a document/literal wrapped request, posts it over
' HTTP to Url and turns the reply back into objects. Element 0 of the returned array is cast to
' the method's return type, which is Boolean for IsProductValid and LocateCustomer and String for
' every other operation. The only state is what the base class holds, chiefly Url set in the
' constructor, and an asynchronous call is finished by passing its IAsyncResult to the matching
' End method.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebRegister
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these thin forwarding methods, and
    ''' DesignerCategory "code" makes the IDE open the class as code rather than in a component
    ''' designer. The binding namespace set here must match the one in the attributes on each
    ''' operation below, because the server routes requests by those names.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WebRegisterSoap", [Namespace]:="SeltanorWebRegister")>  _
    Public Class WebRegister
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The base constructor prepares the HTTP and serialization settings. The address is then
        ''' fixed here, so a caller that needs another server must assign Url after construction and
        ''' before the first call.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = "http://webregister.example/WebRegister/WebRegister.asmx"
        End Sub
        
        ''' <summary>
        ''' The SOAPAction string and both namespaces must match the server exactly. Wrapped style
        ''' puts the parameters inside one element named after the operation, with each parameter's
        ''' VB name as a child element name, so renaming a parameter changes the message sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/SaveCustomerInfo", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveCustomerInfo(ByVal PurchaseCode As String, ByVal Address1 As String, ByVal Address2 As String, ByVal City As String, ByVal State As String, ByVal Zip As String, ByVal email As String) As String
            ' Invoke finds this method's SOAP metadata by the name string, so the string must
            ' equal the VB method name. The array order must follow the declared parameter order,
            ' because the base class pairs values with parameters by position. A SOAP fault is
            ' raised as SoapException, and a transport failure as WebException.
            Dim results() As Object = Me.Invoke("SaveCustomerInfo", New Object() {PurchaseCode, Address1, Address2, City, State, Zip, email})
            ' Element 0 of the results holds the operation's return value; later elements would
            ' hold out parameters, and this operation has none.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the same request as SaveCustomerInfo without blocking. callback runs when the
        ''' reply arrives, and asyncState is passed through untouched so the callback can find its
        ''' context.
        ''' </summary>
        Public Function BeginSaveCustomerInfo(ByVal PurchaseCode As String, ByVal Address1 As String, ByVal Address2 As String, ByVal City As String, ByVal State As String, ByVal Zip As String, ByVal email As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The operation name and argument order must match the synchronous version, because
            ' both look up the same attributed method.
            Return Me.BeginInvoke("SaveCustomerInfo", New Object() {PurchaseCode, Address1, Address2, City, State, Zip, email}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Takes the IAsyncResult returned by BeginSaveCustomerInfo and waits for that call to
        ''' finish if it has not already. Any fault or network error from the call is raised here
        ''' rather than in Begin.
        ''' </summary>
        Public Function EndSaveCustomerInfo(ByVal asyncResult As System.IAsyncResult) As String
            ' EndInvoke returns the same shape of array as Invoke, so element 0 is again the
            ' return value.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The operation name keeps its spelling, SaveRegistationInfo, in the SOAPAction string, in
        ''' the method name and in the Invoke string. All three must stay identical to what the
        ''' server exposes, or the call is not matched.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/SaveRegistationInfo", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveRegistationInfo(ByVal PurchaseCode As String, ByVal PCName As String, ByVal HDSerial As String, ByVal Status As String) As String
            ' Sends four strings in the order PurchaseCode, PCName, HDSerial, Status.
            Dim results() As Object = Me.Invoke("SaveRegistationInfo", New Object() {PurchaseCode, PCName, HDSerial, Status})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The asynchronous form takes the same four strings in the same order, followed by the
        ''' callback and a state object.
        ''' </summary>
        Public Function BeginSaveRegistationInfo(ByVal PurchaseCode As String, ByVal PCName As String, ByVal HDSerial As String, ByVal Status As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SaveRegistationInfo", New Object() {PurchaseCode, PCName, HDSerial, Status}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult from BeginSaveRegistationInfo; passing one from a
        ''' different Begin method does not yield this operation's reply.
        ''' </summary>
        Public Function EndSaveRegistationInfo(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' A single-argument operation keyed only by PurchaseCode. The reply is read as a string,
        ''' whatever the server's text means.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/LicensePurchased", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LicensePurchased(ByVal PurchaseCode As String) As String
            ' The one-element array still has to be an array, because Invoke always takes the
            ' parameters as a list.
            Dim results() As Object = Me.Invoke("LicensePurchased", New Object() {PurchaseCode})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The callback may run on a thread-pool thread, so UI code that reacts to it has to
        ''' marshal back to its own thread.
        ''' </summary>
        Public Function BeginLicensePurchased(ByVal PurchaseCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("LicensePurchased", New Object() {PurchaseCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Calling this blocks until the reply is in, then casts element 0 to String as the
        ''' synchronous method does.
        ''' </summary>
        Public Function EndLicensePurchased(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Same shape as LicensePurchased: one PurchaseCode in and one string out. The server
        ''' decides the content of that string, and the value is not parsed here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/LicenseRemaining", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LicenseRemaining(ByVal PurchaseCode As String) As String
            ' A null PurchaseCode is still placed in the array and serialized by the base class;
            ' no argument checks happen on this side.
            Dim results() As Object = Me.Invoke("LicenseRemaining", New Object() {PurchaseCode})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Asynchronous start of LicenseRemaining; the returned IAsyncResult can also be polled or
        ''' waited on instead of using callback.
        ''' </summary>
        Public Function BeginLicenseRemaining(ByVal PurchaseCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("LicenseRemaining", New Object() {PurchaseCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Finishes the LicenseRemaining call and returns its raw string result.
        ''' </summary>
        Public Function EndLicenseRemaining(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The operation name starts with a lower-case letter, and that spelling must be kept in
        ''' the attribute, the method name and the Invoke string. Although the name reads like a
        ''' yes/no test, the declared result is String, so the caller must interpret the text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/isExpired", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function isExpired(ByVal PurchaseCode As String) As String
            ' The name string here must match the method name isExpired exactly, including case,
            ' for the metadata lookup to succeed.
            Dim results() As Object = Me.Invoke("isExpired", New Object() {PurchaseCode})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Because the operation name is lower-case, the asynchronous pair is named BeginisExpired
        ''' and EndisExpired.
        ''' </summary>
        Public Function BeginisExpired(ByVal PurchaseCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("isExpired", New Object() {PurchaseCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Ends the isExpired call started by BeginisExpired.
        ''' </summary>
        Public Function EndisExpired(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Returns the server's reply as a string; no date parsing happens on this side, so callers
        ''' must convert it themselves.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/GetExpiration", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetExpiration(ByVal PurchaseCode As String) As String
            ' One-argument request keyed by PurchaseCode.
            Dim results() As Object = Me.Invoke("GetExpiration", New Object() {PurchaseCode})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the GetExpiration request in the background.
        ''' </summary>
        Public Function BeginGetExpiration(ByVal PurchaseCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetExpiration", New Object() {PurchaseCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Collects the GetExpiration result as an unparsed string.
        ''' </summary>
        Public Function EndGetExpiration(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The result is declared String, not a number, so callers that do arithmetic must convert
        ''' it and handle text that is not numeric.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/DaysRemaining", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DaysRemaining(ByVal PurchaseCode As String) As String
            ' Same packing pattern as the other single-code operations.
            Dim results() As Object = Me.Invoke("DaysRemaining", New Object() {PurchaseCode})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Asynchronous start of DaysRemaining.
        ''' </summary>
        Public Function BeginDaysRemaining(ByVal PurchaseCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DaysRemaining", New Object() {PurchaseCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Ends DaysRemaining and returns the text unchanged.
        ''' </summary>
        Public Function EndDaysRemaining(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' One of two operations whose reply is cast to Boolean, so the server's schema for this
        ''' operation must declare a boolean result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/IsProductValid", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsProductValid(ByVal PurchaseCode As String, ByVal Product As String) As Boolean
            ' Two arguments, PurchaseCode then Product, in that order.
            Dim results() As Object = Me.Invoke("IsProductValid", New Object() {PurchaseCode, Product})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Begin form with the same two arguments ahead of callback and asyncState.
        ''' </summary>
        Public Function BeginIsProductValid(ByVal PurchaseCode As String, ByVal Product As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("IsProductValid", New Object() {PurchaseCode, Product}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' The End method's return type also changes to Boolean, matching the synchronous method.
        ''' </summary>
        Public Function EndIsProductValid(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Also returns Boolean, taking only PurchaseCode.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/LocateCustomer", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LocateCustomer(ByVal PurchaseCode As String) As Boolean
            ' One-element argument array holding the code.
            Dim results() As Object = Me.Invoke("LocateCustomer", New Object() {PurchaseCode})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts LocateCustomer asynchronously.
        ''' </summary>
        Public Function BeginLocateCustomer(ByVal PurchaseCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("LocateCustomer", New Object() {PurchaseCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Casts the finished reply to Boolean.
        ''' </summary>
        Public Function EndLocateCustomer(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Despite the question-like name, the reply is declared String here, so callers compare
        ''' text rather than test a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/IsFirstTime", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsFirstTime(ByVal PurchaseCode As String) As String
            ' The single argument is sent under the element name PurchaseCode.
            Dim results() As Object = Me.Invoke("IsFirstTime", New Object() {PurchaseCode})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Asynchronous start of IsFirstTime.
        ''' </summary>
        Public Function BeginIsFirstTime(ByVal PurchaseCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("IsFirstTime", New Object() {PurchaseCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Ends IsFirstTime and returns its string.
        ''' </summary>
        Public Function EndIsFirstTime(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Returns the server's status text for a purchase code, with no interpretation on this
        ''' side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/CheckStatus", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckStatus(ByVal PurchaseCode As String) As String
            ' Same single-argument invocation pattern.
            Dim results() As Object = Me.Invoke("CheckStatus", New Object() {PurchaseCode})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts CheckStatus without blocking.
        ''' </summary>
        Public Function BeginCheckStatus(ByVal PurchaseCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CheckStatus", New Object() {PurchaseCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the CheckStatus reply string.
        ''' </summary>
        Public Function EndCheckStatus(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Declared String, so any day count arrives as text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/HowManyTempDays", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HowManyTempDays(ByVal PurchaseCode As String) As String
            ' Single PurchaseCode argument.
            Dim results() As Object = Me.Invoke("HowManyTempDays", New Object() {PurchaseCode})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Asynchronous start of HowManyTempDays.
        ''' </summary>
        Public Function BeginHowManyTempDays(ByVal PurchaseCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("HowManyTempDays", New Object() {PurchaseCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Ends HowManyTempDays.
        ''' </summary>
        Public Function EndHowManyTempDays(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Returns a string looked up by PurchaseCode.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/CustomerName", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CustomerName(ByVal PurchaseCode As String) As String
            ' Same packing as the other lookups.
            Dim results() As Object = Me.Invoke("CustomerName", New Object() {PurchaseCode})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts CustomerName asynchronously.
        ''' </summary>
        Public Function BeginCustomerName(ByVal PurchaseCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CustomerName", New Object() {PurchaseCode}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Ends CustomerName.
        ''' </summary>
        Public Function EndCustomerName(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Unlike most operations, this one takes no PurchaseCode; it sends HDSerial and ProgName
        ''' in that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/Register", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Register(ByVal HDSerial As String, ByVal ProgName As String) As String
            ' Argument order HDSerial then ProgName must match the declaration.
            Dim results() As Object = Me.Invoke("Register", New Object() {HDSerial, ProgName})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of Register with the same two leading arguments.
        ''' </summary>
        Public Function BeginRegister(ByVal HDSerial As String, ByVal ProgName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Register", New Object() {HDSerial, ProgName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Ends Register and returns its string.
        ''' </summary>
        Public Function EndRegister(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Same parameters as Register, but a distinct SOAP operation with its own action string,
        ''' so the two reach different handlers on the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/Register_T", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Register_T(ByVal HDSerial As String, ByVal ProgName As String) As String
            ' The name string Register_T must keep its underscore to match the method.
            Dim results() As Object = Me.Invoke("Register_T", New Object() {HDSerial, ProgName})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Asynchronous start of Register_T.
        ''' </summary>
        Public Function BeginRegister_T(ByVal HDSerial As String, ByVal ProgName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Register_T", New Object() {HDSerial, ProgName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Ends Register_T.
        ''' </summary>
        Public Function EndRegister_T(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Three arguments in the order PurchaseCode, HDSerial, Status; compared with
        ''' SaveRegistationInfo it drops PCName.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("SeltanorWebRegister/UpdateStatusInfo", RequestNamespace:="SeltanorWebRegister", ResponseNamespace:="SeltanorWebRegister", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateStatusInfo(ByVal PurchaseCode As String, ByVal HDSerial As String, ByVal Status As String) As String
            ' The array order here defines which value the server receives as each element.
            Dim results() As Object = Me.Invoke("UpdateStatusInfo", New Object() {PurchaseCode, HDSerial, Status})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Asynchronous form with the three strings before callback and asyncState.
        ''' </summary>
        Public Function BeginUpdateStatusInfo(ByVal PurchaseCode As String, ByVal HDSerial As String, ByVal Status As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("UpdateStatusInfo", New Object() {PurchaseCode, HDSerial, Status}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Ends UpdateStatusInfo and returns its string reply.
        ''' </summary>
        Public Function EndUpdateStatusInfo(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
    End Class
    
End Namespace
