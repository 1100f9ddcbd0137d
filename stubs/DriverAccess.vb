' Stand-in for ASCOM.DriverAccess: a plain simulated mount in place of a telescope driver and its
' device. It answers only to DriverId, starts at the pole, and holds its place while tracking.
Imports ASCOM.DeviceInterface

Namespace ASCOM.DriverAccess

    Public Class Telescope
        Friend Const DriverId As String = "ASCOM.Simulator.Telescope"
        Private Const SlewSeconds As Double = 3

        Private raHours As Double = 0
        Private decDegrees As Double = 90
        Private slewRA As Double
        Private slewDec As Double
        Private slewEnd As Date = Date.MinValue
        Private slewPending As Boolean
        Private raRate As Double
        Private decRate As Double

        Public Sub New(ByVal id As String)
            If id <> DriverId Then Throw New ArgumentException("No telescope driver is installed as " & id)
        End Sub

        Public Property Connected As Boolean
        Public ReadOnly Property AtPark As Boolean
        Public Property TargetRightAscension As Double
        Public Property TargetDeclination As Double
        ''' <summary>The simulated mount's capabilities; a rate it cannot set is refused, as a driver does.</summary>
        Public Property CanSetRightAscensionRate As Boolean = True
        Public Property CanSetDeclinationRate As Boolean = True

        Public Property RightAscensionRate As Double
            Get
                Return raRate
            End Get
            Set(ByVal value As Double)
                If Not CanSetRightAscensionRate Then Throw New NotImplementedException("RightAscensionRate cannot be set")
                raRate = value
            End Set
        End Property

        Public Property DeclinationRate As Double
            Get
                Return decRate
            End Get
            Set(ByVal value As Double)
                If Not CanSetDeclinationRate Then Throw New NotImplementedException("DeclinationRate cannot be set")
                decRate = value
            End Set
        End Property

        Public ReadOnly Property CanSlewAsync As Boolean = True
        Public ReadOnly Property EquatorialSystem As EquatorialCoordinateType = EquatorialCoordinateType.equTopocentric

        Public Sub Park()
            _AtPark = True
        End Sub

        Public Sub Unpark()
            _AtPark = False
        End Sub

        ''' <summary>Greenwich mean sidereal time of the clock, in hours.</summary>
        Public ReadOnly Property SiderealTime As Double
            Get
                ' Gives Greenwich mean sidereal time, ignoring any site longitude, whereas the
                ' SiderealTime of an ASCOM telescope is the local apparent sidereal time.
                Return ASCOM.Astrometry.AstroUtils.AstroUtils.GreenwichSiderealHours(New ASCOM.Astrometry.AstroUtils.AstroUtils().JulianDateUtc)
            End Get
        End Property

        ''' <summary>Starts a slew to the target; the mount arrives SlewSeconds later.</summary>
        Public Sub SlewToTargetAsync()
            ' Starts a slew even while AtPark is True; an ASCOM telescope refuses
            ' SlewToTargetAsync while parked.
            slewRA = TargetRightAscension
            slewDec = TargetDeclination
            slewEnd = Date.UtcNow.AddSeconds(SlewSeconds)
            slewPending = True
        End Sub

        Public ReadOnly Property Slewing As Boolean
            Get
                Return Date.UtcNow < slewEnd
            End Get
        End Property

        Public ReadOnly Property RightAscension As Double
            Get
                Arrive()
                Return raHours
            End Get
        End Property

        Public ReadOnly Property Declination As Double
            Get
                Arrive()
                Return decDegrees
            End Get
        End Property

        Private Sub Arrive()
            If slewPending AndAlso Not Slewing Then
                raHours = slewRA
                decDegrees = slewDec
                slewPending = False
            End If
        End Sub
    End Class

End Namespace
