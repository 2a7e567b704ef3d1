''' <summary>
''' The store and inventory sets a host fills and reads.
''' </summary>
Public Class SetsTests

    ''' <summary>
    ''' Sets no Specified flags, because the list only uses the store id and account.
    ''' </summary>
    Private Shared Function NewStore(ByVal sId As String, ByVal sAccount As String) As clsStore
        Dim oStore As New clsStore
        oStore.TAMSStoreId = sId
        oStore.TAMSAccountId = sAccount
        Return oStore
    End Function

    Private Shared Function NewPart(ByVal sLine As String, ByVal sNumber As String, ByVal sMaker As String) As InventoryItem
        Dim oItem As New InventoryItem
        oItem.Linecode = sLine
        oItem.Partnumber = sNumber
        oItem.Manufacturer = sMaker
        Return oItem
    End Function

    <Fact>
    Public Sub StoreListIsKeyedByStoreId()
        Dim oList As New StoreList
        oList.AddToSet(NewStore("100", "first"))
        oList.AddToSet(NewStore("100", "second"))
        ' A store with a blank id is skipped, and the second "100" does not replace the first,
        ' which leaves two stores.
        oList.AddToSet(NewStore("", "blank"))
        oList.AddToSet(NewStore("200", "other"))

        Assert.Equal(2, oList.GetStoresColl().Count)
        Assert.Equal("first", oList.Item(1).TAMSAccountId)
        ' The collection is keyed by store id text, so "200" finds its store directly.
        Assert.Equal("other", oList.GetStoresColl()("200").TAMSAccountId)

        ' Removing "100" moves "200" up to position 1, and Item(2) then falls past the end.
        oList.RemoveItemBy(NewStore("100", Nothing))
        Assert.Equal(1, oList.GetStoresColl().Count)
        Assert.Equal("200", oList.Item(1).TAMSStoreId)
        Assert.Null(oList.Item(2))
    End Sub

    <Fact>
    Public Sub InventoryItemSetFillsDescriptionAndFindsLastMatch()
        Dim oSet As New InventoryItemSet
        Dim oNamed As InventoryItem = NewPart("BRK", "P1", "Acme")
        oNamed.PartDescription = "Pad"
        oSet.AddToSet(oNamed)
        oSet.AddToSet(NewPart("BRK", "P2", "Acme"))
        oSet.AddToSet(NewPart("BRK", "P1", "Other"))

        Assert.Equal("Pad", oSet.Item(1).PartDescription)
        ' AddToSet fills an empty description with the manufacturer, but keeps a description that
        ' was already set.
        Assert.Equal("Acme", oSet.Item(2).PartDescription)
        ' Matches on line code and part number only, returning the 1-based position of the last
        ' match: "P1" from "Other" at 3 wins over the first "P1" at 1. No match gives -1.
        Assert.Equal(3, oSet.FindPartItemByPartNumAndLineCode("BRK", "P1"))
        Assert.Equal(-1, oSet.FindPartItemByPartNumAndLineCode("ENG", "P1"))
        ' Item gives Nothing for 0, for negative positions and past the count.
        Assert.Null(oSet.Item(0))
        Assert.Null(oSet.Item(4))
        Assert.Null(oSet.Item(-1))

        oSet.RemoveItemBy(NewPart("BRK", "P2", Nothing))
        Assert.Equal(-1, oSet.FindPartItemByPartNumAndLineCode("BRK", "P2"))

        Dim oAdjacent As New InventoryItemSet
        oAdjacent.AddToSet(NewPart("BRK", "F1", "Acme"))
        oAdjacent.AddToSet(NewPart("BRK", "F1", "Acme"))
        oAdjacent.AddToSet(NewPart("BRK", "F2", "Acme"))
        ' Both of the adjacent "F1" entries are removed, so removal does not skip an item after
        ' deleting the one before it, and "F2" moves up to position 1.
        oAdjacent.RemoveItemBy(NewPart("BRK", "F1", Nothing))
        Assert.Equal(-1, oAdjacent.FindPartItemByPartNumAndLineCode("BRK", "F1"))
        Assert.Equal(1, oAdjacent.FindPartItemByPartNumAndLineCode("BRK", "F2"))
    End Sub

End Class
