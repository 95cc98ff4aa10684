Imports StructuralModel

''' <summary>
''' A material by hand or from the library (MaterialsLibraryForm): its name, moduli, specific
''' weight and thermal expansion coefficient, in the units of the given material. OK writes them
''' into Material.
''' </summary>
Public Class MaterialForm
    Inherits DataDialog

    Public Material As Material
    Public UserViewOptions As CommonClasses.UserViewOptions
    Friend ReadOnly NameBox, EBox, GBox, WeightBox, ThermalBox As TextBox
    Friend WithEvents LibraryButton As New Button With {.Text = "From library...", .AutoSize = True}

    Public Sub New(material As Material, userViewOptions As CommonClasses.UserViewOptions)
        Text = "Material"
        Me.Material = material
        Me.UserViewOptions = userViewOptions
        Dim u = material.Units
        NameBox = AddRow("Name", New TextBox)
        EBox = AddRow("Elasticity modulus E", New TextBox, u.ElastisityModulus_string)
        GBox = AddRow("Shear modulus G", New TextBox, u.ElastisityModulus_string)
        WeightBox = AddRow("Specific weight γ", New TextBox, u.SpecificWeight_string)
        ThermalBox = AddRow("Thermal expansion coefficient α", New TextBox, "1/" & u.Temperature_string)
        AddRow("", LibraryButton)
        ShowValues(material)
    End Sub

    Private Sub ShowValues(m As Material)
        NameBox.Text = m.Name
        EBox.Text = CStr(m.E)
        GBox.Text = CStr(m.G)
        WeightBox.Text = CStr(m.gama)
        ThermalBox.Text = CStr(m.aTemp)
    End Sub

    ''' <summary>
    ''' The library converts its materials into the units it is given, those of this material.
    ''' </summary>
    Private Sub LibraryButton_Click(sender As Object, e As EventArgs) Handles LibraryButton.Click
        Using library As New MaterialsLibraryForm(Material.Units) With {.UserViewOptions = UserViewOptions}
            If library.ShowDialog(Me) = DialogResult.OK AndAlso library.DataGridView1.CurrentRow IsNot Nothing Then
                ShowValues(CType(library.DataGridView1.CurrentRow.DataBoundItem, Material))
            End If
        End Using
    End Sub

    Protected Overrides Sub Accept()
        Dim name = RequiredName(NameBox)
        Dim modulus = Number(EBox, Function(v) v > 0)
        Dim shearModulus = Number(GBox, Function(v) v > 0)
        Dim weight = Number(WeightBox, Function(v) v >= 0)
        Dim thermal = Number(ThermalBox, Function(v) v >= 0)
        If Refused Then Exit Sub
        With Material
            .Name = name
            .E = modulus
            .G = shearModulus
            .gama = weight
            .aTemp = thermal
        End With
    End Sub

End Class
