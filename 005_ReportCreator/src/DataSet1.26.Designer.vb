Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class OtherDataRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasStandardResponseSpectrumFunctions() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasStandardResponseSpectrumFunctionsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasStandardResponseSpectrumFunctions' in table 'OtherData' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasStandardResponseSpectrumFunctionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasOtherResponseSpectrumFunctions() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasOtherResponseSpectrumFunctionsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasOtherResponseSpectrumFunctions' in table 'OtherData' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasOtherResponseSpectrumFunctionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasTimeHistoryCases() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasTimeHistoryCasesColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasTimeHistoryCases' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasTimeHistoryCasesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasSineTHFunction() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasSineTHFunctionColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasSineTHFunction' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasSineTHFunctionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasCosineTHFunction() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasCosineTHFunctionColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasCosineTHFunction' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasCosineTHFunctionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasTriangularTHFunctions() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasTriangularTHFunctionsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasTriangularTHFunctions' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasTriangularTHFunctionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasRampTHFunctions() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasRampTHFunctionsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasRampTHFunctions' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasRampTHFunctionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasSawToothTHFunctions() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasSawToothTHFunctionsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasSawToothTHFunctions' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasSawToothTHFunctionsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasOtherTHFunction() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasOtherTHFunctionColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasOtherTHFunction' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasOtherTHFunctionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasNodalLoadAssignements() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasNodalLoadAssignementsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasNodalLoadAssignements' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasNodalLoadAssignementsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasFrameUniformLoadsAssignments() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasFrameUniformLoadsAssignmentsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasFrameUniformLoadsAssignments' in table 'OtherData' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasFrameUniformLoadsAssignmentsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasFrameTrapezoidalLoadsAssignments() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasFrameTrapezoidalLoadsAssignmentsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasFrameTrapezoidalLoadsAssignments' in table 'OtherData' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasFrameTrapezoidalLoadsAssignmentsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasFrameSpanLoadsAssignments() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasFrameSpanLoadsAssignmentsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasFrameSpanLoadsAssignments' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasFrameSpanLoadsAssignmentsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasFrameThermalLoadsAssignments() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasFrameThermalLoadsAssignmentsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasFrameThermalLoadsAssignments' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasFrameThermalLoadsAssignmentsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasLoadCombinations() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasLoadCombinationsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasLoadCombinations' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasLoadCombinationsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasModesCalculated() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOtherData.HasModesCalculatedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HasModesCalculated' in table 'OtherData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOtherData.HasModesCalculatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsisDemoNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.isDemoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetisDemoNull()
            Me(Me.tableOtherData.isDemoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsModelImageNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.ModelImageColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetModelImageNull()
            Me(Me.tableOtherData.ModelImageColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IslumpedMassMatrixNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.lumpedMassMatrixColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetlumpedMassMatrixNull()
            Me(Me.tableOtherData.lumpedMassMatrixColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsconsiderShearEffectNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.considerShearEffectColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetconsiderShearEffectNull()
            Me(Me.tableOtherData.considerShearEffectColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsloadSteps_NLNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.loadSteps_NLColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetloadSteps_NLNull()
            Me(Me.tableOtherData.loadSteps_NLColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsiterationsPerLoadStep_NLNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.iterationsPerLoadStep_NLColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetiterationsPerLoadStep_NLNull()
            Me(Me.tableOtherData.iterationsPerLoadStep_NLColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsconvergenceToleranceNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.convergenceToleranceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetconvergenceToleranceNull()
            Me(Me.tableOtherData.convergenceToleranceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNL_static_StiffnessMatrixUpdateMethodNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.NL_static_StiffnessMatrixUpdateMethodColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNL_static_StiffnessMatrixUpdateMethodNull()
            Me(Me.tableOtherData.NL_static_StiffnessMatrixUpdateMethodColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMassSourceNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.MassSourceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMassSourceNull()
            Me(Me.tableOtherData.MassSourceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMassSourceLoadCombinationNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.MassSourceLoadCombinationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMassSourceLoadCombinationNull()
            Me(Me.tableOtherData.MassSourceLoadCombinationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGravityAccelerationNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.GravityAccelerationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGravityAccelerationNull()
            Me(Me.tableOtherData.GravityAccelerationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRigidMultiplierNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.RigidMultiplierColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRigidMultiplierNull()
            Me(Me.tableOtherData.RigidMultiplierColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsProgramModeNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.ProgramModeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetProgramModeNull()
            Me(Me.tableOtherData.ProgramModeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_ProjectInformationNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_ProjectInformationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_ProjectInformationNull()
            Me(Me.tableOtherData.show_ProjectInformationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_ModelGeometryNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_ModelGeometryColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_ModelGeometryNull()
            Me(Me.tableOtherData.show_ModelGeometryColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_MaterialsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_MaterialsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_MaterialsNull()
            Me(Me.tableOtherData.show_MaterialsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_CrossSectionsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_CrossSectionsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_CrossSectionsNull()
            Me(Me.tableOtherData.show_CrossSectionsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_NodePropertiesNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_NodePropertiesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_NodePropertiesNull()
            Me(Me.tableOtherData.show_NodePropertiesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_FrameElementPropertiesNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_FrameElementPropertiesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_FrameElementPropertiesNull()
            Me(Me.tableOtherData.show_FrameElementPropertiesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_LoadCaseDefinitionsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_LoadCaseDefinitionsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_LoadCaseDefinitionsNull()
            Me(Me.tableOtherData.show_LoadCaseDefinitionsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_TimeHistoryFunctionsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_TimeHistoryFunctionsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_TimeHistoryFunctionsNull()
            Me(Me.tableOtherData.show_TimeHistoryFunctionsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_ResponseSpectrumFunctionsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_ResponseSpectrumFunctionsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_ResponseSpectrumFunctionsNull()
            Me(Me.tableOtherData.show_ResponseSpectrumFunctionsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_NodalLoadsAssignmentsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_NodalLoadsAssignmentsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_NodalLoadsAssignmentsNull()
            Me(Me.tableOtherData.show_NodalLoadsAssignmentsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_FrameLoadsAssignmentsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_FrameLoadsAssignmentsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_FrameLoadsAssignmentsNull()
            Me(Me.tableOtherData.show_FrameLoadsAssignmentsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_LoadCOmbinationDefinitionsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_LoadCOmbinationDefinitionsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_LoadCOmbinationDefinitionsNull()
            Me(Me.tableOtherData.show_LoadCOmbinationDefinitionsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_CalculationParametersNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_CalculationParametersColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_CalculationParametersNull()
            Me(Me.tableOtherData.show_CalculationParametersColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_DeformedShapeNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_DeformedShapeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_DeformedShapeNull()
            Me(Me.tableOtherData.show_DeformedShapeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_SupportReactionsDiagramNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_SupportReactionsDiagramColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_SupportReactionsDiagramNull()
            Me(Me.tableOtherData.show_SupportReactionsDiagramColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_AxialForceDiagramNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_AxialForceDiagramColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_AxialForceDiagramNull()
            Me(Me.tableOtherData.show_AxialForceDiagramColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_ShearForceDiagramNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_ShearForceDiagramColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_ShearForceDiagramNull()
            Me(Me.tableOtherData.show_ShearForceDiagramColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_BendingMomentDiagramNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_BendingMomentDiagramColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_BendingMomentDiagramNull()
            Me(Me.tableOtherData.show_BendingMomentDiagramColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_DynamicModesNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_DynamicModesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_DynamicModesNull()
            Me(Me.tableOtherData.show_DynamicModesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_SupportReactionsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_SupportReactionsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_SupportReactionsNull()
            Me(Me.tableOtherData.show_SupportReactionsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_NodalDisplacementsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_NodalDisplacementsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_NodalDisplacementsNull()
            Me(Me.tableOtherData.show_NodalDisplacementsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_FrameForcesNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_FrameForcesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_FrameForcesNull()
            Me(Me.tableOtherData.show_FrameForcesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_FrameDeformationsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_FrameDeformationsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_FrameDeformationsNull()
            Me(Me.tableOtherData.show_FrameDeformationsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isshow_ModalAnalysisInformationNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.show_ModalAnalysisInformationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setshow_ModalAnalysisInformationNull()
            Me(Me.tableOtherData.show_ModalAnalysisInformationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasLinearStaticCasesNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasLinearStaticCasesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasLinearStaticCasesNull()
            Me(Me.tableOtherData.HasLinearStaticCasesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasNonLinearStaticCasesNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasNonLinearStaticCasesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasNonLinearStaticCasesNull()
            Me(Me.tableOtherData.HasNonLinearStaticCasesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasResponseSpectrumCasesNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasResponseSpectrumCasesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasResponseSpectrumCasesNull()
            Me(Me.tableOtherData.HasResponseSpectrumCasesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasStandardResponseSpectrumFunctionsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasStandardResponseSpectrumFunctionsColumn)
        End Function
        
    End Class
    
End Class
