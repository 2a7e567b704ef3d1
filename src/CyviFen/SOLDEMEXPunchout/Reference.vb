' Wraps a remote SOAP service in a client class, Integrator, along with the data classes that the
' XML serializer maps its messages onto. The service operations add and remove stores for a user,
' register a user, and fetch a user together with their stores. Each operation comes as a blocking
' call built on Invoke and as a pair of ...Async methods built on InvokeAsync, whose cached
' callback wraps the completion data in a typed event-args class and raises a ...Completed event.
' Integer and boolean values travel with ...Specified flags that say whether the element is sent
' or was received.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SOLDEMEXPunchout
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="basic", [Namespace]:="http://tempuri.org/")>  _
    Public Class Integrator
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One cached completion delegate per asynchronous operation. Each is created on the first
        ''' ...Async call for that operation and reused by every later call.
        ''' </summary>
        Private AddStoreOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemoveStoreOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RemoveAllStoresForUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AddUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetUserAndStoresOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True when the credentials choice must be left alone, either because a caller set
        ''' UseDefaultCredentials or because the endpoint was not local at construction. False only
        ''' after the constructor switched default credentials on itself for a localhost endpoint,
        ''' which lets the Url setter undo that automatic choice.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning through the shadowed Url property runs its setter. The base URL is still
            ' unset here, so IsLocalFileSystemWebService returns false for it and the setter only
            ' stores the value.
            Me.Url = Global.CyviFen.My.MySettings.Default.CyviFen_SOLDEMEXPunchout_Integrator
            ' An endpoint on localhost with port 8080 enters this branch and turns default
            ' credentials on. A remote host, or localhost on port 80, takes the Else branch and
            ' leaves the base default untouched.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must follow the previous line. The shadowed UseDefaultCredentials setter has
                ' just marked the choice as explicit, and resetting the flag here records it as
                ' automatic, so a later move to a non-local Url can turn it off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Marks the credentials as caller-owned from the start, so the Url setter never
                ' changes them for a client built against a non-local endpoint.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can also undo default credentials
        ''' that were enabled automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is local, the constructor rather
                ' than a caller enabled the credentials, and the new URL is not local. Example:
                ' moving from localhost:8080 to a remote host clears default credentials, while
                ' moving from localhost:8080 to localhost:9000 leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the explicit flag stays false; going
                    ' through Me.UseDefaultCredentials would mark the choice as the caller's.
                    ' Nothing here turns default credentials back on when moving to a local URL.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The check above reads the old URL, so it has to run before this assignment
                ' replaces it.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment, true or false, records that the caller
        ''' took over the credentials choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From here on, the Url setter stops adjusting credentials for the lifetime of
                ' this client.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event AddStoreCompleted As AddStoreCompletedEventHandler
        
        '''<remarks/>
        Public Event RemoveStoreCompleted As RemoveStoreCompletedEventHandler
        
        '''<remarks/>
        Public Event RemoveAllStoresForUserCompleted As RemoveAllStoresForUserCompletedEventHandler
        
        '''<remarks/>
        Public Event AddUserCompleted As AddUserCompletedEventHandler
        
        '''<remarks/>
        Public Event GetUserAndStoresCompleted As GetUserAndStoresCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IIntegrator/AddStore", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AddStore(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal prolinkId As String, ByVal tamsStoreId As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal tamsStoreIdSpecified As Boolean, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal tamsAccountId As String, ByVal isPrimaryStore As Boolean, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal isPrimaryStoreSpecified As Boolean, ByRef AddStoreResult As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef AddStoreResultSpecified As Boolean)
            ' Blocking SOAP call. The argument array must follow the method's parameter order,
            ' including the ...Specified flags, which the serializer reads to decide whether
            ' tamsStoreId and isPrimaryStore are written into the request. Faults and transport
            ' errors surface here as exceptions.
            Dim results() As Object = Me.Invoke("AddStore", New Object() {prolinkId, tamsStoreId, tamsStoreIdSpecified, tamsAccountId, isPrimaryStore, isPrimaryStoreSpecified})
            ' results holds the response's out values in order: the integer result first, then its
            ' presence flag. If the response lacked the element, the flag is False and the integer
            ' keeps its default of zero.
            AddStoreResult = CType(results(0),Integer)
            ' Reading AddStoreResultSpecified first tells whether AddStoreResult came from the
            ' service or is just the default.
            AddStoreResultSpecified = CType(results(1),Boolean)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddStoreAsync(ByVal prolinkId As String, ByVal tamsStoreId As Integer, ByVal tamsStoreIdSpecified As Boolean, ByVal tamsAccountId As String, ByVal isPrimaryStore As Boolean, ByVal isPrimaryStoreSpecified As Boolean)
            ' Convenience overload that starts the call with no userState, so the completed event
            ' reports UserState as Nothing.
            Me.AddStoreAsync(prolinkId, tamsStoreId, tamsStoreIdSpecified, tamsAccountId, isPrimaryStore, isPrimaryStoreSpecified, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddStoreAsync(ByVal prolinkId As String, ByVal tamsStoreId As Integer, ByVal tamsStoreIdSpecified As Boolean, ByVal tamsAccountId As String, ByVal isPrimaryStore As Boolean, ByVal isPrimaryStoreSpecified As Boolean, ByVal userState As Object)
            ' The delegate is created lazily and kept in the field, so every AddStore async call
            ' shares one callback.
            If (Me.AddStoreOperationCompleted Is Nothing) Then
                Me.AddStoreOperationCompleted = AddressOf Me.OnAddStoreOperationCompleted
            End If
            ' Returns at once while the request runs in the background. On completion, the base
            ' class invokes the cached delegate through the synchronization context captured at
            ' this call, so handlers run on that context when one exists, such as a UI thread.
            ' userState comes back unchanged in the event args.
            Me.InvokeAsync("AddStore", New Object() {prolinkId, tamsStoreId, tamsStoreIdSpecified, tamsAccountId, isPrimaryStore, isPrimaryStoreSpecified}, Me.AddStoreOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's InvokeCompletedEventArgs typed as Object and repackages its
        ''' results, error, cancellation flag and user state into the typed event args.
        ''' </summary>
        Private Sub OnAddStoreOperationCompleted(ByVal arg As Object)
            ' AddStoreCompletedEvent is the hidden backing field Visual Basic creates for the
            ' AddStoreCompleted event. Testing it skips building event args when nobody has
            ' subscribed.
            If (Not (Me.AddStoreCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array is passed on even for a failed or cancelled call, because the
                ' typed args guard every read of it.
                RaiseEvent AddStoreCompleted(Me, New AddStoreCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IIntegrator/RemoveStore", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RemoveStore(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal prolinkId As String, ByVal tamsStoreId As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByVal tamsStoreIdSpecified As Boolean, ByRef RemoveStoreResult As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef RemoveStoreResultSpecified As Boolean)
            ' Same pattern as AddStore. tamsStoreIdSpecified alone decides whether tamsStoreId is
            ' sent, and a Nothing prolinkId goes out as a nil element.
            Dim results() As Object = Me.Invoke("RemoveStore", New Object() {prolinkId, tamsStoreId, tamsStoreIdSpecified})
            ' Integer result first and presence flag second; a False flag means the response
            ' carried no result element.
            RemoveStoreResult = CType(results(0),Integer)
            RemoveStoreResultSpecified = CType(results(1),Boolean)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RemoveStoreAsync(ByVal prolinkId As String, ByVal tamsStoreId As Integer, ByVal tamsStoreIdSpecified As Boolean)
            Me.RemoveStoreAsync(prolinkId, tamsStoreId, tamsStoreIdSpecified, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RemoveStoreAsync(ByVal prolinkId As String, ByVal tamsStoreId As Integer, ByVal tamsStoreIdSpecified As Boolean, ByVal userState As Object)
            ' Lazily cached callback shared by all RemoveStore async calls.
            If (Me.RemoveStoreOperationCompleted Is Nothing) Then
                Me.RemoveStoreOperationCompleted = AddressOf Me.OnRemoveStoreOperationCompleted
            End If
            ' Completion reaches OnRemoveStoreOperationCompleted, which raises
            ' RemoveStoreCompleted with the userState given here.
            Me.InvokeAsync("RemoveStore", New Object() {prolinkId, tamsStoreId, tamsStoreIdSpecified}, Me.RemoveStoreOperationCompleted, userState)
        End Sub
        
        Private Sub OnRemoveStoreOperationCompleted(ByVal arg As Object)
            ' Skips building event args when no handler is attached to RemoveStoreCompleted.
            If (Not (Me.RemoveStoreCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RemoveStoreCompleted(Me, New RemoveStoreCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IIntegrator/RemoveAllStoresForUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RemoveAllStoresForUser(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal prolinkId As String, ByRef RemoveAllStoresForUserResult As Integer, <System.Xml.Serialization.XmlIgnoreAttribute()> ByRef RemoveAllStoresForUserResultSpecified As Boolean)
            ' Sends only prolinkId. The reply yields an integer result plus a flag saying whether
            ' that result was present.
            Dim results() As Object = Me.Invoke("RemoveAllStoresForUser", New Object() {prolinkId})
            RemoveAllStoresForUserResult = CType(results(0),Integer)
            RemoveAllStoresForUserResultSpecified = CType(results(1),Boolean)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RemoveAllStoresForUserAsync(ByVal prolinkId As String)
            Me.RemoveAllStoresForUserAsync(prolinkId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RemoveAllStoresForUserAsync(ByVal prolinkId As String, ByVal userState As Object)
            ' Lazily cached callback shared by all RemoveAllStoresForUser async calls.
            If (Me.RemoveAllStoresForUserOperationCompleted Is Nothing) Then
                Me.RemoveAllStoresForUserOperationCompleted = AddressOf Me.OnRemoveAllStoresForUserOperationCompleted
            End If
            ' Completion flows to OnRemoveAllStoresForUserOperationCompleted, which raises
            ' RemoveAllStoresForUserCompleted.
            Me.InvokeAsync("RemoveAllStoresForUser", New Object() {prolinkId}, Me.RemoveAllStoresForUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnRemoveAllStoresForUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.RemoveAllStoresForUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RemoveAllStoresForUserCompleted(Me, New RemoveAllStoresForUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IIntegrator/AddUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddUser(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal integratorId As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal shopName As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal contactPerson As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal addressLine1 As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal addressLine2 As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal city As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal state As String, <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal zip As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> String
            ' The eight strings are sent in this fixed order. Because of the IsNullable setting, a
            ' Nothing value goes out as an explicit nil element rather than being dropped.
            Dim results() As Object = Me.Invoke("AddUser", New Object() {integratorId, shopName, contactPerson, addressLine1, addressLine2, city, state, zip})
            ' A nil or absent result element comes back as Nothing, so callers have to handle a
            ' Nothing return.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AddUserAsync(ByVal integratorId As String, ByVal shopName As String, ByVal contactPerson As String, ByVal addressLine1 As String, ByVal addressLine2 As String, ByVal city As String, ByVal state As String, ByVal zip As String)
            Me.AddUserAsync(integratorId, shopName, contactPerson, addressLine1, addressLine2, city, state, zip, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AddUserAsync(ByVal integratorId As String, ByVal shopName As String, ByVal contactPerson As String, ByVal addressLine1 As String, ByVal addressLine2 As String, ByVal city As String, ByVal state As String, ByVal zip As String, ByVal userState As Object)
            ' Lazily cached callback shared by all AddUser async calls.
            If (Me.AddUserOperationCompleted Is Nothing) Then
                Me.AddUserOperationCompleted = AddressOf Me.OnAddUserOperationCompleted
            End If
            ' The argument order must match the synchronous AddUser, since both send the same
            ' request.
            Me.InvokeAsync("AddUser", New Object() {integratorId, shopName, contactPerson, addressLine1, addressLine2, city, state, zip}, Me.AddUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnAddUserOperationCompleted(ByVal arg As Object)
            ' Skips building event args when no handler is attached to AddUserCompleted.
            If (Not (Me.AddUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddUserCompleted(Me, New AddUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/IIntegrator/GetUserAndStores", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserAndStores(<System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> ByVal prolinkId As String) As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> UserAndStoresDTO
            Dim results() As Object = Me.Invoke("GetUserAndStores", New Object() {prolinkId})
            ' The reply is deserialized into a UserAndStoresDTO. A nil result yields Nothing, and
            ' inside the object UserStores can also be Nothing.
            Return CType(results(0),UserAndStoresDTO)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUserAndStoresAsync(ByVal prolinkId As String)
            Me.GetUserAndStoresAsync(prolinkId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUserAndStoresAsync(ByVal prolinkId As String, ByVal userState As Object)
            ' Lazily cached callback shared by all GetUserAndStores async calls.
            If (Me.GetUserAndStoresOperationCompleted Is Nothing) Then
                Me.GetUserAndStoresOperationCompleted = AddressOf Me.OnGetUserAndStoresOperationCompleted
            End If
            ' The DTO reaches handlers through GetUserAndStoresCompletedEventArgs.Result once the
            ' call finishes.
            Me.InvokeAsync("GetUserAndStores", New Object() {prolinkId}, Me.GetUserAndStoresOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUserAndStoresOperationCompleted(ByVal arg As Object)
            ' Skips building event args when no handler is attached to GetUserAndStoresCompleted.
            If (Not (Me.GetUserAndStoresCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserAndStoresCompleted(Me, New GetUserAndStoresCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base method, which cancels the pending asynchronous call started
            ' with this userState; that call's completed event then reports Cancelled.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats an endpoint as local only when its host equals "localhost" ignoring case and its
        ''' port is 1024 or higher. Examples: localhost:8080 gives true, LOCALHOST:1024 gives true,
        ''' localhost:80 gives false, and a remote host on 8080 gives false. A loopback address
        ''' written as an IP also fails the host comparison.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL returns false before any parsing, which is how the constructor's first
            ' Url assignment passes through.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes the Uri constructor throw
            ' UriFormatException, which propagates into the constructor or Url setter that called
            ' this.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port or the scheme's default, so an http URL without a port
            ' counts as 80 and fails this test.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5420"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/UAPServiceLayer.Services")>  _
    Public Class UserAndStoresDTO
        
        ''' <summary>
        ''' Backing fields for the properties below. The XML serializer works through the public
        ''' properties, while the Serializable attribute lets binary serialization use these fields.
        ''' </summary>
        Private addressLine1Field As String
        
        Private addressLine2Field As String
        
        Private cityField As String
        
        Private contactPersonField As String
        
        Private nameField As String
        
        Private pROLinkUserIDField As String
        
        Private publicApplicationIDField As String
        
        Private stateField As String
        
        ''' <summary>
        ''' Status is a value type and cannot be Nothing, so whether its element was present lives
        ''' in statusFieldSpecified.
        ''' </summary>
        Private statusField As Integer
        
        ''' <summary>
        ''' The serializer pairs this with Status by the ...Specified naming rule. When it is False,
        ''' writing leaves Status out; after reading, False means the element was missing and Status
        ''' stayed zero.
        ''' </summary>
        Private statusFieldSpecified As Boolean
        
        Private statusMessageField As String
        
        ''' <summary>
        ''' May be Nothing; the XmlArray IsNullable setting writes a nil element in that case. Its
        ''' items use a different XML namespace from the DTO itself, as set on the UserStores
        ''' property.
        ''' </summary>
        Private userStoresField() As UserStore
        
        Private zipField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property AddressLine1() As String
            Get
                Return Me.addressLine1Field
            End Get
            Set
                Me.addressLine1Field = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property AddressLine2() As String
            Get
                Return Me.addressLine2Field
            End Get
            Set
                Me.addressLine2Field = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property ContactPerson() As String
            Get
                Return Me.contactPersonField
            End Get
            Set
                Me.contactPersonField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property PROLinkUserID() As String
            Get
                Return Me.pROLinkUserIDField
            End Get
            Set
                Me.pROLinkUserIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property PublicApplicationID() As String
            Get
                Return Me.publicApplicationIDField
            End Get
            Set
                Me.publicApplicationIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property State() As String
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property StatusSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag itself out of the XML; it only governs whether Status
                ' is written or was read.
                Return Me.statusFieldSpecified
            End Get
            Set
                Me.statusFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property StatusMessage() As String
            Get
                Return Me.statusMessageField
            End Get
            Set
                Me.statusMessageField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(IsNullable:=true),  _
         System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/UAPServiceLayerManagement")>  _
        Public Property UserStores() As UserStore()
            Get
                ' Returns the stored array itself, so changing its elements changes this object's
                ' contents.
                Return Me.userStoresField
            End Get
            Set
                Me.userStoresField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5420"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/UAPServiceLayerManagement")>  _
    Public Class UserStore
        
        Private address1Field As String
        
        ''' <summary>
        ''' DCID, IsPrimary, TAMSCustomerType and TAMSStoreID are value types. Each is paired with a
        ''' ...Specified field that records whether its element is present.
        ''' </summary>
        Private dCIDField As Integer
        
        ''' <summary>
        ''' When False, DCID is omitted on writing; after reading, False means the element was
        ''' absent and DCID holds zero.
        ''' </summary>
        Private dCIDFieldSpecified As Boolean
        
        Private isPrimaryField As Boolean
        
        ''' <summary>
        ''' Without this flag, a missing IsPrimary element could not be told apart from an explicit
        ''' False.
        ''' </summary>
        Private isPrimaryFieldSpecified As Boolean
        
        Private storeNameField As String
        
        Private tAMSAccountField As String
        
        Private tAMSCustomerTypeField As Integer
        
        ''' <summary>
        ''' False after reading means TAMSCustomerType was absent and holds zero.
        ''' </summary>
        Private tAMSCustomerTypeFieldSpecified As Boolean
        
        Private tAMSStoreIDField As Integer
        
        ''' <summary>
        ''' Governs TAMSStoreID the same way the other ...Specified fields govern their values.
        ''' </summary>
        Private tAMSStoreIDFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Address1() As String
            Get
                Return Me.address1Field
            End Get
            Set
                Me.address1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DCID() As Integer
            Get
                Return Me.dCIDField
            End Get
            Set
                ' Setting DCID alone does not put it in the XML; DCIDSpecified must also be True.
                Me.dCIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DCIDSpecified() As Boolean
            Get
                Return Me.dCIDFieldSpecified
            End Get
            Set
                Me.dCIDFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsPrimary() As Boolean
            Get
                Return Me.isPrimaryField
            End Get
            Set
                Me.isPrimaryField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsPrimarySpecified() As Boolean
            Get
                Return Me.isPrimaryFieldSpecified
            End Get
            Set
                Me.isPrimaryFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property StoreName() As String
            Get
                Return Me.storeNameField
            End Get
            Set
                Me.storeNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property TAMSAccount() As String
            Get
                Return Me.tAMSAccountField
            End Get
            Set
                Me.tAMSAccountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TAMSCustomerType() As Integer
            Get
                Return Me.tAMSCustomerTypeField
            End Get
            Set
                Me.tAMSCustomerTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TAMSCustomerTypeSpecified() As Boolean
            Get
                Return Me.tAMSCustomerTypeFieldSpecified
            End Get
            Set
                Me.tAMSCustomerTypeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TAMSStoreID() As Integer
            Get
                Return Me.tAMSStoreIDField
            End Get
            Set
                ' Setting TAMSStoreID alone does not put it in the XML; TAMSStoreIDSpecified must
                ' also be True.
                Me.tAMSStoreIDField = value
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddStoreCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw out values from the completed call, in response order. They may not hold usable
        ''' values when the call failed or was cancelled.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Declared Friend, so only code in this assembly, such as Integrator's completion
        ''' callbacks, creates these args. The base class keeps the exception, cancellation flag and
        ''' user state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference as given.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property AddStoreResult() As Integer
            Get
                ' Throws when the call failed or was cancelled, as a TargetInvocationException
                ' wrapping Error or an InvalidOperationException. This way the results array is
                ' only read after a successful call, and handlers can check Error and Cancelled
                ' first to avoid the exception.
                Me.RaiseExceptionIfNecessary
                ' Index 0 is the integer result, matching the synchronous AddStore.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property AddStoreResultSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 is the presence flag. False means AddStoreResult is the default zero
                ' rather than a value sent by the service.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RemoveStoreCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference as given; the properties below guard every read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property RemoveStoreResult() As Integer
            Get
                ' Throws after an error or cancellation instead of touching results.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property RemoveStoreResultSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 tells whether RemoveStoreResult was actually present in the response.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RemoveAllStoresForUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property RemoveAllStoresForUserResult() As Integer
            Get
                ' Same guard: throws after an error or cancellation.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property RemoveAllStoresForUserResultSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' False means the integer result is the default zero, not a value from the
                ' service.
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference as given.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws after an error or cancellation instead of reading results.
                Me.RaiseExceptionIfNecessary
                ' A nil result element is passed through as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUserAndStoresCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference as given.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UserAndStoresDTO
            Get
                ' Throws after an error or cancellation instead of reading results.
                Me.RaiseExceptionIfNecessary
                ' Returns the deserialized DTO, or Nothing when the service sent nil.
                Return CType(Me.results(0),UserAndStoresDTO)
            End Get
        End Property
    End Class
    
End Namespace
