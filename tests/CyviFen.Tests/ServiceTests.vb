''' <summary>
''' Add User, Add Store, Remove Store and the test mode against the stand-in: the connectors as
''' the control joins them through IntegratorServiceFactory, and Main straight through the SOAP
''' clients.
''' </summary>
<Collection("Settings")>
Public Class ServiceTests

    Private Shared Function NewShop(ByVal sName As String) As clsUser
        Dim oUser As New clsUser
        oUser.IntegratorId = "INTEGRATOR_ID"
        oUser.ShopName = sName
        oUser.City = "Town"
        Return oUser
    End Function

    Private Shared Function NewStore(ByVal sId As String, ByVal sAccount As String) As clsStore
        Dim oStore As New clsStore
        oStore.TAMSStoreId = sId
        ' The Specified flag is true only for a non-empty id, so an empty id goes out as not given
        ' and comes back as result 3.
        oStore.TAMSStoreIdSpecified = (sId <> String.Empty)
        oStore.TAMSAccountId = sAccount
        oStore.IsPrimary = True
        oStore.IsPrimaryStoreSpecified = True
        Return oStore
    End Function

    ''' <summary>
    ''' Each row runs the theory once per country connector.
    ''' </summary>
    Public Shared Iterator Function Connectors() As IEnumerable(Of Object())
        Yield New Object() {"CAN"}
        Yield New Object() {"USA"}
    End Function

    ''' <summary>
    ''' A throwaway Main is enough because the TestMode setter saves the mode to the shared
    ''' settings; this is why the classes share the "Settings" collection, which xUnit does not run
    ''' in parallel.
    ''' </summary>
    Private Shared Sub SetTestMode(ByVal bTestMode As Boolean)
        Dim oMain As New Main
        oMain.TestMode = bTestMode
    End Sub

    Private Shared Function NewFactory(ByVal sCountry As String) As IntegratorServiceFactory
        ' Any country other than "CAN" gets the USA connector.
        If sCountry = "CAN" Then Return New IntegratorServiceFactory(New IntegratorServiceCAN)
        Return New IntegratorServiceFactory(New IntegratorServiceUSA)
    End Function

    <Theory, MemberData(NameOf(Connectors))>
    Public Sub ConnectorRegistersShopAndItsStores(ByVal sCountry As String)
        ' Live mode is set explicitly because a mode saved by an earlier test would otherwise
        ' carry over.
        SetTestMode(False)
        Dim oFactory As IntegratorServiceFactory = NewFactory(sCountry)

        oFactory.User = NewShop("")
        Dim oRet As clsReturnValue = oFactory.AddUser()
        Assert.Equal("", oRet.ProlinkId)
        Assert.Equal("Shop name is required.", oRet.Message)

        oFactory.User = NewShop("Main Street Garage")
        oRet = oFactory.AddUser()
        Dim sProlinkId As String = oRet.ProlinkId
        Assert.Equal(sProlinkId, New Guid(sProlinkId).ToString())
        ' A successful AddUser copies the new id to the factory and to its User.
        Assert.Equal(sProlinkId, oFactory.ProLinkId)
        Assert.Equal(sProlinkId, oFactory.User.ProlinkId)

        ' A rejected store returns code 3 with its message, and nothing is added to the list.
        oRet = oFactory.AddStore(NewStore("", "ACC1"))
        Assert.Equal(3, oRet.StoreResult)
        Assert.Equal("Invalid TAMS Store id.", oRet.Message)

        oRet = oFactory.AddStore(NewStore("4711", "ACC1"))
        Assert.Equal(0, oRet.StoreResult)
        ' Item is 1-based, so Item(1) is the first store.
        Assert.Equal("4711", oFactory.StoresList.Item(1).TAMSStoreId)

        ' Removal matches on the store id alone, so a Nothing account is enough; removing the same
        ' id again returns 3.
        oRet = oFactory.RemoveStore(NewStore("4711", Nothing))
        Assert.Equal(0, oRet.StoreResult)
        Assert.Equal(0, oFactory.StoresList.GetStoresColl().Count)
        Assert.Equal(3, oFactory.RemoveStore(NewStore("4711", Nothing)).StoreResult)

        oFactory.ProLinkId = Guid.NewGuid().ToString()
        oRet = oFactory.AddStore(NewStore("4711", "ACC1"))
        ' A prolink id the service has never registered is refused with code 2.
        Assert.Equal(2, oRet.StoreResult)
        Assert.Equal("Invalid Prolink Id", oRet.Message)

        ' A call that fails leaves nothing of the result before it.
        oFactory.User = Nothing
        oRet = oFactory.AddUser()
        Assert.Equal("", oRet.ProlinkId)
        Assert.Equal(0, oRet.StoreResult)
        ' The NullReferenceException is caught and its .NET message is returned, with ProlinkId
        ' reset to "" and StoreResult reset to 0.
        Assert.StartsWith("Object reference not set", oRet.Message)
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub MainRegistersThroughTheSoapClientOfItsMode(ByVal bTestMode As Boolean)
        Dim oMain As New Main
        oMain.TestMode = bTestMode
        oMain.User = NewShop("Main Street Garage")

        Dim oRet As clsReturnValue = oMain.AddUser()
        Assert.Equal(oRet.ProlinkId, oMain.ProLinkId)
        Assert.Equal(oRet.ProlinkId, New Guid(oRet.ProlinkId).ToString())

        oRet = oMain.AddStore(NewStore("12", ""))
        ' An empty account id fails the store login with code 4.
        Assert.Equal(4, oRet.StoreResult)
        Assert.Equal("Error login Into Store", oRet.Message)

        Assert.Equal(0, oMain.AddStore(NewStore("12", "ACC1")).StoreResult)
        Assert.Equal("12", oMain.StoresList.Item(1).TAMSStoreId)

        Assert.Equal(0, oMain.RemoveStore(NewStore("12", Nothing)).StoreResult)
        ' Item past the end gives Nothing instead of throwing.
        Assert.Null(oMain.StoresList.Item(1))

        ' The other mode's service does not know this shop.
        Dim oOther As New Main
        oOther.ProLinkId = oMain.ProLinkId
        ' The mode is switched on oMain, but oOther follows it too because the mode is saved and
        ' shared, not kept per instance.
        oMain.TestMode = Not bTestMode
        Assert.Equal(2, oOther.AddStore(NewStore("12", "ACC1")).StoreResult)
    End Sub

    <Fact>
    Public Sub DemoShopStoreAndPunchoutUrlFollowCountryAndModeAfterASave()
        Dim oCan As IntegratorServiceFactory = NewFactory("CAN")
        Dim oUsa As IntegratorServiceFactory = NewFactory("USA")

        oCan.TestMode = True
        Assert.Equal("https://test.punchout-ca.example/prolinkppse/punchout.aspx", oCan.GetPunchoutUrl())
        ' oUsa was never set, yet it already answers in test mode because setting the mode on oCan
        ' changed it for both.
        Assert.Equal("https://staging.punchout.example/punchout.aspx", oUsa.GetPunchoutUrl())

        oUsa.TestMode = False
        Assert.Equal("https://punchout-ca.example/prolinkppse/punchout.aspx", oCan.GetPunchoutUrl())
        Assert.Equal("https://punchout.example/punchout.aspx", oUsa.GetPunchoutUrl())

        ' The next start reads back what the TestMode setter saved.
        Dim oSettings As Object = GetType(Main).Assembly.GetType("CyviFen.My.MySettings").GetProperty("Default").GetValue(Nothing)
        ' Reload drops the values held in memory and reads the saved settings back, as a new start
        ' would.
        CType(oSettings, System.Configuration.ApplicationSettingsBase).Reload()
        ' The demo store and shop come from the connector's country, with CAN giving the Ontario
        ' shop.
        Assert.Equal("050009820", oCan.GetDemoStore().TAMSStoreId)
        Assert.Equal("D01000TEST", oUsa.GetDemoStore().TAMSAccountId)
        Assert.Equal("ON", oCan.GetDemoUserInfo().Province)
        Assert.Equal("CAN", oCan.GetDemoUserInfo().Country)
        Assert.Equal("20848", oUsa.GetDemoUserInfo().Postal)
        Assert.Equal("My Test Shop", oUsa.GetDemoUserInfo().ShopName)
    End Sub

End Class
