Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ProjectInformationRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ModelName() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInformation.ModelNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ModelName' in table 'ProjectInformation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInformation.ModelNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ModelDescription() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInformation.ModelDescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ModelDescription' in table 'ProjectInformation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInformation.ModelDescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RevisionNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInformation.RevisionNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RevisionNumber' in table 'ProjectInformation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInformation.RevisionNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IssueNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tableProjectInformation.IssueNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IssueNumber' in table 'ProjectInformation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableProjectInformation.IssueNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsClientNameNull() As Boolean
            Return Me.IsNull(Me.tableProjectInformation.ClientNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetClientNameNull()
            Me(Me.tableProjectInformation.ClientNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsProjectNameNull() As Boolean
            Return Me.IsNull(Me.tableProjectInformation.ProjectNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetProjectNameNull()
            Me(Me.tableProjectInformation.ProjectNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsProjectNumberNull() As Boolean
            Return Me.IsNull(Me.tableProjectInformation.ProjectNumberColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetProjectNumberNull()
            Me(Me.tableProjectInformation.ProjectNumberColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Is_DateNull() As Boolean
            Return Me.IsNull(Me.tableProjectInformation._DateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Set_DateNull()
            Me(Me.tableProjectInformation._DateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCompanyNameNull() As Boolean
            Return Me.IsNull(Me.tableProjectInformation.CompanyNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCompanyNameNull()
            Me(Me.tableProjectInformation.CompanyNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEngineerNull() As Boolean
            Return Me.IsNull(Me.tableProjectInformation.EngineerColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEngineerNull()
            Me(Me.tableProjectInformation.EngineerColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCheckerNull() As Boolean
            Return Me.IsNull(Me.tableProjectInformation.CheckerColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCheckerNull()
            Me(Me.tableProjectInformation.CheckerColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSupervisorNull() As Boolean
            Return Me.IsNull(Me.tableProjectInformation.SupervisorColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSupervisorNull()
            Me(Me.tableProjectInformation.SupervisorColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsModelNameNull() As Boolean
            Return Me.IsNull(Me.tableProjectInformation.ModelNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetModelNameNull()
            Me(Me.tableProjectInformation.ModelNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsModelDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableProjectInformation.ModelDescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetModelDescriptionNull()
            Me(Me.tableProjectInformation.ModelDescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRevisionNumberNull() As Boolean
            Return Me.IsNull(Me.tableProjectInformation.RevisionNumberColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRevisionNumberNull()
            Me(Me.tableProjectInformation.RevisionNumberColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIssueNumberNull() As Boolean
            Return Me.IsNull(Me.tableProjectInformation.IssueNumberColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIssueNumberNull()
            Me(Me.tableProjectInformation.IssueNumberColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class LinearStatic_caseRow
        Inherits Global.System.Data.DataRow
        
        Private tableLinearStatic_case As LinearStatic_caseDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableLinearStatic_case = CType(Me.Table,LinearStatic_caseDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableLinearStatic_case.NameColumn),String)
            End Get
            Set
                Me(Me.tableLinearStatic_case.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IncludeSelfWeight() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableLinearStatic_case.IncludeSelfWeightColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IncludeSelfWeight' in table 'LinearStatic_case' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableLinearStatic_case.IncludeSelfWeightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SelfWeightFactor() As String
            Get
                Try 
                    Return CType(Me(Me.tableLinearStatic_case.SelfWeightFactorColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SelfWeightFactor' in table 'LinearStatic_case' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableLinearStatic_case.SelfWeightFactorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIncludeSelfWeightNull() As Boolean
            Return Me.IsNull(Me.tableLinearStatic_case.IncludeSelfWeightColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIncludeSelfWeightNull()
            Me(Me.tableLinearStatic_case.IncludeSelfWeightColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSelfWeightFactorNull() As Boolean
            Return Me.IsNull(Me.tableLinearStatic_case.SelfWeightFactorColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSelfWeightFactorNull()
            Me(Me.tableLinearStatic_case.SelfWeightFactorColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class NonLinearStatic_caseRow
        Inherits Global.System.Data.DataRow
        
        Private tableNonLinearStatic_case As NonLinearStatic_caseDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableNonLinearStatic_case = CType(Me.Table,NonLinearStatic_caseDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableNonLinearStatic_case.NameColumn),String)
            End Get
            Set
                Me(Me.tableNonLinearStatic_case.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property maxStep() As String
            Get
                Try 
                    Return CType(Me(Me.tableNonLinearStatic_case.maxStepColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'maxStep' in table 'NonLinearStatic_case' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNonLinearStatic_case.maxStepColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LoadsApplied() As String
            Get
                Try 
                    Return CType(Me(Me.tableNonLinearStatic_case.LoadsAppliedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LoadsApplied' in table 'NonLinearStatic_case' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableNonLinearStatic_case.LoadsAppliedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmaxStepNull() As Boolean
            Return Me.IsNull(Me.tableNonLinearStatic_case.maxStepColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmaxStepNull()
            Me(Me.tableNonLinearStatic_case.maxStepColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLoadsAppliedNull() As Boolean
            Return Me.IsNull(Me.tableNonLinearStatic_case.LoadsAppliedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLoadsAppliedNull()
            Me(Me.tableNonLinearStatic_case.LoadsAppliedColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class ResponseSpectrum_caseRow
        Inherits Global.System.Data.DataRow
        
        Private tableResponseSpectrum_case As ResponseSpectrum_caseDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableResponseSpectrum_case = CType(Me.Table,ResponseSpectrum_caseDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableResponseSpectrum_case.NameColumn),String)
            End Get
            Set
                Me(Me.tableResponseSpectrum_case.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Direction() As String
            Get
                Try 
                    Return CType(Me(Me.tableResponseSpectrum_case.DirectionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Direction' in table 'ResponseSpectrum_case' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResponseSpectrum_case.DirectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ModalCombination() As String
            Get
                Try 
                    Return CType(Me(Me.tableResponseSpectrum_case.ModalCombinationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ModalCombination' in table 'ResponseSpectrum_case' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableResponseSpectrum_case.ModalCombinationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ResponseSpectrumFunction() As String
            Get
                Try 
                    Return CType(Me(Me.tableResponseSpectrum_case.ResponseSpectrumFunctionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResponseSpectrumFunction' in table 'ResponseSpectrum_case"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResponseSpectrum_case.ResponseSpectrumFunctionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDirectionNull() As Boolean
            Return Me.IsNull(Me.tableResponseSpectrum_case.DirectionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDirectionNull()
            Me(Me.tableResponseSpectrum_case.DirectionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsModalCombinationNull() As Boolean
            Return Me.IsNull(Me.tableResponseSpectrum_case.ModalCombinationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetModalCombinationNull()
            Me(Me.tableResponseSpectrum_case.ModalCombinationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsResponseSpectrumFunctionNull() As Boolean
            Return Me.IsNull(Me.tableResponseSpectrum_case.ResponseSpectrumFunctionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetResponseSpectrumFunctionNull()
            Me(Me.tableResponseSpectrum_case.ResponseSpectrumFunctionColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TimeHistory_caseRow
        Inherits Global.System.Data.DataRow
        
        Private tableTimeHistory_case As TimeHistory_caseDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTimeHistory_case = CType(Me.Table,TimeHistory_caseDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableTimeHistory_case.NameColumn),String)
            End Get
            Set
                Me(Me.tableTimeHistory_case.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Direction() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistory_case.DirectionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Direction' in table 'TimeHistory_case' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistory_case.DirectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ModalCombination() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistory_case.ModalCombinationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ModalCombination' in table 'TimeHistory_case' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistory_case.ModalCombinationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TimeHistoryFunction() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistory_case.TimeHistoryFunctionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TimeHistoryFunction' in table 'TimeHistory_case' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistory_case.TimeHistoryFunctionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property steps() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistory_case.stepsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'steps' in table 'TimeHistory_case' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistory_case.stepsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property dt() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistory_case.dtColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dt' in table 'TimeHistory_case' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistory_case.dtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDirectionNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistory_case.DirectionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDirectionNull()
            Me(Me.tableTimeHistory_case.DirectionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsModalCombinationNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistory_case.ModalCombinationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetModalCombinationNull()
            Me(Me.tableTimeHistory_case.ModalCombinationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTimeHistoryFunctionNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistory_case.TimeHistoryFunctionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTimeHistoryFunctionNull()
            Me(Me.tableTimeHistory_case.TimeHistoryFunctionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsstepsNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistory_case.stepsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetstepsNull()
            Me(Me.tableTimeHistory_case.stepsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsdtNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistory_case.dtColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetdtNull()
            Me(Me.tableTimeHistory_case.dtColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class ResponseSpectrumFunctionStandardRow
        Inherits Global.System.Data.DataRow
        
        Private tableResponseSpectrumFunctionStandard As ResponseSpectrumFunctionStandardDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableResponseSpectrumFunctionStandard = CType(Me.Table,ResponseSpectrumFunctionStandardDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableResponseSpectrumFunctionStandard.NameColumn),String)
            End Get
            Set
                Me(Me.tableResponseSpectrumFunctionStandard.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AccelerationPoint1() As String
            Get
                Try 
                    Return CType(Me(Me.tableResponseSpectrumFunctionStandard.AccelerationPoint1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccelerationPoint1' in table 'ResponseSpectrumFunctionSt"& _ 
                            "andard' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResponseSpectrumFunctionStandard.AccelerationPoint1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PeriodPlateauStart() As String
            Get
                Try 
                    Return CType(Me(Me.tableResponseSpectrumFunctionStandard.PeriodPlateauStartColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PeriodPlateauStart' in table 'ResponseSpectrumFunctionSta"& _ 
                            "ndard' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResponseSpectrumFunctionStandard.PeriodPlateauStartColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PeriodPlateauEnd() As String
            Get
                Try 
                    Return CType(Me(Me.tableResponseSpectrumFunctionStandard.PeriodPlateauEndColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PeriodPlateauEnd' in table 'ResponseSpectrumFunctionStand"& _ 
                            "ard' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResponseSpectrumFunctionStandard.PeriodPlateauEndColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AccelerationPlateau() As String
            Get
                Try 
                    Return CType(Me(Me.tableResponseSpectrumFunctionStandard.AccelerationPlateauColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccelerationPlateau' in table 'ResponseSpectrumFunctionSta"& _ 
                            "ndard' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResponseSpectrumFunctionStandard.AccelerationPlateauColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PeriodEnd() As String
            Get
                Try 
                    Return CType(Me(Me.tableResponseSpectrumFunctionStandard.PeriodEndColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PeriodEnd' in table 'ResponseSpectrumFunctionStandard' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResponseSpectrumFunctionStandard.PeriodEndColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AccelerationEnd() As String
            Get
                Try 
                    Return CType(Me(Me.tableResponseSpectrumFunctionStandard.AccelerationEndColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AccelerationEnd' in table 'ResponseSpectrumFunctionStandard"& _ 
                            "' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResponseSpectrumFunctionStandard.AccelerationEndColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
