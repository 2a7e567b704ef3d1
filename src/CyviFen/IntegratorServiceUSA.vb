' Provides the United States version of the integrator contract through a typed WCF client, plus a
' wrapper class that forwards most of the contract to whichever integrator it is given. The client
' is built once in the constructor from ServiceMod's binding and the configured endpoint. AddUser
' stores the returned ProLink id, which AddStore and RemoveStore then send with each store,
' keeping the local store list in step on success. IntegratorServiceFactory adds error handling
' only around AddUser.
Imports CyviFen.PunchoutIntegratorService.PunchoutIntegratorServiceClient
Imports System.ServiceModel

''' <summary>
''' Exposed to COM under the fixed class, interface and events ids that the constants below repeat.
''' </summary>
<Microsoft.VisualBasic.ComClass("6f7e551f-d568-4f8b-a5be-36bffad2a45c", "d6aa5c55-5a39-4ce1-8dc5-c47bba1bd84d", "7171cdcd-2791-4cbd-8618-2f6f2de1ee82")> _
Public Class IntegratorServiceUSA
    Implements IIntegratorService

    Public Const ClassId As String = "6f7e551f-d568-4f8b-a5be-36bffad2a45c"
    Public Const InterfaceId As String = "d6aa5c55-5a39-4ce1-8dc5-c47bba1bd84d"
    Public Const EventsId As String = "7171cdcd-2791-4cbd-8618-2f6f2de1ee82"

#Region "Variables"
    ''' <summary>
    ''' Filled by AddUser on a GUID reply or set through ProLinkId, and passed unchecked to AddStore
    ''' and RemoveStore.
    ''' </summary>
    Dim _ProLinkId As String
    Dim _StoresList As StoreList
    Dim _User As clsUser = Nothing
    Dim _Country As String
#End Region

#Region "Methods"
    Dim oRet As clsReturnValue = Nothing
    Dim sRetStr As String = ""
    ''' <summary>
    ''' A typed WCF client, so service calls are checked at compile time. CreateService creates it
    ''' once and it is kept for the object's life.
    ''' </summary>
    Dim oService As CyviFen.PunchoutIntegratorService.PunchoutIntegratorServiceClient
    Public Sub New()
        _StoresList = New StoreList
        CreateService()
    End Sub

    Public Function GetPunchoutServiceURL() As String Implements IIntegratorService.GetPunchoutServiceURL
        ' Chooses test or production by ServiceMod.GetTestMode; the address returned here also
        ' becomes the endpoint the client is built against.
        Return IIf(ServiceMod.GetTestMode, Trim(My.Settings.PunchoutIntegratorService_Test), Trim(My.Settings.PunchoutIntegratorService))

    End Function


    Public Function AddStore(ByVal oStore As clsStore) As clsReturnValue Implements IIntegratorService.AddStore
        oRet = New clsReturnValue
        oRet.StoreResult = 1

        ' The service returns the code directly, overwriting the preset 1. CType rounds Val's
        ' Double to the nearest integer with halves going to the even number, so "12.5" gives 12
        ' and "13.5" gives 14. A value beyond the Integer range raises OverflowException.
        oRet.StoreResult = oService.AddStore(_ProLinkId, CType(Val(oStore.TAMSStoreId), Integer), oStore.TAMSAccountId, oStore.IsPrimary)

        ' Only 0 updates the local list; codes other than 0 to 4 leave Message unset.
        Select Case oRet.StoreResult
            Case 0 : oRet.Message = "" : _StoresList.AddToSet(oStore)
            Case 1 : oRet.Message = "Unknown Error"
            Case 2 : oRet.Message = "Invalid Prolink Id"
            Case 3 : oRet.Message = "Invalid TAMS Store id."
            Case 4 : oRet.Message = "Error login Into Store"
        End Select
        Return oRet
    End Function

    Public Function AddUser() As clsReturnValue Implements IIntegratorService.AddUser
        oRet = New clsReturnValue


        ' Requires User to be set first. A failing call throws out of this method; only the
        ' factory's AddUser turns that into a result.
        sRetStr = oService.AddUser(_User.IntegratorId, _User.ShopName, _User.ContactPerson, _User.AddressLine1, _User.AddressLine2, _User.City, _User.Province, _User.Postal)

        Try
            ' A reply that parses as a GUID is the ProLink id and is saved on this object and on
            ' the user. Any other reply, including Nothing, is returned as the message with an
            ' empty id.
            System.Guid.Parse(sRetStr)
            Me._ProLinkId = sRetStr
            Me._User.ProlinkId = Me._ProLinkId
            oRet.ProlinkId = sRetStr
        Catch ex As Exception
            oRet.ProlinkId = ""
            oRet.Message = sRetStr
        End Try

        Return oRet
    End Function

    Public Property Country() As String Implements IIntegratorService.Country
        Get
            Return _Country
        End Get
        Set(ByVal Value As String)
            _Country = Value
        End Set
    End Property

    Public Property ProLinkId() As String Implements IIntegratorService.ProLinkId
        Get
            Return _ProLinkId
        End Get
        Set(ByVal Value As String)
            _ProLinkId = Value
        End Set
    End Property

    Public Function RemoveStore(ByVal oStore As clsStore) As clsReturnValue Implements IIntegratorService.RemoveStore
        oRet = New clsReturnValue
        oRet.StoreResult = 1

        ' Same codes as AddStore; on 0 the store is taken out of the local list.
        oRet.StoreResult = oService.RemoveStore(_ProLinkId, CType(Val(oStore.TAMSStoreId), Integer))
        Select Case oRet.StoreResult
            Case 0 : oRet.Message = "" : _StoresList.RemoveItemBy(oStore, -1)
            Case 1 : oRet.Message = "Unknown Error"
            Case 2 : oRet.Message = "Invalid Prolink Id"
            Case 3 : oRet.Message = "Invalid TAMS Store id."
            Case 4 : oRet.Message = "Error login Into Store"
        End Select
        Return oRet
    End Function

    Public Property StoresList() As StoreList Implements IIntegratorService.StoresList
        Get
            Return _StoresList
        End Get
        Set(ByVal Value As StoreList)
            _StoresList = Value
        End Set
    End Property

    Public Property TestMode() As Boolean Implements IIntegratorService.TestMode
        Get
            Return My.Settings.TestMode
        End Get
        Set(ByVal Value As Boolean)
            My.Settings.TestMode = Value
            ' Persists the mode, but this object's client keeps the endpoint chosen when it was
            ' created.
            My.Settings.Save()
        End Set
    End Property

    Public Property User() As clsUser Implements IIntegratorService.User
        Get
            Return _User
        End Get
        Set(ByVal Value As clsUser)
            _User = Value
        End Set
    End Property

    Public Function CreateService() As Object Implements IIntegratorService.CreateService
        If oService Is Nothing Then
            ' Binding settings come from ServiceMod and the address from GetPunchoutServiceURL, so
            ' the test mode at construction time fixes the endpoint.
            Dim oBasicHttpBinding As BasicHttpBinding
            oBasicHttpBinding = ServiceMod.CreateBindingObject

            Dim oEndPointAddress As EndpointAddress
            oEndPointAddress = New EndpointAddress(GetPunchoutServiceURL)

            oService = New PunchoutIntegratorService.PunchoutIntegratorServiceClient(oBasicHttpBinding, oEndPointAddress)
        End If

        Return oService
    End Function

    Public Function GetPunchoutUrl() As String Implements IIntegratorService.GetPunchoutUrl
        ' Uses the USA-specific punch-out address settings, chosen by ServiceMod.GetTestMode.
        Return IIf(ServiceMod.GetTestMode, Trim(My.Settings.PunchoutUrl_USA_Test), Trim(My.Settings.PunchoutUrl_USA))
    End Function

    Function GetDemoStore() As clsStore Implements IIntegratorService.GetDemoStore
        Dim oStore As New clsStore
        ' The demo store ids come from the USA settings; IsPrimary keeps its default.
        oStore.TAMSStoreId = My.Settings.Demo_TAMSStoreId_USA
        oStore.TAMSAccountId = My.Settings.Demo_TAMSAccountId_USA
        Return oStore
    End Function

    Function GetDemoUserInfo() As clsUser Implements IIntegratorService.GetDemoUserInfo
        Dim oUser As New clsUser()

        oUser.ShopName = My.Settings.Demo_ShopName
        oUser.ContactPerson = My.Settings.Demo_ContactPerson
        oUser.AddressLine1 = My.Settings.Demo_AddressLine1
        oUser.AddressLine2 = My.Settings.Demo_AddressLine2
        oUser.City = My.Settings.Demo_City
        ' The state and ZIP settings fill Province and Postal; email and country are fixed values.
        oUser.Province = My.Settings.Demo_State
        oUser.Postal = My.Settings.Demo_ZIP
        oUser.email = "demoemail@testemail.com"
        oUser.Country = "USA"
        Return oUser
    End Function

#End Region

End Class

''' <summary>
''' Wraps one IIntegratorService chosen by the caller and forwards most of its members. Beyond that
''' integrator, it keeps only the last result.
''' </summary>
Public Class IntegratorServiceFactory
    Private _Integrator As IIntegratorService
    ''' <summary>
    ''' Holds the last AddStore or AddUser result; RemoveStore returns its result without storing
    ''' it.
    ''' </summary>
    Private oRet As clsReturnValue = Nothing

    Public ReadOnly Property Integrator() As IIntegratorService
        Get
            Return _Integrator
        End Get
    End Property
    ''' <summary>
    ''' Exceptions from the integrator, such as a failed service call, pass straight through to the
    ''' caller.
    ''' </summary>
    Function AddStore(ByVal oStore As clsStore) As clsReturnValue
        oRet = _Integrator.AddStore(oStore)
        Return oRet
    End Function
    Function AddUser() As clsReturnValue
        ' Service errors here become a returned result instead of an exception, the same way
        ' AddUser reports a reply that is not a GUID.
        Try
            oRet = _Integrator.AddUser
        Catch ex As Exception
            ' A fresh result, so nothing of an earlier call's result is kept; the exception text
            ' becomes the message.
            oRet = New clsReturnValue
            oRet.ProlinkId = ""
            oRet.Message = ex.Message
        End Try
        Return oRet
    End Function
    Property Country() As String
        Get
            Return _Integrator.Country
        End Get
        Set(ByVal value As String)
            _Integrator.Country = value
        End Set
    End Property
    Property ProLinkId() As String
        Get
            Return _Integrator.ProLinkId
        End Get
        Set(ByVal value As String)
            _Integrator.ProLinkId = value
        End Set
    End Property
    Function RemoveStore(ByVal oStore As clsStore) As clsReturnValue
        Return _Integrator.RemoveStore(oStore)
    End Function
    Property StoresList() As StoreList
        Get
            Return _Integrator.StoresList
        End Get
        Set(ByVal value As StoreList)
            _Integrator.StoresList = value
        End Set
    End Property
    Property TestMode() As Boolean
        Get
            Return _Integrator.TestMode
        End Get
        Set(ByVal value As Boolean)
            _Integrator.TestMode = value
        End Set
    End Property
    Property User() As clsUser
        Get
            Return _Integrator.User
        End Get
        Set(ByVal value As clsUser)
            _Integrator.User = value
        End Set
    End Property
    Function GetPunchoutUrl() As String
        Return _Integrator.GetPunchoutUrl
    End Function
    ''' <summary>
    ''' Every forwarded call goes to this integrator, so the caller's choice here alone decides
    ''' which country version is used.
    ''' </summary>
    Sub New(ByVal oIntegrator As IIntegratorService)
        _Integrator = oIntegrator
    End Sub

    Function GetDemoStore() As clsStore
        Return Me._Integrator.GetDemoStore
    End Function

    Function GetDemoUserInfo() As clsUser
        Return Me._Integrator.GetDemoUserInfo
    End Function

End Class
