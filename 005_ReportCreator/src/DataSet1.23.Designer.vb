Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ResponseSpectrumFunctionStandardRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FunctionImage() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableResponseSpectrumFunctionStandard.FunctionImageColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FunctionImage' in table 'ResponseSpectrumFunctionStandard' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResponseSpectrumFunctionStandard.FunctionImageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAccelerationPoint1Null() As Boolean
            Return Me.IsNull(Me.tableResponseSpectrumFunctionStandard.AccelerationPoint1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAccelerationPoint1Null()
            Me(Me.tableResponseSpectrumFunctionStandard.AccelerationPoint1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPeriodPlateauStartNull() As Boolean
            Return Me.IsNull(Me.tableResponseSpectrumFunctionStandard.PeriodPlateauStartColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPeriodPlateauStartNull()
            Me(Me.tableResponseSpectrumFunctionStandard.PeriodPlateauStartColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPeriodPlateauEndNull() As Boolean
            Return Me.IsNull(Me.tableResponseSpectrumFunctionStandard.PeriodPlateauEndColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPeriodPlateauEndNull()
            Me(Me.tableResponseSpectrumFunctionStandard.PeriodPlateauEndColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAccelerationPlateauNull() As Boolean
            Return Me.IsNull(Me.tableResponseSpectrumFunctionStandard.AccelerationPlateauColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAccelerationPlateauNull()
            Me(Me.tableResponseSpectrumFunctionStandard.AccelerationPlateauColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPeriodEndNull() As Boolean
            Return Me.IsNull(Me.tableResponseSpectrumFunctionStandard.PeriodEndColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPeriodEndNull()
            Me(Me.tableResponseSpectrumFunctionStandard.PeriodEndColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAccelerationEndNull() As Boolean
            Return Me.IsNull(Me.tableResponseSpectrumFunctionStandard.AccelerationEndColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAccelerationEndNull()
            Me(Me.tableResponseSpectrumFunctionStandard.AccelerationEndColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFunctionImageNull() As Boolean
            Return Me.IsNull(Me.tableResponseSpectrumFunctionStandard.FunctionImageColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFunctionImageNull()
            Me(Me.tableResponseSpectrumFunctionStandard.FunctionImageColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class ResponseSpectrumOtherRow
        Inherits Global.System.Data.DataRow
        
        Private tableResponseSpectrumOther As ResponseSpectrumOtherDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableResponseSpectrumOther = CType(Me.Table,ResponseSpectrumOtherDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableResponseSpectrumOther.NameColumn),String)
            End Get
            Set
                Me(Me.tableResponseSpectrumOther.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property index() As Integer
            Get
                Return CType(Me(Me.tableResponseSpectrumOther.indexColumn),Integer)
            End Get
            Set
                Me(Me.tableResponseSpectrumOther.indexColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property T() As String
            Get
                Try 
                    Return CType(Me(Me.tableResponseSpectrumOther.TColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'T' in table 'ResponseSpectrumOther' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResponseSpectrumOther.TColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property a() As String
            Get
                Try 
                    Return CType(Me(Me.tableResponseSpectrumOther.aColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'a' in table 'ResponseSpectrumOther' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableResponseSpectrumOther.aColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FunctionImage() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableResponseSpectrumOther.FunctionImageColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FunctionImage' in table 'ResponseSpectrumOther' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableResponseSpectrumOther.FunctionImageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTNull() As Boolean
            Return Me.IsNull(Me.tableResponseSpectrumOther.TColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTNull()
            Me(Me.tableResponseSpectrumOther.TColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsaNull() As Boolean
            Return Me.IsNull(Me.tableResponseSpectrumOther.aColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetaNull()
            Me(Me.tableResponseSpectrumOther.aColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFunctionImageNull() As Boolean
            Return Me.IsNull(Me.tableResponseSpectrumOther.FunctionImageColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFunctionImageNull()
            Me(Me.tableResponseSpectrumOther.FunctionImageColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TimeHistoryFunctionCosineRow
        Inherits Global.System.Data.DataRow
        
        Private tableTimeHistoryFunctionCosine As TimeHistoryFunctionCosineDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTimeHistoryFunctionCosine = CType(Me.Table,TimeHistoryFunctionCosineDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableTimeHistoryFunctionCosine.NameColumn),String)
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionCosine.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Amplitude() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionCosine.AmplitudeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Amplitude' in table 'TimeHistoryFunctionCosine' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionCosine.AmplitudeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Period() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionCosine.PeriodColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Period' in table 'TimeHistoryFunctionCosine' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionCosine.PeriodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NumberOfCycles() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionCosine.NumberOfCyclesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NumberOfCycles' in table 'TimeHistoryFunctionCosine' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionCosine.NumberOfCyclesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NumberOfStepsPerCycle() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionCosine.NumberOfStepsPerCycleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NumberOfStepsPerCycle' in table 'TimeHistoryFunctionCosine' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionCosine.NumberOfStepsPerCycleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FunctionImage() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionCosine.FunctionImageColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FunctionImage' in table 'TimeHistoryFunctionCosine' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionCosine.FunctionImageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAmplitudeNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionCosine.AmplitudeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAmplitudeNull()
            Me(Me.tableTimeHistoryFunctionCosine.AmplitudeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPeriodNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionCosine.PeriodColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPeriodNull()
            Me(Me.tableTimeHistoryFunctionCosine.PeriodColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNumberOfCyclesNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionCosine.NumberOfCyclesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNumberOfCyclesNull()
            Me(Me.tableTimeHistoryFunctionCosine.NumberOfCyclesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNumberOfStepsPerCycleNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionCosine.NumberOfStepsPerCycleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNumberOfStepsPerCycleNull()
            Me(Me.tableTimeHistoryFunctionCosine.NumberOfStepsPerCycleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFunctionImageNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionCosine.FunctionImageColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFunctionImageNull()
            Me(Me.tableTimeHistoryFunctionCosine.FunctionImageColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TimeHistoryFunctionSineRow
        Inherits Global.System.Data.DataRow
        
        Private tableTimeHistoryFunctionSine As TimeHistoryFunctionSineDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTimeHistoryFunctionSine = CType(Me.Table,TimeHistoryFunctionSineDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableTimeHistoryFunctionSine.NameColumn),String)
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionSine.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Amplitude() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionSine.AmplitudeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Amplitude' in table 'TimeHistoryFunctionSine' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionSine.AmplitudeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Period() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionSine.PeriodColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Period' in table 'TimeHistoryFunctionSine' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionSine.PeriodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NumberOfCycles() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionSine.NumberOfCyclesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NumberOfCycles' in table 'TimeHistoryFunctionSine' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionSine.NumberOfCyclesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NumberOfStepsPerCycle() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionSine.NumberOfStepsPerCycleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NumberOfStepsPerCycle' in table 'TimeHistoryFunctionSine' is D"& _ 
                            "BNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionSine.NumberOfStepsPerCycleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FunctionImage() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionSine.FunctionImageColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FunctionImage' in table 'TimeHistoryFunctionSine' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionSine.FunctionImageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAmplitudeNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionSine.AmplitudeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAmplitudeNull()
            Me(Me.tableTimeHistoryFunctionSine.AmplitudeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPeriodNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionSine.PeriodColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPeriodNull()
            Me(Me.tableTimeHistoryFunctionSine.PeriodColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNumberOfCyclesNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionSine.NumberOfCyclesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNumberOfCyclesNull()
            Me(Me.tableTimeHistoryFunctionSine.NumberOfCyclesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNumberOfStepsPerCycleNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionSine.NumberOfStepsPerCycleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNumberOfStepsPerCycleNull()
            Me(Me.tableTimeHistoryFunctionSine.NumberOfStepsPerCycleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFunctionImageNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionSine.FunctionImageColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFunctionImageNull()
            Me(Me.tableTimeHistoryFunctionSine.FunctionImageColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TimeHistoryFunctionRampRow
        Inherits Global.System.Data.DataRow
        
        Private tableTimeHistoryFunctionRamp As TimeHistoryFunctionRampDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTimeHistoryFunctionRamp = CType(Me.Table,TimeHistoryFunctionRampDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableTimeHistoryFunctionRamp.NameColumn),String)
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionRamp.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RampTime() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionRamp.RampTimeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RampTime' in table 'TimeHistoryFunctionRamp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionRamp.RampTimeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Amplitude() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionRamp.AmplitudeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Amplitude' in table 'TimeHistoryFunctionRamp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionRamp.AmplitudeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MaxTime() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionRamp.MaxTimeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxTime' in table 'TimeHistoryFunctionRamp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionRamp.MaxTimeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FunctionImage() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionRamp.FunctionImageColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FunctionImage' in table 'TimeHistoryFunctionRamp' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionRamp.FunctionImageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRampTimeNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionRamp.RampTimeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRampTimeNull()
            Me(Me.tableTimeHistoryFunctionRamp.RampTimeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAmplitudeNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionRamp.AmplitudeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAmplitudeNull()
            Me(Me.tableTimeHistoryFunctionRamp.AmplitudeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMaxTimeNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionRamp.MaxTimeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMaxTimeNull()
            Me(Me.tableTimeHistoryFunctionRamp.MaxTimeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFunctionImageNull() As Boolean
            Return Me.IsNull(Me.tableTimeHistoryFunctionRamp.FunctionImageColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFunctionImageNull()
            Me(Me.tableTimeHistoryFunctionRamp.FunctionImageColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class TimeHistoryFunctionSawToothRow
        Inherits Global.System.Data.DataRow
        
        Private tableTimeHistoryFunctionSawTooth As TimeHistoryFunctionSawToothDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTimeHistoryFunctionSawTooth = CType(Me.Table,TimeHistoryFunctionSawToothDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableTimeHistoryFunctionSawTooth.NameColumn),String)
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionSawTooth.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RampTime() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionSawTooth.RampTimeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RampTime' in table 'TimeHistoryFunctionSawTooth' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionSawTooth.RampTimeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Amplitude() As String
            Get
                Try 
                    Return CType(Me(Me.tableTimeHistoryFunctionSawTooth.AmplitudeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Amplitude' in table 'TimeHistoryFunctionSawTooth' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableTimeHistoryFunctionSawTooth.AmplitudeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
