''' <summary>
''' Models the data of a transfer response exposed to COM: one resolved vehicle plus four
''' Microsoft.VisualBasic Collection lists for parts, labor, maintenance and fluids. The constructor
''' builds the whole resolver chain and all four lists, so a new response can be filled in without
''' null checks. The nested classes are containers of strings. Apart from their typed item and
''' qualifiers properties, they connect only through untyped Collections. A caller therefore creates
''' a row object, fills it, and adds it to the list where it belongs. Nothing here checks which kind
''' of object goes into which list.
''' </summary>
<ComClass()> _
Public Class COMTransferResponse

    Private m_vehicleresolver As VehicleResolver
    ''' <summary>
    ''' Microsoft.VisualBasic.Collection is 1-based and untyped. Adding an item under a key that is
    ''' already present throws an ArgumentException, so any keys callers use must be unique within
    ''' each list.
    ''' </summary>
    Private m_parts As Collection
    Private m_labor As Collection
    Private m_maintenance As Collection
    Private m_fluids As Collection

    ''' <summary>
    ''' Creates all four lists and the resolver here. A fresh response can therefore be read as
    ''' empty lists rather than Nothing, for example parts.Count returns 0.
    ''' </summary>
    Public Sub New()
        Me.m_parts = New Collection
        Me.m_labor = New Collection
        Me.m_maintenance = New Collection
        Me.m_fluids = New Collection
        ' Constructing VehicleResolver in turn constructs veh_resolver and veh_qualifiers. As a
        ' result, resolvedvehicle.vehicleInformation.qualifiers.year can be assigned right after
        ' New without any intermediate object being Nothing.
        Me.m_vehicleresolver = New COMTransferResponse.VehicleResolver
    End Sub

