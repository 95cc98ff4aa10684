Imports Parameters

''' <summary>
''' Checks the stress-strain curves that the material classes build as Segments. It also checks the
''' partial factors each design code's analysis parameters take by default, and that the material
''' and load-case collections clone into deep-equal copies that stop matching once one value
''' changes.
''' </summary>
Public Class ParametersTests

    ' Stress of a curve made of linear segments, read off the segment that holds the strain.
    Private Shared Function StressAt(mat As OtherMaterial, e As Double) As Double
        ' First takes the first segment whose strain range holds e, so a strain on the boundary of
        ' two segments is read from the earlier one in the list; First throws when no segment
        ' covers e, so strains beyond the curve's ends cannot be read.
        Dim s = mat.Segments.First(Function(seg) seg.eStart <= e AndAlso e <= seg.eEnd)
        ' Linear interpolation between the segment's end points: on a segment from (0, 0) to
        ' (0.002, 400), e = 0.001 gives 0 + 400 · 0.001 / 0.002 = 200.
        Return s.sStart + (s.sEnd - s.sStart) * (e - s.eStart) / (s.eEnd - s.eStart)
    End Function

    ''' <summary>
    ''' A bilinear curve shared by several tests: elastic up to 400 at 0.002 (slope 200000), then
    ''' hardening to 480 at 0.01 (slope 80 / 0.008 = 10000).
    ''' </summary>
    Private Shared Function Steel(name As String) As BilinearMaterial
        Dim mat As New BilinearMaterial With {.NameUI = name}
        mat.ey_pos = 0.002
        mat.StressAt_ey_pos = 400
        mat.emax = 0.01
        mat.StressAt_emax = 480
        Return mat
    End Function

    <Fact>
    Public Sub BilinearMaterial_StressOnEachBranch_MirroredInCompression()
        Dim mat = Steel("B500")
        ' Four segments: the elastic and the hardening branch on each side of zero strain.
        Assert.Equal(4, mat.Segments.Count)
        ' 0.001 lies on the elastic branch: 400 · 0.001 / 0.002 = 200.
        Assert.Equal(200, StressAt(mat, 0.001), 9)
        ' 0.006 lies on the hardening branch: 400 + 80 · (0.006 - 0.002) / (0.01 - 0.002) = 440.
        Assert.Equal(440, StressAt(mat, 0.006), 9)
        ' The compression branches mirror the tension ones, so the same strains with the opposite
        ' sign give the opposite stresses.
        Assert.Equal(-200, StressAt(mat, -0.001), 9)
        Assert.Equal(-440, StressAt(mat, -0.006), 9)

        ' Segments reflects the flag as soon as it is set: the two tension segments drop out, and
        ' the two left end at or below zero strain.
        mat.canTakeTension = False
        Assert.Equal(2, mat.Segments.Count)
        Assert.True(mat.Segments.All(Function(s) s.eEnd <= 0))
    End Sub

    <Fact>
    Public Sub LinearAndTrilinearMaterials_PassThroughTheirPoints()
        Dim lin As New LinearMaterial With {.emax = 0.002, .StressAt_emax = 60}
        ' The line through (0.002, 60) has a slope of 30000, so 0.001 gives 30; the compression
        ' side mirrors it to -30.
        Assert.Equal(30, StressAt(lin, 0.001), 9)
        Assert.Equal(-30, StressAt(lin, -0.001), 9)

        Dim tri As New TrilinearMaterial With {.isSymmetric = False, .canTakeCompression = False,
            .e1_pos = 0.001, .StressAt_e1_pos = 100, .e2_pos = 0.003, .StressAt_e2_pos = 150,
            .emax = 0.005, .StressAt_emax = 160}
        ' Unsymmetric and without compression, only the three tension pieces remain: origin to
        ' (0.001, 100), to (0.003, 150), to (0.005, 160).
        Assert.Equal(3, tri.Segments.Count)
        Assert.Equal(50, StressAt(tri, 0.0005), 9)
        ' 0.002 is on the middle piece: 100 + 50 · (0.002 - 0.001) / 0.002 = 125.
        Assert.Equal(125, StressAt(tri, 0.002), 9)
        ' 0.004 is on the last piece: 150 + 10 · 0.001 / 0.002 = 155.
        Assert.Equal(155, StressAt(tri, 0.004), 9)
    End Sub

    <Fact>
    Public Sub ParabolicMaterial_BuildsWithoutUnitsBeingSet()
        ' 30 GPa, 40 MPa at 0.002: the quadratic through the origin with slope 30000 MPa gives
        ' 30000 * 0.001 - 5000000 * 0.001^2 = 25 MPa at mid-strain.
        Dim mat As New ParabolicMaterial
        mat.Einit_pos = 30
        mat.emax = 0.002
        mat.StressAt_emax = 40
        ' The last segment is the tension parabola; its s3 is checked against the mid-strain
        ' stress at 0.001.
        Dim tension = mat.Segments.Last()
        Assert.Equal(Material_Segment.SegmentType.Quadratic, tension.Type)
        Assert.Equal(0.002, tension.eEnd, 12)
        Assert.Equal(40, tension.sEnd, 9)
        Assert.Equal(25, tension.s3, 9)
        ' The first segment is the mirrored compression parabola, so its s3 is -25.
        Assert.Equal(-25, mat.Segments.First().s3, 9)
    End Sub

    <Fact>
    Public Sub ParabolicMaterial_CompressionOnlyClones_GiveTheOriginalsStress()
        ' 30 GPa, -40 MPa at -0.002, no tension: -30000 * 0.001 + 5000000 * 0.001^2 = -25 MPa at -0.001
        Dim mat As New ParabolicMaterial With {.isSymmetric = False, .canTakeTension = False, .Einit_neg = 30, .emin = -0.002, .StressAt_emin = -40}
        Dim mats As New MaterialsCollection
        mats.MaterialsParabolic.Add(mat)
        ' The same checks run on the material itself, on its own Clone and on the copy inside a
        ' cloned collection, so both clone paths must carry Einit_neg, the flags and the
        ' compression-only curve.
        For Each copy In {mat, mat.Clone(), mats.Clone().MaterialsParabolic(0)}
            Assert.Equal(30.0, copy.Einit_neg)
            ' Single: with tension off and no symmetry, only the compressive parabola is left.
            Assert.Equal(-25, copy.Segments.Single().s3, 9)
        Next
    End Sub

    <Fact>
    Public Sub DesignCode_ApplyDefaultValues_SetsPartialFactorsByLimitState()
        Dim ec2 As New RCC_EUROCODE_2_2004
        ' The ULS and SLS parameter objects come from the code object and are cast to the Eurocode
        ' type to reach its factors.
        Dim uls = DirectCast(ec2.AnalysisParams_ULS, ANP_EUROCODE_2_2004)
        Dim sls = DirectCast(ec2.AnalysisParams_SLS, ANP_EUROCODE_2_2004)
        ' Set away from its default first, so the assertion shows that ApplyDefaultValues
        ' overwrites it.
        uls.gama_c = 2
        uls.ApplyDefaultValues(ReinforcedConcreteCode.EUROCODE_2_2004, 30, New Units)
        ' Both limit states get the same arguments, so any difference in the results comes from
        ' the parameters object alone.
        sls.ApplyDefaultValues(ReinforcedConcreteCode.EUROCODE_2_2004, 30, New Units)
        Assert.Equal(1.5, uls.gama_c)
        Assert.Equal(1.15, uls.gama_s)
        ' The SLS object of the same code gets unit factors where the ULS one gets 1.5 and 1.15.
        Assert.Equal(1, sls.gama_c)
        Assert.Equal(1, sls.gama_s)
        Assert.Equal(-0.0035, uls.AnalysisParams_ConcreteData.ecu)
        Assert.Equal(200, uls.AnalysisParams_ReinforcementData.E, 9)

        ' ACI reads the stirrup type of its code object.
        Dim aci As New RCC_ACI_318_05 With {.StirrupType = RCC_ACI_318_05.Stirrup_Type.Tied}
        Dim aciUls = DirectCast(aci.AnalysisParams_ULS, ANP_ACI_318_05)
        aciUls.ApplyDefaultValues(ReinforcedConcreteCode.ACI_318_11, 30, New Units)
        ' With the Tied stirrup type, compression-controlled sections get 0.65; tension-controlled
        ' ones get 0.9.
        Assert.Equal(0.65, aciUls.phi_CompressionControlled)
        Assert.Equal(0.9, aciUls.phi_TensionControlled)

        ' A new code's SLS parameters take the SLS factor 1 from the start.
        Assert.Equal(1, DirectCast(aci.AnalysisParams_SLS, ANP_ACI_318_05).phi_CompressionControlled)
        Assert.Equal(1, DirectCast(New RCC_AASHTO_LRFD_1997().AnalysisParams_SLS, ANP_AASHTO_LRFD_1997).phi_CompressionControlled)
        ' The AASHTO and UBC parameter types hold their SLS factor 1 in fields of their own names.
        Assert.Equal(1, DirectCast(New RCC_UBC_97().AnalysisParams_SLS, ANP_UBC_97).phi_AxialCompression_Or_AxialCompressionAndFlexure)
    End Sub

    <Fact>
    Public Sub MaterialsCollection_ListsAllMaterialsSortedByName()
        Dim mats As New MaterialsCollection
        mats.ReinforcementMaterials.Add(New ReinforcementMaterial With {.NameUI = "S500"})
        mats.MaterialsBilinear.Add(Steel("Bilinear"))
        mats.ConcreteMaterials.Add(New ConcreteMaterial With {.NameUI = "C30"})
        mats.MaterialsParabolic.Add(New ParabolicMaterial With {.NameUI = "Alpha"})
        ' Materials go into four separate lists out of order; GetAllMaterials merges every list
        ' and sorts by NameUI, so the parabolic Alpha comes first.
        Assert.Equal({"Alpha", "Bilinear", "C30", "S500"}, mats.GetAllMaterials.Select(Function(m) m.NameUI))
        ' The same order, with only the ReinforcementMaterials entry dropped.
        Assert.Equal({"Alpha", "Bilinear", "C30"}, mats.GetMaterialsNonReinforcement.Select(Function(m) m.NameUI))
    End Sub

    <Fact>
    Public Sub MaterialsCollection_CloneDeepEquals_UntilAMaterialChanges()
        Dim mats As New MaterialsCollection
        mats.MaterialsBilinear.Add(Steel("B500"))
        mats.MaterialsLinear.Add(New LinearMaterial With {.NameUI = "L", .emax = 0.002, .StressAt_emax = 60})
        Dim copy = mats.Clone()
        Assert.True(copy.DeepEquals(mats))
        copy.MaterialsBilinear(0).StressAt_emax = 500
        Assert.False(copy.DeepEquals(mats))
        ' The original keeps 480 after the copy changes to 500, so Clone copies the materials
        ' rather than sharing them.
        Assert.Equal(480, mats.MaterialsBilinear(0).StressAt_emax)

        ' A fresh clone for each change, so each assertion tests one differing field.
        copy = mats.Clone()
        copy.MaterialsLinear(0).isSymmetric = False
        ' A flag counts for DeepEquals as well as a number does.
        Assert.False(copy.DeepEquals(mats))

        ' A parabolic material's own fields count too, even where its curve is the same.
        mats.MaterialsParabolic.Add(New ParabolicMaterial With {.NameUI = "P", .Einit_pos = 30, .emax = 0.002, .StressAt_emax = 40})
        copy = mats.Clone()
        Assert.True(copy.DeepEquals(mats))
        copy.MaterialsParabolic(0).isSymmetric = False
        Assert.False(copy.DeepEquals(mats))
    End Sub

    <Fact>
    Public Sub LoadCasesCollection_CloneDeepEquals_UntilACaseChanges()
        Dim cases As New LoadCasesCollection
        cases.LoadCasesReinforcementDesign.Add(New LoadCaseNMM With {.Name = "LC1", .N = -100, ._My = 50})
        Dim interaction As New LoadCaseInteraction With {.Name = "I1", .Type = LoadCaseInteraction.InteractionType.MyMz}
        ' AxialForceValues is a list held inside the case; the copy's list must be its own, or
        ' changing it below would change the original too and DeepEquals would stay true.
        interaction.AxialForceValues.Add(-500)
        cases.LoadCasesInteractionRCcodeBased.Add(interaction)
        Dim copy = cases.Clone()
        Assert.True(copy.DeepEquals(cases))
        copy.LoadCasesInteractionRCcodeBased(0).AxialForceValues(0) = -400
        Assert.False(copy.DeepEquals(cases))
        ' Cloned again so that only the design case's axial force differs.
        copy = cases.Clone()
        copy.LoadCasesReinforcementDesign(0).N = -90
        Assert.False(copy.DeepEquals(cases))
    End Sub

End Class
