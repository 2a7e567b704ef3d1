' A SOAP-over-HTTP client for a remote integrator service that adds and removes users' stores,
' looks up a user with their stores, and creates and reads carts. Each of the seven operations has
' a blocking method built on Invoke and a pair of Async overloads built on InvokeAsync. Each async
' call completes through a private callback that raises a matching Completed event. The Url and
' UseDefaultCredentials properties share one flag, so switching away from a localhost endpoint
' turns off default credentials unless the caller chose them. Responses are read into
' UserAndStoresDTO objects, which hold arrays of UserStore, or returned as plain strings and
' integers.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SOLDEMEXPunchout_Test
    
    ''' <summary>
    ''' Proxy class; the inherited SoapHttpClientProtocol does the HTTP transport and XML
    ''' serialization, and every operation below is matched to the service by the SOAP action in its
    ''' SoapDocumentMethod attribute, using literal, wrapped messages.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="basic", [Namespace]:="http://tempuri.org/")>  _
    Public Class Integrator
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks, one per operation; each stays Nothing until the first async call
        ''' of its operation and is then reused for every later async call on this instance.
        ''' </summary>
        Private AddStoreOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemoveStoreOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemoveAllStoresForUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserAndStoresOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateCartOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCartOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has assigned UseDefaultCredentials, or when the constructor starts
        ''' on a non-local endpoint; while False, the Url setter may turn default credentials off on
        ''' its own.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint comes from the application settings; default credentials are switched on
        ''' only when that address is a localhost endpoint.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This goes through the shadowed Url setter; at this point the base Url has no local
            ' address, so the setter simply stores the value.
            Me.Url = Global.CyviFen.My.MySettings.Default.CyviFen_SOLDEMEXPunchout_Test_Integrator
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' The shadowed UseDefaultCredentials setter marks the flag True, so the next line
                ' must run after it to record that this choice was automatic, not the caller's.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting endpoint counts as an explicit choice, so later Url changes
                ' never touch the credential setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving the proxy from a local endpoint to a remote one can
        ''' also drop the automatically enabled credentials.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold. The current address is local, the credentials were
                ' enabled automatically, and the new address is not local. For example, after
                ' construction on a localhost port 8080 address, assigning a remote host clears
                ' UseDefaultCredentials, while assigning another localhost address above port 1023
                ' leaves it on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that the caller chose the setting, which stops
        ''' the Url setter from overriding it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' These events fire only when an async call finishes, from the On...OperationCompleted
        ''' methods; the blocking methods never raise them.
        ''' </summary>
        Public Event AddStoreCompleted As AddStoreCompletedEventHandler
        
        Public Event RemoveStoreCompleted As RemoveStoreCompletedEventHandler
        
        Public Event RemoveAllStoresForUserCompleted As RemoveAllStoresForUserCompletedEventHandler
        
        Public Event AddUserCompleted As AddUserCompletedEventHandler
        
        Public Event GetUserAndStoresCompleted As GetUserAndStoresCompletedEventHandler
        
        Public Event CreateCartCompleted As CreateCartCompletedEventHandler
        
        Public Event GetCartCompleted As GetCartCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call; the integer result and its presence flag come back through the ByRef
        ''' parameters, not as a return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IIntegrator/AddStore", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AddStore(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal prolinkId As String, ByVal tamsStoreId As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal tamsStoreIdSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal tamsAccountId As String, ByVal isPrimaryStore As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal isPrimaryStoreSpecified As Boolean, ByRef AddStoreResult As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef AddStoreResultSpecified As Boolean)
            ' The Specified flags are marked XmlIgnore and follow the serializer's Specified
            ' convention: passing False for tamsStoreIdSpecified or isPrimaryStoreSpecified leaves
            ' that element out of the request.
            Dim results() As Object = Me.Invoke("AddStore", New Object() {prolinkId, tamsStoreId, tamsStoreIdSpecified, tamsAccountId, isPrimaryStore, isPrimaryStoreSpecified})
            ' Invoke returns the response's out values in parameter order, so index 0 is the
            ' result and index 1 tells whether the service sent it; with the flag False the
            ' integer is just the default 0.
            AddStoreResult = CType(results(0),Integer)
            AddStoreResultSpecified = CType(results(1),Boolean)
        End Sub
        
        ''' <summary>
        ''' Convenience overload with no userState; the completion event then carries Nothing as its
        ''' UserState.
        ''' </summary>
        Public Overloads Sub AddStoreAsync(ByVal prolinkId As String, ByVal tamsStoreId As Integer, ByVal tamsStoreIdSpecified As Boolean, ByVal tamsAccountId As String, ByVal isPrimaryStore As Boolean, ByVal isPrimaryStoreSpecified As Boolean)
            Me.AddStoreAsync(prolinkId, tamsStoreId, tamsStoreIdSpecified, tamsAccountId, isPrimaryStore, isPrimaryStoreSpecified, Nothing)
        End Sub
        
        Public Overloads Sub AddStoreAsync(ByVal prolinkId As String, ByVal tamsStoreId As Integer, ByVal tamsStoreIdSpecified As Boolean, ByVal tamsAccountId As String, ByVal isPrimaryStore As Boolean, ByVal isPrimaryStoreSpecified As Boolean, ByVal userState As Object)
            ' The callback delegate is created on first use and cached in its field, so repeated
            ' calls do not allocate a new delegate each time.
            If (Me.AddStoreOperationCompleted Is Nothing) Then
                Me.AddStoreOperationCompleted = AddressOf Me.OnAddStoreOperationCompleted
            End If
            ' Returns at once; the base class sends the request and later calls
            ' OnAddStoreOperationCompleted with the outcome, and userState travels with it to
            ' identify the call.
            Me.InvokeAsync("AddStore", New Object() {prolinkId, tamsStoreId, tamsStoreIdSpecified, tamsAccountId, isPrimaryStore, isPrimaryStoreSpecified}, Me.AddStoreOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the async AddStore call finishes; arg is always the InvokeCompletedEventArgs
        ''' built by the base class.
        ''' </summary>
        Private Sub OnAddStoreOperationCompleted(ByVal arg As Object)
            ' Checks the event's hidden backing field so that nothing is built when no handler is
            ' attached.
            If (Not (Me.AddStoreCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, any exception, the cancelled flag and the caller's userState are passed
                ' on unchanged; handlers must check Error and Cancelled before reading Results.
                RaiseEvent AddStoreCompleted(Me, New AddStoreCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as AddStore: the integer outcome and its presence flag come back through
        ''' ByRef parameters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IIntegrator/RemoveStore", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RemoveStore(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal prolinkId As String, ByVal tamsStoreId As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal tamsStoreIdSpecified As Boolean, ByRef RemoveStoreResult As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef RemoveStoreResultSpecified As Boolean)
            ' Passing False for tamsStoreIdSpecified omits the store id element, so the service
            ' receives no store id at all.
            Dim results() As Object = Me.Invoke("RemoveStore", New Object() {prolinkId, tamsStoreId, tamsStoreIdSpecified})
            RemoveStoreResult = CType(results(0),Integer)
            RemoveStoreResultSpecified = CType(results(1),Boolean)
        End Sub
        
        ''' <summary>
        ''' Overload without userState; the cached callback and the event path are the same as for
        ''' AddStoreAsync.
        ''' </summary>
        Public Overloads Sub RemoveStoreAsync(ByVal prolinkId As String, ByVal tamsStoreId As Integer, ByVal tamsStoreIdSpecified As Boolean)
            Me.RemoveStoreAsync(prolinkId, tamsStoreId, tamsStoreIdSpecified, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the RemoveStore callback on first use, then starts the request and returns
        ''' without waiting.
        ''' </summary>
        Public Overloads Sub RemoveStoreAsync(ByVal prolinkId As String, ByVal tamsStoreId As Integer, ByVal tamsStoreIdSpecified As Boolean, ByVal userState As Object)
            If (Me.RemoveStoreOperationCompleted Is Nothing) Then
                Me.RemoveStoreOperationCompleted = AddressOf Me.OnRemoveStoreOperationCompleted
            End If
            Me.InvokeAsync("RemoveStore", New Object() {prolinkId, tamsStoreId, tamsStoreIdSpecified}, Me.RemoveStoreOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises RemoveStoreCompleted only when a handler is attached, wrapping the base class's
        ''' completion data.
        ''' </summary>
        Private Sub OnRemoveStoreOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveStoreCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RemoveStoreCompleted(Me, New RemoveStoreCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only the user id; the integer result and its flag are filled from indexes 0 and 1
        ''' of the response values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IIntegrator/RemoveAllStoresForUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RemoveAllStoresForUser(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal prolinkId As String, ByRef RemoveAllStoresForUserResult As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef RemoveAllStoresForUserResultSpecified As Boolean)
            Dim results() As Object = Me.Invoke("RemoveAllStoresForUser", New Object() {prolinkId})
            RemoveAllStoresForUserResult = CType(results(0),Integer)
            RemoveAllStoresForUserResultSpecified = CType(results(1),Boolean)
        End Sub
        
        Public Overloads Sub RemoveAllStoresForUserAsync(ByVal prolinkId As String)
            Me.RemoveAllStoresForUserAsync(prolinkId, Nothing)
        End Sub
        
        ''' <summary>
        ''' The single argument array holds only prolinkId, matching the wrapped request for this
        ''' action.
        ''' </summary>
        Public Overloads Sub RemoveAllStoresForUserAsync(ByVal prolinkId As String, ByVal userState As Object)
            If (Me.RemoveAllStoresForUserOperationCompleted Is Nothing) Then
                Me.RemoveAllStoresForUserOperationCompleted = AddressOf Me.OnRemoveAllStoresForUserOperationCompleted
            End If
            Me.InvokeAsync("RemoveAllStoresForUser", New Object() {prolinkId}, Me.RemoveAllStoresForUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for RemoveAllStoresForUserAsync, with the same handler check as the
        ''' other operations.
        ''' </summary>
        Private Sub OnRemoveAllStoresForUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveAllStoresForUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RemoveAllStoresForUserCompleted(Me, New RemoveAllStoresForUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends eight nullable strings in this fixed order and returns the service's string reply;
        ''' a Nothing argument is written as a nil element rather than left out, because of
        ''' IsNullable.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IIntegrator/AddUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddUser(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal integratorId As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal shopName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal contactPerson As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal addressLine1 As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal addressLine2 As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal city As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal state As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal zip As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> String
            ' The reply is the single value at index 0; a nil response element comes back as
            ' Nothing.
            Dim results() As Object = Me.Invoke("AddUser", New Object() {integratorId, shopName, contactPerson, addressLine1, addressLine2, city, state, zip})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub AddUserAsync(ByVal integratorId As String, ByVal shopName As String, ByVal contactPerson As String, ByVal addressLine1 As String, ByVal addressLine2 As String, ByVal city As String, ByVal state As String, ByVal zip As String)
            Me.AddUserAsync(integratorId, shopName, contactPerson, addressLine1, addressLine2, city, state, zip, Nothing)
        End Sub
        
        ''' <summary>
        ''' Argument order in the array must match the blocking AddUser, since both call the same
        ''' action.
        ''' </summary>
        Public Overloads Sub AddUserAsync(ByVal integratorId As String, ByVal shopName As String, ByVal contactPerson As String, ByVal addressLine1 As String, ByVal addressLine2 As String, ByVal city As String, ByVal state As String, ByVal zip As String, ByVal userState As Object)
            If (Me.AddUserOperationCompleted Is Nothing) Then
                Me.AddUserOperationCompleted = AddressOf Me.OnAddUserOperationCompleted
            End If
            Me.InvokeAsync("AddUser", New Object() {integratorId, shopName, contactPerson, addressLine1, addressLine2, city, state, zip}, Me.AddUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for AddUserAsync; the string reply is inside invokeArgs.Results.
        ''' </summary>
        Private Sub OnAddUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddUserCompleted(Me, New AddUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the user together with their stores, deserialized into UserAndStoresDTO; the
        ''' result may be Nothing when the service returns a nil element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IIntegrator/GetUserAndStores", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserAndStores(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal prolinkId As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> UserAndStoresDTO
            Dim results() As Object = Me.Invoke("GetUserAndStores", New Object() {prolinkId})
            Return CType(results(0),UserAndStoresDTO)
        End Function
        
        Public Overloads Sub GetUserAndStoresAsync(ByVal prolinkId As String)
            Me.GetUserAndStoresAsync(prolinkId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of GetUserAndStores; the DTO arrives through GetUserAndStoresCompleted.
        ''' </summary>
        Public Overloads Sub GetUserAndStoresAsync(ByVal prolinkId As String, ByVal userState As Object)
            If (Me.GetUserAndStoresOperationCompleted Is Nothing) Then
                Me.GetUserAndStoresOperationCompleted = AddressOf Me.OnGetUserAndStoresOperationCompleted
            End If
            Me.InvokeAsync("GetUserAndStores", New Object() {prolinkId}, Me.GetUserAndStoresOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for GetUserAndStoresAsync.
        ''' </summary>
        Private Sub OnGetUserAndStoresOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserAndStoresCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserAndStoresCompleted(Me, New GetUserAndStoresCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the user id and a return address and returns the service's string reply, which may
        ''' be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IIntegrator/CreateCart", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateCart(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal prolinkId As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal returnURL As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> String
            Dim results() As Object = Me.Invoke("CreateCart", New Object() {prolinkId, returnURL})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CreateCartAsync(ByVal prolinkId As String, ByVal returnURL As String)
            Me.CreateCartAsync(prolinkId, returnURL, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of CreateCart; the string reply arrives through CreateCartCompleted.
        ''' </summary>
        Public Overloads Sub CreateCartAsync(ByVal prolinkId As String, ByVal returnURL As String, ByVal userState As Object)
            If (Me.CreateCartOperationCompleted Is Nothing) Then
                Me.CreateCartOperationCompleted = AddressOf Me.OnCreateCartOperationCompleted
            End If
            Me.InvokeAsync("CreateCart", New Object() {prolinkId, returnURL}, Me.CreateCartOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for CreateCartAsync.
        ''' </summary>
        Private Sub OnCreateCartOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateCartCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateCartCompleted(Me, New CreateCartCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up a cart by cartId and deserializes the reply into CartItemsDTO.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IIntegrator/GetCart", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCart(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal cartId As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> CartItemsDTO
            Dim results() As Object = Me.Invoke("GetCart", New Object() {cartId})
            Return CType(results(0),CartItemsDTO)
        End Function
        
        Public Overloads Sub GetCartAsync(ByVal cartId As String)
            Me.GetCartAsync(cartId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of GetCart; the result arrives through GetCartCompleted.
        ''' </summary>
        Public Overloads Sub GetCartAsync(ByVal cartId As String, ByVal userState As Object)
            If (Me.GetCartOperationCompleted Is Nothing) Then
                Me.GetCartOperationCompleted = AddressOf Me.OnGetCartOperationCompleted
            End If
            Me.InvokeAsync("GetCart", New Object() {cartId}, Me.GetCartOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for GetCartAsync.
        ''' </summary>
        Private Sub OnGetCartOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCartCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCartCompleted(Me, New GetCartCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels a pending async call by the userState given when it started; a call started
        ''' through an overload without userState has Nothing as its state.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as a local endpoint; the constructor and the Url
        ''' setter both use it to drive the credential logic.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing or empty address counts as not local, which lets the Url setter test the
            ' base Url before any value has been assigned.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Building the Uri throws UriFormatException for a string that is not an absolute URI,
            ' so a relative address fails here rather than returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Response shape for GetUserAndStores: the user's address and contact fields, a status with
    ''' its message, and the user's stores; every member is a plain get/set over a private field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/UAPServiceLayer.Services")>  _
    Public Class UserAndStoresDTO
        
        Private addressLine1Field As String
        
        Private addressLine2Field As String
        
        Private cityField As String
        
        Private contactPersonField As String
        
        Private nameField As String
        
        Private pROLinkUserIDField As String
        
        Private publicApplicationIDField As String
        
        Private stateField As String
        
        ''' <summary>
        ''' Status is an Integer, so it cannot be Nothing; whether the response contained it is
        ''' tracked separately by statusFieldSpecified.
        ''' </summary>
        Private statusField As Integer
        
        ''' <summary>
        ''' Follows the serializer's Specified convention: set to True on reading when a Status
        ''' element was present, and the Status element is written only when this is True.
        ''' </summary>
        Private statusFieldSpecified As Boolean
        
        Private statusMessageField As String
        
        ''' <summary>
        ''' Stays Nothing when the response has no stores element or marks it nil; code that reads
        ''' it should check for Nothing before looping.
        ''' </summary>
        Private userStoresField() As UserStore
        
        Private zipField As String
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property AddressLine1() As String
            Get
                Return Me.addressLine1Field
            End Get
            Set
                Me.addressLine1Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property AddressLine2() As String
            Get
                Return Me.addressLine2Field
            End Get
            Set
                Me.addressLine2Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property ContactPerson() As String
            Get
                Return Me.contactPersonField
            End Get
            Set
                Me.contactPersonField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property PROLinkUserID() As String
            Get
                Return Me.pROLinkUserIDField
            End Get
            Set
                Me.pROLinkUserIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property PublicApplicationID() As String
            Get
                Return Me.publicApplicationIDField
            End Get
            Set
                Me.publicApplicationIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property State() As String
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        Public Property Status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML itself; it only records or controls whether
        ''' Status appears.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property StatusSpecified() As Boolean
            Get
                Return Me.statusFieldSpecified
            End Get
            Set
                Me.statusFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property StatusMessage() As String
            Get
                Return Me.statusMessageField
            End Get
            Set
                Me.statusMessageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The array wrapper is in this class's namespace, while each UserStore item element
        ''' carries the namespace in XmlArrayItem; a Nothing array is written as a nil element
        ''' because of IsNullable.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/UAPServiceLayerManagement"),  _
         System.Xml.Serialization.XmlArrayAttribute(IsNullable:=true)>  _
        Public Property UserStores() As UserStore()
            Get
                Return Me.userStoresField
            End Get
            Set
                Me.userStoresField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Zip() As String
            Get
                Return Me.zipField
            End Get
            Set
                Me.zipField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One store of a user, as listed in UserAndStoresDTO.UserStores; value-type members each have
    ''' a Specified partner that records whether the element was present.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/UAPServiceLayerManagement")>  _
    Public Class UserStore
        
        Private address1Field As String
        
        ''' <summary>
        ''' DCID, IsPrimary, TAMSCustomerType and TAMSStoreID default to 0 or False; read them only
        ''' when their Specified partner is True, since a missing element leaves the default.
        ''' </summary>
        Private dCIDField As Integer
        
        Private dCIDFieldSpecified As Boolean
        
        Private isPrimaryField As Boolean
        
        Private isPrimaryFieldSpecified As Boolean
        
        Private storeNameField As String
        
        Private tAMSAccountField As String
        
        Private tAMSCustomerTypeField As Integer
        
        Private tAMSCustomerTypeFieldSpecified As Boolean
        
        Private tAMSStoreIDField As Integer
        
        Private tAMSStoreIDFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Address1() As String
            Get
                Return Me.address1Field
            End Get
            Set
                Me.address1Field = value
            End Set
        End Property
        
        Public Property DCID() As Integer
            Get
                Return Me.dCIDField
            End Get
            Set
                Me.dCIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Ignored by the serializer as data; when False, DCID is neither written nor counted as
        ''' received.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DCIDSpecified() As Boolean
            Get
                Return Me.dCIDFieldSpecified
            End Get
            Set
                Me.dCIDFieldSpecified = value
            End Set
        End Property
        
        Public Property IsPrimary() As Boolean
            Get
                Return Me.isPrimaryField
            End Get
            Set
                Me.isPrimaryField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Lets a False IsPrimary that was actually sent be told apart from one that was absent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsPrimarySpecified() As Boolean
            Get
                Return Me.isPrimaryFieldSpecified
            End Get
            Set
                Me.isPrimaryFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property StoreName() As String
            Get
                Return Me.storeNameField
            End Get
            Set
                Me.storeNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property TAMSAccount() As String
            Get
                Return Me.tAMSAccountField
            End Get
            Set
                Me.tAMSAccountField = value
            End Set
        End Property
        
        Public Property TAMSCustomerType() As Integer
            Get
                Return Me.tAMSCustomerTypeField
            End Get
            Set
                Me.tAMSCustomerTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Presence flag for TAMSCustomerType, following the same convention as the other Specified
        ''' members.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TAMSCustomerTypeSpecified() As Boolean
            Get
                Return Me.tAMSCustomerTypeFieldSpecified
            End Get
            Set
                Me.tAMSCustomerTypeFieldSpecified = value
            End Set
        End Property
        
        Public Property TAMSStoreID() As Integer
            Get
                Return Me.tAMSStoreIDField
            End Get
            Set
                Me.tAMSStoreIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Presence flag for TAMSStoreID; this matches the tamsStoreIdSpecified parameter that
        ''' AddStore and RemoveStore pass on the request side.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TAMSStoreIDSpecified() As Boolean
            Get
                Return Me.tAMSStoreIDFieldSpecified
            End Get
            Set
                Me.tAMSStoreIDFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
