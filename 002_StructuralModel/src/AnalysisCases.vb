' Holds the settings of each analysis case in the structural model. An abstract base carries the
' name, the type, the units and the step count. One subclass per case type adds its own inputs and
' implements cloning and equality. Each subclass constructor fixes Type, and each DeepEquals
' checks Type before it converts its argument to the subclass. ResultsCaseorCombo points at either
' an analysis case or a load combination, with a step number, and says whether minimum, maximum or
' both results are shown.
Imports System.Windows
Imports System.ComponentModel
Imports GeneralTools
Imports CommonClasses
Imports Frame3D

''' <summary>
''' Name and Type raise change notifications through the base class; maxStep does not. Subclasses
''' supply DeepEquals and Clone for their own inputs.
''' </summary>
<Serializable()> _
Public MustInherit Class AnalysisCase
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of AnalysisCase)


#Region "1. Fields - properties"
    ''' <summary>
    ''' Every subclass constructor sets its matching member, and Type_string maps each member to a
    ''' display label.
    ''' </summary>
    Public Enum AnalysisCaseType
        LinearStatic
        NonLinearStatic
        ResponseSpectrum
        TimeHistory
    End Enum

    ''' <summary>
    ''' Each case carries its own Units, which Clone copies through Units.Clone and DeepEquals
    ''' compares through Units.DeepEquals.
    ''' </summary>
    Public Units As Units = New Units
    ''' <summary>
    ''' Every subclass compares and clones this flag. Cable.Draw shows the custom self weight load
    ''' symbol when the current load case has it set.
    ''' </summary>
    Public isReadonlySelfWeight As Boolean = False
    Private _Name As String

    Private _Type As AnalysisCaseType
    ''' <summary>
    ''' Number of steps to run. Step nr = 0,1,2,3...
    ''' </summary>
    Private _maxStep As Integer


#End Region

#Region "2. Constructor - destructor"
#End Region

#Region "3. Methods"
    Public MustOverride Function DeepEquals(v As AnalysisCase) As Boolean Implements IDeepEquals(Of AnalysisCase).DeepEquals

    Public MustOverride Function Clone() As AnalysisCase

#End Region

#Region "4. Properties"
    Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
            OnPropertyChanged("Name")
        End Set
    End Property

    Public Property Type As AnalysisCaseType
        Get
            Return _Type
        End Get
        Set(ByVal v As AnalysisCaseType)
            _Type = v
            OnPropertyChanged("Type")
        End Set
    End Property
    ''' <summary>
    ''' Plain setter with no change notification. Every Clone copies it, but no DeepEquals compares
    ''' it.
    ''' </summary>
    Public Property maxStep As Integer
        Get
            Return _maxStep
        End Get
        Set(ByVal v As Integer)
            _maxStep = v
        End Set
    End Property


    ''' <summary>
    ''' Display text. A type not listed gives an empty string.
    ''' </summary>
    ''' <summary>
    ''' The steps whose results the case holds: 1 to maxStep (the program sets maxStep before each
    ''' analysis).
    ''' </summary>
    Public ReadOnly Property Steps As IEnumerable(Of Integer)
        Get
            ' Enumerable.Range yields nothing when maxStep is 0 and throws
            ' ArgumentOutOfRangeException when it is negative. A maxStep of 3 gives 1, 2, 3.
            Return Enumerable.Range(1, maxStep)
        End Get
    End Property

    ''' <summary>
    ''' Read-only view of the same value as Type, with no setter.
    ''' </summary>
    Public ReadOnly Property AnalysisType As AnalysisCaseType
        Get
            Return Type
        End Get
    End Property

    Public ReadOnly Property Type_string As String
        Get
            Select Case Type
                Case AnalysisCase.AnalysisCaseType.LinearStatic
                    Return "Linear static"
                Case AnalysisCase.AnalysisCaseType.NonLinearStatic
                    Return "Non Linear static (P-Δ)"
                Case AnalysisCase.AnalysisCaseType.ResponseSpectrum
                    Return "Response Spectrum"
                Case AnalysisCase.AnalysisCaseType.TimeHistory
                    Return "Time History"
                ' Reached only for a value outside the four members, such as an integer cast to
                ' the enum.
                Case Else
                    Return ""
            End Select
        End Get

    End Property

#End Region

End Class
<Serializable()> _
Public Class LinearStatic_case
    Inherits AnalysisCase

    ''' <summary>
    ''' SelfWeightFactor only matters while IncludeSelfWeight is True on both cases; otherwise
    ''' DeepEquals ignores it.
    ''' </summary>
    Public IncludeSelfWeight As Boolean = False
    Public SelfWeightFactor As Double = 1

#Region "2. Constructor - destructor"
    Sub New()
        MyBase.New()
        Me.Type = AnalysisCase.AnalysisCaseType.LinearStatic
    End Sub
#End Region

#Region "3. Methods"
    Public Overrides Function DeepEquals(v As AnalysisCase) As Boolean
        ' Tolerance for the self weight factor: 1.0 and 1.00000000001 compare equal.
        Dim Precision As Double = 0.0000000001
        If v.Type <> AnalysisCaseType.LinearStatic Then Return False
        ' The conversion relies on the Type check just above.
        Dim vC As LinearStatic_case = v
        Dim sameSelfWeightFactor As Boolean = True
        ' For example, both cases include self weight with factors 1 and 1.5, so they are not
        ' equal. If both exclude self weight with the same factors, they are equal.
        If vC.IncludeSelfWeight And Me.IncludeSelfWeight Then
            sameSelfWeightFactor = Math.Abs(vC.SelfWeightFactor - Me.SelfWeightFactor) < Precision
        End If
        If vC.IncludeSelfWeight <> Me.IncludeSelfWeight Then Return False
        If vC.isReadonlySelfWeight <> Me.isReadonlySelfWeight Then Return False


        If vC.Name <> Me.Name Then Return False
        If Not sameSelfWeightFactor Then Return False
        If Not vC.Units.DeepEquals(Me.Units) Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Builds the copy through the constructor so Type is set there. Units is cloned rather than
    ''' assigned, and maxStep is carried over.
    ''' </summary>
    Public Overrides Function Clone() As AnalysisCase
        Dim r As New LinearStatic_case
        With r
            .Name = Name
            .Units = Units.Clone
            .isReadonlySelfWeight = Me.isReadonlySelfWeight
            .IncludeSelfWeight = Me.IncludeSelfWeight
            .SelfWeightFactor = Me.SelfWeightFactor
            .maxStep = Me.maxStep
        End With
        Return r
    End Function
#End Region

End Class
<Serializable()> _
Public Class NonLinearStatic_case
    Inherits AnalysisCase

    ''' <summary>
    ''' Compared by DeepEquals and copied with Clone along with the case.
    ''' </summary>
    Public LoadsApplied As New LoadCombination

#Region "2. Constructor - destructor"
    Sub New()
        MyBase.New()
        Me.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic
    End Sub
#End Region

#Region "3. Methods"
    Public Overrides Function DeepEquals(v As AnalysisCase) As Boolean
        If v.Type <> AnalysisCaseType.NonLinearStatic Then Return False
        Dim vC As NonLinearStatic_case = v

        If vC.isReadonlySelfWeight <> Me.isReadonlySelfWeight Then Return False


        If vC.Name <> Me.Name Then Return False
        If Not vC.Units.DeepEquals(Me.Units) Then Return False

        If Not vC.LoadsApplied.DeepEquals(LoadsApplied) Then Return False

        Return True
    End Function

    Public Overrides Function Clone() As AnalysisCase
        Dim r As New NonLinearStatic_case
        With r
            .Name = Name
            .Units = Units.Clone
            .isReadonlySelfWeight = Me.isReadonlySelfWeight
            .maxStep = Me.maxStep

            .LoadsApplied = LoadsApplied.Clone
        End With
        Return r
    End Function


#End Region

End Class
<Serializable()> _
Public Class ResponseSpectrum_case
    Inherits AnalysisCase


    ''' <summary>
    ''' Defaults: direction X and CQC combination. DeepEquals compares all three fields together
    ''' with the name and units.
    ''' </summary>
    Public Direction As Direction = Direction.X
    Public ModalCombination As Modal_Combination_Type = Modal_Combination_Type.CQC
    Public ResponseSpectrumFunction As ResponseSpectrumFunction

#Region "2. Constructor - destructor"
    Sub New()
        MyBase.New()
        Me.Type = AnalysisCase.AnalysisCaseType.ResponseSpectrum
    End Sub
#End Region

#Region "3. Methods"

    Public Overrides Function DeepEquals(v As AnalysisCase) As Boolean
        If v.Type <> AnalysisCaseType.ResponseSpectrum Then Return False
        Dim vC As ResponseSpectrum_case = v

        If vC.isReadonlySelfWeight <> Me.isReadonlySelfWeight Then Return False

        If vC.Name <> Me.Name Then Return False
        If Not vC.ResponseSpectrumFunction.DeepEquals(Me.ResponseSpectrumFunction) Then Return False
        If vC.Direction <> Me.Direction Then Return False
        If vC.ModalCombination <> Me.ModalCombination Then Return False

        If Not vC.Units.DeepEquals(Me.Units) Then Return False

        Return True
    End Function

    Public Overrides Function Clone() As AnalysisCase
        Dim r As New ResponseSpectrum_case
        With r
            .Name = Name
            .ResponseSpectrumFunction = Me.ResponseSpectrumFunction
            .Units = Units.Clone
            .isReadonlySelfWeight = Me.isReadonlySelfWeight
            .Direction = Me.Direction
            .ModalCombination = Me.ModalCombination
            .maxStep = Me.maxStep

        End With
        Return r
    End Function


#End Region

End Class
<Serializable()> _
Public Class TimeHistory_case
    Inherits AnalysisCase


    Public Direction As Direction = Direction.X
    Public ModalCombination As Modal_Combination_Type = Modal_Combination_Type.CQC
    Public TimeHistoryFunction As TimeHistoryFunction
    ''' <summary>
    ''' steps and dt default to 20 and 1. DeepEquals compares steps exactly and dt within 1e-10.
    ''' </summary>
    Public steps As Integer = 20
    Public dt As Double = 1

#Region "2. Constructor - destructor"
    Sub New()
        MyBase.New()
        Me.Type = AnalysisCase.AnalysisCaseType.TimeHistory
    End Sub
#End Region

#Region "3. Methods"

    ''' <summary>
    ''' Same order of checks as the response spectrum case, plus steps and dt.
    ''' </summary>
    Public Overrides Function DeepEquals(v As AnalysisCase) As Boolean
        Dim Precision As Double = 0.0000000001
        If v.Type <> AnalysisCaseType.TimeHistory Then Return False
        Dim vC As TimeHistory_case = v

        If vC.isReadonlySelfWeight <> Me.isReadonlySelfWeight Then Return False
        If vC.Name <> Me.Name Then Return False
        If Not vC.TimeHistoryFunction.DeepEquals(Me.TimeHistoryFunction) Then Return False
        If vC.Direction <> Me.Direction Then Return False
        If vC.ModalCombination <> Me.ModalCombination Then Return False
        If vC.steps <> Me.steps Then Return False
        If Not (Math.Abs(vC.dt - Me.dt) < Precision) Then Return False
        If Not vC.Units.DeepEquals(Me.Units) Then Return False

        Return True
    End Function

    Public Overrides Function Clone() As AnalysisCase
        Dim r As New TimeHistory_case
        With r
            .Name = Name
            .TimeHistoryFunction = Me.TimeHistoryFunction
            .Units = Units.Clone
            .isReadonlySelfWeight = Me.isReadonlySelfWeight
            .Direction = Me.Direction
            .ModalCombination = Me.ModalCombination
            .steps = Me.steps
            .dt = Me.dt
            .maxStep = Me.maxStep

        End With
        Return r
    End Function


#End Region

End Class
''' <summary>
''' Cable.DrawMode finds a mode's diagram by matching StepNr to the mode number, so StepNr carries
''' the mode for modal results.
''' </summary>
<Serializable()> _
Public Class ResultsCaseorCombo

#Region "1. Fields - properties"
    Public Enum ResultsType
        AnalysisCase
        LoadCombination
        ShowModes
        ''' <summary>
        ''' Mode has the same value as ShowModes, so both names compare equal.
        ''' </summary>
        Mode = ShowModes
    End Enum

    Public Enum MinMax_Type
        showMin
        showMax
        showMinAndMax
        ''' <summary>
        ''' min, max and minmax are aliases with the values of showMin, showMax and showMinAndMax.
        ''' </summary>
        min = showMin
        max = showMax
        minmax = showMinAndMax
    End Enum
    Public type As ResultsType
    ''' <summary>
    ''' Defaults to showing maxima.
    ''' </summary>
    Public minmaxType As MinMax_Type = MinMax_Type.showMax

    Public AnalysisCase As AnalysisCase
    Public LoadCombination As LoadCombination
    Public StepNr As Integer

    ReadOnly Property NameOfCaseOrCombo As String
        Get
            ' AnalysisCase wins when both are set. The name is an empty string when neither is
            ' set.
            If Not AnalysisCase Is Nothing Then
                Return AnalysisCase.Name
            ElseIf Not LoadCombination Is Nothing Then
                Return LoadCombination.Name
            Else
                Return ""
            End If
        End Get
    End Property
#End Region

#Region "2. Constructor - destructor"
#End Region

#Region "3. Methods"
    Function clone() As ResultsCaseorCombo

        Dim r As New ResultsCaseorCombo
        With r
            .type = Me.type
            .minmaxType = Me.minmaxType
            ' Only set references are cloned. A case or combination that is Nothing stays Nothing
            ' in the copy.
            If Not Me.AnalysisCase Is Nothing Then .AnalysisCase = Me.AnalysisCase.Clone
            If Not Me.LoadCombination Is Nothing Then .LoadCombination = Me.LoadCombination.Clone
            .StepNr = Me.StepNr
        End With
        Return r
    End Function
#End Region

#Region "4. Properties"


#End Region

End Class
