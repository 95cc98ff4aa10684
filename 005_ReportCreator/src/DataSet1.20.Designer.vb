Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ModalResultsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddModalResultsRow(ByVal row As ModalResultsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddModalResultsRow(ByVal Mode As Integer, ByVal Period As String, ByVal Frequency As String, ByVal MassX As String, ByVal CumMassX As String, ByVal RelCumMassX As String, ByVal MassY As String, ByVal CumMassY As String, ByVal RelCumMassY As String) As ModalResultsRow
            Dim rowModalResultsRow As ModalResultsRow = CType(Me.NewRow,ModalResultsRow)
            Dim columnValuesArray() As Object = New Object() {Mode, Period, Frequency, MassX, CumMassX, RelCumMassX, MassY, CumMassY, RelCumMassY}
            rowModalResultsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowModalResultsRow)
            Return rowModalResultsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByMode(ByVal Mode As Integer) As ModalResultsRow
            Return CType(Me.Rows.Find(New Object() {Mode}),ModalResultsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ModalResultsDataTable = CType(MyBase.Clone,ModalResultsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ModalResultsDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnMode = MyBase.Columns("Mode")
            Me.columnPeriod = MyBase.Columns("Period")
            Me.columnFrequency = MyBase.Columns("Frequency")
            Me.columnMassX = MyBase.Columns("MassX")
            Me.columnCumMassX = MyBase.Columns("CumMassX")
            Me.columnRelCumMassX = MyBase.Columns("RelCumMassX")
            Me.columnMassY = MyBase.Columns("MassY")
            Me.columnCumMassY = MyBase.Columns("CumMassY")
            Me.columnRelCumMassY = MyBase.Columns("RelCumMassY")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnMode = New Global.System.Data.DataColumn("Mode", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMode)
            Me.columnPeriod = New Global.System.Data.DataColumn("Period", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeriod)
            Me.columnFrequency = New Global.System.Data.DataColumn("Frequency", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFrequency)
            Me.columnMassX = New Global.System.Data.DataColumn("MassX", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMassX)
            Me.columnCumMassX = New Global.System.Data.DataColumn("CumMassX", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCumMassX)
            Me.columnRelCumMassX = New Global.System.Data.DataColumn("RelCumMassX", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRelCumMassX)
            Me.columnMassY = New Global.System.Data.DataColumn("MassY", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMassY)
            Me.columnCumMassY = New Global.System.Data.DataColumn("CumMassY", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCumMassY)
            Me.columnRelCumMassY = New Global.System.Data.DataColumn("RelCumMassY", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRelCumMassY)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnMode}, true))
            Me.columnMode.AllowDBNull = false
            Me.columnMode.Unique = true
            Me.columnMode.Caption = "Load"
            Me.columnPeriod.AllowDBNull = false
            Me.columnPeriod.Caption = "step"
            Me.columnFrequency.AllowDBNull = false
            Me.columnFrequency.Caption = "Node"
            Me.columnMassX.AllowDBNull = false
            Me.columnMassX.Caption = "MinMaxType"
            Me.columnCumMassX.AllowDBNull = false
            Me.columnCumMassX.Caption = "Location"
            Me.columnRelCumMassX.Caption = "Fx"
            Me.columnMassY.Caption = "Fy"
            Me.columnCumMassY.Caption = "Mz"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewModalResultsRow() As ModalResultsRow
            Return CType(Me.NewRow,ModalResultsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ModalResultsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ModalResultsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ModalResultsRowChangedEvent) Is Nothing) Then
                RaiseEvent ModalResultsRowChanged(Me, New ModalResultsRowChangeEvent(CType(e.Row,ModalResultsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ModalResultsRowChangingEvent) Is Nothing) Then
                RaiseEvent ModalResultsRowChanging(Me, New ModalResultsRowChangeEvent(CType(e.Row,ModalResultsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ModalResultsRowDeletedEvent) Is Nothing) Then
                RaiseEvent ModalResultsRowDeleted(Me, New ModalResultsRowChangeEvent(CType(e.Row,ModalResultsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ModalResultsRowDeletingEvent) Is Nothing) Then
                RaiseEvent ModalResultsRowDeleting(Me, New ModalResultsRowChangeEvent(CType(e.Row,ModalResultsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveModalResultsRow(ByVal row As ModalResultsRow)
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
            attribute2.FixedValue = "ModalResultsDataTable"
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
    Partial Public Class ForceDeformationImagesDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnLoad As Global.System.Data.DataColumn
        
        Private columnDeformedMin As Global.System.Data.DataColumn
        
        Private columnDeformedMax As Global.System.Data.DataColumn
        
        Private columnDeformedMinMax As Global.System.Data.DataColumn
        
        Private columnReactionsMin As Global.System.Data.DataColumn
        
        Private columnReactionsMax As Global.System.Data.DataColumn
        
        Private columnReactionsMinMax As Global.System.Data.DataColumn
        
        Private columnAxialMin As Global.System.Data.DataColumn
        
        Private columnAxialMax As Global.System.Data.DataColumn
        
        Private columnAxialMinMax As Global.System.Data.DataColumn
        
        Private columnShearMin As Global.System.Data.DataColumn
        
        Private columnShearMax As Global.System.Data.DataColumn
        
        Private columnShearMinMax As Global.System.Data.DataColumn
        
        Private columnMomentMin As Global.System.Data.DataColumn
        
        Private columnMomentMax As Global.System.Data.DataColumn
        
        Private columnMomentMinMax As Global.System.Data.DataColumn
        
        Private columnhasMinMax As Global.System.Data.DataColumn
        
        Private columnisCombo As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "ForceDeformationImages"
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
        Public ReadOnly Property DeformedMinColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDeformedMin
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DeformedMaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDeformedMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DeformedMinMaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDeformedMinMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReactionsMinColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReactionsMin
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReactionsMaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReactionsMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ReactionsMinMaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReactionsMinMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AxialMinColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAxialMin
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AxialMaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAxialMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AxialMinMaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAxialMinMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ShearMinColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShearMin
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ShearMaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShearMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ShearMinMaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShearMinMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MomentMinColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMomentMin
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MomentMaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMomentMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MomentMinMaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMomentMinMax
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ForceDeformationImagesRow
            Get
                Return CType(Me.Rows(index),ForceDeformationImagesRow)
            End Get
        End Property
        
        Public Event ForceDeformationImagesRowChanging As ForceDeformationImagesRowChangeEventHandler
        
        Public Event ForceDeformationImagesRowChanged As ForceDeformationImagesRowChangeEventHandler
        
        Public Event ForceDeformationImagesRowDeleting As ForceDeformationImagesRowChangeEventHandler
        
        Public Event ForceDeformationImagesRowDeleted As ForceDeformationImagesRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddForceDeformationImagesRow(ByVal row As ForceDeformationImagesRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddForceDeformationImagesRow(ByVal Load As String, ByVal DeformedMin() As Byte, ByVal DeformedMax() As Byte, ByVal DeformedMinMax() As Byte, ByVal ReactionsMin() As Byte, ByVal ReactionsMax() As Byte, ByVal ReactionsMinMax() As Byte, ByVal AxialMin() As Byte, ByVal AxialMax() As Byte, ByVal AxialMinMax() As Byte, ByVal ShearMin() As Byte, ByVal ShearMax() As Byte, ByVal ShearMinMax() As Byte, ByVal MomentMin() As Byte, ByVal MomentMax() As Byte, ByVal MomentMinMax() As Byte, ByVal hasMinMax As Boolean, ByVal isCombo As Boolean) As ForceDeformationImagesRow
            Dim rowForceDeformationImagesRow As ForceDeformationImagesRow = CType(Me.NewRow,ForceDeformationImagesRow)
            Dim columnValuesArray() As Object = New Object() {Load, DeformedMin, DeformedMax, DeformedMinMax, ReactionsMin, ReactionsMax, ReactionsMinMax, AxialMin, AxialMax, AxialMinMax, ShearMin, ShearMax, ShearMinMax, MomentMin, MomentMax, MomentMinMax, hasMinMax, isCombo}
            rowForceDeformationImagesRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowForceDeformationImagesRow)
            Return rowForceDeformationImagesRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByLoad(ByVal Load As String) As ForceDeformationImagesRow
            Return CType(Me.Rows.Find(New Object() {Load}),ForceDeformationImagesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ForceDeformationImagesDataTable = CType(MyBase.Clone,ForceDeformationImagesDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ForceDeformationImagesDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnLoad = MyBase.Columns("Load")
            Me.columnDeformedMin = MyBase.Columns("DeformedMin")
            Me.columnDeformedMax = MyBase.Columns("DeformedMax")
            Me.columnDeformedMinMax = MyBase.Columns("DeformedMinMax")
            Me.columnReactionsMin = MyBase.Columns("ReactionsMin")
            Me.columnReactionsMax = MyBase.Columns("ReactionsMax")
            Me.columnReactionsMinMax = MyBase.Columns("ReactionsMinMax")
            Me.columnAxialMin = MyBase.Columns("AxialMin")
            Me.columnAxialMax = MyBase.Columns("AxialMax")
            Me.columnAxialMinMax = MyBase.Columns("AxialMinMax")
            Me.columnShearMin = MyBase.Columns("ShearMin")
            Me.columnShearMax = MyBase.Columns("ShearMax")
            Me.columnShearMinMax = MyBase.Columns("ShearMinMax")
            Me.columnMomentMin = MyBase.Columns("MomentMin")
            Me.columnMomentMax = MyBase.Columns("MomentMax")
            Me.columnMomentMinMax = MyBase.Columns("MomentMinMax")
            Me.columnhasMinMax = MyBase.Columns("hasMinMax")
            Me.columnisCombo = MyBase.Columns("isCombo")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnLoad = New Global.System.Data.DataColumn("Load", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLoad)
            Me.columnDeformedMin = New Global.System.Data.DataColumn("DeformedMin", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeformedMin)
            Me.columnDeformedMax = New Global.System.Data.DataColumn("DeformedMax", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeformedMax)
            Me.columnDeformedMinMax = New Global.System.Data.DataColumn("DeformedMinMax", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeformedMinMax)
            Me.columnReactionsMin = New Global.System.Data.DataColumn("ReactionsMin", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReactionsMin)
            Me.columnReactionsMax = New Global.System.Data.DataColumn("ReactionsMax", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReactionsMax)
            Me.columnReactionsMinMax = New Global.System.Data.DataColumn("ReactionsMinMax", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReactionsMinMax)
            Me.columnAxialMin = New Global.System.Data.DataColumn("AxialMin", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAxialMin)
            Me.columnAxialMax = New Global.System.Data.DataColumn("AxialMax", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAxialMax)
            Me.columnAxialMinMax = New Global.System.Data.DataColumn("AxialMinMax", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAxialMinMax)
            Me.columnShearMin = New Global.System.Data.DataColumn("ShearMin", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShearMin)
            Me.columnShearMax = New Global.System.Data.DataColumn("ShearMax", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShearMax)
            Me.columnShearMinMax = New Global.System.Data.DataColumn("ShearMinMax", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShearMinMax)
            Me.columnMomentMin = New Global.System.Data.DataColumn("MomentMin", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMomentMin)
            Me.columnMomentMax = New Global.System.Data.DataColumn("MomentMax", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMomentMax)
            Me.columnMomentMinMax = New Global.System.Data.DataColumn("MomentMinMax", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMomentMinMax)
            Me.columnhasMinMax = New Global.System.Data.DataColumn("hasMinMax", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhasMinMax)
            Me.columnisCombo = New Global.System.Data.DataColumn("isCombo", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnisCombo)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnLoad}, true))
            Me.columnLoad.AllowDBNull = false
            Me.columnLoad.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewForceDeformationImagesRow() As ForceDeformationImagesRow
            Return CType(Me.NewRow,ForceDeformationImagesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ForceDeformationImagesRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ForceDeformationImagesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ForceDeformationImagesRowChangedEvent) Is Nothing) Then
                RaiseEvent ForceDeformationImagesRowChanged(Me, New ForceDeformationImagesRowChangeEvent(CType(e.Row,ForceDeformationImagesRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
