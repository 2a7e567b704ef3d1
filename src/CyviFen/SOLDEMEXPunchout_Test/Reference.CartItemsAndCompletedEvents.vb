' Holds the cart item data types and the completion arguments for asynchronous calls to a SOAP
' service in this namespace. CartItem and CartItemsDTO are shaped for XmlSerializer. Each
' value-typed member has a companion Specified flag that decides whether it is written, and the
' strings marked nullable are written as nil rather than left out. Each XxxCompletedEventArgs
' wraps the object array a finished call produced. Its result properties first rethrow any failure
' or cancellation, then cast one element of that array. A handler of the matching delegate type
' receives these arguments, and a CartItemsDTO reaches it through
' GetCartCompletedEventArgs.Result.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SOLDEMEXPunchout_Test
    
    ''' <summary>
    ''' The XmlType namespace must match the one the service schema uses for this type, or incoming
    ''' elements are not mapped onto it. CartItemsDTO repeats the same namespace for its array items
    ''' for this reason. DebuggerStepThrough makes the debugger step over these plain accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/UAPServiceLayerManagement")>  _
    Public Class CartItem
        
        ''' <summary>
        ''' String fields need no Specified flag, because Nothing already marks a value as absent.
        ''' </summary>
        Private accountIdField As String
        
        Private cartIDField As String
        
        ''' <summary>
        ''' Integer, Decimal and Date cannot be Nothing, so each such field is paired with a
        ''' Boolean. XmlSerializer writes the value only when that Boolean is True, and sets it to
        ''' True when it reads the element.
        ''' </summary>
        Private cartItemIDField As Integer
        
        Private cartItemIDFieldSpecified As Boolean
        
        Private commentField As String
        
        ''' <summary>
        ''' The cost and price fields are Decimal, so amounts keep their exact decimal digits and no
        ''' binary rounding creeps in.
        ''' </summary>
        Private coreCostField As Decimal
        
        Private coreCostFieldSpecified As Boolean
        
        Private coreListPriceField As Decimal
        
        Private coreListPriceFieldSpecified As Boolean
        
        Private costField As Decimal
        
        Private costFieldSpecified As Boolean
        
        ''' <summary>
        ''' While createdOnFieldSpecified is False, this field holds Date's default value and not a
        ''' value from the service.
        ''' </summary>
        Private createdOnField As Date
        
        Private createdOnFieldSpecified As Boolean
        
        ''' <summary>
        ''' Quantities held as Decimal may be fractional. perCarQtyField further down is an Integer
        ''' and cannot be.
        ''' </summary>
        Private dCQtyField As Decimal
        
        Private dCQtyFieldSpecified As Boolean
        
        Private descriptionField As String
        
        Private engineField As String
        
        ''' <summary>
        ''' The id fields for engine, make, model and type are Integers, each with its own flag. The
        ''' matching names are kept separately in String fields.
        ''' </summary>
        Private engineIdField As Integer
        
        Private engineIdFieldSpecified As Boolean
        
        Private lastUpdatedOnField As Date
        
        Private lastUpdatedOnFieldSpecified As Boolean
        
        Private lineCodeField As String
        
        Private listPriceField As Decimal
        
        Private listPriceFieldSpecified As Boolean
        
        Private makeField As String
        
        Private makeIdField As Integer
        
        Private makeIdFieldSpecified As Boolean
        
        Private messageToStoreField As String
        
        Private modelField As String
        
        Private modelIdField As Integer
        
        Private modelIdFieldSpecified As Boolean
        
        Private partNumberField As String
        
        ''' <summary>
        ''' perCarQtyField is an Integer beside the Decimal quantityField. Assigning a fractional
        ''' value to PerCarQty rounds it, or fails where Option Strict is On.
        ''' </summary>
        Private perCarQtyField As Integer
        
        Private perCarQtyFieldSpecified As Boolean
        
        Private quantityField As Decimal
        
        Private quantityFieldSpecified As Boolean
        
        Private storeIdField As Integer
        
        Private storeIdFieldSpecified As Boolean
        
        Private storeOnHandQtyField As Decimal
        
        Private storeOnHandQtyFieldSpecified As Boolean
        
        Private typeIdField As Integer
        
        Private typeIdFieldSpecified As Boolean
        
        Private vehicleTypeField As String
        
        Private yearField As Integer
        
        Private yearFieldSpecified As Boolean
        
        ''' <summary>
        ''' IsNullable:=true writes a Nothing value as an empty element marked xsi:nil, and reading
        ''' such an element gives Nothing back. The element is never left out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property AccountId() As String
            Get
                Return Me.accountIdField
            End Get
            Set
                Me.accountIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' CartID lacks IsNullable, so when it is Nothing the element is left out entirely, unlike
        ''' AccountId, which is sent as nil.
        ''' </summary>
        Public Property CartID() As String
            Get
                Return Me.cartIDField
            End Get
            Set
                Me.cartIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting CartItemID alone sends nothing. For example, CartItemID = 5 with
        ''' CartItemIDSpecified still False writes no CartItemID element at all.
        ''' </summary>
        Public Property CartItemID() As Integer
            Get
                Return Me.cartItemIDField
            End Get
            Set
                Me.cartItemIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still finds it by the
        ''' name CartItemIDSpecified, so renaming either property breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CartItemIDSpecified() As Boolean
            Get
                Return Me.cartItemIDFieldSpecified
            End Get
            Set
                Me.cartItemIDFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Comment() As String
            Get
                Return Me.commentField
            End Get
            Set
                Me.commentField = value
            End Set
        End Property
        
        ''' <summary>
        ''' CoreCost and CoreListPrice follow the same rule as every other value field: each is sent
        ''' only when its own Specified flag is True.
        ''' </summary>
        Public Property CoreCost() As Decimal
            Get
                Return Me.coreCostField
            End Get
            Set
                Me.coreCostField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CoreCostSpecified() As Boolean
            Get
                Return Me.coreCostFieldSpecified
            End Get
            Set
                Me.coreCostFieldSpecified = value
            End Set
        End Property
        
        Public Property CoreListPrice() As Decimal
            Get
                Return Me.coreListPriceField
            End Get
            Set
                Me.coreListPriceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CoreListPriceSpecified() As Boolean
            Get
                Return Me.coreListPriceFieldSpecified
            End Get
            Set
                Me.coreListPriceFieldSpecified = value
            End Set
        End Property
        
        Public Property Cost() As Decimal
            Get
                Return Me.costField
            End Get
            Set
                Me.costField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CostSpecified() As Boolean
            Get
                Return Me.costFieldSpecified
            End Get
            Set
                Me.costFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' When a reply lacks CreatedOn, CreatedOnSpecified stays False and CreatedOn keeps Date's
        ''' default. Check the flag before using the value.
        ''' </summary>
        Public Property CreatedOn() As Date
            Get
                Return Me.createdOnField
            End Get
            Set
                Me.createdOnField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CreatedOnSpecified() As Boolean
            Get
                Return Me.createdOnFieldSpecified
            End Get
            Set
                Me.createdOnFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' A DCQty of 0 with DCQtySpecified True sends an explicit zero. With the flag False, no
        ''' element is sent and the 0 is only the Decimal default.
        ''' </summary>
        Public Property DCQty() As Decimal
            Get
                Return Me.dCQtyField
            End Get
            Set
                Me.dCQtyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property DCQtySpecified() As Boolean
            Get
                Return Me.dCQtyFieldSpecified
            End Get
            Set
                Me.dCQtyFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Engine is the text that sits beside EngineId, and the two travel as separate elements.
        ''' Setting one does not fill in the other.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Engine() As String
            Get
                Return Me.engineField
            End Get
            Set
                Me.engineField = value
            End Set
        End Property
        
        ''' <summary>
        ''' EngineId is only written once EngineIdSpecified is True, and an element read from the
        ''' service sets that flag.
        ''' </summary>
        Public Property EngineId() As Integer
            Get
                Return Me.engineIdField
            End Get
            Set
                Me.engineIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property EngineIdSpecified() As Boolean
            Get
                Return Me.engineIdFieldSpecified
            End Get
            Set
                Me.engineIdFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' LastUpdatedOn pairs with LastUpdatedOnSpecified just as CreatedOn does with its own
        ''' flag.
        ''' </summary>
        Public Property LastUpdatedOn() As Date
            Get
                Return Me.lastUpdatedOnField
            End Get
            Set
                Me.lastUpdatedOnField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property LastUpdatedOnSpecified() As Boolean
            Get
                Return Me.lastUpdatedOnFieldSpecified
            End Get
            Set
                Me.lastUpdatedOnFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property LineCode() As String
            Get
                Return Me.lineCodeField
            End Get
            Set
                Me.lineCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' ListPrice is sent only with ListPriceSpecified True. Leaving the flag False sends no
        ''' price element, even when the value is nonzero.
        ''' </summary>
        Public Property ListPrice() As Decimal
            Get
                Return Me.listPriceField
            End Get
            Set
                Me.listPriceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ListPriceSpecified() As Boolean
            Get
                Return Me.listPriceFieldSpecified
            End Get
            Set
                Me.listPriceFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Make() As String
            Get
                Return Me.makeField
            End Get
            Set
                Me.makeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' MakeId, ModelId and TypeId each carry their own flag, so any one of them can be sent
        ''' while the others are left out.
        ''' </summary>
        Public Property MakeId() As Integer
            Get
                Return Me.makeIdField
            End Get
            Set
                Me.makeIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property MakeIdSpecified() As Boolean
            Get
                Return Me.makeIdFieldSpecified
            End Get
            Set
                Me.makeIdFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property MessageToStore() As String
            Get
                Return Me.messageToStoreField
            End Get
            Set
                Me.messageToStoreField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property Model() As String
            Get
                Return Me.modelField
            End Get
            Set
                Me.modelField = value
            End Set
        End Property
        
        Public Property ModelId() As Integer
            Get
                Return Me.modelIdField
            End Get
            Set
                Me.modelIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ModelIdSpecified() As Boolean
            Get
                Return Me.modelIdFieldSpecified
            End Get
            Set
                Me.modelIdFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' PartNumber is nullable, so a missing part number is sent as nil rather than dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property PartNumber() As String
            Get
                Return Me.partNumberField
            End Get
            Set
                Me.partNumberField = value
            End Set
        End Property
        
        Public Property PerCarQty() As Integer
            Get
                Return Me.perCarQtyField
            End Get
            Set
                Me.perCarQtyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property PerCarQtySpecified() As Boolean
            Get
                Return Me.perCarQtyFieldSpecified
            End Get
            Set
                Me.perCarQtyFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' For example, Quantity = 2.5 with QuantitySpecified True writes a 2.5 quantity element.
        ''' With the flag False, nothing is written even though the value is 2.5.
        ''' </summary>
        Public Property Quantity() As Decimal
            Get
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property QuantitySpecified() As Boolean
            Get
                Return Me.quantityFieldSpecified
            End Get
            Set
                Me.quantityFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' StoreId pairs with StoreIdSpecified, and a 0 read back with the flag False means the
        ''' element was absent.
        ''' </summary>
        Public Property StoreId() As Integer
            Get
                Return Me.storeIdField
            End Get
            Set
                Me.storeIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property StoreIdSpecified() As Boolean
            Get
                Return Me.storeIdFieldSpecified
            End Get
            Set
                Me.storeIdFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' StoreOnHandQty is a Decimal with its own flag, like DCQty.
        ''' </summary>
        Public Property StoreOnHandQty() As Decimal
            Get
                Return Me.storeOnHandQtyField
            End Get
            Set
                Me.storeOnHandQtyField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property StoreOnHandQtySpecified() As Boolean
            Get
                Return Me.storeOnHandQtyFieldSpecified
            End Get
            Set
                Me.storeOnHandQtyFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' TypeId follows the same Specified rule as the other id fields.
        ''' </summary>
        Public Property TypeId() As Integer
            Get
                Return Me.typeIdField
            End Get
            Set
                Me.typeIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property TypeIdSpecified() As Boolean
            Get
                Return Me.typeIdFieldSpecified
            End Get
            Set
                Me.typeIdFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' VehicleType is the text beside TypeId and is sent as nil when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property VehicleType() As String
            Get
                Return Me.vehicleTypeField
            End Get
            Set
                Me.vehicleTypeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Year is a plain Integer. Year = 0 with YearSpecified True sends 0, while the flag False
        ''' sends no Year.
        ''' </summary>
        Public Property Year() As Integer
            Get
                Return Me.yearField
            End Get
            Set
                Me.yearField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property YearSpecified() As Boolean
            Get
                Return Me.yearFieldSpecified
            End Get
            Set
                Me.yearFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' This type sits in a different XML namespace from CartItem. Each type's attribute must keep
    ''' its own namespace, or deserializing yields empty members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5485"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/UAPServiceLayer.Services")>  _
    Public Class CartItemsDTO
        
        ''' <summary>
        ''' The array can be Nothing or empty, and callers need to tell the two apart.
        ''' </summary>
        Private cartItemsField() As CartItem
        
        ''' <summary>
        ''' Status is paired with a flag like the CartItem value fields. Its codes are whatever the
        ''' service sends, and this type attaches no meaning to them.
        ''' </summary>
        Private statusField As Integer
        
        Private statusFieldSpecified As Boolean
        
        Private statusMessageField As String
        
        ''' <summary>
        ''' XmlArray IsNullable writes a Nothing array as a nil element, and an empty array as an
        ''' empty wrapper with no items. XmlArrayItem puts each item in CartItem's namespace, so the
        ''' item elements match that type.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute([Namespace]:="http://schemas.datacontract.org/2004/07/UAPServiceLayerManagement"),  _
         System.Xml.Serialization.XmlArrayAttribute(IsNullable:=true)>  _
        Public Property CartItems() As CartItem()
            Get
                Return Me.cartItemsField
            End Get
            Set
                Me.cartItemsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Status reads 0 both when the service sends 0 and when the element is missing.
        ''' StatusSpecified tells which.
        ''' </summary>
        Public Property Status() As Integer
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property StatusSpecified() As Boolean
            Get
                Return Me.statusFieldSpecified
            End Get
            Set
                Me.statusFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' StatusMessage is nullable, so a missing message comes back as Nothing rather than an
        ''' empty string.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property StatusMessage() As String
            Get
                Return Me.statusMessageField
            End Get
            Set
                Me.statusMessageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' This delegate is distinct from the like-named one in CyviFen.SOLDEMEXPunchout, because its
    ''' argument type is this namespace's AddStoreCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub AddStoreCompletedEventHandler(ByVal sender As Object, ByVal e As AddStoreCompletedEventArgs)
    
    ''' <summary>
    ''' Carries the outcome of an asynchronous AddStore call to a handler of the delegate above.
    ''' Error, Cancelled and UserState come from the AsyncCompletedEventArgs base.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddStoreCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the values the call returned in order: the result first and its Specified flag
        ''' second. The array is stored as given, not copied.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly builds these arguments. The
        ''' base class keeps the exception, the cancel flag and the caller's state object.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property AddStoreResult() As Integer
            Get
                ' RaiseExceptionIfNecessary throws InvalidOperationException if the call was
                ' cancelled, and TargetInvocationException wrapping Error if it failed. Reading
                ' the result of a failed call therefore throws instead of returning a default.
                Me.RaiseExceptionIfNecessary
                ' Under Option Strict Off, CType turns a Nothing element into 0. A missing value
                ' and a real 0 look the same here, so AddStoreResultSpecified is what tells them
                ' apart.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        ''' <summary>
        ''' The second array element is the Specified flag for the result. It works like the
        ''' Specified properties of CartItem: False means the reply carried no result value.
        ''' </summary>
        Public ReadOnly Property AddStoreResultSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handlers for RemoveStore must take this namespace's RemoveStoreCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub RemoveStoreCompletedEventHandler(ByVal sender As Object, ByVal e As RemoveStoreCompletedEventArgs)
    
    ''' <summary>
    ''' Has the same shape as AddStoreCompletedEventArgs: the result at index 0 and its Specified
    ''' flag at index 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RemoveStoreCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws first if the call failed or was cancelled. Otherwise it casts element 0 to
        ''' Integer, giving 0 when that element is Nothing.
        ''' </summary>
        Public ReadOnly Property RemoveStoreResult() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        ''' <summary>
        ''' Reads element 1, so the array must hold at least two values. A shorter array raises
        ''' IndexOutOfRangeException here.
        ''' </summary>
        Public ReadOnly Property RemoveStoreResultSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handlers for RemoveAllStoresForUser bind to this delegate type only.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub RemoveAllStoresForUserCompletedEventHandler(ByVal sender As Object, ByVal e As RemoveAllStoresForUserCompletedEventArgs)
    
    ''' <summary>
    ''' Has the same two-element result layout as RemoveStoreCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RemoveAllStoresForUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws first if the call failed or was cancelled, then casts element 0 to Integer.
        ''' </summary>
        Public ReadOnly Property RemoveAllStoresForUserResult() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        ''' <summary>
        ''' A False value means the reply carried no RemoveAllStoresForUserResult, even though that
        ''' property still reads as an Integer.
        ''' </summary>
        Public ReadOnly Property RemoveAllStoresForUserResultSpecified() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handlers for AddUser receive AddUserCompletedEventArgs from this namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub AddUserCompletedEventHandler(ByVal sender As Object, ByVal e As AddUserCompletedEventArgs)
    
    ''' <summary>
    ''' Its result is a String, which can be Nothing by itself, so this type holds no Specified flag
    ''' and reads only element 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws first if the call failed or was cancelled. A Nothing element comes back as
        ''' Nothing, not as an empty string.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handlers for GetUserAndStores bind to this delegate type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub GetUserAndStoresCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserAndStoresCompletedEventArgs)
    
    ''' <summary>
    ''' Wraps a single UserAndStoresDTO result at index 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUserAndStoresCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws first if the call failed or was cancelled. CType passes Nothing through and
        ''' throws InvalidCastException if element 0 holds some other type.
        ''' </summary>
        Public ReadOnly Property Result() As UserAndStoresDTO
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),UserAndStoresDTO)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handlers for CreateCart bind to this delegate type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub CreateCartCompletedEventHandler(ByVal sender As Object, ByVal e As CreateCartCompletedEventArgs)
    
    ''' <summary>
    ''' Wraps a single String result at index 0, with no Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateCartCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws first if the call failed or was cancelled, then returns element 0 as a String,
        ''' which may be Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handlers for GetCart bind to this delegate type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
    Public Delegate Sub GetCartCompletedEventHandler(ByVal sender As Object, ByVal e As GetCartCompletedEventArgs)
    
    ''' <summary>
    ''' Carries the cart read back by GetCart. Its result is the CartItemsDTO described above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCartCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws first if the call failed or was cancelled. Callers should then check Result for
        ''' Nothing before reading its members.
        ''' </summary>
        Public ReadOnly Property Result() As CartItemsDTO
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast gives back the same CartItemsDTO object the array holds, not a copy of
                ' it.
                Return CType(Me.results(0),CartItemsDTO)
            End Get
        End Property
    End Class
    
End Namespace
