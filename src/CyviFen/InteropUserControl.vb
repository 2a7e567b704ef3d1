' A Windows Forms user control, exposed to COM through ComClass, that lets an ActiveX host create
' a shop user and add or remove stores through the integrator service object held in
' oSOLDEMEXMain. The host sets it up by calling SetProlinkParams, either directly or through a
' test-mode switch in LoadTestMode, which first raises GetParams to collect ids and shop info.
' SetProlinkParams clears the inputs, rebuilds the service for the shop's country, and then either
' prefills the Add User tab or, when a ProLink id is known, drops that tab and loads the store
' list. Button handlers copy trimmed fields into user or store objects, call the service, show its
' message and raise events such as AfterUserAdd so the host can act on the result. Host data comes
' back in through ByRef event arguments, and WndProc and ValidationHandler raise Enter, Leave and
' validation events from window messages and child control events.
Imports System.ComponentModel
Imports System.Web.Services.Protocols

<ComClass("70988faf-0ac9-4bd3-9945-aede3e003d73", "1a064150-b6b3-447c-8e37-e450ac47ad54", "943f4b5b-8866-4429-9243-a4d89141e0d4")> _
Partial Public Class InteropUserControl

#Region "COM Registration"

    ''' <summary>
    ''' These three constants repeat the GUIDs in the ComClass attribute and must stay identical to
    ''' them, so COM clients keep binding to the same class, interface and event source.
    ''' </summary>
    Public Const ClassId As String = "70988faf-0ac9-4bd3-9945-aede3e003d73"
    Public Const InterfaceId As String = "1a064150-b6b3-447c-8e37-e450ac47ad54"
    Public Const EventsId As String = "943f4b5b-8866-4429-9243-a4d89141e0d4"

    ''' <summary>
    ''' The registration tool calls this when the assembly is registered for COM, and the work is
    ''' passed to ComRegistration.RegisterControl; Unregister mirrors it.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <System.Runtime.InteropServices.ComRegisterFunction()> _
    Private Shared Sub Register(ByVal t As Type)
        ComRegistration.RegisterControl(t)
    End Sub

    <EditorBrowsable(EditorBrowsableState.Never)> _
    <System.Runtime.InteropServices.ComUnregisterFunction()> _
    Private Shared Sub Unregister(ByVal t As Type)
        ComRegistration.UnregisterControl(t)
    End Sub

#End Region

#Region "Member Variables and ComVisible Properties"

    ''' <summary>
    ''' The Canadian service is created up front so calls made before SetProlinkParams still have an
    ''' object. InitIntegratedService replaces it, and this class copies none of the old instance's
    ''' state to the new one.
    ''' </summary>
    Private oSOLDEMEXMain As New IntegratorServiceFactory(New IntegratorServiceCAN)
    Private _Devmode As Boolean
    ''' <summary>
    ''' Shadows hides the base Control.Click, so COM clients see a parameterless Click raised from
    ''' the handler below.
    ''' </summary>
    Public Shadows Event Click()
    Public Event DblClick()
    Public Event AfterUserAdd(ByVal User As clsUser, ByVal bTestMode As Boolean)
    Public Event AfterStoreAdd(ByVal sProlinkId As String, ByVal TAMSStore As clsStore)
    Public Event AfterStoreRemove(ByVal sProlinkId As String, ByVal TAMSStoreId As String)
    ''' <summary>
    ''' The host fills the store list passed in; InitTAMStoresCollection raises this and then shows
    ''' what was added.
    ''' </summary>
    Public Event GetTAMSStores(ByVal sProlinkId As String, ByRef TAMStores As StoreList)
    Public Event ExitCatalog()
    Public Event ImportExistingAccount(ByRef TAMSStore As clsStore)
    Public Event GetInventoryStatus(ByRef oInventoryItemSet As InventoryItemSet)
    ''' <summary>
    ''' The ByRef arguments let the host hand back an integrator id, a ProLink id and shop info.
    ''' LoadTestMode starts them empty and passes them straight to SetProlinkParams.
    ''' </summary>
    Public Event GetParams(ByRef sIntegratorId As String, ByRef sProlinkId As String, ByRef oShopInfo As clsUser, ByVal bTestMode As Boolean)

    Private Sub InteropUserControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        RaiseEvent Click()
    End Sub

    Private Sub InteropUserControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        RaiseEvent DblClick()
    End Sub

    ''' <summary>
    ''' Visible and Enabled are re-declared so they appear among this class's public members for
    ''' COM; they only forward to the base control.
    ''' </summary>
    Public Shadows Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Visible = Value
        End Set
    End Property

    Public Shadows Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property

    ''' <summary>
    ''' COM hosts pass colors as OLE color integers, so both color properties convert to and from
    ''' System.Drawing.Color on each access.
    ''' </summary>
    Public Property ForegroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.ForeColor)
        End Get

        Set(ByVal Value As Integer)
            MyBase.ForeColor = ActiveXControlHelpers.GetColorFromOleColor(Value)
        End Set
    End Property

    Public Property BackgroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.BackColor)
        End Get

        Set(ByVal Value As Integer)
            MyBase.BackColor = ActiveXControlHelpers.GetColorFromOleColor(Value)
        End Set
    End Property

    ''' <summary>
    ''' The getter always returns Nothing, and the setter always clears the base image, showing a
    ''' message first when a non-Nothing image is given.
    ''' </summary>
    Public Overrides Property BackgroundImage() As Image
        Get
            Return Nothing
        End Get

        Set(ByVal Value As System.Drawing.Image)
            If Not Value Is Nothing Then
                MsgBox("Setting the background image of an Interop UserControl is not supported, please use a PictureBox instead.", MsgBoxStyle.Information)
            End If
            MyBase.BackgroundImage = Nothing
        End Set
    End Property

    ''' <summary>
    ''' This forwards to the current service, so the URL depends on the country chosen in the last
    ''' SetProlinkParams call.
    ''' </summary>
    Public Function GetPunchoutUrl() As String
        Return oSOLDEMEXMain.GetPunchoutUrl()
    End Function

    Public Function GetItegratorId() As String
        ' The configured id is trimmed here; the Add User handler sends it untrimmed when the host
        ' gave no id.
        Return Trim(My.Settings.IntegratorId)
    End Function
    Public Function GetTestMode() As Boolean
        Return oSOLDEMEXMain.TestMode
    End Function

    Public Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub

