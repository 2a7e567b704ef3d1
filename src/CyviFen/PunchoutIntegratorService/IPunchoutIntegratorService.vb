' Defines the WCF service contract a client uses to manage a user's stores, register a user, look
' up vehicles one level at a time, and find identifiers and accounts. Each operation is bound to a
' SOAP action under the contract namespace. A channel or client built on this interface sends that
' action with each request, so the action strings must match what the server expects.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PunchoutIntegratorService
    
    ''' <summary>
    ''' ConfigurationName is the name a client endpoint in the application configuration must give
    ''' as its contract. If the two differ, building a client from configuration finds no endpoint
    ''' for this interface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://www.partsorders.example", ConfigurationName:="PunchoutIntegratorService.IPunchoutIntegratorService")>  _
    Public Interface IPunchoutIntegratorService
        
        ''' <summary>
        ''' The store operations identify the user by prolinkId, passed as a String, and the store
        ''' by an Integer tamsStoreId. AddStore also carries the account and whether this store is
        ''' to be the primary one.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.partsorders.example/IPunchoutIntegratorService/AddStore", ReplyAction:="http://www.partsorders.example/IPunchoutIntegratorService/AddStoreResponse")>  _
        Function AddStore(ByVal prolinkId As String, ByVal tamsStoreId As Integer, ByVal tamsAccountId As String, ByVal isPrimaryStore As Boolean) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.partsorders.example/IPunchoutIntegratorService/RemoveStore", ReplyAction:="http://www.partsorders.example/IPunchoutIntegratorService/RemoveStoreResponse")>  _
        Function RemoveStore(ByVal prolinkId As String, ByVal tamsStoreId As Integer) As Integer
        
        ''' <summary>
        ''' Action strings split with &amp; _ are joined at compile time into one string. A stray
        ''' space at a break would change the action, and the message would no longer match the
        ''' operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.partsorders.example/IPunchoutIntegratorService/RemoveAllStoresForUser", ReplyAction:="http://www.partsorders.example/IPunchoutIntegratorService/RemoveAllStoresForU"& _ 
            "serResponse")>  _
        Function RemoveAllStoresForUser(ByVal prolinkId As String) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.partsorders.example/IPunchoutIntegratorService/ChangePrimaryStore", ReplyAction:="http://www.partsorders.example/IPunchoutIntegratorService/ChangePrimarySto"& _ 
            "reResponse")>  _
        Function ChangePrimaryStore(ByVal prolinkId As String, ByVal tamsStoreId As Integer) As Integer
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.partsorders.example/IPunchoutIntegratorService/AddUser", ReplyAction:="http://www.partsorders.example/IPunchoutIntegratorService/AddUserResponse")>  _
        Function AddUser(ByVal integratorId As String, ByVal shopName As String, ByVal contactPerson As String, ByVal addressLine1 As String, ByVal addressLine2 As String, ByVal city As String, ByVal state As String, ByVal zip As String) As String
        
        ''' <summary>
        ''' The vehicle lookups narrow step by step, and each call takes every id chosen at the
        ''' levels before it. A caller first gets types, then years for a type, then makes for a
        ''' type and year, then models, and finally engines.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.partsorders.example/IPunchoutIntegratorService/GetVehicleTypes", ReplyAction:="http://www.partsorders.example/IPunchoutIntegratorService/GetVehicleTypesResponse")>  _
        Function GetVehicleTypes() As VehicleListItem()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.partsorders.example/IPunchoutIntegratorService/GetVehicleYears", ReplyAction:="http://www.partsorders.example/IPunchoutIntegratorService/GetVehicleYearsResponse")>  _
        Function GetVehicleYears(ByVal vehTypeId As Integer) As VehicleListItem()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.partsorders.example/IPunchoutIntegratorService/GetVehicleMakes", ReplyAction:="http://www.partsorders.example/IPunchoutIntegratorService/GetVehicleMakesResponse")>  _
        Function GetVehicleMakes(ByVal vehTypeId As Integer, ByVal vehYearId As Integer) As VehicleListItem()
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.partsorders.example/IPunchoutIntegratorService/GetVehicleModels", ReplyAction:="http://www.partsorders.example/IPunchoutIntegratorService/GetVehicleModelsResponse")>  _
        Function GetVehicleModels(ByVal vehTypeId As Integer, ByVal vehYearId As Integer, ByVal vehMakeId As Integer) As VehicleListItem()
        
        ''' <summary>
        ''' includeUnknown is passed to the server unchanged. Nothing on the client side filters the
        ''' returned list.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.partsorders.example/IPunchoutIntegratorService/GetVehicleEngines", ReplyAction:="http://www.partsorders.example/IPunchoutIntegratorService/GetVehicleEngines"& _ 
            "Response")>  _
        Function GetVehicleEngines(ByVal vehTypeId As Integer, ByVal vehYearId As Integer, ByVal vehMakeId As Integer, ByVal vehModelId As Integer, ByVal includeUnknown As Boolean) As VehicleListItem()
        
        ''' <summary>
        ''' GetProlinkId returns an Integer, but the store operations take prolinkId as a String. A
        ''' caller feeding one into the other must convert the value.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.partsorders.example/IPunchoutIntegratorService/GetProlinkId", ReplyAction:="http://www.partsorders.example/IPunchoutIntegratorService/GetProlinkIdResponse"& _ 
            "")>  _
        Function GetProlinkId(ByVal uid As String) As Integer
        
        ''' <summary>
        ''' The account is found from a store id, an AR number and an access code together, and the
        ''' answer comes back as a String.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://www.partsorders.example/IPunchoutIntegratorService/FindAccountByAR", ReplyAction:="http://www.partsorders.example/IPunchoutIntegratorService/FindAccountByARRes"& _ 
            "ponse")>  _
        Function FindAccountByAR(ByVal tamsStoreId As Integer, ByVal arNumber As String, ByVal accessCode As String) As String
    End Interface
    
End Namespace
