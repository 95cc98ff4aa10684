' Holds the analysis settings for each supported design code. A shared base keeps the concrete,
' reinforcement and other-material data, a name, notes and a design-code object, and each subclass
' adds the factors its code uses. In some subclasses the code setter derives one factor from the
' current Name and from the code object's own options, so the order of assignments in a
' constructor decides that factor. Clone rebuilds a copy through the constructor and then copies
' each factor back. DeepEquals checks the shared data in the base, then hands off by runtime type
' to the subclass comparison, while ApplyDefaultValues resets materials and factors for a chosen
' code.
Imports GeneralTools

''' <summary>
''' The base constructor leaves RC_Code unassigned, so a subclass must set it through its code
''' property before Get_RC_code or DeepEquals is used; either would throw a NullReferenceException
''' on an unset value.
''' </summary>
<Serializable()> _
Public MustInherit Class AnalysisParameters
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of AnalysisParameters)

    ''' <summary>
    ''' These members start as fresh empty objects and an empty list for every instance; Clone
    ''' replaces the two data objects and refills the list on the copy rather than sharing the
    ''' originals.
    ''' </summary>
    Public AnalysisParams_ConcreteData As New AnalysisParameters_ConcreteData
    Public AnalysisParams_ReinforcementData As New AnalysisParameters_ReinforcementData
    Public AnalysisParams_OtherMaterial As New List(Of AnalysisParametersOtherMaterial)
    ''' <summary>
    ''' Stored as the general regulation type; each subclass's code property casts it back with
    ''' CType, so the object stored here must match the subclass that reads it.
    ''' </summary>
    Friend RC_Code As ReinforcedConcreteRegulation
    ''' <summary>
    ''' Each subclass returns a copy of its own type that carries over its factors, Notes and cloned
    ''' material data.
    ''' </summary>
    Public MustOverride Function Clone() As AnalysisParameters
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Reads Regulation from the stored code object, so it needs a subclass constructor to have
    ''' assigned RC_Code first.
    ''' </summary>
    Public ReadOnly Property Get_RC_code() As ReinforcedConcreteCode
        Get
            Return RC_Code.Regulation
        End Get
    End Property
    Private _Name As String
    ''' <summary>
    ''' The exact value "SLS" makes ApplyDefaultValues and the AASHTO and UBC code setters set the
    ''' factors they handle to 1; any other name gets the reduced factors.
    ''' </summary>
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
            OnPropertyChanged("Name")
        End Set
    End Property
    Private _Notes As String
    Public Property Notes() As String
        Get
            Return _Notes
        End Get
        Set(ByVal value As String)
            _Notes = value
            OnPropertyChanged("Notes")
        End Set
    End Property
    ''' <summary>
    ''' Compares the shared data first and returns False on the first difference through OrElse
    ''' short-circuiting, then compares subclass factors only if all shared parts match.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As AnalysisParameters) As Boolean Implements IDeepEquals(Of AnalysisParameters).DeepEquals
        With v
            ' VB string <> treats Nothing and "" as equal, so an unset Name or Notes matches an
            ' empty one.
            If (Not .AnalysisParams_ConcreteData.DeepEquals(Me.AnalysisParams_ConcreteData)) OrElse _
                (Not .AnalysisParams_ReinforcementData.DeepEquals(Me.AnalysisParams_ReinforcementData)) OrElse _
                (Not Tools.CompareLists(Of AnalysisParametersOtherMaterial)(.AnalysisParams_OtherMaterial, Me.AnalysisParams_OtherMaterial)) OrElse _
                (Not .RC_Code.DeepEquals(Me.RC_Code)) OrElse _
                (.Name <> Me.Name) OrElse _
                (.Notes <> Me.Notes) _
                Then Return False

            ' Dispatch is chosen by the runtime type of v; each branch calls the typed overload,
            ' which compares only that subclass's own factors.
            If TypeOf (v) Is ANP_AASHTO_LRFD_1997 Then
                Return DirectCast(v, ANP_AASHTO_LRFD_1997).DeepEquals(DirectCast(Me, ANP_AASHTO_LRFD_1997))
            ElseIf TypeOf (v) Is ANP_ACI_318_05 Then
                Return DirectCast(v, ANP_ACI_318_05).DeepEquals(DirectCast(Me, ANP_ACI_318_05))
            ElseIf TypeOf (v) Is ANP_AS_3600_01 Then
                Return DirectCast(v, ANP_AS_3600_01).DeepEquals(DirectCast(Me, ANP_AS_3600_01))
            ElseIf TypeOf (v) Is ANP_BS_8110_97 Then
                Return DirectCast(v, ANP_BS_8110_97).DeepEquals(DirectCast(Me, ANP_BS_8110_97))
            ElseIf TypeOf (v) Is ANP_CP_65_1999 Then
                Return DirectCast(v, ANP_CP_65_1999).DeepEquals(DirectCast(Me, ANP_CP_65_1999))
            ElseIf TypeOf (v) Is ANP_CSA_A233_04 Then
                Return DirectCast(v, ANP_CSA_A233_04).DeepEquals(DirectCast(Me, ANP_CSA_A233_04))
            ElseIf TypeOf (v) Is ANP_EUROCODE_2_2004 Then
                Return DirectCast(v, ANP_EUROCODE_2_2004).DeepEquals(DirectCast(Me, ANP_EUROCODE_2_2004))
            ElseIf TypeOf (v) Is ANP_IS_456_2000 Then
                Return DirectCast(v, ANP_IS_456_2000).DeepEquals(DirectCast(Me, ANP_IS_456_2000))
            ElseIf TypeOf (v) Is ANP_NZS_3101_95 Then
                Return DirectCast(v, ANP_NZS_3101_95).DeepEquals(DirectCast(Me, ANP_NZS_3101_95))
            ElseIf TypeOf (v) Is ANP_UBC_97 Then
                Return DirectCast(v, ANP_UBC_97).DeepEquals(DirectCast(Me, ANP_UBC_97))
            Else
                ' A subclass not listed here compares unequal even when all its shared data
                ' matches, so a new subclass needs its own branch.
                Return False
            End If

        End With
    End Function

    ''' <summary>
    ''' minFc_concrete is given in the unit set by Units.Stress and is converted to MPa wherever a
    ''' formula uses it. Each code branch casts Me to one subclass, so the instance must be of the
    ''' type matching the code argument or DirectCast throws InvalidCastException.
    ''' </summary>
    Public Sub ApplyDefaultValues(ByVal code As ReinforcedConcreteCode, ByVal minFc_concrete As Double, ByVal Units As Units)
        With Me
            Dim ecu As Double = 0
            Dim ec2 As Double = 0
            Dim lamda As Double = 0.0
            Dim Es_MPa As Double = 0.0
            ' Picks the reinforcement modulus and lamda by groups of codes; a code that falls in
            ' none of the groups leaves both at 0.
            If code = ReinforcedConcreteCode.EUROCODE_2_2004 Or code = ReinforcedConcreteCode.AS_3600_01 Or code = ReinforcedConcreteCode.NZS_3101_95 Then
                ' The modulus is converted into the Units.ElastisityModulus unit, so despite the
                ' variable's name the stored value is in that unit; with MPa as the target, 200
                ' GPa becomes 200000.
                Es_MPa = UnitsConverter.ConvertStress(200, UnitsEnums.getStress_GPa, Units.ElastisityModulus)
                lamda = 0.85
            ElseIf code = ReinforcedConcreteCode.AASHTO_LRFD_1997 Or code = ReinforcedConcreteCode.UBC_97 Or code = ReinforcedConcreteCode.ACI_318_11 Then
                Es_MPa = UnitsConverter.ConvertStress(29000, UnitsEnums.getStress_ksi, Units.ElastisityModulus)
                lamda = 1.0
            ElseIf code = ReinforcedConcreteCode.CSA_A233_04 Then
                Es_MPa = UnitsConverter.ConvertStress(200, UnitsEnums.getStress_GPa, Units.ElastisityModulus)
                lamda = 0.9
            ElseIf code = ReinforcedConcreteCode.CP_65_1999 Or code = ReinforcedConcreteCode.BS_8110_97 Or code = ReinforcedConcreteCode.IS_456_2000 Then
                Es_MPa = UnitsConverter.ConvertStress(200, UnitsEnums.getStress_GPa, Units.ElastisityModulus)
                lamda = 0.67
            End If

            ' Each branch fixes ecu and sets, or for CP 65 and BS 8110 derives, ec2, then
            ' overwrites the code-specific factors, so earlier edits to those factors are lost.
            If code = ReinforcedConcreteCode.EUROCODE_2_2004 Then
                ecu = -0.0035
                ec2 = -0.002
                DirectCast(Me, ANP_EUROCODE_2_2004).acc = 1
                DirectCast(Me, ANP_EUROCODE_2_2004).act = 1
                ' The Eurocode case sets acc and act to 1 for every name, and only the partial
                ' factors depend on the name.
                If Me.Name = "SLS" Then
                    DirectCast(Me, ANP_EUROCODE_2_2004).gama_c = 1
                    DirectCast(Me, ANP_EUROCODE_2_2004).gama_s = 1
                Else
                    ' The Eurocode branch reads the design situation from the parameters object
                    ' itself, while AASHTO, UBC and ACI read their choice from the code object.
                    If DirectCast(Me, ANP_EUROCODE_2_2004).DesignSituation = ANP_EUROCODE_2_2004.Design_Situation.PersistentTransient Then
                        DirectCast(Me, ANP_EUROCODE_2_2004).gama_c = 1.5
                        DirectCast(Me, ANP_EUROCODE_2_2004).gama_s = 1.15
                    Else
                        DirectCast(Me, ANP_EUROCODE_2_2004).gama_c = 1.2
                        DirectCast(Me, ANP_EUROCODE_2_2004).gama_s = 1.0
                    End If
                End If
            ElseIf code = ReinforcedConcreteCode.AASHTO_LRFD_1997 Then
                ecu = -0.003
                ec2 = -0.002
                If Me.Name = "SLS" Then
                    DirectCast(Me, ANP_AASHTO_LRFD_1997).phi_CompressionControlled = 1
                    DirectCast(Me, ANP_AASHTO_LRFD_1997).phi_TensionControlled = 1
                Else
                    DirectCast(Me, ANP_AASHTO_LRFD_1997).phi_TensionControlled = 0.9
                    ' Repeats the choice the AASHTO code setter makes, so the code object must
                    ' already be assigned; any situation other than this one gives 0.70.
                    If DirectCast(Me, ANP_AASHTO_LRFD_1997).code.DesignSituation = RCC_AASHTO_LRFD_1997.Design_Situation.SeismicZone_1_or_NonSeismicLoad Then
                        DirectCast(Me, ANP_AASHTO_LRFD_1997).phi_CompressionControlled = 0.75
                    Else
                        DirectCast(Me, ANP_AASHTO_LRFD_1997).phi_CompressionControlled = 0.70
                    End If
                End If
            ElseIf code = ReinforcedConcreteCode.UBC_97 Then
                ecu = -0.003
                ec2 = -0.002
                If Me.Name = "SLS" Then
                    DirectCast(Me, ANP_UBC_97).phi_AxialCompression_Or_AxialCompressionAndFlexure = 1
                    DirectCast(Me, ANP_UBC_97).phi_AxialTension = 1
                    DirectCast(Me, ANP_UBC_97).phi_AxialTensionAndFlexure = 1
                    DirectCast(Me, ANP_UBC_97).phi_Flexure = 1
                Else
                    DirectCast(Me, ANP_UBC_97).phi_AxialTension = 0.9
                    DirectCast(Me, ANP_UBC_97).phi_AxialTensionAndFlexure = 0.9
                    DirectCast(Me, ANP_UBC_97).phi_Flexure = 0.9
                    ' Any stirrup type other than spiral falls to 0.7, the same rule the UBC code
                    ' setter applies.
                    If DirectCast(Me, ANP_UBC_97).code.StirrupType = RCC_UBC_97.Stirrup_Type.Spirally Then
                        DirectCast(Me, ANP_UBC_97).phi_AxialCompression_Or_AxialCompressionAndFlexure = 0.75
                    Else
                        DirectCast(Me, ANP_UBC_97).phi_AxialCompression_Or_AxialCompressionAndFlexure = 0.7
                    End If
                End If
            ElseIf code = ReinforcedConcreteCode.ACI_318_11 Then
                ecu = -0.003
                ec2 = -0.002
                If Me.Name = "SLS" Then
                    DirectCast(Me, ANP_ACI_318_05).phi_CompressionControlled = 1
                    DirectCast(Me, ANP_ACI_318_05).phi_TensionControlled = 1
                Else
                    DirectCast(Me, ANP_ACI_318_05).phi_TensionControlled = 0.9
                    ' For ACI, a non-spiral stirrup type gives 0.65, unlike the 0.7 that UBC uses
                    ' in the same case.
                    If DirectCast(Me, ANP_ACI_318_05).code.StirrupType = RCC_ACI_318_05.Stirrup_Type.Spirally Then
                        DirectCast(Me, ANP_ACI_318_05).phi_CompressionControlled = 0.75
                    Else
                        DirectCast(Me, ANP_ACI_318_05).phi_CompressionControlled = 0.65
                    End If
                End If
            ElseIf code = ReinforcedConcreteCode.CP_65_1999 Then
                ecu = -0.0035
                ' ec2 is derived from the gama_c that the SLS/ULS reset below assigns, so it follows
                ' that reset. With minFc_concrete = 30 MPa and gama_c = 1.5: 30 /
                ' 1.5 = 20, sqrt = 4.47, so ec2 = -0.00024 * 4.47 = -0.00107.
                If Me.Name = "SLS" Then
                    DirectCast(Me, ANP_CP_65_1999).gama_c = 1
                    DirectCast(Me, ANP_CP_65_1999).gama_s = 1
                Else
                    DirectCast(Me, ANP_CP_65_1999).gama_c = 1.5
                    DirectCast(Me, ANP_CP_65_1999).gama_s = 1.15
                End If
                Dim c As Double = DirectCast(Me, ANP_CP_65_1999).gama_c
                ec2 = -0.00024 * Math.Sqrt(UnitsConverter.ConvertStress(minFc_concrete, Units.Stress, UnitsEnums.getStress_MPa) / c)
            ElseIf code = ReinforcedConcreteCode.BS_8110_97 Then
                ecu = -0.0035
                ' Same order rule as CP 65: ec2 reads gama_c after the reset below. The
                ' strength is converted to MPa first because the coefficient applies to MPa.
                If Me.Name = "SLS" Then
                    DirectCast(Me, ANP_BS_8110_97).gama_c = 1
                    DirectCast(Me, ANP_BS_8110_97).gama_s = 1
                Else
                    DirectCast(Me, ANP_BS_8110_97).gama_c = 1.5
                    DirectCast(Me, ANP_BS_8110_97).gama_s = 1.15
                End If
                Dim c As Double = DirectCast(Me, ANP_BS_8110_97).gama_c
                ec2 = -0.00024 * Math.Sqrt(UnitsConverter.ConvertStress(minFc_concrete, Units.Stress, UnitsEnums.getStress_MPa) / c)
            ElseIf code = ReinforcedConcreteCode.AS_3600_01 Then
                ' AS 3600 keeps ec2 fixed at -0.0025 instead of deriving it from the concrete
                ' strength.
                ecu = -0.003
                ec2 = -0.0025
                If Me.Name = "SLS" Then
                    DirectCast(Me, ANP_AS_3600_01).phi_CompressionControlled = 1
                    DirectCast(Me, ANP_AS_3600_01).phi_TensionControlled = 1
                Else
                    DirectCast(Me, ANP_AS_3600_01).phi_CompressionControlled = 0.6
                    DirectCast(Me, ANP_AS_3600_01).phi_TensionControlled = 0.8
                End If
            ElseIf code = ReinforcedConcreteCode.IS_456_2000 Then
                ecu = -0.0035
                ec2 = -0.002
                If Me.Name = "SLS" Then
                    DirectCast(Me, ANP_IS_456_2000).gama_c = 1
                    DirectCast(Me, ANP_IS_456_2000).gama_s = 1
                Else
                    DirectCast(Me, ANP_IS_456_2000).gama_c = 1.5
                    DirectCast(Me, ANP_IS_456_2000).gama_s = 1.15
                End If
            ElseIf code = ReinforcedConcreteCode.CSA_A233_04 Then
                ecu = -0.0035
                ec2 = -0.002
                If Me.Name = "SLS" Then
                    DirectCast(Me, ANP_CSA_A233_04).phi_c = 1.0
                    DirectCast(Me, ANP_CSA_A233_04).phi_m = 1.0
                    DirectCast(Me, ANP_CSA_A233_04).phi_s = 1.0
                Else
                    ' For ULS the three CSA factors take separate values, 0.65, 0.75 and 0.85,
                    ' while SLS sets all three to 1.0.
                    DirectCast(Me, ANP_CSA_A233_04).phi_c = 0.65
                    DirectCast(Me, ANP_CSA_A233_04).phi_m = 0.75
                    DirectCast(Me, ANP_CSA_A233_04).phi_s = 0.85
                End If
            ElseIf code = ReinforcedConcreteCode.NZS_3101_95 Then
                ecu = -0.003
                ec2 = -0.002
                If Me.Name = "SLS" Then
                    DirectCast(Me, ANP_NZS_3101_95).phi_Bending = 1
                    DirectCast(Me, ANP_NZS_3101_95).phi_Compression = 1
                Else
                    DirectCast(Me, ANP_NZS_3101_95).phi_Bending = 0.85
                    DirectCast(Me, ANP_NZS_3101_95).phi_Compression = 0.85
                End If
            End If
            ' ec1 is capped at 2.8 per mille, so it never falls below -0.0028. Like the ec2
            ' formulas above, minFc_concrete is converted to MPa first. For
            ' minFc_concrete = 30 MPa: 30^0.31 = 2.87, * 0.7 = 2.01, so ec1 = -0.00201.
            Me.AnalysisParams_ConcreteData.ec1 = -Math.Min(0.7 * UnitsConverter.ConvertStress(minFc_concrete, Units.Stress, UnitsEnums.getStress_MPa) ^ 0.31, 2.8) / 1000
            Me.AnalysisParams_ConcreteData.ec2 = ec2
            Me.AnalysisParams_ConcreteData.ecu = ecu
            Me.AnalysisParams_ConcreteData.lamda = lamda
            ' c, esu and the fields below take the same values whatever code is chosen.
            Me.AnalysisParams_ConcreteData.c = 0.85
            Me.AnalysisParams_ReinforcementData.E = Es_MPa
            Me.AnalysisParams_ReinforcementData.esu = 0.02
        End With
    End Sub
