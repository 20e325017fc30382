<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ObjectPlacement
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ObjectPlacement))
        Me.ButtonConnect = New System.Windows.Forms.Button
        Me.ButtonDisconnect = New System.Windows.Forms.Button
        Me.RichResponses = New System.Windows.Forms.RichTextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.ELEVLbl = New System.Windows.Forms.Label
        Me.Test = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.ComboBox5 = New System.Windows.Forms.ComboBox
        Me.ComboBox6 = New System.Windows.Forms.ComboBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.MaskedTextBox1 = New System.Windows.Forms.MaskedTextBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.TextBox1 = New System.Windows.Forms.TextBox
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonConnect
        '
        Me.ButtonConnect.BackColor = System.Drawing.Color.Transparent
        Me.ButtonConnect.Location = New System.Drawing.Point(15, 29)
        Me.ButtonConnect.Name = "ButtonConnect"
        Me.ButtonConnect.Size = New System.Drawing.Size(98, 29)
        Me.ButtonConnect.TabIndex = 0
        Me.ButtonConnect.Text = "Connect to FSX"
        Me.ButtonConnect.UseVisualStyleBackColor = False
        '
        'ButtonDisconnect
        '
        Me.ButtonDisconnect.BackColor = System.Drawing.Color.Transparent
        Me.ButtonDisconnect.Location = New System.Drawing.Point(15, 64)
        Me.ButtonDisconnect.Name = "ButtonDisconnect"
        Me.ButtonDisconnect.Size = New System.Drawing.Size(98, 29)
        Me.ButtonDisconnect.TabIndex = 1
        Me.ButtonDisconnect.Text = "Disconnect"
        Me.ButtonDisconnect.UseVisualStyleBackColor = False
        '
        'RichResponses
        '
        Me.RichResponses.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.RichResponses.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichResponses.Location = New System.Drawing.Point(134, 12)
        Me.RichResponses.Name = "RichResponses"
        Me.RichResponses.ReadOnly = True
        Me.RichResponses.Size = New System.Drawing.Size(247, 81)
        Me.RichResponses.TabIndex = 3
        Me.RichResponses.Text = ""
        Me.RichResponses.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(15, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(36, 23)
        Me.Button1.TabIndex = 50
        Me.Button1.Text = "Info"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ELEVLbl
        '
        Me.ELEVLbl.AutoSize = True
        Me.ELEVLbl.Location = New System.Drawing.Point(623, 213)
        Me.ELEVLbl.Name = "ELEVLbl"
        Me.ELEVLbl.Size = New System.Drawing.Size(0, 13)
        Me.ELEVLbl.TabIndex = 54
        Me.ELEVLbl.Visible = False
        '
        'Test
        '
        Me.Test.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Test.Location = New System.Drawing.Point(140, 171)
        Me.Test.Multiline = True
        Me.Test.Name = "Test"
        Me.Test.ReadOnly = True
        Me.Test.Size = New System.Drawing.Size(241, 72)
        Me.Test.TabIndex = 55
        Me.Test.Visible = False
        Me.Test.WordWrap = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(15, 198)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(119, 23)
        Me.Button2.TabIndex = 56
        Me.Button2.Text = "Load"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Airbus A321", "BelreMex Aerobatics Citabria", "BAE Hawk T1", "ALPHA B-24J Liberator", "Aircreation582SL Blue", "Boeing 737-800 Paint1", "Boeing 747-400 Paint1", "Beech Baron 58 Paint1", "Beech King Air 350 Paint1", "Boeing 314 Clipper (Stone)", "Bombardier CRJ 700 Paint1", "Cessna Skyhawk 172SP Paint1", "Cessna Grand Caravan Paint1", "DeHavilland Beaver DHC2 Paint1", "DG808S Paint1", "de Havilland Dash 8-100", "Douglas DC-3", "Extra 300S Paint1", "Grumman Goose G21A paint2", "Learjet 45", "Christen Eagle II N400PO", "Maule M7 260C paint1", "Maule M7 260C Ski paint1", "McDonnell-Douglas/Boeing MD-83", "Mooney Bravo", "Piper Cherokee 180", "Piper Cub", "Stolp300hp paint 2", "SCm400_Advanced - Standaard", "Consolidated PBY-5A Catalina (Stone)", "Laird Air Racer", "de Havilland Dash 8-100"})
        Me.ComboBox1.Location = New System.Drawing.Point(167, 107)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(214, 21)
        Me.ComboBox1.TabIndex = 59
        Me.ComboBox1.Visible = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Items.AddRange(New Object() {"Aircraft", "Helicopters", "Vehicles", "Boats", "Animals", "Other"})
        Me.ListBox1.Location = New System.Drawing.Point(15, 108)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(89, 82)
        Me.ListBox1.TabIndex = 60
        Me.ListBox1.Visible = False
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Bell 206B JetRanger Paint1", "Bell 206B JetRanger Paint2", "Bell 206B JetRanger Paint3", "Bell 206B JetRanger Paint4", "Bell 206B JetRanger Paint5", "Bell 206B JetRanger Paint6", "Bell 206B JetRanger Paint7", "Bell 206B JetRanger Paint8", "Bell 206B JetRanger Paint9", "Bell 206B JetRanger Paint10", "Bell 206B JetRanger Paint11", "Bell 206B JetRanger Paint12", "Robinson R22", "Robinson R22 Paint1", "Robinson R22 Paint2"})
        Me.ComboBox2.Location = New System.Drawing.Point(167, 107)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(214, 21)
        Me.ComboBox2.TabIndex = 61
        Me.ComboBox2.Visible = False
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"Automobile", "FuelTruck", "Veh_Air_AirStartUnit_sm", "VEH_air_bagcart1", "VEH_air_bagcart_blue_sm", "VEH_air_bagcart_FlatNose_Grey_sm", "VEH_air_bagcart_FlatNosed", "VEH_Air_BagLoaderBlue", "VEH_Air_BagLoaderGrey", "Veh_Air_BagTractor_Euro_Gray_sm", "Veh_Air_BagTractor_Euro_White_sm", "Veh_Air_BagTractor_US_Gray_sm", "Veh_Air_BagTractor_US_White_sm", "VEH_Air_CateringTruckGrey_sm", "VEH_Air_CaterTruck_Euro_sm", "VEH_Air_FireTruck_Euro_sm", "VEH_air_firetruck_sm", "VEH_Air_FireTruck_US_Green_sm", "VEH_Air_FireTruck_US_Red_sm", "VEH_Air_Forklift_blue_sm", "VEH_Air_Forklift_Grey_sm", "VEH_Air_Forklift_White_sm", "VEH_Air_Forklift_Yellow_sm", "VEH_air_fueltruck01_sm", "VEH_air_FuelTruck100LL", "Veh_Air_Fueltruck_2_sm", "VEH_air_FuelTruck_Jet_ExtraLong", "VEH_air_FuelTruck_Jet_Long", "Veh_air_FuelTruck_Jet_Square", "VEH_air_FuelTruck_Regular", "Veh_Air_GroundPowerUnit_sm", "VEH_Air_PickupAsian_grey_sm", "VEH_Air_PickupAsian_white_sm", "VEH_Air_PickupEuro_Grey_sm", "VEH_Air_PickupEuro_White_sm", "VEH_Air_PickupUS_Blue_sm", "VEH_Air_PickupUS_Grey_sm", "VEH_Air_PickupUS_White_sm", "Veh_Air_SewageTruck_sm", "Veh_Air_SupplyTruck_Sm", "VEH_Air_TransBus_E_Sil_sm", "VEH_Air_TransBus_E_Wh_sm", "VEH_Air_TransBus_Euro_Silver_sm", "VEH_Air_TransBus_Euro_White_sm", "VEH_AmbulanceEur", "VEH_AmbulanceUS", "Veh_BlueBus_sm", "Veh_BlueLuxBus_sm", "Veh_BrownBus_sm", "Veh_Car_Mini1_Black_sm", "Veh_Car_Mini1_Blue_sm", "Veh_Car_Mini1_LightGrey_sm", "Veh_Car_Mini1_Red_sm", "Veh_Car_Mini1_White_sm", "Veh_Car_Mini3_Black_sm", "Veh_Car_Mini2_DarkGreen_sm", "Veh_Car_Mini2_LightGrey_sm", "Veh_Car_Mini2_red_sm", "Veh_Car_Mini2_White_sm", "Veh_Car_Mini3_Black_sm", "Veh_Car_Mini3_Black_sm", "Veh_Car_Mini3_Brown_sm", "Veh_Car_Mini3_Grey_sm", "Veh_Car_Mini3_Junker_sm", "Veh_Car_Mini3_Red_sm", "Veh_Car_Mini4_Black_sm", "Veh_Car_Mini4_Grey_sm", "Veh_Car_Mini4_LightGrey_sm", "Veh_Car_Mini4_Red_sm", "Veh_Firetruck_sm", "VEH_flatbed", "VEH_flatbed_rhino", "VEH_JetTruck", "Veh_Land_Car_Mini3_Junker_sm", "Veh_Land_Car_Mini3_White_sm", "Veh_Land_Car_Transparent", "VEH_Larrys_schoolbus", "VEH_Larrys_schoolbus", "Veh_RedDoubleBus_sm", "Veh_RedLuxBus_sm", "VEH_safari_truck", "VEH_snowplow", "VEH_tractorCab", "VEH_truck_poacher", "Veh_YekllowDoubleBus_sm"})
        Me.ComboBox3.Location = New System.Drawing.Point(167, 107)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(214, 21)
        Me.ComboBox3.TabIndex = 62
        Me.ComboBox3.Visible = False
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"CargoA", "CargoA_hoop", "CargoB", "CaspianSeaMonster", "cruise_linerA_sm", "cruise_linerB_sm", "ferry1", "ferry2", "Flour_bomb_floating_dock", "PBoat_22ft_Blackstripe_sm", "PBoat_22ft_Bluehull_sm", "PBoat_22ft_Brownhull_sm", "PBoat_25ft_Bluehull_sm", "PBoat_25ft_Goldhull_sm", "PBoat_25ft_Wavyhull_sm", "PBoat_30ft_Bluehull_sm", "PBoat_30ft_Redstripe_sm", "PBoat_30ft_Wavyhull_sm", "PBoat_57ft_Bluehull_sm", "PBoat_57ft_Bluestripe_sm", "PBoat_57ft_Goldhull_sm", "PBoat_57ft_Goldhull_sm", "PBoat_75ft_Bluehull_sm", "PBoat_75ft_Brownhull_sm", "PBoat_75ft_Redhull_sm", "sailboat_big_d_sm", "sailboat_big_u_sm", "sailboat_S_d_sm", "sailboat_S_u_sm", "ship_cranes_sm", "small_tanker_mhg", "Super_tanker_sm", "VEH_carrier01", "VEH_carrier01_high_detail_sm", "VEH_cruiser01", "VEH_destroyer01", "VEH_water_capsized_sm", "VEH_water_cargoC_sm", "VEH_water_cargoD_sm", "VEH_water_cargoE_sm", "VEH_water_cargoF_sm", "VEH_water_cargoG_sm", "VEH_water_cruiseship1_sm", "VEH_water_cruiseship2_sm", "VEH_water_diveboat_sm", "VEH_water_diveboat_Target_sm", "VEH_water_fishingboatlg01_sm", "VEH_water_fishingboatlg02_sm", "VEH_water_hovercraft01_sm", "VEH_water_LahainaPrincess_sm", "VEH_water_MauiPrincess_sm", "VEH_water_sailboat1_sm", "VEH_water_sailboat2_sm", "VEH_water_sailboat3_sm", "VEH_water_sailboat4_sm", "VEH_water_sailboat5_sm", "VEH_water_smallboat1_sm", "VEH_water_smallboat2_sm", "VEH_water_smallboat3_sm", "VEH_water_smallboat4_sm", "VEH_water_Sulphurqueen_sm", "VEH_water_supertanker_02_sm", "VEH_water_tanker01_sm", "VEH_water_tanker02_sm", "VEH_water_tanker03_sm", "VEH_water_yacht_280ft_sm", "wash_ferry_sm"})
        Me.ComboBox4.Location = New System.Drawing.Point(167, 107)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(214, 21)
        Me.ComboBox4.TabIndex = 63
        Me.ComboBox4.Visible = False
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Items.AddRange(New Object() {"Bucket", "Cargo_pod", "Tower Controller", "Flour_bomb", "Food_pallet", "TBM1c FT3", "TBM1c FT36", "TBM1c FT81", "TBM1c FT117", "TBM3 FT28", "Water Drop"})
        Me.ComboBox5.Location = New System.Drawing.Point(167, 107)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(214, 21)
        Me.ComboBox5.TabIndex = 64
        Me.ComboBox5.Visible = False
        '
        'ComboBox6
        '
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Items.AddRange(New Object() {"ANI_elephant_walk01_sm", "ANI_GiraffeWalk_Mature_sm", "ANI_ZebraWalk_Adult_sm", "HumpbackWhale", "OrcaWhale"})
        Me.ComboBox6.Location = New System.Drawing.Point(167, 107)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(214, 21)
        Me.ComboBox6.TabIndex = 65
        Me.ComboBox6.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 2000
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(219, 137)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 20)
        Me.Label1.TabIndex = 66
        Me.Label1.Text = "Choose Heading"
        Me.Label1.Visible = False
        '
        'MaskedTextBox1
        '
        Me.MaskedTextBox1.Location = New System.Drawing.Point(353, 135)
        Me.MaskedTextBox1.Mask = "000"
        Me.MaskedTextBox1.Name = "MaskedTextBox1"
        Me.MaskedTextBox1.Size = New System.Drawing.Size(28, 20)
        Me.MaskedTextBox1.TabIndex = 67
        Me.MaskedTextBox1.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(15, 226)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 68
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(153, 142)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 69
        Me.Label2.Text = "Label2"
        Me.Label2.Visible = False
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(406, 12)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Minimum = 30
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar1.Size = New System.Drawing.Size(45, 104)
        Me.TrackBar1.TabIndex = 70
        Me.TrackBar1.Value = 30
        Me.TrackBar1.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(215, 156)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 71
        Me.TextBox1.Visible = False
        '
        'ObjectPlacement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(409, 262)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.MaskedTextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox6)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Test)
        Me.Controls.Add(Me.ELEVLbl)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.RichResponses)
        Me.Controls.Add(Me.ButtonDisconnect)
        Me.Controls.Add(Me.ButtonConnect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.Name = "ObjectPlacement"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Redwing Flight - Object Placement"
        Me.TopMost = True
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonConnect As System.Windows.Forms.Button
    Friend WithEvents ButtonDisconnect As System.Windows.Forms.Button
    Friend WithEvents RichResponses As System.Windows.Forms.RichTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ELEVLbl As System.Windows.Forms.Label
    Friend WithEvents Test As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MaskedTextBox1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

End Class
