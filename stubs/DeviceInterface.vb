' Stand-in for ASCOM.DeviceInterface: only the equatorial systems that the program reads.
Namespace ASCOM.DeviceInterface

    Public Enum EquatorialCoordinateType
        equTopocentric
        equJ2000
    End Enum

End Namespace
