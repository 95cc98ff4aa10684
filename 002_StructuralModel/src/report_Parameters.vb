''' <summary>
''' Report section switches. Every section is shown by default except numeric values drawn on
''' diagrams.
''' </summary>
<Serializable()> Public Class report_Parameters


    ''' <summary>
    ''' Each flag turns one report section on or off. Nothing in this class ties the flags to each
    ''' other, so any combination is accepted, including every section off.
    ''' </summary>
    Public show_ProjectInformation, show_ModelGeometry, show_Materials, show_CrossSections, show_NodeProperties, show_FrameElementProperties, show_LoadCaseDefinitions As Boolean
    Public show_TimeHistoryFunctions, show_ResponseSpectrumFunctions, show_NodalLoadsAssignments, show_FrameLoadsAssignments, show_LoadCOmbinationDefinitions, show_CalculationParameters As Boolean
    Public show_DeformedShape, show_SupportReactionsDiagram, show_AxialForceDiagram, show_ShearForceDiagram, show_BendingMomentDiagram As Boolean
    Public show_DynamicModes, show_SupportReactions, show_NodalDisplacements, show_FrameForces, show_FrameDeformations, show_ModalAnalysisInformation As Boolean
    ''' <summary>
    ''' This is the only switch whose default is False. With it off, the diagrams switched on above
    ''' are drawn without their numeric values until a caller sets it.
    ''' </summary>
    Public show_ValuesOnDiagrams As Boolean
    ''' <summary>
    ''' Holds the names of the load cases and combinations chosen for the report. Clone passes it to
    ''' the List copy constructor, which throws on Nothing, so Clone requires this field to hold a
    ''' list.
    ''' </summary>
    Public LoadCasesCombosToShow As List(Of String)

    ''' <summary>
    ''' Sets all 24 section flags to True, leaves show_ValuesOnDiagrams off and starts with no names
    ''' chosen. A fresh instance therefore lists every section but selects no load case or
    ''' combination.
    ''' </summary>
    Public Sub New()
        show_ProjectInformation = True
        show_ModelGeometry = True
        show_Materials = True
        show_CrossSections = True
        show_NodeProperties = True
        show_FrameElementProperties = True
        show_LoadCaseDefinitions = True
        show_TimeHistoryFunctions = True
        show_ResponseSpectrumFunctions = True

        show_NodalLoadsAssignments = True
        show_FrameLoadsAssignments = True
        show_LoadCOmbinationDefinitions = True
        show_CalculationParameters = True

        show_DeformedShape = True
        show_SupportReactionsDiagram = True
        show_AxialForceDiagram = True
        show_ShearForceDiagram = True
        show_BendingMomentDiagram = True

        show_DynamicModes = True
        show_SupportReactions = True
        show_NodalDisplacements = True
        show_FrameForces = True
        show_FrameDeformations = True
        show_ModalAnalysisInformation = True

        show_ValuesOnDiagrams = False

        ' Creating the list here means the field holds a list right after construction, which
        ' Clone depends on.
        LoadCasesCombosToShow = New List(Of String)

    End Sub
    ''' <summary>
    ''' Any field added to this class must also be copied here, or the copy silently falls back to
    ''' the constructor default.
    ''' </summary>
    Public Function Clone() As report_Parameters
        ' The constructor first fills R with the defaults, and each assignment below overwrites
        ' one default with this instance's value. In all, 25 Booleans and the name list are
        ' copied.
        Dim R As New report_Parameters
        With R
            .show_ProjectInformation = Me.show_ProjectInformation
            .show_ModelGeometry = Me.show_ModelGeometry
            .show_Materials = Me.show_Materials
            .show_CrossSections = Me.show_CrossSections
            .show_NodeProperties = Me.show_NodeProperties
            .show_FrameElementProperties = Me.show_FrameElementProperties
            .show_LoadCaseDefinitions = Me.show_LoadCaseDefinitions
            .show_TimeHistoryFunctions = Me.show_TimeHistoryFunctions
            .show_ResponseSpectrumFunctions = Me.show_ResponseSpectrumFunctions

            .show_NodalLoadsAssignments = Me.show_NodalLoadsAssignments
            .show_FrameLoadsAssignments = Me.show_FrameLoadsAssignments
            .show_LoadCOmbinationDefinitions = Me.show_LoadCOmbinationDefinitions
            .show_CalculationParameters = Me.show_CalculationParameters

            .show_DeformedShape = Me.show_DeformedShape
            .show_SupportReactionsDiagram = Me.show_SupportReactionsDiagram
            .show_AxialForceDiagram = Me.show_AxialForceDiagram
            .show_ShearForceDiagram = Me.show_ShearForceDiagram
            .show_BendingMomentDiagram = Me.show_BendingMomentDiagram

            .show_DynamicModes = Me.show_DynamicModes
            .show_SupportReactions = Me.show_SupportReactions
            .show_NodalDisplacements = Me.show_NodalDisplacements
            .show_FrameForces = Me.show_FrameForces
            .show_FrameDeformations = Me.show_FrameDeformations
            .show_ModalAnalysisInformation = Me.show_ModalAnalysisInformation

            .show_ValuesOnDiagrams = Me.show_ValuesOnDiagrams

            ' A new list is built so that adding or removing names on the copy leaves the
            ' original's list unchanged.
            .LoadCasesCombosToShow = New List(Of String)(Me.LoadCasesCombosToShow)

        End With
        ' R's Booleans are independent values and its list is a separate object, so changing any
        ' field on R leaves this instance as it was.
        Return R
    End Function
End Class
