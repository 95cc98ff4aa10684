Imports CommonClasses
Imports CommonClasses.UnitsEnums
Imports StructuralModel
Imports FigureType = StructuralModel.ElementSection.FigureType

''' <summary>
''' A cross section by hand or from the section library (LibrarySectionForm): its name, its shape,
''' the dimensions of that shape and its section values, in the units of the given section. OK
''' hands back in Section a new section of the chosen shape; the given one stays as it was.
''' </summary>
Public Class CrossSectionForm
    Inherits DataDialog

    Public Section As ElementSection
    Friend ReadOnly NameBox As TextBox
    Friend WithEvents TypeBox As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    ''' <summary>
    ''' The dimension boxes by the name of the field each one edits; a shape shows its own.
    ''' </summary>
    Friend ReadOnly Dimensions As New Dictionary(Of String, TextBox)
    Friend ReadOnly ABox, IyBox, IzBox, WelyBox, WelzBox, ShearBox As TextBox
    Friend WithEvents LibraryButton As New Button With {.Text = "From library...", .AutoSize = True}
    Private ReadOnly units As Units

    ''' <summary>
    ''' The dimensions of each shape, in the order its constructor takes them.
    ''' </summary>
    Private Shared ReadOnly Shapes As New Dictionary(Of FigureType, String()) From {
        {FigureType.Rectangular, {"b", "h"}}, {FigureType.Circular, {"D"}}, {FigureType.HSection, {"h", "b", "tf", "tw", "r"}},
        {FigureType.USection, {"h", "b", "tf", "tw", "r"}}, {FigureType.TSection, {"h", "b", "tf", "tw", "r"}},
        {FigureType.LSection, {"h", "b", "t", "r"}}, {FigureType.RHS, {"h", "b", "t", "r1", "r2"}}, {FigureType.CHS, {"D", "t"}},
        {FigureType.General, {"h", "b"}}}

    ''' <summary>
    ''' The shapes the section library holds.
    ''' </summary>
    Private Shared ReadOnly LibraryTypes As New Dictionary(Of FigureType, LibSection.SectionType) From {
        {FigureType.HSection, LibSection.SectionType.I}, {FigureType.USection, LibSection.SectionType.CHANNEL},
        {FigureType.TSection, LibSection.SectionType.T}, {FigureType.LSection, LibSection.SectionType.ANGLE},
        {FigureType.RHS, LibSection.SectionType.BOX}, {FigureType.CHS, LibSection.SectionType.PIPE}}

    Public Sub New(section As ElementSection)
        Text = "Cross section"
        Me.Section = section
        units = section.Units
        Dim lengthUnit = units.Length_Cross_Sections_string
        NameBox = AddRow("Name", New TextBox With {.Text = section.Name})
        ' The shapes in the order of FigureType, named as ElementSection.Type_to_string names them.
        TypeBox.Items.AddRange({"Rectangular", "Circular", "I/Wide Flange", "Channel", "Tee", "Angle", "Box", "Pipe", "General"})
        AddRow("Shape", TypeBox)
        For Each d In {"h|Height h", "b|Width b", "tf|Flange thickness tf", "tw|Web thickness tw", "t|Thickness t", "r|Radius r",
                       "r1|Radius r1", "r2|Radius r2", "D|Diameter D"}
            Dim parts = d.Split("|"c)
            Dimensions(parts(0)) = AddRow(parts(1), New TextBox With {.Text = "0"}, lengthUnit)
        Next
        ABox = AddRow("Area A", New TextBox With {.Text = CStr(section.A)}, units.Area_string)
        IyBox = AddRow("Moment of inertia Iy", New TextBox With {.Text = CStr(section.Iy)}, units.SecondInertiaMoment_string)
        IzBox = AddRow("Moment of inertia Iz", New TextBox With {.Text = CStr(section.Iz)}, units.SecondInertiaMoment_string)
        WelyBox = AddRow("Elastic modulus Wely", New TextBox With {.Text = CStr(section.Wely)}, units.SectionModuli_string)
        WelzBox = AddRow("Elastic modulus Welz", New TextBox With {.Text = CStr(section.Welz)}, units.SectionModuli_string)
        ShearBox = AddRow("Shear coefficient", New TextBox With {.Text = CStr(section.shearCoefficient)})
        AddRow("", LibraryButton)
        For Each d In Shapes(section.Type)
            Dimensions(d).Text = CStr(CallByName(section, d, CallType.Get))
        Next
        TypeBox.SelectedIndex = section.Type
    End Sub

    Private Sub TypeBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TypeBox.SelectedIndexChanged
        For Each d In Dimensions
            ShowRow(d.Value, Shapes(CType(TypeBox.SelectedIndex, FigureType)).Contains(d.Key))
        Next
        If IsHandleCreated Then FitSize()
    End Sub

    ''' <summary>
    ''' The library opens on the shape chosen here (I sections for a shape it does not hold) and
    ''' gives its dimensions in the units it is given; its section values are in m², m⁴ and m³.
    ''' The values come from single-precision tables and are shown to six digits.
    ''' </summary>
    Private Sub LibraryButton_Click(sender As Object, e As EventArgs) Handles LibraryButton.Click
        Dim type = CType(TypeBox.SelectedIndex, FigureType)
        Using library As New LibrarySectionForm(units)
            library.type = If(LibraryTypes.ContainsKey(type), LibraryTypes(type), LibSection.SectionType.I)
            If library.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim s = library.CurrentSection
            TypeBox.SelectedIndex = LibraryTypes.First(Function(p) p.Value = s.Type).Key
            NameBox.Text = s.LABEL
            Dim values As New Dictionary(Of String, Double) From {
                {"h", If(s.Type = LibSection.SectionType.BOX, s.HT, s.D)}, {"tf", s.TF}, {"tw", s.TW}, {"r", s.R}, {"r1", 0}, {"r2", 0}, {"D", s.OD},
                {"b", If(s.Type = LibSection.SectionType.ANGLE Or s.Type = LibSection.SectionType.BOX, s.B, s.BF)},
                {"t", If(s.Type = LibSection.SectionType.BOX, s.TDES, s.T)}}
            For Each d In Dimensions
                d.Value.Text = values(d.Key).ToString("G6")
            Next
            ABox.Text = UnitsConverter.ConvertLength2(s.A, Length2.m2, units.Area).ToString("G6")
            IyBox.Text = UnitsConverter.ConvertLength4(s.IX, Length4.m4, units.SecondInertiaMoment).ToString("G6")
            IzBox.Text = UnitsConverter.ConvertLength4(s.IY, Length4.m4, units.SecondInertiaMoment).ToString("G6")
            WelyBox.Text = UnitsConverter.ConvertLength3(s.ZX, Length3.m3, units.SectionModuli).ToString("G6")
            WelzBox.Text = UnitsConverter.ConvertLength3(s.ZY, Length3.m3, units.SectionModuli).ToString("G6")
        End Using
    End Sub

    Protected Overrides Sub Accept()
        Dim name = RequiredName(NameBox)
        Dim type = CType(TypeBox.SelectedIndex, FigureType)
        Dim d = Shapes(type).Select(Function(n) Number(Dimensions(n), Function(v) v >= 0)).ToArray
        Dim area = Number(ABox, Function(v) v > 0)
        Dim iy = Number(IyBox, Function(v) v > 0)
        Dim iz = Number(IzBox, Function(v) v > 0)
        Dim wely = Number(WelyBox, Function(v) v >= 0)
        Dim welz = Number(WelzBox, Function(v) v >= 0)
        Dim shear = Number(ShearBox, Function(v) v > 0)
        If Refused Then Exit Sub
        Select Case type
            Case FigureType.Rectangular
                Section = New RectangularSection(d(0), d(1))
            Case FigureType.Circular
                Section = New CircularSection(d(0))
            Case FigureType.HSection
                Section = New HSection(d(0), d(1), d(2), d(3), d(4))
            Case FigureType.USection
                Section = New USection(d(0), d(1), d(2), d(3), d(4))
            Case FigureType.TSection
                Section = New TSection(d(0), d(1), d(2), d(3), d(4))
            Case FigureType.LSection
                Section = New LSection(d(0), d(1), d(2), d(3))
            Case FigureType.RHS
                Section = New RHS(d(0), d(1), d(2), d(3), d(4))
            Case FigureType.CHS
                Section = New CHS(d(0), d(1))
            Case Else
                Section = New General(d(0), d(1))
        End Select
        With Section
            .Name = name
            .Units = units
            .A = area
            .Iy = iy
            .Iz = iz
            .Wely = wely
            .Welz = welz
            .shearCoefficient = shear
        End With
    End Sub

End Class
