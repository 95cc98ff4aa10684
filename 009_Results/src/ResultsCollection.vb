' Holds the outcome of reinforcement design and of reinforcement checks per load case, and gathers
' every kind of section analysis result into one ResultsCollection. Design results wrap a list of
' per-load-case entries and derive one overall adequacy flag from them when constructed. Check
' results keep a parallel per-load-case list together with placed, minimum and maximum ratios.
' Every class offers a Clone that builds new lists and calls Clone on each element, so a copy can
' be edited without touching the original's lists. ResultsCollection.Clone starts this chain and
' passes it down to the design and check results.
Imports Parameters
Imports Geometry
Imports System.Math
<Serializable()> _
Public Class ReinforcementDesignResults
Public ResultsPerLoadCase As List(Of ReinforcementDesignResultsForLoadCase)
''' <summary>
''' Set only by the constructor, so a per-load-case adequate flag changed later does not update it.
''' </summary>
Private _adequate As Boolean = True
Public ReadOnly Property adequate As Boolean
    Get
        Return _adequate
    End Get
End Property
''' <summary>
''' Scans the given list and stops at the first entry whose adequate flag is False; an empty list
''' leaves the result adequate. The list is stored as given, not copied, and must not be Nothing,
''' since For Each over Nothing throws.
''' </summary>
Public Sub New(ByVal _ResultsPerLoadCase As List(Of ReinforcementDesignResultsForLoadCase))
    ResultsPerLoadCase = _ResultsPerLoadCase
    _adequate = True
        For Each res As ReinforcementDesignResultsForLoadCase In ResultsPerLoadCase
            If Not res.adequate Then
                _adequate = False
                Exit For
            End If
        Next
End Sub
Public Property MinRatio As Double
Public Property MaxRatio As Double
Public PlacedReinforcements As New List(Of ReinforcementRebar)
''' <summary>
''' Clones each load-case entry first and passes the new list to the constructor, so the copy's
''' adequacy is worked out again from the cloned flags, which hold the same values. Each placed
''' rebar is then cloned and the two ratios are copied.
''' </summary>
Public Overloads Function Clone() As ReinforcementDesignResults
    Dim _ResultsPerLoadCase As New List(Of ReinforcementDesignResultsForLoadCase)
    For Each res As ReinforcementDesignResultsForLoadCase In Me.ResultsPerLoadCase
        _ResultsPerLoadCase.Add(res.Clone())
    Next
    Dim c As New ReinforcementDesignResults(_ResultsPerLoadCase)
    For Each reinf As ReinforcementRebar In PlacedReinforcements
        c.PlacedReinforcements.Add(reinf.Clone())
    Next
    c.MinRatio = Me.MinRatio
    c.MaxRatio = Me.MaxRatio
    Return c
End Function

End Class
<Serializable()> _
Public Class ReinforcementDesignResultsForLoadCase
Public Property LoadCaseName As String
Public NeededReinforcementAreas As New List(Of Double)
Public PlacedReinforcements As New List(Of ReinforcementRebar)
Public ReinforcementsWithProblem As New List(Of Integer)
Public Property reinforcementRatioNeeded As Double
Public Property reinforcementRatioNeededConsideringMinReinfRatio As Double
Public Property reinforcementRatioPlaced As Double
Public Property MinimumReinforcementRatioIsEnough As Boolean = False
Public Property MaximumReinforcementRatioIsNotEnough As Boolean = False
Public Property PlacedReinforcementExceedsMaximumRatio As Boolean = False
''' <summary>
''' Starts True, so an entry whose flag is never set counts as adequate and does not make the parent
''' ReinforcementDesignResults inadequate.
''' </summary>
Private _adequate As Boolean = True
Public Property adequate As Boolean
    Get
        Return _adequate
    End Get
    Set(ByVal value As Boolean)
        _adequate = value
    End Set
End Property
Public Property x As Double
Public Property x_d As Double
Public Property UnderTension As Boolean = True
Public Property UnderCompression As Boolean = True
Public Sub New(ByVal __LoadCaseName As String)
    LoadCaseName = __LoadCaseName
End Sub
''' <summary>
''' Replaces all three lists with new ones, so the copy never shares a list with the original.
''' Double and Integer entries are copied as values and each rebar through its own Clone. The
''' scalars and flags are then copied one by one.
''' </summary>
Public Overloads Function Clone() As ReinforcementDesignResultsForLoadCase
    Dim c As New ReinforcementDesignResultsForLoadCase(LoadCaseName)
    c.NeededReinforcementAreas = New List(Of Double)
    For Each _NeededReinforcementArea As Double In NeededReinforcementAreas
        c.NeededReinforcementAreas.Add(_NeededReinforcementArea)
    Next
    c.PlacedReinforcements = New List(Of ReinforcementRebar)
    For Each _PlacedReinforcement As ReinforcementRebar In PlacedReinforcements
        c.PlacedReinforcements.Add(_PlacedReinforcement.Clone())
    Next
    c.ReinforcementsWithProblem = New List(Of Integer)
    For Each _ReinforcementsWithProblem As Integer In ReinforcementsWithProblem
        c.ReinforcementsWithProblem.Add(_ReinforcementsWithProblem)
    Next
    c.reinforcementRatioNeeded = Me.reinforcementRatioNeeded
    c.reinforcementRatioNeededConsideringMinReinfRatio = Me.reinforcementRatioNeededConsideringMinReinfRatio
    c.reinforcementRatioPlaced = Me.reinforcementRatioPlaced
    c.MinimumReinforcementRatioIsEnough = Me.MinimumReinforcementRatioIsEnough
    c.MaximumReinforcementRatioIsNotEnough = Me.MaximumReinforcementRatioIsNotEnough
    c.PlacedReinforcementExceedsMaximumRatio = Me.PlacedReinforcementExceedsMaximumRatio
    c.adequate = Me.adequate()
    c.x = x
    c.x_d = x_d
    c.UnderTension = Me.UnderTension
    c.UnderCompression = Me.UnderCompression
    Return c
