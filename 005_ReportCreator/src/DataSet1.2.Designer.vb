Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableMaterial = CType(MyBase.Tables("Material"), MaterialDataTable)
        If (initTable = True) Then
            If (Not (Me.tableMaterial) Is Nothing) Then
                Me.tableMaterial.InitVars()
            End If
        End If
        Me.tableElementSection = CType(MyBase.Tables("ElementSection"), ElementSectionDataTable)
        If (initTable = True) Then
            If (Not (Me.tableElementSection) Is Nothing) Then
                Me.tableElementSection.InitVars()
            End If
        End If
        Me.tableProjectInformation = CType(MyBase.Tables("ProjectInformation"), ProjectInformationDataTable)
        If (initTable = True) Then
            If (Not (Me.tableProjectInformation) Is Nothing) Then
                Me.tableProjectInformation.InitVars()
            End If
        End If
        Me.tableLinearStatic_case = CType(MyBase.Tables("LinearStatic_case"), LinearStatic_caseDataTable)
        If (initTable = True) Then
            If (Not (Me.tableLinearStatic_case) Is Nothing) Then
                Me.tableLinearStatic_case.InitVars()
            End If
        End If
        Me.tableNonLinearStatic_case = CType(MyBase.Tables("NonLinearStatic_case"), NonLinearStatic_caseDataTable)
        If (initTable = True) Then
            If (Not (Me.tableNonLinearStatic_case) Is Nothing) Then
                Me.tableNonLinearStatic_case.InitVars()
            End If
        End If
        Me.tableResponseSpectrum_case = CType(MyBase.Tables("ResponseSpectrum_case"), ResponseSpectrum_caseDataTable)
        If (initTable = True) Then
            If (Not (Me.tableResponseSpectrum_case) Is Nothing) Then
                Me.tableResponseSpectrum_case.InitVars()
            End If
        End If
        Me.tableTimeHistory_case = CType(MyBase.Tables("TimeHistory_case"), TimeHistory_caseDataTable)
        If (initTable = True) Then
            If (Not (Me.tableTimeHistory_case) Is Nothing) Then
                Me.tableTimeHistory_case.InitVars()
            End If
        End If
        Me.tableResponseSpectrumFunctionStandard = CType(MyBase.Tables("ResponseSpectrumFunctionStandard"), ResponseSpectrumFunctionStandardDataTable)
        If (initTable = True) Then
            If (Not (Me.tableResponseSpectrumFunctionStandard) Is Nothing) Then
                Me.tableResponseSpectrumFunctionStandard.InitVars()
            End If
        End If
        Me.tableResponseSpectrumOther = CType(MyBase.Tables("ResponseSpectrumOther"), ResponseSpectrumOtherDataTable)
        If (initTable = True) Then
            If (Not (Me.tableResponseSpectrumOther) Is Nothing) Then
                Me.tableResponseSpectrumOther.InitVars()
            End If
        End If
        Me.tableTimeHistoryFunctionCosine = CType(MyBase.Tables("TimeHistoryFunctionCosine"), TimeHistoryFunctionCosineDataTable)
        If (initTable = True) Then
            If (Not (Me.tableTimeHistoryFunctionCosine) Is Nothing) Then
                Me.tableTimeHistoryFunctionCosine.InitVars()
            End If
        End If
        Me.tableTimeHistoryFunctionSine = CType(MyBase.Tables("TimeHistoryFunctionSine"), TimeHistoryFunctionSineDataTable)
        If (initTable = True) Then
            If (Not (Me.tableTimeHistoryFunctionSine) Is Nothing) Then
                Me.tableTimeHistoryFunctionSine.InitVars()
            End If
        End If
        Me.tableTimeHistoryFunctionRamp = CType(MyBase.Tables("TimeHistoryFunctionRamp"), TimeHistoryFunctionRampDataTable)
        If (initTable = True) Then
            If (Not (Me.tableTimeHistoryFunctionRamp) Is Nothing) Then
                Me.tableTimeHistoryFunctionRamp.InitVars()
            End If
        End If
        Me.tableTimeHistoryFunctionSawTooth = CType(MyBase.Tables("TimeHistoryFunctionSawTooth"), TimeHistoryFunctionSawToothDataTable)
        If (initTable = True) Then
            If (Not (Me.tableTimeHistoryFunctionSawTooth) Is Nothing) Then
                Me.tableTimeHistoryFunctionSawTooth.InitVars()
            End If
        End If
        Me.tableTimeHistoryFunctionTriangular = CType(MyBase.Tables("TimeHistoryFunctionTriangular"), TimeHistoryFunctionTriangularDataTable)
        If (initTable = True) Then
            If (Not (Me.tableTimeHistoryFunctionTriangular) Is Nothing) Then
                Me.tableTimeHistoryFunctionTriangular.InitVars()
            End If
        End If
        Me.tableTimeHistoryFunctionOther = CType(MyBase.Tables("TimeHistoryFunctionOther"), TimeHistoryFunctionOtherDataTable)
        If (initTable = True) Then
            If (Not (Me.tableTimeHistoryFunctionOther) Is Nothing) Then
                Me.tableTimeHistoryFunctionOther.InitVars()
            End If
        End If
        Me.tableLoadCombination = CType(MyBase.Tables("LoadCombination"), LoadCombinationDataTable)
        If (initTable = True) Then
            If (Not (Me.tableLoadCombination) Is Nothing) Then
                Me.tableLoadCombination.InitVars()
            End If
        End If
        Me.tableNode = CType(MyBase.Tables("Node"), NodeDataTable)
        If (initTable = True) Then
            If (Not (Me.tableNode) Is Nothing) Then
                Me.tableNode.InitVars()
            End If
        End If
        Me.tableNodalLoads = CType(MyBase.Tables("NodalLoads"), NodalLoadsDataTable)
        If (initTable = True) Then
            If (Not (Me.tableNodalLoads) Is Nothing) Then
                Me.tableNodalLoads.InitVars()
            End If
        End If
        Me.tableOtherData = CType(MyBase.Tables("OtherData"), OtherDataDataTable)
        If (initTable = True) Then
            If (Not (Me.tableOtherData) Is Nothing) Then
                Me.tableOtherData.InitVars()
            End If
        End If
        Me.tableSpanLoads = CType(MyBase.Tables("SpanLoads"), SpanLoadsDataTable)
        If (initTable = True) Then
            If (Not (Me.tableSpanLoads) Is Nothing) Then
                Me.tableSpanLoads.InitVars()
            End If
        End If
        Me.tableUnits = CType(MyBase.Tables("Units"), UnitsDataTable)
        If (initTable = True) Then
            If (Not (Me.tableUnits) Is Nothing) Then
                Me.tableUnits.InitVars()
            End If
        End If
        Me.tableUniformLoads = CType(MyBase.Tables("UniformLoads"), UniformLoadsDataTable)
        If (initTable = True) Then
            If (Not (Me.tableUniformLoads) Is Nothing) Then
                Me.tableUniformLoads.InitVars()
            End If
        End If
        Me.tableFrameElement = CType(MyBase.Tables("FrameElement"), FrameElementDataTable)
        If (initTable = True) Then
            If (Not (Me.tableFrameElement) Is Nothing) Then
                Me.tableFrameElement.InitVars()
            End If
        End If
        Me.tableModes = CType(MyBase.Tables("Modes"), ModesDataTable)
        If (initTable = True) Then
            If (Not (Me.tableModes) Is Nothing) Then
                Me.tableModes.InitVars()
            End If
        End If
        Me.tableSupportReactions = CType(MyBase.Tables("SupportReactions"), SupportReactionsDataTable)
        If (initTable = True) Then
            If (Not (Me.tableSupportReactions) Is Nothing) Then
                Me.tableSupportReactions.InitVars()
            End If
        End If
        Me.tableTotalReactions = CType(MyBase.Tables("TotalReactions"), TotalReactionsDataTable)
        If (initTable = True) Then
            If (Not (Me.tableTotalReactions) Is Nothing) Then
                Me.tableTotalReactions.InitVars()
            End If
        End If
        Me.tableNodeDisplacements = CType(MyBase.Tables("NodeDisplacements"), NodeDisplacementsDataTable)
        If (initTable = True) Then
            If (Not (Me.tableNodeDisplacements) Is Nothing) Then
                Me.tableNodeDisplacements.InitVars()
            End If
        End If
        Me.tableFrameForcesDeformations = CType(MyBase.Tables("FrameForcesDeformations"), FrameForcesDeformationsDataTable)
        If (initTable = True) Then
            If (Not (Me.tableFrameForcesDeformations) Is Nothing) Then
                Me.tableFrameForcesDeformations.InitVars()
            End If
        End If
        Me.tableModalResults = CType(MyBase.Tables("ModalResults"), ModalResultsDataTable)
        If (initTable = True) Then
            If (Not (Me.tableModalResults) Is Nothing) Then
                Me.tableModalResults.InitVars()
            End If
        End If
        Me.tableForceDeformationImages = CType(MyBase.Tables("ForceDeformationImages"), ForceDeformationImagesDataTable)
        If (initTable = True) Then
            If (Not (Me.tableForceDeformationImages) Is Nothing) Then
                Me.tableForceDeformationImages.InitVars()
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "DataSet1"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/DataSet1.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableMaterial = New MaterialDataTable()
        Me.Tables.Add(Me.tableMaterial)
        Me.tableElementSection = New ElementSectionDataTable()
        Me.Tables.Add(Me.tableElementSection)
        Me.tableProjectInformation = New ProjectInformationDataTable()
        Me.Tables.Add(Me.tableProjectInformation)
        Me.tableLinearStatic_case = New LinearStatic_caseDataTable()
        Me.Tables.Add(Me.tableLinearStatic_case)
        Me.tableNonLinearStatic_case = New NonLinearStatic_caseDataTable()
        Me.Tables.Add(Me.tableNonLinearStatic_case)
        Me.tableResponseSpectrum_case = New ResponseSpectrum_caseDataTable()
        Me.Tables.Add(Me.tableResponseSpectrum_case)
        Me.tableTimeHistory_case = New TimeHistory_caseDataTable()
        Me.Tables.Add(Me.tableTimeHistory_case)
        Me.tableResponseSpectrumFunctionStandard = New ResponseSpectrumFunctionStandardDataTable()
        Me.Tables.Add(Me.tableResponseSpectrumFunctionStandard)
        Me.tableResponseSpectrumOther = New ResponseSpectrumOtherDataTable()
        Me.Tables.Add(Me.tableResponseSpectrumOther)
        Me.tableTimeHistoryFunctionCosine = New TimeHistoryFunctionCosineDataTable()
        Me.Tables.Add(Me.tableTimeHistoryFunctionCosine)
        Me.tableTimeHistoryFunctionSine = New TimeHistoryFunctionSineDataTable()
        Me.Tables.Add(Me.tableTimeHistoryFunctionSine)
        Me.tableTimeHistoryFunctionRamp = New TimeHistoryFunctionRampDataTable()
        Me.Tables.Add(Me.tableTimeHistoryFunctionRamp)
        Me.tableTimeHistoryFunctionSawTooth = New TimeHistoryFunctionSawToothDataTable()
        Me.Tables.Add(Me.tableTimeHistoryFunctionSawTooth)
        Me.tableTimeHistoryFunctionTriangular = New TimeHistoryFunctionTriangularDataTable()
        Me.Tables.Add(Me.tableTimeHistoryFunctionTriangular)
        Me.tableTimeHistoryFunctionOther = New TimeHistoryFunctionOtherDataTable()
        Me.Tables.Add(Me.tableTimeHistoryFunctionOther)
        Me.tableLoadCombination = New LoadCombinationDataTable()
        Me.Tables.Add(Me.tableLoadCombination)
        Me.tableNode = New NodeDataTable()
        Me.Tables.Add(Me.tableNode)
        Me.tableNodalLoads = New NodalLoadsDataTable()
        Me.Tables.Add(Me.tableNodalLoads)
        Me.tableOtherData = New OtherDataDataTable()
        Me.Tables.Add(Me.tableOtherData)
        Me.tableSpanLoads = New SpanLoadsDataTable()
        Me.Tables.Add(Me.tableSpanLoads)
        Me.tableUnits = New UnitsDataTable()
        Me.Tables.Add(Me.tableUnits)
        Me.tableUniformLoads = New UniformLoadsDataTable()
        Me.Tables.Add(Me.tableUniformLoads)
        Me.tableFrameElement = New FrameElementDataTable()
        Me.Tables.Add(Me.tableFrameElement)
        Me.tableModes = New ModesDataTable()
        Me.Tables.Add(Me.tableModes)
        Me.tableSupportReactions = New SupportReactionsDataTable()
        Me.Tables.Add(Me.tableSupportReactions)
        Me.tableTotalReactions = New TotalReactionsDataTable()
        Me.Tables.Add(Me.tableTotalReactions)
        Me.tableNodeDisplacements = New NodeDisplacementsDataTable()
        Me.Tables.Add(Me.tableNodeDisplacements)
        Me.tableFrameForcesDeformations = New FrameForcesDeformationsDataTable()
        Me.Tables.Add(Me.tableFrameForcesDeformations)
        Me.tableModalResults = New ModalResultsDataTable()
        Me.Tables.Add(Me.tableModalResults)
        Me.tableForceDeformationImages = New ForceDeformationImagesDataTable()
        Me.Tables.Add(Me.tableForceDeformationImages)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeMaterial() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeElementSection() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeProjectInformation() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeLinearStatic_case() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeNonLinearStatic_case() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeResponseSpectrum_case() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTimeHistory_case() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeResponseSpectrumFunctionStandard() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeResponseSpectrumOther() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTimeHistoryFunctionCosine() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTimeHistoryFunctionSine() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTimeHistoryFunctionRamp() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTimeHistoryFunctionSawTooth() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTimeHistoryFunctionTriangular() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTimeHistoryFunctionOther() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeLoadCombination() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeNode() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeNodalLoads() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeOtherData() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeSpanLoads() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeUnits() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeUniformLoads() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeFrameElement() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeModes() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeSupportReactions() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTotalReactions() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeNodeDisplacements() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeFrameForcesDeformations() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeModalResults() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeForceDeformationImages() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As DataSet1 = New DataSet1()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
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
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class MaterialDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnE As Global.System.Data.DataColumn
        
        Private columnG As Global.System.Data.DataColumn
        
        Private columngama As Global.System.Data.DataColumn
        
        Private columna As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Material"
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
        Public ReadOnly Property EColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnE
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnG
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property gamaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columngama
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property aColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columna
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As MaterialRow
            Get
                Return CType(Me.Rows(index),MaterialRow)
            End Get
        End Property
        
        Public Event MaterialRowChanging As MaterialRowChangeEventHandler
        
        Public Event MaterialRowChanged As MaterialRowChangeEventHandler
        
        Public Event MaterialRowDeleting As MaterialRowChangeEventHandler
        
        Public Event MaterialRowDeleted As MaterialRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMaterialRow(ByVal row As MaterialRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMaterialRow(ByVal Name As String, ByVal E As String, ByVal G As String, ByVal gama As String, ByVal a As String) As MaterialRow
            Dim rowMaterialRow As MaterialRow = CType(Me.NewRow,MaterialRow)
            Dim columnValuesArray() As Object = New Object() {Name, E, G, gama, a}
            rowMaterialRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowMaterialRow)
            Return rowMaterialRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByName(ByVal Name As String) As MaterialRow
            Return CType(Me.Rows.Find(New Object() {Name}),MaterialRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MaterialDataTable = CType(MyBase.Clone,MaterialDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MaterialDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnName = MyBase.Columns("Name")
            Me.columnE = MyBase.Columns("E")
            Me.columnG = MyBase.Columns("G")
            Me.columngama = MyBase.Columns("gama")
            Me.columna = MyBase.Columns("a")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnE = New Global.System.Data.DataColumn("E", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnE)
            Me.columnG = New Global.System.Data.DataColumn("G", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnG)
            Me.columngama = New Global.System.Data.DataColumn("gama", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngama)
            Me.columna = New Global.System.Data.DataColumn("a", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columna)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnName}, true))
            Me.columnName.AllowDBNull = false
            Me.columnName.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewMaterialRow() As MaterialRow
            Return CType(Me.NewRow,MaterialRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MaterialRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MaterialRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.MaterialRowChangedEvent) Is Nothing) Then
                RaiseEvent MaterialRowChanged(Me, New MaterialRowChangeEvent(CType(e.Row,MaterialRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.MaterialRowChangingEvent) Is Nothing) Then
                RaiseEvent MaterialRowChanging(Me, New MaterialRowChangeEvent(CType(e.Row,MaterialRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.MaterialRowDeletedEvent) Is Nothing) Then
                RaiseEvent MaterialRowDeleted(Me, New MaterialRowChangeEvent(CType(e.Row,MaterialRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.MaterialRowDeletingEvent) Is Nothing) Then
                RaiseEvent MaterialRowDeleting(Me, New MaterialRowChangeEvent(CType(e.Row,MaterialRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveMaterialRow(ByVal row As MaterialRow)
            Me.Rows.Remove(row)
        End Sub
    End Class
    
End Class