End Class
''' <summary>
''' Holds the AASHTO compression- and tension-controlled factors; the code setter sets only the
''' compression factor, and the tension factor keeps its field default until it is set directly or
''' by ApplyDefaultValues.
''' </summary>
<Serializable()> _
Public Class ANP_AASHTO_LRFD_1997
    Inherits AnalysisParameters
    Implements IDeepEquals(Of ANP_AASHTO_LRFD_1997)

    ''' <summary>
    ''' Name is assigned before code, so the code setter picks the factor for this Name: 1 for
    ''' "SLS".
    ''' </summary>
    Public Sub New(ByVal _name As String, ByVal _code As RCC_AASHTO_LRFD_1997)
        Name = _name
        code = _code
    End Sub
    ''' <summary>
    ''' The constructor runs the code setter, which resets phi_CompressionControlled from Name, so
    ''' the explicit copies that follow are what keep any edited factor values.
    ''' </summary>
    Public Overrides Function Clone() As AnalysisParameters
        ' The same code object reference is handed to the copy, so the clone and the original
        ' share one code object.
        Dim newParams As New ANP_AASHTO_LRFD_1997(Name, code)
        With newParams
            .phi_CompressionControlled = phi_CompressionControlled
            .phi_TensionControlled = phi_TensionControlled
            .Notes = Notes
            .AnalysisParams_ConcreteData = AnalysisParams_ConcreteData.Clone
            .AnalysisParams_ReinforcementData = AnalysisParams_ReinforcementData.Clone
            ' The new instance's list starts empty from the field initializer, so adding a clone
            ' of each element keeps the original order without sharing elements.
            For Each AnotherParam In AnalysisParams_OtherMaterial
                .AnalysisParams_OtherMaterial.Add(AnotherParam.Clone)
            Next
        End With
        Return newParams
    End Function

    ''' <summary>
    ''' The setter reads Name at the moment of assignment; changing Name later does not recompute
    ''' phi_CompressionControlled until code is assigned again or ApplyDefaultValues runs.
    ''' </summary>
    Public Property code() As RCC_AASHTO_LRFD_1997
        Get
            Return CType(Me.RC_Code, RCC_AASHTO_LRFD_1997)
        End Get
        Set(ByVal _code As RCC_AASHTO_LRFD_1997)
            Me.RC_Code = _code
            If Me.Name = "SLS" Then
                Me.phi_CompressionControlled = 1
            Else
                If _code.DesignSituation = RCC_AASHTO_LRFD_1997.Design_Situation.SeismicZone_1_or_NonSeismicLoad Then
                    Me.phi_CompressionControlled = 0.75
                Else
                    Me.phi_CompressionControlled = 0.7
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' These initial values are only starting points, since the constructor's code assignment
    ''' overwrites the compression factor right away.
    ''' </summary>
    Private _phi_CompressionControlled As Double = 0.75
    Private _phi_TensionControlled As Double = 0.9

    Public Property phi_CompressionControlled() As Double
        Get
            Return Me._phi_CompressionControlled

        End Get
        Set(ByVal value As Double)
            Me._phi_CompressionControlled = value
            OnPropertyChanged("phi_CompressionControlled")
        End Set
    End Property

    Public Property phi_TensionControlled() As Double
        Get
            Return Me._phi_TensionControlled
        End Get
        Set(ByVal value As Double)
            Me._phi_TensionControlled = value
            OnPropertyChanged("phi_TensionControlled")
        End Set
    End Property
    ''' <summary>
    ''' Only the two factors are compared here; the code object, name and material data are checked
    ''' by the base overload that dispatches to this one.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As ANP_AASHTO_LRFD_1997) As Boolean Implements IDeepEquals(Of ANP_AASHTO_LRFD_1997).DeepEquals
        With v
            If (.phi_CompressionControlled <> Me.phi_CompressionControlled) OrElse _
                (.phi_TensionControlled <> Me.phi_TensionControlled) _
                Then Return False
        End With
        Return True
    End Function