End Function
End Class

''' <summary>
''' Check results have no constructor, so ResultsPerLoadCase stays Nothing until a caller assigns
''' it.
''' </summary>
<Serializable()> Public Class ReinforcementCheckResults
Public ResultsPerLoadCase As List(Of ReinforcementCheckResultsForLC)
Public Property RatioPlaced As Double
Public Property MinRatio As Double
Public Property MaxRatio As Double
''' <summary>
''' ResultsPerLoadCase must be set before this is called, because For Each over Nothing throws. Each
''' entry is cloned into a new list and the three ratios are copied.
''' </summary>
Public Overloads Function Clone() As ReinforcementCheckResults
    Dim c As New ReinforcementCheckResults
    c.ResultsPerLoadCase=New List(Of ReinforcementCheckResultsForLC)
    For Each res As ReinforcementCheckResultsForLC In ResultsPerLoadCase
        c.ResultsPerLoadCase.Add(res.Clone())
    Next
    c.RatioPlaced = RatioPlaced
    c.MinRatio = MinRatio
    c.MaxRatio = MaxRatio
    Return c
End Function
End Class
<Serializable()> Public Class ReinforcementCheckResultsForLC
Public Property LoadCaseName As String
Public Property Ratio As Double
Public Property outside_axial_force_limits As Boolean = False
Public Property adequate As Boolean = True
Public Property x As Double
Public Property x_d As Double
Public Property UnderTension As Boolean = True
Public Property UnderCompression As Boolean = True
Public Sub New(ByVal __LoadCaseName As String)
    LoadCaseName = __LoadCaseName
End Sub

''' <summary>
''' The class holds only strings, numbers and flags, so copying each member gives an independent
''' instance.
''' </summary>
Public Overloads Function Clone() As ReinforcementCheckResultsForLC
    Dim c As New ReinforcementCheckResultsForLC(LoadCaseName)
    c.Ratio = Ratio
    c.outside_axial_force_limits = outside_axial_force_limits
    c.adequate = adequate
    c.x = x
    c.x_d = x_d
    c.UnderTension = UnderTension
    c.UnderCompression = UnderCompression
    Return c
End Function

End Class

''' <summary>
''' Each list starts empty, while the inertia, design and check results start as Nothing until
''' something assigns them.
''' </summary>
<Serializable()> Public Class ResultsCollection
Public ResultsMomentCurvature As New List(Of MomentForce_CurvatureStrainResults)
Public DeformedResults As New List(Of DeformedResults)
Public StrainPlaneResults As New List(Of StrainPlaneResults)
Public InertiaResults As InertiaData
Public ResultsInteractionRCcodeBased As New List(Of InteractionResults)
Public ResultsInteractionGeneral As New List(Of InteractionResults)
Public ReinforcementDesignResults As ReinforcementDesignResults
Public ReinforcementCheckResults As ReinforcementCheckResults

''' <summary>
''' Builds a new list for every result list and fills it with each element's Clone. The three single
''' objects are cloned only when present, so a Nothing stays Nothing in the copy. A list field that
''' has been set to Nothing would make its For Each throw.
''' </summary>
Public Overloads Function Clone() As ResultsCollection
    Dim c As New ResultsCollection
    With c
        .ResultsMomentCurvature = New List(Of MomentForce_CurvatureStrainResults)
        For Each res As MomentForce_CurvatureStrainResults In Me.ResultsMomentCurvature
            .ResultsMomentCurvature.Add(res.Clone())
        Next
        .DeformedResults = New List(Of DeformedResults)
        For Each res As DeformedResults In Me.DeformedResults
            .DeformedResults.Add(res.Clone())
        Next
        .StrainPlaneResults = New List(Of StrainPlaneResults)
        For Each res As StrainPlaneResults In Me.StrainPlaneResults
            .StrainPlaneResults.Add(res.Clone())
        Next
        If Me.InertiaResults IsNot Nothing Then
            .InertiaResults = Me.InertiaResults.Clone()
        End If
        .ResultsInteractionRCcodeBased = New List(Of InteractionResults)
        For Each res As InteractionResults In Me.ResultsInteractionRCcodeBased
            .ResultsInteractionRCcodeBased.Add(res.Clone())
        Next
        .ResultsInteractionGeneral = New List(Of InteractionResults)
        For Each res As InteractionResults In Me.ResultsInteractionGeneral
            .ResultsInteractionGeneral.Add(res.Clone())
        Next
        If Me.ReinforcementDesignResults IsNot Nothing Then
            .ReinforcementDesignResults = Me.ReinforcementDesignResults.Clone()
        End If
        If Me.ReinforcementCheckResults IsNot Nothing Then
            .ReinforcementCheckResults = Me.ReinforcementCheckResults.Clone()
        End If
    End With
    Return c
End Function
End Class
