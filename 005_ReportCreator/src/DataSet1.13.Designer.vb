Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class OtherDataDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Public Event OtherDataRowChanged As OtherDataRowChangeEventHandler
        
        Public Event OtherDataRowDeleting As OtherDataRowChangeEventHandler
        
        Public Event OtherDataRowDeleted As OtherDataRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Sub AddOtherDataRow(ByVal row As OtherDataRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Function AddOtherDataRow( _
                    ByVal isDemo As Boolean,  _
                    ByVal ModelImage() As Byte,  _
                    ByVal lumpedMassMatrix As Boolean,  _
                    ByVal considerShearEffect As Boolean,  _
                    ByVal loadSteps_NL As Integer,  _
                    ByVal iterationsPerLoadStep_NL As Integer,  _
                    ByVal convergenceTolerance As String,  _
                    ByVal NL_static_StiffnessMatrixUpdateMethod As String,  _
                    ByVal MassSource As String,  _
                    ByVal MassSourceLoadCombination As String,  _
                    ByVal GravityAcceleration As String,  _
                    ByVal RigidMultiplier As String,  _
                    ByVal ProgramMode As Integer,  _
                    ByVal show_ProjectInformation As Boolean,  _
                    ByVal show_ModelGeometry As Boolean,  _
                    ByVal show_Materials As Boolean,  _
                    ByVal show_CrossSections As Boolean,  _
                    ByVal show_NodeProperties As Boolean,  _
                    ByVal show_FrameElementProperties As Boolean,  _
                    ByVal show_LoadCaseDefinitions As Boolean,  _
                    ByVal show_TimeHistoryFunctions As Boolean,  _
                    ByVal show_ResponseSpectrumFunctions As Boolean,  _
                    ByVal show_NodalLoadsAssignments As Boolean,  _
                    ByVal show_FrameLoadsAssignments As Boolean,  _
                    ByVal show_LoadCOmbinationDefinitions As Boolean,  _
                    ByVal show_CalculationParameters As Boolean,  _
                    ByVal show_DeformedShape As Boolean,  _
                    ByVal show_SupportReactionsDiagram As Boolean,  _
                    ByVal show_AxialForceDiagram As Boolean,  _
                    ByVal show_ShearForceDiagram As Boolean,  _
                    ByVal show_BendingMomentDiagram As Boolean,  _
                    ByVal show_DynamicModes As Boolean,  _
                    ByVal show_SupportReactions As Boolean,  _
                    ByVal show_NodalDisplacements As Boolean,  _
                    ByVal show_FrameForces As Boolean,  _
                    ByVal show_FrameDeformations As Boolean,  _
                    ByVal show_ModalAnalysisInformation As Boolean,  _
                    ByVal HasLinearStaticCases As Boolean,  _
                    ByVal HasNonLinearStaticCases As Boolean,  _
                    ByVal HasResponseSpectrumCases As Boolean,  _
                    ByVal HasStandardResponseSpectrumFunctions As Boolean,  _
                    ByVal HasOtherResponseSpectrumFunctions As Boolean,  _
                    ByVal HasTimeHistoryCases As Boolean,  _
                    ByVal HasSineTHFunction As Boolean,  _
                    ByVal HasCosineTHFunction As Boolean,  _
                    ByVal HasTriangularTHFunctions As Boolean,  _
                    ByVal HasRampTHFunctions As Boolean,  _
                    ByVal HasSawToothTHFunctions As Boolean,  _
                    ByVal HasOtherTHFunction As Boolean,  _
                    ByVal HasNodalLoadAssignements As Boolean,  _
                    ByVal HasFrameUniformLoadsAssignments As Boolean,  _
                    ByVal HasFrameTrapezoidalLoadsAssignments As Boolean,  _
                    ByVal HasFrameSpanLoadsAssignments As Boolean,  _
                    ByVal HasFrameThermalLoadsAssignments As Boolean,  _
                    ByVal HasLoadCombinations As Boolean,  _
                    ByVal HasModesCalculated As Boolean) As OtherDataRow
            Dim rowOtherDataRow As OtherDataRow = CType(Me.NewRow,OtherDataRow)
            Dim columnValuesArray() As Object = New Object() {isDemo, ModelImage, lumpedMassMatrix, considerShearEffect, loadSteps_NL, iterationsPerLoadStep_NL, convergenceTolerance, NL_static_StiffnessMatrixUpdateMethod, MassSource, MassSourceLoadCombination, GravityAcceleration, RigidMultiplier, ProgramMode, show_ProjectInformation, show_ModelGeometry, show_Materials, show_CrossSections, show_NodeProperties, show_FrameElementProperties, show_LoadCaseDefinitions, show_TimeHistoryFunctions, show_ResponseSpectrumFunctions, show_NodalLoadsAssignments, show_FrameLoadsAssignments, show_LoadCOmbinationDefinitions, show_CalculationParameters, show_DeformedShape, show_SupportReactionsDiagram, show_AxialForceDiagram, show_ShearForceDiagram, show_BendingMomentDiagram, show_DynamicModes, show_SupportReactions, show_NodalDisplacements, show_FrameForces, show_FrameDeformations, show_ModalAnalysisInformation, HasLinearStaticCases, HasNonLinearStaticCases, HasResponseSpectrumCases, HasStandardResponseSpectrumFunctions, HasOtherResponseSpectrumFunctions, HasTimeHistoryCases, HasSineTHFunction, HasCosineTHFunction, HasTriangularTHFunctions, HasRampTHFunctions, HasSawToothTHFunctions, HasOtherTHFunction, HasNodalLoadAssignements, HasFrameUniformLoadsAssignments, HasFrameTrapezoidalLoadsAssignments, HasFrameSpanLoadsAssignments, HasFrameThermalLoadsAssignments, HasLoadCombinations, HasModesCalculated}
            rowOtherDataRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowOtherDataRow)
            Return rowOtherDataRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As OtherDataDataTable = CType(MyBase.Clone,OtherDataDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New OtherDataDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub InitVars()
            Me.columnisDemo = MyBase.Columns("isDemo")
            Me.columnModelImage = MyBase.Columns("ModelImage")
            Me.columnlumpedMassMatrix = MyBase.Columns("lumpedMassMatrix")
            Me.columnconsiderShearEffect = MyBase.Columns("considerShearEffect")
            Me.columnloadSteps_NL = MyBase.Columns("loadSteps_NL")
            Me.columniterationsPerLoadStep_NL = MyBase.Columns("iterationsPerLoadStep_NL")
            Me.columnconvergenceTolerance = MyBase.Columns("convergenceTolerance")
            Me.columnNL_static_StiffnessMatrixUpdateMethod = MyBase.Columns("NL_static_StiffnessMatrixUpdateMethod")
            Me.columnMassSource = MyBase.Columns("MassSource")
            Me.columnMassSourceLoadCombination = MyBase.Columns("MassSourceLoadCombination")
            Me.columnGravityAcceleration = MyBase.Columns("GravityAcceleration")
            Me.columnRigidMultiplier = MyBase.Columns("RigidMultiplier")
            Me.columnProgramMode = MyBase.Columns("ProgramMode")
            Me.columnshow_ProjectInformation = MyBase.Columns("show_ProjectInformation")
            Me.columnshow_ModelGeometry = MyBase.Columns("show_ModelGeometry")
            Me.columnshow_Materials = MyBase.Columns("show_Materials")
            Me.columnshow_CrossSections = MyBase.Columns("show_CrossSections")
            Me.columnshow_NodeProperties = MyBase.Columns("show_NodeProperties")
            Me.columnshow_FrameElementProperties = MyBase.Columns("show_FrameElementProperties")
            Me.columnshow_LoadCaseDefinitions = MyBase.Columns("show_LoadCaseDefinitions")
            Me.columnshow_TimeHistoryFunctions = MyBase.Columns("show_TimeHistoryFunctions")
            Me.columnshow_ResponseSpectrumFunctions = MyBase.Columns("show_ResponseSpectrumFunctions")
            Me.columnshow_NodalLoadsAssignments = MyBase.Columns("show_NodalLoadsAssignments")
            Me.columnshow_FrameLoadsAssignments = MyBase.Columns("show_FrameLoadsAssignments")
            Me.columnshow_LoadCOmbinationDefinitions = MyBase.Columns("show_LoadCOmbinationDefinitions")
            Me.columnshow_CalculationParameters = MyBase.Columns("show_CalculationParameters")
            Me.columnshow_DeformedShape = MyBase.Columns("show_DeformedShape")
            Me.columnshow_SupportReactionsDiagram = MyBase.Columns("show_SupportReactionsDiagram")
            Me.columnshow_AxialForceDiagram = MyBase.Columns("show_AxialForceDiagram")
            Me.columnshow_ShearForceDiagram = MyBase.Columns("show_ShearForceDiagram")
            Me.columnshow_BendingMomentDiagram = MyBase.Columns("show_BendingMomentDiagram")
            Me.columnshow_DynamicModes = MyBase.Columns("show_DynamicModes")
            Me.columnshow_SupportReactions = MyBase.Columns("show_SupportReactions")
            Me.columnshow_NodalDisplacements = MyBase.Columns("show_NodalDisplacements")
            Me.columnshow_FrameForces = MyBase.Columns("show_FrameForces")
            Me.columnshow_FrameDeformations = MyBase.Columns("show_FrameDeformations")
            Me.columnshow_ModalAnalysisInformation = MyBase.Columns("show_ModalAnalysisInformation")
            Me.columnHasLinearStaticCases = MyBase.Columns("HasLinearStaticCases")
            Me.columnHasNonLinearStaticCases = MyBase.Columns("HasNonLinearStaticCases")
            Me.columnHasResponseSpectrumCases = MyBase.Columns("HasResponseSpectrumCases")
            Me.columnHasStandardResponseSpectrumFunctions = MyBase.Columns("HasStandardResponseSpectrumFunctions")
            Me.columnHasOtherResponseSpectrumFunctions = MyBase.Columns("HasOtherResponseSpectrumFunctions")
            Me.columnHasTimeHistoryCases = MyBase.Columns("HasTimeHistoryCases")
            Me.columnHasSineTHFunction = MyBase.Columns("HasSineTHFunction")
            Me.columnHasCosineTHFunction = MyBase.Columns("HasCosineTHFunction")
            Me.columnHasTriangularTHFunctions = MyBase.Columns("HasTriangularTHFunctions")
            Me.columnHasRampTHFunctions = MyBase.Columns("HasRampTHFunctions")
            Me.columnHasSawToothTHFunctions = MyBase.Columns("HasSawToothTHFunctions")
            Me.columnHasOtherTHFunction = MyBase.Columns("HasOtherTHFunction")
            Me.columnHasNodalLoadAssignements = MyBase.Columns("HasNodalLoadAssignements")
            Me.columnHasFrameUniformLoadsAssignments = MyBase.Columns("HasFrameUniformLoadsAssignments")
            Me.columnHasFrameTrapezoidalLoadsAssignments = MyBase.Columns("HasFrameTrapezoidalLoadsAssignments")
            Me.columnHasFrameSpanLoadsAssignments = MyBase.Columns("HasFrameSpanLoadsAssignments")
            Me.columnHasFrameThermalLoadsAssignments = MyBase.Columns("HasFrameThermalLoadsAssignments")
            Me.columnHasLoadCombinations = MyBase.Columns("HasLoadCombinations")
            Me.columnHasModesCalculated = MyBase.Columns("HasModesCalculated")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitClass()
            Me.columnisDemo = New Global.System.Data.DataColumn("isDemo", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnisDemo)
            Me.columnModelImage = New Global.System.Data.DataColumn("ModelImage", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModelImage)
            Me.columnlumpedMassMatrix = New Global.System.Data.DataColumn("lumpedMassMatrix", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlumpedMassMatrix)
            Me.columnconsiderShearEffect = New Global.System.Data.DataColumn("considerShearEffect", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnconsiderShearEffect)
            Me.columnloadSteps_NL = New Global.System.Data.DataColumn("loadSteps_NL", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnloadSteps_NL)
            Me.columniterationsPerLoadStep_NL = New Global.System.Data.DataColumn("iterationsPerLoadStep_NL", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columniterationsPerLoadStep_NL)
            Me.columnconvergenceTolerance = New Global.System.Data.DataColumn("convergenceTolerance", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnconvergenceTolerance)
            Me.columnNL_static_StiffnessMatrixUpdateMethod = New Global.System.Data.DataColumn("NL_static_StiffnessMatrixUpdateMethod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNL_static_StiffnessMatrixUpdateMethod)
            Me.columnMassSource = New Global.System.Data.DataColumn("MassSource", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMassSource)
            Me.columnMassSourceLoadCombination = New Global.System.Data.DataColumn("MassSourceLoadCombination", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMassSourceLoadCombination)
            Me.columnGravityAcceleration = New Global.System.Data.DataColumn("GravityAcceleration", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGravityAcceleration)
            Me.columnRigidMultiplier = New Global.System.Data.DataColumn("RigidMultiplier", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRigidMultiplier)
            Me.columnProgramMode = New Global.System.Data.DataColumn("ProgramMode", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProgramMode)
            Me.columnshow_ProjectInformation = New Global.System.Data.DataColumn("show_ProjectInformation", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_ProjectInformation)
            Me.columnshow_ModelGeometry = New Global.System.Data.DataColumn("show_ModelGeometry", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_ModelGeometry)
            Me.columnshow_Materials = New Global.System.Data.DataColumn("show_Materials", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_Materials)
            Me.columnshow_CrossSections = New Global.System.Data.DataColumn("show_CrossSections", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_CrossSections)
            Me.columnshow_NodeProperties = New Global.System.Data.DataColumn("show_NodeProperties", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_NodeProperties)
            Me.columnshow_FrameElementProperties = New Global.System.Data.DataColumn("show_FrameElementProperties", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_FrameElementProperties)
            Me.columnshow_LoadCaseDefinitions = New Global.System.Data.DataColumn("show_LoadCaseDefinitions", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_LoadCaseDefinitions)
            Me.columnshow_TimeHistoryFunctions = New Global.System.Data.DataColumn("show_TimeHistoryFunctions", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_TimeHistoryFunctions)
            Me.columnshow_ResponseSpectrumFunctions = New Global.System.Data.DataColumn("show_ResponseSpectrumFunctions", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_ResponseSpectrumFunctions)
            Me.columnshow_NodalLoadsAssignments = New Global.System.Data.DataColumn("show_NodalLoadsAssignments", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_NodalLoadsAssignments)
            Me.columnshow_FrameLoadsAssignments = New Global.System.Data.DataColumn("show_FrameLoadsAssignments", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_FrameLoadsAssignments)
            Me.columnshow_LoadCOmbinationDefinitions = New Global.System.Data.DataColumn("show_LoadCOmbinationDefinitions", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_LoadCOmbinationDefinitions)
            Me.columnshow_CalculationParameters = New Global.System.Data.DataColumn("show_CalculationParameters", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_CalculationParameters)
            Me.columnshow_DeformedShape = New Global.System.Data.DataColumn("show_DeformedShape", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_DeformedShape)
            Me.columnshow_SupportReactionsDiagram = New Global.System.Data.DataColumn("show_SupportReactionsDiagram", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_SupportReactionsDiagram)
            Me.columnshow_AxialForceDiagram = New Global.System.Data.DataColumn("show_AxialForceDiagram", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_AxialForceDiagram)
            Me.columnshow_ShearForceDiagram = New Global.System.Data.DataColumn("show_ShearForceDiagram", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_ShearForceDiagram)
            Me.columnshow_BendingMomentDiagram = New Global.System.Data.DataColumn("show_BendingMomentDiagram", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_BendingMomentDiagram)
            Me.columnshow_DynamicModes = New Global.System.Data.DataColumn("show_DynamicModes", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_DynamicModes)
            Me.columnshow_SupportReactions = New Global.System.Data.DataColumn("show_SupportReactions", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_SupportReactions)
            Me.columnshow_NodalDisplacements = New Global.System.Data.DataColumn("show_NodalDisplacements", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_NodalDisplacements)
            Me.columnshow_FrameForces = New Global.System.Data.DataColumn("show_FrameForces", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_FrameForces)
            Me.columnshow_FrameDeformations = New Global.System.Data.DataColumn("show_FrameDeformations", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_FrameDeformations)
            Me.columnshow_ModalAnalysisInformation = New Global.System.Data.DataColumn("show_ModalAnalysisInformation", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnshow_ModalAnalysisInformation)
            Me.columnHasLinearStaticCases = New Global.System.Data.DataColumn("HasLinearStaticCases", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasLinearStaticCases)
            Me.columnHasNonLinearStaticCases = New Global.System.Data.DataColumn("HasNonLinearStaticCases", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasNonLinearStaticCases)
            Me.columnHasResponseSpectrumCases = New Global.System.Data.DataColumn("HasResponseSpectrumCases", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasResponseSpectrumCases)
            Me.columnHasStandardResponseSpectrumFunctions = New Global.System.Data.DataColumn("HasStandardResponseSpectrumFunctions", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasStandardResponseSpectrumFunctions)
            Me.columnHasOtherResponseSpectrumFunctions = New Global.System.Data.DataColumn("HasOtherResponseSpectrumFunctions", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasOtherResponseSpectrumFunctions)
            Me.columnHasTimeHistoryCases = New Global.System.Data.DataColumn("HasTimeHistoryCases", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasTimeHistoryCases)
            Me.columnHasSineTHFunction = New Global.System.Data.DataColumn("HasSineTHFunction", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasSineTHFunction)
            Me.columnHasCosineTHFunction = New Global.System.Data.DataColumn("HasCosineTHFunction", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasCosineTHFunction)
            Me.columnHasTriangularTHFunctions = New Global.System.Data.DataColumn("HasTriangularTHFunctions", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasTriangularTHFunctions)
            Me.columnHasRampTHFunctions = New Global.System.Data.DataColumn("HasRampTHFunctions", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasRampTHFunctions)
            Me.columnHasSawToothTHFunctions = New Global.System.Data.DataColumn("HasSawToothTHFunctions", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasSawToothTHFunctions)
            Me.columnHasOtherTHFunction = New Global.System.Data.DataColumn("HasOtherTHFunction", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasOtherTHFunction)
            Me.columnHasNodalLoadAssignements = New Global.System.Data.DataColumn("HasNodalLoadAssignements", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasNodalLoadAssignements)
            Me.columnHasFrameUniformLoadsAssignments = New Global.System.Data.DataColumn("HasFrameUniformLoadsAssignments", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasFrameUniformLoadsAssignments)
            Me.columnHasFrameTrapezoidalLoadsAssignments = New Global.System.Data.DataColumn("HasFrameTrapezoidalLoadsAssignments", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasFrameTrapezoidalLoadsAssignments)
            Me.columnHasFrameSpanLoadsAssignments = New Global.System.Data.DataColumn("HasFrameSpanLoadsAssignments", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasFrameSpanLoadsAssignments)
            Me.columnHasFrameThermalLoadsAssignments = New Global.System.Data.DataColumn("HasFrameThermalLoadsAssignments", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasFrameThermalLoadsAssignments)
            Me.columnHasLoadCombinations = New Global.System.Data.DataColumn("HasLoadCombinations", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasLoadCombinations)
            Me.columnHasModesCalculated = New Global.System.Data.DataColumn("HasModesCalculated", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasModesCalculated)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function NewOtherDataRow() As OtherDataRow
            Return CType(Me.NewRow,OtherDataRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New OtherDataRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(OtherDataRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.OtherDataRowChangedEvent) Is Nothing) Then
                RaiseEvent OtherDataRowChanged(Me, New OtherDataRowChangeEvent(CType(e.Row,OtherDataRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.OtherDataRowChangingEvent) Is Nothing) Then
                RaiseEvent OtherDataRowChanging(Me, New OtherDataRowChangeEvent(CType(e.Row,OtherDataRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.OtherDataRowDeletedEvent) Is Nothing) Then
                RaiseEvent OtherDataRowDeleted(Me, New OtherDataRowChangeEvent(CType(e.Row,OtherDataRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.OtherDataRowDeletingEvent) Is Nothing) Then
                RaiseEvent OtherDataRowDeleting(Me, New OtherDataRowChangeEvent(CType(e.Row,OtherDataRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub RemoveOtherDataRow(ByVal row As OtherDataRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As DataSet1 = New DataSet1
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "OtherDataDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
        
        Private Sub OtherDataDataTable_ColumnChanging(ByVal sender As System.Object, ByVal e As Global.System.Data.DataColumnChangeEventArgs) Handles Me.ColumnChanging
            If (e.Column.ColumnName = Me.HasTimeHistoryCasesColumn.ColumnName) Then
            End If
        End Sub
    End Class
    
End Class