End Class
''' <summary>
''' Holds four UBC factors; only the axial compression factor follows Name and the stirrup type in
''' the code setter, and the other three keep their 0.9 defaults until set.
''' </summary>
<Serializable()> _
Public Class ANP_UBC_97
    Inherits AnalysisParameters
    Implements IDeepEquals(Of ANP_UBC_97)
    ''' <summary>
    ''' Same order as AASHTO: Name is assigned before code, so the axial compression factor is set
    ''' for this Name.
    ''' </summary>
    Public Sub New(ByVal _name As String, ByVal _code As RCC_UBC_97)
        Name = _name
        code = _code
    End Sub
    Public Overrides Function Clone() As AnalysisParameters
        ' As with AASHTO, the constructor resets the axial compression factor, so all four factors
        ' are copied back after it.
        Dim newParams As New ANP_UBC_97(Name, code)
        With newParams
            .phi_AxialCompression_Or_AxialCompressionAndFlexure = phi_AxialCompression_Or_AxialCompressionAndFlexure
            .phi_AxialTension = phi_AxialTension
            .phi_AxialTensionAndFlexure = phi_AxialTensionAndFlexure
            .phi_Flexure = phi_Flexure
            .Notes = Notes
            .AnalysisParams_ConcreteData = AnalysisParams_ConcreteData.Clone
            .AnalysisParams_ReinforcementData = AnalysisParams_ReinforcementData.Clone
            For Each AnotherParam In AnalysisParams_OtherMaterial
                .AnalysisParams_OtherMaterial.Add(AnotherParam.Clone)
            Next
        End With
        Return newParams
    End Function

    ''' <summary>
    ''' A spiral stirrup type gives 0.75, any other type 0.7, and the name "SLS" overrides both with
    ''' 1.
    ''' </summary>
    Public Property code() As RCC_UBC_97
        Get
            Return CType(Me.RC_Code, RCC_UBC_97)
        End Get
        Set(ByVal _code As RCC_UBC_97)
            Me.RC_Code = _code
            If Me.Name = "SLS" Then
                Me.phi_AxialCompression_Or_AxialCompressionAndFlexure = 1
            Else
                If _code.StirrupType = RCC_UBC_97.Stirrup_Type.Spirally Then
                    Me.phi_AxialCompression_Or_AxialCompressionAndFlexure = 0.75
                Else
                    Me.phi_AxialCompression_Or_AxialCompressionAndFlexure = 0.7
                End If
            End If
        End Set
    End Property

    Private _phi_AxialCompression_Or_AxialCompressionAndFlexure As Double = 0.75

    Public Property phi_AxialCompression_Or_AxialCompressionAndFlexure() As Double
        Get
            Return Me._phi_AxialCompression_Or_AxialCompressionAndFlexure
        End Get
        Set(ByVal value As Double)
            Me._phi_AxialCompression_Or_AxialCompressionAndFlexure = value
            OnPropertyChanged("phi_AxialCompression_Or_AxialCompressionAndFlexure")
        End Set
    End Property
    Private _phi_AxialTension As Double = 0.9

    Public Property phi_AxialTension() As Double
        Get
            Return Me._phi_AxialTension
        End Get
        Set(ByVal value As Double)
            Me._phi_AxialTension = value
            OnPropertyChanged("phi_AxialTension")
        End Set
    End Property
    Private _phi_AxialTensionAndFlexure As Double = 0.9

    Public Property phi_AxialTensionAndFlexure() As Double
        Get
            Return Me._phi_AxialTensionAndFlexure
        End Get
        Set(ByVal value As Double)
            Me._phi_AxialTensionAndFlexure = value
            OnPropertyChanged("phi_AxialTensionAndFlexure")
        End Set
    End Property
    Private _phi_Flexure As Double = 0.9

    Public Property phi_Flexure() As Double
        Get
            Return Me._phi_Flexure
        End Get
        Set(ByVal value As Double)
            Me._phi_Flexure = value
            OnPropertyChanged("phi_Flexure")
        End Set
    End Property
    ''' <summary>
    ''' Compares exactly the four factors; shared fields are left to the base DeepEquals.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As ANP_UBC_97) As Boolean Implements IDeepEquals(Of ANP_UBC_97).DeepEquals
        With v
            If (.phi_AxialCompression_Or_AxialCompressionAndFlexure <> Me.phi_AxialCompression_Or_AxialCompressionAndFlexure) OrElse _
                (.phi_AxialTension <> Me.phi_AxialTension) OrElse _
                (.phi_AxialTensionAndFlexure <> Me.phi_AxialTensionAndFlexure) OrElse _
                (.phi_Flexure <> Me.phi_Flexure) _
                Then Return False
        End With
        Return True
    End Function
