Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class OtherDataRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasStandardResponseSpectrumFunctionsNull()
            Me(Me.tableOtherData.HasStandardResponseSpectrumFunctionsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasOtherResponseSpectrumFunctionsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasOtherResponseSpectrumFunctionsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasOtherResponseSpectrumFunctionsNull()
            Me(Me.tableOtherData.HasOtherResponseSpectrumFunctionsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasTimeHistoryCasesNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasTimeHistoryCasesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasTimeHistoryCasesNull()
            Me(Me.tableOtherData.HasTimeHistoryCasesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasSineTHFunctionNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasSineTHFunctionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasSineTHFunctionNull()
            Me(Me.tableOtherData.HasSineTHFunctionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasCosineTHFunctionNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasCosineTHFunctionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasCosineTHFunctionNull()
            Me(Me.tableOtherData.HasCosineTHFunctionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasTriangularTHFunctionsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasTriangularTHFunctionsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasTriangularTHFunctionsNull()
            Me(Me.tableOtherData.HasTriangularTHFunctionsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasRampTHFunctionsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasRampTHFunctionsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasRampTHFunctionsNull()
            Me(Me.tableOtherData.HasRampTHFunctionsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasSawToothTHFunctionsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasSawToothTHFunctionsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasSawToothTHFunctionsNull()
            Me(Me.tableOtherData.HasSawToothTHFunctionsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasOtherTHFunctionNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasOtherTHFunctionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasOtherTHFunctionNull()
            Me(Me.tableOtherData.HasOtherTHFunctionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasNodalLoadAssignementsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasNodalLoadAssignementsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasNodalLoadAssignementsNull()
            Me(Me.tableOtherData.HasNodalLoadAssignementsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasFrameUniformLoadsAssignmentsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasFrameUniformLoadsAssignmentsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasFrameUniformLoadsAssignmentsNull()
            Me(Me.tableOtherData.HasFrameUniformLoadsAssignmentsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasFrameTrapezoidalLoadsAssignmentsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasFrameTrapezoidalLoadsAssignmentsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasFrameTrapezoidalLoadsAssignmentsNull()
            Me(Me.tableOtherData.HasFrameTrapezoidalLoadsAssignmentsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasFrameSpanLoadsAssignmentsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasFrameSpanLoadsAssignmentsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasFrameSpanLoadsAssignmentsNull()
            Me(Me.tableOtherData.HasFrameSpanLoadsAssignmentsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasFrameThermalLoadsAssignmentsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasFrameThermalLoadsAssignmentsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasFrameThermalLoadsAssignmentsNull()
            Me(Me.tableOtherData.HasFrameThermalLoadsAssignmentsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasLoadCombinationsNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasLoadCombinationsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasLoadCombinationsNull()
            Me(Me.tableOtherData.HasLoadCombinationsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHasModesCalculatedNull() As Boolean
            Return Me.IsNull(Me.tableOtherData.HasModesCalculatedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHasModesCalculatedNull()
            Me(Me.tableOtherData.HasModesCalculatedColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class SpanLoadsRow
        Inherits Global.System.Data.DataRow
        
        Private tableSpanLoads As SpanLoadsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSpanLoads = CType(Me.Table,SpanLoadsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ID() As String
            Get
                Return CType(Me(Me.tableSpanLoads.IDColumn),String)
            End Get
            Set
                Me(Me.tableSpanLoads.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property load() As String
            Get
                Return CType(Me(Me.tableSpanLoads.loadColumn),String)
            End Get
            Set
                Me(Me.tableSpanLoads.loadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property index() As String
            Get
                Return CType(Me(Me.tableSpanLoads.indexColumn),String)
            End Get
            Set
                Me(Me.tableSpanLoads.indexColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property loadType() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableSpanLoads.loadTypeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'loadType' in table 'SpanLoads' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSpanLoads.loadTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property distance() As String
            Get
                Try 
                    Return CType(Me(Me.tableSpanLoads.distanceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'distance' in table 'SpanLoads' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSpanLoads.distanceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Px() As String
            Get
                Try 
                    Return CType(Me(Me.tableSpanLoads.PxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Px' in table 'SpanLoads' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSpanLoads.PxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Py() As String
            Get
                Try 
                    Return CType(Me(Me.tableSpanLoads.PyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Py' in table 'SpanLoads' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSpanLoads.PyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Mz() As String
            Get
                Try 
                    Return CType(Me(Me.tableSpanLoads.MzColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mz' in table 'SpanLoads' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSpanLoads.MzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsloadTypeNull() As Boolean
            Return Me.IsNull(Me.tableSpanLoads.loadTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetloadTypeNull()
            Me(Me.tableSpanLoads.loadTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsdistanceNull() As Boolean
            Return Me.IsNull(Me.tableSpanLoads.distanceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetdistanceNull()
            Me(Me.tableSpanLoads.distanceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPxNull() As Boolean
            Return Me.IsNull(Me.tableSpanLoads.PxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPxNull()
            Me(Me.tableSpanLoads.PxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPyNull() As Boolean
            Return Me.IsNull(Me.tableSpanLoads.PyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPyNull()
            Me(Me.tableSpanLoads.PyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMzNull() As Boolean
            Return Me.IsNull(Me.tableSpanLoads.MzColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMzNull()
            Me(Me.tableSpanLoads.MzColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class UnitsRow
        Inherits Global.System.Data.DataRow
        
        Private tableUnits As UnitsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableUnits = CType(Me.Table,UnitsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Force_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.Force_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Force_string' in table 'Units' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.Force_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Length_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.Length_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Length_string' in table 'Units' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.Length_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Angle_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.Angle_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Angle_string' in table 'Units' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.Angle_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Length_Cross_Sections_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.Length_Cross_Sections_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Length_Cross_Sections_string' in table 'Units' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.Length_Cross_Sections_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Length_Displacements_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.Length_Displacements_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Length_Displacements_string' in table 'Units' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.Length_Displacements_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Area_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.Area_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Area_string' in table 'Units' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.Area_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SecondInertiaMoment_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.SecondInertiaMoment_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SecondInertiaMoment_string' in table 'Units' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.SecondInertiaMoment_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SectionModuli_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.SectionModuli_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SectionModuli_string' in table 'Units' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.SectionModuli_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Moment_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.Moment_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Moment_string' in table 'Units' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.Moment_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Stiffness_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.Stiffness_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Stiffness_string' in table 'Units' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.Stiffness_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RotationalStiffness_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.RotationalStiffness_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RotationalStiffness_string' in table 'Units' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.RotationalStiffness_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SpecificWeight_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.SpecificWeight_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SpecificWeight_string' in table 'Units' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.SpecificWeight_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Stress_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.Stress_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Stress_string' in table 'Units' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.Stress_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ElastisityModulus_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.ElastisityModulus_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ElastisityModulus_string' in table 'Units' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.ElastisityModulus_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Temperature_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.Temperature_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Temperature_string' in table 'Units' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.Temperature_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Acceleration_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.Acceleration_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Acceleration_string' in table 'Units' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.Acceleration_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Mass_string() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnits.Mass_stringColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mass_string' in table 'Units' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnits.Mass_stringColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsForce_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.Force_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetForce_stringNull()
            Me(Me.tableUnits.Force_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLength_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.Length_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLength_stringNull()
            Me(Me.tableUnits.Length_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAngle_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.Angle_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAngle_stringNull()
            Me(Me.tableUnits.Angle_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLength_Cross_Sections_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.Length_Cross_Sections_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLength_Cross_Sections_stringNull()
            Me(Me.tableUnits.Length_Cross_Sections_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLength_Displacements_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.Length_Displacements_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLength_Displacements_stringNull()
            Me(Me.tableUnits.Length_Displacements_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsArea_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.Area_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetArea_stringNull()
            Me(Me.tableUnits.Area_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSecondInertiaMoment_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.SecondInertiaMoment_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSecondInertiaMoment_stringNull()
            Me(Me.tableUnits.SecondInertiaMoment_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSectionModuli_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.SectionModuli_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSectionModuli_stringNull()
            Me(Me.tableUnits.SectionModuli_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMoment_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.Moment_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMoment_stringNull()
            Me(Me.tableUnits.Moment_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsStiffness_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.Stiffness_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetStiffness_stringNull()
            Me(Me.tableUnits.Stiffness_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRotationalStiffness_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.RotationalStiffness_stringColumn)
        End Function
        
    End Class
    
End Class