#Region "Property"
    ''' <summary>
    ''' Stores whatever reference is passed, including Nothing. After that, chained access such as
    ''' resolvedvehicle.vehicleInformation fails with a NullReferenceException.
    ''' </summary>
    Public Property resolvedvehicle() As VehicleResolver
        Get
            Return Me.m_vehicleresolver
        End Get
        Set(ByVal value As VehicleResolver)
            Me.m_vehicleresolver = value
        End Set
    End Property
    ''' <summary>
    ''' The property is typed As Object, but the backing field is a Collection. Reading it returns
    ''' the Collection itself, so items added through the returned object land in this response's
    ''' list.
    ''' </summary>
    Public Property parts As Object
        Get
            Return Me.m_parts
        End Get
        Set(value As Object)
            ' Assigning Object to a Collection field relies on implicit conversion. A value that
            ' is neither a Collection nor Nothing throws an InvalidCastException here at run time.
            ' The same rule applies to the labor, maintenance and fluids setters.
            Me.m_parts = value
        End Set
    End Property
    Public Property labor As Object
        Get
            Return Me.m_labor
        End Get
        Set(value As Object)
            Me.m_labor = value
        End Set
    End Property
    ''' <summary>
    ''' The list is created empty by the constructor. Unlike the other lists, its row type
    ''' MaintenanceType does not create its own inner collections.
    ''' </summary>
    Public Property maintenance As Object
        Get
            Return Me.m_maintenance
        End Get
        Set(value As Object)
            Me.m_maintenance = value
        End Set
    End Property
    Public Property fluids As Object
        Get
            Return Me.m_fluids
        End Get
        Set(value As Object)
            Me.m_fluids = value
        End Set
    End Property
#End Region

#Region "VEHICLERESOLVER CLASS"

    ''' <summary>
    ''' Wraps a single veh_resolver. This extra layer is why vehicle data is reached as
    ''' resolvedvehicle.vehicleInformation.vin rather than directly on the resolver.
    ''' </summary>
    Public Class VehicleResolver
        Private m_VehicleInformation As veh_resolver

        ''' <summary>
        ''' Eager construction keeps the chain non-null from the start. Only the string fields at
        ''' the end of the chain begin as Nothing.
        ''' </summary>
        Public Sub New()
            Me.m_VehicleInformation = New veh_resolver
        End Sub
        Public Property vehicleInformation() As veh_resolver
            Get
                Return Me.m_VehicleInformation
            End Get
            Set(ByVal value As veh_resolver)
                Me.m_VehicleInformation = value
            End Set
        End Property

        ''' <summary>
        ''' Pairs a VIN with a set of qualifiers. Both are kept as given, and the code never checks
        ''' whether the VIN and the qualifiers describe the same vehicle.
        ''' </summary>
        Public Class veh_resolver
            Private m_vin As String
            Private m_qualifiers As veh_qualifiers

            ''' <summary>
            ''' Creates the qualifiers object so its fields can be set at once. The vin field is
            ''' left as Nothing.
            ''' </summary>
            Public Sub New()
                Me.m_qualifiers = New veh_qualifiers
            End Sub
            Public Property vin() As String
                Get
                    Return Me.m_vin
                End Get
                Set(ByVal value As String)
                    Me.m_vin = value
                End Set
            End Property
            Public Property qualifiers() As veh_qualifiers
                Get
                    Return Me.m_qualifiers
                End Get
                Set(ByVal value As veh_qualifiers)
                    Me.m_qualifiers = value
                End Set
            End Property
        End Class
        ''' <summary>
        ''' Holds year, make, model, subModel, engine and fuelType, all as strings that start as
        ''' Nothing. A year is therefore stored as text, for example "2015", and is never parsed
        ''' here.
        ''' </summary>
        Public Class veh_qualifiers
            Private m_year As String
            Private m_make As String
            Private m_model As String
            Private m_subModel As String
            Private m_engine As String
            Private m_fuelType As String

            Public Sub New()

            End Sub
            Public Property year() As String
                Get
                    Return Me.m_year
                End Get
                Set(ByVal value As String)
                    Me.m_year = value
                End Set
            End Property
            Public Property make() As String
                Get
                    Return Me.m_make
                End Get
                Set(ByVal value As String)
                    Me.m_make = value
                End Set
            End Property
            Public Property model() As String
                Get
                    Return Me.m_model
                End Get
                Set(ByVal value As String)
                    Me.m_model = value
                End Set
            End Property
            Public Property subModel() As String
                Get
                    Return Me.m_subModel
                End Get
                Set(ByVal value As String)
                    Me.m_subModel = value
                End Set
            End Property
            Public Property engine() As String
                Get
                    Return Me.m_engine
                End Get
                Set(ByVal value As String)
                    Me.m_engine = value
                End Set
            End Property
            ''' <summary>
            ''' FuelType appears only on these qualifiers. The request-side VehicleParam has no
            ''' matching field, while that class has odometerUnit, which these qualifiers lack.
            ''' </summary>
            Public Property fuelType() As String
                Get
                    Return Me.m_fuelType
                End Get
                Set(ByVal value As String)
                    Me.m_fuelType = value
                End Set
            End Property
        End Class
    End Class

#End Region

