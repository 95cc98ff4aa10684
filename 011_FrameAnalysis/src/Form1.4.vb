Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading
Imports CommonClasses
Imports CommonClasses.UnitsEnums

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Main form of the truss edition. Load trims the shared frame-analysis UI down to truss
    ''' features, reads the license type and machine fingerprint while a splash screen runs on its
    ''' own thread, and restores view options, units and recent projects from binary settings files.
    ''' It then seeds the undo history and opens a command-line project or the template dialog.
    ''' Closing offers to save, releases a global network license, and writes the same three
    ''' settings files back. A background thread marshals onto the UI thread to check for updates
    ''' and show a web popup message. TenRecentProjects is shared by the recent-projects menu, the
    ''' load code and the close code.
    ''' </summary>
    Private WithEvents AnalysisForm As WaitForAnalysisForm = New WaitForAnalysisForm

#Region "Recent Projects"

    ''' <summary>
    ''' Fills the recent-projects menu with at most MaxNumRecentFiles entries, taken from the end of
    ''' TenRecentProjects. The list is reversed for the loop and reversed back afterwards, so its
    ''' stored order is left unchanged. With ten entries, the last six are shown, the last one at
    ''' the top.
    ''' </summary>
    Private Sub showRecentProjects()
        Dim MaxNumRecentFiles = 6
        RecentProjectsToolStripMenuItem.DropDownItems.Clear()
        TenRecentProjects.Reverse()
        Dim index = 1
        For Each proj In TenRecentProjects
            If index <= MaxNumRecentFiles Then
                Dim lbl As String
                ' An unnamed project shows only its bracketed path, for example "[C:\p.frm]"; a
                ' named one shows "Name, [C:\p.frm]".
                If proj.Name = "" Then
                    lbl = "[" + proj.path + "]"
                Else
                    lbl = proj.Name + ", " + "[" + proj.path + "]"
                End If
                RecentProjectsToolStripMenuItem.DropDownItems.Add(lbl)
                index = index + 1
            Else
                Exit For
            End If

        Next
        TenRecentProjects.Reverse()
        ' The menu is disabled when the list is empty, so it never opens onto an empty drop-down.
        RecentProjectsToolStripMenuItem.Enabled = RecentProjectsToolStripMenuItem.DropDownItems.Count > 0
    End Sub

