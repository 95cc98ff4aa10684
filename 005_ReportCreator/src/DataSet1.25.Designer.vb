Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class NodalLoadsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Mz() As String
            Get
                Try 
                    Return CType(Me(Me.tableNodalLoads.MzColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mz' in table 'NodalLoads' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNodalLoads.MzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPxNull() As Boolean
            Return Me.IsNull(Me.tableNodalLoads.PxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPxNull()
            Me(Me.tableNodalLoads.PxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPyNull() As Boolean
            Return Me.IsNull(Me.tableNodalLoads.PyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPyNull()
            Me(Me.tableNodalLoads.PyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMzNull() As Boolean
            Return Me.IsNull(Me.tableNodalLoads.MzColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMzNull()
            Me(Me.tableNodalLoads.MzColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class OtherDataRow
        Inherits Global.System.Data.DataRow
        
        Private tableOtherData As OtherDataDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableOtherData = CType(Me.Table,OtherDataDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property isDemo() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.isDemoColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'isDemo' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.isDemoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ModelImage() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.ModelImageColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ModelImage' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.ModelImageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property lumpedMassMatrix() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.lumpedMassMatrixColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lumpedMassMatrix' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.lumpedMassMatrixColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property considerShearEffect() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.considerShearEffectColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'considerShearEffect' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.considerShearEffectColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property loadSteps_NL() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.loadSteps_NLColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'loadSteps_NL' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.loadSteps_NLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property iterationsPerLoadStep_NL() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.iterationsPerLoadStep_NLColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'iterationsPerLoadStep_NL' in table 'OtherData' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.iterationsPerLoadStep_NLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property convergenceTolerance() As String
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.convergenceToleranceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'convergenceTolerance' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.convergenceToleranceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NL_static_StiffnessMatrixUpdateMethod() As String
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.NL_static_StiffnessMatrixUpdateMethodColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NL_static_StiffnessMatrixUpdateMethod' in table 'OtherDa"& _ 
                            "ta' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.NL_static_StiffnessMatrixUpdateMethodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MassSource() As String
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.MassSourceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MassSource' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.MassSourceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MassSourceLoadCombination() As String
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.MassSourceLoadCombinationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MassSourceLoadCombination' in table 'OtherData' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.MassSourceLoadCombinationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GravityAcceleration() As String
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.GravityAccelerationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GravityAcceleration' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.GravityAccelerationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RigidMultiplier() As String
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.RigidMultiplierColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RigidMultiplier' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.RigidMultiplierColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ProgramMode() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.ProgramModeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProgramMode' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.ProgramModeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_ProjectInformation() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_ProjectInformationColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_ProjectInformation' in table 'OtherData' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_ProjectInformationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_ModelGeometry() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_ModelGeometryColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_ModelGeometry' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_ModelGeometryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_Materials() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_MaterialsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_Materials' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_MaterialsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_CrossSections() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_CrossSectionsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_CrossSections' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_CrossSectionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_NodeProperties() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_NodePropertiesColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_NodeProperties' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_NodePropertiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_FrameElementProperties() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_FrameElementPropertiesColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_FrameElementProperties' in table 'OtherData' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_FrameElementPropertiesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_LoadCaseDefinitions() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_LoadCaseDefinitionsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_LoadCaseDefinitions' in table 'OtherData' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_LoadCaseDefinitionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_TimeHistoryFunctions() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_TimeHistoryFunctionsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_TimeHistoryFunctions' in table 'OtherData' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_TimeHistoryFunctionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_ResponseSpectrumFunctions() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_ResponseSpectrumFunctionsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_ResponseSpectrumFunctions' in table 'OtherData' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_ResponseSpectrumFunctionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_NodalLoadsAssignments() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_NodalLoadsAssignmentsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_NodalLoadsAssignments' in table 'OtherData' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_NodalLoadsAssignmentsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_FrameLoadsAssignments() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_FrameLoadsAssignmentsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_FrameLoadsAssignments' in table 'OtherData' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_FrameLoadsAssignmentsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_LoadCOmbinationDefinitions() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_LoadCOmbinationDefinitionsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_LoadCOmbinationDefinitions' in table 'OtherData' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_LoadCOmbinationDefinitionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_CalculationParameters() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_CalculationParametersColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_CalculationParameters' in table 'OtherData' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_CalculationParametersColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_DeformedShape() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_DeformedShapeColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_DeformedShape' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_DeformedShapeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_SupportReactionsDiagram() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_SupportReactionsDiagramColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_SupportReactionsDiagram' in table 'OtherData' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_SupportReactionsDiagramColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_AxialForceDiagram() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_AxialForceDiagramColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_AxialForceDiagram' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_AxialForceDiagramColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_ShearForceDiagram() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_ShearForceDiagramColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_ShearForceDiagram' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_ShearForceDiagramColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_BendingMomentDiagram() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_BendingMomentDiagramColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_BendingMomentDiagram' in table 'OtherData' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_BendingMomentDiagramColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_DynamicModes() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_DynamicModesColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_DynamicModes' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_DynamicModesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_SupportReactions() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_SupportReactionsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_SupportReactions' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_SupportReactionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_NodalDisplacements() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_NodalDisplacementsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_NodalDisplacements' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_NodalDisplacementsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_FrameForces() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_FrameForcesColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_FrameForces' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_FrameForcesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_FrameDeformations() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_FrameDeformationsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_FrameDeformations' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_FrameDeformationsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property show_ModalAnalysisInformation() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.show_ModalAnalysisInformationColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'show_ModalAnalysisInformation' in table 'OtherData' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.show_ModalAnalysisInformationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasLinearStaticCases() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasLinearStaticCasesColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasLinearStaticCases' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasLinearStaticCasesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasNonLinearStaticCases() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasNonLinearStaticCasesColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasNonLinearStaticCases' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasNonLinearStaticCasesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasResponseSpectrumCases() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasResponseSpectrumCasesColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasResponseSpectrumCases' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasResponseSpectrumCasesColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
