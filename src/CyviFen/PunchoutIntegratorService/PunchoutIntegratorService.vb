' Defines the data type and client proxy for calling a remote punchout integrator service over
' WCF. VehicleListItem is a text and number pair that the vehicle lookups return in arrays. It
' raises PropertyChanged only when a property's stored value changes, and it keeps unrecognised
' incoming members in ExtensionData so they survive a round trip. PunchoutIntegratorServiceClient
' passes every call unchanged to the channel from ClientBase, so the binding and endpoint chosen
' at construction decide where and how each call travels. Each vehicle lookup takes one more id
' than the one before it: type, then year, make, model and engine.
Namespace PunchoutIntegratorService

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="VehicleListItem", [Namespace]:="http://schemas.datacontract.org/2004/07/SOLDEMEX.PROLink.Web.Services"),  _
     System.SerializableAttribute()>  _
    Public Class VehicleListItem
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' NonSerialized keeps this field out of formatter-based serialization; the data contract
        ''' serializer reaches the same data through the ExtensionData property instead.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' OptionalField lets a serialized stream that lacks this field still deserialize, leaving
        ''' Nothing here or 0 in ValueField.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private TextField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ValueField As Integer

        <Global.System.ComponentModel.BrowsableAttribute(False)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Text() As String
            Get
                Return Me.TextField
            End Get
            Set(ByVal value As String)
                ' This is a reference comparison, so assigning a different string instance with
                ' the same characters still raises the event. Assigning the same instance, or
                ' Nothing over Nothing, does not.
                If (Object.ReferenceEquals(Me.TextField, value) <> True) Then
                    Me.TextField = value
                    Me.RaisePropertyChanged("Text")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Value() As Integer
            Get
                Return Me.ValueField
            End Get
            Set(ByVal value As Integer)
                ' This is a value comparison: storing 5 over an existing 5 changes nothing and
                ' raises no event.
                If (Me.ValueField.Equals(value) <> True) Then
                    Me.ValueField = value
                    Me.RaisePropertyChanged("Value")
                End If
            End Set
        End Property

        ''' <summary>
        ''' The name sent with the event matches the property's name ("Text" or "Value"), so bound
        ''' listeners can tell which one changed.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' The method is Protected so derived classes can announce their own properties. RaiseEvent
        ''' does nothing when no handler is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class PunchoutIntegratorServiceClient
        Inherits System.ServiceModel.ClientBase(Of IPunchoutIntegratorService)
        Implements IPunchoutIntegratorService

        ''' <summary>
        ''' The parameterless form takes the endpoint for this contract from the application
        ''' configuration. It fails when the configuration does not define exactly one such
        ''' endpoint.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub

        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        ''' <summary>
        ''' This form needs no configuration entry. A binding built in code, such as the one
        ''' returned by CreateBindingObject, can be supplied here together with an address.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub

        ''' <summary>
        ''' The Channel property opens the channel on first use. Each method forwards its arguments
        ''' and returns the service's reply as is, and service faults or timeouts reach the caller
        ''' as exceptions.
        ''' </summary>
        Public Function AddStore(ByVal prolinkId As String, ByVal tamsStoreId As Integer, ByVal tamsAccountId As String, ByVal isPrimaryStore As Boolean) As Integer Implements IPunchoutIntegratorService.AddStore
            Return MyBase.Channel.AddStore(prolinkId, tamsStoreId, tamsAccountId, isPrimaryStore)
        End Function

        Public Function RemoveStore(ByVal prolinkId As String, ByVal tamsStoreId As Integer) As Integer Implements IPunchoutIntegratorService.RemoveStore
            Return MyBase.Channel.RemoveStore(prolinkId, tamsStoreId)
        End Function

        Public Function RemoveAllStoresForUser(ByVal prolinkId As String) As Integer Implements IPunchoutIntegratorService.RemoveAllStoresForUser
            Return MyBase.Channel.RemoveAllStoresForUser(prolinkId)
        End Function

        Public Function ChangePrimaryStore(ByVal prolinkId As String, ByVal tamsStoreId As Integer) As Integer Implements IPunchoutIntegratorService.ChangePrimaryStore
            Return MyBase.Channel.ChangePrimaryStore(prolinkId, tamsStoreId)
        End Function

        Public Function AddUser(ByVal integratorId As String, ByVal shopName As String, ByVal contactPerson As String, ByVal addressLine1 As String, ByVal addressLine2 As String, ByVal city As String, ByVal state As String, ByVal zip As String) As String Implements IPunchoutIntegratorService.AddUser
            Return MyBase.Channel.AddUser(integratorId, shopName, contactPerson, addressLine1, addressLine2, city, state, zip)
        End Function

        ''' <summary>
        ''' The results feed the narrower lookups that follow: GetVehicleYears needs a type id,
        ''' GetVehicleMakes adds a year id, and so on.
        ''' </summary>
        Public Function GetVehicleTypes() As VehicleListItem() Implements IPunchoutIntegratorService.GetVehicleTypes
            Return MyBase.Channel.GetVehicleTypes()
        End Function

        Public Function GetVehicleYears(ByVal vehTypeId As Integer) As VehicleListItem() Implements IPunchoutIntegratorService.GetVehicleYears
            Return MyBase.Channel.GetVehicleYears(vehTypeId)
        End Function

        Public Function GetVehicleMakes(ByVal vehTypeId As Integer, ByVal vehYearId As Integer) As VehicleListItem() Implements IPunchoutIntegratorService.GetVehicleMakes
            Return MyBase.Channel.GetVehicleMakes(vehTypeId, vehYearId)
        End Function

        Public Function GetVehicleModels(ByVal vehTypeId As Integer, ByVal vehYearId As Integer, ByVal vehMakeId As Integer) As VehicleListItem() Implements IPunchoutIntegratorService.GetVehicleModels
            Return MyBase.Channel.GetVehicleModels(vehTypeId, vehYearId, vehMakeId)
        End Function

        ''' <summary>
        ''' includeUnknown is passed through untouched; the service decides what it adds to the
        ''' list.
        ''' </summary>
        Public Function GetVehicleEngines(ByVal vehTypeId As Integer, ByVal vehYearId As Integer, ByVal vehMakeId As Integer, ByVal vehModelId As Integer, ByVal includeUnknown As Boolean) As VehicleListItem() Implements IPunchoutIntegratorService.GetVehicleEngines
            Return MyBase.Channel.GetVehicleEngines(vehTypeId, vehYearId, vehMakeId, vehModelId, includeUnknown)
        End Function

        Public Function GetProlinkId(ByVal uid As String) As Integer Implements IPunchoutIntegratorService.GetProlinkId
            Return MyBase.Channel.GetProlinkId(uid)
        End Function

        Public Function FindAccountByAR(ByVal tamsStoreId As Integer, ByVal arNumber As String, ByVal accessCode As String) As String Implements IPunchoutIntegratorService.FindAccountByAR
            Return MyBase.Channel.FindAccountByAR(tamsStoreId, arNumber, accessCode)
        End Function
    End Class
End Namespace
