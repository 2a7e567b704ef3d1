' Holds one inventory part as a COM-visible data object. Prices, quantities, identifiers and notes
' are all kept as plain strings behind pass-through properties, so callers parse or format any
' numbers themselves. The status is the only typed value, drawn from ePartStatus. Each instance
' creates its own empty InventoryItemSet of alternative parts when constructed, and because that
' set stores InventoryItem objects, items and sets can nest. No property validates or converts
' what it stores, and a string field that was never set reads back as Nothing.
Imports System.Runtime.InteropServices

''' <summary>
''' The three GUID constants give the class, its interface and its event interface fixed identities
''' for COM registration, so COM clients keep binding to the same class across rebuilds; changing
''' any of them breaks clients registered against the old values.
''' </summary>
<ComClass(InventoryItem.ClassId, InventoryItem.InterfaceId, InventoryItem.EventsId)> _
Public Class InventoryItem
    'This is the GUID for CyviFen.InventoryItem
    Public Const ClassId As String = "b847cc9a-dd6a-46c8-a6a3-3e6b980c1a42"

    ''' <summary>
    ''' InterfaceId and EventsId must stay different from ClassId and from each other, since COM
    ''' treats each as a separate identity.
    ''' </summary>
    Public Const InterfaceId As String = "cb39dd16-5196-4a16-a6d7-3566f3a012a4"
    Public Const EventsId As String = "74dbf376-6f6c-419d-b218-f865caa484d3"


    ''' <summary>
    ''' Prices are held as text with no numeric type, so any ordering or comparison a caller does on
    ''' these fields without converting them first is textual, where "10" sorts before "9".
    ''' </summary>
    Private _Id, _Linecode, _Partnumber, _PartDescription, _Manufacturer, _Info, _ListPrice, _CQListPrice As String
    Private _Cost, _Core, _CustPrice, _MyQOH, _StoreQty, _NetworkQty, _DCQty, _PerCarQty, _SalesClass As String

    Private _InventoryID As String
    ''' <summary>
    ''' Starts as ePartStatus_NONE because 0 is the default value of an enum field, so a new item
    ''' has a status without the constructor setting one.
    ''' </summary>
    Private _Status As ePartStatus

    Private _QTY, _OrderedQTY, _Margins As String
    Private _Note As String
    Private _RefROItemId As String  ' used in right click delete item to say row data source, PartItem/LabourItem/ClaimItem (reason I need it is only Id of part is used to
    'delete item due to Core type, so I need to specify if this is delete in PartItem list, or in Labour or in Claim so I can branch code.

    Private _ImageInfo As Object

    ''' <summary>
    ''' Created in the constructor, so it is only Nothing if a caller assigns Nothing through the
    ''' property.
    ''' </summary>
    Private _AlternativePartsSet As CyviFen.InventoryItemSet

    Private _TAG2 As String

    Private _CustomExportInfo As String

    Private _ItemDescription As String
    Private _ItemPosition As String

    ''' <summary>
    ''' The values are sequential, not bit flags: CONFIRMED_PUT_ON_RO is 4, not PUT_ON_RO (1)
    ''' combined with CONFIRMED (2), which would give 3, the value of NEW_ORDER. So the combined
    ''' states must be set by name, never by combining values with Or.
    ''' </summary>
    Public Enum ePartStatus
        ePartStatus_NONE = 0
        ePartStatus_PUT_ON_RO = 1
        ePartStatus_CONFIRMED = 2
        ePartStatus_NEW_ORDER = 3
        ePartStatus_CONFIRMED_PUT_ON_RO = 4
        ePartStatus_CONFIRMED_NEW_ORDER = 5
    End Enum

    ''' <summary>
    ''' Follows the same numbering as the first two ePartStatus values; the Status property below is
    ''' typed ePartStatus, so this class never stores an eLabourStatus value.
    ''' </summary>
    Public Enum eLabourStatus
        eLabourStatus_NONE = 0
        eLabourStatus_PUT_ON_RO = 1

    End Enum

    ''' <summary>
    ''' Gives every item its own separate set, so alternatives added to one item never appear on
    ''' another.
    ''' </summary>
    Public Sub New()
        _AlternativePartsSet = New InventoryItemSet
    End Sub

    Public Property ItemDescription() As String
        Get
            ItemDescription = _ItemDescription
        End Get
        Set(ByVal Value As String)
            _ItemDescription = Value
        End Set
    End Property

    Public Property ItemPosition() As String
        Get
            ItemPosition = _ItemPosition
        End Get
        Set(ByVal Value As String)
            _ItemPosition = Value
        End Set
    End Property


    Public Property CustomExportInfo() As String
        Get
            CustomExportInfo = _CustomExportInfo
        End Get
        Set(ByVal Value As String)
            _CustomExportInfo = Value
        End Set
    End Property
    Public Property TAG2() As String
        Get
            TAG2 = _TAG2
        End Get
        Set(ByVal Value As String)
            _TAG2 = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter hands out the live set rather than a copy, so adding to or removing from the
    ''' returned object changes this item's alternatives directly.
    ''' </summary>
    Public Property AlternativePartsSet() As InventoryItemSet
        Get
            AlternativePartsSet = _AlternativePartsSet
        End Get
        Set(ByVal Value As InventoryItemSet)
            _AlternativePartsSet = Value
        End Set
    End Property
    ''' <summary>
    ''' Typed Object, so it takes any value, and COM clients see it as a Variant.
    ''' </summary>
    Public Property ImageInfo() As Object
        Get
            ImageInfo = _ImageInfo
        End Get
        Set(ByVal Value As Object)
            _ImageInfo = Value
        End Set
    End Property
    Public Property RefROItemId() As String
        Get
            RefROItemId = _RefROItemId
        End Get
        Set(ByVal Value As String)
            _RefROItemId = Value
        End Set
    End Property

    Public Property Note() As String
        Get
            Note = _Note
        End Get
        Set(ByVal Value As String)
            _Note = Value
        End Set
    End Property
    Public Property Margins() As String
        Get
            Margins = _Margins
        End Get
        Set(ByVal Value As String)
            _Margins = Value
        End Set
    End Property

    Public Property OrderedQTY() As String
        Get
            OrderedQTY = _OrderedQTY
        End Get
        Set(ByVal Value As String)
            _OrderedQTY = Value
        End Set
    End Property
    Public Property QTY() As String
        Get
            QTY = _QTY
        End Get
        Set(ByVal Value As String)
            _QTY = Value
        End Set
    End Property
    ''' <summary>
    ''' Id and InventoryID are separate fields; neither is derived from or kept in step with the
    ''' other.
    ''' </summary>
    Public Property Id() As String
        Get
            Id = _Id
        End Get
        Set(ByVal Value As String)
            _Id = Value
        End Set
    End Property

    ''' <summary>
    ''' Linecode together with Partnumber is the pair InventoryItemSet compares with = to find and
    ''' remove items, so values differing only in spacing count as different parts.
    ''' </summary>
    Public Property Linecode() As String
        Get
            Linecode = _Linecode
        End Get
        Set(ByVal Value As String)
            _Linecode = Value
        End Set
    End Property

    Public Property Partnumber() As String
        Get
            Partnumber = _Partnumber
        End Get
        Set(ByVal Value As String)
            _Partnumber = Value
        End Set
    End Property
    ''' <summary>
    ''' When this is empty, InventoryItemSet.AddToSet overwrites it with Manufacturer before storing
    ''' the item.
    ''' </summary>
    Public Property PartDescription() As String
        Get
            PartDescription = _PartDescription
        End Get
        Set(ByVal Value As String)
            _PartDescription = Value
        End Set
    End Property
    Public Property Manufacturer() As String
        Get
            Manufacturer = _Manufacturer
        End Get
        Set(ByVal Value As String)
            _Manufacturer = Value
        End Set
    End Property
    Public Property Info() As String
        Get
            Info = _Info
        End Get
        Set(ByVal Value As String)
            _Info = Value
        End Set
    End Property

    Public Property CQListPrice() As String
        Get
            CQListPrice = _CQListPrice
        End Get
        Set(ByVal Value As String)
            _CQListPrice = Value
        End Set
    End Property
    Public Property ListPrice() As String
        Get
            ListPrice = _ListPrice
        End Get
        Set(ByVal Value As String)
            _ListPrice = Value
        End Set
    End Property

    Public Property Cost() As String
        Get
            Cost = _Cost
        End Get
        Set(ByVal Value As String)
            _Cost = Value
        End Set
    End Property
    Public Property Core() As String
        Get
            Core = _Core
        End Get
        Set(ByVal Value As String)
            _Core = Value
        End Set
    End Property
    Public Property CustPrice() As String
        Get
            CustPrice = _CustPrice
        End Get
        Set(ByVal Value As String)
            _CustPrice = Value
        End Set
    End Property
    Public Property MyQOH() As String
        Get
            MyQOH = _MyQOH
        End Get
        Set(ByVal Value As String)
            _MyQOH = Value
        End Set
    End Property
    Public Property StoreQty() As String
        Get
            StoreQty = _StoreQty
        End Get
        Set(ByVal Value As String)
            _StoreQty = Value
        End Set
    End Property
    Public Property NetworkQty() As String
        Get
            NetworkQty = _NetworkQty
        End Get
        Set(ByVal Value As String)
            _NetworkQty = Value
        End Set
    End Property
    Public Property DCQty() As String
        Get
            DCQty = _DCQty
        End Get
        Set(ByVal Value As String)
            _DCQty = Value
        End Set
    End Property
    Public Property PerCarQty() As String
        Get
            PerCarQty = _PerCarQty
        End Get
        Set(ByVal Value As String)
            _PerCarQty = Value
        End Set
    End Property

    Public Property SalesClass() As String
        Get
            SalesClass = _SalesClass
        End Get
        Set(ByVal Value As String)
            _SalesClass = Value
        End Set
    End Property

    Public Property InventoryID() As String
        Get
            InventoryID = _InventoryID
        End Get
        Set(ByVal Value As String)
            _InventoryID = Value
        End Set
    End Property
    ''' <summary>
    ''' Typed as the enum, so COM clients pass the numbers 0 to 5; nothing stops an undefined number
    ''' from being stored.
    ''' </summary>
    Public Property Status() As ePartStatus
        Get
            Status = _Status
        End Get
        Set(ByVal Value As ePartStatus)
            _Status = Value
        End Set
    End Property

End Class
