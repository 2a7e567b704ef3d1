''' <summary>
''' Keeps an ordered list of InventoryItem objects in a Visual Basic Collection, alongside
''' order-confirmation details stored as strings, and exposes both through COM. Items go in through
''' AddToSet, which fills an empty description from the manufacturer first.
''' FindPartItemByPartNumAndLineCode and Item then locate and read them by the Collection's 1-based
''' positions. RemoveItemBy drops either one position or every item matching a part number and line
''' code. Each method catches and discards exceptions, so failures show up only as Nothing, -1 or an
''' unchanged list.
''' </summary>
<ComClass(InventoryItemSet.ClassId, InventoryItemSet.InterfaceId, InventoryItemSet.EventsId)> _
Public Class InventoryItemSet
    'This is the GUID for CyviFen.InventoryItemSet
    Public Const ClassId As String = "2c66600a-9908-4e63-8958-cb84fc09984d"

    ''' <summary>
    ''' Fixed COM identities for the interface and events; they must stay distinct from ClassId and
    ''' from each other.
    ''' </summary>
    Public Const InterfaceId As String = "9cc29397-d71d-4aad-b4b7-f263f2cae2d8"
    Public Const EventsId As String = "68a5578f-80d1-437e-82c7-8f62c56bfafb"

    ''' <summary>
    ''' Collection positions run from 1 to Count, and every index accepted or returned by this class
    ''' uses that base.
    ''' </summary>
    Private colPartsItems As New Collection
    ' used to operate with collection
    Private _OrderConfirmation As String ' 1 for confirmed
    Private _OrderConfType As String
    Private _OrderConfMemo As String
    Private _OrderConfPO As String
    Private _OrderConfTotal As String
    Private _OrderStoreId As String
    Private _OrderCustMemo As String

    Public Property OrderCustMemo() As String
        Get
            OrderCustMemo = _OrderCustMemo
        End Get
        Set(ByVal Value As String)
            _OrderCustMemo = Value
        End Set
    End Property

    Public Property OrderStoreId() As String
        Get
            OrderStoreId = _OrderStoreId
        End Get
        Set(ByVal Value As String)
            _OrderStoreId = Value
        End Set
    End Property
    Public Property OrderConfTotal() As String
        Get
            OrderConfTotal = _OrderConfTotal
        End Get
        Set(ByVal Value As String)
            _OrderConfTotal = Value
        End Set
    End Property
    Public Property OrderConfPO() As String
        Get
            OrderConfPO = _OrderConfPO
        End Get
        Set(ByVal Value As String)
            _OrderConfPO = Value
        End Set
    End Property
    Public Property OrderConfMemo() As String
        Get
            OrderConfMemo = _OrderConfMemo
        End Get
        Set(ByVal Value As String)
            _OrderConfMemo = Value
        End Set
    End Property

    Public Property OrderConfType() As String
        Get
            OrderConfType = _OrderConfType
        End Get
        Set(ByVal Value As String)
            _OrderConfType = Value
        End Set
    End Property
    Public Property OrderConfirmation() As String
        Get
            OrderConfirmation = _OrderConfirmation
        End Get
        Set(ByVal Value As String)
            _OrderConfirmation = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live collection, not a copy, so items added through it skip AddToSet's
    ''' description fill.
    ''' </summary>
    Public Function GetPartItemsCol() As Object
        'this function is for internal use only in napase server. Returning collection for indexing items in SOLDEMEX specifics
        GetPartItemsCol = colPartsItems
    End Function
    ''' <summary>
    ''' Duplicates are not checked. For example, an item with an empty PartDescription and
    ''' Manufacturer "X" is stored with PartDescription "X". A Nothing description also counts as
    ''' empty, because = treats Nothing as "". If oPartItem is Nothing, the exception is caught and
    ''' nothing is added.
    ''' </summary>
    Public Sub AddToSet(ByVal oPartItem As CyviFen.InventoryItem)
        Try
            If oPartItem.PartDescription = String.Empty Then
                oPartItem.PartDescription = oPartItem.Manufacturer
            End If
            colPartsItems.Add(oPartItem)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' With nIndex at 0 or above, only that 1-based position is removed, and a position outside
    ''' 1..Count raises inside and is caught, leaving the list unchanged. Otherwise every item
    ''' matching both keys is removed.
    ''' </summary>
    Public Sub RemoveItemBy(ByVal oPartItem As CyviFen.InventoryItem, Optional ByVal nIndex As Integer = -1)
        Dim i As Integer = 0
        Try
            If nIndex >= 0 Then
                colPartsItems.Remove(nIndex)
            Else
                ' Walking backwards keeps positions not yet visited in place: if items 2 and 3
                ' match, removing 3 first leaves 2 where the loop expects it.
                For i = colPartsItems.Count To 1 Step -1
                    ' The collection holds Object, so Partnumber and Linecode are resolved late,
                    ' at run time; And evaluates both comparisons for every item.
                    If colPartsItems(i).Partnumber = oPartItem.Partnumber And colPartsItems(i).Linecode = oPartItem.Linecode Then
                        colPartsItems.Remove(i)
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A negative index returns Nothing without touching the collection; 0 or a value above Count
    ''' raises and is caught, so it also returns Nothing.
    ''' </summary>
    Public Function Item(ByVal nIndex As Integer) As CyviFen.InventoryItem
        Try
            If nIndex < 0 Then
                Item = Nothing
            Else
                Item = colPartsItems(nIndex)
            End If
        Catch ex As Exception
            Item = Nothing
        End Try
    End Function
    ''' <summary>
    ''' The parameters take the line code first and the part number second. The loop does not stop
    ''' at a match, so the last match wins: matches at positions 2 and 5 return 5, and no match
    ''' returns -1. The result can be passed to Item or to RemoveItemBy's nIndex.
    ''' </summary>
    Public Function FindPartItemByPartNumAndLineCode(ByVal PartLineCode As String, ByVal PartNumber As String) As Integer
        Dim i As Integer = 0
        FindPartItemByPartNumAndLineCode = -1
        Try
            For i = 1 To colPartsItems.Count
                If colPartsItems(i).Partnumber = PartNumber And colPartsItems(i).Linecode = PartLineCode Then
                    FindPartItemByPartNumAndLineCode = i
                End If
            Next
        Catch ex As Exception

        End Try
    End Function
End Class
