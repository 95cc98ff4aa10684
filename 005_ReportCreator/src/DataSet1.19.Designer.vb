Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class NodeDisplacementsDataTable
        Inherits Global.System.Data.DataTable
        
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
            attribute2.FixedValue = "NodeDisplacementsDataTable"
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
    Public Class FrameForcesDeformationsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnLoad As Global.System.Data.DataColumn
        
        Private columnstep As Global.System.Data.DataColumn
        
        Private columnFrame As Global.System.Data.DataColumn
        
        Private columnLocation As Global.System.Data.DataColumn
        
        Private columnhasSteps As Global.System.Data.DataColumn
        
        Private columnhasMinMax As Global.System.Data.DataColumn
        
        Private columnisCombo As Global.System.Data.DataColumn
        
        Private columnminN As Global.System.Data.DataColumn
        
        Private columnminV As Global.System.Data.DataColumn
        
        Private columnminM As Global.System.Data.DataColumn
        
        Private columnmaxN As Global.System.Data.DataColumn
        
        Private columnmaxV As Global.System.Data.DataColumn
        
        Private columnmaxM As Global.System.Data.DataColumn
        
        Private columnminux As Global.System.Data.DataColumn
        
        Private columnminuy As Global.System.Data.DataColumn
        
        Private columnminrz As Global.System.Data.DataColumn
        
        Private columnmaxux As Global.System.Data.DataColumn
        
        Private columnmaxuy As Global.System.Data.DataColumn
        
        Private columnmaxrz As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "FrameForcesDeformations"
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
        Public ReadOnly Property FrameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFrame
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocation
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
        Public ReadOnly Property minNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnminN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property minVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnminV
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property minMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnminM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property maxNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxN
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property maxVColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxV
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property maxMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxM
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property minuxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnminux
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property minuyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnminuy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property minrzColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnminrz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property maxuxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxux
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property maxuyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxuy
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As FrameForcesDeformationsRow
            Get
                Return CType(Me.Rows(index),FrameForcesDeformationsRow)
            End Get
        End Property
        
        Public Event FrameForcesDeformationsRowChanging As FrameForcesDeformationsRowChangeEventHandler
        
        Public Event FrameForcesDeformationsRowChanged As FrameForcesDeformationsRowChangeEventHandler
        
        Public Event FrameForcesDeformationsRowDeleting As FrameForcesDeformationsRowChangeEventHandler
        
        Public Event FrameForcesDeformationsRowDeleted As FrameForcesDeformationsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddFrameForcesDeformationsRow(ByVal row As FrameForcesDeformationsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddFrameForcesDeformationsRow(ByVal Load As String, ByVal _step As Integer, ByVal Frame As String, ByVal Location As String, ByVal hasSteps As Boolean, ByVal hasMinMax As Boolean, ByVal isCombo As Boolean, ByVal minN As String, ByVal minV As String, ByVal minM As String, ByVal maxN As String, ByVal maxV As String, ByVal maxM As String, ByVal minux As String, ByVal minuy As String, ByVal minrz As String, ByVal maxux As String, ByVal maxuy As String, ByVal maxrz As String) As FrameForcesDeformationsRow
            Dim rowFrameForcesDeformationsRow As FrameForcesDeformationsRow = CType(Me.NewRow,FrameForcesDeformationsRow)
            Dim columnValuesArray() As Object = New Object() {Load, _step, Frame, Location, hasSteps, hasMinMax, isCombo, minN, minV, minM, maxN, maxV, maxM, minux, minuy, minrz, maxux, maxuy, maxrz}
            rowFrameForcesDeformationsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowFrameForcesDeformationsRow)
            Return rowFrameForcesDeformationsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByLocationFrame_stepLoad(ByVal Location As String, ByVal Frame As String, ByVal _step As Integer, ByVal Load As String) As FrameForcesDeformationsRow
            Return CType(Me.Rows.Find(New Object() {Location, Frame, _step, Load}),FrameForcesDeformationsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As FrameForcesDeformationsDataTable = CType(MyBase.Clone,FrameForcesDeformationsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New FrameForcesDeformationsDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnLoad = MyBase.Columns("Load")
            Me.columnstep = MyBase.Columns("step")
            Me.columnFrame = MyBase.Columns("Frame")
            Me.columnLocation = MyBase.Columns("Location")
            Me.columnhasSteps = MyBase.Columns("hasSteps")
            Me.columnhasMinMax = MyBase.Columns("hasMinMax")
            Me.columnisCombo = MyBase.Columns("isCombo")
            Me.columnminN = MyBase.Columns("minN")
            Me.columnminV = MyBase.Columns("minV")
            Me.columnminM = MyBase.Columns("minM")
            Me.columnmaxN = MyBase.Columns("maxN")
            Me.columnmaxV = MyBase.Columns("maxV")
            Me.columnmaxM = MyBase.Columns("maxM")
            Me.columnminux = MyBase.Columns("minux")
            Me.columnminuy = MyBase.Columns("minuy")
            Me.columnminrz = MyBase.Columns("minrz")
            Me.columnmaxux = MyBase.Columns("maxux")
            Me.columnmaxuy = MyBase.Columns("maxuy")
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
            Me.columnFrame = New Global.System.Data.DataColumn("Frame", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFrame)
            Me.columnLocation = New Global.System.Data.DataColumn("Location", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocation)
            Me.columnhasSteps = New Global.System.Data.DataColumn("hasSteps", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhasSteps)
            Me.columnhasMinMax = New Global.System.Data.DataColumn("hasMinMax", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnhasMinMax)
            Me.columnisCombo = New Global.System.Data.DataColumn("isCombo", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnisCombo)
            Me.columnminN = New Global.System.Data.DataColumn("minN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminN)
            Me.columnminV = New Global.System.Data.DataColumn("minV", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminV)
            Me.columnminM = New Global.System.Data.DataColumn("minM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminM)
            Me.columnmaxN = New Global.System.Data.DataColumn("maxN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxN)
            Me.columnmaxV = New Global.System.Data.DataColumn("maxV", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxV)
            Me.columnmaxM = New Global.System.Data.DataColumn("maxM", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxM)
            Me.columnminux = New Global.System.Data.DataColumn("minux", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminux)
            Me.columnminuy = New Global.System.Data.DataColumn("minuy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminuy)
            Me.columnminrz = New Global.System.Data.DataColumn("minrz", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnminrz)
            Me.columnmaxux = New Global.System.Data.DataColumn("maxux", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxux)
            Me.columnmaxuy = New Global.System.Data.DataColumn("maxuy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxuy)
            Me.columnmaxrz = New Global.System.Data.DataColumn("maxrz", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaxrz)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnLocation, Me.columnFrame, Me.columnstep, Me.columnLoad}, true))
            Me.columnLoad.AllowDBNull = false
            Me.columnstep.AllowDBNull = false
            Me.columnFrame.AllowDBNull = false
            Me.columnFrame.Caption = "Node"
            Me.columnLocation.AllowDBNull = false
            Me.columnminN.Caption = "Fx"
            Me.columnminV.Caption = "Fy"
            Me.columnminM.Caption = "Mz"
            Me.columnminux.Caption = "Fx"
            Me.columnminuy.Caption = "Fy"
            Me.columnminrz.Caption = "Mz"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewFrameForcesDeformationsRow() As FrameForcesDeformationsRow
            Return CType(Me.NewRow,FrameForcesDeformationsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New FrameForcesDeformationsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(FrameForcesDeformationsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent FrameForcesDeformationsRowChanged(Me, New FrameForcesDeformationsRowChangeEvent(CType(e.Row,FrameForcesDeformationsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent FrameForcesDeformationsRowChanging(Me, New FrameForcesDeformationsRowChangeEvent(CType(e.Row,FrameForcesDeformationsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent FrameForcesDeformationsRowDeleted(Me, New FrameForcesDeformationsRowChangeEvent(CType(e.Row,FrameForcesDeformationsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent FrameForcesDeformationsRowDeleting(Me, New FrameForcesDeformationsRowChangeEvent(CType(e.Row,FrameForcesDeformationsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveFrameForcesDeformationsRow(ByVal row As FrameForcesDeformationsRow)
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
            attribute2.FixedValue = "FrameForcesDeformationsDataTable"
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
    Partial Public Class ModalResultsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnMode As Global.System.Data.DataColumn
        
        Private columnPeriod As Global.System.Data.DataColumn
        
        Private columnFrequency As Global.System.Data.DataColumn
        
        Private columnMassX As Global.System.Data.DataColumn
        
        Private columnCumMassX As Global.System.Data.DataColumn
        
        Private columnRelCumMassX As Global.System.Data.DataColumn
        
        Private columnMassY As Global.System.Data.DataColumn
        
        Private columnCumMassY As Global.System.Data.DataColumn
        
        Private columnRelCumMassY As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "ModalResults"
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
        Public ReadOnly Property ModeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PeriodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriod
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FrequencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFrequency
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MassXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMassX
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CumMassXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCumMassX
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RelCumMassXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRelCumMassX
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MassYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMassY
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CumMassYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCumMassY
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RelCumMassYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRelCumMassY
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As ModalResultsRow
            Get
                Return CType(Me.Rows(index),ModalResultsRow)
            End Get
        End Property
        
        Public Event ModalResultsRowChanging As ModalResultsRowChangeEventHandler
        
        Public Event ModalResultsRowChanged As ModalResultsRowChangeEventHandler
        
        Public Event ModalResultsRowDeleting As ModalResultsRowChangeEventHandler
        
        Public Event ModalResultsRowDeleted As ModalResultsRowChangeEventHandler
        
    End Class
    
End Class
