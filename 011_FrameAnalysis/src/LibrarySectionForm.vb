Option Compare Text

Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports CommonClasses

''' <summary>
''' Dialog for picking a standard cross-section from a library file. The combo box chooses the file,
''' the radio buttons filter it by shape, and CurrentSection returns the pick once the dialog closes
''' with OK.
''' </summary>
Public Class LibrarySectionForm
    ''' <summary>
    ''' Set in the constructor to a folder under the user's Documents. CreateSECfiles and
    ''' ChangeCurrentList both build their file paths from it, so the .sec names must match in both
    ''' places.
    ''' </summary>
    Dim SectionFilesFolder As String = ""
    ''' <summary>
    ''' If the combo text matches no case below, this keeps the path from the last load. At first
    ''' that path is empty, which fails File.Exists and shows the not-found message.
    ''' </summary>
    Dim SECfilePath As String = ""
    Public Units As New CommonClasses.Units
    ''' <summary>
    ''' The whole library as last loaded, with lengths already converted to user units; subList
    ''' holds the part of it that passes the shape filter.
    ''' </summary>
    Dim CurrentSectionList As New List(Of LibSection)
    ''' <summary>
    ''' Bound to subList in FillSectionsList and Nothing until then.
    ''' </summary>
    Private WithEvents m_CurrencyManager As CurrencyManager
    Dim subList As New List(Of LibSection)

    ''' <summary>
    ''' Read only after a list has been bound, for example after the dialog returns OK. Before that
    ''' the manager is Nothing.
    ''' </summary>
    Public ReadOnly Property CurrentSection() As LibSection
        Get
            ' Current is an Object, so the return relies on an implicit conversion to LibSection.
            Return m_CurrencyManager.Current
        End Get
    End Property

    ''' <summary>
    ''' Set by the caller before the form loads; it decides which shape filter starts checked.
    ''' </summary>
    Public type As LibSection.SectionType
    Private Sub SectionForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Checking a button raises CheckedChanged, which runs FillSectionsList on the still-empty
        ' list. The filter is therefore set before the library loads. If the type matches no case,
        ' no filter is checked and the list stays empty.
        Select Case Me.type
            Case LibSection.SectionType.PIPE
                Me.RadioButton8.Checked = True
            Case LibSection.SectionType.T
                Me.RadioButton5.Checked = True
            Case LibSection.SectionType.CHANNEL
                Me.RadioButton4.Checked = True
            Case LibSection.SectionType.BOX
                Me.RadioButton7.Checked = True
            Case LibSection.SectionType.I
                Me.RadioButton1.Checked = True
            Case LibSection.SectionType.ANGLE
                Me.RadioButton6.Checked = True
        End Select

        ' Setting the index raises SelectedIndexChanged, so ChangeCurrentList loads the first
        ' library here, after the filter is set.
        ComboBox1.SelectedIndex = 12

    End Sub

    ''' <summary>
    ''' Builds the binary .sec files from .pro sources, one pair per call. Each .sec name must match
    ''' a path in ChangeCurrentList or that library can't be opened.
    ''' </summary>
    Friend Sub CreateSECfiles()
        CreateOneSECfile(SectionFilesFolder & "\Aluminum.pro", SectionFilesFolder & "\Aluminum.sec")
        CreateOneSECfile(SectionFilesFolder & "\AA6061-T6.pro", SectionFilesFolder & "\AA6061-T6.sec")
        CreateOneSECfile(SectionFilesFolder & "\AISC3.pro", SectionFilesFolder & "\AISC-3.sec")
        CreateOneSECfile(SectionFilesFolder & "\AISC13.pro", SectionFilesFolder & "\AISC-13.sec")
        CreateOneSECfile(SectionFilesFolder & "\AISC13M.pro", SectionFilesFolder & "\AISC-13M.sec")
        CreateOneSECfile(SectionFilesFolder & "\AISCLRFD1.pro", SectionFilesFolder & "\AISC-LRFD1.sec")
        CreateOneSECfile(SectionFilesFolder & "\AISCLRFD2.pro", SectionFilesFolder & "\AISC-LRFD2.sec")
        CreateOneSECfile(SectionFilesFolder & "\AISCLRFD3.pro", SectionFilesFolder & "\AISC-LRFD3.sec")
        CreateOneSECfile(SectionFilesFolder & "\AusNZV8.pro", SectionFilesFolder & "\Aus_NewZeeland-8.sec")
        CreateOneSECfile(SectionFilesFolder & "\BSShapes.pro", SectionFilesFolder & "\BS.sec")
        CreateOneSECfile(SectionFilesFolder & "\BSShapes2006.pro", SectionFilesFolder & "\BS-06.sec")
        CreateOneSECfile(SectionFilesFolder & "\Chinese.pro", SectionFilesFolder & "\Chinese.sec")
        CreateOneSECfile(SectionFilesFolder & "\EURO.pro", SectionFilesFolder & "\European.sec")
        CreateOneSECfile(SectionFilesFolder & "\Indian.pro", SectionFilesFolder & "\Indian.sec")

    End Sub

    ''' <summary>
    ''' Parses the .pro file with PROLoader and writes its Sections with BinaryFormatter.
    ''' FileMode.Create overwrites any existing file. The reader assigns the result to a List(Of
    ''' LibSection), so Sections must deserialize to that type.
    ''' </summary>
    Private Sub CreateOneSECfile(ByVal _PROfname As String, ByVal _SECfname As String)
        Dim proLoad As New PROLoader
        proLoad.FileName = _PROfname
        proLoad.Load()

        Dim fs As New FileStream(_SECfname, FileMode.Create, FileAccess.Write)
        Dim formatter As New BinaryFormatter
        formatter.Serialize(fs, proLoad.Sections)
        fs.Flush()
        fs.Close()

    End Sub

    Private Sub ChangeCurrentList(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        ' Empty text means nothing is chosen, so there is no file to load.
        If ComboBox1.Text = "" Then Exit Sub

        ' Option Compare Text makes these string matches case-insensitive.
        Select Case ComboBox1.Text
            Case "Aluminum shapes (in)"
                SECfilePath = SectionFilesFolder & "\Aluminum.sec"
            Case "Aluminum shapes 6061-T6 (in)"
                SECfilePath = SectionFilesFolder & "\AA6061-T6.sec"
            Case "AISC shapes v3 (in)"
                SECfilePath = SectionFilesFolder & "\AISC-3.sec"
            Case "AISC shapes v13 (in)"
                SECfilePath = SectionFilesFolder & "\AISC-13.sec"
            Case "AISC13 (mm)"
                SECfilePath = SectionFilesFolder & "\AISC-13M.sec"
            Case "AISCLRFD1 (in)"
                SECfilePath = SectionFilesFolder & "\AISC-LRFD1.sec"
            Case "AISCLRFD2 (in)"
                SECfilePath = SectionFilesFolder & "\AISC-LRFD2.sec"
            Case "AISCLRFD3 (in)"
                SECfilePath = SectionFilesFolder & "\AISC-LRFD3.sec"
            Case "Australian and New Zealand steel shapes v8 (mm)"
                SECfilePath = SectionFilesFolder & "\Aus_NewZeeland-8.sec"
            Case "British Standards steel shapes (mm)"
                SECfilePath = SectionFilesFolder & "\BS.sec"
            Case "British Standards steel shapes 2006 (mm)"
                SECfilePath = SectionFilesFolder & "\BS-06.sec"
            Case "Chinese steel shapes (mm)"
                SECfilePath = SectionFilesFolder & "\Chinese.sec"
            Case "European steel shapes (mm)"
                SECfilePath = SectionFilesFolder & "\European.sec"
            Case "Indian steel shapes (mm)"
                SECfilePath = SectionFilesFolder & "\Indian.sec"
        End Select

        If System.IO.File.Exists(SECfilePath) Then
            Dim fileStream As New FileStream(SECfilePath, FileMode.Open, FileAccess.Read)
            Dim formatter As New BinaryFormatter
            Try
                ' A fresh list is deserialized on every change of library. ConvertToUserUnits
                ' therefore always starts from the file's units and never converts a section
                ' twice.
                CurrentSectionList = formatter.Deserialize(fileStream)
                For Each ls As LibSection In CurrentSectionList
                    ConvertToUserUnits(ls)
                Next
                fileStream.Flush()
                fileStream.Close()
            Catch ex As Exception
                fileStream.Close()
                MessageBox.Show("Error opening standard sections file! " & ex.Message,
            "Error opening", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Closes the dialog on a bad file. Exit Sub skips FillSectionsList, so the box
                ' keeps the previous list.
                Me.Close()
                Exit Sub
            End Try
            FillSectionsList()
        Else
            MessageBox.Show("The sections file " & SECfilePath &
                            " was not found in the installation folder, please reinstall the application.",
            "Sections file not found", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If


    End Sub

    ''' <summary>
    ''' Converts the eleven length properties in place, from the section's own units to the user's
    ''' cross-section length unit. ls.units is left as it was, so running this twice on the same
    ''' object would scale the values twice.
    ''' </summary>
    Private Sub ConvertToUserUnits(ByVal ls As LibSection)
        ls.KDES = UnitsConverter.ConvertLength(ls.KDES, ls.units, Units.Length_Cross_Sections)
        ls.T = UnitsConverter.ConvertLength(ls.T, ls.units, Units.Length_Cross_Sections)
        ls.D = UnitsConverter.ConvertLength(ls.D, ls.units, Units.Length_Cross_Sections)
        ls.B = UnitsConverter.ConvertLength(ls.B, ls.units, Units.Length_Cross_Sections)
        ls.HT = UnitsConverter.ConvertLength(ls.HT, ls.units, Units.Length_Cross_Sections)
        ls.TDES = UnitsConverter.ConvertLength(ls.TDES, ls.units, Units.Length_Cross_Sections)
        ls.TF = UnitsConverter.ConvertLength(ls.TF, ls.units, Units.Length_Cross_Sections)
        ls.BF = UnitsConverter.ConvertLength(ls.BF, ls.units, Units.Length_Cross_Sections)
        ls.TW = UnitsConverter.ConvertLength(ls.TW, ls.units, Units.Length_Cross_Sections)
        ls.OD = UnitsConverter.ConvertLength(ls.OD, ls.units, Units.Length_Cross_Sections)
        ls.R = UnitsConverter.ConvertLength(ls.R, ls.units, Units.Length_Cross_Sections)
    End Sub

    Private Sub FillSectionsList()
        If CurrentSectionList IsNot Nothing Then
            ' A new list each time: its binding starts at its first section, where the old list's
            ' position could lie past the end of the new one.
            subList = New List(Of LibSection)
            ' Exactly one filter is expected to be checked. If none is, subList stays empty and
            ' the OK button is disabled.
            If RadioButton1.Checked Then
                subList.Clear()
                subList.AddRange(CurrentSectionList.FindAll(New Predicate(Of LibSection)(AddressOf Find_IwideFlange)))
            ElseIf RadioButton4.Checked Then
                subList.Clear()
                subList.AddRange(CurrentSectionList.FindAll(New Predicate(Of LibSection)(AddressOf Find_Channel)))
            ElseIf RadioButton5.Checked Then
                subList.Clear()
                subList.AddRange(CurrentSectionList.FindAll(New Predicate(Of LibSection)(AddressOf Find_Tee)))
            ElseIf RadioButton6.Checked Then
                subList.Clear()
                subList.AddRange(CurrentSectionList.FindAll(New Predicate(Of LibSection)(AddressOf Find_Angle)))
            ElseIf RadioButton7.Checked Then
                subList.Clear()
                subList.AddRange(CurrentSectionList.FindAll(New Predicate(Of LibSection)(AddressOf Find_Box)))
            ElseIf RadioButton8.Checked Then
                subList.Clear()
                subList.AddRange(CurrentSectionList.FindAll(New Predicate(Of LibSection)(AddressOf Find_Pipe)))
            End If

            ' The box shows each section's LABEL and binds to the same list as the currency
            ' manager, so their indexes line up.
            ComboBox2.DataSource = subList
            ComboBox2.DisplayMember = "LABEL"

            ' BindingContext gives a manager for this list instance. The new list therefore gets a
            ' new manager, starting at its first item, or at -1 if the list is empty.
            m_CurrencyManager = Me.BindingContext(subList)
            If m_CurrencyManager IsNot Nothing Then RefreshCurrentSection()
        End If

        ' OK is enabled only when there is at least one section, so a confirmed dialog always has
        ' a current section to return. subList starts as an empty list, never Nothing.
        Button1.Enabled = (subList.Count > 0)

    End Sub
    ''' <summary>
    ''' Predicates for List.FindAll, one per shape filter; each compares the section's Type with one
    ''' enum value.
    ''' </summary>
    Function Find_IwideFlange(ByVal s As LibSection) As Boolean
        Return (s.Type = LibSection.SectionType.I)
    End Function
    Function Find_Channel(ByVal s As LibSection) As Boolean
        Return (s.Type = LibSection.SectionType.CHANNEL)
    End Function
    Function Find_Tee(ByVal s As LibSection) As Boolean
        Return (s.Type = LibSection.SectionType.T)
    End Function

    Function Find_Angle(ByVal s As LibSection) As Boolean
        Return (s.Type = LibSection.SectionType.ANGLE)
    End Function

    Function Find_Box(ByVal s As LibSection) As Boolean
        Return (s.Type = LibSection.SectionType.BOX)
    End Function

    Function Find_Pipe(ByVal s As LibSection) As Boolean
        Return (s.Type = LibSection.SectionType.PIPE)
    End Function

    ''' <summary>
    ''' Compares against LabelToFind, which must be set before this predicate is used. Under Option
    ''' Compare Text the match ignores case.
    ''' </summary>
    Function Find_byLabel(ByVal s As LibSection) As Boolean
        Return (s.LABEL = LabelToFind)
    End Function

    Private LabelToFind As String
    ''' <summary>
    ''' One handler for all six filters. Switching filters raises it for the button turned off and
    ''' for the one turned on, and each run rebuilds subList from the current checked state.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton8.CheckedChanged, RadioButton7.CheckedChanged, RadioButton6.CheckedChanged, RadioButton5.CheckedChanged, RadioButton4.CheckedChanged
        FillSectionsList()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Setting DialogResult closes the modal dialog; the caller then reads CurrentSection.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Set while the list is refreshed: Mono fills the box anew on Refresh, which selects again and
    ''' comes back here.
    ''' </summary>
    Private refreshingList As Boolean

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Skipped while RefreshCurrentSection is running, so its own change of the box's index
        ' does not start it again.
        If m_CurrencyManager IsNot Nothing And Not refreshingList Then RefreshCurrentSection()
    End Sub

    ''' <summary>
    ''' Makes the box's section the current one. Mono empties the box's selection on Refresh, so the
    ''' box is then set back to the current section.
    ''' </summary>
    Private Sub RefreshCurrentSection()
        refreshingList = True
        ' Moves the binding to the item shown in the box; -1 when the box is empty.
        m_CurrencyManager.Position = ComboBox2.SelectedIndex
        m_CurrencyManager.Refresh()
        ' Puts the box back on the bound position once Refresh has changed its selection.
        ComboBox2.SelectedIndex = m_CurrencyManager.Position
        refreshingList = False
    End Sub

    ''' <summary>
    ''' Stores the caller's Units object. Lengths are converted into its cross-section unit only
    ''' when a library loads, so a change to it affects only later loads.
    ''' </summary>
    Public Sub New(ByVal _units As CommonClasses.Units)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.Units = _units
        ' The folder must hold the .sec files named in ChangeCurrentList, or each selection shows
        ' the not-found message.
        SectionFilesFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & _
                                                   "\Lantarex\2D Frame Analysis\Section libraries"
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ViewOptionsForm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        HelpRequest()
        ' Cancelling stops the default help-button handling, so only the help file opens.
        e.Cancel = True
    End Sub

    Private Sub ViewOptionsForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpRequest()
    End Sub

    Private Sub HelpRequest()
        ' Opens the section-library topic in the compiled help file next to the executable.
        Help.ShowHelp(Me, System.Windows.Forms.Application.StartupPath & "\FrameAnalysis2D.chm", HelpNavigator.Topic,
                                  "Section-from-library.html")
    End Sub
End Class
