Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class FrameElementDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnStartingNodeID As Global.System.Data.DataColumn
        
        Private columnEndingNodeID As Global.System.Data.DataColumn
        
        Private columnMaterial As Global.System.Data.DataColumn
        
        Private columnSection As Global.System.Data.DataColumn
        
        Private columnEndLengthOffsetStart As Global.System.Data.DataColumn
        
        Private columnEndLengthOffsetEnd As Global.System.Data.DataColumn
        
        Private columnSectionPlacement As Global.System.Data.DataColumn
        
        Private columnConsiderConnectionWithNodesAlongElementLength As Global.System.Data.DataColumn
        
        Private columnStartTx As Global.System.Data.DataColumn
        
        Private columnStartTy As Global.System.Data.DataColumn
        
        Private columnStartRz As Global.System.Data.DataColumn
        
        Private columnStartKx As Global.System.Data.DataColumn
        
        Private columnStartKy As Global.System.Data.DataColumn
        
        Private columnStartKz As Global.System.Data.DataColumn
        
        Private columnEndTx As Global.System.Data.DataColumn
        
        Private columnEndTy As Global.System.Data.DataColumn
        
        Private columnEndRz As Global.System.Data.DataColumn
        
        Private columnEndKx As Global.System.Data.DataColumn
        
        Private columnEndKy As Global.System.Data.DataColumn
        
        Private columnEndKz As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "FrameElement"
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
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StartingNodeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStartingNodeID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EndingNodeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndingNodeID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MaterialColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaterial
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SectionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSection
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EndLengthOffsetStartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndLengthOffsetStart
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EndLengthOffsetEndColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndLengthOffsetEnd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SectionPlacementColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSectionPlacement
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ConsiderConnectionWithNodesAlongElementLengthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConsiderConnectionWithNodesAlongElementLength
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StartTxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStartTx
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StartTyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStartTy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StartRzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStartRz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StartKxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStartKx
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StartKyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStartKy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StartKzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStartKz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EndTxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndTx
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EndTyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndTy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EndRzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndRz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EndKxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndKx
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EndKyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndKy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EndKzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndKz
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As FrameElementRow
            Get
                Return CType(Me.Rows(index),FrameElementRow)
            End Get
        End Property
        
        Public Event FrameElementRowChanging As FrameElementRowChangeEventHandler
        
        Public Event FrameElementRowChanged As FrameElementRowChangeEventHandler
        
        Public Event FrameElementRowDeleting As FrameElementRowChangeEventHandler
        
        Public Event FrameElementRowDeleted As FrameElementRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddFrameElementRow(ByVal row As FrameElementRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddFrameElementRow( _
                    ByVal ID As String,  _
                    ByVal StartingNodeID As String,  _
                    ByVal EndingNodeID As String,  _
                    ByVal Material As String,  _
                    ByVal Section As String,  _
                    ByVal EndLengthOffsetStart As String,  _
                    ByVal EndLengthOffsetEnd As String,  _
                    ByVal SectionPlacement As Integer,  _
                    ByVal ConsiderConnectionWithNodesAlongElementLength As Boolean,  _
                    ByVal StartTx As Boolean,  _
                    ByVal StartTy As Boolean,  _
                    ByVal StartRz As Boolean,  _
                    ByVal StartKx As String,  _
                    ByVal StartKy As String,  _
                    ByVal StartKz As String,  _
                    ByVal EndTx As Boolean,  _
                    ByVal EndTy As Boolean,  _
                    ByVal EndRz As Boolean,  _
                    ByVal EndKx As String,  _
                    ByVal EndKy As String,  _
                    ByVal EndKz As String) As FrameElementRow
            Dim rowFrameElementRow As FrameElementRow = CType(Me.NewRow,FrameElementRow)
            Dim columnValuesArray() As Object = New Object() {ID, StartingNodeID, EndingNodeID, Material, Section, EndLengthOffsetStart, EndLengthOffsetEnd, SectionPlacement, ConsiderConnectionWithNodesAlongElementLength, StartTx, StartTy, StartRz, StartKx, StartKy, StartKz, EndTx, EndTy, EndRz, EndKx, EndKy, EndKz}
            rowFrameElementRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowFrameElementRow)
            Return rowFrameElementRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByID(ByVal ID As String) As FrameElementRow
            Return CType(Me.Rows.Find(New Object() {ID}),FrameElementRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As FrameElementDataTable = CType(MyBase.Clone,FrameElementDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New FrameElementDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnStartingNodeID = MyBase.Columns("StartingNodeID")
            Me.columnEndingNodeID = MyBase.Columns("EndingNodeID")
            Me.columnMaterial = MyBase.Columns("Material")
            Me.columnSection = MyBase.Columns("Section")
            Me.columnEndLengthOffsetStart = MyBase.Columns("EndLengthOffsetStart")
            Me.columnEndLengthOffsetEnd = MyBase.Columns("EndLengthOffsetEnd")
            Me.columnSectionPlacement = MyBase.Columns("SectionPlacement")
            Me.columnConsiderConnectionWithNodesAlongElementLength = MyBase.Columns("ConsiderConnectionWithNodesAlongElementLength")
            Me.columnStartTx = MyBase.Columns("StartTx")
            Me.columnStartTy = MyBase.Columns("StartTy")
            Me.columnStartRz = MyBase.Columns("StartRz")
            Me.columnStartKx = MyBase.Columns("StartKx")
            Me.columnStartKy = MyBase.Columns("StartKy")
            Me.columnStartKz = MyBase.Columns("StartKz")
            Me.columnEndTx = MyBase.Columns("EndTx")
            Me.columnEndTy = MyBase.Columns("EndTy")
            Me.columnEndRz = MyBase.Columns("EndRz")
            Me.columnEndKx = MyBase.Columns("EndKx")
            Me.columnEndKy = MyBase.Columns("EndKy")
            Me.columnEndKz = MyBase.Columns("EndKz")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnStartingNodeID = New Global.System.Data.DataColumn("StartingNodeID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartingNodeID)
            Me.columnEndingNodeID = New Global.System.Data.DataColumn("EndingNodeID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndingNodeID)
            Me.columnMaterial = New Global.System.Data.DataColumn("Material", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterial)
            Me.columnSection = New Global.System.Data.DataColumn("Section", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSection)
            Me.columnEndLengthOffsetStart = New Global.System.Data.DataColumn("EndLengthOffsetStart", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndLengthOffsetStart)
            Me.columnEndLengthOffsetEnd = New Global.System.Data.DataColumn("EndLengthOffsetEnd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndLengthOffsetEnd)
            Me.columnSectionPlacement = New Global.System.Data.DataColumn("SectionPlacement", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSectionPlacement)
            Me.columnConsiderConnectionWithNodesAlongElementLength = New Global.System.Data.DataColumn("ConsiderConnectionWithNodesAlongElementLength", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConsiderConnectionWithNodesAlongElementLength)
            Me.columnStartTx = New Global.System.Data.DataColumn("StartTx", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartTx)
            Me.columnStartTy = New Global.System.Data.DataColumn("StartTy", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartTy)
            Me.columnStartRz = New Global.System.Data.DataColumn("StartRz", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartRz)
            Me.columnStartKx = New Global.System.Data.DataColumn("StartKx", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartKx)
            Me.columnStartKy = New Global.System.Data.DataColumn("StartKy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartKy)
            Me.columnStartKz = New Global.System.Data.DataColumn("StartKz", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartKz)
            Me.columnEndTx = New Global.System.Data.DataColumn("EndTx", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndTx)
            Me.columnEndTy = New Global.System.Data.DataColumn("EndTy", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndTy)
            Me.columnEndRz = New Global.System.Data.DataColumn("EndRz", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndRz)
            Me.columnEndKx = New Global.System.Data.DataColumn("EndKx", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndKx)
            Me.columnEndKy = New Global.System.Data.DataColumn("EndKy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndKy)
            Me.columnEndKz = New Global.System.Data.DataColumn("EndKz", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndKz)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewFrameElementRow() As FrameElementRow
            Return CType(Me.NewRow,FrameElementRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New FrameElementRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(FrameElementRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.FrameElementRowChangedEvent) Is Nothing) Then
                RaiseEvent FrameElementRowChanged(Me, New FrameElementRowChangeEvent(CType(e.Row,FrameElementRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.FrameElementRowChangingEvent) Is Nothing) Then
                RaiseEvent FrameElementRowChanging(Me, New FrameElementRowChangeEvent(CType(e.Row,FrameElementRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.FrameElementRowDeletedEvent) Is Nothing) Then
                RaiseEvent FrameElementRowDeleted(Me, New FrameElementRowChangeEvent(CType(e.Row,FrameElementRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.FrameElementRowDeletingEvent) Is Nothing) Then
                RaiseEvent FrameElementRowDeleting(Me, New FrameElementRowChangeEvent(CType(e.Row,FrameElementRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveFrameElementRow(ByVal row As FrameElementRow)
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
            attribute2.FixedValue = "FrameElementDataTable"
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
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class ModesDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnindex As Global.System.Data.DataColumn
        
        Private columnImage As Global.System.Data.DataColumn
        
        Private columnT As Global.System.Data.DataColumn
        
        Private columnf As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Modes"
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
        Public ReadOnly Property indexColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnindex
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ImageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnImage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property fColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnf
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As ModesRow
            Get
                Return CType(Me.Rows(index),ModesRow)
            End Get
        End Property
        
        Public Event ModesRowChanging As ModesRowChangeEventHandler
        
        Public Event ModesRowChanged As ModesRowChangeEventHandler
        
        Public Event ModesRowDeleting As ModesRowChangeEventHandler
        
        Public Event ModesRowDeleted As ModesRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddModesRow(ByVal row As ModesRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddModesRow(ByVal index As Integer, ByVal Image() As Byte, ByVal T As String, ByVal f As String) As ModesRow
            Dim rowModesRow As ModesRow = CType(Me.NewRow,ModesRow)
            Dim columnValuesArray() As Object = New Object() {index, Image, T, f}
            rowModesRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowModesRow)
            Return rowModesRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByindex(ByVal index As Integer) As ModesRow
            Return CType(Me.Rows.Find(New Object() {index}),ModesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ModesDataTable = CType(MyBase.Clone,ModesDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ModesDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnindex = MyBase.Columns("index")
            Me.columnImage = MyBase.Columns("Image")
            Me.columnT = MyBase.Columns("T")
            Me.columnf = MyBase.Columns("f")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnindex = New Global.System.Data.DataColumn("index", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnindex)
            Me.columnImage = New Global.System.Data.DataColumn("Image", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnImage)
            Me.columnT = New Global.System.Data.DataColumn("T", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT)
            Me.columnf = New Global.System.Data.DataColumn("f", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnf)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnindex}, true))
            Me.columnindex.AllowDBNull = false
            Me.columnindex.Unique = true
            Me.columnImage.Caption = "DataColumn1"
        End Sub
        
    End Class
    
End Class
