''' <summary>
''' Connects a shop to the punch-out integrator for the Canadian setup through a service proxy bound
''' at run time. The constructor builds the proxy once. AddUser registers the shop and keeps the
''' ProLink id the service returns. AddStore and RemoveStore send that id with a store and mirror
''' each successful change in the local store list. Numeric store results become messages in a
''' returned clsReturnValue, and demo store and user data come from application settings.
''' </summary>
<Microsoft.VisualBasic.ComClass("2936e840-c6a3-4d86-ad67-6758199cfa05", "17462deb-a44a-411d-84bb-5f6839e1fe07", "fa2a621e-1771-47cf-9074-5693062e9345")> _
Public Class IntegratorServiceCAN
    Implements IIntegratorService

    Public Const ClassId As String = "2936e840-c6a3-4d86-ad67-6758199cfa05"
    Public Const InterfaceId As String = "17462deb-a44a-411d-84bb-5f6839e1fe07"
    Public Const EventsId As String = "fa2a621e-1771-47cf-9074-5693062e9345"

    ''' <summary>
    ''' Set by AddUser when the service replies with a GUID, or directly through ProLinkId. AddStore
    ''' and RemoveStore send it as it stands, even when it was never set.
    ''' </summary>
    Dim _ProLinkId As String
    Dim _StoresList As StoreList
    Dim _User As clsUser = Nothing
    Dim _Country As String

    ''' <summary>
    ''' Replaced by a new object at the start of AddStore, RemoveStore and AddUser, so a result
    ''' already returned is not changed by later calls.
    ''' </summary>
    Dim oRet As clsReturnValue = Nothing
    Dim sRetStr As String = ""

    ''' <summary>
    ''' Held as Object, so calls on it are bound at run time and their argument counts and types are
    ''' checked only then.
    ''' </summary>
    Dim oService As Object

    Public Sub New()
        _StoresList = New StoreList
        CreateService() 'Will instantiate service object to service location for TestMode as set in the config 
    End Sub

    Public Function GetPunchoutServiceURL() As String Implements IIntegratorService.GetPunchoutServiceURL

        ' Reads the mode from ServiceMod.GetTestMode, not from the TestMode property, and trims
        ' surrounding spaces from the configured address.
        Return IIf(ServiceMod.GetTestMode, Trim(My.Settings.PunchoutIntegratorService_Test), Trim(My.Settings.PunchoutIntegratorService))

    End Function

    Public Function AddStore(ByVal oStore As clsStore) As clsReturnValue Implements IIntegratorService.AddStore
        oRet = New clsReturnValue
        ' Preset to 1 so that, if the service leaves the result untouched, the caller sees Unknown
        ' Error.
        oRet.StoreResult = 1

        ' Val takes the leading number of the store id text, so "123abc" becomes 123 and text with
        ' no leading digits becomes 0. The outcome comes back through the StoreResult and
        ' StoreResultSpecified arguments, which the Select below reads.
        oService.AddStore(_ProLinkId, Val(oStore.TAMSStoreId), oStore.TAMSStoreIdSpecified, oStore.TAMSAccountId, oStore.IsPrimary, oStore.IsPrimaryStoreSpecified, oRet.StoreResult, oRet.StoreResultSpecified)
        ' Only code 0 changes the local store list; a code outside 0 to 4 leaves Message unset.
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

        ' _User must be assigned through User first. The service answers with one string that is
        ' either the new ProLink id or an error text.
        sRetStr = oService.AddUser(_User.IntegratorId, _User.ShopName, _User.ContactPerson, _User.AddressLine1, _
                                   _User.AddressLine2, _User.City, _User.Province, _User.Postal)

        Try
            ' Parse throws for text that is not a GUID, including Nothing, which sends the reply
            ' to the error branch. On success the id is kept on this object and on the user for
            ' later store calls.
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

        ' Same codes as AddStore, with 1 as the preset; on code 0 the store is removed from the
        ' local list.
        oService.RemoveStore(_ProLinkId, Val(oStore.TAMSStoreId), oStore.TAMSStoreIdSpecified, oRet.StoreResult, oRet.StoreResultSpecified)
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
            ' Save persists the value, but the proxy already built by CreateService is kept, so
            ' the new mode affects only objects created afterwards.
            My.Settings.TestMode = Value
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
            ' The proxy is created once per object and then reused. IIf evaluates both branches,
            ' so both the test and production proxies are constructed and the unused one is
            ' dropped.
            oService = IIf(TestMode, New CyviFen.SOLDEMEXPunchout_Test.Integrator(), New CyviFen.SOLDEMEXPunchout.Integrator())
        End If
        Return oService
    End Function

    Public Function GetPunchoutUrl() As String Implements IIntegratorService.GetPunchoutUrl
        Return IIf(ServiceMod.GetTestMode, Trim(My.Settings.PunchoutUrl_Test), Trim(My.Settings.PunchoutUrl))
    End Function

    Function GetDemoStore() As clsStore Implements IIntegratorService.GetDemoStore
        Dim oStore As New clsStore
        ' Both ids come from the Canadian demo settings; IsPrimary is left at its default.
        oStore.TAMSStoreId = My.Settings.Demo_TAMSStoreId
        oStore.TAMSAccountId = My.Settings.Demo_TAMSAccountId
        Return oStore
    End Function

    Function GetDemoUserInfo() As clsUser Implements IIntegratorService.GetDemoUserInfo

        Dim oUser As New clsUser()
        oUser.ShopName = My.Settings.Demo_ShopName
        oUser.ContactPerson = My.Settings.Demo_ContactPerson
        oUser.AddressLine1 = My.Settings.Demo_AddressLine1
        oUser.AddressLine2 = My.Settings.Demo_AddressLine2
        oUser.City = My.Settings.Demo_City
        oUser.Province = My.Settings.Demo_StateProv
        oUser.Postal = My.Settings.Demo_Postal
        ' Email and country are fixed here, and the province uses the Demo_StateProv setting.
        oUser.email = "demoemail@testemail.com"
        oUser.Country = "CAN"
        Return oUser
    End Function

End Class