End Class
''' <summary>
''' Here the code setter only stores the code object, so assignment order in the constructor does
''' not matter and the factors start from the field defaults 0.6 and 0.8 for every name.
''' </summary>
<Serializable()> _
Public Class ANP_AS_3600_01
    Inherits AnalysisParameters
    Implements IDeepEquals(Of ANP_AS_3600_01)
    Public Property code() As RCC_AS_3600_01
        Get
            Return CType(Me.RC_Code, RCC_AS_3600_01)
        End Get
        Set(ByVal _code As RCC_AS_3600_01)
            Me.RC_Code = _code
        End Set
    End Property
    Private _phi_CompressionControlled As Double = 0.6

    Public Property phi_CompressionControlled() As Double
        Get
            Return Me._phi_CompressionControlled
        End Get
        Set(ByVal value As Double)
            Me._phi_CompressionControlled = value
            OnPropertyChanged("phi_CompressionControlled")
        End Set
    End Property

    Private _phi_TensionControlled As Double = 0.8

    Public Property phi_TensionControlled() As Double
        Get
            Return Me._phi_TensionControlled
        End Get
        Set(ByVal value As Double)
            Me._phi_TensionControlled = value
            OnPropertyChanged("phi_TensionControlled")
        End Set
    End Property

    Public Sub New(ByVal _name As String, ByVal _code As RCC_AS_3600_01)
        code = _code
        Name = _name
    End Sub
    ''' <summary>
    ''' The factors are copied after construction because the constructor sets nothing from Name, so
    ''' without these copies the clone would fall back to the field defaults.
    ''' </summary>
    Public Overrides Function Clone() As AnalysisParameters
        Dim newParams As New ANP_AS_3600_01(Name, code)
        With newParams
            .phi_CompressionControlled = phi_CompressionControlled
            .phi_TensionControlled = phi_TensionControlled
            .Notes = Notes
            .AnalysisParams_ConcreteData = AnalysisParams_ConcreteData.Clone
            .AnalysisParams_ReinforcementData = AnalysisParams_ReinforcementData.Clone
            For Each AnotherParam In AnalysisParams_OtherMaterial
                .AnalysisParams_OtherMaterial.Add(AnotherParam.Clone)
            Next
        End With
        Return newParams
    End Function

    Public Overloads Function DeepEquals(ByVal v As ANP_AS_3600_01) As Boolean Implements IDeepEquals(Of ANP_AS_3600_01).DeepEquals
        With v
            If (.phi_CompressionControlled <> Me.phi_CompressionControlled) OrElse _
                (.phi_TensionControlled <> Me.phi_TensionControlled) _
                Then Return False
        End With
        Return True
    End Function
