<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Me.ChooseButn = New System.Windows.Forms.Button()
        Me.TelescopeNameTB = New System.Windows.Forms.TextBox()
        Me.ConnectButn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ParkButn = New System.Windows.Forms.Button()
        Me.DisconnectBtn = New System.Windows.Forms.Button()
        Me.RALabel = New System.Windows.Forms.Label()
        Me.DecLabel = New System.Windows.Forms.Label()
        Me.ScopeLSTLabel = New System.Windows.Forms.Label()
        Me.EpochLabel = New System.Windows.Forms.Label()
        Me.ScopeRARateLabel = New System.Windows.Forms.Label()
        Me.ScopeDegRateLabel = New System.Windows.Forms.Label()
        Me.LocationGB = New System.Windows.Forms.GroupBox()
        Me.UpdateLocBtn = New System.Windows.Forms.Button()
        Me.MyElevationTB = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MyLongTB = New System.Windows.Forms.TextBox()
        Me.Longlabel = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MyLatitudeTB = New System.Windows.Forms.TextBox()
        Me.LST_Label = New System.Windows.Forms.Label()
        Me.UT_Label = New System.Windows.Forms.Label()
        Me.JDate_label = New System.Windows.Forms.Label()
        Me.BaroGroupBox = New System.Windows.Forms.GroupBox()
        Me.MyPressureTB = New System.Windows.Forms.TextBox()
        Me.MyTemperatureTB = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MountNameLabel = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadConfigFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.CanSetDecRateLabel = New System.Windows.Forms.Label()
        Me.CanSetRARateLabel = New System.Windows.Forms.Label()
        Me.CanSlewAsyncLabel = New System.Windows.Forms.Label()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LocationGB.SuspendLayout()
        Me.BaroGroupBox.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ChooseButn
        '
        Me.ChooseButn.Location = New System.Drawing.Point(254, 62)
        Me.ChooseButn.Name = "ChooseButn"
        Me.ChooseButn.Size = New System.Drawing.Size(75, 23)
        Me.ChooseButn.TabIndex = 0
        Me.ChooseButn.Text = "pick"
        Me.ChooseButn.UseVisualStyleBackColor = True
        '
        'TelescopeNameTB
        '
        Me.TelescopeNameTB.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "TelescopeAppSetting", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TelescopeNameTB.Location = New System.Drawing.Point(52, 57)
        Me.TelescopeNameTB.Name = "TelescopeNameTB"
        Me.TelescopeNameTB.Size = New System.Drawing.Size(183, 20)
        Me.TelescopeNameTB.TabIndex = 1
        Me.TelescopeNameTB.Text = My.MySettings.Default.TelescopeAppSetting
        '
        'ConnectButn
        '
        Me.ConnectButn.Location = New System.Drawing.Point(254, 91)
        Me.ConnectButn.Name = "ConnectButn"
        Me.ConnectButn.Size = New System.Drawing.Size(75, 23)
        Me.ConnectButn.TabIndex = 2
        Me.ConnectButn.Text = "connect"
        Me.ConnectButn.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(82, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "ASCOM Tracking Rate Cliet"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'ParkButn
        '
        Me.ParkButn.Location = New System.Drawing.Point(254, 146)
        Me.ParkButn.Name = "ParkButn"
        Me.ParkButn.Size = New System.Drawing.Size(75, 23)
        Me.ParkButn.TabIndex = 5
        Me.ParkButn.Text = "Park It"
        Me.ParkButn.UseVisualStyleBackColor = True
        '
        'DisconnectBtn
        '
        Me.DisconnectBtn.Location = New System.Drawing.Point(253, 120)
        Me.DisconnectBtn.Name = "DisconnectBtn"
        Me.DisconnectBtn.Size = New System.Drawing.Size(76, 20)
        Me.DisconnectBtn.TabIndex = 6
        Me.DisconnectBtn.Text = "disconnect"
        Me.DisconnectBtn.UseVisualStyleBackColor = True
        '
        'RALabel
        '
        Me.RALabel.AutoSize = True
        Me.RALabel.Location = New System.Drawing.Point(12, 104)
        Me.RALabel.Name = "RALabel"
        Me.RALabel.Size = New System.Drawing.Size(28, 13)
        Me.RALabel.TabIndex = 7
        Me.RALabel.Text = "RA="
        '
        'DecLabel
        '
        Me.DecLabel.AutoSize = True
        Me.DecLabel.Location = New System.Drawing.Point(12, 120)
        Me.DecLabel.Name = "DecLabel"
        Me.DecLabel.Size = New System.Drawing.Size(36, 13)
        Me.DecLabel.TabIndex = 8
        Me.DecLabel.Text = "Dec ="
        '
        'ScopeLSTLabel
        '
        Me.ScopeLSTLabel.AutoSize = True
        Me.ScopeLSTLabel.Location = New System.Drawing.Point(12, 91)
        Me.ScopeLSTLabel.Name = "ScopeLSTLabel"
        Me.ScopeLSTLabel.Size = New System.Drawing.Size(70, 13)
        Me.ScopeLSTLabel.TabIndex = 9
        Me.ScopeLSTLabel.Text = "Scope LST ="
        '
        'EpochLabel
        '
        Me.EpochLabel.AutoSize = True
        Me.EpochLabel.Location = New System.Drawing.Point(12, 133)
        Me.EpochLabel.Name = "EpochLabel"
        Me.EpochLabel.Size = New System.Drawing.Size(81, 13)
        Me.EpochLabel.TabIndex = 10
        Me.EpochLabel.Text = "Scope Epoch ="
        '
        'ScopeRARateLabel
        '
        Me.ScopeRARateLabel.AutoSize = True
        Me.ScopeRARateLabel.Location = New System.Drawing.Point(12, 156)
        Me.ScopeRARateLabel.Name = "ScopeRARateLabel"
        Me.ScopeRARateLabel.Size = New System.Drawing.Size(90, 13)
        Me.ScopeRARateLabel.TabIndex = 11
        Me.ScopeRARateLabel.Text = "Mount RA Rate ="
        '
        'ScopeDegRateLabel
        '
        Me.ScopeDegRateLabel.AutoSize = True
        Me.ScopeDegRateLabel.Location = New System.Drawing.Point(12, 171)
        Me.ScopeDegRateLabel.Name = "ScopeDegRateLabel"
        Me.ScopeDegRateLabel.Size = New System.Drawing.Size(90, 13)
        Me.ScopeDegRateLabel.TabIndex = 12
        Me.ScopeDegRateLabel.Text = "ScopeDegRate ="
        '
        'LocationGB
        '
        Me.LocationGB.Controls.Add(Me.UpdateLocBtn)
        Me.LocationGB.Controls.Add(Me.MyElevationTB)
        Me.LocationGB.Controls.Add(Me.Label3)
        Me.LocationGB.Controls.Add(Me.MyLongTB)
        Me.LocationGB.Controls.Add(Me.Longlabel)
        Me.LocationGB.Controls.Add(Me.Label2)
        Me.LocationGB.Controls.Add(Me.MyLatitudeTB)
        Me.LocationGB.Controls.Add(Me.LST_Label)
        Me.LocationGB.Controls.Add(Me.UT_Label)
        Me.LocationGB.Controls.Add(Me.JDate_label)
        Me.LocationGB.Location = New System.Drawing.Point(373, 21)
        Me.LocationGB.Name = "LocationGB"
        Me.LocationGB.Size = New System.Drawing.Size(262, 148)
        Me.LocationGB.TabIndex = 13
        Me.LocationGB.TabStop = False
        Me.LocationGB.Text = "Time & Place"
        '
        'UpdateLocBtn
        '
        Me.UpdateLocBtn.Location = New System.Drawing.Point(200, 21)
        Me.UpdateLocBtn.Name = "UpdateLocBtn"
        Me.UpdateLocBtn.Size = New System.Drawing.Size(53, 59)
        Me.UpdateLocBtn.TabIndex = 9
        Me.UpdateLocBtn.Text = "Update"
        Me.UpdateLocBtn.UseVisualStyleBackColor = True
        '
        'MyElevationTB
        '
        Me.MyElevationTB.Location = New System.Drawing.Point(95, 65)
        Me.MyElevationTB.Name = "MyElevationTB"
        Me.MyElevationTB.Size = New System.Drawing.Size(83, 20)
        Me.MyElevationTB.TabIndex = 8
        Me.MyElevationTB.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Elevation (m)"
        '
        'MyLongTB
        '
        Me.MyLongTB.Location = New System.Drawing.Point(92, 38)
        Me.MyLongTB.Name = "MyLongTB"
        Me.MyLongTB.Size = New System.Drawing.Size(87, 20)
        Me.MyLongTB.TabIndex = 6
        Me.MyLongTB.Text = "0"
        '
        'Longlabel
        '
        Me.Longlabel.AutoSize = True
        Me.Longlabel.Location = New System.Drawing.Point(23, 41)
        Me.Longlabel.Name = "Longlabel"
        Me.Longlabel.Size = New System.Drawing.Size(54, 13)
        Me.Longlabel.TabIndex = 5
        Me.Longlabel.Text = "Longitude"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Latitude"
        '
        'MyLatitudeTB
        '
        Me.MyLatitudeTB.Location = New System.Drawing.Point(92, 12)
        Me.MyLatitudeTB.Name = "MyLatitudeTB"
        Me.MyLatitudeTB.Size = New System.Drawing.Size(91, 20)
        Me.MyLatitudeTB.TabIndex = 3
        Me.MyLatitudeTB.Text = "0"
        '
        'LST_Label
        '
        Me.LST_Label.AutoSize = True
        Me.LST_Label.Location = New System.Drawing.Point(6, 127)
        Me.LST_Label.Name = "LST_Label"
        Me.LST_Label.Size = New System.Drawing.Size(27, 13)
        Me.LST_Label.TabIndex = 2
        Me.LST_Label.Text = "LST"
        '
        'UT_Label
        '
        Me.UT_Label.AutoSize = True
        Me.UT_Label.Location = New System.Drawing.Point(6, 95)
        Me.UT_Label.Name = "UT_Label"
        Me.UT_Label.Size = New System.Drawing.Size(22, 13)
        Me.UT_Label.TabIndex = 1
        Me.UT_Label.Text = "UT"
        '
        'JDate_label
        '
        Me.JDate_label.AutoSize = True
        Me.JDate_label.Location = New System.Drawing.Point(6, 108)
        Me.JDate_label.Name = "JDate_label"
        Me.JDate_label.Size = New System.Drawing.Size(33, 13)
        Me.JDate_label.TabIndex = 0
        Me.JDate_label.Text = "Jdate"
        '
        'BaroGroupBox
        '
        Me.BaroGroupBox.Controls.Add(Me.MyPressureTB)
        Me.BaroGroupBox.Controls.Add(Me.MyTemperatureTB)
        Me.BaroGroupBox.Controls.Add(Me.Label5)
        Me.BaroGroupBox.Controls.Add(Me.Label4)
        Me.BaroGroupBox.Location = New System.Drawing.Point(373, 171)
        Me.BaroGroupBox.Name = "BaroGroupBox"
        Me.BaroGroupBox.Size = New System.Drawing.Size(262, 73)
        Me.BaroGroupBox.TabIndex = 14
        Me.BaroGroupBox.TabStop = False
        Me.BaroGroupBox.Text = "Baro"
        '
        'MyPressureTB
        '
        Me.MyPressureTB.Location = New System.Drawing.Point(95, 42)
        Me.MyPressureTB.Name = "MyPressureTB"
        Me.MyPressureTB.Size = New System.Drawing.Size(102, 20)
        Me.MyPressureTB.TabIndex = 3
        Me.MyPressureTB.Text = "1000.0"
        '
        'MyTemperatureTB
        '
        Me.MyTemperatureTB.Location = New System.Drawing.Point(96, 18)
        Me.MyTemperatureTB.Name = "MyTemperatureTB"
        Me.MyTemperatureTB.Size = New System.Drawing.Size(102, 20)
        Me.MyTemperatureTB.TabIndex = 2
        Me.MyTemperatureTB.Text = "20.0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Pressure(mB)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Temp (C)"
        '
        'MountNameLabel
        '
        Me.MountNameLabel.AutoSize = True
        Me.MountNameLabel.Location = New System.Drawing.Point(251, 31)
        Me.MountNameLabel.Name = "MountNameLabel"
        Me.MountNameLabel.Size = New System.Drawing.Size(74, 13)
        Me.MountNameLabel.TabIndex = 15
        Me.MountNameLabel.Text = "Mount Name="
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(642, 24)
        Me.MenuStrip1.TabIndex = 16
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadConfigFileToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'LoadConfigFileToolStripMenuItem
        '
        Me.LoadConfigFileToolStripMenuItem.Name = "LoadConfigFileToolStripMenuItem"
        Me.LoadConfigFileToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.LoadConfigFileToolStripMenuItem.Text = "Load Config File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'CanSetDecRateLabel
        '
        Me.CanSetDecRateLabel.AutoSize = True
        Me.CanSetDecRateLabel.Location = New System.Drawing.Point(20, 192)
        Me.CanSetDecRateLabel.Name = "CanSetDecRateLabel"
        Me.CanSetDecRateLabel.Size = New System.Drawing.Size(112, 13)
        Me.CanSetDecRateLabel.TabIndex = 17
        Me.CanSetDecRateLabel.Text = "Can Set Dec Rate = ?"
        '
        'CanSetRARateLabel
        '
        Me.CanSetRARateLabel.AutoSize = True
        Me.CanSetRARateLabel.Location = New System.Drawing.Point(19, 214)
        Me.CanSetRARateLabel.Name = "CanSetRARateLabel"
        Me.CanSetRARateLabel.Size = New System.Drawing.Size(107, 13)
        Me.CanSetRARateLabel.TabIndex = 18
        Me.CanSetRARateLabel.Text = "Can Set RA Rate = ?"
        '
        'CanSlewAsyncLabel
        '
        Me.CanSlewAsyncLabel.AutoSize = True
        Me.CanSlewAsyncLabel.Location = New System.Drawing.Point(22, 232)
        Me.CanSlewAsyncLabel.Name = "CanSlewAsyncLabel"
        Me.CanSlewAsyncLabel.Size = New System.Drawing.Size(102, 13)
        Me.CanSlewAsyncLabel.TabIndex = 19
        Me.CanSlewAsyncLabel.Text = "Can Slew Async = ?"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.logo_xparent_small
        Me.PictureBox1.Location = New System.Drawing.Point(161, 182)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(206, 62)
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(642, 251)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.CanSlewAsyncLabel)
        Me.Controls.Add(Me.CanSetRARateLabel)
        Me.Controls.Add(Me.CanSetDecRateLabel)
        Me.Controls.Add(Me.MountNameLabel)
        Me.Controls.Add(Me.BaroGroupBox)
        Me.Controls.Add(Me.LocationGB)
        Me.Controls.Add(Me.ScopeDegRateLabel)
        Me.Controls.Add(Me.ScopeRARateLabel)
        Me.Controls.Add(Me.EpochLabel)
        Me.Controls.Add(Me.ScopeLSTLabel)
        Me.Controls.Add(Me.DecLabel)
        Me.Controls.Add(Me.RALabel)
        Me.Controls.Add(Me.DisconnectBtn)
        Me.Controls.Add(Me.ParkButn)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ConnectButn)
        Me.Controls.Add(Me.TelescopeNameTB)
        Me.Controls.Add(Me.ChooseButn)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "TrackingRate Client"
        Me.LocationGB.ResumeLayout(False)
        Me.LocationGB.PerformLayout()
        Me.BaroGroupBox.ResumeLayout(False)
        Me.BaroGroupBox.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ChooseButn As System.Windows.Forms.Button
    Friend WithEvents TelescopeNameTB As System.Windows.Forms.TextBox
    Friend WithEvents ConnectButn As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ParkButn As System.Windows.Forms.Button
    Friend WithEvents DisconnectBtn As System.Windows.Forms.Button
    Friend WithEvents RALabel As System.Windows.Forms.Label
    Friend WithEvents DecLabel As System.Windows.Forms.Label
    Friend WithEvents ScopeLSTLabel As System.Windows.Forms.Label
    Friend WithEvents EpochLabel As System.Windows.Forms.Label
    Friend WithEvents ScopeRARateLabel As System.Windows.Forms.Label
    Friend WithEvents ScopeDegRateLabel As System.Windows.Forms.Label
    Friend WithEvents LocationGB As System.Windows.Forms.GroupBox
    Friend WithEvents JDate_label As System.Windows.Forms.Label
    Friend WithEvents UT_Label As System.Windows.Forms.Label
    Friend WithEvents LST_Label As System.Windows.Forms.Label
    Friend WithEvents MyLongTB As System.Windows.Forms.TextBox
    Friend WithEvents Longlabel As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MyLatitudeTB As System.Windows.Forms.TextBox
    Friend WithEvents MyElevationTB As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UpdateLocBtn As System.Windows.Forms.Button
    Friend WithEvents BaroGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MountNameLabel As System.Windows.Forms.Label
    Friend WithEvents MyPressureTB As System.Windows.Forms.TextBox
    Friend WithEvents MyTemperatureTB As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadConfigFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CanSetDecRateLabel As System.Windows.Forms.Label
    Friend WithEvents CanSetRARateLabel As System.Windows.Forms.Label
    Friend WithEvents CanSlewAsyncLabel As System.Windows.Forms.Label
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
