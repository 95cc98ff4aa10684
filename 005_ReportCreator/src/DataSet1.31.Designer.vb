Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class FrameForcesDeformationsRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetminMNull()
            Me(Me.tableFrameForcesDeformations.minMColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmaxNNull() As Boolean
            Return Me.IsNull(Me.tableFrameForcesDeformations.maxNColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmaxNNull()
            Me(Me.tableFrameForcesDeformations.maxNColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmaxVNull() As Boolean
            Return Me.IsNull(Me.tableFrameForcesDeformations.maxVColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmaxVNull()
            Me(Me.tableFrameForcesDeformations.maxVColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmaxMNull() As Boolean
            Return Me.IsNull(Me.tableFrameForcesDeformations.maxMColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmaxMNull()
            Me(Me.tableFrameForcesDeformations.maxMColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsminuxNull() As Boolean
            Return Me.IsNull(Me.tableFrameForcesDeformations.minuxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetminuxNull()
            Me(Me.tableFrameForcesDeformations.minuxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsminuyNull() As Boolean
            Return Me.IsNull(Me.tableFrameForcesDeformations.minuyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetminuyNull()
            Me(Me.tableFrameForcesDeformations.minuyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsminrzNull() As Boolean
            Return Me.IsNull(Me.tableFrameForcesDeformations.minrzColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetminrzNull()
            Me(Me.tableFrameForcesDeformations.minrzColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmaxuxNull() As Boolean
            Return Me.IsNull(Me.tableFrameForcesDeformations.maxuxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmaxuxNull()
            Me(Me.tableFrameForcesDeformations.maxuxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmaxuyNull() As Boolean
            Return Me.IsNull(Me.tableFrameForcesDeformations.maxuyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmaxuyNull()
            Me(Me.tableFrameForcesDeformations.maxuyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmaxrzNull() As Boolean
            Return Me.IsNull(Me.tableFrameForcesDeformations.maxrzColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmaxrzNull()
            Me(Me.tableFrameForcesDeformations.maxrzColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class ModalResultsRow
        Inherits Global.System.Data.DataRow
        
        Private tableModalResults As ModalResultsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableModalResults = CType(Me.Table,ModalResultsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Mode() As Integer
            Get
                Return CType(Me(Me.tableModalResults.ModeColumn),Integer)
            End Get
            Set
                Me(Me.tableModalResults.ModeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Period() As String
            Get
                Return CType(Me(Me.tableModalResults.PeriodColumn),String)
            End Get
            Set
                Me(Me.tableModalResults.PeriodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Frequency() As String
            Get
                Return CType(Me(Me.tableModalResults.FrequencyColumn),String)
            End Get
            Set
                Me(Me.tableModalResults.FrequencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MassX() As String
            Get
                Return CType(Me(Me.tableModalResults.MassXColumn),String)
            End Get
            Set
                Me(Me.tableModalResults.MassXColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CumMassX() As String
            Get
                Return CType(Me(Me.tableModalResults.CumMassXColumn),String)
            End Get
            Set
                Me(Me.tableModalResults.CumMassXColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RelCumMassX() As String
            Get
                Try 
                    Return CType(Me(Me.tableModalResults.RelCumMassXColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RelCumMassX' in table 'ModalResults' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModalResults.RelCumMassXColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MassY() As String
            Get
                Try 
                    Return CType(Me(Me.tableModalResults.MassYColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MassY' in table 'ModalResults' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModalResults.MassYColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CumMassY() As String
            Get
                Try 
                    Return CType(Me(Me.tableModalResults.CumMassYColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CumMassY' in table 'ModalResults' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModalResults.CumMassYColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RelCumMassY() As String
            Get
                Try 
                    Return CType(Me(Me.tableModalResults.RelCumMassYColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RelCumMassY' in table 'ModalResults' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModalResults.RelCumMassYColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRelCumMassXNull() As Boolean
            Return Me.IsNull(Me.tableModalResults.RelCumMassXColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRelCumMassXNull()
            Me(Me.tableModalResults.RelCumMassXColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMassYNull() As Boolean
            Return Me.IsNull(Me.tableModalResults.MassYColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMassYNull()
            Me(Me.tableModalResults.MassYColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCumMassYNull() As Boolean
            Return Me.IsNull(Me.tableModalResults.CumMassYColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCumMassYNull()
            Me(Me.tableModalResults.CumMassYColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRelCumMassYNull() As Boolean
            Return Me.IsNull(Me.tableModalResults.RelCumMassYColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRelCumMassYNull()
            Me(Me.tableModalResults.RelCumMassYColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class ForceDeformationImagesRow
        Inherits Global.System.Data.DataRow
        
        Private tableForceDeformationImages As ForceDeformationImagesDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableForceDeformationImages = CType(Me.Table,ForceDeformationImagesDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Load() As String
            Get
                Return CType(Me(Me.tableForceDeformationImages.LoadColumn),String)
            End Get
            Set
                Me(Me.tableForceDeformationImages.LoadColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DeformedMin() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.DeformedMinColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeformedMin' in table 'ForceDeformationImages' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.DeformedMinColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DeformedMax() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.DeformedMaxColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeformedMax' in table 'ForceDeformationImages' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.DeformedMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DeformedMinMax() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.DeformedMinMaxColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeformedMinMax' in table 'ForceDeformationImages' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.DeformedMinMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReactionsMin() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.ReactionsMinColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReactionsMin' in table 'ForceDeformationImages' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.ReactionsMinColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReactionsMax() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.ReactionsMaxColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReactionsMax' in table 'ForceDeformationImages' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.ReactionsMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ReactionsMinMax() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.ReactionsMinMaxColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ReactionsMinMax' in table 'ForceDeformationImages' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.ReactionsMinMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AxialMin() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.AxialMinColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AxialMin' in table 'ForceDeformationImages' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.AxialMinColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AxialMax() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.AxialMaxColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AxialMax' in table 'ForceDeformationImages' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.AxialMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AxialMinMax() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.AxialMinMaxColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AxialMinMax' in table 'ForceDeformationImages' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.AxialMinMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ShearMin() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.ShearMinColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShearMin' in table 'ForceDeformationImages' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.ShearMinColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ShearMax() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.ShearMaxColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShearMax' in table 'ForceDeformationImages' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.ShearMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ShearMinMax() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.ShearMinMaxColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ShearMinMax' in table 'ForceDeformationImages' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.ShearMinMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MomentMin() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.MomentMinColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MomentMin' in table 'ForceDeformationImages' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.MomentMinColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MomentMax() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.MomentMaxColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MomentMax' in table 'ForceDeformationImages' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.MomentMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MomentMinMax() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.MomentMinMaxColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MomentMinMax' in table 'ForceDeformationImages' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.MomentMinMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property hasMinMax() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.hasMinMaxColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'hasMinMax' in table 'ForceDeformationImages' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.hasMinMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property isCombo() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableForceDeformationImages.isComboColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'isCombo' in table 'ForceDeformationImages' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableForceDeformationImages.isComboColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDeformedMinNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.DeformedMinColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDeformedMinNull()
            Me(Me.tableForceDeformationImages.DeformedMinColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDeformedMaxNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.DeformedMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDeformedMaxNull()
            Me(Me.tableForceDeformationImages.DeformedMaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDeformedMinMaxNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.DeformedMinMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDeformedMinMaxNull()
            Me(Me.tableForceDeformationImages.DeformedMinMaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReactionsMinNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.ReactionsMinColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReactionsMinNull()
            Me(Me.tableForceDeformationImages.ReactionsMinColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReactionsMaxNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.ReactionsMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReactionsMaxNull()
            Me(Me.tableForceDeformationImages.ReactionsMaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReactionsMinMaxNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.ReactionsMinMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReactionsMinMaxNull()
            Me(Me.tableForceDeformationImages.ReactionsMinMaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAxialMinNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.AxialMinColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAxialMinNull()
            Me(Me.tableForceDeformationImages.AxialMinColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAxialMaxNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.AxialMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAxialMaxNull()
            Me(Me.tableForceDeformationImages.AxialMaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAxialMinMaxNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.AxialMinMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAxialMinMaxNull()
            Me(Me.tableForceDeformationImages.AxialMinMaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsShearMinNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.ShearMinColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetShearMinNull()
            Me(Me.tableForceDeformationImages.ShearMinColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsShearMaxNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.ShearMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetShearMaxNull()
            Me(Me.tableForceDeformationImages.ShearMaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsShearMinMaxNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.ShearMinMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetShearMinMaxNull()
            Me(Me.tableForceDeformationImages.ShearMinMaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMomentMinNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.MomentMinColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMomentMinNull()
            Me(Me.tableForceDeformationImages.MomentMinColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMomentMaxNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.MomentMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMomentMaxNull()
            Me(Me.tableForceDeformationImages.MomentMaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMomentMinMaxNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.MomentMinMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMomentMinMaxNull()
            Me(Me.tableForceDeformationImages.MomentMinMaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IshasMinMaxNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.hasMinMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SethasMinMaxNull()
            Me(Me.tableForceDeformationImages.hasMinMaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsisComboNull() As Boolean
            Return Me.IsNull(Me.tableForceDeformationImages.isComboColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetisComboNull()
            Me(Me.tableForceDeformationImages.isComboColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MaterialRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As MaterialRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As MaterialRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As MaterialRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
End Class
