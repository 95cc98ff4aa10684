Imports System.IO

''' <summary>
''' Starts the program's main window in a process of its own through StartHelper's Host (see
''' tests/StartHelper/Host.vb), runs one scenario against it and returns what it wrote. Each run
''' gets a new user's HOME unless the test passes one, so settings and documents start empty.
''' </summary>
Public Module ProgramHost

    Public Function RunScenario(scenario As String, Optional home As String = Nothing) As String
        Dim ownHome = home Is Nothing
        If ownHome Then home = NewHome()
        Try
            Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StartHelper.exe") & """") With {
                .UseShellExecute = False, .RedirectStandardOutput = True}
            info.EnvironmentVariables("HOME") = home
            info.EnvironmentVariables("MONO_IOMAP") = "all"
            info.EnvironmentVariables("FRAMEANALYSIS_SCENARIO") = scenario
            Using p = Process.Start(info)
                ' Read while waiting, so that a scenario left hanging on a dialog is ended at the limit.
                Dim reading = p.StandardOutput.ReadToEndAsync()
                Dim ended = p.WaitForExit(180000)
                If Not ended Then p.Kill()
                Dim output = reading.Result
                Assert.True(ended, scenario & " did not end: " & output)
                Assert.True(output.Contains("SCENARIO OK"), output)
                Return output
            End Using
        Finally
            If ownHome Then Directory.Delete(home, True)
        End Try
    End Function

    Public Function NewHome() As String
        Dim home = Path.Combine(Path.GetTempPath(), "FrameAnalysisHome-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(home)
        Return home
    End Function

End Module
