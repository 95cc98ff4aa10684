' Keeps the load cases of each analysis kind in its own sortable binding list: three lists hold
' LoadCaseNMM items, two hold LoadCaseInteraction items, and the strain plane and moment curvature
' cases have a list each. The constructor creates all seven lists empty. Clone and DeepEquals then
' walk the same seven lists one by one. Each list's element type is fixed by its field, so a case
' can only be added to lists of its own type.
Imports GeneralTools

<Serializable()> Public Class LoadCasesCollection
    Implements IDeepEquals(Of LoadCasesCollection)

    ''' <summary>
    ''' No summary is given here; LoadCasesDeformed shares the LoadCaseNMM element type with the two
    ''' reinforcement lists below.
    ''' </summary>
    Public LoadCasesDeformed As SortableBindingList(Of LoadCaseNMM)
    ''' <summary> Provides the collection of the load cases having the same specifications  as those in the <see cref="RCsectionNMM"/>
    ''' </summary>
    Public LoadCasesReinforcementCheck As SortableBindingList(Of LoadCaseNMM)
    ''' <summary> Provides the collection of the load cases having the same specifications  as those in the <see cref="RCsectionNMM"/>,
    ''' when reinforcement design is on.
    ''' </summary>
    Public LoadCasesReinforcementDesign As SortableBindingList(Of LoadCaseNMM)
    Public LoadCasesStrainPlane As SortableBindingList(Of LoadCaseStrainPlane)
    Public LoadCasesMomentCurvature As SortableBindingList(Of LoadCaseMomentCurvature)
    Public LoadCasesInteractionRCcodeBased As SortableBindingList(Of LoadCaseInteraction)
    Public LoadCasesInteractionGeneral As SortableBindingList(Of LoadCaseInteraction)

    ''' <summary>
    ''' Every list is created here, so after New none is Nothing and Clone or DeepEquals can loop
    ''' over them without checks.
    ''' </summary>
    Public Sub New()
        LoadCasesDeformed = New SortableBindingList(Of LoadCaseNMM)
        LoadCasesReinforcementCheck = New SortableBindingList(Of LoadCaseNMM)
        LoadCasesReinforcementDesign = New SortableBindingList(Of LoadCaseNMM)
        LoadCasesStrainPlane = New SortableBindingList(Of LoadCaseStrainPlane)
        LoadCasesMomentCurvature = New SortableBindingList(Of LoadCaseMomentCurvature)
        LoadCasesInteractionRCcodeBased = New SortableBindingList(Of LoadCaseInteraction)
        LoadCasesInteractionGeneral = New SortableBindingList(Of LoadCaseInteraction)
    End Sub

#Region "...copy..."
    ''' <summary>
    ''' The lists of the new collection start empty, so items are only appended to them, and each
    ''' list keeps its original order.
    ''' </summary>
    Public Overloads Function Clone() As LoadCasesCollection
        Dim newLC As New LoadCasesCollection
        With newLC
            ' Adds what each item's own Clone returns, not the item itself, so the result does not
            ' share list entries with this collection.
            For Each lc As LoadCaseNMM In LoadCasesDeformed
                .LoadCasesDeformed.Add(lc.Clone)
            Next
            For Each lc As LoadCaseNMM In LoadCasesReinforcementCheck
                .LoadCasesReinforcementCheck.Add(lc.Clone)
            Next
            For Each lc As LoadCaseNMM In LoadCasesReinforcementDesign
                .LoadCasesReinforcementDesign.Add(lc.Clone)
            Next
            For Each lc As LoadCaseStrainPlane In LoadCasesStrainPlane
                .LoadCasesStrainPlane.Add(lc.Clone)
            Next
            For Each lc As LoadCaseMomentCurvature In LoadCasesMomentCurvature
                .LoadCasesMomentCurvature.Add(lc.Clone)
            Next
            For Each lc As LoadCaseInteraction In LoadCasesInteractionRCcodeBased
                .LoadCasesInteractionRCcodeBased.Add(lc.Clone)
            Next
            For Each lc As LoadCaseInteraction In LoadCasesInteractionGeneral
                .LoadCasesInteractionGeneral.Add(lc.Clone)
            Next
        End With
        Return newLC
    End Function
#End Region

    ''' <summary>
    ''' Reads v's fields directly, so passing Nothing raises a NullReferenceException instead of
    ''' returning False.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As LoadCasesCollection) As Boolean _
    Implements IDeepEquals(Of LoadCasesCollection).DeepEquals
        Dim tmp As LoadCasesCollection = v
        ' OrElse stops at the first pair of lists that CompareLists reports as different, checking
        ' them in declaration order; True is returned only when all seven pairs match.
        If Not Tools.CompareLists(tmp.LoadCasesDeformed, LoadCasesDeformed) OrElse
           Not Tools.CompareLists(tmp.LoadCasesReinforcementCheck, LoadCasesReinforcementCheck) OrElse
           Not Tools.CompareLists(tmp.LoadCasesReinforcementDesign, LoadCasesReinforcementDesign) OrElse
           Not Tools.CompareLists(tmp.LoadCasesStrainPlane, LoadCasesStrainPlane) OrElse
           Not Tools.CompareLists(tmp.LoadCasesMomentCurvature, LoadCasesMomentCurvature) OrElse
           Not Tools.CompareLists(tmp.LoadCasesInteractionRCcodeBased, LoadCasesInteractionRCcodeBased) OrElse
           Not Tools.CompareLists(tmp.LoadCasesInteractionGeneral, LoadCasesInteractionGeneral) Then Return False

        Return True
    End Function
End Class
