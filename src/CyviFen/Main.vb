''' <summary>
''' Wraps a punch-out integrator web service. AddUser registers User and keeps the ProLink id it
''' gets back, and AddStore and RemoveStore then use that id to link or unlink a store, mirroring
''' each success in StoresList. One late-bound service object is created on first use, picking the
''' test or live integrator from TestMode, and all three calls reuse it. Each call returns a new
''' clsReturnValue, and service errors are caught and turned into its message rather than thrown.
''' Set User before AddUser, and set ProLinkId (or run AddUser) before the store calls.
''' </summary>
Public Class Main


    ''' <summary>
    ''' Backed by application settings and saved on every set, so the chosen mode carries over
    ''' between runs.
    ''' </summary>
    Public Property TestMode() As Boolean
        Get
            Return My.Settings.TestMode
        End Get
        Set(ByVal value As Boolean)
            My.Settings.TestMode = value
            My.Settings.Save()
        End Set
    End Property

    Public Property Country() As String
        Get
            Return _Country
        End Get
        Set(ByVal value As String)
            _Country = value
        End Set
    End Property
    Private _Country As String

    Public Property StoresList() As StoreList
        Get
            Return _StoresList
        End Get
        Set(ByVal value As StoreList)
            _StoresList = value
        End Set
    End Property
    ''' <summary>
    ''' Created with the instance, so the store calls can update it without a null check.
    ''' </summary>
    Private _StoresList As New StoreList


    Public Property ProLinkId() As String
        Get
            Return _ProLinkId
        End Get
        Set(ByVal value As String)
            _ProLinkId = value
        End Set
    End Property
    ''' <summary>
    ''' Filled by a successful AddUser or set directly; AddStore and RemoveStore send it as the user
    ''' key.
    ''' </summary>
    Private _ProLinkId As String

    '--------------------------------------------------
    ' User Properties
    ' -------------------------------------------------

    Private _User As clsUser = Nothing
    Public Property User() As clsUser
        Get
            Return _User
        End Get
        Set(ByVal value As clsUser)
            _User = value
        End Set
    End Property


    ''' <summary>
    ''' oServ is typed Object so that either integrator class fits it and its methods are bound at
    ''' run time.
    ''' </summary>
    Private oServ As Object = Nothing, oServ_Test As SOLDEMEXPunchout_Test.Integrator = Nothing
    ''' <summary>
    ''' Each public call puts a new object in this shared field, so a result already returned is not
    ''' changed by later calls.
    ''' </summary>
    Private oRet As clsReturnValue = Nothing

    Private sRetStr As String = ""


    '-------------------------------
    Public Function AddUser() As clsReturnValue

        Try ' to create the new user

            ' Created before anything can throw, so the outer Catch always has an object to fill.
            oRet = New clsReturnValue

            ' create web object instance

            If TestMode Then
                ' Once created, oServ is kept, so the TestMode value at the first call decides
                ' which integrator every later call uses.
                If oServ Is Nothing Then oServ = New SOLDEMEXPunchout_Test.Integrator
            Else
                If oServ Is Nothing Then oServ = New SOLDEMEXPunchout.Integrator
            End If


            ' Needs User to be set; if it is Nothing, the member access throws and the outer Catch
            ' returns the error text.
            sRetStr = oServ.AddUser(_User.IntegratorId, _User.ShopName, _
                                    _User.ContactPerson, _
                                    _User.AddressLine1, _
                                    _User.AddressLine2, _
                                    _User.City, _
                                    _User.Province, _
                                    _User.Postal)

            Try
                ' The service answers with either a new id or an error text, and only a string
                ' that parses as a GUID counts as success; a reply such as "Invalid shop" fails to
                ' parse and ends up in Message.
                Guid.Parse(sRetStr)
                ' success
                _ProLinkId = sRetStr
                _User.ProlinkId = _ProLinkId
                oRet.ProlinkId = sRetStr
            Catch ex As Exception
                oRet.ProlinkId = ""
                oRet.Message = sRetStr
            End Try


            Return oRet

        Catch ex As Exception
            oRet.ProlinkId = ""
            oRet.Message = ex.Message.ToString
            Return oRet
        End Try

    End Function

    Public Function AddStore(ByVal oStore As clsStore) As clsReturnValue

        Try

            oRet = New clsReturnValue

            ' Preset to 1 so the result reads as an unknown error if the service leaves the code
            ' unset.
            oRet.StoreResult = 1 ' unknown error


            ' create web object instance

            If TestMode Then
                If oServ Is Nothing Then oServ = New SOLDEMEXPunchout_Test.Integrator
            Else
                If oServ Is Nothing Then oServ = New SOLDEMEXPunchout.Integrator
            End If


            ' Val reads only the leading digits of the store id, so "12A" is sent as 12 and an
            ' empty id as 0. StoreResult and its flag are passed in for the service to fill.
            oServ.AddStore(_ProLinkId, Val(oStore.TAMSStoreId), oStore.TAMSStoreIdSpecified, oStore.TAMSAccountId, _
                                    oStore.IsPrimary, oStore.IsPrimaryStoreSpecified, _
                                    oRet.StoreResult, _
                                    oRet.StoreResultSpecified)

            ' Codes other than 0 to 4 leave Message unset.
            Select Case oRet.StoreResult
                Case 0 ' successfuly added
                    oRet.Message = ""
                    ' The local list changes only when the service reports success.
                    _StoresList.AddToSet(oStore)
                Case 1
                    oRet.Message = "Unknown Error"
                Case 2
                    oRet.Message = "Invalid Prolink Id"
                Case 3
                    oRet.Message = "Invalid TAMS Store id."
                Case 4
                    oRet.Message = "Error login Into Store"
            End Select

            Return oRet

        Catch ex As Exception
            oRet.Message = ex.Message.ToString
            Return oRet
        End Try

    End Function


    Public Function RemoveStore(ByVal oStore As clsStore) As clsReturnValue

        Try

            oRet = New clsReturnValue

            oRet.StoreResult = 1 ' unknown error

            ' create web object instance

            If TestMode Then
                If oServ Is Nothing Then oServ = New SOLDEMEXPunchout_Test.Integrator
            Else
                If oServ Is Nothing Then oServ = New SOLDEMEXPunchout.Integrator
            End If


            oServ.RemoveStore(_ProLinkId, Val(oStore.TAMSStoreId), oStore.TAMSStoreIdSpecified, _
                              oRet.StoreResult, _
                                    oRet.StoreResultSpecified)

            Select Case oRet.StoreResult
                Case 0 ' successfuly removed
                    oRet.Message = ""
                    ' The store is dropped locally only after the service confirms the removal.
                    _StoresList.RemoveItemBy(oStore, -1)
                Case 1
                    oRet.Message = "Unknown Error"
                Case 2
                    oRet.Message = "Invalid Prolink Id"
                Case 3
                    oRet.Message = "Invalid TAMS Store id."
                Case 4
                    oRet.Message = "Error login Into Store"
            End Select

            Return oRet

        Catch ex As Exception
            oRet.Message = ex.Message.ToString
            Return oRet
        End Try

    End Function


End Class

''' <summary>
''' Result of each Main call. AddUser fills ProlinkId and Message, and the store calls fill
''' StoreResult and Message. An empty Message marks success, and for AddUser so does a non-empty
''' ProlinkId.
''' </summary>
Public Class clsReturnValue
    Public Property StoreResultSpecified() As Boolean
    Public Property StoreResult() As Integer
    Public Property Message() As String

    Private _ProlinkId As Object
    Public Property ProlinkId() As String
        Get
            Return _ProlinkId
        End Get
        Set(ByVal value As String)
            _ProlinkId = value
        End Set
    End Property
End Class