#End Region

    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Sends the closing report (False) that matches the startup report sent with True at the
        ' end of Form1_Load.
        SendInfoToWebsiteDB(False)
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Only unsaved changes trigger a prompt. Cancel sets e.Cancel, which keeps the form open
        ' and skips the settings writes below.
        If ChangesTookPlace Then
            ' When the project already has a file name, Yes saves in place, so no file dialog can
            ' be cancelled on this path.
            If currentFileName <> "" Then ' then use save changes message without option of saving to new file
                Dim res = MessageBox.Show("Do you want to save changes?", "Save changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If res = DialogResult.Yes Then
                    SaveToolStripMenuItem_Click(Me, Nothing)
                ElseIf res = DialogResult.Cancel Then
                    e.Cancel = True
                End If
            Else
                Dim res = MessageBox.Show("Do you want to save changes to a new file?", "Save changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If res = DialogResult.Yes Then
                    SaveAsToolStripMenuItem_Click(Me, Nothing)
                    ' An untitled project goes through Save As; if the user dismisses that dialog,
                    ' closing is cancelled so the changes are not lost.
                    If Not saveAs_okCLicked Then
                        e.Cancel = True
                    End If
                ElseIf res = DialogResult.Cancel Then
                    e.Cancel = True
                End If
            End If
        End If
        If LicenseType = License_Type.GlobalNetwork Then
            ClearGlobalNetworkLicenseData()
        End If
        ' The settings files are written once the closing goes on, after a save has added its project to the recent ones.
        If e.Cancel Then Exit Sub
        ' Each settings file gets its own stream and a fresh BinaryFormatter. Serialization errors
        ' are swallowed, and the Finally block closes all three streams whether or not writing
        ' succeeded.
        Dim UserViewOptionsStream As New FileStream(UserViewOptionsFileName, FileMode.OpenOrCreate)
        Dim RecentProjectsStream As New FileStream(RecentProjectsFileName, FileMode.OpenOrCreate)
        Dim UnitsStream As New FileStream(UnitsFileName, FileMode.OpenOrCreate)
        Dim formatter As New BinaryFormatter
        Try
            formatter.Serialize(UserViewOptionsStream, Model.UserViewOptions)
            formatter = New BinaryFormatter
            formatter.Serialize(RecentProjectsStream, TenRecentProjects)
            formatter = New BinaryFormatter
            formatter.Serialize(UnitsStream, Model.units)
        Catch
        Finally
            UserViewOptionsStream.Close()
            RecentProjectsStream.Close()
            UnitsStream.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Posts this machine's ID, the customer and a fixed application name as a form-encoded body to
    ''' the web service. Any network failure is ignored, so closing never stops on it.
    ''' </summary>
    Private Sub ClearGlobalNetworkLicenseData()
        Dim pr As String = ""
        pr = "2D Frame Truss"

        Dim webClient As New WebClient()
        Dim url = My.Settings.WebBaseAddress & "global_licenses/clean_unused_global_licenses.php"
        Dim data As String = "Customer=" & customer_GlobalLicense & "&&Application=" & pr & "&&MachineID=" & machineID
        webClient.Headers(HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
        Try
            webClient.UploadString(url, data)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs the splash screen under its own message loop on a separate thread, so it keeps painting
    ''' while Form1_Load blocks the UI thread computing the machine fingerprint. Form1_Load ends
    ''' this loop by closing the form through Invoke and then joins the thread.
    ''' </summary>
    Private Sub SplashThread()
        SplashForm = New SplashScreen1
        SplashForm.ProgramMode = Program_Mode.Truss
        Application.Run(SplashForm)
    End Sub

    ''' <summary>
    ''' Rebuilds the top tool strip panel from the four strips, in the order set by
    ''' ToolStripLocationComparer, skipping hidden ones. Then it syncs each View menu check mark
    ''' with its strip's visibility.
    ''' </summary>
    Private Sub sortToolStrips()
        ToolStripContainer1.TopToolStripPanel.Controls.Clear()

        Dim Toolstipsarray() = {ToolStrip5, ToolStrip14, ToolStrip6, ToolStrip7}
        Array.Sort(Toolstipsarray, New ToolStripLocationComparer())
        For Each tl In Toolstipsarray
            If tl.Visible = False Then Continue For
            ToolStripContainer1.TopToolStripPanel.Controls.Add(tl)
        Next

        StandardToolStripMenuItem.Checked = ToolStrip5.Visible
        AssignmentsToolStripMenuItem.Checked = ToolStrip14.Visible
        ParametersToolStripMenuItem.Checked = ToolStrip6.Visible
        AnalysisToolStripMenuItem1.Checked = ToolStrip7.Visible

    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Enabling TLS 1.1/1.2 lets the later web calls reach HTTPS endpoints. A failure here
            ' is ignored and the defaults are kept.
            System.Net.ServicePointManager.SecurityProtocol = (SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12)
        Catch
        End Try

        MainformText = "2D Frame Analysis, Truss Edition"
        updateFormText()

        UserControl11.ProgramMode = DrawControl.Program_Mode.Truss
        UserControl12.ProgramMode = DrawControl.Program_Mode.Truss
        TabControl2.TabPages.Remove(TabPage4)
        TabControl1.TabPages.Remove(TabPage6)
        ' The second RemoveAt(2) removes the item that was originally at index 3, because the
        ' first removal shifts later items down one place.
        ContextMenuStrip2.Items.RemoveAt(2)
        ContextMenuStrip2.Items.RemoveAt(2)


        ResponseSpectrumToolStripMenuItem.Visible = False
        TimeHistoryToolStripMenuItem1.Visible = False
        AddNewTimeHistoryFunctionToolStripMenuItem.Visible = False
        AddNewResponseSpectrumFunctionToolStripMenuItem.Visible = False
        ToolStripMenuItem49.Visible = False
        ToolStripMenuItem70.Visible = False
        TimeHistoryToolStripMenuItem.Visible = False
        FixedFixedToolStripMenuItem.Visible = False
        FixedPinnedToolStripMenuItem.Visible = False
        PinnedFixedToolStripMenuItem.Visible = False

        ToolStripDropDownButton2.Visible = False

        ToolStripButton2.Image = GfhToolStripMenuItem.Image.Clone
        ToolStripButton2.ToolTipText = GfhToolStripMenuItem.ToolTipText
        ' The button is rewired to the Gfh menu item's handler and given its image and tooltip, so
        ' both controls act the same.
        RemoveHandler ToolStripButton2.Click, AddressOf ToolStripButton2_Click
        AddHandler ToolStripButton2.Click, AddressOf GfhToolStripMenuItem_Click

        SplitContainer1.SplitterDistance = 360
        SplitContainer1.Panel2MinSize = 260

        Try
            ' Reads the license type from the registry. An empty or unrecognized value falls back
            ' to Standalone, and the three license menu items are checked to match.
            Dim LicenseTypeString = GetSetting("2D Frame Analysis", "License", "LicenseType", "")

            If LicenseTypeString = "Standalone" Then
                LicenseType = License_Type.Standalone
            ElseIf LicenseTypeString = "Network" Then
                LicenseType = License_Type.Network
            ElseIf LicenseTypeString = "NetworkGlobal" Then
                LicenseType = License_Type.GlobalNetwork
            Else
                LicenseType = License_Type.Standalone
            End If

            StandaloneToolStripMenuItem.Checked = LicenseType = License_Type.Standalone
            NetworkToolStripMenuItem.Checked = LicenseType = License_Type.Network
            NetworkglobalToolStripMenuItem.Checked = LicenseType = License_Type.GlobalNetwork

        Catch
        End Try

        ToolStrip5.Location = New Point(5, 0)
        ToolStrip14.Location = New Point(265, 0)
        ToolStrip6.Location = New Point(336, 0)
        ToolStrip7.Location = New Point(380, 0)

        UserControl11.Model = Model
        UserControl12.Model = Model

        ' The start time is taken before the slow fingerprint call so the splash screen's total
        ' visible time can be topped up afterwards.
        Dim startTime As New DateTime
        startTime = DateTime.Now
        Dim splashScreenThread As New Thread(AddressOf SplashThread)
        splashScreenThread.Start()

        Dim oldCursor = Cursor
        Cursor = Cursors.WaitCursor
        machineID_old = ""
        machineID = Security.FingerPrint.Value(machineID_old)
        Cursor = oldCursor

        Dim timeSpan = DateTime.Now - startTime
        ' Keeps the splash up for at least splashScreenMillisecs. If the fingerprint took 800 ms
        ' and the minimum is 2000 ms, the thread sleeps 1200 ms more.
        If timeSpan.TotalMilliseconds < splashScreenMillisecs Then
            System.Threading.Thread.Sleep(New System.TimeSpan(0, 0, 0, 0, splashScreenMillisecs) - timeSpan)
        End If

        Try
            ' The splash form belongs to the other thread, so Close must be invoked there. Join
            ' then waits for that thread's Application.Run to return. Errors, for example if the
            ' splash was never created, are ignored.
            Dim del As New MyDelSub(AddressOf SplashForm.Close)
            If SplashForm.InvokeRequired Then
                SplashForm.Invoke(del)
            End If
            splashScreenThread.Join()
        Catch
        End Try

        LicenseIsOK = CheckThatLicenseStatusIsOK()

        ' An unlicensed standalone install gets the demo dialog with its machine ID. Network
        ' license types skip it.
        If LicenseIsOK = False And LicenseType = License_Type.Standalone Then
            Dim f As New DemoSplashScreen
            f.ProgramMode = Program_Mode.Truss
            f.machineID = machineID
            f.ShowDialog()
        End If

        ToolStripMenuItem39.Available = (LicenseIsOK = False) And LicenseType = License_Type.Standalone
        ToolStripMenuItem20.Available = (LicenseIsOK = True) And LicenseType = License_Type.Standalone


        ' All settings, section libraries and sample projects live under the user's Documents
        ' folder. The three .dat paths set here are also the ones written in Form1_FormClosing.
        myDocumentsFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        workingFolder = myDocumentsFolder & "\Lantarex\2D Frame Analysis"
        UserViewOptionsFileName = workingFolder & "\UserViewOptions.dat"
        UnitsFileName = workingFolder & "\Units.dat"
        RecentProjectsFileName = workingFolder & "\RecentProjects.dat"

        Dim version As String = ""
        version = "-Truss Edition"

        SampleProjectsFolder = workingFolder & "\Sample projects"
        SampleProjectsFolder = SampleProjectsFolder & version

        ' Folder creation and file installation failures are ignored so startup continues without
        ' them.
        Try
            If Not Directory.Exists(workingFolder) Then Directory.CreateDirectory(workingFolder)
            If Not Directory.Exists(SampleProjectsFolder) Then Directory.CreateDirectory(SampleProjectsFolder)
            InstallSectionLibraries()
            CopySampleProjects()
        Catch
        End Try

        ' Each settings file is optional. A corrupt file shows an error and leaves the model's
        ' current values in place, and its stream is closed in every case.
        If File.Exists(UserViewOptionsFileName) Then
            Dim formatter As New BinaryFormatter
            Dim UserViewOptionsStream As New FileStream(UserViewOptionsFileName, FileMode.Open)
            Try
                Model.UserViewOptions = CType(formatter.Deserialize(UserViewOptionsStream), UserViewOptions)
            Catch
                MessageBox.Show("Error opening user view options settings file!", "Error opening", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                UserViewOptionsStream.Close()
            End Try
        End If

        If File.Exists(UnitsFileName) Then
            Dim formatter As New BinaryFormatter
            Dim UnitsStream As New FileStream(UnitsFileName, FileMode.Open)
            Try
                Model.units = CType(formatter.Deserialize(UnitsStream), Units)
                SendUnitsTypeToControls()
            Catch
                MessageBox.Show("Error opening user units settings file!", "Error opening", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                UnitsStream.Close()
            End Try
        End If

        ' The grid spacing is reset from the length unit even if saved view options were loaded.
        ' ft gives 3, inches 36, mm 1000, and cm and m both give 1. Other units keep the loaded
        ' value.
        Select Case Model.units.Length
            Case Length.cm
                Model.UserViewOptions.GridDistance = 1
            Case Length.ft
                Model.UserViewOptions.GridDistance = 3
            Case Length.mm
                Model.UserViewOptions.GridDistance = 1000
            Case Length.inches
                Model.UserViewOptions.GridDistance = 36
            Case Length.m
                Model.UserViewOptions.GridDistance = 1
        End Select

        Model.AddDefaultData()

        FillMaterials()

        Model.SyncFramesCablesAndNodesWithLoads()

        FillAnalysisCases()
        FillLoadCombinations()
        FillSections()
        FillTimeHistoryFunctions()
        FillResponseSpectrumFunctions()
        FillProjectInformation()
        SendUnitsTypeToControls()

        ' The recent-projects list must be loaded before showRecentProjects, which only reads
        ' TenRecentProjects.
        If File.Exists(RecentProjectsFileName) Then
            Dim formatter As New BinaryFormatter
            Dim RecentProjectsStream As New FileStream(RecentProjectsFileName, FileMode.Open)
            Try
                TenRecentProjects = CType(formatter.Deserialize(RecentProjectsStream), List(Of projectStruct))
            Catch
                MessageBox.Show("Error opening settings file!", "Error opening", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                RecentProjectsStream.Close()
            End Try
        End If
        showRecentProjects()

        ActionsAfterLoadingModel()

        ' Cleared after all the filling above so that populating the UI does not count as an
        ' unsaved change. The undo history then starts from a snapshot of this clean model.
        ChangesTookPlace = False

        FillUndoRedoList(Model.Clone(False), "")
        EnableDisableUndoRedoButtons()

        ShowUserInfo("Context-sensitive help can be accessed by pressing the F1 button.")

        Dim projectStartup As Boolean = False
        Try
            ' Argument 0 is the executable path, so a second argument means a project file was
            ' passed in, for example by opening a file from the shell.
            If Environment.GetCommandLineArgs().GetLength(0) > 1 Then
                projectStartup = True
                Dim filename = Environment.GetCommandLineArgs()(1)
                OpenFile(filename, False)
            Else
                ' The template dialog appears unless the user has opted out. Its check box starts
                ' checked, and unchecking it stores "true" so later launches skip the dialog.
                If GetSetting("2D Frame Analysis", "Preferences", "Do not Show Template Startup", "") <> "true" Then
                    Dim form = New TemplateForm
                    form.ProgramMode = Program_Mode.Truss
                    form.Model = Model.Clone(False)
                    form.isDemo = Not LicenseIsOK
                    form.CheckBox1.Checked = True
                    If form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' A chosen template replaces the whole model with a clone. Both drawing
                        ' controls must be pointed at the new instance, and the undo history is
                        ' cleared and reseeded so it cannot undo back into the previous model.
                        Model = form.Model.Clone(False)
                        ActionsAfterLoadingModel()
                        Model.SyncFramesCablesAndNodesWithLoads()
                        UserControl11.Model = Model
                        UserControl12.Model = Model
                        SendUnitsTypeToControls()
                        UserControl11.FullZoom(True)
                        UserControl12.FullZoom(True)
                        UserControl11.Refresh()
                        UserControl12.Refresh()
                        ChangesTookPlace = False
                        UndoRedoList.Clear()
                        UndoRedoListChanges.Clear()
                        FillUndoRedoList(Model.Clone(False), "")
                    End If
                    If form.CheckBox1.Checked = False Then
                        SaveSetting("2D Frame Analysis", "Preferences", "Do not Show Template Startup", "true")
                    End If
                End If
            End If
        Catch
        End Try

        ' updateStartUp immediately Invokes back onto the UI thread, so the update check runs
        ' there once Load has returned and messages are pumped. This thread only waits for that
        ' call.
        Dim thr As New Thread(AddressOf updateStartUp)
        thr.Start()

        ' Drawing parameters are set to these defaults only for a new or template model. A project
        ' opened from the command line keeps the parameters it was saved with.
        If Not projectStartup Then
            ' User control drawing parameters
            With Model.DrawingParamsModelView

                .CanDelete = True

                .showLoads = True
                .showLoadValues = True

                .showSupports = True
                .showLocalAxes = False
                .showEndReleases = True
                .showRigidOffsets = True

                .ShowDescriptionAtCorner = False
                .showFrameTooltips = True
                .showMaterial = True
                .showSection = True
            End With
            UserControl11.DrawingParams = Model.DrawingParamsModelView

            With Model.DrawingParamsResultsView

                ' The results view is read-only: no selecting, deleting or snapping, and no grid,
                ' axes or ruler, only wireframe with result diagrams.
                .CanDelete = False ' DRAWING SETTINGS
                .can_Select = False ' DRAWING SETTINGS
                .SnapToGrid = False
                .SnapToMidPoints = False
                .SnapToNodes = False

                .showLoads = False
                .showSupports = True
                .viewWireFrame = True
                .showDimensionLines = False

                .showLabels = False
                .showLocalAxes = False
                .showEndReleases = False
                .showRigidOffsets = False

                .ShowDescriptionAtCorner = True
                .DrawAxes = False ' DRAWING SETTINGS
                .DrawGrid = False ' DRAWING SETTINGS
                .DrawRuler = False ' DRAWING SETTINGS
                .showCurrentLocationResultDiagrams = True
                .showFrameTooltips = False

            End With
            UserControl12.DrawingParams = Model.DrawingParamsResultsView
        End If

        SendActiveControlDrawingParamsToControls()
        UserControl11.FullZoom(True)
        UserControl12.FullZoom(True)
        SendInfoToWebsiteDB(True)

        ' View options are reset when the stored Major.Minor.Build differs from the running
        ' version and no file was passed. The current version is then stored so the reset happens
        ' once per new version.
        If GetSetting("2D Frame Analysis", "Other", "Version", "") <> My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build And Environment.GetCommandLineArgs().GetLength(0) <= 1 Then
            Model.UserViewOptions.ResetToDefaultValues()
        End If

        SaveSetting("2D Frame Analysis", "Other", "Version", My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

    End Sub

#Region "Update"

    Private Sub updateStartUp()
        ' Re-enters itself on the UI thread, because CheckForUpdates and the popup show message
        ' boxes.
        If InvokeRequired Then
            Invoke(New MethodInvoker(AddressOf updateStartUp))
            Exit Sub
        End If
        If GetSetting("2D Frame Analysis", "Preferences", "Do not check for updates at startup", "") <> "true" Then
            CheckForUpdates(True, True)
        End If

        ' The web popup is shown only when no update was found, so the user never sees two prompts
        ' at startup.
        If Not updateFound Then
            ShowPopupMsgFromWeb()
        End If

    End Sub

    Private Sub ShowPopupMsgFromWeb()

        Dim dontShowOutsideDemo = False
        Try
            Dim pr As String = ""
            pr = "2D Frame Analysis-Truss"
            Dim webPopupsFolder = workingFolder & "\webPopups"
            If Not Directory.Exists(webPopupsFolder) Then Directory.CreateDirectory(webPopupsFolder)
            Dim popupsFilename As String = webPopupsFolder & "\popups.dat"

            If File.Exists(popupsFilename) Then
                ' The old copy is deleted first, so a failed download cannot leave stale content
                ' to be parsed.
                File.Delete(popupsFilename)
            End If
            Try
                ' The random query value makes each request URL different so a cached copy is not
                ' returned. The 4000 ms timeout keeps a slow connection from holding up the UI
                ' thread for long.
                My.Computer.Network.DownloadFile(My.Settings.WebBaseAddress & "Downloads/popups.dat?random=" & New Random().Next.ToString, popupsFilename, "", "", False, 4000, True)
            Catch
                ' Both connection failures throw into the outer Catch, which silently abandons the
                ' popup.
                Throw New Exception("Connection could not be established!")
            End Try
            If My.Computer.FileSystem.GetFileInfo(popupsFilename).Length <= 1 Then Throw New Exception("Connection could not be established!")

            Dim application = ""
            Dim caption = ""
            Dim message = ""
            Dim url = ""
            Dim dates = ""

            Dim DoProcess As Boolean = False
            Dim filepath As String = popupsFilename
            Using reader As StreamReader = New StreamReader(filepath)
                Dim line As String
                Do
                    line = reader.ReadLine()
                    If line Is Nothing Then Exit Do
                    ' The file is a series of blocks, each started by an "Application: " line.
                    ' Fields are collected only inside the block whose application equals pr. When
                    ' the next "Application: " line arrives after a matching block, reading stops,
                    ' so only the first matching block counts.
                    If line.StartsWith("Application: ") Then
                        application = line.Replace("Application: ", "").Trim
                        If DoProcess Then Exit Do
                        DoProcess = application = pr
                    End If
                    If DoProcess Then
                        If line.StartsWith("Caption: ") Then
                            caption = line.Replace("Caption: ", "").Trim
                        ElseIf line.StartsWith("Message: ") Then
                            message = line.Replace("Message: ", "").Trim
                        ElseIf line.StartsWith("url: ") Then
                            url = line.Replace("url: ", "").Trim
                        ElseIf line.StartsWith("Date: ") Then
                            dates = line.Replace("Date: ", "").Trim
                        ElseIf line.StartsWith("Show only in demo: ") Then
                            dontShowOutsideDemo = line.Replace("Show only in demo: ", "").Trim = "Yes"
                        End If
                    End If
                Loop Until line Is Nothing

                ' A popup flagged "Show only in demo" is suppressed for a licensed standalone
                ' install. Exit Sub inside Using still disposes the reader.
                If dontShowOutsideDemo And LicenseType = License_Type.Standalone Then
                    If CheckThatLicenseStatusIsOK() Then Exit Sub
                End If

                'check date range
                Dim isInDateRange = False
                If dates <> "" Then
                    ' The date is read as day/month/year separated by "/". A malformed value
                    ' throws and, through the outer Catch, suppresses the popup.
                    Dim parts() = dates.Split("/"c)
                    Dim day = CInt(parts(0))
                    Dim month = CInt(parts(1))
                    Dim year = CInt(parts(2))

                    Dim lastShowDateObj As New Date(year, month, day)
                    Dim today = Now
                    Dim todayObj As New Date(today.Year, today.Month, today.Day)
                    ' Both sides are date-only, so the popup shows up to the day before the given
                    ' date and not on the date itself. An empty date means no limit.
                    If lastShowDateObj > todayObj Then isInDateRange = True
                Else
                    isInDateRange = True
                End If


                ' A popup needs a matching block with both a caption and a message. Without a URL
                ' it is only informational. With one, Yes opens the URL in the default handler.
                If DoProcess And caption <> "" And message <> "" And isInDateRange Then
                    If url = "" Then
                        MessageBox.Show(message, caption, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    Else
                        If MessageBox.Show(message, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                            If url.Contains("shareit.com") Then
                                ' For URLs on that one host, the literal text "machineID" is
                                ' replaced by this machine's ID before the URL is opened.
                                url = url.Replace("machineID", machineID)
                            End If
                            System.Diagnostics.Process.Start(url)
                        End If
                    End If
                End If

            End Using
        Catch
        End Try
    End Sub

#End Region


End Class