#End Region

#Region "ActiveX Control Support"

    ''' <summary>
    ''' InitializeComponent must run before Init, which writes to the text boxes. If setting
    ''' chkTestMode.Checked changes its state, CheckedChanged runs LoadTestMode, which raises
    ''' GetParams and calls SetProlinkParams during construction.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        Call OnCreateControl()
        Call Init()

        chkTestMode.Checked = My.Settings.TestMode
        lblTestModeAlert.Visible = chkTestMode.Checked

    End Sub

    Private Sub UserControl_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ActiveXControlHelpers.HandleFocus(Me)
    End Sub

    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.LinkDemand, UnmanagedCode:=True)> _
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' These are the standard Win32 message numbers for the messages inspected below.
        Const WM_DESTROY As Integer = &H2
        Const WM_SETFOCUS As Integer = &H7
        Const WM_LBUTTONDOWN As Integer = &H201
        Const WM_RBUTTONDOWN As Integer = &H204
        Const WM_PARENTNOTIFY As Integer = &H210

        ' Taking focus from the host window raises the managed Enter event.
        If m.Msg = WM_SETFOCUS Then
            OnEnter(New EventArgs)
        ElseIf m.Msg = WM_PARENTNOTIFY AndAlso (m.WParam.ToInt32() = WM_LBUTTONDOWN OrElse _
            m.WParam.ToInt32() = WM_RBUTTONDOWN) Then
            ' A mouse click inside the control raises Enter if the control did not have focus yet.
            If Not Me.ContainsFocus Then
                OnEnter(New EventArgs)
            End If
        ElseIf m.Msg = WM_DESTROY Then
            ' When the host destroys the window, the control disposes itself; the guard stops a
            ' second Dispose while one is already running.
            If Not Me.IsDisposed AndAlso Not Me.Disposing Then
                Me.Dispose()
            End If
        End If
        ' Every message, including those acted on above, still reaches the base handler.
        MyBase.WndProc(m)
    End Sub

    Private Sub InteropUserControl_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        ' Each child control added to this control gets ValidationHandler wired up, so focus
        ' leaving any child can end in the control's own Leave and validation.
        ActiveXControlHelpers.WireUpHandlers(e.Control, New EventHandler(AddressOf ValidationHandler))
    End Sub

    ''' <summary>
    ''' This returns early while focus stays inside the control, so moving between children raises
    ''' nothing. Once focus has left, it raises Leave and, if CausesValidation is set, Validating. A
    ''' cancel refocuses ActiveControl and skips Validated, but a cancel with no ActiveControl still
    ''' reaches Validated.
    ''' </summary>
    Friend Sub ValidationHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.ContainsFocus Then
            Return
        End If

        Me.OnLeave(e)
        If Me.CausesValidation Then
            Dim oArgs As New CancelEventArgs()
            Me.OnValidating(oArgs)
            If (oArgs.Cancel) AndAlso (Not Me.ActiveControl Is Nothing) Then
                ' Refocus the active control.
                Me.ActiveControl.Focus()
            Else
                Me.OnValidated(e)
            End If
        End If
    End Sub

