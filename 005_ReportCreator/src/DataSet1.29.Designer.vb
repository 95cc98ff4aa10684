Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class FrameElementRow
        Inherits Global.System.Data.DataRow

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property EndKy() As String
            Get
                Try
                    Return CType(Me(Me.tableFrameElement.EndKyColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndKy' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableFrameElement.EndKyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property EndKz() As String
            Get
                Try
                    Return CType(Me(Me.tableFrameElement.EndKzColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndKz' in table 'FrameElement' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableFrameElement.EndKzColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsStartingNodeIDNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.StartingNodeIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetStartingNodeIDNull()
            Me(Me.tableFrameElement.StartingNodeIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsEndingNodeIDNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.EndingNodeIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetEndingNodeIDNull()
            Me(Me.tableFrameElement.EndingNodeIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsMaterialNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.MaterialColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetMaterialNull()
            Me(Me.tableFrameElement.MaterialColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsSectionNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.SectionColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetSectionNull()
            Me(Me.tableFrameElement.SectionColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsEndLengthOffsetStartNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.EndLengthOffsetStartColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetEndLengthOffsetStartNull()
            Me(Me.tableFrameElement.EndLengthOffsetStartColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsEndLengthOffsetEndNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.EndLengthOffsetEndColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetEndLengthOffsetEndNull()
            Me(Me.tableFrameElement.EndLengthOffsetEndColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsSectionPlacementNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.SectionPlacementColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetSectionPlacementNull()
            Me(Me.tableFrameElement.SectionPlacementColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsConsiderConnectionWithNodesAlongElementLengthNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.ConsiderConnectionWithNodesAlongElementLengthColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetConsiderConnectionWithNodesAlongElementLengthNull()
            Me(Me.tableFrameElement.ConsiderConnectionWithNodesAlongElementLengthColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsStartTxNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.StartTxColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetStartTxNull()
            Me(Me.tableFrameElement.StartTxColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsStartTyNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.StartTyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetStartTyNull()
            Me(Me.tableFrameElement.StartTyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsStartRzNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.StartRzColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetStartRzNull()
            Me(Me.tableFrameElement.StartRzColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsStartKxNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.StartKxColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetStartKxNull()
            Me(Me.tableFrameElement.StartKxColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsStartKyNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.StartKyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetStartKyNull()
            Me(Me.tableFrameElement.StartKyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsStartKzNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.StartKzColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetStartKzNull()
            Me(Me.tableFrameElement.StartKzColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsEndTxNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.EndTxColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetEndTxNull()
            Me(Me.tableFrameElement.EndTxColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsEndTyNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.EndTyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetEndTyNull()
            Me(Me.tableFrameElement.EndTyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsEndRzNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.EndRzColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetEndRzNull()
            Me(Me.tableFrameElement.EndRzColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsEndKxNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.EndKxColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetEndKxNull()
            Me(Me.tableFrameElement.EndKxColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsEndKyNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.EndKyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetEndKyNull()
            Me(Me.tableFrameElement.EndKyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsEndKzNull() As Boolean
            Return Me.IsNull(Me.tableFrameElement.EndKzColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetEndKzNull()
            Me(Me.tableFrameElement.EndKzColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class ModesRow
        Inherits Global.System.Data.DataRow

        Private tableModes As ModesDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableModes = CType(Me.Table, ModesDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property index() As Integer
            Get
                Return CType(Me(Me.tableModes.indexColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableModes.indexColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Image() As Byte()
            Get
                Try
                    Return CType(Me(Me.tableModes.ImageColumn), Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Image' in table 'Modes' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte())
                Me(Me.tableModes.ImageColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property T() As String
            Get
                Try
                    Return CType(Me(Me.tableModes.TColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'T' in table 'Modes' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableModes.TColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property f() As String
            Get
                Try
                    Return CType(Me(Me.tableModes.fColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'f' in table 'Modes' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableModes.fColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsImageNull() As Boolean
            Return Me.IsNull(Me.tableModes.ImageColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetImageNull()
            Me(Me.tableModes.ImageColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTNull() As Boolean
            Return Me.IsNull(Me.tableModes.TColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTNull()
            Me(Me.tableModes.TColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsfNull() As Boolean
            Return Me.IsNull(Me.tableModes.fColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetfNull()
            Me(Me.tableModes.fColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class SupportReactionsRow
        Inherits Global.System.Data.DataRow

        Private tableSupportReactions As SupportReactionsDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSupportReactions = CType(Me.Table, SupportReactionsDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Load() As String
            Get
                Return CType(Me(Me.tableSupportReactions.LoadColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableSupportReactions.LoadColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property _step() As Integer
            Get
                Return CType(Me(Me.tableSupportReactions.stepColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableSupportReactions.stepColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Node() As String
            Get
                Return CType(Me(Me.tableSupportReactions.NodeColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableSupportReactions.NodeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property hasSteps() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableSupportReactions.hasStepsColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'hasSteps' in table 'SupportReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableSupportReactions.hasStepsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property hasMinMax() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableSupportReactions.hasMinMaxColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'hasMinMax' in table 'SupportReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableSupportReactions.hasMinMaxColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property isCombo() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableSupportReactions.isComboColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'isCombo' in table 'SupportReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableSupportReactions.isComboColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property minFx() As String
            Get
                Try
                    Return CType(Me(Me.tableSupportReactions.minFxColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'minFx' in table 'SupportReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableSupportReactions.minFxColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property minFy() As String
            Get
                Try
                    Return CType(Me(Me.tableSupportReactions.minFyColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'minFy' in table 'SupportReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableSupportReactions.minFyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property minMz() As String
            Get
                Try
                    Return CType(Me(Me.tableSupportReactions.minMzColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'minMz' in table 'SupportReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableSupportReactions.minMzColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property maxFx() As String
            Get
                Try
                    Return CType(Me(Me.tableSupportReactions.maxFxColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxFx' in table 'SupportReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableSupportReactions.maxFxColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property maxFy() As String
            Get
                Try
                    Return CType(Me(Me.tableSupportReactions.maxFyColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxFy' in table 'SupportReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableSupportReactions.maxFyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property maxMz() As String
            Get
                Try
                    Return CType(Me(Me.tableSupportReactions.maxMzColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxMz' in table 'SupportReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableSupportReactions.maxMzColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IshasStepsNull() As Boolean
            Return Me.IsNull(Me.tableSupportReactions.hasStepsColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SethasStepsNull()
            Me(Me.tableSupportReactions.hasStepsColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IshasMinMaxNull() As Boolean
            Return Me.IsNull(Me.tableSupportReactions.hasMinMaxColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SethasMinMaxNull()
            Me(Me.tableSupportReactions.hasMinMaxColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsisComboNull() As Boolean
            Return Me.IsNull(Me.tableSupportReactions.isComboColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetisComboNull()
            Me(Me.tableSupportReactions.isComboColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsminFxNull() As Boolean
            Return Me.IsNull(Me.tableSupportReactions.minFxColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetminFxNull()
            Me(Me.tableSupportReactions.minFxColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsminFyNull() As Boolean
            Return Me.IsNull(Me.tableSupportReactions.minFyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetminFyNull()
            Me(Me.tableSupportReactions.minFyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsminMzNull() As Boolean
            Return Me.IsNull(Me.tableSupportReactions.minMzColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetminMzNull()
            Me(Me.tableSupportReactions.minMzColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsmaxFxNull() As Boolean
            Return Me.IsNull(Me.tableSupportReactions.maxFxColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetmaxFxNull()
            Me(Me.tableSupportReactions.maxFxColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsmaxFyNull() As Boolean
            Return Me.IsNull(Me.tableSupportReactions.maxFyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetmaxFyNull()
            Me(Me.tableSupportReactions.maxFyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsmaxMzNull() As Boolean
            Return Me.IsNull(Me.tableSupportReactions.maxMzColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetmaxMzNull()
            Me(Me.tableSupportReactions.maxMzColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class TotalReactionsRow
        Inherits Global.System.Data.DataRow

        Private tableTotalReactions As TotalReactionsDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTotalReactions = CType(Me.Table, TotalReactionsDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Load() As String
            Get
                Return CType(Me(Me.tableTotalReactions.LoadColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableTotalReactions.LoadColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property _step() As Integer
            Get
                Return CType(Me(Me.tableTotalReactions.stepColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableTotalReactions.stepColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property hasSteps() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableTotalReactions.hasStepsColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'hasSteps' in table 'TotalReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableTotalReactions.hasStepsColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property hasMinMax() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableTotalReactions.hasMinMaxColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'hasMinMax' in table 'TotalReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableTotalReactions.hasMinMaxColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property isCombo() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableTotalReactions.isComboColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'isCombo' in table 'TotalReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableTotalReactions.isComboColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property minFx() As String
            Get
                Try
                    Return CType(Me(Me.tableTotalReactions.minFxColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'minFx' in table 'TotalReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableTotalReactions.minFxColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property minFy() As String
            Get
                Try
                    Return CType(Me(Me.tableTotalReactions.minFyColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'minFy' in table 'TotalReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableTotalReactions.minFyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property minMz() As String
            Get
                Try
                    Return CType(Me(Me.tableTotalReactions.minMzColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'minMz' in table 'TotalReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableTotalReactions.minMzColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property maxFx() As String
            Get
                Try
                    Return CType(Me(Me.tableTotalReactions.maxFxColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxFx' in table 'TotalReactions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableTotalReactions.maxFxColumn) = value
            End Set
        End Property

    End Class

End Class