#Region "PARTS CLASS"

    ''' <summary>
    ''' Container for a parts list, with two Collections: level and data. The code fixes no item
    ''' type for either. PartData is the row type declared beside it, but it is added only by
    ''' callers.
    ''' </summary>
    Public Class PartType
        Private m_level As Collection
        Private m_data As Collection

        ''' <summary>
        ''' Setter rules match the response lists: the value must be a Collection or Nothing,
        ''' otherwise the implicit conversion throws an InvalidCastException.
        ''' </summary>
        Public Property level As Object
            Get
                Return Me.m_level
            End Get
            Set(value As Object)
                Me.m_level = value
            End Set
        End Property
        Public Property data As Object
            Get
                Return Me.m_data
            End Get
            Set(value As Object)
                Me.m_data = value
            End Set
        End Property

        ''' <summary>
        ''' Both collections exist after New, so callers can Add to level and data right away.
        ''' </summary>
        Public Sub New()
            Me.m_level = New Collection
            Me.m_data = New Collection
        End Sub

        ''' <summary>
        ''' One part entry: name and note as text, a single PartItem, and its own levels Collection.
        ''' The constructor creates levels but not item, so item stays Nothing until one is
        ''' assigned.
        ''' </summary>
        Public Class PartData
            Private m_name As String
            Private m_note As String
            Private m_item As PartItem
            Private m_levels As Collection

            Public Property name As String
                Get
                    Return Me.m_name
                End Get
                Set(value As String)
                    Me.m_name = value
                End Set
            End Property
            Public Property note As String
                Get
                    Return Me.m_note
                End Get
                Set(value As String)
                    Me.m_note = value
                End Set
            End Property
            ''' <summary>
            ''' Holds one PartItem by reference. Reading item.partNo on a PartData whose item was
            ''' never set throws a NullReferenceException.
            ''' </summary>
            Public Property item As PartItem
                Get
                    Return Me.m_item
                End Get
                Set(value As PartItem)
                    Me.m_item = value
                End Set
            End Property
            Public Property levels As Object
                Get
                    Return Me.m_levels
                End Get
                Set(value As Object)
                    Me.m_levels = value
                End Set
            End Property

            Public Sub New()
                Me.m_levels = New Collection
            End Sub
        End Class
        ''' <summary>
        ''' Every field is a string that starts as Nothing. Price and priceCdn are stored as text,
        ''' for example "12.50", so any arithmetic or currency handling must parse them first.
        ''' </summary>
        Public Class PartItem
            Private m_application As String
            Private m_partNo As String
            Private m_price As String
            Private m_priceCdn As String
            Private m_callOut As String
            Private m_graphicId As String
            Private m_note As String

            Public Sub New()

            End Sub
            Public Property application As String
                Get
                    Return Me.m_application
                End Get
                Set(value As String)
                    Me.m_application = value
                End Set
            End Property
            Public Property partNo As String
                Get
                    Return Me.m_partNo
                End Get
                Set(value As String)
                    Me.m_partNo = value
                End Set
            End Property
            Public Property price As String
                Get
                    Return Me.m_price
                End Get
                Set(value As String)
                    Me.m_price = value
                End Set
            End Property
            Public Property priceCdn As String
                Get
                    Return Me.m_priceCdn
                End Get
                Set(value As String)
                    Me.m_priceCdn = value
                End Set
            End Property
            Public Property callOut As String
                Get
                    Return Me.m_callOut
                End Get
                Set(value As String)
                    Me.m_callOut = value
                End Set
            End Property
            ''' <summary>
            ''' The value is kept as text, and nothing here validates it against any other field.
            ''' </summary>
            Public Property graphicId As String
                Get
                    Return Me.m_graphicId
                End Get
                Set(value As String)
                    Me.m_graphicId = value
                End Set
            End Property
            Public Property note As String
                Get
                    Return Me.m_note
                End Get
                Set(value As String)
                    Me.m_note = value
                End Set
            End Property
        End Class

    End Class

#End Region

