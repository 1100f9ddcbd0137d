<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PointingForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.IHTB = New System.Windows.Forms.TextBox()
        Me.IDTB = New System.Windows.Forms.TextBox()
        Me.MATB = New System.Windows.Forms.TextBox()
        Me.METB = New System.Windows.Forms.TextBox()
        Me.CHTB = New System.Windows.Forms.TextBox()
        Me.NPTB = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.MountRawRATB = New System.Windows.Forms.TextBox()
        Me.MountRawDecTB = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.MountModeledRATB = New System.Windows.Forms.TextBox()
        Me.MountModeledDecTB = New System.Windows.Forms.TextBox()
        Me.J2KRATB = New System.Windows.Forms.TextBox()
        Me.J2KDECTB = New System.Windows.Forms.TextBox()
        Me.UpdateModelBtn = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.MountUnrefRATB = New System.Windows.Forms.TextBox()
        Me.MountUnrefDecTB = New System.Windows.Forms.TextBox()
        Me.DeltaTTB = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.RAGuideRateTB = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.DecGuideRateTB = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TFTB = New System.Windows.Forms.TextBox()
        Me.FOTB = New System.Windows.Forms.TextBox()
        Me.DAFTB = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TgtRAHrsTB = New System.Windows.Forms.TextBox()
        Me.TgtRAMinTB = New System.Windows.Forms.TextBox()
        Me.TgtRASecTB = New System.Windows.Forms.TextBox()
        Me.TgtDecDegTB = New System.Windows.Forms.TextBox()
        Me.TgtDecMinTB = New System.Windows.Forms.TextBox()
        Me.TgtDecSecTB = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TgtRAMountRawTB = New System.Windows.Forms.TextBox()
        Me.TgtDecMountRawTB = New System.Windows.Forms.TextBox()
        Me.Copy2MountBtn = New System.Windows.Forms.Button()
        Me.DebugTB = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.RefrTB = New System.Windows.Forms.TextBox()
        Me.RASecondsPerSecondTB = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.DecASCOMrateTB = New System.Windows.Forms.TextBox()
        Me.Rates2MountCB = New System.Windows.Forms.CheckBox()
        Me.AutoCalcRatesCB = New System.Windows.Forms.CheckBox()
        Me.ManualUpdateRateBtn = New System.Windows.Forms.Button()
        Me.SlewToTargetBtn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "MA Polar align azimuth"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(1, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "ME Polar align elevation"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "CH Collimation Error"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(2, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "NP Non-Perpendicular"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(2, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(103, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "IH Hour Angle Index"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(1, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "ID Declination Index"
        '
        'IHTB
        '
        Me.IHTB.BackColor = System.Drawing.Color.White
        Me.IHTB.Location = New System.Drawing.Point(121, 23)
        Me.IHTB.Name = "IHTB"
        Me.IHTB.Size = New System.Drawing.Size(61, 20)
        Me.IHTB.TabIndex = 6
        Me.IHTB.Text = "0"
        Me.IHTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'IDTB
        '
        Me.IDTB.Location = New System.Drawing.Point(121, 45)
        Me.IDTB.Name = "IDTB"
        Me.IDTB.Size = New System.Drawing.Size(61, 20)
        Me.IDTB.TabIndex = 7
        Me.IDTB.Text = "0"
        Me.IDTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'MATB
        '
        Me.MATB.Location = New System.Drawing.Point(121, 67)
        Me.MATB.Name = "MATB"
        Me.MATB.Size = New System.Drawing.Size(61, 20)
        Me.MATB.TabIndex = 8
        Me.MATB.Text = "0"
        Me.MATB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'METB
        '
        Me.METB.Location = New System.Drawing.Point(121, 89)
        Me.METB.Name = "METB"
        Me.METB.Size = New System.Drawing.Size(61, 20)
        Me.METB.TabIndex = 9
        Me.METB.Text = "0"
        Me.METB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CHTB
        '
        Me.CHTB.Location = New System.Drawing.Point(121, 111)
        Me.CHTB.Name = "CHTB"
        Me.CHTB.Size = New System.Drawing.Size(61, 20)
        Me.CHTB.TabIndex = 10
        Me.CHTB.Text = "0"
        Me.CHTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NPTB
        '
        Me.NPTB.Location = New System.Drawing.Point(121, 133)
        Me.NPTB.Name = "NPTB"
        Me.NPTB.Size = New System.Drawing.Size(61, 20)
        Me.NPTB.TabIndex = 11
        Me.NPTB.Text = "0"
        Me.NPTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 244)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 13)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Mount Raw"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 300)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(82, 13)
        Me.Label12.TabIndex = 17
        Me.Label12.Text = "Modeled (Jnow)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(148, 224)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(22, 13)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "RA"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(230, 224)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 13)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "DEC"
        '
        'MountRawRATB
        '
        Me.MountRawRATB.Location = New System.Drawing.Point(109, 240)
        Me.MountRawRATB.Name = "MountRawRATB"
        Me.MountRawRATB.Size = New System.Drawing.Size(83, 20)
        Me.MountRawRATB.TabIndex = 20
        '
        'MountRawDecTB
        '
        Me.MountRawDecTB.Location = New System.Drawing.Point(203, 240)
        Me.MountRawDecTB.Name = "MountRawDecTB"
        Me.MountRawDecTB.Size = New System.Drawing.Size(84, 20)
        Me.MountRawDecTB.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(122, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 13)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Values In Arc Minutes"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 322)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "J2000, unrefracted"
        '
        'MountModeledRATB
        '
        Me.MountModeledRATB.Location = New System.Drawing.Point(110, 293)
        Me.MountModeledRATB.Name = "MountModeledRATB"
        Me.MountModeledRATB.Size = New System.Drawing.Size(82, 20)
        Me.MountModeledRATB.TabIndex = 24
        '
        'MountModeledDecTB
        '
        Me.MountModeledDecTB.Location = New System.Drawing.Point(203, 293)
        Me.MountModeledDecTB.Name = "MountModeledDecTB"
        Me.MountModeledDecTB.Size = New System.Drawing.Size(85, 20)
        Me.MountModeledDecTB.TabIndex = 25
        '
        'J2KRATB
        '
        Me.J2KRATB.Location = New System.Drawing.Point(110, 319)
        Me.J2KRATB.Name = "J2KRATB"
        Me.J2KRATB.Size = New System.Drawing.Size(82, 20)
        Me.J2KRATB.TabIndex = 26
        '
        'J2KDECTB
        '
        Me.J2KDECTB.Location = New System.Drawing.Point(203, 319)
        Me.J2KDECTB.Name = "J2KDECTB"
        Me.J2KDECTB.Size = New System.Drawing.Size(84, 20)
        Me.J2KDECTB.TabIndex = 27
        '
        'UpdateModelBtn
        '
        Me.UpdateModelBtn.Location = New System.Drawing.Point(201, 26)
        Me.UpdateModelBtn.Name = "UpdateModelBtn"
        Me.UpdateModelBtn.Size = New System.Drawing.Size(56, 49)
        Me.UpdateModelBtn.TabIndex = 28
        Me.UpdateModelBtn.Text = "Update Model Values"
        Me.UpdateModelBtn.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(11, 270)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(94, 13)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "Mount refract topo"
        '
        'MountUnrefRATB
        '
        Me.MountUnrefRATB.Location = New System.Drawing.Point(110, 267)
        Me.MountUnrefRATB.Name = "MountUnrefRATB"
        Me.MountUnrefRATB.Size = New System.Drawing.Size(82, 20)
        Me.MountUnrefRATB.TabIndex = 30
        '
        'MountUnrefDecTB
        '
        Me.MountUnrefDecTB.Location = New System.Drawing.Point(203, 267)
        Me.MountUnrefDecTB.Name = "MountUnrefDecTB"
        Me.MountUnrefDecTB.Size = New System.Drawing.Size(84, 20)
        Me.MountUnrefDecTB.TabIndex = 31
        '
        'DeltaTTB
        '
        Me.DeltaTTB.Location = New System.Drawing.Point(466, 6)
        Me.DeltaTTB.Name = "DeltaTTB"
        Me.DeltaTTB.Size = New System.Drawing.Size(80, 20)
        Me.DeltaTTB.TabIndex = 32
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(393, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(67, 13)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "UTC Delta T"
        '
        'RAGuideRateTB
        '
        Me.RAGuideRateTB.Location = New System.Drawing.Point(467, 195)
        Me.RAGuideRateTB.Name = "RAGuideRateTB"
        Me.RAGuideRateTB.Size = New System.Drawing.Size(73, 20)
        Me.RAGuideRateTB.TabIndex = 34
        Me.RAGuideRateTB.Text = "0"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(382, 198)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(79, 13)
        Me.Label15.TabIndex = 35
        Me.Label15.Text = "RA Track Rate"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(377, 220)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(84, 13)
        Me.Label16.TabIndex = 36
        Me.Label16.Text = "Dec Track Rate"
        '
        'DecGuideRateTB
        '
        Me.DecGuideRateTB.Location = New System.Drawing.Point(466, 217)
        Me.DecGuideRateTB.Name = "DecGuideRateTB"
        Me.DecGuideRateTB.Size = New System.Drawing.Size(75, 20)
        Me.DecGuideRateTB.TabIndex = 37
        Me.DecGuideRateTB.Text = "0"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(427, 176)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(122, 13)
        Me.Label17.TabIndex = 38
        Me.Label17.Text = "Arc Seconds Per Minute"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(27, 6)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 13)
        Me.Label21.TabIndex = 44
        Me.Label21.Text = "Error Term"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(3, 160)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(63, 13)
        Me.Label22.TabIndex = 45
        Me.Label22.Text = "TF tube flex"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(5, 182)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(61, 13)
        Me.Label23.TabIndex = 46
        Me.Label23.Text = "FO fork flex"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(4, 204)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(89, 13)
        Me.Label24.TabIndex = 47
        Me.Label24.Text = "DAF dec axis flex"
        '
        'TFTB
        '
        Me.TFTB.Enabled = False
        Me.TFTB.Location = New System.Drawing.Point(121, 155)
        Me.TFTB.Name = "TFTB"
        Me.TFTB.Size = New System.Drawing.Size(60, 20)
        Me.TFTB.TabIndex = 48
        Me.TFTB.Text = "0"
        Me.TFTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FOTB
        '
        Me.FOTB.Location = New System.Drawing.Point(121, 176)
        Me.FOTB.Name = "FOTB"
        Me.FOTB.Size = New System.Drawing.Size(59, 20)
        Me.FOTB.TabIndex = 49
        Me.FOTB.Text = "0"
        Me.FOTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DAFTB
        '
        Me.DAFTB.Location = New System.Drawing.Point(121, 198)
        Me.DAFTB.Name = "DAFTB"
        Me.DAFTB.Size = New System.Drawing.Size(58, 20)
        Me.DAFTB.TabIndex = 50
        Me.DAFTB.Text = "0"
        Me.DAFTB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(358, 46)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(156, 13)
        Me.Label25.TabIndex = 51
        Me.Label25.Text = "TARGET J2000 CATALOG"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(307, 61)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(30, 13)
        Me.Label26.TabIndex = 52
        Me.Label26.Text = "HRS"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(343, 61)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(27, 13)
        Me.Label27.TabIndex = 53
        Me.Label27.Text = "MIN"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(376, 61)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(28, 13)
        Me.Label28.TabIndex = 54
        Me.Label28.Text = "SEC"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(410, 61)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(30, 13)
        Me.Label29.TabIndex = 55
        Me.Label29.Text = "DEG"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(447, 61)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(27, 13)
        Me.Label30.TabIndex = 56
        Me.Label30.Text = "MIN"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(487, 60)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(28, 13)
        Me.Label31.TabIndex = 57
        Me.Label31.Text = "SEC"
        '
        'TgtRAHrsTB
        '
        Me.TgtRAHrsTB.Location = New System.Drawing.Point(311, 81)
        Me.TgtRAHrsTB.Name = "TgtRAHrsTB"
        Me.TgtRAHrsTB.Size = New System.Drawing.Size(26, 20)
        Me.TgtRAHrsTB.TabIndex = 58
        Me.TgtRAHrsTB.Text = "00"
        '
        'TgtRAMinTB
        '
        Me.TgtRAMinTB.Location = New System.Drawing.Point(341, 81)
        Me.TgtRAMinTB.Name = "TgtRAMinTB"
        Me.TgtRAMinTB.Size = New System.Drawing.Size(29, 20)
        Me.TgtRAMinTB.TabIndex = 59
        Me.TgtRAMinTB.Text = "00"
        '
        'TgtRASecTB
        '
        Me.TgtRASecTB.Location = New System.Drawing.Point(374, 81)
        Me.TgtRASecTB.Name = "TgtRASecTB"
        Me.TgtRASecTB.Size = New System.Drawing.Size(26, 20)
        Me.TgtRASecTB.TabIndex = 60
        Me.TgtRASecTB.Text = "0"
        '
        'TgtDecDegTB
        '
        Me.TgtDecDegTB.Location = New System.Drawing.Point(413, 81)
        Me.TgtDecDegTB.Name = "TgtDecDegTB"
        Me.TgtDecDegTB.Size = New System.Drawing.Size(31, 20)
        Me.TgtDecDegTB.TabIndex = 61
        Me.TgtDecDegTB.Text = "0"
        '
        'TgtDecMinTB
        '
        Me.TgtDecMinTB.Location = New System.Drawing.Point(450, 81)
        Me.TgtDecMinTB.Name = "TgtDecMinTB"
        Me.TgtDecMinTB.Size = New System.Drawing.Size(24, 20)
        Me.TgtDecMinTB.TabIndex = 62
        Me.TgtDecMinTB.Text = "0"
        '
        'TgtDecSecTB
        '
        Me.TgtDecSecTB.Location = New System.Drawing.Point(480, 81)
        Me.TgtDecSecTB.Name = "TgtDecSecTB"
        Me.TgtDecSecTB.Size = New System.Drawing.Size(25, 20)
        Me.TgtDecSecTB.TabIndex = 63
        Me.TgtDecSecTB.Text = "0"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(334, 109)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(179, 13)
        Me.Label32.TabIndex = 64
        Me.Label32.Text = "TARGET JNOW MOUNT RAW"
        '
        'TgtRAMountRawTB
        '
        Me.TgtRAMountRawTB.Location = New System.Drawing.Point(323, 125)
        Me.TgtRAMountRawTB.Name = "TgtRAMountRawTB"
        Me.TgtRAMountRawTB.Size = New System.Drawing.Size(80, 20)
        Me.TgtRAMountRawTB.TabIndex = 65
        '
        'TgtDecMountRawTB
        '
        Me.TgtDecMountRawTB.Location = New System.Drawing.Point(413, 126)
        Me.TgtDecMountRawTB.Name = "TgtDecMountRawTB"
        Me.TgtDecMountRawTB.Size = New System.Drawing.Size(86, 20)
        Me.TgtDecMountRawTB.TabIndex = 66
        '
        'Copy2MountBtn
        '
        Me.Copy2MountBtn.Location = New System.Drawing.Point(323, 148)
        Me.Copy2MountBtn.Name = "Copy2MountBtn"
        Me.Copy2MountBtn.Size = New System.Drawing.Size(94, 32)
        Me.Copy2MountBtn.TabIndex = 67
        Me.Copy2MountBtn.Text = "CALC TARGET"
        Me.Copy2MountBtn.UseVisualStyleBackColor = True
        '
        'DebugTB
        '
        Me.DebugTB.Location = New System.Drawing.Point(380, 334)
        Me.DebugTB.Name = "DebugTB"
        Me.DebugTB.Size = New System.Drawing.Size(112, 20)
        Me.DebugTB.TabIndex = 68
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(338, 334)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(39, 13)
        Me.Label33.TabIndex = 69
        Me.Label33.Text = "Debug"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(275, 6)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(56, 13)
        Me.Label34.TabIndex = 70
        Me.Label34.Text = "Refraction"
        '
        'RefrTB
        '
        Me.RefrTB.Location = New System.Drawing.Point(336, 6)
        Me.RefrTB.Name = "RefrTB"
        Me.RefrTB.Size = New System.Drawing.Size(45, 20)
        Me.RefrTB.TabIndex = 71
        '
        'RASecondsPerSecondTB
        '
        Me.RASecondsPerSecondTB.Location = New System.Drawing.Point(465, 240)
        Me.RASecondsPerSecondTB.Name = "RASecondsPerSecondTB"
        Me.RASecondsPerSecondTB.Size = New System.Drawing.Size(74, 20)
        Me.RASecondsPerSecondTB.TabIndex = 72
        Me.RASecondsPerSecondTB.Text = "0"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(334, 247)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(121, 13)
        Me.Label18.TabIndex = 73
        Me.Label18.Text = "ASCOM RA sec per sec"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(327, 267)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(132, 13)
        Me.Label19.TabIndex = 74
        Me.Label19.Text = "ASCOM Dec "" per second"
        '
        'DecASCOMrateTB
        '
        Me.DecASCOMrateTB.Location = New System.Drawing.Point(465, 263)
        Me.DecASCOMrateTB.Name = "DecASCOMrateTB"
        Me.DecASCOMrateTB.Size = New System.Drawing.Size(74, 20)
        Me.DecASCOMrateTB.TabIndex = 75
        Me.DecASCOMrateTB.Text = "0"
        '
        'Rates2MountCB
        '
        Me.Rates2MountCB.AutoSize = True
        Me.Rates2MountCB.Location = New System.Drawing.Point(365, 311)
        Me.Rates2MountCB.Name = "Rates2MountCB"
        Me.Rates2MountCB.Size = New System.Drawing.Size(127, 17)
        Me.Rates2MountCB.TabIndex = 76
        Me.Rates2MountCB.Text = "Send Rates to Mount"
        Me.Rates2MountCB.UseVisualStyleBackColor = True
        '
        'AutoCalcRatesCB
        '
        Me.AutoCalcRatesCB.AutoSize = True
        Me.AutoCalcRatesCB.Location = New System.Drawing.Point(366, 289)
        Me.AutoCalcRatesCB.Name = "AutoCalcRatesCB"
        Me.AutoCalcRatesCB.Size = New System.Drawing.Size(126, 17)
        Me.AutoCalcRatesCB.TabIndex = 77
        Me.AutoCalcRatesCB.Text = "Auto Calculate Rates"
        Me.AutoCalcRatesCB.UseVisualStyleBackColor = True
        '
        'ManualUpdateRateBtn
        '
        Me.ManualUpdateRateBtn.Location = New System.Drawing.Point(546, 192)
        Me.ManualUpdateRateBtn.Name = "ManualUpdateRateBtn"
        Me.ManualUpdateRateBtn.Size = New System.Drawing.Size(61, 62)
        Me.ManualUpdateRateBtn.TabIndex = 78
        Me.ManualUpdateRateBtn.Text = "Manual Update"
        Me.ManualUpdateRateBtn.UseVisualStyleBackColor = True
        '
        'SlewToTargetBtn
        '
        Me.SlewToTargetBtn.Location = New System.Drawing.Point(429, 149)
        Me.SlewToTargetBtn.Name = "SlewToTargetBtn"
        Me.SlewToTargetBtn.Size = New System.Drawing.Size(154, 27)
        Me.SlewToTargetBtn.TabIndex = 79
        Me.SlewToTargetBtn.Text = "SLEW TO TGT"
        Me.SlewToTargetBtn.UseVisualStyleBackColor = True
        '
        'PointingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightSlateGray
        Me.ClientSize = New System.Drawing.Size(618, 356)
        Me.Controls.Add(Me.SlewToTargetBtn)
        Me.Controls.Add(Me.ManualUpdateRateBtn)
        Me.Controls.Add(Me.AutoCalcRatesCB)
        Me.Controls.Add(Me.Rates2MountCB)
        Me.Controls.Add(Me.DecASCOMrateTB)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.RASecondsPerSecondTB)
        Me.Controls.Add(Me.RefrTB)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.DebugTB)
        Me.Controls.Add(Me.Copy2MountBtn)
        Me.Controls.Add(Me.TgtDecMountRawTB)
        Me.Controls.Add(Me.TgtRAMountRawTB)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.TgtDecSecTB)
        Me.Controls.Add(Me.TgtDecMinTB)
        Me.Controls.Add(Me.TgtDecDegTB)
        Me.Controls.Add(Me.TgtRASecTB)
        Me.Controls.Add(Me.TgtRAMinTB)
        Me.Controls.Add(Me.TgtRAHrsTB)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.DAFTB)
        Me.Controls.Add(Me.FOTB)
        Me.Controls.Add(Me.TFTB)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.DecGuideRateTB)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.RAGuideRateTB)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.DeltaTTB)
        Me.Controls.Add(Me.MountUnrefDecTB)
        Me.Controls.Add(Me.MountUnrefRATB)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.UpdateModelBtn)
        Me.Controls.Add(Me.J2KDECTB)
        Me.Controls.Add(Me.J2KRATB)
        Me.Controls.Add(Me.MountModeledDecTB)
        Me.Controls.Add(Me.MountModeledRATB)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.MountRawDecTB)
        Me.Controls.Add(Me.MountRawRATB)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.NPTB)
        Me.Controls.Add(Me.CHTB)
        Me.Controls.Add(Me.METB)
        Me.Controls.Add(Me.MATB)
        Me.Controls.Add(Me.IDTB)
        Me.Controls.Add(Me.IHTB)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "PointingForm"
        Me.Text = "Pointing"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents IHTB As System.Windows.Forms.TextBox
    Friend WithEvents IDTB As System.Windows.Forms.TextBox
    Friend WithEvents MATB As System.Windows.Forms.TextBox
    Friend WithEvents METB As System.Windows.Forms.TextBox
    Friend WithEvents CHTB As System.Windows.Forms.TextBox
    Friend WithEvents NPTB As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents MountRawRATB As System.Windows.Forms.TextBox
    Friend WithEvents MountRawDecTB As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents MountModeledRATB As System.Windows.Forms.TextBox
    Friend WithEvents MountModeledDecTB As System.Windows.Forms.TextBox
    Friend WithEvents J2KRATB As System.Windows.Forms.TextBox
    Friend WithEvents J2KDECTB As System.Windows.Forms.TextBox
    Friend WithEvents UpdateModelBtn As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents MountUnrefRATB As System.Windows.Forms.TextBox
    Friend WithEvents MountUnrefDecTB As System.Windows.Forms.TextBox
    Friend WithEvents DeltaTTB As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents RAGuideRateTB As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents DecGuideRateTB As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TFTB As System.Windows.Forms.TextBox
    Friend WithEvents FOTB As System.Windows.Forms.TextBox
    Friend WithEvents DAFTB As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TgtRAHrsTB As System.Windows.Forms.TextBox
    Friend WithEvents TgtRAMinTB As System.Windows.Forms.TextBox
    Friend WithEvents TgtRASecTB As System.Windows.Forms.TextBox
    Friend WithEvents TgtDecDegTB As System.Windows.Forms.TextBox
    Friend WithEvents TgtDecMinTB As System.Windows.Forms.TextBox
    Friend WithEvents TgtDecSecTB As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TgtRAMountRawTB As System.Windows.Forms.TextBox
    Friend WithEvents TgtDecMountRawTB As System.Windows.Forms.TextBox
    Friend WithEvents Copy2MountBtn As System.Windows.Forms.Button
    Friend WithEvents DebugTB As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents RefrTB As System.Windows.Forms.TextBox
    Friend WithEvents RASecondsPerSecondTB As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents DecASCOMrateTB As System.Windows.Forms.TextBox
    Friend WithEvents Rates2MountCB As CheckBox
    Friend WithEvents AutoCalcRatesCB As CheckBox
    Friend WithEvents ManualUpdateRateBtn As Button
    Friend WithEvents SlewToTargetBtn As Button
End Class
