' Declares the main form's state (the structural model, a socket client, licence and splash
' settings, undo/redo lists, file and folder defaults, recent projects and message flags) and a
' constructor that builds the designer controls.
Imports CommonClasses
Imports StructuralModel
Imports GeneralTools
Imports DrawControl
Imports DrawControl.Common
Imports DrawControl.StateMachine
Imports ZedGraph
Imports UIDataCreator
Imports Parameters
Imports Client
Imports Results

Partial Public Class Form1


#Region "Fields"
    ''' <summary>
    ''' WithEvents lets Handles clauses in this partial class react to the model's events, and
    ''' assigning a new instance to this field moves those handlers to it.
    ''' </summary>
    Public WithEvents Model As StructuralModel.StructuralModel = New StructuralModel.StructuralModel
    Private client As SocketClient = New SocketClient
    Private LicenseIsOK As Boolean = False
    Private customer_GlobalLicense As String = ""
    Private splashScreenMillisecs As Integer = 2000
    Private UndoRedoListCapacity As Integer = 50
    Private UndoRedoList As List(Of StructuralModel.StructuralModel) = New List(Of StructuralModel.StructuralModel)
    Private UndoRedoListChanges As List(Of String) = New List(Of String)
    Public MainformText As String = "2D Frame Analysis"
    Private _currentFileName As String = ""
    Public extension As String = "2df"
    Public myDocumentsFolder As String = "C:\Users\Demo\Documents"
    Public workingFolder As String = "C:\Users\Demo\Documents\Lantarex\2D Frame Analysis"
    Public TenRecentProjects As New List(Of projectStruct)
    Private userInformedAboutEnvelopes As Boolean = False
    'this variable indicates whether the program has been informed regarding the possibility of existing load combination results
    Private updateFound As Boolean = False
    Private openSampleFiles As Boolean = False
    Private dontShowLoadComboMsg As Boolean = False
#End Region

    ''' <summary>
    ''' InitializeComponent runs first so the designer-created controls exist before any later code
    ''' uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
