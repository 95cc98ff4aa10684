' Stores the state of a section under one strain plane: neutral axis parameters, the resulting
' tension and compression forces with their positions, axial force and moments, stress extremes
' per material, and the force in each reinforcement. StrainPlaneResults can either clone itself or
' pass its data to a new DeformedResults. In both cases each StressesPerMaterial is rebuilt field
' by field and its two location points are cloned, so the two results share no material entries.
' The analysis model reference is passed along unchanged in both cases.
Imports Geometry

''' <summary>
''' The constructor takes only e0, phi and theta; the forces and their positions are assigned
''' afterwards.
''' </summary>
<Serializable()> Public Class NeutralAxisInformation
        Public Property e0 As Double
    Public Property e0_applicationPoint As Double
        Public Property phi As Double
        Public Property theta As Double
        Public Property Force_T As Double
        Public Property z_T As Double
        Public Property Force_C As Double
        Public Property z_C As Double
    Public Property z_T_applicationPoint As Double
    Public Property z_C_applicationPoint As Double
    Public Sub New(ByVal _e0 As Double, ByVal _phi As Double, ByVal _theta As Double)
        e0 = _e0
        phi = _phi
        theta = _theta
    End Sub
    ''' <summary>
    ''' Builds the copy through the constructor with e0, phi and theta, then copies the seven
    ''' remaining values.
    ''' </summary>
    Public Overloads Function Clone() As NeutralAxisInformation
        Dim c As New NeutralAxisInformation(Me.e0, Me.phi, Me.theta)
        With c
            .e0_applicationPoint = Me.e0_applicationPoint
            .Force_T = Me.Force_T
            .z_T = Me.z_T
            .Force_C = Me.Force_C
            .z_C = Me.z_C
            .z_C_applicationPoint = Me.z_C_applicationPoint
            .z_T_applicationPoint = Me.z_T_applicationPoint
        End With
        Return c
    End Function
    End Class
<Serializable()> Public Class StrainPlaneResults
    ''' <summary>
    ''' Fills a new DeformedResults from this instance. Model, adequacy, stress range, force
    ''' resultants and their positions go into its NeutralAxisInfo. The axis offset comes from
    ''' e0_Origin, while phi and theta come from the arguments.
    ''' </summary>
    Public Function GetDeformedResults(ByVal e0 As Double, ByVal phi As Double, ByVal theta As Double) As DeformedResults
        Dim def As New DeformedResults("")
        With def
            .AnalysisModel = Me.AnalysisModel
            .adequate = Me.adequate
            .MaxStress = Me.MaxStress
            .MinStress = Me.MinStress
            .NeutralAxisInfo.e0 = Me.e0_Origin
            .NeutralAxisInfo.phi = phi
            .NeutralAxisInfo.theta = theta
            .NeutralAxisInfo.Force_C = Me.Force_C
            .NeutralAxisInfo.Force_T = Me.Force_T
            .NeutralAxisInfo.z_C = Me.z_C
            .NeutralAxisInfo.z_C_applicationPoint = Me.z_C_applicationPoint
            .NeutralAxisInfo.z_T = Me.z_T
            .NeutralAxisInfo.z_T_applicationPoint = Me.z_T_applicationPoint

            ' Each material entry is rebuilt rather than added by reference. MaxStressLocation and
            ' MinStressLocation must both be set, because Clone is called on each.
            For Each i As StressesPerMaterial In StressInformation
                Dim nr As New StressesPerMaterial
                nr.Area = i.Area
                nr.MaterialName = i.MaterialName
                nr.MaxStress = i.MaxStress
                nr.MaxStressLocation = i.MaxStressLocation.Clone()
                nr.MinStress = i.MinStress
                nr.MinStressLocation = i.MinStressLocation.Clone()
                .StressInformation.Add(nr)
            Next
            ' Replaces the list so the deformed result gets its own copy of the force values.
            .ReinforcementForces = New List(Of Double)
            For Each Force As Double In ReinforcementForces
                .ReinforcementForces.Add(Force)
            Next
        End With
        Return def
    End Function

        Public Property LoadCaseName As String
        ''' <summary>
        ''' Typed as Object and assigned, not cloned, in both Clone and GetDeformedResults, so all
        ''' the copies refer to one model instance.
        ''' </summary>
        Public Property AnalysisModel As Object
        Private _adequate As Boolean = True
        Public Property adequate As Boolean
            Get
                Return _adequate
            End Get
            Set(ByVal value As Boolean)
                _adequate = value
            End Set
        End Property
        Public Property N As Double
        Public Property _My As Double
        Public Property Mz As Double
        Public Property Force_T As Double
        Public Property Force_C As Double
        Public Property z_T As Double
        Public Property z_C As Double
        Public Property z_T_applicationPoint As Double
        Public Property z_C_applicationPoint As Double
    Public Property e0_Origin As Double
    Public Property MinStress As Double
    Public Property MaxStress As Double
        Public StressInformation As New List(Of StressesPerMaterial)
        Public ReinforcementForces As New List(Of Double)
        Public Sub New(ByVal __LoadCaseName As String)
            LoadCaseName = __LoadCaseName
        End Sub
        ''' <summary>
        ''' Passes LoadCaseName to the constructor, copies the scalars, and rebuilds
        ''' StressInformation and ReinforcementForces the same way GetDeformedResults does.
        ''' </summary>
        Public Overloads Function Clone() As StrainPlaneResults
            Dim c As New StrainPlaneResults(LoadCaseName)
            With c
            .adequate = adequate
            .LoadCaseName=LoadCaseName
            .AnalysisModel = Me.AnalysisModel
            .MaxStress = MaxStress
            .MinStress = MinStress
            ' Inside the With block, the unqualified StressInformation in the loop below still
            ' refers to this instance's list. That is why the new empty list on the copy gets
            ' filled from the original.
            .StressInformation = New List(Of StressesPerMaterial)
                .N = Me.N
            ._My = Me._My
            .Mz = Me.Mz
            .Force_T = Me.Force_T
            .Force_C = Me.Force_C
            .z_C = Me.z_C
            .z_C_applicationPoint = Me.z_C_applicationPoint
            .z_T = Me.z_T
            .z_T_applicationPoint = Me.z_T_applicationPoint
            .e0_Origin = Me.e0_Origin

                For Each i As StressesPerMaterial In StressInformation
                    Dim nr As New StressesPerMaterial
                    nr.Area = i.Area
                    nr.MaterialName = i.MaterialName
                    nr.MaxStress = i.MaxStress
                    nr.MaxStressLocation = i.MaxStressLocation.Clone()
                    nr.MinStress = i.MinStress
                    nr.MinStressLocation = i.MinStressLocation.Clone()
                    .StressInformation.Add(nr)
                Next
                ' A new list is needed here; otherwise the copy would share the original's force
                ' list.
                .ReinforcementForces = New List(Of Double)
                For Each Force As Double In ReinforcementForces
                    .ReinforcementForces.Add(Force)
                Next

            End With

            Return c

        End Function
    End Class
    ''' <summary>
    ''' One material's share of the section: its area, and its largest and smallest stress with the
    ''' point where each occurs.
    ''' </summary>
    <Serializable()> Public Class StressesPerMaterial
        Public Property MaterialName As String
        Public Property MaxStressLocation As Point
        Public Property MinStressLocation As Point
        Public Property Area As Double
        Public Property MaxStress As Double
        Public Property MinStress As Double
    End Class
