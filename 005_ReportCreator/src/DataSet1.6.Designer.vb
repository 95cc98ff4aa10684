Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TimeHistory_caseDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Public Event TimeHistory_caseRowDeleting As TimeHistory_caseRowChangeEventHandler
        
        Public Event TimeHistory_caseRowDeleted As TimeHistory_caseRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddTimeHistory_caseRow(ByVal row As TimeHistory_caseRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddTimeHistory_caseRow(ByVal Name As String, ByVal Direction As String, ByVal ModalCombination As String, ByVal TimeHistoryFunction As String, ByVal steps As String, ByVal dt As String) As TimeHistory_caseRow
            Dim rowTimeHistory_caseRow As TimeHistory_caseRow = CType(Me.NewRow,TimeHistory_caseRow)
            Dim columnValuesArray() As Object = New Object() {Name, Direction, ModalCombination, TimeHistoryFunction, steps, dt}
            rowTimeHistory_caseRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowTimeHistory_caseRow)
            Return rowTimeHistory_caseRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByName(ByVal Name As String) As TimeHistory_caseRow
            Return CType(Me.Rows.Find(New Object() {Name}),TimeHistory_caseRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TimeHistory_caseDataTable = CType(MyBase.Clone,TimeHistory_caseDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TimeHistory_caseDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnName = MyBase.Columns("Name")
            Me.columnDirection = MyBase.Columns("Direction")
            Me.columnModalCombination = MyBase.Columns("ModalCombination")
            Me.columnTimeHistoryFunction = MyBase.Columns("TimeHistoryFunction")
            Me.columnsteps = MyBase.Columns("steps")
            Me.columndt = MyBase.Columns("dt")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnDirection = New Global.System.Data.DataColumn("Direction", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDirection)
            Me.columnModalCombination = New Global.System.Data.DataColumn("ModalCombination", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnModalCombination)
            Me.columnTimeHistoryFunction = New Global.System.Data.DataColumn("TimeHistoryFunction", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimeHistoryFunction)
            Me.columnsteps = New Global.System.Data.DataColumn("steps", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsteps)
            Me.columndt = New Global.System.Data.DataColumn("dt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndt)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnName}, true))
            Me.columnName.AllowDBNull = false
            Me.columnName.Unique = true
            Me.columnTimeHistoryFunction.Caption = "ResponseSpectrumFunction"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewTimeHistory_caseRow() As TimeHistory_caseRow
            Return CType(Me.NewRow,TimeHistory_caseRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TimeHistory_caseRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TimeHistory_caseRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.TimeHistory_caseRowChangedEvent) Is Nothing) Then
                RaiseEvent TimeHistory_caseRowChanged(Me, New TimeHistory_caseRowChangeEvent(CType(e.Row,TimeHistory_caseRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.TimeHistory_caseRowChangingEvent) Is Nothing) Then
                RaiseEvent TimeHistory_caseRowChanging(Me, New TimeHistory_caseRowChangeEvent(CType(e.Row,TimeHistory_caseRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.TimeHistory_caseRowDeletedEvent) Is Nothing) Then
                RaiseEvent TimeHistory_caseRowDeleted(Me, New TimeHistory_caseRowChangeEvent(CType(e.Row,TimeHistory_caseRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.TimeHistory_caseRowDeletingEvent) Is Nothing) Then
                RaiseEvent TimeHistory_caseRowDeleting(Me, New TimeHistory_caseRowChangeEvent(CType(e.Row,TimeHistory_caseRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveTimeHistory_caseRow(ByVal row As TimeHistory_caseRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As DataSet1 = New DataSet1
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "TimeHistory_caseDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class ResponseSpectrumFunctionStandardDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnAccelerationPoint1 As Global.System.Data.DataColumn
        
        Private columnPeriodPlateauStart As Global.System.Data.DataColumn
        
        Private columnPeriodPlateauEnd As Global.System.Data.DataColumn
        
        Private columnAccelerationPlateau As Global.System.Data.DataColumn
        
        Private columnPeriodEnd As Global.System.Data.DataColumn
        
        Private columnAccelerationEnd As Global.System.Data.DataColumn
        
        Private columnFunctionImage As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "ResponseSpectrumFunctionStandard"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AccelerationPoint1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccelerationPoint1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PeriodPlateauStartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodPlateauStart
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PeriodPlateauEndColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodPlateauEnd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AccelerationPlateauColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccelerationPlateau
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PeriodEndColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodEnd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AccelerationEndColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAccelerationEnd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FunctionImageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFunctionImage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ResponseSpectrumFunctionStandardRow
            Get
                Return CType(Me.Rows(index),ResponseSpectrumFunctionStandardRow)
            End Get
        End Property
        
        Public Event ResponseSpectrumFunctionStandardRowChanging As ResponseSpectrumFunctionStandardRowChangeEventHandler
        
        Public Event ResponseSpectrumFunctionStandardRowChanged As ResponseSpectrumFunctionStandardRowChangeEventHandler
        
        Public Event ResponseSpectrumFunctionStandardRowDeleting As ResponseSpectrumFunctionStandardRowChangeEventHandler
        
        Public Event ResponseSpectrumFunctionStandardRowDeleted As ResponseSpectrumFunctionStandardRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddResponseSpectrumFunctionStandardRow(ByVal row As ResponseSpectrumFunctionStandardRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddResponseSpectrumFunctionStandardRow(ByVal Name As String, ByVal AccelerationPoint1 As String, ByVal PeriodPlateauStart As String, ByVal PeriodPlateauEnd As String, ByVal AccelerationPlateau As String, ByVal PeriodEnd As String, ByVal AccelerationEnd As String, ByVal FunctionImage() As Byte) As ResponseSpectrumFunctionStandardRow
            Dim rowResponseSpectrumFunctionStandardRow As ResponseSpectrumFunctionStandardRow = CType(Me.NewRow,ResponseSpectrumFunctionStandardRow)
            Dim columnValuesArray() As Object = New Object() {Name, AccelerationPoint1, PeriodPlateauStart, PeriodPlateauEnd, AccelerationPlateau, PeriodEnd, AccelerationEnd, FunctionImage}
            rowResponseSpectrumFunctionStandardRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowResponseSpectrumFunctionStandardRow)
            Return rowResponseSpectrumFunctionStandardRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByName(ByVal Name As String) As ResponseSpectrumFunctionStandardRow
            Return CType(Me.Rows.Find(New Object() {Name}),ResponseSpectrumFunctionStandardRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ResponseSpectrumFunctionStandardDataTable = CType(MyBase.Clone,ResponseSpectrumFunctionStandardDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ResponseSpectrumFunctionStandardDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnName = MyBase.Columns("Name")
            Me.columnAccelerationPoint1 = MyBase.Columns("AccelerationPoint1")
            Me.columnPeriodPlateauStart = MyBase.Columns("PeriodPlateauStart")
            Me.columnPeriodPlateauEnd = MyBase.Columns("PeriodPlateauEnd")
            Me.columnAccelerationPlateau = MyBase.Columns("AccelerationPlateau")
            Me.columnPeriodEnd = MyBase.Columns("PeriodEnd")
            Me.columnAccelerationEnd = MyBase.Columns("AccelerationEnd")
            Me.columnFunctionImage = MyBase.Columns("FunctionImage")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnAccelerationPoint1 = New Global.System.Data.DataColumn("AccelerationPoint1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccelerationPoint1)
            Me.columnPeriodPlateauStart = New Global.System.Data.DataColumn("PeriodPlateauStart", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriodPlateauStart)
            Me.columnPeriodPlateauEnd = New Global.System.Data.DataColumn("PeriodPlateauEnd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriodPlateauEnd)
            Me.columnAccelerationPlateau = New Global.System.Data.DataColumn("AccelerationPlateau", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccelerationPlateau)
            Me.columnPeriodEnd = New Global.System.Data.DataColumn("PeriodEnd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriodEnd)
            Me.columnAccelerationEnd = New Global.System.Data.DataColumn("AccelerationEnd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAccelerationEnd)
            Me.columnFunctionImage = New Global.System.Data.DataColumn("FunctionImage", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFunctionImage)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnName}, true))
            Me.columnName.AllowDBNull = false
            Me.columnName.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewResponseSpectrumFunctionStandardRow() As ResponseSpectrumFunctionStandardRow
            Return CType(Me.NewRow,ResponseSpectrumFunctionStandardRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ResponseSpectrumFunctionStandardRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ResponseSpectrumFunctionStandardRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ResponseSpectrumFunctionStandardRowChangedEvent) Is Nothing) Then
                RaiseEvent ResponseSpectrumFunctionStandardRowChanged(Me, New ResponseSpectrumFunctionStandardRowChangeEvent(CType(e.Row,ResponseSpectrumFunctionStandardRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ResponseSpectrumFunctionStandardRowChangingEvent) Is Nothing) Then
                RaiseEvent ResponseSpectrumFunctionStandardRowChanging(Me, New ResponseSpectrumFunctionStandardRowChangeEvent(CType(e.Row,ResponseSpectrumFunctionStandardRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ResponseSpectrumFunctionStandardRowDeletedEvent) Is Nothing) Then
                RaiseEvent ResponseSpectrumFunctionStandardRowDeleted(Me, New ResponseSpectrumFunctionStandardRowChangeEvent(CType(e.Row,ResponseSpectrumFunctionStandardRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ResponseSpectrumFunctionStandardRowDeletingEvent) Is Nothing) Then
                RaiseEvent ResponseSpectrumFunctionStandardRowDeleting(Me, New ResponseSpectrumFunctionStandardRowChangeEvent(CType(e.Row,ResponseSpectrumFunctionStandardRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveResponseSpectrumFunctionStandardRow(ByVal row As ResponseSpectrumFunctionStandardRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As DataSet1 = New DataSet1
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "ResponseSpectrumFunctionStandardDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
End Class
