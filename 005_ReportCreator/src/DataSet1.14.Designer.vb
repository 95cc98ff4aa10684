Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class SpanLoadsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnload As Global.System.Data.DataColumn
        
        Private columnindex As Global.System.Data.DataColumn
        
        Private columnloadType As Global.System.Data.DataColumn
        
        Private columndistance As Global.System.Data.DataColumn
        
        Private columnPx As Global.System.Data.DataColumn
        
        Private columnPy As Global.System.Data.DataColumn
        
        Private columnMz As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "SpanLoads"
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
        Public ReadOnly Property loadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnload
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property indexColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnindex
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property loadTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnloadType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property distanceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndistance
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPx
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMz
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As SpanLoadsRow
            Get
                Return CType(Me.Rows(index),SpanLoadsRow)
            End Get
        End Property
        
        Public Event SpanLoadsRowChanging As SpanLoadsRowChangeEventHandler
        
        Public Event SpanLoadsRowChanged As SpanLoadsRowChangeEventHandler
        
        Public Event SpanLoadsRowDeleting As SpanLoadsRowChangeEventHandler
        
        Public Event SpanLoadsRowDeleted As SpanLoadsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddSpanLoadsRow(ByVal row As SpanLoadsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddSpanLoadsRow(ByVal ID As String, ByVal load As String, ByVal index As String, ByVal loadType As Integer, ByVal distance As String, ByVal Px As String, ByVal Py As String, ByVal Mz As String) As SpanLoadsRow
            Dim rowSpanLoadsRow As SpanLoadsRow = CType(Me.NewRow,SpanLoadsRow)
            Dim columnValuesArray() As Object = New Object() {ID, load, index, loadType, distance, Px, Py, Mz}
            rowSpanLoadsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowSpanLoadsRow)
            Return rowSpanLoadsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByloadID(ByVal load As String, ByVal ID As String) As SpanLoadsRow
            Return CType(Me.Rows.Find(New Object() {load, ID}),SpanLoadsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As SpanLoadsDataTable = CType(MyBase.Clone,SpanLoadsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SpanLoadsDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnload = MyBase.Columns("load")
            Me.columnindex = MyBase.Columns("index")
            Me.columnloadType = MyBase.Columns("loadType")
            Me.columndistance = MyBase.Columns("distance")
            Me.columnPx = MyBase.Columns("Px")
            Me.columnPy = MyBase.Columns("Py")
            Me.columnMz = MyBase.Columns("Mz")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnload = New Global.System.Data.DataColumn("load", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnload)
            Me.columnindex = New Global.System.Data.DataColumn("index", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnindex)
            Me.columnloadType = New Global.System.Data.DataColumn("loadType", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnloadType)
            Me.columndistance = New Global.System.Data.DataColumn("distance", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndistance)
            Me.columnPx = New Global.System.Data.DataColumn("Px", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPx)
            Me.columnPy = New Global.System.Data.DataColumn("Py", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPy)
            Me.columnMz = New Global.System.Data.DataColumn("Mz", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMz)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnload, Me.columnID}, true))
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint11", New Global.System.Data.DataColumn() {Me.columnindex}, false))
            Me.columnID.AllowDBNull = false
            Me.columnload.AllowDBNull = false
            Me.columnindex.AllowDBNull = false
            Me.columnindex.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewSpanLoadsRow() As SpanLoadsRow
            Return CType(Me.NewRow,SpanLoadsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New SpanLoadsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(SpanLoadsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.SpanLoadsRowChangedEvent) Is Nothing) Then
                RaiseEvent SpanLoadsRowChanged(Me, New SpanLoadsRowChangeEvent(CType(e.Row,SpanLoadsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.SpanLoadsRowChangingEvent) Is Nothing) Then
                RaiseEvent SpanLoadsRowChanging(Me, New SpanLoadsRowChangeEvent(CType(e.Row,SpanLoadsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.SpanLoadsRowDeletedEvent) Is Nothing) Then
                RaiseEvent SpanLoadsRowDeleted(Me, New SpanLoadsRowChangeEvent(CType(e.Row,SpanLoadsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.SpanLoadsRowDeletingEvent) Is Nothing) Then
                RaiseEvent SpanLoadsRowDeleting(Me, New SpanLoadsRowChangeEvent(CType(e.Row,SpanLoadsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveSpanLoadsRow(ByVal row As SpanLoadsRow)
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
            attribute2.FixedValue = "SpanLoadsDataTable"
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
        
        Private Sub SpanLoadsDataTable_ColumnChanging(ByVal sender As Object, ByVal e As Global.System.Data.DataColumnChangeEventArgs) Handles MyBase.ColumnChanging
            If (e.Column.ColumnName = Me.distanceColumn.ColumnName) Then
            End If
        End Sub
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class UnitsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnForce_string As Global.System.Data.DataColumn
        
        Private columnLength_string As Global.System.Data.DataColumn
        
        Private columnAngle_string As Global.System.Data.DataColumn
        
        Private columnLength_Cross_Sections_string As Global.System.Data.DataColumn
        
        Private columnLength_Displacements_string As Global.System.Data.DataColumn
        
        Private columnArea_string As Global.System.Data.DataColumn
        
        Private columnSecondInertiaMoment_string As Global.System.Data.DataColumn
        
        Private columnSectionModuli_string As Global.System.Data.DataColumn
        
        Private columnMoment_string As Global.System.Data.DataColumn
        
        Private columnStiffness_string As Global.System.Data.DataColumn
        
        Private columnRotationalStiffness_string As Global.System.Data.DataColumn
        
        Private columnSpecificWeight_string As Global.System.Data.DataColumn
        
        Private columnStress_string As Global.System.Data.DataColumn
        
        Private columnElastisityModulus_string As Global.System.Data.DataColumn
        
        Private columnTemperature_string As Global.System.Data.DataColumn
        
        Private columnAcceleration_string As Global.System.Data.DataColumn
        
        Private columnMass_string As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Units"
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
        Public ReadOnly Property Force_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnForce_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Length_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLength_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Angle_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAngle_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Length_Cross_Sections_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLength_Cross_Sections_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Length_Displacements_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLength_Displacements_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Area_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnArea_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SecondInertiaMoment_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSecondInertiaMoment_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SectionModuli_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSectionModuli_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Moment_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMoment_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Stiffness_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStiffness_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RotationalStiffness_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRotationalStiffness_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SpecificWeight_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpecificWeight_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Stress_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStress_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ElastisityModulus_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnElastisityModulus_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Temperature_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTemperature_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Acceleration_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAcceleration_string
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Mass_stringColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMass_string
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As UnitsRow
            Get
                Return CType(Me.Rows(index),UnitsRow)
            End Get
        End Property
        
        Public Event UnitsRowChanging As UnitsRowChangeEventHandler
        
        Public Event UnitsRowChanged As UnitsRowChangeEventHandler
        
        Public Event UnitsRowDeleting As UnitsRowChangeEventHandler
        
        Public Event UnitsRowDeleted As UnitsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddUnitsRow(ByVal row As UnitsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddUnitsRow(ByVal Force_string As String, ByVal Length_string As String, ByVal Angle_string As String, ByVal Length_Cross_Sections_string As String, ByVal Length_Displacements_string As String, ByVal Area_string As String, ByVal SecondInertiaMoment_string As String, ByVal SectionModuli_string As String, ByVal Moment_string As String, ByVal Stiffness_string As String, ByVal RotationalStiffness_string As String, ByVal SpecificWeight_string As String, ByVal Stress_string As String, ByVal ElastisityModulus_string As String, ByVal Temperature_string As String, ByVal Acceleration_string As String, ByVal Mass_string As String) As UnitsRow
            Dim rowUnitsRow As UnitsRow = CType(Me.NewRow,UnitsRow)
            Dim columnValuesArray() As Object = New Object() {Force_string, Length_string, Angle_string, Length_Cross_Sections_string, Length_Displacements_string, Area_string, SecondInertiaMoment_string, SectionModuli_string, Moment_string, Stiffness_string, RotationalStiffness_string, SpecificWeight_string, Stress_string, ElastisityModulus_string, Temperature_string, Acceleration_string, Mass_string}
            rowUnitsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowUnitsRow)
            Return rowUnitsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As UnitsDataTable = CType(MyBase.Clone,UnitsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New UnitsDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnForce_string = MyBase.Columns("Force_string")
            Me.columnLength_string = MyBase.Columns("Length_string")
            Me.columnAngle_string = MyBase.Columns("Angle_string")
            Me.columnLength_Cross_Sections_string = MyBase.Columns("Length_Cross_Sections_string")
            Me.columnLength_Displacements_string = MyBase.Columns("Length_Displacements_string")
            Me.columnArea_string = MyBase.Columns("Area_string")
            Me.columnSecondInertiaMoment_string = MyBase.Columns("SecondInertiaMoment_string")
            Me.columnSectionModuli_string = MyBase.Columns("SectionModuli_string")
            Me.columnMoment_string = MyBase.Columns("Moment_string")
            Me.columnStiffness_string = MyBase.Columns("Stiffness_string")
            Me.columnRotationalStiffness_string = MyBase.Columns("RotationalStiffness_string")
            Me.columnSpecificWeight_string = MyBase.Columns("SpecificWeight_string")
            Me.columnStress_string = MyBase.Columns("Stress_string")
            Me.columnElastisityModulus_string = MyBase.Columns("ElastisityModulus_string")
            Me.columnTemperature_string = MyBase.Columns("Temperature_string")
            Me.columnAcceleration_string = MyBase.Columns("Acceleration_string")
            Me.columnMass_string = MyBase.Columns("Mass_string")
        End Sub
        
    End Class
    
End Class
