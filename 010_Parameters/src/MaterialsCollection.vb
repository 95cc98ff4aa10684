' Stores the materials in seven typed lists: concrete, reinforcement, general, linear, bilinear,
' trilinear and parabolic. Two read-only properties merge these lists into one list of
' MaterialBaseClass items sorted by NameUI. One of them leaves out reinforcement and the other
' includes every list. The merged list is built again on each read. Clone copies each list item by
' item. DeepEquals compares the lists pair by pair, in the same order as Clone copies them.
Imports GeneralTools

<Serializable()> Public Class MaterialsCollection
    Implements IDeepEquals(Of MaterialsCollection)

    ''' <summary>
    ''' The lists are created with the instance through field initializers, so none of them is
    ''' Nothing once New has run.
    ''' </summary>
    Public ConcreteMaterials As New SortableBindingList(Of ConcreteMaterial)
    Public ReinforcementMaterials As New SortableBindingList(Of ReinforcementMaterial)
    Public MaterialsGeneral As New SortableBindingList(Of OtherMaterial)
    Public MaterialsLinear As New SortableBindingList(Of LinearMaterial)
    Public MaterialsBilinear As New SortableBindingList(Of BilinearMaterial)
    Public MaterialsTrilinear As New SortableBindingList(Of TrilinearMaterial)
    Public MaterialsParabolic As New SortableBindingList(Of ParabolicMaterial)

    ''' <summary> Gets a list of all the <see cref="MaterialBaseClass" /> objects, excluding reinforcement, stored in this <see cref="MaterialsCollection"/></summary>
    Public ReadOnly Property GetMaterialsNonReinforcement _
    As SortableBindingList(Of MaterialBaseClass)
        Get
            ' A new list is made on each read. Adding or removing entries in the returned list
            ' does not change the stored lists. The entries are the stored objects themselves, so
            ' editing a material's properties through the result changes it here too.
            Dim allMaterials As New SortableBindingList(Of MaterialBaseClass)
            ' Every list except ReinforcementMaterials is appended, which is what keeps
            ' reinforcement out of this result.
            For Each mat As ConcreteMaterial In ConcreteMaterials
                allMaterials.Add(mat)
            Next
            For Each mat As OtherMaterial In MaterialsGeneral
                allMaterials.Add(mat)
            Next
            For Each mat As LinearMaterial In MaterialsLinear
                allMaterials.Add(mat)
            Next
            For Each mat As BilinearMaterial In MaterialsBilinear
                allMaterials.Add(mat)
            Next
            For Each mat As TrilinearMaterial In MaterialsTrilinear
                allMaterials.Add(mat)
            Next
            For Each mat As ParabolicMaterial In MaterialsParabolic
                allMaterials.Add(mat)
            Next
            ' Sorts by the NameUI property descriptor of the base class, so materials of different
            ' kinds mix by name. For example, a concrete named "C30" and a linear material named
            ' "A1" come out as "A1", "C30". The order of appending matters only for names that are
            ' equal.
            allMaterials.Sort(
                System.ComponentModel.TypeDescriptor.GetProperties(GetType(MaterialBaseClass))("NameUI"),
                System.ComponentModel.ListSortDirection.Ascending)
            Return allMaterials
        End Get
    End Property
    ''' <summary> Gets a list of all the <see cref="MaterialBaseClass" /> objects stored in this <see cref="MaterialsCollection"/></summary>
    Public ReadOnly Property GetAllMaterials _
    As SortableBindingList(Of MaterialBaseClass)
        Get
            ' Builds the list the same way as GetMaterialsNonReinforcement, again as a new list on
            ' each read.
            Dim allMaterials As New SortableBindingList(Of MaterialBaseClass)
            For Each mat As ConcreteMaterial In ConcreteMaterials
                allMaterials.Add(mat)
            Next
            ' Adding the reinforcement materials is the only step that differs from
            ' GetMaterialsNonReinforcement.
            For Each mat As ReinforcementMaterial In ReinforcementMaterials
                allMaterials.Add(mat)
            Next
            For Each mat As OtherMaterial In MaterialsGeneral
                allMaterials.Add(mat)
            Next
            For Each mat As LinearMaterial In MaterialsLinear
                allMaterials.Add(mat)
            Next
            For Each mat As BilinearMaterial In MaterialsBilinear
                allMaterials.Add(mat)
            Next
            For Each mat As TrilinearMaterial In MaterialsTrilinear
                allMaterials.Add(mat)
            Next
            For Each mat As ParabolicMaterial In MaterialsParabolic
                allMaterials.Add(mat)
            Next
            allMaterials.Sort(
                System.ComponentModel.TypeDescriptor.GetProperties(GetType(MaterialBaseClass))("NameUI"),
                System.ComponentModel.ListSortDirection.Ascending)
            Return allMaterials
        End Get
    End Property

#Region "...copy..."
    ''' <summary>
    ''' Each item is added as its own Clone result, one list at a time, keeping order within each
    ''' list.
    ''' </summary>
    Public Overloads Function Clone() As MaterialsCollection
        Dim newMaterials As New MaterialsCollection
        With newMaterials
            For Each mat As ConcreteMaterial In ConcreteMaterials
                .ConcreteMaterials.Add(mat.Clone)
            Next
            For Each mat As ReinforcementMaterial In ReinforcementMaterials
                .ReinforcementMaterials.Add(mat.Clone)
            Next
            For Each mat As OtherMaterial In MaterialsGeneral
                .MaterialsGeneral.Add(mat.Clone)
            Next
            For Each mat As LinearMaterial In MaterialsLinear
                .MaterialsLinear.Add(mat.Clone)
            Next
            For Each mat As BilinearMaterial In MaterialsBilinear
                .MaterialsBilinear.Add(mat.Clone)
            Next
            For Each mat As TrilinearMaterial In MaterialsTrilinear
                .MaterialsTrilinear.Add(mat.Clone)
            Next
            For Each mat As ParabolicMaterial In MaterialsParabolic
                .MaterialsParabolic.Add(mat.Clone)
            Next
        End With
        Return newMaterials
    End Function
#End Region

    ''' <summary>
    ''' Reads v's lists directly, so Nothing throws. OrElse returns False at the first list pair
    ''' that CompareLists finds different.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As MaterialsCollection) As Boolean _
    Implements IDeepEquals(Of MaterialsCollection).DeepEquals
        Dim tmp As MaterialsCollection = v
        If Not Tools.CompareLists(tmp.ConcreteMaterials, ConcreteMaterials) OrElse
           Not Tools.CompareLists(tmp.ReinforcementMaterials, ReinforcementMaterials) OrElse
           Not Tools.CompareLists(tmp.MaterialsGeneral, MaterialsGeneral) OrElse
           Not Tools.CompareLists(tmp.MaterialsLinear, MaterialsLinear) OrElse
           Not Tools.CompareLists(tmp.MaterialsBilinear, MaterialsBilinear) OrElse
           Not Tools.CompareLists(tmp.MaterialsTrilinear, MaterialsTrilinear) OrElse
           Not Tools.CompareLists(tmp.MaterialsParabolic, MaterialsParabolic) Then Return False

        Return True
    End Function
End Class
