Imports System.IO
Imports System.Reflection
Imports FrameAnalysis

''' <summary>
''' The Help menu's jobs, each from the program's start. HelpTests starts the stand-in servers on
''' loopback and passes where they are in HELP_LICENSE_PORT, HELP_WEB_ADDRESS and HELP_WEB_FOLDER,
''' and the stand-in URL opener in HELP_URL_OPENER.
''' </summary>
Public Class HelpScenarios

    Private Shared Function LicenseIsOK(form As Form1) As Boolean
        Return CBool(GetType(Form1).GetField("LicenseIsOK", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form))
    End Function

    Private Shared Sub SayLicence(form As Form1)
        Say("licence: type " & GetSetting("2D Frame Analysis", "License", "LicenseType", "") & ", ok " & LicenseIsOK(form) &
            ", activate shown " & form.ToolStripMenuItem39.Available & ", remove shown " & form.ToolStripMenuItem20.Available)
    End Sub

    Public Shared Sub About(form As Form1)
        Answer(Of AboutBox1)(Sub(f)
                                 Say("about: " & f.Text & " | " & f.Label1.Text.Replace(vbCrLf, " | "))
                                 f.DialogResult = DialogResult.OK
                             End Sub)
        form.AboutToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>The web stand-in offers a newer version, then this one.</summary>
    Public Shared Sub CheckForUpdates(form As Form1)
        FrameAnalysis.My.MySettings.Default("WebBaseAddress") = Environment.GetEnvironmentVariable("HELP_WEB_ADDRESS")
        Dim versionFile = Path.Combine(Environment.GetEnvironmentVariable("HELP_WEB_FOLDER"), "Downloads", "version.txt")
        Dim current = Assembly.GetEntryAssembly().GetName().Version
        For Each offered In {New Version(current.Major + 1, 0), current}
            File.WriteAllText(versionFile, offered.ToString)
            AnswerMessage("OK")
            form.ToolStripMenuItem54.PerformClick()
        Next
    End Sub

    ''' <summary>
    ''' Network (local) against the stand-in licence server, an analysis, and back to standalone.
    ''' </summary>
    Public Shared Sub NetworkLicence(form As Form1)
        Answer(Of NetworkLicenseSettingsForm)(Sub(f)
                                                  f.TextBox1.Text = "127.0.0.1"
                                                  f.NumericUpDown1.Value = CInt(Environment.GetEnvironmentVariable("HELP_LICENSE_PORT"))
                                                  f.DialogResult = DialogResult.OK
                                              End Sub)
        form.NetworkLicenseSettingsToolStripMenuItem.PerformClick()
        AnswerMessage("OK")
        form.NetworkToolStripMenuItem.PerformClick()
        SayLicence(form)
        AnswerMessage("OK")
        form.RunAnalysisToolStripMenuItem.PerformClick()
        Say("analysis complete: " & form.Model.AnalysisComplete)
        form.StandaloneToolStripMenuItem.PerformClick()
        SayLicence(form)
    End Sub

    ''' <summary>What the Local Network license settings dialog holds at the next start.</summary>
    Public Shared Sub NetworkLicenceSettingsKept(form As Form1)
        Answer(Of NetworkLicenseSettingsForm)(Sub(f)
                                                  Say("licence server: " & f.TextBox1.Text & ":" & f.NumericUpDown1.Value)
                                                  f.DialogResult = DialogResult.Cancel
                                              End Sub)
        form.NetworkLicenseSettingsToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' A customer ID, then Network (global) against the web stand-in, back to standalone, and
    ''' Network (global) again with a base address whose check lands on the usage report.
    ''' </summary>
    Public Shared Sub GlobalLicence(form As Form1)
        FrameAnalysis.My.MySettings.Default("WebBaseAddress") = Environment.GetEnvironmentVariable("HELP_WEB_ADDRESS")
        Answer(Of GlobalNetworkLicenseSettingsForm)(Sub(f)
                                                        f.TextBox1.Text = "Customer 7"
                                                        f.DialogResult = DialogResult.OK
                                                    End Sub)
        form.GlobalNetworkLicenseSettingsToolStripMenuItem.PerformClick()
        AnswerMessage("OK")
        form.NetworkglobalToolStripMenuItem.PerformClick()
        SayLicence(form)
        form.StandaloneToolStripMenuItem.PerformClick()
        SayLicence(form)
        FrameAnalysis.My.MySettings.Default("WebBaseAddress") = Environment.GetEnvironmentVariable("HELP_WEB_ADDRESS") & "usage/report?"
        AnswerMessage("OK")
        form.NetworkglobalToolStripMenuItem.PerformClick()
        SayLicence(form)
    End Sub

    ''' <summary>A made-up key, then an empty one.</summary>
    Public Shared Sub Activate(form As Form1)
        For Each key In {"0123-4567-89AB-CDEF-0123-4567-89AB-CDEF", ""}
            Answer(Of ActivateSoftwareForm)(Sub(f)
                                                Say("machine ID shown: " & f.TextBox1.Text)
                                                f.TextBox2.Text = key
                                                f.DialogResult = DialogResult.OK
                                            End Sub)
            AnswerMessage("OK")
            form.ToolStripMenuItem39.PerformClick()
            SayLicence(form)
        Next
        Say("stored key: [" & GetSetting("2D Frame Analysis", "License", "ActivationKey", "") & "]")
    End Sub

    ''' <summary>
    ''' Puts the stand-in URL opener first on PATH and clicks "Go to website" and the three social
    ''' links. Mono 6.8 runs an address only as a file of that path on PATH, so the address each
    ''' handler holds (the string in its code) is linked to the opener too.
    ''' </summary>
    Public Shared Sub WebLink(form As Form1)
        Dim folder = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "url-opener")
        Dim opener = Environment.GetEnvironmentVariable("HELP_URL_OPENER")
        Dim log = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "opened-urls.txt")
        Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        For Each item In {form.ToolStripMenuItem52, form.ToolStripMenuItem42, form.ToolStripMenuItem47, form.ToolStripMenuItem48}
            Dim handler = GetType(Form1).GetMethod(item.Name & "_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim il = handler.GetMethodBody().GetILAsByteArray()
            Dim address = handler.Module.ResolveString(BitConverter.ToInt32(il, Array.IndexOf(il, CByte(&H72)) + 1))
            Dim link = Path.Combine(folder, address)
            Directory.CreateDirectory(Path.GetDirectoryName(link))
            For Each name In {Path.Combine(folder, "xdg-open"), link}
                Process.Start("ln", "-sf """ & opener & """ """ & name & """").WaitForExit()
            Next
            Say(item.Text & ", handler's address: " & address)
            item.PerformClick()
            WaitUntil(Function() File.Exists(log) AndAlso File.ReadAllText(log).Contains(address), 10000)
        Next
        Say("opener got: " & File.ReadAllText(log).Trim.Replace(vbLf, " "))
    End Sub

End Class
