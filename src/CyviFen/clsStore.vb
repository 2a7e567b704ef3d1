''' <summary>
''' Describes one store for AddStore and RemoveStore and is exposed to COM under the fixed GUIDs
''' below. Each Specified flag goes to the service next to the value it accompanies.
''' </summary>
<ComClass(clsStore.ClassId, clsStore.InterfaceId, clsStore.EventsId)> _
Public Class clsStore

    Public Const ClassId As String = "9bb6935d-8efc-42c1-99aa-af6929a5371a"
    Public Const InterfaceId As String = "519ba9db-fd08-4d73-bba0-e7b6144e8431"
    Public Const EventsId As String = "aab1bc1d-3426-4f99-8abc-018f92de745b"

    Public Property TAMSStoreIdSpecified() As Boolean
    Public Property IsPrimaryStoreSpecified() As Boolean
    Public Property IsPrimary() As Boolean
    Public Property TAMSAccountId() As String
    Public Property TAMSStoreId() As String

End Class
