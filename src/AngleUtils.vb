''' <summary>
''' Normalizes and compares angles in degrees, plus one hour-angle function in hours.
''' unwrap_angle_and_limit removes up to three whole turns and then folds the angle into -180 to 180
''' through limit180. ReciprocalAngle and DeltaAnglePos both normalize their inputs through it
''' first. The class holds no state, so its functions can be called in any order on any instance.
''' </summary>
Public Class AngleUtils

    Sub New()

    End Sub

    Function unwrap_angle(ByVal InputAngle As Double) As Double
        Dim x As Double
        x = InputAngle
        ' Each test checks the original input, so at most three turns are removed; 800 becomes 80,
        ' but 1500 only drops to 420.
        If InputAngle >= 360 * 3 Then x = x - 360
        If InputAngle >= 360 * 2 Then x = x - 360
        If InputAngle >= 360 Then x = x - 360
        If InputAngle <= -360 * 3 Then x = x + 360
        If InputAngle <= -360 * 2 Then x = x + 360
        If InputAngle <= -360 Then x = x + 360
        Return x
    End Function

    Function calc_cw_delta(ByVal theta_end As Double, ByVal theta_start As Double) As Double
        Dim dx As Double
        dx = theta_end - theta_start
        ' A negative difference wraps once, so end 10 and start 350 give -340 + 360 = 20.
        If dx < 0 Then dx = 360 + dx
        Return dx
    End Function

    '.....Limit Angle Range (R) to -180 to +180 deg span.....
    Public Function limit180(ByVal x As Double) As Double
        Dim r As Double
        r = x
        ' Only one 360 shift is applied, so 200 gives -160 and 540 gives 180.
        If x > 180 Then r = x - 360
        If x < -180 Then r = 360 + x
        Return r
    End Function

    Function unwrap_angle_and_limit(ByVal InputAngle As Double) As Double
        Dim x As Double
        x = InputAngle
        If InputAngle >= 360 * 3 Then x = x - 360
        If InputAngle >= 360 * 2 Then x = x - 360
        If InputAngle >= 360 Then x = x - 360
        If InputAngle <= -360 * 3 Then x = x + 360
        If InputAngle <= -360 * 2 Then x = x + 360
        If InputAngle <= -360 Then x = x + 360
        Dim y As Double
        y = limit180(x)
        Return y
    End Function

    Function ReciprocalAngle(ByVal X As Double) As Double

        Dim y As Double = unwrap_angle_and_limit(X)

        Dim ans As Double
        ' For example, 30 gives -150, -90 gives 90, and 0 gives -180.
        If 0 <= y Then
            ans = y - 180
        Else
            ans = 180 + y
        End If

        Return ans
    End Function

    Function GetLocalHA(myRA As Double, myLST As Double) As Double
        ' if my ha>12 hours then subtract 24 hours
        ' if my ha < -12 then add 24 hours
        Dim x As Double = myLST - myRA
        ' For example, LST 1 and RA 23 give -22 + 24 = 2 hours.
        If x < -12 Then
            x = x + 24
        ElseIf x > 12 Then
            x = x - 24
        End If
        Return x
    End Function

    Function DeltaAnglePos(StartAngle As Double, EndAngle As Double) As Double

        'returns the angle you need to go from angle a to angle b when directions don't matter
        Dim y As Double = 0
        Dim theta_start As Double
        Dim theta_stop As Double

        theta_start = unwrap_angle_and_limit(StartAngle)
        theta_stop = unwrap_angle_and_limit(EndAngle)
        If (theta_start >= 0 And theta_stop >= 0) Or (theta_start <= 0 And theta_stop <= 0) Then y = theta_stop - theta_start

        ' Start 170 and end -170 give 190 - 170 = 20.
        If (theta_start > 0 And theta_stop < 0) Then y = (theta_stop + 360) - theta_start
        If (theta_start < 0 And theta_stop > 0) Then y = (theta_stop) - (theta_start + 360)

        y = unwrap_angle_and_limit(y)
        ' This shift puts the result in 0 to 360.
        If y < 0 Then y = 360 + y
        Return y

    End Function

    Function zenith_dist_deg(Elevation As Double) As Double
        Dim x As Double
        x = (90 - Elevation)
        ' Elevation 100 clamps to 0.
        If x < 0 Then x = 0
        If x > 180 Then x = 180
        Return x
    End Function

End Class