#Region "LABOR CLASS"

    ''' <summary>
    ''' Same shape as PartType: level and data Collections created in the constructor, with
    ''' LaborData declared as the matching row type.
    ''' </summary>
    Public Class LaborType
        Private m_level As Collection
        Private m_data As Collection

        Public Property level As Object
            Get
                Return Me.m_level
            End Get
            Set(value As Object)
                Me.m_level = value
            End Set
        End Property
        Public Property data As Object
            Get
                Return Me.m_data
            End Get
            Set(value As Object)
                Me.m_data = value
            End Set
        End Property

        ''' <summary>
        ''' Creates both collections up front, as PartType does. MaintenanceType is the type that
        ''' does not.
        ''' </summary>
        Public Sub New()
            Me.m_level = New Collection
            Me.m_data = New Collection
        End Sub

        ''' <summary>
        ''' Extends the part-style row with operation and type strings. Like PartData, it creates
        ''' levels in its constructor but leaves item as Nothing.
        ''' </summary>
        Public Class LaborData
            Private m_name As String
            Private m_note As String
            Private m_operation As String
            Private m_type As String
            Private m_item As LaborItem
            Private m_levels As Collection

            Public Property name As String
                Get
                    Return Me.m_name
                End Get
                Set(value As String)
                    Me.m_name = value
                End Set
            End Property
            Public Property note As String
                Get
                    Return Me.m_note
                End Get
                Set(value As String)
                    Me.m_note = value
                End Set
            End Property
            Public Property operation As String
                Get
                    Return Me.m_operation
                End Get
                Set(value As String)
                    Me.m_operation = value
                End Set
            End Property
            ''' <summary>
            ''' A property named type is legal here because Visual Basic resolves it as a member
            ''' name. Code in this class that needs the keyword Type is unaffected.
            ''' </summary>
            Public Property type As String
                Get
                    Return Me.m_type
                End Get
                Set(value As String)
                    Me.m_type = value
                End Set
            End Property
            Public Property item As LaborItem
                Get
                    Return Me.m_item
                End Get
                Set(value As LaborItem)
                    Me.m_item = value
                End Set
            End Property
            Public Property levels As Object
                Get
                    Return Me.m_levels
                End Get
                Set(value As Object)
                    Me.m_levels = value
                End Set
            End Property

            Public Sub New()
                Me.m_levels = New Collection
            End Sub
        End Class
        ''' <summary>
        ''' Labor values stay as strings, for example laborTime "1.5". Parsing, units and rounding
        ''' are left to the reader. MaintenanceItem inherits every field of this class.
        ''' </summary>
        Public Class LaborItem
            Private m_application As String
            Private m_laborTime As String
            Private m_warrTime As String
            Private m_skill As String
            Private m_note As String

            Public Sub New()

            End Sub
            Public Property application As String
                Get
                    Return Me.m_application
                End Get
                Set(value As String)
                    Me.m_application = value
                End Set
            End Property
            ''' <summary>
            ''' Held as text alongside warrTime. Nothing here relates the two values or checks that
            ''' either one is numeric.
            ''' </summary>
            Public Property laborTime As String
                Get
                    Return Me.m_laborTime
                End Get
                Set(value As String)
                    Me.m_laborTime = value
                End Set
            End Property
            Public Property warrTime As String
                Get
                    Return Me.m_warrTime
                End Get
                Set(value As String)
                    Me.m_warrTime = value
                End Set
            End Property
            Public Property skill As String
                Get
                    Return Me.m_skill
                End Get
                Set(value As String)
                    Me.m_skill = value
                End Set
            End Property
            Public Property note As String
                Get
                    Return Me.m_note
                End Get
                Set(value As String)
                    Me.m_note = value
                End Set
            End Property
        End Class

    End Class

#End Region

