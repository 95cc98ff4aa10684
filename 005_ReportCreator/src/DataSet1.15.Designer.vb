Option Strict Off
Option Explicit On

Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet

    Partial Public Class UnitsDataTable
        Inherits Global.System.Data.DataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Private Sub InitClass()
            Me.columnForce_string = New Global.System.Data.DataColumn("Force_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnForce_string)
            Me.columnLength_string = New Global.System.Data.DataColumn("Length_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLength_string)
            Me.columnAngle_string = New Global.System.Data.DataColumn("Angle_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAngle_string)
            Me.columnLength_Cross_Sections_string = New Global.System.Data.DataColumn("Length_Cross_Sections_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLength_Cross_Sections_string)
            Me.columnLength_Displacements_string = New Global.System.Data.DataColumn("Length_Displacements_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLength_Displacements_string)
            Me.columnArea_string = New Global.System.Data.DataColumn("Area_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnArea_string)
            Me.columnSecondInertiaMoment_string = New Global.System.Data.DataColumn("SecondInertiaMoment_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSecondInertiaMoment_string)
            Me.columnSectionModuli_string = New Global.System.Data.DataColumn("SectionModuli_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSectionModuli_string)
            Me.columnMoment_string = New Global.System.Data.DataColumn("Moment_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMoment_string)
            Me.columnStiffness_string = New Global.System.Data.DataColumn("Stiffness_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStiffness_string)
            Me.columnRotationalStiffness_string = New Global.System.Data.DataColumn("RotationalStiffness_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRotationalStiffness_string)
            Me.columnSpecificWeight_string = New Global.System.Data.DataColumn("SpecificWeight_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpecificWeight_string)
            Me.columnStress_string = New Global.System.Data.DataColumn("Stress_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStress_string)
            Me.columnElastisityModulus_string = New Global.System.Data.DataColumn("ElastisityModulus_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElastisityModulus_string)
            Me.columnTemperature_string = New Global.System.Data.DataColumn("Temperature_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTemperature_string)
            Me.columnAcceleration_string = New Global.System.Data.DataColumn("Acceleration_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAcceleration_string)
            Me.columnMass_string = New Global.System.Data.DataColumn("Mass_string", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMass_string)
            Me.columnLength_string.Caption = "DataColumn1"
            Me.columnAngle_string.Caption = "DataColumn2"
            Me.columnLength_Cross_Sections_string.Caption = "DataColumn3"
            Me.columnLength_Displacements_string.Caption = "DataColumn4"
            Me.columnArea_string.Caption = "DataColumn5"
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public Function NewUnitsRow() As UnitsRow
            Return CType(Me.NewRow, UnitsRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New UnitsRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(UnitsRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.UnitsRowChangedEvent) Is Nothing) Then
                RaiseEvent UnitsRowChanged(Me, New UnitsRowChangeEvent(CType(e.Row, UnitsRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.UnitsRowChangingEvent) Is Nothing) Then
                RaiseEvent UnitsRowChanging(Me, New UnitsRowChangeEvent(CType(e.Row, UnitsRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.UnitsRowDeletedEvent) Is Nothing) Then
                RaiseEvent UnitsRowDeleted(Me, New UnitsRowChangeEvent(CType(e.Row, UnitsRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.UnitsRowDeletingEvent) Is Nothing) Then
                RaiseEvent UnitsRowDeleting(Me, New UnitsRowChangeEvent(CType(e.Row, UnitsRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public Sub RemoveUnitsRow(ByVal row As UnitsRow)
            Me.Rows.Remove(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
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
            attribute2.FixedValue = "UnitsDataTable"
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
                        schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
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
    <Global.System.Serializable(), _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class UniformLoadsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        Private columnID As Global.System.Data.DataColumn

        Private columnload As Global.System.Data.DataColumn

        Private columnTemperatureDT As Global.System.Data.DataColumn

        Private columnTemperatureGradient As Global.System.Data.DataColumn

        Private columnTrapezoidalLoad_loadDirection As Global.System.Data.DataColumn

        Private columnTrapezoidalLoad_loadType As Global.System.Data.DataColumn

        Private columnTrapezoidalLoad_distanceStart As Global.System.Data.DataColumn

        Private columnTrapezoidalLoad_distanceEnd As Global.System.Data.DataColumn

        Private columnTrapezoidalLoad_loadStarting As Global.System.Data.DataColumn

        Private columnTrapezoidalLoad_loadEnding As Global.System.Data.DataColumn

        Private columnUniformLoad_loadType As Global.System.Data.DataColumn

        Private columnUniformLoad_loadDirection As Global.System.Data.DataColumn

        Private columnUniformLoad_load As Global.System.Data.DataColumn

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public Sub New()
            MyBase.New()
            Me.TableName = "UniformLoads"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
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

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public ReadOnly Property loadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnload
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public ReadOnly Property TemperatureDTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTemperatureDT
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public ReadOnly Property TemperatureGradientColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTemperatureGradient
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public ReadOnly Property TrapezoidalLoad_loadDirectionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTrapezoidalLoad_loadDirection
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public ReadOnly Property TrapezoidalLoad_loadTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTrapezoidalLoad_loadType
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public ReadOnly Property TrapezoidalLoad_distanceStartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTrapezoidalLoad_distanceStart
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public ReadOnly Property TrapezoidalLoad_distanceEndColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTrapezoidalLoad_distanceEnd
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public ReadOnly Property TrapezoidalLoad_loadStartingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTrapezoidalLoad_loadStarting
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public ReadOnly Property TrapezoidalLoad_loadEndingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTrapezoidalLoad_loadEnding
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public ReadOnly Property UniformLoad_loadTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUniformLoad_loadType
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public ReadOnly Property UniformLoad_loadDirectionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUniformLoad_loadDirection
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public ReadOnly Property UniformLoad_loadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUniformLoad_load
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"), _
         Global.System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As UniformLoadsRow
            Get
                Return CType(Me.Rows(index), UniformLoadsRow)
            End Get
        End Property

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public Event UniformLoadsRowChanging As UniformLoadsRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public Event UniformLoadsRowChanged As UniformLoadsRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public Event UniformLoadsRowDeleting As UniformLoadsRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public Event UniformLoadsRowDeleted As UniformLoadsRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public Overloads Sub AddUniformLoadsRow(ByVal row As UniformLoadsRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public Overloads Function AddUniformLoadsRow( _
                    ByVal ID As String, _
                    ByVal load As String, _
                    ByVal TemperatureDT As String, _
                    ByVal TemperatureGradient As String, _
                    ByVal TrapezoidalLoad_loadDirection As String, _
                    ByVal TrapezoidalLoad_loadType As String, _
                    ByVal TrapezoidalLoad_distanceStart As String, _
                    ByVal TrapezoidalLoad_distanceEnd As String, _
                    ByVal TrapezoidalLoad_loadStarting As String, _
                    ByVal TrapezoidalLoad_loadEnding As String, _
                    ByVal UniformLoad_loadType As String, _
                    ByVal UniformLoad_loadDirection As String, _
                    ByVal UniformLoad_load As String) As UniformLoadsRow
            Dim rowUniformLoadsRow As UniformLoadsRow = CType(Me.NewRow, UniformLoadsRow)
            Dim columnValuesArray() As Object = New Object() {ID, load, TemperatureDT, TemperatureGradient, TrapezoidalLoad_loadDirection, TrapezoidalLoad_loadType, TrapezoidalLoad_distanceStart, TrapezoidalLoad_distanceEnd, TrapezoidalLoad_loadStarting, TrapezoidalLoad_loadEnding, UniformLoad_loadType, UniformLoad_loadDirection, UniformLoad_load}
            rowUniformLoadsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowUniformLoadsRow)
            Return rowUniformLoadsRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public Function FindByIDload(ByVal ID As String, ByVal load As String) As UniformLoadsRow
            Return CType(Me.Rows.Find(New Object() {ID, load}), UniformLoadsRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As UniformLoadsDataTable = CType(MyBase.Clone, UniformLoadsDataTable)
            cln.InitVars()
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New UniformLoadsDataTable
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnload = MyBase.Columns("load")
            Me.columnTemperatureDT = MyBase.Columns("TemperatureDT")
            Me.columnTemperatureGradient = MyBase.Columns("TemperatureGradient")
            Me.columnTrapezoidalLoad_loadDirection = MyBase.Columns("TrapezoidalLoad_loadDirection")
            Me.columnTrapezoidalLoad_loadType = MyBase.Columns("TrapezoidalLoad_loadType")
            Me.columnTrapezoidalLoad_distanceStart = MyBase.Columns("TrapezoidalLoad_distanceStart")
            Me.columnTrapezoidalLoad_distanceEnd = MyBase.Columns("TrapezoidalLoad_distanceEnd")
            Me.columnTrapezoidalLoad_loadStarting = MyBase.Columns("TrapezoidalLoad_loadStarting")
            Me.columnTrapezoidalLoad_loadEnding = MyBase.Columns("TrapezoidalLoad_loadEnding")
            Me.columnUniformLoad_loadType = MyBase.Columns("UniformLoad_loadType")
            Me.columnUniformLoad_loadDirection = MyBase.Columns("UniformLoad_loadDirection")
            Me.columnUniformLoad_load = MyBase.Columns("UniformLoad_load")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnload = New Global.System.Data.DataColumn("load", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnload)
            Me.columnTemperatureDT = New Global.System.Data.DataColumn("TemperatureDT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTemperatureDT)
            Me.columnTemperatureGradient = New Global.System.Data.DataColumn("TemperatureGradient", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTemperatureGradient)
            Me.columnTrapezoidalLoad_loadDirection = New Global.System.Data.DataColumn("TrapezoidalLoad_loadDirection", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrapezoidalLoad_loadDirection)
            Me.columnTrapezoidalLoad_loadType = New Global.System.Data.DataColumn("TrapezoidalLoad_loadType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrapezoidalLoad_loadType)
            Me.columnTrapezoidalLoad_distanceStart = New Global.System.Data.DataColumn("TrapezoidalLoad_distanceStart", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrapezoidalLoad_distanceStart)
            Me.columnTrapezoidalLoad_distanceEnd = New Global.System.Data.DataColumn("TrapezoidalLoad_distanceEnd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrapezoidalLoad_distanceEnd)
            Me.columnTrapezoidalLoad_loadStarting = New Global.System.Data.DataColumn("TrapezoidalLoad_loadStarting", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrapezoidalLoad_loadStarting)
            Me.columnTrapezoidalLoad_loadEnding = New Global.System.Data.DataColumn("TrapezoidalLoad_loadEnding", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrapezoidalLoad_loadEnding)
            Me.columnUniformLoad_loadType = New Global.System.Data.DataColumn("UniformLoad_loadType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUniformLoad_loadType)
            Me.columnUniformLoad_loadDirection = New Global.System.Data.DataColumn("UniformLoad_loadDirection", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUniformLoad_loadDirection)
            Me.columnUniformLoad_load = New Global.System.Data.DataColumn("UniformLoad_load", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUniformLoad_load)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID, Me.columnload}, True))
            Me.columnID.AllowDBNull = False
            Me.columnload.AllowDBNull = False
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public Function NewUniformLoadsRow() As UniformLoadsRow
            Return CType(Me.NewRow, UniformLoadsRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New UniformLoadsRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(UniformLoadsRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.UniformLoadsRowChangedEvent) Is Nothing) Then
                RaiseEvent UniformLoadsRowChanged(Me, New UniformLoadsRowChangeEvent(CType(e.Row, UniformLoadsRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.UniformLoadsRowChangingEvent) Is Nothing) Then
                RaiseEvent UniformLoadsRowChanging(Me, New UniformLoadsRowChangeEvent(CType(e.Row, UniformLoadsRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.UniformLoadsRowDeletedEvent) Is Nothing) Then
                RaiseEvent UniformLoadsRowDeleted(Me, New UniformLoadsRowChangeEvent(CType(e.Row, UniformLoadsRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.UniformLoadsRowDeletingEvent) Is Nothing) Then
                RaiseEvent UniformLoadsRowDeleting(Me, New UniformLoadsRowChangeEvent(CType(e.Row, UniformLoadsRow), e.Action))
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
        Public Sub RemoveUniformLoadsRow(ByVal row As UniformLoadsRow)
            Me.Rows.Remove(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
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
            attribute2.FixedValue = "UniformLoadsDataTable"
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
                        schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0

                            Do While ((s1.Position <> s1.Length) _
                                        AndAlso (s1.ReadByte = s2.ReadByte))


                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If

                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close()
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close()
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class

End Class
