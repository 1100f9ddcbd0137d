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

        Public Sub New(ByVal id As String)
            If id <> DriverId Then Throw New ArgumentException("No telescope driver is installed as " & id)
        End Sub

        Public Property Connected As Boolean
        Public ReadOnly Property AtPark As Boolean
        Public Property TargetRightAscension As Double
        Public Property TargetDeclination As Double
        Public Property RightAscensionRate As Double
        Public Property DeclinationRate As Double
        Public ReadOnly Property CanSetRightAscensionRate As Boolean = True
        Public ReadOnly Property CanSetDeclinationRate As Boolean = True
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
                Return ASCOM.Astrometry.AstroUtils.AstroUtils.GreenwichSiderealHours(New ASCOM.Astrometry.AstroUtils.AstroUtils().JulianDateUtc)
            End Get
        End Property

        ''' <summary>Starts a slew to the target; the mount arrives SlewSeconds later.</summary>
        Public Sub SlewToTargetAsync()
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
