Option Compare Text

' The Help menu: the user manual, the About box, the licence type, the licence settings, and
' activating or removing a licence. The licence decision itself is CheckThatLicenseStatusIsOK;
' the web links and the update check have their handlers in Form1.5.vb.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub UserManualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserManualToolStripMenuItem.Click
        HelpRequest()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        Dim f As New AboutBox1
        f.ProgramMode = Program_Mode.Truss
        f.ProgramName = MainformText
        f.machineID = machineID
        f.LicenseState = LicenseType.ToString & If(LicenseIsOK, ", licensed", ", not licensed (demo mode)")
        f.ShowDialog(Me)
    End Sub

#Region "License type"

    Private Sub StandaloneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StandaloneToolStripMenuItem.Click
        SetLicenseType(License_Type.Standalone, "Standalone")
    End Sub

    Private Sub NetworkToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NetworkToolStripMenuItem.Click
        SetLicenseType(License_Type.Network, "Network")
    End Sub

    Private Sub NetworkglobalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NetworkglobalToolStripMenuItem.Click
        SetLicenseType(License_Type.GlobalNetwork, "NetworkGlobal")
    End Sub

    ''' <summary>Leaving the global network licence releases its seat.</summary>
    Private Sub NetworkglobalToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles NetworkglobalToolStripMenuItem.CheckedChanged
        If Not NetworkglobalToolStripMenuItem.Checked Then ClearGlobalNetworkLicenseData()
    End Sub

    ''' <summary>
    ''' Keeps the choice under License/LicenseType with the string Form1_Load reads, moves the check
    ''' mark and checks the licence again.
    ''' </summary>
    Private Sub SetLicenseType(type As License_Type, typeString As String)
        SaveSetting("2D Frame Analysis", "License", "LicenseType", typeString)
        LicenseType = type
        StandaloneToolStripMenuItem.Checked = LicenseType = License_Type.Standalone
        NetworkToolStripMenuItem.Checked = LicenseType = License_Type.Network
        NetworkglobalToolStripMenuItem.Checked = LicenseType = License_Type.GlobalNetwork
        RecheckLicense()
    End Sub

    ''' <summary>
    ''' Decides the licence again and shows "Activate software..." or "Remove License" as Form1_Load
    ''' does: both only for a standalone licence.
    ''' </summary>
    Private Sub RecheckLicense()
        LicenseIsOK = CheckThatLicenseStatusIsOK()
        ToolStripMenuItem39.Available = (LicenseIsOK = False) And LicenseType = License_Type.Standalone
        ToolStripMenuItem20.Available = (LicenseIsOK = True) And LicenseType = License_Type.Standalone
    End Sub

    ''' <summary>
    ''' The dialog keeps the server's host and port as settings; the client resolves its host once,
    ''' so a new client takes them.
    ''' </summary>
    Private Sub NetworkLicenseSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NetworkLicenseSettingsToolStripMenuItem.Click
        If New NetworkLicenseSettingsForm().ShowDialog(Me) = DialogResult.OK Then client = New SocketClient
    End Sub

    Private Sub GlobalNetworkLicenseSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GlobalNetworkLicenseSettingsToolStripMenuItem.Click
        Call New GlobalNetworkLicenseSettingsForm().ShowDialog(Me)
    End Sub

#End Region

#Region "Activation"

    ''' <summary>
    ''' The key must be valid for this machine's ID; it is stored only then.
    ''' </summary>
    Private Sub ToolStripMenuItem39_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem39.Click
        Dim f As New ActivateSoftwareForm
        f.machineID = machineID
        If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim key = f.TextBox2.Text.Trim
        Dim extraData As Char
        If LicenseValidator.ValidateLicense(machineID, extraData, key) Then
            SaveSetting("2D Frame Analysis", "License", "ActivationKey", key)
            RecheckLicense()
            MessageBox.Show("The software is activated.", "Activate software", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("The activation key is not valid for this machine ID.", "Activate software", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem20.Click
        DeleteSetting("2D Frame Analysis", "License", "ActivationKey")
        RecheckLicense()
    End Sub

#End Region

End Class
