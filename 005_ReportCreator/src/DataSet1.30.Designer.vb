Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TotalReactionsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property maxFy() As String
            Get
                Try 
                    Return CType(Me(Me.tableTotalReactions.maxFyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxFy' in table 'TotalReactions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTotalReactions.maxFyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property maxMz() As String
            Get
                Try 
                    Return CType(Me(Me.tableTotalReactions.maxMzColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxMz' in table 'TotalReactions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTotalReactions.maxMzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IshasStepsNull() As Boolean
            Return Me.IsNull(Me.tableTotalReactions.hasStepsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SethasStepsNull()
            Me(Me.tableTotalReactions.hasStepsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IshasMinMaxNull() As Boolean
            Return Me.IsNull(Me.tableTotalReactions.hasMinMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SethasMinMaxNull()
            Me(Me.tableTotalReactions.hasMinMaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsisComboNull() As Boolean
            Return Me.IsNull(Me.tableTotalReactions.isComboColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetisComboNull()
            Me(Me.tableTotalReactions.isComboColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsminFxNull() As Boolean
            Return Me.IsNull(Me.tableTotalReactions.minFxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetminFxNull()
            Me(Me.tableTotalReactions.minFxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsminFyNull() As Boolean
            Return Me.IsNull(Me.tableTotalReactions.minFyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetminFyNull()
            Me(Me.tableTotalReactions.minFyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsminMzNull() As Boolean
            Return Me.IsNull(Me.tableTotalReactions.minMzColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetminMzNull()
            Me(Me.tableTotalReactions.minMzColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmaxFxNull() As Boolean
            Return Me.IsNull(Me.tableTotalReactions.maxFxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmaxFxNull()
            Me(Me.tableTotalReactions.maxFxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmaxFyNull() As Boolean
            Return Me.IsNull(Me.tableTotalReactions.maxFyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmaxFyNull()
            Me(Me.tableTotalReactions.maxFyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmaxMzNull() As Boolean
            Return Me.IsNull(Me.tableTotalReactions.maxMzColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmaxMzNull()
            Me(Me.tableTotalReactions.maxMzColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class NodeDisplacementsRow
        Inherits Global.System.Data.DataRow
        
        Private tableNodeDisplacements As NodeDisplacementsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableNodeDisplacements = CType(Me.Table,NodeDisplacementsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Load() As String
            Get
                Return CType(Me(Me.tableNodeDisplacements.LoadColumn),String)
            End Get
            Set
                Me(Me.tableNodeDisplacements.LoadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property _step() As Integer
            Get
                Return CType(Me(Me.tableNodeDisplacements.stepColumn),Integer)
            End Get
            Set
                Me(Me.tableNodeDisplacements.stepColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Node() As String
            Get
                Return CType(Me(Me.tableNodeDisplacements.NodeColumn),String)
            End Get
            Set
                Me(Me.tableNodeDisplacements.NodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property hasSteps() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableNodeDisplacements.hasStepsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'hasSteps' in table 'NodeDisplacements' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNodeDisplacements.hasStepsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property hasMinMax() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableNodeDisplacements.hasMinMaxColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'hasMinMax' in table 'NodeDisplacements' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNodeDisplacements.hasMinMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property isCombo() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableNodeDisplacements.isComboColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'isCombo' in table 'NodeDisplacements' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNodeDisplacements.isComboColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property mindx() As String
            Get
                Try 
                    Return CType(Me(Me.tableNodeDisplacements.mindxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'mindx' in table 'NodeDisplacements' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNodeDisplacements.mindxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property mindy() As String
            Get
                Try 
                    Return CType(Me(Me.tableNodeDisplacements.mindyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'mindy' in table 'NodeDisplacements' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNodeDisplacements.mindyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property minrz() As String
            Get
                Try 
                    Return CType(Me(Me.tableNodeDisplacements.minrzColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'minrz' in table 'NodeDisplacements' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNodeDisplacements.minrzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property maxdx() As String
            Get
                Try 
                    Return CType(Me(Me.tableNodeDisplacements.maxdxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxdx' in table 'NodeDisplacements' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNodeDisplacements.maxdxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property maxdy() As String
            Get
                Try 
                    Return CType(Me(Me.tableNodeDisplacements.maxdyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxdy' in table 'NodeDisplacements' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNodeDisplacements.maxdyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property maxrz() As String
            Get
                Try 
                    Return CType(Me(Me.tableNodeDisplacements.maxrzColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxrz' in table 'NodeDisplacements' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNodeDisplacements.maxrzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IshasStepsNull() As Boolean
            Return Me.IsNull(Me.tableNodeDisplacements.hasStepsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SethasStepsNull()
            Me(Me.tableNodeDisplacements.hasStepsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IshasMinMaxNull() As Boolean
            Return Me.IsNull(Me.tableNodeDisplacements.hasMinMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SethasMinMaxNull()
            Me(Me.tableNodeDisplacements.hasMinMaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsisComboNull() As Boolean
            Return Me.IsNull(Me.tableNodeDisplacements.isComboColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetisComboNull()
            Me(Me.tableNodeDisplacements.isComboColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmindxNull() As Boolean
            Return Me.IsNull(Me.tableNodeDisplacements.mindxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmindxNull()
            Me(Me.tableNodeDisplacements.mindxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmindyNull() As Boolean
            Return Me.IsNull(Me.tableNodeDisplacements.mindyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmindyNull()
            Me(Me.tableNodeDisplacements.mindyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsminrzNull() As Boolean
            Return Me.IsNull(Me.tableNodeDisplacements.minrzColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetminrzNull()
            Me(Me.tableNodeDisplacements.minrzColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmaxdxNull() As Boolean
            Return Me.IsNull(Me.tableNodeDisplacements.maxdxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmaxdxNull()
            Me(Me.tableNodeDisplacements.maxdxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmaxdyNull() As Boolean
            Return Me.IsNull(Me.tableNodeDisplacements.maxdyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmaxdyNull()
            Me(Me.tableNodeDisplacements.maxdyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmaxrzNull() As Boolean
            Return Me.IsNull(Me.tableNodeDisplacements.maxrzColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmaxrzNull()
            Me(Me.tableNodeDisplacements.maxrzColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class FrameForcesDeformationsRow
        Inherits Global.System.Data.DataRow
        
        Private tableFrameForcesDeformations As FrameForcesDeformationsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFrameForcesDeformations = CType(Me.Table,FrameForcesDeformationsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Load() As String
            Get
                Return CType(Me(Me.tableFrameForcesDeformations.LoadColumn),String)
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.LoadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property _step() As Integer
            Get
                Return CType(Me(Me.tableFrameForcesDeformations.stepColumn),Integer)
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.stepColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Frame() As String
            Get
                Return CType(Me(Me.tableFrameForcesDeformations.FrameColumn),String)
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.FrameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Location() As String
            Get
                Return CType(Me(Me.tableFrameForcesDeformations.LocationColumn),String)
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.LocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property hasSteps() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFrameForcesDeformations.hasStepsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'hasSteps' in table 'FrameForcesDeformations' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.hasStepsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property hasMinMax() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFrameForcesDeformations.hasMinMaxColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'hasMinMax' in table 'FrameForcesDeformations' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.hasMinMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property isCombo() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFrameForcesDeformations.isComboColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'isCombo' in table 'FrameForcesDeformations' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.isComboColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property minN() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameForcesDeformations.minNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'minN' in table 'FrameForcesDeformations' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.minNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property minV() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameForcesDeformations.minVColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'minV' in table 'FrameForcesDeformations' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.minVColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property minM() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameForcesDeformations.minMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'minM' in table 'FrameForcesDeformations' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.minMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property maxN() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameForcesDeformations.maxNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxN' in table 'FrameForcesDeformations' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.maxNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property maxV() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameForcesDeformations.maxVColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxV' in table 'FrameForcesDeformations' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.maxVColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property maxM() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameForcesDeformations.maxMColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxM' in table 'FrameForcesDeformations' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.maxMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property minux() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameForcesDeformations.minuxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'minux' in table 'FrameForcesDeformations' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.minuxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property minuy() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameForcesDeformations.minuyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'minuy' in table 'FrameForcesDeformations' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.minuyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property minrz() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameForcesDeformations.minrzColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'minrz' in table 'FrameForcesDeformations' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.minrzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property maxux() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameForcesDeformations.maxuxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxux' in table 'FrameForcesDeformations' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.maxuxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property maxuy() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameForcesDeformations.maxuyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxuy' in table 'FrameForcesDeformations' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.maxuyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property maxrz() As String
            Get
                Try 
                    Return CType(Me(Me.tableFrameForcesDeformations.maxrzColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxrz' in table 'FrameForcesDeformations' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFrameForcesDeformations.maxrzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IshasStepsNull() As Boolean
            Return Me.IsNull(Me.tableFrameForcesDeformations.hasStepsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SethasStepsNull()
            Me(Me.tableFrameForcesDeformations.hasStepsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IshasMinMaxNull() As Boolean
            Return Me.IsNull(Me.tableFrameForcesDeformations.hasMinMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SethasMinMaxNull()
            Me(Me.tableFrameForcesDeformations.hasMinMaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsisComboNull() As Boolean
            Return Me.IsNull(Me.tableFrameForcesDeformations.isComboColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetisComboNull()
            Me(Me.tableFrameForcesDeformations.isComboColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsminNNull() As Boolean
            Return Me.IsNull(Me.tableFrameForcesDeformations.minNColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetminNNull()
            Me(Me.tableFrameForcesDeformations.minNColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsminVNull() As Boolean
            Return Me.IsNull(Me.tableFrameForcesDeformations.minVColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetminVNull()
            Me(Me.tableFrameForcesDeformations.minVColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsminMNull() As Boolean
            Return Me.IsNull(Me.tableFrameForcesDeformations.minMColumn)
        End Function
        
    End Class
    
End Class
