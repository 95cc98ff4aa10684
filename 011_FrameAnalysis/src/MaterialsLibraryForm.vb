' Loads a library of named material sets from a tab-separated data file next to the executable,
' converts every material into the form's units, and lets the user pick a set in a combo box and
' view its materials in a grid. Loading runs from the Load event: the file is scanned for a start
' marker, every set is read up to its end marker, and each set is then converted before the combo
' box is bound. Option Compare Text makes the marker and unit-name comparisons case-insensitive.
Option Compare Text
Imports CommonClasses
Imports System.IO
Imports GeneralTools
Imports StructuralModel

Public Class MaterialsLibraryForm

    ''' <summary>
    ''' One parser serves every material, so numbers are read with a '.' decimal separator whatever
    ''' the machine's culture.
    ''' </summary>
    Private Parser As New ParserClass
    Public materialSets As New List(Of LibraryMaterialSet)

    ''' <summary>
    ''' Must be assigned before the form loads, since Load reads its text colour for the grid rows.
    ''' </summary>
    Public UserViewOptions As CommonClasses.UserViewOptions

    Public isDEMO As Boolean = False
    ''' <summary>
    ''' Target units for every material after ChangeUnits, and the units used to format grid cells.
    ''' </summary>
    Public Units As CommonClasses.Units

    Public currentList As LibraryMaterialSet 'the selected material set
    Public MaterialsListFile As String = Application.StartupPath & "\MaterialsList.dat"

    ''' <summary>
    ''' Lines before the '#START OF MATERIALS DEFINITION' marker are skipped. From then on, each
    ''' pass reads one whole set, and the line after a set's end marker becomes the next set's
    ''' header, until the stream ends.
    ''' </summary>
    Sub readMaterialList()
        Dim sr As StreamReader = New StreamReader(MaterialsListFile)
        Dim begin_reading As Boolean = False
        Try

        Do Until sr.EndOfStream
            If begin_reading = False Then
                Dim line As String = sr.ReadLine
                If line = "#START OF MATERIALS DEFINITION" Then
                    begin_reading = True
                End If
            End If

            If begin_reading = True Then
                Dim mls As LibraryMaterialSet
                mls = readMaterialList(sr)
                materialSets.Add(mls)
            End If
        Loop
        Finally
        ' Closing in Finally releases the file even when parsing throws; the exception still
        ' reaches the Load handler.
        sr.Close()
        End Try
        ' Conversion runs only after the whole file is read, so the grid shows all sets in one
        ' unit system.
        For Each ms As LibraryMaterialSet In materialSets
            ChangeUnits(ms)
        Next
    End Sub

    Private Function readMaterialList(ByVal sr As System.IO.StreamReader) As LibraryMaterialSet
        Dim line As String = sr.ReadLine()
        ' The set name follows '#MATERIAL LIST: ' on the header line; a line without that prefix
        ' is kept whole as the name.
        Dim _name As String = line.Replace("#MATERIAL LIST: ", "")
        Dim mls As New LibraryMaterialSet
        mls.Name = _name
        Dim mat As Material = ReadSingleMaterial(sr)
        Do Until mat Is Nothing
            mls.Mats.Add(mat)
            mat = ReadSingleMaterial(sr)
        Loop
        Return mls
    End Function

    Private Function ReadSingleMaterial(ByVal sr As System.IO.StreamReader) As Material
        Dim line As String = sr.ReadLine()
        If line = "#END OF MATERIAL LIST" Then Return Nothing
        Dim _mat As New Material
        With _mat
            ' Fields are name, unit system, E, G and specific weight, in that order; a line with
            ' fewer than five fields throws an index error.
            Dim values() As String = line.Split(vbTab)
            .Name = values(0)
            Dim un As String = values(1)
            Dim _units As New CommonClasses.Units
            ' Only 'Metric', in any letter case, selects metric units; any other value falls back
            ' to US units.
            If un = "Metric" Then
                _units.Set_Metric_Units()
            Else
                _units.Set_US_Units()
            End If
            ' Unparsable numbers become 0, because toDbl swallows parse errors.
            .E = Parser.toDbl(values(2))
            .G = Parser.toDbl(values(3))
            .gama = Parser.toDbl(values(4))
            .Units = _units
        End With
        Return _mat
    End Function

    Private Sub DataGridView1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        ' Only Double cells are formatted. Indexes 1 to 3 follow the order in which Load adds the
        ' E, G and specific weight columns, so reordering those columns means changing these
        ' checks.
        If TypeOf (e.Value) Is Double Then
            If IsNumeric(e.Value) Then
                If e.ColumnIndex = 1 Then 'E
                    e.Value = Units.ConvertToString(e.Value, CommonClasses.Units.ValueType.ElastisityModulus)
                    e.Value &= " " & Units.ElastisityModulus_string
                ElseIf e.ColumnIndex = 2 Then 'G
                    e.Value = Units.ConvertToString(e.Value, CommonClasses.Units.ValueType.ElastisityModulus)
                    e.Value &= " " & Units.ElastisityModulus_string
                ElseIf e.ColumnIndex = 3 Then 'Spec weight
                    e.Value = Units.ConvertToString(e.Value, CommonClasses.Units.ValueType.SpecificWeight)
                    e.Value &= " " & Units.SpecificWeight_string
                End If
                e.FormattingApplied = True
            Else
                e.FormattingApplied = False
            End If
        End If
    End Sub

    Private Sub MaterialsLibraryForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Any failure while opening or parsing the file closes the form instead of showing an
            ' empty library.
            Me.readMaterialList()
        Catch
            MessageBox.Show("Error while reading the lsit of predefined materials. Please reinstall the program.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End Try

        Me.ComboBox1.DataSource = Me.materialSets
        Me.ComboBox1.DisplayMember = "Name"
        ' This raises SelectedIndexChanged, which binds the first set to the grid, so the library
        ' must hold at least one set.
        Me.ComboBox1.SelectedIndex = 0


        ''set the grid view
        Me.DataGridView1.Columns.Clear()
        Me.DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        ' Columns are defined by hand and bound to Material members through DataPropertyName, so
        ' automatic columns stay off.
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.AutoSize = True

        Dim col1 As New System.Windows.Forms.DataGridViewTextBoxColumn
        col1.DataPropertyName = "Name"
        col1.HeaderText = "Name"
        col1.SortMode = DataGridViewColumnSortMode.NotSortable
        Me.DataGridView1.Columns.Add(col1)

        Dim col2 As New System.Windows.Forms.DataGridViewTextBoxColumn
        col2.DataPropertyName = "E"
        col2.HeaderText = "Elasticity Modulus"
        col2.SortMode = DataGridViewColumnSortMode.Programmatic
        Me.DataGridView1.Columns.Add(col2)

        Dim col3 As New System.Windows.Forms.DataGridViewTextBoxColumn
        col3.DataPropertyName = "G"
        col3.HeaderText = "Shear Modulus"
        col3.SortMode = DataGridViewColumnSortMode.Programmatic
        Me.DataGridView1.Columns.Add(col3)

        Dim col5 As New System.Windows.Forms.DataGridViewTextBoxColumn
        col5.DataPropertyName = "gama"
        col5.HeaderText = "Specific weight"
        col5.SortMode = DataGridViewColumnSortMode.Programmatic
        Me.DataGridView1.Columns.Add(col5)

        Me.DataGridView1.RowsDefaultCellStyle.ForeColor = Me.UserViewOptions.InformationTextColor

        Call GeneralTools.Tools.CenterButtonsOnControl(Me, Me.Button3, Me.Button2)
    End Sub

    ''' <summary>
    ''' Converts each material's E, G and specific weight from the units it was read in to Me.Units.
    ''' It then sets the material's Units to Me.Units to record the unit system its values are now
    ''' in.
    ''' </summary>
    Private Sub ChangeUnits(ByVal cs As LibraryMaterialSet)
        For Each _mat As Material In cs.Mats
            _mat.E = UnitsConverter.ConvertStress(_mat.E, _mat.Units.ElastisityModulus, Me.Units.ElastisityModulus)
            _mat.G = UnitsConverter.ConvertStress(_mat.G, _mat.Units.ElastisityModulus, Me.Units.ElastisityModulus)
            _mat.gama = UnitsConverter.ConvertSpecificWeight(_mat.gama, _mat.Units.SpecificWeight_Force, _mat.Units.SpecificWeight_Length, Me.Units.SpecificWeight_Force, Me.Units.SpecificWeight_Length)
            _mat.Units = Me.Units
        Next
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' The combo index maps directly onto materialSets, because that list is the combo's data
        ' source.
        Me.currentList = Me.materialSets(Me.ComboBox1.SelectedIndex)
        Me.DataGridView1.DataSource = Me.currentList.Mats
        Me.DataGridView1.Refresh()
    End Sub
    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New(ByVal _units As CommonClasses.Units)
        Units = _units
        Me.InitializeComponent()
    End Sub
    '''<summary>
    ''' Handles request for help on this form
    '''</summary>
    '''<param name="sender"></param>
    '''<param name="e"></param>
    '''<remarks></remarks>
    Private Sub ViewOptionsForm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Call HelpRequest()
        ' Cancelling stops the form from entering its own help mode once the help file has opened.
        e.Cancel = True
    End Sub

    Private Sub ViewOptionsForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        Call HelpRequest()
    End Sub
    Private Sub HelpRequest()
        Dim helpFile As String = Application.StartupPath & "\FrameAnalysis2D.chm"
        Help.ShowHelp(Me, helpFile, HelpNavigator.Topic, "Material-from-library.html")
    End Sub

End Class
