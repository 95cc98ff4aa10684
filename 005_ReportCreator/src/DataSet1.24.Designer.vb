Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class NodalLoadsRow
        Inherits Global.System.Data.DataRow
        
        Private tableNodalLoads As NodalLoadsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableNodalLoads = CType(Me.Table,NodalLoadsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NodeID() As String
            Get
                Return CType(Me(Me.tableNodalLoads.NodeIDColumn),String)
            End Get
            Set
                Me(Me.tableNodalLoads.NodeIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AnalysisCase() As String
            Get
                Return CType(Me(Me.tableNodalLoads.AnalysisCaseColumn),String)
            End Get
            Set
                Me(Me.tableNodalLoads.AnalysisCaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Px() As String
            Get
                Try 
                    Return CType(Me(Me.tableNodalLoads.PxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Px' in table 'NodalLoads' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNodalLoads.PxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Py() As String
            Get
                Try 
                    Return CType(Me(Me.tableNodalLoads.PyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Py' in table 'NodalLoads' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNodalLoads.PyColumn) = value
            End Set
        End Property
        
    End Class 'NodalLoadsRow
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class LoadCombinationRow
        Inherits Global.System.Data.DataRow
        
        Private tableLoadCombination As LoadCombinationDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableLoadCombination = CType(Me.Table,LoadCombinationDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableLoadCombination.NameColumn),String)
            End Get
            Set
                Me(Me.tableLoadCombination.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Type() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableLoadCombination.TypeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'LoadCombination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLoadCombination.TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property index() As Integer
            Get
                Return CType(Me(Me.tableLoadCombination.indexColumn),Integer)
            End Get
            Set
                Me(Me.tableLoadCombination.indexColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CaseOrComboName() As String
            Get
                Try 
                    Return CType(Me(Me.tableLoadCombination.CaseOrComboNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CaseOrComboName' in table 'LoadCombination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLoadCombination.CaseOrComboNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property factor() As String
            Get
                Try 
                    Return CType(Me(Me.tableLoadCombination.factorColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'factor' in table 'LoadCombination' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLoadCombination.factorColumn) = value
            End Set
        End Property
        
        '''<summary>
        '''Gets a value indicating whether the column 'Type' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableLoadCombination.TypeColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'Type' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            Me(Me.tableLoadCombination.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'CaseOrComboName' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCaseOrComboNameNull() As Boolean
            Return Me.IsNull(Me.tableLoadCombination.CaseOrComboNameColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'CaseOrComboName' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCaseOrComboNameNull()
            Me(Me.tableLoadCombination.CaseOrComboNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'factor' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsfactorNull() As Boolean
            Return Me.IsNull(Me.tableLoadCombination.factorColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'factor' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetfactorNull()
            Me(Me.tableLoadCombination.factorColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class NodeRow
        Inherits Global.System.Data.DataRow
        
        Private tableNode As NodeDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableNode = CType(Me.Table,NodeDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ID() As String
            Get
                Return CType(Me(Me.tableNode.IDColumn),String)
            End Get
            Set
                Me(Me.tableNode.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property x() As String
            Get
                Try 
                    Return CType(Me(Me.tableNode.xColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'x' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.xColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property y() As String
            Get
                Try 
                    Return CType(Me(Me.tableNode.yColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'y' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.yColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property supportTx() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableNode.supportTxColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'supportTx' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.supportTxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property supportTy() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableNode.supportTyColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'supportTy' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.supportTyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property supportRz() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableNode.supportRzColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'supportRz' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.supportRzColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property springTx() As String
            Get
                Try 
                    Return CType(Me(Me.tableNode.springTxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'springTx' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.springTxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property springTy() As String
            Get
                Try 
                    Return CType(Me(Me.tableNode.springTyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'springTy' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.springTyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property springRz() As String
            Get
                Try 
                    Return CType(Me(Me.tableNode.springRzColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'springRz' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.springRzColumn) = value
            End Set
        End Property
        
        '''<summary>
        '''Gets a value indicating whether the column 'x' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsxNull() As Boolean
            Return Me.IsNull(Me.tableNode.xColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'x' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetxNull()
            Me(Me.tableNode.xColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'y' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsyNull() As Boolean
            Return Me.IsNull(Me.tableNode.yColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'y' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetyNull()
            Me(Me.tableNode.yColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'supportTx' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IssupportTxNull() As Boolean
            Return Me.IsNull(Me.tableNode.supportTxColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'supportTx' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetsupportTxNull()
            Me(Me.tableNode.supportTxColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'supportTy' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IssupportTyNull() As Boolean
            Return Me.IsNull(Me.tableNode.supportTyColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'supportTy' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetsupportTyNull()
            Me(Me.tableNode.supportTyColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'supportRz' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IssupportRzNull() As Boolean
            Return Me.IsNull(Me.tableNode.supportRzColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'supportRz' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetsupportRzNull()
            Me(Me.tableNode.supportRzColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'springTx' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsspringTxNull() As Boolean
            Return Me.IsNull(Me.tableNode.springTxColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'springTx' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetspringTxNull()
            Me(Me.tableNode.springTxColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'springTy' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsspringTyNull() As Boolean
            Return Me.IsNull(Me.tableNode.springTyColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'springTy' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetspringTyNull()
            Me(Me.tableNode.springTyColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'springRz' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsspringRzNull() As Boolean
            Return Me.IsNull(Me.tableNode.springRzColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'springRz' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetspringRzNull()
            Me(Me.tableNode.springRzColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TimeHistoryFunctionTriangularRow
        Inherits Global.System.Data.DataRow
        
        Private tableTimeHistoryFunctionTriangular As TimeHistoryFunctionTriangularDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTimeHistoryFunctionTriangular = CType(Me.Table,TimeHistoryFunctionTriangularDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableTimeHistoryFunctionTriangular.NameColumn),String)
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionTriangular.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Amplitude() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionTriangular.AmplitudeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Amplitude' in table 'TimeHistoryFunctionTriangular' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionTriangular.AmplitudeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Period() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionTriangular.PeriodColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Period' in table 'TimeHistoryFunctionTriangular' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionTriangular.PeriodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NumberOfCycles() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionTriangular.NumberOfCyclesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NumberOfCycles' in table 'TimeHistoryFunctionTriangular' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionTriangular.NumberOfCyclesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FunctionImage() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionTriangular.FunctionImageColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FunctionImage' in table 'TimeHistoryFunctionTriangular' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionTriangular.FunctionImageColumn) = value
            End Set
        End Property
        
        '''<summary>
        '''Gets a value indicating whether the column 'Amplitude' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAmplitudeNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionTriangular.AmplitudeColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'Amplitude' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAmplitudeNull()
            Me(Me.tableTimeHistoryFunctionTriangular.AmplitudeColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'Period' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPeriodNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionTriangular.PeriodColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'Period' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPeriodNull()
            Me(Me.tableTimeHistoryFunctionTriangular.PeriodColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'NumberOfCycles' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNumberOfCyclesNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionTriangular.NumberOfCyclesColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'NumberOfCycles' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNumberOfCyclesNull()
            Me(Me.tableTimeHistoryFunctionTriangular.NumberOfCyclesColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'FunctionImage' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFunctionImageNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionTriangular.FunctionImageColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'FunctionImage' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFunctionImageNull()
            Me(Me.tableTimeHistoryFunctionTriangular.FunctionImageColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TimeHistoryFunctionOtherRow
        Inherits Global.System.Data.DataRow
        
        Private tableTimeHistoryFunctionOther As TimeHistoryFunctionOtherDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTimeHistoryFunctionOther = CType(Me.Table,TimeHistoryFunctionOtherDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableTimeHistoryFunctionOther.NameColumn),String)
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionOther.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property index() As Integer
            Get
                Return CType(Me(Me.tableTimeHistoryFunctionOther.indexColumn),Integer)
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionOther.indexColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property t() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionOther.tColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 't' in table 'TimeHistoryFunctionOther' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionOther.tColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property a() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionOther.aColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'a' in table 'TimeHistoryFunctionOther' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionOther.aColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FunctionImage() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionOther.FunctionImageColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FunctionImage' in table 'TimeHistoryFunctionOther' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionOther.FunctionImageColumn) = value
            End Set
        End Property
        
        '''<summary>
        '''Gets a value indicating whether the column 't' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IstNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionOther.tColumn)
        End Function
        
        '''<summary>
        '''Sets the column 't' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SettNull()
            Me(Me.tableTimeHistoryFunctionOther.tColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'a' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsaNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionOther.aColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'a' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetaNull()
            Me(Me.tableTimeHistoryFunctionOther.aColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'FunctionImage' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFunctionImageNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionOther.FunctionImageColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'FunctionImage' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFunctionImageNull()
            Me(Me.tableTimeHistoryFunctionOther.FunctionImageColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    Partial Public Class TimeHistoryFunctionSawToothRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Period() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionSawTooth.PeriodColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Period' in table 'TimeHistoryFunctionSawTooth' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionSawTooth.PeriodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NumberOfCycles() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionSawTooth.NumberOfCyclesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NumberOfCycles' in table 'TimeHistoryFunctionSawTooth' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionSawTooth.NumberOfCyclesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FunctionImage() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionSawTooth.FunctionImageColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FunctionImage' in table 'TimeHistoryFunctionSawTooth' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionSawTooth.FunctionImageColumn) = value
            End Set
        End Property
        
        '''<summary>
        '''Gets a value indicating whether the column 'RampTime' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRampTimeNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionSawTooth.RampTimeColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'RampTime' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRampTimeNull()
            Me(Me.tableTimeHistoryFunctionSawTooth.RampTimeColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'Amplitude' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAmplitudeNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionSawTooth.AmplitudeColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'Amplitude' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAmplitudeNull()
            Me(Me.tableTimeHistoryFunctionSawTooth.AmplitudeColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'Period' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPeriodNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionSawTooth.PeriodColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'Period' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPeriodNull()
            Me(Me.tableTimeHistoryFunctionSawTooth.PeriodColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'NumberOfCycles' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNumberOfCyclesNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionSawTooth.NumberOfCyclesColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'NumberOfCycles' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNumberOfCyclesNull()
            Me(Me.tableTimeHistoryFunctionSawTooth.NumberOfCyclesColumn) = Global.System.Convert.DBNull
        End Sub
        
        '''<summary>
        '''Gets a value indicating whether the column 'FunctionImage' contains a null value.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFunctionImageNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionSawTooth.FunctionImageColumn)
        End Function
        
        '''<summary>
        '''Sets the column 'FunctionImage' to null.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFunctionImageNull()
            Me(Me.tableTimeHistoryFunctionSawTooth.FunctionImageColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
End Class
