Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class UnitsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetRotationalStiffness_stringNull()
            Me(Me.tableUnits.RotationalStiffness_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsSpecificWeight_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.SpecificWeight_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetSpecificWeight_stringNull()
            Me(Me.tableUnits.SpecificWeight_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsStress_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.Stress_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetStress_stringNull()
            Me(Me.tableUnits.Stress_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsElastisityModulus_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.ElastisityModulus_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetElastisityModulus_stringNull()
            Me(Me.tableUnits.ElastisityModulus_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTemperature_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.Temperature_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTemperature_stringNull()
            Me(Me.tableUnits.Temperature_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsAcceleration_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.Acceleration_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetAcceleration_stringNull()
            Me(Me.tableUnits.Acceleration_stringColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsMass_stringNull() As Boolean
            Return Me.IsNull(Me.tableUnits.Mass_stringColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetMass_stringNull()
            Me(Me.tableUnits.Mass_stringColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class UniformLoadsRow
        Inherits Global.System.Data.DataRow
        
        Private tableUniformLoads As UniformLoadsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableUniformLoads = CType(Me.Table,UniformLoadsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ID() As String
            Get
                Return CType(Me(Me.tableUniformLoads.IDColumn),String)
            End Get
            Set
                Me(Me.tableUniformLoads.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property load() As String
            Get
                Return CType(Me(Me.tableUniformLoads.loadColumn),String)
            End Get
            Set
                Me(Me.tableUniformLoads.loadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TemperatureDT() As String
            Get
                Try 
                    Return CType(Me(Me.tableUniformLoads.TemperatureDTColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TemperatureDT' in table 'UniformLoads' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUniformLoads.TemperatureDTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TemperatureGradient() As String
            Get
                Try 
                    Return CType(Me(Me.tableUniformLoads.TemperatureGradientColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TemperatureGradient' in table 'UniformLoads' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUniformLoads.TemperatureGradientColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TrapezoidalLoad_loadDirection() As String
            Get
                Try 
                    Return CType(Me(Me.tableUniformLoads.TrapezoidalLoad_loadDirectionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TrapezoidalLoad_loadDirection' in table 'UniformLoads' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableUniformLoads.TrapezoidalLoad_loadDirectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TrapezoidalLoad_loadType() As String
            Get
                Try 
                    Return CType(Me(Me.tableUniformLoads.TrapezoidalLoad_loadTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TrapezoidalLoad_loadType' in table 'UniformLoads' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableUniformLoads.TrapezoidalLoad_loadTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TrapezoidalLoad_distanceStart() As String
            Get
                Try 
                    Return CType(Me(Me.tableUniformLoads.TrapezoidalLoad_distanceStartColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TrapezoidalLoad_distanceStart' in table 'UniformLoads' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableUniformLoads.TrapezoidalLoad_distanceStartColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TrapezoidalLoad_distanceEnd() As String
            Get
                Try 
                    Return CType(Me(Me.tableUniformLoads.TrapezoidalLoad_distanceEndColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TrapezoidalLoad_distanceEnd' in table 'UniformLoads' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableUniformLoads.TrapezoidalLoad_distanceEndColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TrapezoidalLoad_loadStarting() As String
            Get
                Try 
                    Return CType(Me(Me.tableUniformLoads.TrapezoidalLoad_loadStartingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TrapezoidalLoad_loadStarting' in table 'UniformLoads' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableUniformLoads.TrapezoidalLoad_loadStartingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TrapezoidalLoad_loadEnding() As String
            Get
                Try 
                    Return CType(Me(Me.tableUniformLoads.TrapezoidalLoad_loadEndingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TrapezoidalLoad_loadEnding' in table 'UniformLoads' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableUniformLoads.TrapezoidalLoad_loadEndingColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property UniformLoad_loadType() As String
            Get
                Try 
                    Return CType(Me(Me.tableUniformLoads.UniformLoad_loadTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UniformLoad_loadType' in table 'UniformLoads' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUniformLoads.UniformLoad_loadTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property UniformLoad_loadDirection() As String
            Get
                Try 
                    Return CType(Me(Me.tableUniformLoads.UniformLoad_loadDirectionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UniformLoad_loadDirection' in table 'UniformLoads' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableUniformLoads.UniformLoad_loadDirectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property UniformLoad_load() As String
            Get
                Try 
                    Return CType(Me(Me.tableUniformLoads.UniformLoad_loadColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UniformLoad_load' in table 'UniformLoads' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUniformLoads.UniformLoad_loadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTemperatureDTNull() As Boolean
            Return Me.IsNull(Me.tableUniformLoads.TemperatureDTColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTemperatureDTNull()
            Me(Me.tableUniformLoads.TemperatureDTColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTemperatureGradientNull() As Boolean
            Return Me.IsNull(Me.tableUniformLoads.TemperatureGradientColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTemperatureGradientNull()
            Me(Me.tableUniformLoads.TemperatureGradientColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTrapezoidalLoad_loadDirectionNull() As Boolean
            Return Me.IsNull(Me.tableUniformLoads.TrapezoidalLoad_loadDirectionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTrapezoidalLoad_loadDirectionNull()
            Me(Me.tableUniformLoads.TrapezoidalLoad_loadDirectionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTrapezoidalLoad_loadTypeNull() As Boolean
            Return Me.IsNull(Me.tableUniformLoads.TrapezoidalLoad_loadTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTrapezoidalLoad_loadTypeNull()
            Me(Me.tableUniformLoads.TrapezoidalLoad_loadTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTrapezoidalLoad_distanceStartNull() As Boolean
            Return Me.IsNull(Me.tableUniformLoads.TrapezoidalLoad_distanceStartColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTrapezoidalLoad_distanceStartNull()
            Me(Me.tableUniformLoads.TrapezoidalLoad_distanceStartColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTrapezoidalLoad_distanceEndNull() As Boolean
            Return Me.IsNull(Me.tableUniformLoads.TrapezoidalLoad_distanceEndColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTrapezoidalLoad_distanceEndNull()
            Me(Me.tableUniformLoads.TrapezoidalLoad_distanceEndColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTrapezoidalLoad_loadStartingNull() As Boolean
            Return Me.IsNull(Me.tableUniformLoads.TrapezoidalLoad_loadStartingColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTrapezoidalLoad_loadStartingNull()
            Me(Me.tableUniformLoads.TrapezoidalLoad_loadStartingColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTrapezoidalLoad_loadEndingNull() As Boolean
            Return Me.IsNull(Me.tableUniformLoads.TrapezoidalLoad_loadEndingColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTrapezoidalLoad_loadEndingNull()
            Me(Me.tableUniformLoads.TrapezoidalLoad_loadEndingColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsUniformLoad_loadTypeNull() As Boolean
            Return Me.IsNull(Me.tableUniformLoads.UniformLoad_loadTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetUniformLoad_loadTypeNull()
            Me(Me.tableUniformLoads.UniformLoad_loadTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsUniformLoad_loadDirectionNull() As Boolean
            Return Me.IsNull(Me.tableUniformLoads.UniformLoad_loadDirectionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetUniformLoad_loadDirectionNull()
            Me(Me.tableUniformLoads.UniformLoad_loadDirectionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsUniformLoad_loadNull() As Boolean
            Return Me.IsNull(Me.tableUniformLoads.UniformLoad_loadColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetUniformLoad_loadNull()
            Me(Me.tableUniformLoads.UniformLoad_loadColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class FrameElementRow
        Inherits Global.System.Data.DataRow
        
        Private tableFrameElement As FrameElementDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFrameElement = CType(Me.Table,FrameElementDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ID() As String
            Get
                Return CType(Me(Me.tableFrameElement.IDColumn),String)
            End Get
            Set
                Me(Me.tableFrameElement.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property StartingNodeID() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.StartingNodeIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StartingNodeID' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.StartingNodeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property EndingNodeID() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.EndingNodeIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndingNodeID' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.EndingNodeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Material() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.MaterialColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Material' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.MaterialColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Section() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.SectionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Section' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.SectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property EndLengthOffsetStart() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.EndLengthOffsetStartColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndLengthOffsetStart' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.EndLengthOffsetStartColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property EndLengthOffsetEnd() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.EndLengthOffsetEndColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndLengthOffsetEnd' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.EndLengthOffsetEndColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property SectionPlacement() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.SectionPlacementColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SectionPlacement' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.SectionPlacementColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ConsiderConnectionWithNodesAlongElementLength() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.ConsiderConnectionWithNodesAlongElementLengthColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ConsiderConnectionWithNodesAlongElementLength' in table 'Fram"& _ 
                            "eElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.ConsiderConnectionWithNodesAlongElementLengthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property StartTx() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.StartTxColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StartTx' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.StartTxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property StartTy() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.StartTyColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StartTy' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.StartTyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property StartRz() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.StartRzColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StartRz' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.StartRzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property StartKx() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.StartKxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StartKx' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.StartKxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property StartKy() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.StartKyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StartKy' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.StartKyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property StartKz() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.StartKzColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StartKz' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.StartKzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property EndTx() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.EndTxColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndTx' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.EndTxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property EndTy() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.EndTyColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndTy' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.EndTyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property EndRz() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.EndRzColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndRz' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.EndRzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property EndKx() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameElement.EndKxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndKx' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameElement.EndKxColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
