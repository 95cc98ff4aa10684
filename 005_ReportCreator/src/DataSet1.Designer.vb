'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
 Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("DataSet1"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class DataSet1
    Inherits Global.System.Data.DataSet
    
    Private tableMaterial As MaterialDataTable
    
    Private tableElementSection As ElementSectionDataTable
    
    Private tableProjectInformation As ProjectInformationDataTable
    
    Private tableLinearStatic_case As LinearStatic_caseDataTable
    
    Private tableNonLinearStatic_case As NonLinearStatic_caseDataTable
    
    Private tableResponseSpectrum_case As ResponseSpectrum_caseDataTable
    
    Private tableTimeHistory_case As TimeHistory_caseDataTable
    
    Private tableResponseSpectrumFunctionStandard As ResponseSpectrumFunctionStandardDataTable
    
    Private tableResponseSpectrumOther As ResponseSpectrumOtherDataTable
    
    Private tableTimeHistoryFunctionCosine As TimeHistoryFunctionCosineDataTable
    
    Private tableTimeHistoryFunctionSine As TimeHistoryFunctionSineDataTable
    
    Private tableTimeHistoryFunctionRamp As TimeHistoryFunctionRampDataTable
    
    Private tableTimeHistoryFunctionSawTooth As TimeHistoryFunctionSawToothDataTable
    
    Private tableTimeHistoryFunctionTriangular As TimeHistoryFunctionTriangularDataTable
    
    Private tableTimeHistoryFunctionOther As TimeHistoryFunctionOtherDataTable
    
    Private tableLoadCombination As LoadCombinationDataTable
    
    Private tableNode As NodeDataTable
    
    Private tableNodalLoads As NodalLoadsDataTable
    
    Private tableOtherData As OtherDataDataTable
    
    Private tableSpanLoads As SpanLoadsDataTable
    
    Private tableUnits As UnitsDataTable
    
    Private tableUniformLoads As UniformLoadsDataTable
    
    Private tableFrameElement As FrameElementDataTable
    
    Private tableModes As ModesDataTable
    
    Private tableSupportReactions As SupportReactionsDataTable
    
    Private tableTotalReactions As TotalReactionsDataTable
    
    Private tableNodeDisplacements As NodeDisplacementsDataTable
    
    Private tableFrameForcesDeformations As FrameForcesDeformationsDataTable
    
    Private tableModalResults As ModalResultsDataTable
    
    Private tableForceDeformationImages As ForceDeformationImagesDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("Material")) Is Nothing) Then
                MyBase.Tables.Add(New MaterialDataTable(ds.Tables("Material")))
            End If
            If (Not (ds.Tables("ElementSection")) Is Nothing) Then
                MyBase.Tables.Add(New ElementSectionDataTable(ds.Tables("ElementSection")))
            End If
            If (Not (ds.Tables("ProjectInformation")) Is Nothing) Then
                MyBase.Tables.Add(New ProjectInformationDataTable(ds.Tables("ProjectInformation")))
            End If
            If (Not (ds.Tables("LinearStatic_case")) Is Nothing) Then
                MyBase.Tables.Add(New LinearStatic_caseDataTable(ds.Tables("LinearStatic_case")))
            End If
            If (Not (ds.Tables("NonLinearStatic_case")) Is Nothing) Then
                MyBase.Tables.Add(New NonLinearStatic_caseDataTable(ds.Tables("NonLinearStatic_case")))
            End If
            If (Not (ds.Tables("ResponseSpectrum_case")) Is Nothing) Then
                MyBase.Tables.Add(New ResponseSpectrum_caseDataTable(ds.Tables("ResponseSpectrum_case")))
            End If
            If (Not (ds.Tables("TimeHistory_case")) Is Nothing) Then
                MyBase.Tables.Add(New TimeHistory_caseDataTable(ds.Tables("TimeHistory_case")))
            End If
            If (Not (ds.Tables("ResponseSpectrumFunctionStandard")) Is Nothing) Then
                MyBase.Tables.Add(New ResponseSpectrumFunctionStandardDataTable(ds.Tables("ResponseSpectrumFunctionStandard")))
            End If
            If (Not (ds.Tables("ResponseSpectrumOther")) Is Nothing) Then
                MyBase.Tables.Add(New ResponseSpectrumOtherDataTable(ds.Tables("ResponseSpectrumOther")))
            End If
            If (Not (ds.Tables("TimeHistoryFunctionCosine")) Is Nothing) Then
                MyBase.Tables.Add(New TimeHistoryFunctionCosineDataTable(ds.Tables("TimeHistoryFunctionCosine")))
            End If
            If (Not (ds.Tables("TimeHistoryFunctionSine")) Is Nothing) Then
                MyBase.Tables.Add(New TimeHistoryFunctionSineDataTable(ds.Tables("TimeHistoryFunctionSine")))
            End If
            If (Not (ds.Tables("TimeHistoryFunctionRamp")) Is Nothing) Then
                MyBase.Tables.Add(New TimeHistoryFunctionRampDataTable(ds.Tables("TimeHistoryFunctionRamp")))
            End If
            If (Not (ds.Tables("TimeHistoryFunctionSawTooth")) Is Nothing) Then
                MyBase.Tables.Add(New TimeHistoryFunctionSawToothDataTable(ds.Tables("TimeHistoryFunctionSawTooth")))
            End If
            If (Not (ds.Tables("TimeHistoryFunctionTriangular")) Is Nothing) Then
                MyBase.Tables.Add(New TimeHistoryFunctionTriangularDataTable(ds.Tables("TimeHistoryFunctionTriangular")))
            End If
            If (Not (ds.Tables("TimeHistoryFunctionOther")) Is Nothing) Then
                MyBase.Tables.Add(New TimeHistoryFunctionOtherDataTable(ds.Tables("TimeHistoryFunctionOther")))
            End If
            If (Not (ds.Tables("LoadCombination")) Is Nothing) Then
                MyBase.Tables.Add(New LoadCombinationDataTable(ds.Tables("LoadCombination")))
            End If
            If (Not (ds.Tables("Node")) Is Nothing) Then
                MyBase.Tables.Add(New NodeDataTable(ds.Tables("Node")))
            End If
            If (Not (ds.Tables("NodalLoads")) Is Nothing) Then
                MyBase.Tables.Add(New NodalLoadsDataTable(ds.Tables("NodalLoads")))
            End If
            If (Not (ds.Tables("OtherData")) Is Nothing) Then
                MyBase.Tables.Add(New OtherDataDataTable(ds.Tables("OtherData")))
            End If
            If (Not (ds.Tables("SpanLoads")) Is Nothing) Then
                MyBase.Tables.Add(New SpanLoadsDataTable(ds.Tables("SpanLoads")))
            End If
            If (Not (ds.Tables("Units")) Is Nothing) Then
                MyBase.Tables.Add(New UnitsDataTable(ds.Tables("Units")))
            End If
            If (Not (ds.Tables("UniformLoads")) Is Nothing) Then
                MyBase.Tables.Add(New UniformLoadsDataTable(ds.Tables("UniformLoads")))
            End If
            If (Not (ds.Tables("FrameElement")) Is Nothing) Then
                MyBase.Tables.Add(New FrameElementDataTable(ds.Tables("FrameElement")))
            End If
            If (Not (ds.Tables("Modes")) Is Nothing) Then
                MyBase.Tables.Add(New ModesDataTable(ds.Tables("Modes")))
            End If
            If (Not (ds.Tables("SupportReactions")) Is Nothing) Then
                MyBase.Tables.Add(New SupportReactionsDataTable(ds.Tables("SupportReactions")))
            End If
            If (Not (ds.Tables("TotalReactions")) Is Nothing) Then
                MyBase.Tables.Add(New TotalReactionsDataTable(ds.Tables("TotalReactions")))
            End If
            If (Not (ds.Tables("NodeDisplacements")) Is Nothing) Then
                MyBase.Tables.Add(New NodeDisplacementsDataTable(ds.Tables("NodeDisplacements")))
            End If
            If (Not (ds.Tables("FrameForcesDeformations")) Is Nothing) Then
                MyBase.Tables.Add(New FrameForcesDeformationsDataTable(ds.Tables("FrameForcesDeformations")))
            End If
            If (Not (ds.Tables("ModalResults")) Is Nothing) Then
                MyBase.Tables.Add(New ModalResultsDataTable(ds.Tables("ModalResults")))
            End If
            If (Not (ds.Tables("ForceDeformationImages")) Is Nothing) Then
                MyBase.Tables.Add(New ForceDeformationImagesDataTable(ds.Tables("ForceDeformationImages")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Material() As MaterialDataTable
        Get
            Return Me.tableMaterial
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ElementSection() As ElementSectionDataTable
        Get
            Return Me.tableElementSection
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ProjectInformation() As ProjectInformationDataTable
        Get
            Return Me.tableProjectInformation
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property LinearStatic_case() As LinearStatic_caseDataTable
        Get
            Return Me.tableLinearStatic_case
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property NonLinearStatic_case() As NonLinearStatic_caseDataTable
        Get
            Return Me.tableNonLinearStatic_case
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ResponseSpectrum_case() As ResponseSpectrum_caseDataTable
        Get
            Return Me.tableResponseSpectrum_case
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TimeHistory_case() As TimeHistory_caseDataTable
        Get
            Return Me.tableTimeHistory_case
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ResponseSpectrumFunctionStandard() As ResponseSpectrumFunctionStandardDataTable
        Get
            Return Me.tableResponseSpectrumFunctionStandard
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ResponseSpectrumOther() As ResponseSpectrumOtherDataTable
        Get
            Return Me.tableResponseSpectrumOther
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TimeHistoryFunctionCosine() As TimeHistoryFunctionCosineDataTable
        Get
            Return Me.tableTimeHistoryFunctionCosine
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TimeHistoryFunctionSine() As TimeHistoryFunctionSineDataTable
        Get
            Return Me.tableTimeHistoryFunctionSine
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TimeHistoryFunctionRamp() As TimeHistoryFunctionRampDataTable
        Get
            Return Me.tableTimeHistoryFunctionRamp
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TimeHistoryFunctionSawTooth() As TimeHistoryFunctionSawToothDataTable
        Get
            Return Me.tableTimeHistoryFunctionSawTooth
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TimeHistoryFunctionTriangular() As TimeHistoryFunctionTriangularDataTable
        Get
            Return Me.tableTimeHistoryFunctionTriangular
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TimeHistoryFunctionOther() As TimeHistoryFunctionOtherDataTable
        Get
            Return Me.tableTimeHistoryFunctionOther
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property LoadCombination() As LoadCombinationDataTable
        Get
            Return Me.tableLoadCombination
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Node() As NodeDataTable
        Get
            Return Me.tableNode
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property NodalLoads() As NodalLoadsDataTable
        Get
            Return Me.tableNodalLoads
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property OtherData() As OtherDataDataTable
        Get
            Return Me.tableOtherData
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property SpanLoads() As SpanLoadsDataTable
        Get
            Return Me.tableSpanLoads
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Units() As UnitsDataTable
        Get
            Return Me.tableUnits
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property UniformLoads() As UniformLoadsDataTable
        Get
            Return Me.tableUniformLoads
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property FrameElement() As FrameElementDataTable
        Get
            Return Me.tableFrameElement
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Modes() As ModesDataTable
        Get
            Return Me.tableModes
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property SupportReactions() As SupportReactionsDataTable
        Get
            Return Me.tableSupportReactions
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property TotalReactions() As TotalReactionsDataTable
        Get
            Return Me.tableTotalReactions
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property NodeDisplacements() As NodeDisplacementsDataTable
        Get
            Return Me.tableNodeDisplacements
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property FrameForcesDeformations() As FrameForcesDeformationsDataTable
        Get
            Return Me.tableFrameForcesDeformations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ModalResults() As ModalResultsDataTable
        Get
            Return Me.tableModalResults
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ForceDeformationImages() As ForceDeformationImagesDataTable
        Get
            Return Me.tableForceDeformationImages
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As DataSet1 = CType(MyBase.Clone,DataSet1)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("Material")) Is Nothing) Then
                MyBase.Tables.Add(New MaterialDataTable(ds.Tables("Material")))
            End If
            If (Not (ds.Tables("ElementSection")) Is Nothing) Then
                MyBase.Tables.Add(New ElementSectionDataTable(ds.Tables("ElementSection")))
            End If
            If (Not (ds.Tables("ProjectInformation")) Is Nothing) Then
                MyBase.Tables.Add(New ProjectInformationDataTable(ds.Tables("ProjectInformation")))
            End If
            If (Not (ds.Tables("LinearStatic_case")) Is Nothing) Then
                MyBase.Tables.Add(New LinearStatic_caseDataTable(ds.Tables("LinearStatic_case")))
            End If
            If (Not (ds.Tables("NonLinearStatic_case")) Is Nothing) Then
                MyBase.Tables.Add(New NonLinearStatic_caseDataTable(ds.Tables("NonLinearStatic_case")))
            End If
            If (Not (ds.Tables("ResponseSpectrum_case")) Is Nothing) Then
                MyBase.Tables.Add(New ResponseSpectrum_caseDataTable(ds.Tables("ResponseSpectrum_case")))
            End If
            If (Not (ds.Tables("TimeHistory_case")) Is Nothing) Then
                MyBase.Tables.Add(New TimeHistory_caseDataTable(ds.Tables("TimeHistory_case")))
            End If
            If (Not (ds.Tables("ResponseSpectrumFunctionStandard")) Is Nothing) Then
                MyBase.Tables.Add(New ResponseSpectrumFunctionStandardDataTable(ds.Tables("ResponseSpectrumFunctionStandard")))
            End If
            If (Not (ds.Tables("ResponseSpectrumOther")) Is Nothing) Then
                MyBase.Tables.Add(New ResponseSpectrumOtherDataTable(ds.Tables("ResponseSpectrumOther")))
            End If
            If (Not (ds.Tables("TimeHistoryFunctionCosine")) Is Nothing) Then
                MyBase.Tables.Add(New TimeHistoryFunctionCosineDataTable(ds.Tables("TimeHistoryFunctionCosine")))
            End If
            If (Not (ds.Tables("TimeHistoryFunctionSine")) Is Nothing) Then
                MyBase.Tables.Add(New TimeHistoryFunctionSineDataTable(ds.Tables("TimeHistoryFunctionSine")))
            End If
            If (Not (ds.Tables("TimeHistoryFunctionRamp")) Is Nothing) Then
                MyBase.Tables.Add(New TimeHistoryFunctionRampDataTable(ds.Tables("TimeHistoryFunctionRamp")))
            End If
            If (Not (ds.Tables("TimeHistoryFunctionSawTooth")) Is Nothing) Then
                MyBase.Tables.Add(New TimeHistoryFunctionSawToothDataTable(ds.Tables("TimeHistoryFunctionSawTooth")))
            End If
            If (Not (ds.Tables("TimeHistoryFunctionTriangular")) Is Nothing) Then
                MyBase.Tables.Add(New TimeHistoryFunctionTriangularDataTable(ds.Tables("TimeHistoryFunctionTriangular")))
            End If
            If (Not (ds.Tables("TimeHistoryFunctionOther")) Is Nothing) Then
                MyBase.Tables.Add(New TimeHistoryFunctionOtherDataTable(ds.Tables("TimeHistoryFunctionOther")))
            End If
            If (Not (ds.Tables("LoadCombination")) Is Nothing) Then
                MyBase.Tables.Add(New LoadCombinationDataTable(ds.Tables("LoadCombination")))
            End If
            If (Not (ds.Tables("Node")) Is Nothing) Then
                MyBase.Tables.Add(New NodeDataTable(ds.Tables("Node")))
            End If
            If (Not (ds.Tables("NodalLoads")) Is Nothing) Then
                MyBase.Tables.Add(New NodalLoadsDataTable(ds.Tables("NodalLoads")))
            End If
            If (Not (ds.Tables("OtherData")) Is Nothing) Then
                MyBase.Tables.Add(New OtherDataDataTable(ds.Tables("OtherData")))
            End If
            If (Not (ds.Tables("SpanLoads")) Is Nothing) Then
                MyBase.Tables.Add(New SpanLoadsDataTable(ds.Tables("SpanLoads")))
            End If
            If (Not (ds.Tables("Units")) Is Nothing) Then
                MyBase.Tables.Add(New UnitsDataTable(ds.Tables("Units")))
            End If
            If (Not (ds.Tables("UniformLoads")) Is Nothing) Then
                MyBase.Tables.Add(New UniformLoadsDataTable(ds.Tables("UniformLoads")))
            End If
            If (Not (ds.Tables("FrameElement")) Is Nothing) Then
                MyBase.Tables.Add(New FrameElementDataTable(ds.Tables("FrameElement")))
            End If
            If (Not (ds.Tables("Modes")) Is Nothing) Then
                MyBase.Tables.Add(New ModesDataTable(ds.Tables("Modes")))
            End If
            If (Not (ds.Tables("SupportReactions")) Is Nothing) Then
                MyBase.Tables.Add(New SupportReactionsDataTable(ds.Tables("SupportReactions")))
            End If
            If (Not (ds.Tables("TotalReactions")) Is Nothing) Then
                MyBase.Tables.Add(New TotalReactionsDataTable(ds.Tables("TotalReactions")))
            End If
            If (Not (ds.Tables("NodeDisplacements")) Is Nothing) Then
                MyBase.Tables.Add(New NodeDisplacementsDataTable(ds.Tables("NodeDisplacements")))
            End If
            If (Not (ds.Tables("FrameForcesDeformations")) Is Nothing) Then
                MyBase.Tables.Add(New FrameForcesDeformationsDataTable(ds.Tables("FrameForcesDeformations")))
            End If
            If (Not (ds.Tables("ModalResults")) Is Nothing) Then
                MyBase.Tables.Add(New ModalResultsDataTable(ds.Tables("ModalResults")))
            End If
            If (Not (ds.Tables("ForceDeformationImages")) Is Nothing) Then
                MyBase.Tables.Add(New ForceDeformationImagesDataTable(ds.Tables("ForceDeformationImages")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
End Class
