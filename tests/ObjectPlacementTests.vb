' Drives ObjectPlacement as a person would, with the SimConnect stand-in underneath: the notices
' it shows are read and dismissed, and its window messages are pumped while a job is awaited.
Public Class ObjectPlacementTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own temporary copy of the simulator variables, so SetSimvar and
    ''' File.Delete never alter the simvars.txt template.
    ''' </summary>
    Private ReadOnly simvars As String = Path.GetTempFileName()
    ''' <summary>
    ''' Captures the "Created ..." lines that object creation writes to the console; Dispose puts
    ''' standardOutput back.
    ''' </summary>
    Private ReadOnly output As New StringWriter()
    Private ReadOnly standardOutput As TextWriter = Console.Out
    ''' <summary>
    ''' Texts of the modal message boxes that the dismisser closed, in the order they appeared.
    ''' </summary>
    Private ReadOnly notices As New List(Of String)
    Private WithEvents dismisser As Timer
    Private form As ObjectPlacement

    Public Sub New()
        ' Overwriting is required because GetTempFileName has already created the empty file.
        File.Copy("simvars.txt", simvars, True)
        ' Connecting reads this variable and fails when it is unset or names a missing file.
        Environment.SetEnvironmentVariable("FSX_SIMVARS", simvars)
        Console.SetOut(output)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then form.Dispose()
        If dismisser IsNot Nothing Then dismisser.Dispose()
        Console.SetOut(standardOutput)
        File.Delete(simvars)
    End Sub

    ' Mono's message box keeps its text in msgbox_text.
    Private Sub dismisser_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles dismisser.Tick
        ' The forms are copied with ToList first, because closing one changes
        ' Application.OpenForms during the loop; the timer still fires inside a modal box's
        ' message loop, so a box never blocks a test.
        For Each notice As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
            notices.Add(notice.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(notice))
            notice.Close()
        Next
    End Sub

    ' Shows the form; its evaluation notice is dismissed as it comes.
    Private Sub Start(Optional ByVal shown As ObjectPlacement = Nothing)
        ' The timer has to be running before Show, because the evaluation notice is modal and
        ' appears while the form is being shown.
        dismisser = New Timer With {.Interval = 50, .Enabled = True}
        ' Uses a form the caller has already built, such as the application's main form, and
        ' otherwise a new one.
        form = If(shown, New ObjectPlacement())
        form.Show()
    End Sub

    Private Sub ConnectAndRead()
        Start()
        form.ButtonConnect.PerformClick()
        ' Replies are delivered through the window's message queue, so the first poll result has
        ' to be awaited before it can be read.
        WaitFor(Function() form.Test.Text.Contains("Cessna Skyhawk 172SP Paint1"))
    End Sub

    Private Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim deadline As Date = Date.Now.AddSeconds(10)
        ' Application.DoEvents runs the queued BeginInvoke deliveries; without pumping, no reply
        ' would ever reach the form.
        While Not condition() AndAlso Date.Now < deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        ' The condition is checked again, so running out the 10-second deadline fails the test.
        Assert.True(condition())
    End Sub

    Private Sub Tick()
        ' Runs one poll at once on this thread rather than waiting for Timer1's interval.
        GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.Timer1, New Object() {EventArgs.Empty})
    End Sub

    ' Button3 is hidden, so it is clicked through OnClick.
    Private Sub ClickAIButton()
        ' PerformClick does nothing on a button that cannot be selected.
        GetType(Button).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.Button3, New Object() {EventArgs.Empty})
    End Sub

    ' Sets a simulation variable in the simulator's file; Nothing removes it.
    Private Sub SetSimvar(ByVal name As String, ByVal value As String)
        ' The match is case-sensitive and needs no space before "=", so a name must be written as
        ' in the file for its line to be removed; when a value is set without removal, the
        ' appended line still wins, since the later line is read last.
        Dim lines As List(Of String) = File.ReadAllLines(simvars).Where(Function(l) Not l.StartsWith(name & "=")).ToList()
        If value IsNot Nothing Then lines.Add(name & "=" & value)
        ' The next poll reads the file again, so the change shows up on the following tick.
        File.WriteAllLines(simvars, lines)
    End Sub

    <Fact>
    Public Sub Start_ShowsTheNoticeThenTheMainWindow()
        Dim application As New Global.BannerTowing.My.MyApplication()
        ' Builds the main form the same way the application does at startup.
        application.GetType().GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(application, Nothing)
        Start(application.GetType().GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(application))
        ' Single requires that exactly one notice appeared before the main window.
        Assert.StartsWith("This program is provided for evaluation purposes", notices.Single())
        Assert.Equal(" Redwing Flight - Object Placement", form.Text)
        Assert.Equal(New Drawing.Size(409, 262), form.BackgroundImage.Size)
        Assert.True(form.ButtonConnect.Enabled)
        Assert.False(form.ButtonDisconnect.Enabled)
    End Sub

    <Fact>
    Public Sub Info_OpensTheAboutBoxAndOkClosesIt()
        Start()
        ' The About box is opened from the main form's Button1.
        form.Button1.PerformClick()
        Dim about As AboutBox1 = Application.OpenForms.OfType(Of AboutBox1)().Single()
        Assert.Equal("Redwing Flight - Object Placement", about.LabelTitle.Text)
        Assert.Equal("Version 1.0.0.0", about.LabelVersion.Text)
        Assert.Equal("Redwing Flight", about.LabelCompanyName.Text)
        Assert.StartsWith("This program is provided for evaluation purposes", about.LabelDescription.Text)
        about.OKButton.PerformClick()
        Assert.True(about.IsDisposed)
        ' A second click must open a fresh box, because OK closed and disposed the first one.
        form.Button1.PerformClick()
        Assert.False(Application.OpenForms.OfType(Of AboutBox1)().Single().IsDisposed)
    End Sub

    <Fact>
    Public Sub Connect_ShowsConnectedAndStartsPolling()
        Start()
        form.ButtonConnect.PerformClick()
        ' The newest response comes first: "Connected" precedes the earlier request line checked
        ' next.
        WaitFor(Function() form.RichResponses.Text.StartsWith("Connected to FSX"))
        Assert.Contains("Connection request sent ...", form.RichResponses.Text)
        Assert.True(form.ListBox1.Visible AndAlso form.MaskedTextBox1.Visible AndAlso form.Label1.Visible)
        Assert.True(form.Timer1.Enabled)
        Assert.True(form.ButtonDisconnect.Enabled)
    End Sub

    <Fact>
    Public Sub Connect_WithNoSimulatorRunning_AsksToStartIt()
        ' Unset, the connection fails inside the click itself, so nothing needs to be awaited.
        Environment.SetEnvironmentVariable("FSX_SIMVARS", Nothing)
        Start()
        form.ButtonConnect.PerformClick()
        Assert.Equal("Failed to connect - Please start FSX", form.RichResponses.Lines(0))
        Assert.True(form.ButtonConnect.Enabled)
        Assert.False(form.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub Polling_ShowsTheUserAircraftAsItMoves()
        ConnectAndRead()
        Assert.Contains("Lat: 47.4502", form.Test.Text)
        SetSimvar("Plane Latitude", "51.4775")
        WaitFor(Function() form.Test.Text.Contains("Lat: 51.4775"))
        Assert.Contains("Lon: -122.3088", form.Test.Text)
    End Sub

    <Fact>
    Public Sub Polling_ClosesTheFormAfterTheEvaluationLimit()
        ConnectAndRead()
        ' TextBox1 counts the ticks; 300 is still allowed, and the 301st tick closes the form.
        While form.TextBox1.Text <> "300"
            Tick()
        End While
        Assert.False(form.IsDisposed)
        Tick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub CategoryList_ShowsTheMatchingComboBox()
        Start()
        ' Index 4 shows ComboBox6 and index 5 shows ComboBox5, and choosing another index hides
        ' the previous box.
        form.ListBox1.SelectedIndex = 4
        Assert.True(form.ComboBox6.Visible)
        form.ListBox1.SelectedIndex = 5
        Assert.True(form.ComboBox5.Visible)
        Assert.False(form.ComboBox6.Visible)
    End Sub

    <Fact>
    Public Sub Load_PlacesTheChosenObjectOnTheGroundAtTheLastPosition()
        ConnectAndRead()
        form.ListBox1.SelectedIndex = 5
        form.ComboBox5.SelectedItem = "Bucket"
        form.Button2.PerformClick()
        ' The exact match means one object, placed at the last polled position with heading 90, on
        ' the ground and at airspeed 0.
        Assert.Equal("Created ""Bucket"" at 47.4502, -122.3088, 433 ft heading 90 pitch 0 bank 0 on ground 1 airspeed 0", output.ToString().Trim())
        Assert.Equal("090", form.MaskedTextBox1.Text)
        Assert.False(form.ComboBox5.Visible)
    End Sub

    <Fact>
    Public Sub Load_NotConnected_AsksToConnect()
        Start()
        form.Button2.PerformClick()
        Assert.Equal("Please connect to Simconnect", notices.Last())
    End Sub

    <Fact>
    Public Sub Load_WithNothingChosen_AsksForAnItemAndKeepsPolling()
        ConnectAndRead()
        form.Button2.PerformClick()
        WaitFor(Function() form.RichResponses.Lines(0) = "Please select an aircraft or other item")
        Assert.True(form.Timer1.Enabled)
        ' Empty output proves that no object was created.
        Assert.Equal("", output.ToString())
    End Sub

    <Fact>
    Public Sub AIAircraft_IsCreatedAtTheUserAttitudeTenKnotsSlower()
        SetSimvar("PLANE PITCH DEGREES", "2.5")
        SetSimvar("PLANE BANK DEGREES", "-10")
        ' Indicated 120 knots is expected to give an AI airspeed of 120 - 10 = 110, with the
        ' user's pitch and bank copied.
        SetSimvar("AIRSPEED INDICATED", "120")
        ConnectAndRead()
        form.ListBox1.SelectedIndex = 0
        form.ComboBox1.SelectedItem = "Piper Cub"
        ClickAIButton()
        Assert.Equal("Created ""Piper Cub"" Redwing1 at 47.4502, -122.3088, 433 ft heading 90 pitch 2.5 bank -10 on ground 0 airspeed 110", output.ToString().Trim())
        SetSimvar("AIRSPEED INDICATED", "0")
        ' This poll picks up the zero airspeed before the second aircraft is made.
        Tick()
        WaitFor(Function() form.Test.Text.Contains("Cessna Skyhawk 172SP Paint1"))
        ClickAIButton()
        ' The tail number counts up (Redwing2), and an indicated 0 gives 0, not -10.
        Assert.EndsWith("Redwing2 at 47.4502, -122.3088, 433 ft heading 90 pitch 2.5 bank -10 on ground 0 airspeed 0", output.ToString().Trim())
    End Sub

    <Fact>
    Public Sub AIAircraft_NotConnected_AsksToConnect()
        Start()
        ClickAIButton()
        Assert.Equal("Please connect to Simconnect", notices.Last())
    End Sub

    <Fact>
    Public Sub SimulatorException_OtherThan22_StopsPolling()
        ConnectAndRead()
        ' With the variable gone, the next request replies with exception 7.
        SetSimvar("AIRSPEED INDICATED", Nothing)
        Tick()
        WaitFor(Function() form.RichResponses.Lines(0) = "Exception received: 7")
        Assert.False(form.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub SimulatorQuit_ClosesTheConnection()
        ConnectAndRead()
        ' Without the file, the next request gets the reply that is raised as quit.
        File.Delete(simvars)
        Tick()
        WaitFor(Function() form.RichResponses.Lines(0) = "FSX has exited")
        Assert.True(form.ButtonConnect.Enabled)
        Assert.False(form.ButtonDisconnect.Enabled)
        Assert.False(form.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub Disconnect_ClosesTheConnectionAndHidesTheBoxes()
        ConnectAndRead()
        form.ButtonDisconnect.PerformClick()
        Assert.Equal("Connection Closed", form.RichResponses.Lines(0))
        Assert.False(form.RichResponses.Visible OrElse form.Test.Visible OrElse form.Timer1.Enabled)
        Assert.True(form.ButtonConnect.Enabled)
    End Sub

    <Fact>
    Public Sub ClosingTheWindow_ReleasesTheConnection()
        ConnectAndRead()
        form.Close()
        ' Closing must clear the form's connection field.
        Assert.Null(GetType(ObjectPlacement).GetField("fsx_simconnect", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form))
    End Sub
End Class
