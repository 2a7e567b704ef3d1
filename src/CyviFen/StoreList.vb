Option Explicit

Imports System.Runtime.InteropServices

<ComClass(StoreList.ClassId, StoreList.InterfaceId, StoreList.EventsId)> _
Public Class StoreList

#Region "COM GUIDs"
   ' These  GUIDs provide the COM identity for this class 
   ' and its COM interfaces. If you change them, existing 
   ' clients will no longer be able to access the class.
   Public Const ClassId As String = "3d1c4f46-489e-4703-9df2-7ae9c1769a6e"
   Public Const InterfaceId As String = "e31b929b-1665-405e-b9ae-f12744d07f20"
   Public Const EventsId As String = "110d8072-e2b2-42b6-9be9-d29953b3c857"
#End Region
    
	'Saved data for all instances of this SOLDEMEX element
    Private _TAMStoresColl As Microsoft.VisualBasic.Collection

    ''' <summary>
    ''' Replaces the collection and drops all stores; results already taken from GetStoresColl keep
    ''' the old one.
    ''' </summary>
    Public Sub InitTAMStoresColl()
        _TAMStoresColl = New Microsoft.VisualBasic.Collection
    End Sub

    ''' <summary>
    ''' Returns the live collection, not a copy; changes made through it affect this list.
    ''' </summary>
    Public Function GetStoresColl() As Object
        GetStoresColl = _TAMStoresColl
    End Function

    ''' <summary>
    ''' Stores are keyed by TAMSStoreId. A duplicate id throws on Add and is swallowed, so the store
    ''' added first stays; a Nothing or empty id is skipped.
    ''' </summary>
    Public Sub AddToSet(oItem As clsStore)
        Try
            'Only add items that are non blank string
            If oItem.TAMSStoreId <> String.Empty Then
                _TAMStoresColl.Add(oItem, oItem.TAMSStoreId, Nothing, Nothing)
            End If
        Catch ex As Exception
            'nothing to add cause its existing
        End Try
    End Sub

    Public Sub RemoveItemBy(oItem As clsStore, Optional ByVal nIndex As Integer = -1)
        Dim index As Integer = 0
        Dim ex As Exception
        Try
            ' The collection is 1-based: index 0 or one past Count removes nothing, as the error
            ' is swallowed.
            If nIndex >= 0 Then
                _TAMStoresColl.Remove(nIndex)
            Else
                For index = 1 To _TAMStoresColl.Count
                    ' Late-bound, since items come back as Object; matches by store id only.
                    If _TAMStoresColl(index).TAMSStoreId = oItem.TAMSStoreId Then
                        _TAMStoresColl.Remove(index)
                    End If
                Next
            End If
        Catch ex
            'nothing to remove
        End Try
    End Sub

    Public Function Item(ByVal nIndex As Integer) As clsStore
        Try
            ' Positions are 1-based; 0 or past Count also yields Nothing through the Catch.
            If (nIndex < 0) Then
                Return Nothing
            End If
            Item = CType(_TAMStoresColl.Item(nIndex), clsStore)
        Catch ex As Exception
            Item = Nothing
        End Try
    End Function

    Public Sub New()
        InitTAMStoresColl()
    End Sub

End Class
