' Stand-in for ASCOM.Utilities: a chooser that knows the one telescope driver installed here,
' the simulated mount of the DriverAccess stand-in. It shows no dialog.
Namespace ASCOM.Utilities

    Public Class Chooser
        Public Property DeviceType As String

        ''' <summary>
        ''' Returns the id of the driver chosen for DeviceType; empty when none of that type is
        ''' installed.
        ''' </summary>
        Public Function Choose(ByVal currentId As String) As String
            If DeviceType = "Telescope" Then Return ASCOM.DriverAccess.Telescope.DriverId
            Return ""
        End Function
    End Class

End Namespace
