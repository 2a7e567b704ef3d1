''' <summary>
''' Holds the inputs of a request exposed to COM through the ComClass attribute: an optional
''' resolved vehicle, a vehicle description kept as plain strings, and the name of a starting tab.
''' The constructor creates only the VehicleParam, so vehicleInformation and initialTab stay Nothing
''' until a caller assigns them, and no property checks or converts what it stores.
''' </summary>
<ComClass()> _
Public Class COMIntentRequest

    ''' <summary>
    ''' Uses the resolver type nested in COMTransferResponse, so a resolved vehicle taken from a
    ''' response can be assigned here directly without conversion.
    ''' </summary>
    Private m_vehicleInformation As COMTransferResponse.VehicleResolver
    Private m_vehicle As VehicleParam
    Private m_initialTab As String

#Region "Property Methods"
    Public Property vehicleInformation As COMTransferResponse.VehicleResolver
        Get
            Return Me.m_vehicleInformation
        End Get
        Set(value As COMTransferResponse.VehicleResolver)
            ' Stores the reference as given, so later changes made through the caller's object
            ' also show up through this property.
            m_vehicleInformation = value
        End Set
    End Property
    Public Property vehicle As VehicleParam
        Get
            Return Me.m_vehicle
        End Get
        Set(value As VehicleParam)
            Me.m_vehicle = value
        End Set
    End Property
    Public Property initialTab As String
        Get
            Return Me.m_initialTab
        End Get
        Set(value As String)
            Me.m_initialTab = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Because the VehicleParam exists up front, a caller can write request.vehicle.make on a fresh
    ''' object without a null check. Assigning Nothing to vehicle later removes that guarantee.
    ''' </summary>
    Public Sub New()
        Me.vehicle = New VehicleParam
    End Sub

    ''' <summary>
    ''' Each field is Nothing until set. Year and odometerUnit are strings as well, so no format or
    ''' range is checked here and any parsing is left to whoever reads them.
    ''' </summary>
    Public Class VehicleParam
        Private m_year As String
        Private m_make As String
        Private m_model As String
        Private m_engine As String
        Private m_subModel As String
        Private m_odometerUnit As String
        Private m_vin As String

        Public Sub New()
        End Sub
        Public Property year As String
            Get
                Return Me.m_year
            End Get
            Set(value As String)
                Me.m_year = value
            End Set
        End Property
        Public Property make As String
            Get
                Return Me.m_make
            End Get
            Set(value As String)
                Me.m_make = value
            End Set
        End Property
        Public Property model As String
            Get
                Return Me.m_model
            End Get
            Set(value As String)
                Me.m_model = value
            End Set
        End Property
        Public Property engine As String
            Get
                Return Me.m_engine
            End Get
            Set(value As String)
                Me.m_engine = value
            End Set
        End Property
        Public Property subModel As String
            Get
                Return Me.m_subModel
            End Get
            Set(value As String)
                Me.m_subModel = value
            End Set
        End Property
        Public Property odometerUnit As String
            Get
                Return Me.m_odometerUnit
            End Get
            Set(value As String)
                Me.m_odometerUnit = value
            End Set
        End Property
        Public Property vin As String
            Get
                Return Me.m_vin
            End Get
            Set(value As String)
                Me.m_vin = value
            End Set
        End Property
    End Class
End Class
