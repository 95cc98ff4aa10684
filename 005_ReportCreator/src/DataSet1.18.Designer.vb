Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class TotalReactionsDataTable
        Inherits Global.System.Data.DataTable
        Implements System.Collections.IEnumerable
        
        Public Event TotalReactionsRowDeleting As TotalReactionsRowChangeEventHandler
        
        Public Event TotalReactionsRowDeleted As TotalReactionsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddTotalReactionsRow(ByVal row As TotalReactionsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddTotalReactionsRow(ByVal Load As String, ByVal _step As Integer, ByVal hasSteps As Boolean, ByVal hasMinMax As Boolean, ByVal isCombo As Boolean, ByVal minFx As String, ByVal minFy As String, ByVal minMz As String, ByVal maxFx As String, ByVal maxFy As String, ByVal maxMz As String) As TotalReactionsRow
            Dim rowTotalReactionsRow As TotalReactionsRow = CType(Me.NewRow,TotalReactionsRow)
            Dim columnValuesArray() As Object = New Object() {Load, _step, hasSteps, hasMinMax, isCombo, minFx, minFy, minMz, maxFx, maxFy, maxMz}
            rowTotalReactionsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowTotalReactionsRow)
            Return rowTotalReactionsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindBy_stepLoad(ByVal _step As Integer, ByVal Load As String) As TotalReactionsRow
            Return CType(Me.Rows.Find(New Object() {_step, Load}),TotalReactionsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TotalReactionsDataTable = CType(MyBase.Clone,TotalReactionsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TotalReactionsDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnLoad = MyBase.Columns("Load")
            Me.columnstep = MyBase.Columns("step")
            Me.columnhasSteps = MyBase.Columns("hasSteps")
            Me.columnhasMinMax = MyBase.Columns("hasMinMax")
            Me.columnisCombo = MyBase.Columns("isCombo")
            Me.columnminFx = MyBase.Columns("minFx")
            Me.columnminFy = MyBase.Columns("minFy")
            Me.columnminMz = MyBase.Columns("minMz")
            Me.columnmaxFx = MyBase.Columns("maxFx")
            Me.columnmaxFy = MyBase.Columns("maxFy")
            Me.columnmaxMz = MyBase.Columns("maxMz")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnLoad = New Global.System.Data.DataColumn("Load", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoad)
            Me.columnstep = New Global.System.Data.DataColumn("step", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.columnstep.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "stepColumn")
            Me.columnstep.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnstep")
            Me.columnstep.ExtendedProperties.Add("Generator_UserColumnName", "step")
            MyBase.Columns.Add(Me.columnstep)
            Me.columnhasSteps = New Global.System.Data.DataColumn("hasSteps", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhasSteps)
            Me.columnhasMinMax = New Global.System.Data.DataColumn("hasMinMax", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhasMinMax)
            Me.columnisCombo = New Global.System.Data.DataColumn("isCombo", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnisCombo)
            Me.columnminFx = New Global.System.Data.DataColumn("minFx", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminFx)
            Me.columnminFy = New Global.System.Data.DataColumn("minFy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminFy)
            Me.columnminMz = New Global.System.Data.DataColumn("minMz", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminMz)
            Me.columnmaxFx = New Global.System.Data.DataColumn("maxFx", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxFx)
            Me.columnmaxFy = New Global.System.Data.DataColumn("maxFy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxFy)
            Me.columnmaxMz = New Global.System.Data.DataColumn("maxMz", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxMz)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnstep, Me.columnLoad}, true))
            Me.columnLoad.AllowDBNull = false
            Me.columnstep.AllowDBNull = false
            Me.columnminFx.Caption = "Fx"
            Me.columnminFy.Caption = "Fy"
            Me.columnminMz.Caption = "Mz"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewTotalReactionsRow() As TotalReactionsRow
            Return CType(Me.NewRow,TotalReactionsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TotalReactionsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TotalReactionsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.TotalReactionsRowChangedEvent) Is Nothing) Then
                RaiseEvent TotalReactionsRowChanged(Me, New TotalReactionsRowChangeEvent(CType(e.Row,TotalReactionsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.TotalReactionsRowChangingEvent) Is Nothing) Then
                RaiseEvent TotalReactionsRowChanging(Me, New TotalReactionsRowChangeEvent(CType(e.Row,TotalReactionsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.TotalReactionsRowDeletedEvent) Is Nothing) Then
                RaiseEvent TotalReactionsRowDeleted(Me, New TotalReactionsRowChangeEvent(CType(e.Row,TotalReactionsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.TotalReactionsRowDeletingEvent) Is Nothing) Then
                RaiseEvent TotalReactionsRowDeleting(Me, New TotalReactionsRowChangeEvent(CType(e.Row,TotalReactionsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveTotalReactionsRow(ByVal row As TotalReactionsRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As DataSet1 = New DataSet1()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "TotalReactionsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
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
    Partial Public Class NodeDisplacementsDataTable
        Inherits Global.System.Data.DataTable
        Implements System.Collections.IEnumerable
        
        Private columnLoad As Global.System.Data.DataColumn
        
        Private columnstep As Global.System.Data.DataColumn
        
        Private columnNode As Global.System.Data.DataColumn
        
        Private columnhasSteps As Global.System.Data.DataColumn
        
        Private columnhasMinMax As Global.System.Data.DataColumn
        
        Private columnisCombo As Global.System.Data.DataColumn
        
        Private columnmindx As Global.System.Data.DataColumn
        
        Private columnmindy As Global.System.Data.DataColumn
        
        Private columnminrz As Global.System.Data.DataColumn
        
        Private columnmaxdx As Global.System.Data.DataColumn
        
        Private columnmaxdy As Global.System.Data.DataColumn
        
        Private columnmaxrz As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "NodeDisplacements"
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
        Public ReadOnly Property LoadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLoad
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property stepColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstep
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property hasStepsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnhasSteps
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property hasMinMaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnhasMinMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property isComboColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnisCombo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property mindxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmindx
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property mindyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmindy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property minrzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnminrz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property maxdxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxdx
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property maxdyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxdy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property maxrzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxrz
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As NodeDisplacementsRow
            Get
                Return CType(Me.Rows(index),NodeDisplacementsRow)
            End Get
        End Property
        
        Public Event NodeDisplacementsRowChanging As NodeDisplacementsRowChangeEventHandler
        
        Public Event NodeDisplacementsRowChanged As NodeDisplacementsRowChangeEventHandler
        
        Public Event NodeDisplacementsRowDeleting As NodeDisplacementsRowChangeEventHandler
        
        Public Event NodeDisplacementsRowDeleted As NodeDisplacementsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddNodeDisplacementsRow(ByVal row As NodeDisplacementsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddNodeDisplacementsRow(ByVal Load As String, ByVal _step As Integer, ByVal Node As String, ByVal hasSteps As Boolean, ByVal hasMinMax As Boolean, ByVal isCombo As Boolean, ByVal mindx As String, ByVal mindy As String, ByVal minrz As String, ByVal maxdx As String, ByVal maxdy As String, ByVal maxrz As String) As NodeDisplacementsRow
            Dim rowNodeDisplacementsRow As NodeDisplacementsRow = CType(Me.NewRow,NodeDisplacementsRow)
            Dim columnValuesArray() As Object = New Object() {Load, _step, Node, hasSteps, hasMinMax, isCombo, mindx, mindy, minrz, maxdx, maxdy, maxrz}
            rowNodeDisplacementsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowNodeDisplacementsRow)
            Return rowNodeDisplacementsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByNode_stepLoad(ByVal Node As String, ByVal _step As Integer, ByVal Load As String) As NodeDisplacementsRow
            Return CType(Me.Rows.Find(New Object() {Node, _step, Load}),NodeDisplacementsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As NodeDisplacementsDataTable = CType(MyBase.Clone,NodeDisplacementsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New NodeDisplacementsDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnLoad = MyBase.Columns("Load")
            Me.columnstep = MyBase.Columns("step")
            Me.columnNode = MyBase.Columns("Node")
            Me.columnhasSteps = MyBase.Columns("hasSteps")
            Me.columnhasMinMax = MyBase.Columns("hasMinMax")
            Me.columnisCombo = MyBase.Columns("isCombo")
            Me.columnmindx = MyBase.Columns("mindx")
            Me.columnmindy = MyBase.Columns("mindy")
            Me.columnminrz = MyBase.Columns("minrz")
            Me.columnmaxdx = MyBase.Columns("maxdx")
            Me.columnmaxdy = MyBase.Columns("maxdy")
            Me.columnmaxrz = MyBase.Columns("maxrz")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnLoad = New Global.System.Data.DataColumn("Load", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoad)
            Me.columnstep = New Global.System.Data.DataColumn("step", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.columnstep.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "stepColumn")
            Me.columnstep.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnstep")
            Me.columnstep.ExtendedProperties.Add("Generator_UserColumnName", "step")
            MyBase.Columns.Add(Me.columnstep)
            Me.columnNode = New Global.System.Data.DataColumn("Node", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNode)
            Me.columnhasSteps = New Global.System.Data.DataColumn("hasSteps", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhasSteps)
            Me.columnhasMinMax = New Global.System.Data.DataColumn("hasMinMax", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhasMinMax)
            Me.columnisCombo = New Global.System.Data.DataColumn("isCombo", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnisCombo)
            Me.columnmindx = New Global.System.Data.DataColumn("mindx", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmindx)
            Me.columnmindy = New Global.System.Data.DataColumn("mindy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmindy)
            Me.columnminrz = New Global.System.Data.DataColumn("minrz", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminrz)
            Me.columnmaxdx = New Global.System.Data.DataColumn("maxdx", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxdx)
            Me.columnmaxdy = New Global.System.Data.DataColumn("maxdy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxdy)
            Me.columnmaxrz = New Global.System.Data.DataColumn("maxrz", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxrz)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnNode, Me.columnstep, Me.columnLoad}, true))
            Me.columnLoad.AllowDBNull = false
            Me.columnstep.AllowDBNull = false
            Me.columnNode.AllowDBNull = false
            Me.columnmindx.Caption = "Fx"
            Me.columnmindy.Caption = "Fy"
            Me.columnminrz.Caption = "Mz"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewNodeDisplacementsRow() As NodeDisplacementsRow
            Return CType(Me.NewRow,NodeDisplacementsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New NodeDisplacementsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(NodeDisplacementsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.NodeDisplacementsRowChangedEvent) Is Nothing) Then
                RaiseEvent NodeDisplacementsRowChanged(Me, New NodeDisplacementsRowChangeEvent(CType(e.Row,NodeDisplacementsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.NodeDisplacementsRowChangingEvent) Is Nothing) Then
                RaiseEvent NodeDisplacementsRowChanging(Me, New NodeDisplacementsRowChangeEvent(CType(e.Row,NodeDisplacementsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.NodeDisplacementsRowDeletedEvent) Is Nothing) Then
                RaiseEvent NodeDisplacementsRowDeleted(Me, New NodeDisplacementsRowChangeEvent(CType(e.Row,NodeDisplacementsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.NodeDisplacementsRowDeletingEvent) Is Nothing) Then
                RaiseEvent NodeDisplacementsRowDeleting(Me, New NodeDisplacementsRowChangeEvent(CType(e.Row,NodeDisplacementsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveNodeDisplacementsRow(ByVal row As NodeDisplacementsRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
