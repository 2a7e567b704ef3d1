''' <summary>
''' Example shop program: hosts InteropUserControl the way a shop program does, and no more.
''' CyviFenHost [integrator id] [ProLink id] [country CAN|USA] [existing store id] [existing account id]
''' The last two are the shop's existing parts-store account that Import Existing Account fetches.
''' </summary>
Module Host

    ''' <summary>
    ''' One ProLink id per test mode, keyed True for test and False for live, so switching modes
    ''' never mixes the two ids.
    ''' </summary>
    Private ReadOnly oProlinkIds As New Dictionary(Of Boolean, String)
    ''' <summary>
    ''' Store lists keyed by ProLink id; only StoresOf fills this, creating each list on first use.
    ''' </summary>
    Private ReadOnly oStores As New Dictionary(Of String, StoreList)
    Private sIntegratorId As String
    Private oShop As New clsUser
    Private oExisting As clsStore
    Private oForm As Form

    ''' <summary>
    ''' Returns "" for a missing argument, so every command-line part is optional; with only two
    ''' arguments, the country and both existing-account values come back empty.
    ''' </summary>
    Private Function Arg(ByVal args() As String, ByVal n As Integer) As String
        Return If(args.Length > n, args(n), "")
    End Function

    Sub Main(ByVal args() As String)
        sIntegratorId = Arg(args, 0)
        oShop.Country = Arg(args, 2)
        oShop.ShopName = "Example Garage"
        oShop.ContactPerson = "Pat Example"
        oShop.AddressLine1 = "1 Main Street"
        oShop.City = "Springfield"
        oShop.email = "shop@example.com"
        ' Without a store id, oExisting stays Nothing, and OnImportExistingAccount then hands
        ' Nothing back to the control.
        If Arg(args, 3) <> "" Then
            oExisting = New clsStore
            oExisting.TAMSStoreId = Arg(args, 3)
            oExisting.TAMSAccountId = Arg(args, 4)
        End If

        ' Every service call is synchronous; Mono's WCF client may post its reply to the UI thread's
        ' context, which that same call is blocking, so leave no Windows Forms context installed.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Dim oControl As New InteropUserControl
        ' The starting id is filed under whatever mode the control reports now; an id added later
        ' for the other mode gets its own entry.
        oProlinkIds(oControl.GetTestMode()) = Arg(args, 1)
        AddHandler oControl.GetParams, AddressOf OnGetParams
        AddHandler oControl.GetTAMSStores, AddressOf OnGetTAMSStores
        AddHandler oControl.ImportExistingAccount, AddressOf OnImportExistingAccount
        AddHandler oControl.AfterUserAdd, AddressOf OnAfterUserAdd
        AddHandler oControl.AfterStoreAdd, AddressOf OnAfterStoreAdd
        AddHandler oControl.AfterStoreRemove, AddressOf OnAfterStoreRemove
        ' oForm is assigned below, before Application.Run, so by the time this lambda can run it
        ' closes the real form and ends the message loop.
        AddHandler oControl.ExitCatalog, Sub() oForm.Close()

        oForm = New Form
        oForm.Text = "CyviFen host"
        oForm.ClientSize = oControl.Size
        oForm.Controls.Add(oControl)
        oControl.SetProlinkParams(sIntegratorId, oProlinkIds(oControl.GetTestMode()), oShop)
        Console.WriteLine("Punch-out URL: " & oControl.GetPunchoutUrl())
        Application.Run(oForm)
    End Sub

    Private Function StoresOf(ByVal sProlinkId As String) As StoreList
        ' Creating the list on first request means adds and removes for the same id always work on
        ' one shared list.
        If Not oStores.ContainsKey(sProlinkId) Then oStores(sProlinkId) = New StoreList
        Return oStores(sProlinkId)
    End Function

    Private Sub OnGetParams(ByRef sId As String, ByRef sProlinkId As String, ByRef oShopInfo As clsUser, ByVal bTestMode As Boolean)
        sId = sIntegratorId
        ' A mode with no recorded id yields "" instead of throwing a KeyNotFoundException.
        sProlinkId = If(oProlinkIds.ContainsKey(bTestMode), oProlinkIds(bTestMode), "")
        oShopInfo = oShop
    End Sub

    Private Sub OnGetTAMSStores(ByVal sProlinkId As String, ByRef TAMStores As StoreList)
        TAMStores = StoresOf(sProlinkId)
    End Sub

    Private Sub OnImportExistingAccount(ByRef TAMSStore As clsStore)
        TAMSStore = oExisting
    End Sub

    Private Sub OnAfterUserAdd(ByVal User As clsUser, ByVal bTestMode As Boolean)
        Console.WriteLine("AfterUserAdd: " & User.ShopName & " has ProLink id " & User.ProlinkId & If(bTestMode, " (test mode)", ""))
        ' Storing the new id under its mode makes the next OnGetParams for that mode return it.
        oProlinkIds(bTestMode) = User.ProlinkId
    End Sub

    Private Sub OnAfterStoreAdd(ByVal sProlinkId As String, ByVal TAMSStore As clsStore)
        Console.WriteLine("AfterStoreAdd: store " & TAMSStore.TAMSStoreId & ", account " & TAMSStore.TAMSAccountId & " for " & sProlinkId)
        StoresOf(sProlinkId).AddToSet(TAMSStore)
    End Sub

    Private Sub OnAfterStoreRemove(ByVal sProlinkId As String, ByVal TAMSStoreId As String)
        Console.WriteLine("AfterStoreRemove: store " & TAMSStoreId & " for " & sProlinkId)
        ' The event carries only the store id, so a store object is built around it for
        ' RemoveItemBy.
        Dim oStore As New clsStore
        oStore.TAMSStoreId = TAMSStoreId
        StoresOf(sProlinkId).RemoveItemBy(oStore)
    End Sub

End Module