#End Region

#Region "Local Methods Implementation"

    Public Property DevMode() As Boolean
        Get
            Return _Devmode
        End Get
        Set(ByVal value As Boolean)
            _Devmode = value
        End Set
    End Property

    Private Sub releaseObjects()
        oSOLDEMEXMain = Nothing
    End Sub


    ''' <summary>
    ''' oShopInfo must not be Nothing. Only the exact value "CAN" selects the Canadian service; any
    ''' other country, including empty, gets the USA service.
    ''' </summary>
    Public Sub InitIntegratedService(ByVal oShopInfo As clsUser)
        If oShopInfo.Country = "CAN" Then
            oSOLDEMEXMain = New IntegratorServiceFactory(New IntegratorServiceCAN())
        Else
            oSOLDEMEXMain = New IntegratorServiceFactory(New IntegratorServiceUSA())
        End If
    End Sub

    Public Sub SetProlinkParams(ByVal sIntegratorId As String, ByVal sProlinkId As String, ByVal oShopInfo As clsUser)
        ' Init clears the fields before the new service replaces the previous one, so nothing
        ' typed for the earlier setup survives.
        Call Init()
        Call InitIntegratedService(oShopInfo)

        oSOLDEMEXMain.User = New clsUser

        oSOLDEMEXMain.ProLinkId = sProlinkId
        oSOLDEMEXMain.User.IntegratorId = sIntegratorId
        ' If this changes the check state, CheckedChanged runs LoadTestMode again and re-enters
        ' this method.
        chkTestMode.Checked = My.Settings.TestMode

        If sIntegratorId = String.Empty Then
            ' The configured id is used as is, without trimming.
            oSOLDEMEXMain.User.IntegratorId = My.Settings.IntegratorId
        End If

        oSOLDEMEXMain.Country = oShopInfo.Country

        ' A known ProLink id means the user already exists: the Add User tab is removed, and only
        ' LoadTestMode puts it back.
        If oSOLDEMEXMain.ProLinkId <> String.Empty Then
            tabCtrl.TabPages.Remove(TabAddUser)
            Call InitTAMStoresCollection()
        Else
            If oSOLDEMEXMain.TestMode Then
                Call InitTestValues()
            ElseIf oShopInfo IsNot Nothing Then
                With oShopInfo
                    txtshopname.Text = .ShopName
                    txtcontact.Text = .ContactPerson
                    txtaddr1.Text = .AddressLine1
                    txtaddr2.Text = .AddressLine2
                    txtcity.Text = .City
                    txtstateprov.Text = .Province
                    txtzippostal.Text = .Postal
                    ' The e-mail field is shown only for Canadian shops; for others it keeps
                    ' whatever visibility it already had.
                    If .Country = "CAN" Then
                        lblEmail.Visible = True
                        txtEmail.Visible = True
                        txtEmail.Text = .email
                    End If
                End With
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only the text inputs and the store combo are reset; the check boxes, tab pages and e-mail
    ''' visibility are left as they are.
    ''' </summary>
    Public Sub Init()
        txtshopname.Text = ""
        txtcontact.Text = ""
        txtaddr1.Text = ""
        txtaddr2.Text = ""
        txtcity.Text = ""
        txtstateprov.Text = ""
        txtzippostal.Text = ""
        txtEmail.Text = ""

        txtProlinkIdAddStore.Text = ""
        txtTamsAccountId.Text = ""
        txtTAMSStoreId.Text = ""

        txtProlinkIdRemoveStore.Text = ""
        cmbTamsStoreId.Items.Clear()

    End Sub

    ''' <summary>
    ''' Because oResp is typed Object, its ProlinkId, StoreResult and Message members are resolved
    ''' at run time. It holds whichever response came last.
    ''' </summary>
    Dim oResp As Object

    Private Sub cmdAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddUser.Click
        ' The integrator id SetProlinkParams took from the host, or the configured one before it.
        Dim sIntegratorId As String = My.Settings.IntegratorId
        ' The id is carried over before User is replaced, because the new clsUser below keeps
        ' nothing else from the old one.
        If oSOLDEMEXMain.User IsNot Nothing Then sIntegratorId = oSOLDEMEXMain.User.IntegratorId
        oSOLDEMEXMain.User = New clsUser With {.IntegratorId = sIntegratorId}

        ' E-mail is required only for Canada. And evaluates both sides, unlike AndAlso.
        If oSOLDEMEXMain.Country = "CAN" And Trim(txtEmail.Text) = String.Empty Then
            MsgBox("Please enter shop's e-Mail address.", MsgBoxStyle.Exclamation, "SOLDEMEX PROLink SE - Add User")
            Exit Sub
        End If

        With oSOLDEMEXMain.User
            .ShopName = Trim(txtshopname.Text)
            .ContactPerson = Trim(txtcontact.Text)
            .AddressLine1 = Trim(txtaddr1.Text)
            .AddressLine2 = Trim(txtaddr2.Text)
            .City = Trim(txtcity.Text)
            .Province = Trim(txtstateprov.Text)
            .Postal = Trim(txtzippostal.Text)
            .email = Trim(txtEmail.Text)
        End With

        oResp = oSOLDEMEXMain.AddUser
        ' Success is judged only by the response carrying a non-empty ProLink id; otherwise the
        ' service's message is shown.
        If oResp.ProlinkId <> "" Then
            MsgBox("User has been successfully created.", MsgBoxStyle.Exclamation, "SOLDEMEX PROLink SE - Add User")
            RaiseEvent AfterUserAdd(oSOLDEMEXMain.User, oSOLDEMEXMain.TestMode)
        Else
            MsgBox(oResp.Message, MsgBoxStyle.Exclamation, "SOLDEMEX PROLink SE - Add User")
        End If
    End Sub

    Private Sub tabCtrl_Selecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabCtrl.Selecting
        ' Both ProLink id boxes are refreshed from the service whenever a tab is about to be
        ' selected, so they show the id from the last setup.
        txtProlinkIdAddStore.Text = oSOLDEMEXMain.ProLinkId
        txtProlinkIdRemoveStore.Text = oSOLDEMEXMain.ProLinkId
    End Sub


    Private Sub tabCtrl_TabIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabCtrl.TabIndexChanged
        txtProlinkIdAddStore.Text = oSOLDEMEXMain.ProLinkId
        txtProlinkIdRemoveStore.Text = oSOLDEMEXMain.ProLinkId
    End Sub

    Private Sub cmdAddStore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddStore.Click
        Dim TAMSStore As New clsStore

        With TAMSStore
            .TAMSStoreId = Trim(txtTAMSStoreId.Text)
            .TAMSAccountId = Trim(txtTamsAccountId.Text)
            .IsPrimary = chkIsPrimary.Checked
            ' The primary flag is marked as specified only when the box is checked, and the store
            ' id only when it is non-blank.
            .IsPrimaryStoreSpecified = chkIsPrimary.Checked
            .TAMSStoreIdSpecified = (.TAMSStoreId <> String.Empty)
        End With

        oResp = oSOLDEMEXMain.AddStore(TAMSStore)
        ' A StoreResult of 0 counts as success; the host is told first, then the combo is rebuilt
        ' from the service's store list.
        If oResp.StoreResult = 0 Then
            MsgBox("Store has been successfully created.", MsgBoxStyle.Exclamation, "SOLDEMEX PROLink SE - Add Store")
            RaiseEvent AfterStoreAdd(oSOLDEMEXMain.ProLinkId, TAMSStore)
            Call RefreshTAMStoresCollection()
        Else
            MsgBox(oResp.Message, MsgBoxStyle.Exclamation, "SOLDEMEX PROLink SE - Add Store")
        End If
    End Sub

    Private Sub cmdRemoveStore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveStore.Click
        Dim TAMSStore As New clsStore

        With TAMSStore
            ' The id comes from the combo's text, so a typed id is accepted as well as a listed
            ' one.
            .TAMSStoreId = Trim(cmbTamsStoreId.Text)
            .TAMSStoreIdSpecified = (.TAMSStoreId <> String.Empty)
        End With

        oResp = oSOLDEMEXMain.RemoveStore(TAMSStore)
        If oResp.StoreResult = 0 Then
            MsgBox("Store has been successfully removed.", MsgBoxStyle.Exclamation, "SOLDEMEX PROLink SE - Remove Store")
            RaiseEvent AfterStoreRemove(oSOLDEMEXMain.ProLinkId, TAMSStore.TAMSStoreId)
            Call RefreshTAMStoresCollection()
        Else
            MsgBox(oResp.Message, MsgBoxStyle.Exclamation, "SOLDEMEX PROLink SE - Remove Store")
        End If
    End Sub

    Public Sub InitTAMStoresCollection()
        ' The list is reset, the host fills it through GetTAMSStores, and only then is the combo
        ' rebuilt; refreshing first would show the old or empty list.
        oSOLDEMEXMain.StoresList.InitTAMStoresColl()
        RaiseEvent GetTAMSStores(oSOLDEMEXMain.ProLinkId, oSOLDEMEXMain.StoresList)
        Call RefreshTAMStoresCollection()
    End Sub

    Public Sub RefreshTAMStoresCollection()
        Dim TAMSStore As clsStore = Nothing

        ' The combo is cleared and rebuilt from scratch, so an empty store list leaves it empty.
        cmbTamsStoreId.Items.Clear()
        For Each TAMSStore In oSOLDEMEXMain.StoresList.GetStoresColl
            cmbTamsStoreId.Items.Add(TAMSStore.TAMSStoreId)
        Next
    End Sub

    Private Sub cmdImportFromLagacy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImportFromLagacy.Click

        Dim TAMSStore As New clsStore

        Try

            ' Test mode copies the service's demo store. Otherwise the host fills TAMSStore
            ' through the ByRef event and may set it to Nothing, which leads to message [002]. A
            ' missing store id or account id leads to [001], and any exception is shown as a
            ' message.
            If oSOLDEMEXMain.TestMode Then
                With oSOLDEMEXMain.GetDemoStore()
                    TAMSStore.TAMSStoreId = .TAMSStoreId
                    TAMSStore.TAMSAccountId = .TAMSAccountId
                    TAMSStore.IsPrimary = True
                End With
            Else
                RaiseEvent ImportExistingAccount(TAMSStore)
            End If

            If TAMSStore IsNot Nothing Then
                With TAMSStore
                    If .TAMSStoreId <> String.Empty And .TAMSAccountId <> String.Empty Then
                        txtTAMSStoreId.Text = .TAMSStoreId
                        txtTamsAccountId.Text = .TAMSAccountId
                    Else
                        MsgBox("Unable to import an existing account. Store account not found. [001]", MsgBoxStyle.Exclamation, "SOLDEMEX PROLink SE - Import Existing Account")
                    End If
                End With
            Else
                MsgBox("Unable to import an existing account. Store account not found. [002]", MsgBoxStyle.Exclamation, "SOLDEMEX PROLink SE - Import Existing Account")
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "SOLDEMEX PROLink SE - Import Existing Account")
            Exit Sub
        End Try

    End Sub

    Private Sub chkTestMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTestMode.CheckedChanged
        Call LoadTestMode(chkTestMode.Checked)

    End Sub

    Public Sub LoadTestMode(ByVal bSetOn As Boolean)
        Dim sIntegratorId As String = ""
        Dim sProlinkId As String = ""
        Dim oShopInfo As New clsUser

        ' TestMode is set before GetParams is raised, so handlers reading the service see the new
        ' mode, which is also passed as an argument.
        oSOLDEMEXMain.TestMode = bSetOn

        lblTestModeAlert.Visible = chkTestMode.Checked
        RaiseEvent GetParams(sIntegratorId, sProlinkId, oShopInfo, oSOLDEMEXMain.TestMode)

        ' If Add User was removed, all pages are cleared and re-added so the three tabs come back
        ' in their fixed order.
        If Not tabCtrl.TabPages.Contains(TabAddUser) Then
            tabCtrl.TabPages.Clear()
            tabCtrl.TabPages.Add(TabAddUser)
            tabCtrl.TabPages.Add(TabAddStore)
            tabCtrl.TabPages.Add(TabRemoveStore)
        End If

        ' This replaces oSOLDEMEXMain and clears every input field, so any values typed before the
        ' mode switch are lost.
        Call SetProlinkParams(sIntegratorId, sProlinkId, oShopInfo)
    End Sub

    Private Sub InitTestValues()
        ' The demo user fills the address fields, and the e-mail field is shown with a fixed demo
        ' address whatever the country.
        With oSOLDEMEXMain.GetDemoUserInfo
            txtshopname.Text = .ShopName
            txtcontact.Text = .ContactPerson
            txtaddr1.Text = .AddressLine1
            txtaddr2.Text = .AddressLine2
            txtcity.Text = .City
            txtstateprov.Text = .Province
            txtzippostal.Text = .Postal
        End With
        lblEmail.Visible = True
        txtEmail.Visible = True
        txtEmail.Text = "demoemail@testemail.com"
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Exit only raises ExitCatalog; closing or hiding the control is left to the host.
        RaiseEvent ExitCatalog()
    End Sub


#End Region

End Class
