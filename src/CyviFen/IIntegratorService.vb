' Sets out what a punchout integrator must give its callers: building the service client, giving
' the service and punchout URLs, registering the user and adding or removing stores. It also holds
' the account settings and demo data for testing.
Imports System.Windows.Forms
Imports CyviFen.SOLDEMEXPunchout
Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Public Interface IIntegratorService
    Function CreateService() As Object
    Function GetPunchoutServiceURL() As String
    Function AddUser() As clsReturnValue
    Function AddStore(ByVal oStore As clsStore) As clsReturnValue
    Function RemoveStore(ByVal oStore As clsStore) As clsReturnValue
    Function GetPunchoutUrl() As String
    Property Country() As String
    Property ProLinkId() As String
    Property StoresList() As StoreList
    Property TestMode() As Boolean
    Property User() As clsUser

    'Test methods
    Function GetDemoStore() As clsStore
    Function GetDemoUserInfo() As clsUser

End Interface
