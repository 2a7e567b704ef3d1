''' <summary>
''' Add User, the host's stores, the shop parameters and Test Mode, Import Existing Account and
''' the host calls, through InteropUserControl as a host drives it (needs a display: xvfb-run).
''' </summary>
<Collection("Settings")>
Public Class ControlTests

    ''' <summary>
    ''' Controls.Find with True also searches nested containers, and (0) takes the first match, so a
    ''' control renamed in the designer makes this throw instead of handing back Nothing.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal oControl As InteropUserControl, ByVal sName As String) As T
        Return CType(oControl.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>
    ''' Invokes the control's private click handler by reflection with a Nothing sender and
    ''' EventArgs.Empty, so it runs as a click would without the button being shown or enabled; a
    ''' mistyped handler name makes GetMethod return Nothing and the call fail.
    ''' </summary>
    Private Shared Sub Press(ByVal oControl As InteropUserControl, ByVal sHandler As String)
        GetType(InteropUserControl).GetMethod(sHandler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(oControl, New Object() {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Presses the button and closes each message box it shows.
    ''' </summary>
    Private Shared Sub PressClosingDialogs(ByVal oControl As InteropUserControl, ByVal sHandler As String)
        ' Its Tick events come through the message loop, which a modal dialog keeps running, so
        ' the timer can fire while Press is still blocked inside the handler.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' ToList takes a snapshot because closing a form changes
                                    ' Application.OpenForms while it is being enumerated; the
                                    ' Modal filter leaves non-modal forms open.
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                        oForm.Close()
                                    Next
                                End Sub
        oTimer.Start()
        Try
            Press(oControl, sHandler)
        Finally
            ' Disposing in Finally stops the timer even if the handler throws, so it cannot close
            ' dialogs raised later by other tests.
            oTimer.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub RegisteredShopGetsItsStoresFromTheHost()
        Dim oControl As New InteropUserControl
        Dim oHostStores As New StoreList
        Dim oStore As New clsStore
        oStore.TAMSStoreId = "31"
        oHostStores.AddToSet(oStore)
        Dim sAskedFor As String = Nothing
        ' The event passes the store list ByRef, so the host answers by assigning its own list,
        ' and the handler also records which id the control asked about.
        AddHandler oControl.GetTAMSStores, Sub(ByVal sProlinkId As String, ByRef oStores As StoreList)
                                               sAskedFor = sProlinkId
                                               oStores = oHostStores
                                           End Sub
        Dim oShop As New clsUser
        oShop.Country = "CAN"

        ' An empty integrator id with a non-empty prolink id is the registered-shop case, and it
        ' raises GetTAMSStores with "PL-1".
        oControl.SetProlinkParams("", "PL-1", oShop)

        Assert.Equal("PL-1", sAskedFor)
        Dim oTabs As TabControl = Find(Of TabControl)(oControl, "tabCtrl")
        ' Only the add-store and remove-store tabs remain, in that order.
        Assert.Equal(New String() {"TabAddStore", "TabRemoveStore"}, oTabs.TabPages.Cast(Of TabPage)().Select(Function(p) p.Name).ToArray())
        Assert.Equal(New Object() {"31"}, Find(Of ComboBox)(oControl, "cmbTamsStoreId").Items.Cast(Of Object)().ToArray())
    End Sub

    <Fact>
    Public Sub AddUserRegistersTheShopUnderTheHostsIntegratorId()
        Dim oControl As New InteropUserControl
        Dim oAdded As clsUser = Nothing
        AddHandler oControl.AfterUserAdd, Sub(ByVal oUser As clsUser, ByVal bTestMode As Boolean) oAdded = oUser
        Dim oShop As New clsUser
        oShop.Country = "CAN"
        oShop.ShopName = "Main Street Garage"
        oShop.email = "shop@example.com"
        ' A given integrator id with an empty prolink id is the unregistered case, which leaves
        ' Add User available.
        oControl.SetProlinkParams("HOST_ID", "", oShop)
        Dim oEmail As TextBox = Find(Of TextBox)(oControl, "txtEmail")
        ' The email box is cleared so that the first press fails before any user is added.
        oEmail.Text = ""

        PressClosingDialogs(oControl, "cmdAddUser_Click")
        Assert.Null(oAdded)

        oEmail.Text = "shop@example.com"
        PressClosingDialogs(oControl, "cmdAddUser_Click")

        Assert.Equal("HOST_ID", oAdded.IntegratorId)
        ' Parsing the id and formatting it back only gives the same text for a lowercase,
        ' hyphenated Guid string.
        Assert.Equal(oAdded.ProlinkId, New Guid(oAdded.ProlinkId).ToString())
    End Sub

    <Fact>
    Public Sub TestModeAsksTheHostForParamsAndFillsTheDemoShopAndStore()
        Dim oControl As New InteropUserControl
        Dim oCheck As CheckBox = Find(Of CheckBox)(oControl, "chkTestMode")
        ' The box is set before the handler is attached, so only the later change to True can be
        ' recorded.
        oCheck.Checked = False
        Dim oAsked As New List(Of Boolean)
        AddHandler oControl.GetParams, Sub(ByRef sIntegratorId As String, ByRef sProlinkId As String, ByRef oShopInfo As clsUser, ByVal bTestMode As Boolean)
                                           oAsked.Add(bTestMode)
                                           ' Setting Country to "USA" through the ByRef shop picks
                                           ' the USA demo shop and URL that the assertions below
                                           ' expect.
                                           oShopInfo.Country = "USA"
                                       End Sub
        oCheck.Checked = True

        Assert.Equal(New Boolean() {True}, oAsked.ToArray())
        Assert.True(oControl.GetTestMode())
        Assert.Equal("My Test Shop", Find(Of TextBox)(oControl, "txtshopname").Text)
        Assert.Equal("INTEGRATOR_ID", oControl.GetItegratorId())
        Assert.Equal("https://staging.punchout.example/punchout.aspx", oControl.GetPunchoutUrl())

        ' In test mode, the import handler fills the store and account boxes with the demo store
        ' for the chosen country.
        Press(oControl, "cmdImportFromLagacy_Click")
        Assert.Equal("700001963", Find(Of TextBox)(oControl, "txtTAMSStoreId").Text)
        Assert.Equal("D01000TEST", Find(Of TextBox)(oControl, "txtTamsAccountId").Text)
    End Sub

    <Fact>
    Public Sub HostCallsReachTheControl()
        Dim oControl As New InteropUserControl
        Dim nExits As Integer = 0
        AddHandler oControl.ExitCatalog, Sub() nExits += 1
        Press(oControl, "cmdExit_Click")
        Assert.Equal(1, nExits)

        ' The value is read as an OLE color, whose low byte is red, so &HFF becomes Color.Red.
        oControl.BackgroundColor = &HFF
        Assert.Equal(Color.Red.ToArgb(), oControl.BackColor.ToArgb())
        ' The getter gives back the integer as it was set, not a value rebuilt from BackColor.
        Assert.Equal(&HFF, oControl.BackgroundColor)

        Dim sKey As String = "CLSID\{" & InteropUserControl.ClassId & "}"
        ' Register and Unregister are private shared methods that take the control's Type; writing
        ' under HKEY_CLASSES_ROOT needs rights to that hive.
        Dim oRegister As Reflection.MethodInfo = GetType(InteropUserControl).GetMethod("Register", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        oRegister.Invoke(Nothing, New Object() {GetType(InteropUserControl)})
        Assert.NotNull(Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(sKey & "\Control"))
        ' Unregistering last removes the Control key, so the registry ends as it began.
        GetType(InteropUserControl).GetMethod("Unregister", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, New Object() {GetType(InteropUserControl)})
        Assert.Null(Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(sKey & "\Control"))
    End Sub

End Class
