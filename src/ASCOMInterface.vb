Imports ASCOM.DeviceInterface
Imports ASCOM.Utilities
Imports System.IO.Ports

''' <summary>
''' Field names differ from the matching class fields (MA_err and ME_err against MA and M_E).
''' ReadInfoFile fills only the class fields.
''' </summary>
Public Structure MountModel
    Public IH As Double
    Public ID As Double
    Public MA_err As Double
    Public ME_err As Double
    Public CH As Double
    Public NP As Double
    Public FO As Double
    Public TF As Double
    Public DAF As Double

End Structure

''' <summary>
''' All flags default to False in a new value.
''' </summary>
Public Structure MountPos
    Public RA As Double
    Public Dec As Double
    Public IsJnow As Boolean
    Public IsRefracted As Boolean
    Public IsModeled As Boolean
End Structure

Public Class DalnebexMountInfo
    Public MountName As String '21 characters max
    Public ObsLat As Double    'Degrees, + is N of Equator
    Public ObsLong As Double  'degrees, + is W of Greenwich
    Public ObsAlt As Double  'meters, set by Position_command
    Public FocalLen As Double  'mm
    Public Aperture As Double    'mm
    ' The following constants need to be accessible to platform 6 or 7 and the drivers
    ' so ideally they could be READ FROM AN INI file common to both.  Right now they're duplicated.
    Public raslewvpgain As Integer
    Public raslewvigain As Integer
    Public raslewppgain As Integer
    Public raguidevpgain As Integer
    Public raguidevigain As Integer
    Public raguideppgain As Integer
    Public decslewvpgain As Integer
    Public decslewvigain As Integer
    Public decslewppgain As Integer
    Public decguidevpgain As Integer
    Public decguidevigain As Integer
    Public decguideppgain As Integer
    ' Mount homing data; go here when closing connection and fix by syncing to default values.
    Public DeltaHA As Double
    Public DeltaDec As Double
    Public HomeDecRawDeg As Double
    Public HomeRARawDeg As Double
    ' Following vbles relate to DalnebexPhase3 and AsyncSocket
    Public MountLocalIPAddr As String
    Public MountLocalPort As Integer
    Public MountRemoteIPAddr As String
    Public MountRemotePort As Integer
    ' Following are used for the 9-term pointing model
    Public IH As Double
    Public ID As Double
    Public M_E As Double
    Public MA As Double
    Public CH As Double
    Public NP As Double
    Public TF As Double
    Public DAF As Double
    Public FO As Double
    Public Prefers_CWT_E As Boolean
    Public MountFault As MountFaults 'Class members that enumerate to drive status codes
    Public RAAxisMode As AxisMode
    Public DecAxisMode As AxisMode

    ''' <summary>
    ''' Codes are implicit, counting from 0 in declaration order (None = 0 through
    ''' MovepairLogicError = 10). Inserting or reordering a member changes every later code. A
    ''' new instance starts at None.
    ''' </summary>
    Public Enum MountFaults As Integer
        None
        UnsafeSlewRejected
        SlewFormatError
        HASlewTooLarge
        AltAzConvertError
        RAWrapLimitReached
        DecWrapLimitReached
        CANDongleInitError
        SlewTargetOutOfRange
        TrackingElevationLimitReached
        MovepairLogicError
    End Enum
    ''' <summary>
    ''' Numbered from 0 like MountFaults, so RAAxisMode and DecAxisMode start as Parked until
    ''' assigned.
    ''' </summary>
    Public Enum AxisMode As Integer
        Parked
        Homed
        Slewing
        Guiding
        Failed
    End Enum
    ' Some generic error checking, triggered from an external dialog to allow user input with feedback.
    Public Shared Function Validate_vpgain(ByVal trial_val As Integer) As Boolean
        Dim rc As Boolean = False
        ' Accepts 1 to 8999. Zero and negative values fail.
        rc = (trial_val > 0) And (trial_val < 9000)
        Return rc
    End Function
    Public Shared Function Validate_vigain(ByVal trial_val As Integer) As Boolean
        Dim rc As Boolean = False
        ' Unlike the other two checks, zero passes here, so the range is 0 to 8999.
        rc = (trial_val >= 0) And (trial_val < 9000)
        Return rc
    End Function
    Public Shared Function Validate_ppgain(ByVal trial_val As Integer) As Boolean
        Dim rc As Boolean = False
        ' Accepts 1 to 59999, a wider range than the other two checks.
        rc = (trial_val > 0) And (trial_val < 60000)
        Return rc
    End Function
    ''' <summary>
    ''' Processes an XML file into a telescope info 
    ''' </summary>
    ''' <param name="fname"></param>
    ''' <remarks></remarks>
    Public Sub ReadInfoFile(ByVal fname As String)
        Dim MyXmlDoc As New System.Xml.XmlDocument

        Dim returnvalue As Boolean = False
        returnvalue = True
        If returnvalue Then
            Dim xmlTR As System.Xml.XmlTextReader = New System.Xml.XmlTextReader(fname)
            ' Stops the reader from fetching external resources such as DTDs or entities named
            ' in the file.
            xmlTR.XmlResolver = Nothing
            Try
                Do While (xmlTR.Read())
                    ' for each element that is found
                    ' insert code to create value and put into the appropriate control fields
                    If xmlTR.NodeType = System.Xml.XmlNodeType.Element Then
                        If xmlTR.Name = "obslat" Then
                            xmlTR.Read()
                            ' Site values go only into text boxes here. ObsLat, ObsLong, ObsAlt
                            ' and MountName on this object are not set by this method.
                            Form1.MyLatitudeTB.Text = xmlTR.Value
                            Dim xn = MyXmlDoc.CreateNode("element", "obslat", "")
                            xn.InnerText = xmlTR.Value
                        End If
                    End If
                    ' for each element that is found
                    ' insert code to create value and put into the appropriate control fields
                    If xmlTR.NodeType = System.Xml.XmlNodeType.Element Then
                        If xmlTR.Name = "obslong" Then
                            xmlTR.Read()
                            Form1.MyLongTB.Text = xmlTR.Value
                        End If
                    End If
                    ' for each element that is found
                    ' insert code to create value and put into the appropriate control fields
                    If xmlTR.NodeType = System.Xml.XmlNodeType.Element Then
                        If xmlTR.Name = "mountname" Then
                            xmlTR.Read()
                            Form1.MountNameLabel.Text = xmlTR.Value
                        End If
                    End If
                    ' for each element that is found
                    ' insert code to create value and put into the appropriate control fields
                    If xmlTR.NodeType = System.Xml.XmlNodeType.Element Then
                        If xmlTR.Name = "obsalt" Then
                            xmlTR.Read()
                            Form1.MyElevationTB.Text = xmlTR.Value
                        End If
                    End If
                    ' for each element that is found
                    ' insert code to create value and put into the appropriate control fields
                    If xmlTR.NodeType = System.Xml.XmlNodeType.Element Then
                        If xmlTR.Name = "ihpoint" Then
                            xmlTR.Read()
                            PointingForm.IHTB.Text = xmlTR.Value
                            Form1.MyDalnebexMount.IH = Convert.ToDouble(xmlTR.Value)
                        End If
                    End If
                    ' for each element that is found
                    ' insert code to create value and put into the appropriate control fields
                    If xmlTR.NodeType = System.Xml.XmlNodeType.Element Then
                        If xmlTR.Name = "idpoint" Then
                            xmlTR.Read()
                            PointingForm.IDTB.Text = xmlTR.Value
                            Form1.MyDalnebexMount.ID = Convert.ToDouble(xmlTR.Value)
                        End If
                    End If
                    ' for each element that is found
                    ' insert code to create value and put into the appropriate control fields
                    If xmlTR.NodeType = System.Xml.XmlNodeType.Element Then
                        If xmlTR.Name = "nppoint" Then
                            xmlTR.Read()
                            PointingForm.NPTB.Text = xmlTR.Value
                            Form1.MyDalnebexMount.NP = Convert.ToDouble(xmlTR.Value)
                        End If
                    End If
                    ' for each element that is found
                    ' insert code to create value and put into the appropriate control fields
                    If xmlTR.NodeType = System.Xml.XmlNodeType.Element Then
                        If xmlTR.Name = "chpoint" Then
                            xmlTR.Read()
                            PointingForm.CHTB.Text = xmlTR.Value
                            Form1.MyDalnebexMount.CH = Convert.ToDouble(xmlTR.Value)
                        End If
                    End If
                    ' for each element that is found
                    ' insert code to create value and put into the appropriate control fields
                    If xmlTR.NodeType = System.Xml.XmlNodeType.Element Then
                        If xmlTR.Name = "mepoint" Then
                            xmlTR.Read()
                            PointingForm.METB.Text = xmlTR.Value
                            Form1.MyDalnebexMount.M_E = Convert.ToDouble(xmlTR.Value)
                        End If
                    End If
                    ' for each element that is found
                    ' insert code to create value and put into the appropriate control fields
                    If xmlTR.NodeType = System.Xml.XmlNodeType.Element Then
                        If xmlTR.Name = "mapoint" Then
                            xmlTR.Read()
                            PointingForm.MATB.Text = xmlTR.Value
                            Form1.MyDalnebexMount.MA = Convert.ToDouble(xmlTR.Value)
                        End If
                    End If
                    ' for each element that is found
                    ' insert code to create value and put into the appropriate control fields
                    If xmlTR.NodeType = System.Xml.XmlNodeType.Element Then
                        If xmlTR.Name = "tfpoint" Then
                            xmlTR.Read()
                            PointingForm.TFTB.Text = xmlTR.Value
                            Form1.MyDalnebexMount.TF = Convert.ToDouble(xmlTR.Value)
                        End If
                    End If
                    ' for each element that is found
                    ' insert code to create value and put into the appropriate control fields
                    If xmlTR.NodeType = System.Xml.XmlNodeType.Element Then
                        If xmlTR.Name = "fopoint" Then
                            xmlTR.Read()
                            PointingForm.FOTB.Text = xmlTR.Value
                            Form1.MyDalnebexMount.FO = Convert.ToDouble(xmlTR.Value)
                        End If
                    End If
                    ' for each element that is found
                    ' insert code to create value and put into the appropriate control fields
                    If xmlTR.NodeType = System.Xml.XmlNodeType.Element Then
                        If xmlTR.Name = "dafpoint" Then
                            xmlTR.Read()
                            PointingForm.DAFTB.Text = xmlTR.Value
                            Form1.MyDalnebexMount.DAF = Convert.ToDouble(xmlTR.Value)
                        End If
                    End If
                Loop
                ' Reached only when every read and conversion succeeded. An exception leaves this
                ' flag as it was and applies neither the site nor the model.
                Form1.ConfigFileRead = True
            Catch ex As Exception
                MsgBox("could not read file")
                Return
            Finally
                xmlTR.Close()
            End Try
            ' Now perform the specific logic to put entries into the right places
            Form1.UpdateLocation()
            PointingForm.UpdateModel()
        End If

    End Sub

End Class
