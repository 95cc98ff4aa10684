Imports System.IO

Public Class FrameAnalysisStartTests

    ' Runs the program's main window through StartHelper in its own process with the given HOME
    ' (a new user's documents and settings) and returns what the helper wrote.
    Private Shared Function Start(home As String) As String
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StartHelper.exe") & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables("HOME") = home
        Using p = Process.Start(info)
            Dim output = p.StandardOutput.ReadToEnd()
            Assert.True(p.WaitForExit(120000))
            Assert.Equal(0, p.ExitCode)
            Return output
        End Using
    End Function

    <Fact>
    Public Sub Start_NewUser_DemoNoticeTemplateChooserAndDefaultModel_SettingsKeptForTheNextStart()
        Dim home = Path.Combine(Path.GetTempPath(), "FrameAnalysisStart-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(home)
        Try
            Dim first = Start(home)
            Assert.Matches("demo notice: [0-9A-F]{4}(-[0-9A-F]{4}){4}", first)
            Assert.Contains("template chooser", first)
            Assert.Contains("materials: Steel|Concrete", first)
            Assert.Contains("sections: H Section|Rect Section", first)
            Assert.Contains("load cases: Load case 1|Self weight", first)
            Assert.Contains("units: Default Metric", first)
            Assert.Contains("canvas has the model: True", first)
            Dim folder = Directory.GetDirectories(home, "2D Frame Analysis", SearchOption.AllDirectories).Single
            For Each f In {"UserViewOptions.dat", "Units.dat", "RecentProjects.dat"}
                Assert.True(File.Exists(Path.Combine(folder, f)), f)
            Next

            ' The next start reads the units back, and the chooser stays away once unticked.
            Dim second = Start(home)
            Assert.Contains("demo notice:", second)
            Assert.DoesNotContain("template chooser", second)
            Assert.Contains("units: Default US", second)
        Finally
            Directory.Delete(home, True)
        End Try
    End Sub

End Class
