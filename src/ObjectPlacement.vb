Imports System.Runtime.InteropServices
Imports Microsoft.FlightSimulator.SimConnect
Public Class ObjectPlacement
    Public Enum StructDefinitions
        Location
        Waypoints
    End Enum
    Private fsx_simconnect As SimConnect = Nothing     'the SimConnect object

    ''' <summary>
    ''' This value must be the same one passed to the SimConnect constructor and checked in
    ''' DefWndProc. &amp;H402 is WM_USER (&amp;H400) + 2.
    ''' </summary>
    Const WM_USER_SIMCONNECT As Integer = &H402         'define a User message constant for the call back
    ' SimConnect Events
    Public Enum DEFINITIONS                             'Set up the data definition structure
        ObjectWaypoints
    End Enum
    ' *******************************************************************************************************************
    Public Enum DATA_REQUESTS                           ' this is how you declare a data request, so you can check 
        REQUEST_OBJECT
    End Enum
    '  *************************************************************************************************
    Public Enum AIEVENTS
        PAUSED
        SEND_UNPAUSE
        throttle
    End Enum
    '  *************************************************************************************************
    Public Enum GROUPID
        FLAG = 2000000000
    End Enum
    ' *******************************************************************************************************************
    Public Enum Requests
        Request1 = 1
    End Enum
    ' *******************************************************************************************************************
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure AircraftLocation
        ''' <summary>
        ''' The fields of this structure must stay in the same order and have the same sizes as the
        ''' AddToDataDefinition calls (datum 0 to 8). SizeConst 256 matches STRING256, and Pack 1
        ''' keeps padding from shifting the fields.
        ''' </summary>
        <MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=256)>
        Public title As String   'always set this to the full length of the string, when mashalling strings
        Public latitude As Double
        Public longitude As Double
        Public altitude As Double
        Public Pitch As Double
        Public Bank As Double
        Public Heading As Double
        Public OnGround As Boolean
        Public Airspeed As Integer
    End Structure
#Region "Subs and Functions"
    '  *************************************************************************************************
    Sub New()                                           'a memthod to initialize
        MyBase.New()                                    'MyBase refers to the parent
        InitializeComponent()
        ' At start only Connect is enabled, and Disconnect stays disabled until a connection is
        ' made.
        SetButtons(True, False, False)
    End Sub
    Private Sub SetButtons(ByVal bConnect As Boolean, ByVal bRequest As Boolean, ByVal bDisconnect As Boolean)
        ButtonConnect.Enabled = bConnect                 ' sets the state of the connect button
        ButtonDisconnect.Enabled = bDisconnect           ' sets the state of the DisConnect button
    End Sub
    '  *************************************************************************************************
    Private Sub ButtonConnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonConnect.Click
        ' Only one connection is held at a time. The other branch closes it, so the next click can
        ' connect again.
        If fsx_simconnect Is Nothing Then  ' the connection has not been attempted yet
            Try
                ' The constructor throws when the simulator is not running, and the Catch below
                ' reports that. The form's handle is the target for WM_USER_SIMCONNECT.
                fsx_simconnect = New SimConnect(" Object Placement", Me.Handle, WM_USER_SIMCONNECT, Nothing, 0)
                initDataRequest()
                DisplayText("Connection request sent ...")
                SetButtons(False, True, True)

                '**** Make the boxes visible
                RichResponses.Visible = True
                MaskedTextBox1.Visible = True
                Label1.Visible = True
                ListBox1.Visible = True
            Catch ex As Exception
                RichResponses.Visible = True
                DisplayText("Failed to connect - Please start FSX")
            End Try
        Else ' this should never happen
            RichResponses.Visible = True
            DisplayText("Error - try again")
            CloseConnection()
        End If
    End Sub
    '  *************************************************************************************************
    Private Sub initDataRequest()
        ' listen to connect and quit msgs                    
        AddHandler fsx_simconnect.OnRecvOpen, AddressOf fsx_simconnect_OnRecvOpen
        AddHandler fsx_simconnect.OnRecvQuit, AddressOf fsx_simconnect_OnRecvQuit
        AddHandler fsx_simconnect.OnRecvException, AddressOf fsx_simconnect_OnRecvException
        ' - will associate altitude, latitude and longitude with REQUEST_DATA id
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Location, "title", "", SIMCONNECT_DATATYPE.STRING256, 0.0F, 0)
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Location, "Plane Latitude", "degrees", SIMCONNECT_DATATYPE.FLOAT64, 0.0F, 1)
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Location, "Plane Longitude", "degrees", SIMCONNECT_DATATYPE.FLOAT64, 0.0F, 2)
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Location, "Plane Altitude", "feet", SIMCONNECT_DATATYPE.FLOAT64, 0.0F, 3)
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Location, "PLANE PITCH DEGREES", "Radians", SIMCONNECT_DATATYPE.FLOAT64, 0.0F, 4)
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Location, "PLANE BANK DEGREES", "Radians", SIMCONNECT_DATATYPE.FLOAT64, 0.0F, 5)
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Location, "PLANE HEADING DEGREES TRUE", "Radians", SIMCONNECT_DATATYPE.FLOAT64, 0.0F, 6)
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Location, "SIM ON GROUND", "Bool", SIMCONNECT_DATATYPE.INT32, 0.0F, 7)
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Location, "AIRSPEED INDICATED", "Knots", SIMCONNECT_DATATYPE.INT32, 0.0F, 8)
        ' catch a simobject data request
        AddHandler fsx_simconnect.OnRecvSimobjectDataBytype, AddressOf fsx_simconnect_OnRecvSimobjectDataBytype
        ' Registration comes after every AddToDataDefinition call, so the reply can be marshalled
        ' straight into AircraftLocation.
        fsx_simconnect.RegisterDataDefineStruct(Of AircraftLocation)(StructDefinitions.Location)
    End Sub
    '  *************************************************************************************************
    Private Sub fsx_simconnect_OnRecvOpen(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_OPEN)   ' this handles the open event
        DisplayText("Connected to FSX")
        ' Polling starts only once the simulator has confirmed the connection.
        Timer1.Enabled = True
    End Sub
    '  *************************************************************************************************
    Private Sub fsx_simconnect_OnRecvQuit(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV)   'this handles the Quit even because we want to clean up after FSX exits
        DisplayText("FSX has exited")
        ' The connection is closed first, and only then is Connect enabled again.
        CloseConnection()
        SetButtons(True, False, False)
        Timer1.Enabled = False
    End Sub
    Private Sub fsx_simconnect_OnRecvException(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_EXCEPTION) 'catches when no object is selected
        ' Code 22 is reported as "no item selected" and polling carries on. Any other code stops
        ' Timer1.
        If data.dwException.ToString() = "22" Then
            DisplayText("Please select an aircraft or other item")
        Else
            DisplayText("Exception received: " & data.dwException.ToString())
            Timer1.Enabled = False
        End If
    End Sub
    Private Sub fsx_simconnect_OnRecvSimobjectDataBytype(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_SIMOBJECT_DATA_BYTYPE) 'this handles the data reply
        Dim location As AircraftLocation = data.dwData(0)
        aircraft = location.title
        Lat = location.latitude
        Lon = location.longitude
        alt = location.altitude
        Pch = location.Pitch
        Bk = location.Bank
        Head = location.Heading
        OnGr = location.OnGround
        Airsp = location.Airspeed
        Test.Text = aircraft & Environment.NewLine & "Lat: " & Lat & Environment.NewLine & "Lon: " & Lon & Environment.NewLine & "Alt: " & alt
    End Sub
    ' *******************************************************************************************************************
    'this is to make sure we close the connection and unhook the even hadler when we exit the form
    Private Sub ObjectPlacement_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' This is also reached when Timer1 closes the form at the time limit, so the connection is
        ' released then too.
        CloseConnection()
    End Sub
    '  *************************************************************************************************
    Private Sub ButtonDisconnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonDisconnect.Click
        ' Both timers are stopped, so no requests are sent on a closed connection.
        Timer2.Enabled = False
        CloseConnection()
        SetButtons(True, False, False)
        DisplayText("Connection Closed")
        Test.Visible = False
        RichResponses.Visible = False
        Timer1.Enabled = False
    End Sub
    ' *******************************************************************************************************************
    ' this function is called continuously to check for message response events and if there is nothing - it just returns
    Protected Overrides Sub DefWndProc(ByRef m As System.Windows.Forms.Message)

        'catch the incoming window message here
        If m.Msg = WM_USER_SIMCONNECT Then
            ' Messages can still be queued after CloseConnection has set the object to Nothing, so
            ' they are dropped here rather than dispatched.
            If fsx_simconnect IsNot Nothing Then
                fsx_simconnect.ReceiveMessage()
            End If
        Else
            MyBase.DefWndProc(m)
        End If

    End Sub
    '  *************************************************************************************************
    Public Property Connected() As Boolean
        Get
            Return blnConnected
        End Get
        Set(ByVal value As Boolean)
            blnConnected = value
        End Set
    End Property
    '  *************************************************************************************************
    Public Sub CloseConnection()
        If fsx_simconnect IsNot Nothing Then
            ' The object is set to Nothing after Dispose, so the Nothing checks elsewhere treat
            ' the form as disconnected. A second call, for example from FormClosed after the quit
            ' event, does nothing.
            fsx_simconnect.Dispose()
            fsx_simconnect = Nothing
            Connected = False
        End If
    End Sub
    '  *************************************************************************************************
    Public Sub DisplayText(ByVal text As String)
        ' The newest message goes at the top, with older text pushed down.
        RichResponses.Text = text & Environment.NewLine & RichResponses.Text
    End Sub
#End Region
#Region "Variables"
    Private blnConnected As Boolean = False
    Dim line = 0
    ''' <summary>
    ''' These fields hold the values from the last data reply and feed the positions used for
    ''' placement.
    ''' </summary>
    Dim aircraft As String
    Dim Lat As Double
    Dim Lon As Double
    Dim alt As Double
    Dim Pch As Double
    Dim Bk As Double
    Dim Head As Double
    Dim OnGr As Boolean
    Dim Airsp As Integer
    Dim count As Integer
    Dim intBtnClkCount As Integer = 0
#End Region
#Region "Place Object Button" 'used to load an Other type object
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Test.Visible = True 'make the text box visible
        If fsx_simconnect Is Nothing Then  ' the connection has not been attempted yet
            Try
                MessageBox.Show("Please connect to Simconnect")
            Catch ex As Exception
                DisplayText("Failed to connect")
            End Try
        Else
            Dim InitPosition As SIMCONNECT_DATA_INITPOSITION = New SIMCONNECT_DATA_INITPOSITION()
            Dim strObjectName As String = "" 'name of object to be placed
            ' The position comes from the last data reply. Before the first reply these fields are
            ' still 0.
            InitPosition.Altitude = alt
            InitPosition.Latitude = Lat
            InitPosition.Longitude = Lon
            InitPosition.Pitch = 0
            InitPosition.Bank = 0
            ' An empty heading falls back to "090". The "000" mask limits entry to three digits,
            ' 000 to 999, and the text is converted to a number on assignment.
            If MaskedTextBox1.Text = "" Then
                MaskedTextBox1.Text = "090"
            End If
            InitPosition.Heading = MaskedTextBox1.Text
            ' OnGround 1 asks the simulator to set the object on the ground under the given
            ' position.
            InitPosition.OnGround = 1
            InitPosition.Airspeed = Airsp

            ' The list handler keeps at most one combo box visible, so the first visible box is
            ' the chosen category. It is hidden after placing, so the next placement needs a
            ' category picked again.
            If ComboBox1.Visible = True Then
                strObjectName = ComboBox1.Text
                ComboBox1.Visible = False
            ElseIf ComboBox2.Visible = True Then
                strObjectName = ComboBox2.Text
                ComboBox2.Visible = False
            ElseIf ComboBox3.Visible = True Then
                strObjectName = ComboBox3.Text
                ComboBox3.Visible = False
            ElseIf ComboBox4.Visible = True Then
                strObjectName = ComboBox4.Text
                ComboBox4.Visible = False
            ElseIf ComboBox5.Visible = True Then
                strObjectName = ComboBox5.Text
                ComboBox5.Visible = False
            ElseIf ComboBox6.Visible = True Then
                strObjectName = ComboBox6.Text
                ComboBox6.Visible = False
            End If

            fsx_simconnect.AICreateSimulatedObject(strObjectName, InitPosition, Requests.Request1)
        End If

    End Sub
#End Region
#Region "Listbox and Comboxes"
    ''' <summary>
    ''' The indexes follow the order of the ListBox items. Index 4, Animals, shows ComboBox6 and
    ''' index 5, Other, shows ComboBox5, so the box numbers do not follow the list order.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedIndex = 0 Then 'Load list of aircraft
            ComboBox1.Visible = True
            ComboBox2.Visible = False
            ComboBox3.Visible = False
            ComboBox4.Visible = False
            ComboBox5.Visible = False
            ComboBox6.Visible = False
            Label1.Visible = True
            MaskedTextBox1.Visible = True
        ElseIf ListBox1.SelectedIndex = 1 Then 'Load list of helicopters
            ComboBox1.Visible = False
            ComboBox2.Visible = True
            ComboBox3.Visible = False
            ComboBox4.Visible = False
            ComboBox5.Visible = False
            ComboBox6.Visible = False
            Label1.Visible = True
            MaskedTextBox1.Visible = True
        ElseIf ListBox1.SelectedIndex = 2 Then 'Load list of Vehicles
            ComboBox1.Visible = False
            ComboBox2.Visible = False
            ComboBox3.Visible = True
            ComboBox4.Visible = False
            ComboBox5.Visible = False
            ComboBox6.Visible = False
            Label1.Visible = True
            MaskedTextBox1.Visible = True
        ElseIf ListBox1.SelectedIndex = 3 Then 'Load list of Boats
            ComboBox1.Visible = False
            ComboBox2.Visible = False
            ComboBox3.Visible = False
            ComboBox4.Visible = True
            ComboBox5.Visible = False
            ComboBox6.Visible = False
            Label1.Visible = True
            MaskedTextBox1.Visible = True
        ElseIf ListBox1.SelectedIndex = 4 Then 'Load list of Animals
            ComboBox1.Visible = False
            ComboBox2.Visible = False
            ComboBox3.Visible = False
            ComboBox4.Visible = False
            ComboBox6.Visible = True
            ComboBox5.Visible = False
            Label1.Visible = True
            MaskedTextBox1.Visible = True
        ElseIf ListBox1.SelectedIndex = 5 Then 'Load list of Other
            ComboBox1.Visible = False
            ComboBox2.Visible = False
            ComboBox3.Visible = False
            ComboBox4.Visible = False
            ComboBox6.Visible = False
            ComboBox5.Visible = True
            Label1.Visible = True
            MaskedTextBox1.Visible = True
        End If
    End Sub