#Region "MAINTENANCE CLASS"
    ''' <summary>
    ''' Container for maintenance data with level and data properties. Unlike PartType, LaborType
    ''' and FluidType, its constructor creates neither Collection, so both are Nothing until a
    ''' caller assigns them.
    ''' </summary>
    Public Class MaintenanceType
        Private m_level As Collection
        Private m_data As Collection

        ''' <summary>
        ''' The empty constructor means data.Add on a new MaintenanceType throws a
        ''' NullReferenceException unless a Collection is first assigned through the data or level
        ''' property.
        ''' </summary>
        Public Sub New()

        End Sub
        Public Property level As Object
            Get
                Return Me.m_level
            End Get
            Set(value As Object)
                Me.m_level = value
            End Set
        End Property
        Public Property data As Object
            Get
                Return Me.m_data
            End Get
            Set(value As Object)
                Me.m_data = value
            End Set
        End Property

        ''' <summary>
        ''' Groups two lists, labor and notes, both created in the constructor. The code does not
        ''' restrict what either list holds.
        ''' </summary>
        Public Class MaintenanceData
            Private m_labor As Collection
            Private m_notes As Collection

            Public Property labor As Object
                Get
                    Return Me.m_labor
                End Get
                Set(value As Object)
                    Me.m_labor = value
                End Set
            End Property
            Public Property notes As Object
                Get
                    Return Me.m_notes
                End Get
                Set(value As Object)
                    Me.m_notes = value
                End Set
            End Property

            Public Sub New()
                Me.m_notes = New Collection
                Me.m_labor = New Collection
            End Sub
        End Class
        ''' <summary>
        ''' One note block: a heading, a type, and two Collections, lines and levels, both created
        ''' in the constructor so entries can be added at once.
        ''' </summary>
        Public Class MaintenanceNote
            Private m_heading As String
            Private m_lines As Collection
            Private m_type As String
            Private m_levels As Collection

            Public Sub New()
                Me.m_levels = New Collection
                Me.m_lines = New Collection
            End Sub
            Public Property heading As String
                Get
                    Return Me.m_heading
                End Get
                Set(value As String)
                    Me.m_heading = value
                End Set
            End Property
            ''' <summary>
            ''' Returns the live Collection, so adding to it changes this note. Setting it follows
            ''' the usual rule that the value must be a Collection or Nothing.
            ''' </summary>
            Public Property lines As Object
                Get
                    Return Me.m_lines
                End Get
                Set(value As Object)
                    Me.m_lines = value
                End Set
            End Property
            Public Property type As String
                Get
                    Return Me.m_type
                End Get
                Set(value As String)
                    Me.m_type = value
                End Set
            End Property
            Public Property levels As Object
                Get
                    Return Me.m_levels
                End Get
                Set(value As Object)
                    Me.m_levels = value
                End Set
            End Property
        End Class
        ''' <summary>
        ''' One maintenance line with four strings and a maintComponents Collection. Only that
        ''' Collection is created in the constructor, and the strings start as Nothing.
        ''' </summary>
        Public Class MaintenanceLine
            Private m_nMvcq As String
            Private m_name As String
            Private m_operation As String
            Private m_note As String
            ''' <summary>
            ''' An untyped list. The code does not fix the type of the components stored in it.
            ''' </summary>
            Private m_maintComponents As Collection

            Public Sub New()
                Me.m_maintComponents = New Collection
            End Sub
            Public Property nMvcq As String
                Get
                    Return Me.m_nMvcq
                End Get
                Set(value As String)
                    Me.m_nMvcq = value
                End Set
            End Property
            Public Property name As String
                Get
                    Return Me.m_name
                End Get
                Set(value As String)
                    Me.m_name = value
                End Set
            End Property
            Public Property operation As String
                Get
                    Return Me.m_operation
                End Get
                Set(value As String)
                    Me.m_operation = value
                End Set
            End Property
            Public Property note As String
                Get
                    Return Me.m_note
                End Get
                Set(value As String)
                    Me.m_note = value
                End Set
            End Property
            Public Property maintComponents As Object
                Get
                    Return Me.m_maintComponents
                End Get
                Set(value As Object)
                    Me.m_maintComponents = value
                End Set
            End Property
        End Class
        ''' <summary>
        ''' Because it derives from LaborItem, a MaintenanceItem can be passed wherever a LaborItem
        ''' is expected. Its application, laborTime, warrTime, skill and note come from the base
        ''' class.
        ''' </summary>
        Public Class MaintenanceItem
            Inherits LaborType.LaborItem 'Maintenance is similar to labor but with additional fields
            ''' <summary>
            ''' This shadows nothing in LaborItem, since the base class has no type member.
            ''' LaborData.type is a separate property on an unrelated class.
            ''' </summary>
            Private m_type As String
            Private m_levels As Collection

            ''' <summary>
            ''' Visual Basic first runs the empty LaborItem constructor implicitly, then this one
            ''' creates levels. The inherited strings therefore start as Nothing.
            ''' </summary>
            Public Sub New()
                Me.m_levels = New Collection
            End Sub
            Public Property type As String
                Get
                    Return Me.m_type
                End Get
                Set(value As String)
                    Me.m_type = value
                End Set
            End Property
            Public Property levels As Object
                Get
                    Return Me.m_levels
                End Get
                Set(value As Object)
                    Me.m_levels = value
                End Set
            End Property
        End Class
    End Class

#End Region