End Class
''' <summary>
''' The partial factors start at 1.5 and 1.15 for any name, including "SLS"; only ApplyDefaultValues
''' or a direct assignment sets them to 1.
''' </summary>
<Serializable()> _
Public Class ANP_IS_456_2000
    Inherits AnalysisParameters
    Implements IDeepEquals(Of ANP_IS_456_2000)

    Public Property code() As RCC_IS_456_2000
        Get
            Return CType(Me.RC_Code, RCC_IS_456_2000)
        End Get
        Set(ByVal _code As RCC_IS_456_2000)
            Me.RC_Code = _code
        End Set
    End Property

    Private _gama_c As Double = 1.5

    Public Property gama_c() As Double
        Get
            Return Me._gama_c
        End Get
        Set(ByVal value As Double)
            Me._gama_c = value
            OnPropertyChanged("gama_c")
        End Set
    End Property

    Private _gama_s As Double = 1.15

    Public Property gama_s() As Double
        Get
            Return Me._gama_s
        End Get
        Set(ByVal value As Double)
            Me._gama_s = value
            OnPropertyChanged("gama_s")
        End Set
    End Property
    Public Sub New(ByVal _name As String, ByVal _code As RCC_IS_456_2000)
        code = _code
        Name = _name
    End Sub
    Public Overrides Function Clone() As AnalysisParameters
        ' Name and the shared code object go through the constructor, and gama_c, gama_s, Notes
        ' and cloned material data are copied onto the new instance.
        Dim newParams As New ANP_IS_456_2000(Name, code)
        With newParams
            .gama_c = gama_c
            .gama_s = gama_s
            .Notes = Notes
            .AnalysisParams_ConcreteData = AnalysisParams_ConcreteData.Clone
            .AnalysisParams_ReinforcementData = AnalysisParams_ReinforcementData.Clone
            For Each AnotherParam In AnalysisParams_OtherMaterial
                .AnalysisParams_OtherMaterial.Add(AnotherParam.Clone)
            Next
        End With
        Return newParams
    End Function

    ''' <summary>
    ''' Compares only gama_c and gama_s; the shared data is compared by the base overload before
    ''' this one is reached.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As ANP_IS_456_2000) As Boolean Implements IDeepEquals(Of ANP_IS_456_2000).DeepEquals
        With v
            If (.gama_c <> Me.gama_c) OrElse _
                (.gama_s <> Me.gama_s) _
                Then Return False
        End With
        Return True
    End Function
End Class
