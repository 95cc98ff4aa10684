Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class NodalLoadsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AnalysisCaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAnalysisCase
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As NodalLoadsRow
            Get
                Return CType(Me.Rows(index),NodalLoadsRow)
            End Get
        End Property
        
        Public Event NodalLoadsRowChanging As NodalLoadsRowChangeEventHandler
        
        Public Event NodalLoadsRowChanged As NodalLoadsRowChangeEventHandler
        
        Public Event NodalLoadsRowDeleting As NodalLoadsRowChangeEventHandler
        
        Public Event NodalLoadsRowDeleted As NodalLoadsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddNodalLoadsRow(ByVal row As NodalLoadsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddNodalLoadsRow(ByVal NodeID As String, ByVal AnalysisCase As String, ByVal Px As String, ByVal Py As String, ByVal Mz As String) As NodalLoadsRow
            Dim rowNodalLoadsRow As NodalLoadsRow = CType(Me.NewRow,NodalLoadsRow)
            Dim columnValuesArray() As Object = New Object() {NodeID, AnalysisCase, Px, Py, Mz}
            rowNodalLoadsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowNodalLoadsRow)
            Return rowNodalLoadsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByAnalysisCaseNodeID(ByVal AnalysisCase As String, ByVal NodeID As String) As NodalLoadsRow
            Return CType(Me.Rows.Find(New Object() {AnalysisCase, NodeID}),NodalLoadsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As NodalLoadsDataTable = CType(MyBase.Clone,NodalLoadsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New NodalLoadsDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnNodeID = MyBase.Columns("NodeID")
            Me.columnAnalysisCase = MyBase.Columns("AnalysisCase")
            Me.columnPx = MyBase.Columns("Px")
            Me.columnPy = MyBase.Columns("Py")
            Me.columnMz = MyBase.Columns("Mz")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnNodeID = New Global.System.Data.DataColumn("NodeID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNodeID)
            Me.columnAnalysisCase = New Global.System.Data.DataColumn("AnalysisCase", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnalysisCase)
            Me.columnPx = New Global.System.Data.DataColumn("Px", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPx)
            Me.columnPy = New Global.System.Data.DataColumn("Py", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPy)
            Me.columnMz = New Global.System.Data.DataColumn("Mz", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMz)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnAnalysisCase, Me.columnNodeID}, true))
            Me.columnNodeID.AllowDBNull = false
            Me.columnAnalysisCase.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewNodalLoadsRow() As NodalLoadsRow
            Return CType(Me.NewRow,NodalLoadsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New NodalLoadsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(NodalLoadsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.NodalLoadsRowChangedEvent) Is Nothing) Then
                RaiseEvent NodalLoadsRowChanged(Me, New NodalLoadsRowChangeEvent(CType(e.Row,NodalLoadsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.NodalLoadsRowChangingEvent) Is Nothing) Then
                RaiseEvent NodalLoadsRowChanging(Me, New NodalLoadsRowChangeEvent(CType(e.Row,NodalLoadsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.NodalLoadsRowDeletedEvent) Is Nothing) Then
                RaiseEvent NodalLoadsRowDeleted(Me, New NodalLoadsRowChangeEvent(CType(e.Row,NodalLoadsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.NodalLoadsRowDeletingEvent) Is Nothing) Then
                RaiseEvent NodalLoadsRowDeleting(Me, New NodalLoadsRowChangeEvent(CType(e.Row,NodalLoadsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveNodalLoadsRow(ByVal row As NodalLoadsRow)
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
            attribute2.FixedValue = "NodalLoadsDataTable"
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
    Partial Public Class OtherDataDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnisDemo As Global.System.Data.DataColumn
        
        Private columnModelImage As Global.System.Data.DataColumn
        
        Private columnlumpedMassMatrix As Global.System.Data.DataColumn
        
        Private columnconsiderShearEffect As Global.System.Data.DataColumn
        
        Private columnloadSteps_NL As Global.System.Data.DataColumn
        
        Private columniterationsPerLoadStep_NL As Global.System.Data.DataColumn
        
        Private columnconvergenceTolerance As Global.System.Data.DataColumn
        
        Private columnNL_static_StiffnessMatrixUpdateMethod As Global.System.Data.DataColumn
        
        Private columnMassSource As Global.System.Data.DataColumn
        
        Private columnMassSourceLoadCombination As Global.System.Data.DataColumn
        
        Private columnGravityAcceleration As Global.System.Data.DataColumn
        
        Private columnRigidMultiplier As Global.System.Data.DataColumn
        
        Private columnProgramMode As Global.System.Data.DataColumn
        
        Private columnshow_ProjectInformation As Global.System.Data.DataColumn
        
        Private columnshow_ModelGeometry As Global.System.Data.DataColumn
        
        Private columnshow_Materials As Global.System.Data.DataColumn
        
        Private columnshow_CrossSections As Global.System.Data.DataColumn
        
        Private columnshow_NodeProperties As Global.System.Data.DataColumn
        
        Private columnshow_FrameElementProperties As Global.System.Data.DataColumn
        
        Private columnshow_LoadCaseDefinitions As Global.System.Data.DataColumn
        
        Private columnshow_TimeHistoryFunctions As Global.System.Data.DataColumn
        
        Private columnshow_ResponseSpectrumFunctions As Global.System.Data.DataColumn
        
        Private columnshow_NodalLoadsAssignments As Global.System.Data.DataColumn
        
        Private columnshow_FrameLoadsAssignments As Global.System.Data.DataColumn
        
        Private columnshow_LoadCOmbinationDefinitions As Global.System.Data.DataColumn
        
        Private columnshow_CalculationParameters As Global.System.Data.DataColumn
        
        Private columnshow_DeformedShape As Global.System.Data.DataColumn
        
        Private columnshow_SupportReactionsDiagram As Global.System.Data.DataColumn
        
        Private columnshow_AxialForceDiagram As Global.System.Data.DataColumn
        
        Private columnshow_ShearForceDiagram As Global.System.Data.DataColumn
        
        Private columnshow_BendingMomentDiagram As Global.System.Data.DataColumn
        
        Private columnshow_DynamicModes As Global.System.Data.DataColumn
        
        Private columnshow_SupportReactions As Global.System.Data.DataColumn
        
        Private columnshow_NodalDisplacements As Global.System.Data.DataColumn
        
        Private columnshow_FrameForces As Global.System.Data.DataColumn
        
        Private columnshow_FrameDeformations As Global.System.Data.DataColumn
        
        Private columnshow_ModalAnalysisInformation As Global.System.Data.DataColumn
        
        Private columnHasLinearStaticCases As Global.System.Data.DataColumn
        
        Private columnHasNonLinearStaticCases As Global.System.Data.DataColumn
        
        Private columnHasResponseSpectrumCases As Global.System.Data.DataColumn
        
        Private columnHasStandardResponseSpectrumFunctions As Global.System.Data.DataColumn
        
        Private columnHasOtherResponseSpectrumFunctions As Global.System.Data.DataColumn
        
        Private columnHasTimeHistoryCases As Global.System.Data.DataColumn
        
        Private columnHasSineTHFunction As Global.System.Data.DataColumn
        
        Private columnHasCosineTHFunction As Global.System.Data.DataColumn
        
        Private columnHasTriangularTHFunctions As Global.System.Data.DataColumn
        
        Private columnHasRampTHFunctions As Global.System.Data.DataColumn
        
        Private columnHasSawToothTHFunctions As Global.System.Data.DataColumn
        
        Private columnHasOtherTHFunction As Global.System.Data.DataColumn
        
        Private columnHasNodalLoadAssignements As Global.System.Data.DataColumn
        
        Private columnHasFrameUniformLoadsAssignments As Global.System.Data.DataColumn
        
        Private columnHasFrameTrapezoidalLoadsAssignments As Global.System.Data.DataColumn
        
        Private columnHasFrameSpanLoadsAssignments As Global.System.Data.DataColumn
        
        Private columnHasFrameThermalLoadsAssignments As Global.System.Data.DataColumn
        
        Private columnHasLoadCombinations As Global.System.Data.DataColumn
        
        Private columnHasModesCalculated As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "OtherData"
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
        Public ReadOnly Property isDemoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnisDemo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ModelImageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnModelImage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property lumpedMassMatrixColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlumpedMassMatrix
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property considerShearEffectColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnconsiderShearEffect
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property loadSteps_NLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnloadSteps_NL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property iterationsPerLoadStep_NLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columniterationsPerLoadStep_NL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property convergenceToleranceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnconvergenceTolerance
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NL_static_StiffnessMatrixUpdateMethodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNL_static_StiffnessMatrixUpdateMethod
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MassSourceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMassSource
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MassSourceLoadCombinationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMassSourceLoadCombination
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GravityAccelerationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGravityAcceleration
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RigidMultiplierColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRigidMultiplier
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ProgramModeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProgramMode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_ProjectInformationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_ProjectInformation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_ModelGeometryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_ModelGeometry
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_MaterialsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_Materials
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_CrossSectionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_CrossSections
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_NodePropertiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_NodeProperties
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_FrameElementPropertiesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_FrameElementProperties
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_LoadCaseDefinitionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_LoadCaseDefinitions
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_TimeHistoryFunctionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_TimeHistoryFunctions
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_ResponseSpectrumFunctionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_ResponseSpectrumFunctions
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_NodalLoadsAssignmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_NodalLoadsAssignments
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_FrameLoadsAssignmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_FrameLoadsAssignments
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_LoadCOmbinationDefinitionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_LoadCOmbinationDefinitions
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_CalculationParametersColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_CalculationParameters
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_DeformedShapeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_DeformedShape
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_SupportReactionsDiagramColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_SupportReactionsDiagram
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_AxialForceDiagramColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_AxialForceDiagram
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_ShearForceDiagramColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_ShearForceDiagram
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_BendingMomentDiagramColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_BendingMomentDiagram
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_DynamicModesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_DynamicModes
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_SupportReactionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_SupportReactions
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_NodalDisplacementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_NodalDisplacements
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_FrameForcesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_FrameForces
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_FrameDeformationsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_FrameDeformations
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property show_ModalAnalysisInformationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnshow_ModalAnalysisInformation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasLinearStaticCasesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasLinearStaticCases
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasNonLinearStaticCasesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasNonLinearStaticCases
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasResponseSpectrumCasesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasResponseSpectrumCases
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasStandardResponseSpectrumFunctionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasStandardResponseSpectrumFunctions
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasOtherResponseSpectrumFunctionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasOtherResponseSpectrumFunctions
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasTimeHistoryCasesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasTimeHistoryCases
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasSineTHFunctionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasSineTHFunction
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasCosineTHFunctionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasCosineTHFunction
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasTriangularTHFunctionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasTriangularTHFunctions
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasRampTHFunctionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasRampTHFunctions
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasSawToothTHFunctionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasSawToothTHFunctions
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasOtherTHFunctionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasOtherTHFunction
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasNodalLoadAssignementsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasNodalLoadAssignements
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasFrameUniformLoadsAssignmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasFrameUniformLoadsAssignments
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasFrameTrapezoidalLoadsAssignmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasFrameTrapezoidalLoadsAssignments
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasFrameSpanLoadsAssignmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasFrameSpanLoadsAssignments
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasFrameThermalLoadsAssignmentsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasFrameThermalLoadsAssignments
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasLoadCombinationsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasLoadCombinations
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasModesCalculatedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasModesCalculated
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As OtherDataRow
            Get
                Return CType(Me.Rows(index),OtherDataRow)
            End Get
        End Property
        
        Public Event OtherDataRowChanging As OtherDataRowChangeEventHandler
        
    End Class
    
End Class