#End Region
#Region "Update Button"
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Test.Visible = True 'make the text box visible
        If fsx_simconnect Is Nothing Then  ' the connection has not been attempted yet
            Try
                MessageBox.Show("Please connect to Simconnect")
            Catch ex As Exception
                DisplayText("Failed to connect")
            End Try
        Else
            'request the user objectplanes title and positioning data
            fsx_simconnect.RequestDataOnSimObjectType(Requests.Request1, StructDefinitions.Location, 0, SIMCONNECT_SIMOBJECT_TYPE.USER)
        End If
        count = count + 1
        ' Timer1 ticks every 2000 ms, so the form closes on the 301st tick, about 602 seconds of
        ' connected time. The counter is never reset, so time adds up across reconnects.
        TextBox1.Text = count
        If count > 300 Then
            Me.Close()
        End If
    End Sub
#End Region
#Region "AI Button"
    'This button will load the object into FSX as a AI object
    'It will flash on the screen as it is being updated in FSX
    'so it is important to hide the original object
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'Only works for Sim Obejects
        Dim InitPosition As New SIMCONNECT_DATA_INITPOSITION
        Dim strObjectName As String = "" 'this is the Sim Object eg Cessna 172...
        Dim strTailNumber As String 'Name to be assigned to the object in FSX
        If fsx_simconnect Is Nothing Then  ' not connected, as the Load button checks
            MessageBox.Show("Please connect to Simconnect")
            Exit Sub
        End If
        ' strName is built before the increment and strTailNumber after it, so both end in the same
        ' number. The third click gives suffix 3.
        Dim strName As String = "Redwing" & intBtnClkCount + 1
        Label2.Text = 0
        intBtnClkCount = intBtnClkCount + 1
        Label2.Text = intBtnClkCount
        Test.Text = strName
        Timer2.Enabled = True
        If ComboBox1.Visible = True Then 'use selected aircraft type
            strObjectName = ComboBox1.Text
        ElseIf ComboBox2.Visible = True Then 'use selected helicopter type
            strObjectName = ComboBox2.Text
        End If
        InitPosition.Altitude = alt
        InitPosition.Latitude = Lat
        InitPosition.Longitude = Lon
        InitPosition.Pitch = Pch
        InitPosition.Bank = Bk
        If MaskedTextBox1.Text = "" Then
            MaskedTextBox1.Text = "090"
        End If
        strTailNumber = "Redwing" & Label2.Text
        InitPosition.Heading = MaskedTextBox1.Text
        ' OnGround 0 creates the aircraft in the air, using the user's pitch, bank and altitude.
        InitPosition.OnGround = 0
        ' The new aircraft starts 10 knots slower than the last indicated airspeed read, and at 0
        ' below 10 knots, as the field is unsigned. For example, 120 knots read gives 110.
        InitPosition.Airspeed = Math.Max(Airsp - 10, 0)
        fsx_simconnect.AICreateNonATCAircraft(strObjectName, strTailNumber, InitPosition, Requests.Request1)
    End Sub
#End Region
#Region "Case Studies Button"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        AboutBox1.Show()
    End Sub
#End Region
#Region "Program Load - Displays info"
    ''' <summary>
    ''' The notice is modal and blocks until it is dismissed, before the form is shown.
    ''' </summary>
    Private Sub ObjectPlacement_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        MessageBox.Show("This program is provided for evaluation purposes" & vbCrLf & _
                        "and will operate for 5 minutes only" & vbCrLf & _
                        "Check our web page for the full version" & vbCrLf & vbCrLf & _
                        "http://www.redwing-flight.example")
    End Sub
#End Region


End Class
