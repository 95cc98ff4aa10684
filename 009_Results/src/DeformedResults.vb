''' <summary>
''' Holds the outcome of one load case's deformed-section analysis: an adequacy flag, an
''' equilibrium-failure flag, overall stress extremes, per-material stress data, reinforcement
''' forces, neutral-axis data and a loosely typed analysis model. The constructor fills in a zeroed
''' NeutralAxisInformation, so Clone can call its Clone without a null check. Clone builds a new
''' list for each collection and new stress-location objects, so editing the copy's lists leaves the
''' original's unchanged. The analysis model is the exception: both objects refer to it.
''' </summary>
<Serializable()> _
Public Class DeformedResults
    Private _LoadCaseName As String
    Public Property LoadCaseName() As String
        Get
            Return _LoadCaseName
        End Get
        Set(ByVal value As String)
            _LoadCaseName = value
        End Set
    End Property
    Private _AnalysisModel As Object
    Public Property AnalysisModel() As Object
        Get
            Return _AnalysisModel
        End Get
        Set(ByVal value As Object)
            _AnalysisModel = value
        End Set
    End Property
    Private _NeutralAxisInfo As NeutralAxisInformation
    Public Property NeutralAxisInfo() As NeutralAxisInformation
        Get
            Return _NeutralAxisInfo
        End Get
        Set(ByVal value As NeutralAxisInformation)
            _NeutralAxisInfo = value
        End Set
    End Property
    Private _adequate As Boolean
    Public Property adequate() As Boolean
        Get
            Return _adequate
        End Get
        Set(ByVal value As Boolean)
            _adequate = value
        End Set
    End Property
    ''' <summary>
    ''' Starts False, so a result reports failed equilibrium only after code sets it to True.
    ''' </summary>
    Private _CouldNotFindEquilibrium As Boolean = False
    Public Property CouldNotFindEquilibrium() As Boolean
        Get
            Return _CouldNotFindEquilibrium
        End Get
        Set(ByVal value As Boolean)
            _CouldNotFindEquilibrium = value
        End Set
    End Property
    Private _MinStress As Double
    Public Property MinStress() As Double
        Get
            Return _MinStress
        End Get
        Set(ByVal value As Double)
            _MinStress = value
        End Set
    End Property
    Private _MaxStress As Double
    Public Property MaxStress() As Double
        Get
            Return _MaxStress
        End Get
        Set(ByVal value As Double)
            _MaxStress = value
        End Set
    End Property
    ''' <summary>
    ''' Both lists are public fields that start empty rather than Nothing, so callers can Add at
    ''' once; Clone relies on this because it iterates them without a null check.
    ''' </summary>
    Public StressInformation As New List(Of StressesPerMaterial)
    Public ReinforcementForces As New List(Of Double)


    Public Sub New(ByVal __LoadCaseName As String)
        LoadCaseName = __LoadCaseName
        ' A zeroed NeutralAxisInformation ensures NeutralAxisInfo is never Nothing after
        ' construction. Clone depends on that unless a caller later assigns Nothing.
        NeutralAxisInfo = New NeutralAxisInformation(0, 0, 0)
    End Sub
    Public Function Clone() As DeformedResults
        Dim returnValue As New DeformedResults(LoadCaseName)
        With returnValue
            .adequate = adequate
            .CouldNotFindEquilibrium = CouldNotFindEquilibrium
            .LoadCaseName = LoadCaseName
            ' AnalysisModel is an Object assigned by reference, so the clone and the original
            ' share one model instance.
            .AnalysisModel = AnalysisModel
            .MaxStress = MaxStress
            .MinStress = MinStress
            .NeutralAxisInfo = NeutralAxisInfo.Clone
            .StressInformation = New List(Of StressesPerMaterial)
            ' Each StressesPerMaterial is rebuilt member by member, and only the six members set
            ' here are carried over. Both stress locations must be non-null, because their Clone
            ' is called directly.
            For Each stressInfo_i As StressesPerMaterial In StressInformation
                Dim addition As New StressesPerMaterial
                With addition
                    .Area = stressInfo_i.Area
                    .MaterialName = stressInfo_i.MaterialName
                    .MaxStress = stressInfo_i.MaxStress
                    .MaxStressLocation = stressInfo_i.MaxStressLocation.Clone
                    .MinStress = stressInfo_i.MinStress
                    .MinStressLocation = stressInfo_i.MinStressLocation.Clone
                End With
                .StressInformation.Add(addition)
            Next
            ' Doubles are copied by value, so the new list is fully independent of the source.
            .ReinforcementForces = New List(Of Double)
            For Each force_i As Double In ReinforcementForces
                .ReinforcementForces.Add(force_i)
            Next
        End With
        Return returnValue
    End Function

End Class