#Region "FLUID CLASS"

    ''' <summary>
    ''' Same level and data layout as PartType, with both Collections created in the constructor.
    ''' </summary>
    Public Class FluidType
        Private m_level As Collection
        Private m_data As Collection

        Public Sub New()
            Me.m_level = New Collection
            Me.m_data = New Collection
        End Sub
        Public Property level As Object
            Get
                Return Me.m_level
            End Get
            Set(value As Object)
                Me.m_level = value
            End Set
        End Property
        Public Property data As Object
            Get
                Return Me.m_data
            End Get
            Set(value As Object)
                Me.m_data = value
            End Set
        End Property

        ''' <summary>
        ''' One fluid entry: a name, a FluidItem and a levels Collection. Unlike PartData and
        ''' LaborData, its constructor creates nothing, so both item and levels are Nothing until
        ''' assigned.
        ''' </summary>
        Public Class FluidData
            Private m_name As String
            Private m_item As FluidItem
            Private m_levels As Collection

            ''' <summary>
            ''' Since levels is not created here, levels.Add on a new FluidData throws a
            ''' NullReferenceException until a Collection is assigned.
            ''' </summary>
            Public Sub New()

            End Sub
            Public Property name As String
                Get
                    Return Me.m_name
                End Get
                Set(value As String)
                    Me.m_name = value
                End Set
            End Property
            Public Property item As FluidItem
                Get
                    Return Me.m_item
                End Get
                Set(value As FluidItem)
                    Me.m_item = value
                End Set
            End Property
            Public Property levels As Object
                Get
                    Return Me.m_levels
                End Get
                Set(value As Object)
                    Me.m_levels = value
                End Set
            End Property
        End Class
        ''' <summary>
        ''' Capacity is held twice, as standardVolume with standardUnit and as metricVolume with
        ''' metricUnit, all as strings. No conversion links the two pairs, so they are kept
        ''' consistent only by whoever fills them in.
        ''' </summary>
        Public Class FluidItem
            Private m_application As String
            Private m_nMvcq As String
            ''' <summary>
            ''' Stored as text, for example "5.5". Any arithmetic requires parsing, and its unit
            ''' comes only from the separate standardUnit field.
            ''' </summary>
            Private m_standardVolume As String
            Private m_standardUnit As String
            Private m_metricVolume As String
            Private m_metricUnit As String
            Private m_fluidSpec As String
            Private m_note As String
            Private m_stdHeavy As String

            Public Sub New()

            End Sub
            Public Property application As String
                Get
                    Return Me.m_application
                End Get
                Set(value As String)
                    Me.m_application = value
                End Set
            End Property
            Public Property nMvcq As String
                Get
                    Return Me.m_nMvcq
                End Get
                Set(value As String)
                    Me.m_nMvcq = value
                End Set
            End Property
            Public Property standardVolume As String
                Get
                    Return Me.m_standardVolume
                End Get
                Set(value As String)
                    Me.m_standardVolume = value
                End Set
            End Property
            Public Property standardUnit As String
                Get
                    Return Me.m_standardUnit
                End Get
                Set(value As String)
                    Me.m_standardUnit = value
                End Set
            End Property
            Public Property metricVolume As String
                Get
                    Return Me.m_metricVolume
                End Get
                Set(value As String)
                    Me.m_metricVolume = value
                End Set
            End Property
            Public Property metricUnit As String
                Get
                    Return Me.m_metricUnit
                End Get
                Set(value As String)
                    Me.m_metricUnit = value
                End Set
            End Property
            Public Property fluidSpec As String
                Get
                    Return Me.m_fluidSpec
                End Get
                Set(value As String)
                    Me.m_fluidSpec = value
                End Set
            End Property
            Public Property note As String
                Get
                    Return Me.m_note
                End Get
                Set(value As String)
                    Me.m_note = value
                End Set
            End Property
            ''' <summary>
            ''' One more string that starts as Nothing. Nothing here interprets it or relates it to
            ''' the other fields.
            ''' </summary>
            Public Property stdHeavy As String
                Get
                    Return Me.m_stdHeavy
                End Get
                Set(value As String)
                    Me.m_stdHeavy = value
                End Set
            End Property
        End Class
    End Class
#End Region


End Class
