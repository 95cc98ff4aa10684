Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions

''' <summary>
''' The Help menu's jobs from the program's start (tests/StartHelper/HelpScenarios.vb), with the
''' stand-in licence server and web endpoints started here on loopback, on free ports; the
''' scenarios point the program's settings at them.
''' </summary>
Public Class HelpTests

    ''' <summary>
    ''' The stubs folder is found under the directory four levels above the test assembly's folder.
    ''' </summary>
    Private Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))

    Private Shared Function FreePort() As Integer
        ' Binding to port 0 lets the system pick a free port; the listener is stopped so the port
        ' is released before the process started with it binds it.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Return port
    End Function

    ' Starts a stand-in of stubs/ and waits for the line it writes once it listens.
    Private Shared Function StartStandIn(name As String, args As String) As Process
        ' The executable is run under mono from stubs/<name>/bin/Debug, with args appended after
        ' its quoted path.
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(Root, "stubs", name, "bin", "Debug", name & ".exe") & """ " & args) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Dim p = Process.Start(info)
        ' ReadLine blocks until the process writes its first line, which marks it as listening;
        ' the line itself is discarded.
        p.StandardOutput.ReadLine()
        Return p
    End Function

    ' Stops a stand-in with the system's kill: Mono's Process.Kill can take a stand-in for
    ' already ended once other child processes of the test have ended.
    Private Shared Sub StopStandIn(p As Process)
        ' Waiting for the kill command's exit means the signal has been sent before the caller
        ' goes on.
        Process.Start("kill", p.Id.ToString).WaitForExit()
    End Sub

    ' Runs a scenario against the web stand-in serving a new folder; returns what the scenario
    ' wrote and what the stand-in logged.
    Private Shared Function RunWithWeb(scenario As String) As (output As String, log As String)
        Dim folder = Path.Combine(Path.GetTempPath(), "HelpWeb-" & Guid.NewGuid.ToString("N"))
        ' The served folder gets a Downloads subfolder, the path the update check requests.
        Directory.CreateDirectory(Path.Combine(folder, "Downloads"))
        Dim address = "http://127.0.0.1:" & FreePort() & "/"
        Dim web = StartStandIn("WebEndpoints", address & " """ & folder & """")
        Dim output As String
        Try
            ' These variables are set on the test process itself, and processes started afterwards
            ' inherit them, so the scenario can read the address and folder.
            Environment.SetEnvironmentVariable("HELP_WEB_ADDRESS", address)
            Environment.SetEnvironmentVariable("HELP_WEB_FOLDER", folder)
            output = RunScenario(scenario)
        Finally
            StopStandIn(web)
            Directory.Delete(folder, True)
        End Try
        ' The log is read after the kill; ReadToEnd returns once the process's output stream
        ' closes.
        Return (output, web.StandardOutput.ReadToEnd())
    End Function

    <Fact>
    Public Sub About_ShowsEditionVersionMachineIdAndLicenceState()
        Dim output = RunScenario("HelpScenarios.About")
        ' The version must have four numeric parts, and the machine ID five hyphen-joined groups
        ' of four hex digits.
        Assert.Matches("about: About 2D Frame Analysis, Truss Edition \| 2D Frame Analysis, Truss Edition \| Version \d+\.\d+\.\d+\.\d+ \| " &
                       "Machine ID: [0-9A-F]{4}(-[0-9A-F]{4}){4} \| License: Standalone, not licensed \(demo mode\)", output)
    End Sub

    <Fact>
    Public Sub CheckForUpdates_NewerVersionIsTold_SameVersionIsTheLatest()
        Dim run = RunWithWeb("HelpScenarios.CheckForUpdates")
        Assert.Matches("message: A newer version \(\d+\.0\) is available; you are using version \d+\.\d+\.\d+\.\d+\.", run.output)
        Assert.Matches("message: You are using the latest version \(\d+\.\d+\.\d+\.\d+\)\.", run.output)
        ' The scenario checks for updates twice, and the log must show exactly one version.txt
        ' request for each check.
        Assert.Equal(2, Regex.Matches(run.log, "GET /Downloads/version.txt").Count)
    End Sub

    <Fact>
    Public Sub NetworkLicence_RefusedByTheServer_DemoModeAndNoAnalysis_BackToStandalone()
        Dim port = FreePort()
        Dim server = StartStandIn("LicenseServer", port.ToString)
        Dim output As String
        ' One home serves both scenario runs, so the second run reads the licence settings the
        ' first one kept.
        Dim home = NewHome()
        Try
            Environment.SetEnvironmentVariable("HELP_LICENSE_PORT", port.ToString)
            output = RunScenario("HelpScenarios.NetworkLicence", home)
            ' The settings check runs inside the Try, while the licence server is still up.
            Assert.Contains("licence server: 127.0.0.1:" & port, RunScenario("HelpScenarios.NetworkLicenceSettingsKept", home))
        Finally
            StopStandIn(server)
            Directory.Delete(home, True)
        End Try
        Dim refusal = "message: No network license is available from the license server at 127.0.0.1:" & port & "."
        ' Regex.Escape makes the dots in the address and the final full stop match literally; the
        ' refusal must appear exactly twice.
        Assert.Equal(2, Regex.Matches(output, Regex.Escape(refusal)).Count)
        Assert.Contains("licence: type Network, ok False, activate shown False, remove shown False", output)
        Assert.Contains("analysis complete: False", output)
        Assert.Contains("licence: type Standalone, ok False, activate shown True, remove shown False", output)
        ' The server's log is read only after it has been stopped, and it must record exactly two
        ' refusals.
        Assert.Equal(2, Regex.Matches(server.StandardOutput.ReadToEnd(), "Refused: 2DFrame-oldPort").Count)
    End Sub

    <Fact>
    Public Sub GlobalLicence_CustomerIdSentAndRefused_SeatReleasedOnLeaving_RefusedThroughTheUsageReport()
        Dim run = RunWithWeb("HelpScenarios.GlobalLicence")
        Assert.Contains("POST /global_licenses/check Customer=Customer 7&&", run.log)
        ' Single requires exactly one request to release unused seats.
        Assert.Single(Regex.Matches(run.log, "POST /global_licenses/clean_unused_global_licenses.php Customer=Customer 7&&"))
        Assert.Contains("POST /usage/report Customer=Customer 7&&", run.log)
        Assert.Equal(2, Regex.Matches(run.output, "message: No global network license is available for this machine\.").Count)
        Assert.Equal(2, Regex.Matches(run.output, "licence: type NetworkGlobal, ok False, activate shown False, remove shown False").Count)
        Assert.Contains("licence: type Standalone, ok False, activate shown True, remove shown False", run.output)
    End Sub

    <Fact>
    Public Sub Activate_MadeUpAndEmptyKeysRefused_NothingStored()
        Dim output = RunScenario("HelpScenarios.Activate")
        Assert.Matches("machine ID shown: [0-9A-F]{4}(-[0-9A-F]{4}){4}", output)
        ' Both keys, the made-up one and the empty one, draw the same refusal.
        Assert.Equal(2, Regex.Matches(output, "message: The activation key is not valid for this machine ID\.").Count)
        Assert.Equal(2, Regex.Matches(output, "ok False, activate shown True, remove shown False").Count)
        Assert.Contains("stored key: []", output)
    End Sub

    <Fact>
    Public Sub WebLinks_OpenTheHandlersAddressesThroughTheUrlOpener()
        ' The web-link scenario hands addresses to the xdg-open script from stubs instead of the
        ' system's opener.
        Environment.SetEnvironmentVariable("HELP_URL_OPENER", Path.Combine(Root, "stubs", "UrlOpener", "xdg-open"))
        Dim output = RunScenario("HelpScenarios.WebLink")
        Dim addresses = Regex.Matches(output, "handler's address: (https?://\S+)").Cast(Of Match).Select(Function(m) m.Groups(1).Value)
        ' Four handler addresses are printed, three of which are checked by name below.
        Assert.Equal(4, addresses.Count)
        Assert.Contains("Find on facebook, handler's address: https://www.facebook.com" & vbLf, output)
        Assert.Contains("YouTube channel, handler's address: https://www.youtube.com" & vbLf, output)
        Assert.Contains("Follow on Twitter, handler's address: https://twitter.com" & vbLf, output)
        ' The opener must have received every address, in the order the handlers printed them.
        Assert.Contains("opener got: " & String.Join(" ", addresses), output)
    End Sub

End Class
