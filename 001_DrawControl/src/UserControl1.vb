' Edits and displays a two-dimensional structural model. It draws the model's elements, nodes,
' dimension lines, labels and analysis results through a world-to-pixel mapping kept in
' DrawingParams, and it turns mouse and keyboard input into edits that depend on the mode set in
' Flags. Every mouse event first passes through MouseSnap, which fills CurrentPointDeviceNoSnap,
' CurrentPointNoSnap and the snapped CurrentPoint; MouseDown, MouseMove and draw then read those
' fields rather than the event arguments. Actions that take several clicks (frames, cables,
' labels, dimension lines, moves, zoom windows, box selection) keep their partial state in private
' fields between clicks, and Flags_ActionCanceled clears that state. After an edit the control
' raises PossibleModelChange and related events for the host, and Refresh or Invalidate repaints
' it through draw.
Imports GeneralTools
Imports GeneralTools.StructuralAnalysis
Imports DrawControl.Transformations
Imports CommonClasses.Tools
Imports Frame3DD
Imports StructuralModel
Imports CommonClasses


''' <summary>
''' Most handlers return early while Model is Nothing, but DeleteSelected, HitTest, the
''' getCurrentValues methods and the Escape and Ctrl+A keys use Model directly. The host should
''' therefore assign Model, and then call FullZoom, before the control takes input.
''' </summary>
Public Class UserControl1

#Region "Variables"
#Region "Variables - Public"
    Private _ProgramMode As Program_Mode
    ''' <summary>
    ''' The setter passes the mode on to both assignment dialogs so they stay in step with the
    ''' control. Writing _ProgramMode directly would leave the dialogs on the old mode.
    ''' </summary>
    Public Property ProgramMode As Program_Mode
        Get
            Return _ProgramMode
        End Get
        Set(value As Program_Mode)
            _ProgramMode = value
            frameAssignsForm.ProgramMode = value
            nodeAssignsForm.ProgramMode = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the visible world window (xmin, xmax, ymin, ymax), the scales sx and sy in pixels per
    ''' world unit, which draw recomputes, and all display flags. CreateScreenBmp replaces this
    ''' instance with a clone, so outside code that keeps a reference to the old object stops
    ''' affecting the view.
    ''' </summary>
    Public DrawingParams As New CommonClasses.DrawingParameters

    ''' <summary>
    ''' When set together with ElementToShowOnly, drawing, reactions and the result-location marker
    ''' are limited to that one element. ShownElements matches it by reference, so it must be the
    ''' same instance that is held in Model.Elements.
    ''' </summary>
    Public showOnlyOneElement As Boolean = False
    Public ElementToShowOnly As Element = Nothing

#End Region

#Region "Variables - Events"
    'User control events
    Public Event CordsChanged(x As Double, y As Double)
    ''' <summary>
    ''' Carries the prompt for the next click. Flags_ActionCanceled sends an empty string so the
    ''' host can clear the prompt.
    ''' </summary>
    Public Event ShowUserInfo(info As String)

    ''' <summary>
    ''' Raised after clicks or keys that may change which entities are selected, including some that
    ''' changed nothing.
    ''' </summary>
    Public Event SelectionChanged()

    ''' <summary>
    ''' Raised after any change to the model's contents: adding, deleting, moving, or changing
    ''' loads, supports, labels and dimension lines.
    ''' </summary>
    Public Event PossibleModelChange()

    'Form1 events
    Public Event showNodeResultsForm(n As Node)
    ''' <summary>
    ''' These events only ask the host to open a form; the control opens none of them itself.
    ''' MouseDown raises them, and only in the results view after an analysis.
    ''' </summary>
    Public Event showFrameResultsForm(f As Frame)
    Public Event showCableResultsForm(c As Cable)
    Public Event showNodePropertiesForm(n As Node)
    ''' <summary>
    ''' loadTab is False for a double click and True in custom frame load mode, so the host can open
    ''' the form on its load page.
    ''' </summary>
    Public Event showFramePropertiesForm(f As Frame, loadTab As Boolean)


    ''' <summary>
    ''' Raised when frames or cables are added, deleted, moved, or given assignments copied from
    ''' another frame.
    ''' </summary>
    Public Event FrameCableAddedorModified()
#End Region


    ''' <summary>
    ''' AddElement assigns these objects, as they stand, to each new frame or cable. A Nothing value
    ''' reaches the element as Nothing.
    ''' </summary>
    Public CurrentMaterial As Material
    Public CurrentElementSection As ElementSection

#Region "Variables - Input forms"

    ''' <summary>
    ''' inputform1 supplies single values through value1, or text through valueTxt when ContainsTxt
    ''' is set. It serves nodal loads, springs, cable loads and labels. inputform2 serves only frame
    ''' uniform loads. KeyDown on either form is handled below so that Escape cancels.
    ''' </summary>
    Private WithEvents inputform1 As New Form1
    Private WithEvents inputform2 As New Form2

    ''' <summary>
    ''' The two assignment dialogs are shown modally once the source of a copy has been picked.
    ''' Their check boxes decide which groups of assignments ApplyToHovered copies from the Source
    ''' node or frame held next to them.
    ''' </summary>
    Private nodeAssignsForm As New NodalAssignsForm
    Private SourceNodeCopyAssigns As Node
    Private frameAssignsForm As New FrameAssignsForm
    Private SourceFrameCopyAssigns As Frame

#End Region

    Private _CurrentLoadCase As AnalysisCase
    ''' <summary>
    ''' The setter passes the case to every element and to both of its nodes. A node shared by
    ''' several elements simply receives the same value more than once. Nodes that belong to no
    ''' element are not reached here; NodeAt sets the case on nodes it creates.
    ''' </summary>
    Public Property CurrentLoadCase As AnalysisCase
        Get
            Return _CurrentLoadCase
        End Get
        Set(value As AnalysisCase)
            _CurrentLoadCase = value

            If Me.Model IsNot Nothing Then
                For Each e In Me.Model.Elements
                    e.CurrentLoadCase = Me.CurrentLoadCase
                    e.startingNode.CurrentLoadCase = Me.CurrentLoadCase
                    e.endingNode.CurrentLoadCase = Me.CurrentLoadCase
                Next
            End If

        End Set
    End Property
    Private _CurrentResults As ResultsCaseorCombo
    ''' <summary>
    ''' Passed on the same way as CurrentLoadCase. DrawResults, DrawReactions and the
    ''' getCurrentValues methods read the chosen case or combination, its step and its min or max
    ''' choice from here.
    ''' </summary>
    Public Property CurrentResults As ResultsCaseorCombo
        Get
            Return _CurrentResults
        End Get
        Set(value As ResultsCaseorCombo)
            _CurrentResults = value
            If Me.Model IsNot Nothing Then
                For Each e In Me.Model.Elements
                    e.CurrentResults = Me.CurrentResults
                    e.startingNode.CurrentResults = Me.CurrentResults
                    e.endingNode.CurrentResults = Me.CurrentResults
                Next
            End If

        End Set
    End Property

#Region "Variables - background image (?)"
    ''' <summary>
    ''' Pixel rectangle of the camera icon, set by draw each time the icon is painted. MouseDown
    ''' compares the raw click location against it, and only while showCameraImage is set.
    ''' </summary>
    Dim rectCameraImage As System.Drawing.Rectangle
#End Region

#Region "Variables - Rulers"
    ''' <summary>
    ''' Subdivision count and pixel lengths of the ruler ticks and offset, passed as they are to
    ''' DrawingPrimitives.DrawRuler.
    ''' </summary>
    Dim RulerSubDivisions As Integer = 5
    Dim RulerOffsetPixels As Integer = 2
    Dim RulerMajorLinePixels As Integer = 8
    Dim RulerMinorLinePixels As Integer = 4
    Dim MaximumWidthVerticalRulerValues As Double
    Dim MaximumHeightHorizontalRulerValues As Double

#End Region


    ''' <summary>
    ''' The model being edited and drawn. While it is Nothing, draw, MouseSnap, the mouse handlers
    ''' and the zoom-to-fit code do nothing.
    ''' </summary>
    Public Model As StructuralModel.StructuralModel

#Region "Variables - Keyboard Events"
    ''' <summary>
    ''' KeyDown sets this and KeyUp clears it, so a later KeyDown of A can tell that Ctrl is still
    ''' held and select everything.
    ''' </summary>
    Dim bControlkeyIsPressed As Boolean = False

#End Region

#Region "Variables - Zoom"
    Const ZoomStep_pixels As Integer = 50
#End Region

#Region "Variables - Locations"
    ''' <summary>
    ''' StartPointRubber is the first corner of a zoom window or box selection, in world units and
    ''' unsnapped, so the rubber band follows the cursor exactly.
    ''' </summary>
    Dim StartPointRubber As New System.Drawing.PointF
    ''' <summary>
    ''' These three are written only by MouseSnap: the raw pixel position, the same point in world
    ''' units, and the world point after snapping to a node, a mid-point or the grid.
    ''' </summary>
    Dim CurrentPointDeviceNoSnap As PointF 'point in device coords without snap
    Dim CurrentPointNoSnap As PointF
    Dim CurrentPoint As PointF
    ''' <summary>
    ''' X is a distance along ElementToShowOnly from its starting node, in the model's consistent
    ''' length units; MouseMove always sets Y to 0. The getCurrentValues methods evaluate results at
    ''' this distance.
    ''' </summary>
    Public CurrentPoint_ResultsLocation As New System.Drawing.PointF

    Public Event CurrentPoint_ResultsLocation_Changed()
#End Region

    ''' <summary>
    ''' The Graphics of the most recent Paint event, kept after that event has finished.
    ''' </summary>
    Private _graphics As Graphics
    Public ReadOnly Property graphics As Graphics
        Get
            Return _graphics
        End Get
    End Property

#Region "Variables - flags"

    ''' <summary>
    ''' Declared WithEvents so that ActionCanceled and ShowInputForm raised by Flags reach the
    ''' handlers at the end of the class.
    ''' </summary>
    Public WithEvents Flags As New Flags()

#End Region

#Region "Variables - move"
    ''' <summary>
    ''' MoveStartingPoint is the snapped first click of a move. The second click moves the selection
    ''' by the difference between the two points.
    ''' </summary>
    Dim MoveStartingPoint As PointF
    Dim MoveStartingPointSpecified As Boolean = False
    Dim MovingFrames As New List(Of Frame)

#End Region

#Region "Variables - adding elements variables"
    ''' <summary>
    ''' First snapped points of a frame or cable being added. The Temp elements are previews that
    ''' DrawTempElement reshapes on every paint; they are never added to the model.
    ''' </summary>
    Dim AddingFrame_FirstPoint As PointF
    Dim TempFrame_WhileAdding As New Frame

    Dim AddingCable_FirstPoint As PointF
    Dim TempCable_WhileAdding As New Cable

    ''' <summary>
    ''' The label being placed is created on its first click and handed to Model.Labels on the
    ''' second, after which this field is set back to Nothing.
    ''' </summary>
    Dim AddingLabel_FirstPoint As PointF
    Dim TempLabel_WhileAdding As Label


#End Region

#Region "Variables - mode change"
    ''' <summary>
    ''' Pan start in pixels, unsnapped. MouseMove moves it to the current pixel after each step, so
    ''' every step shifts the view only by the distance moved since the last event.
    ''' </summary>
    Dim panStartPoint As PointF
    Dim panStartPointDefined As Boolean = False
#End Region

#Region "Variables - add/modify dimension lines"
    ''' <summary>
    ''' Points of the dimension line being inserted, in snapped world units. The line itself is
    ''' placed through CurrentPoint when AddDimensionLine runs, and that equals the third point at
    ''' that click.
    ''' </summary>
    Dim FirstPointSpecified_dimLine As Boolean = False
    Dim SecondPointSpecified_dimLine As Boolean = False
    Dim ThirdPointSpecified_dimLine As Boolean = False
    Dim FirstPoint_dimLine As New Geometry.Point
    Dim SecondPoint_dimLine As New Geometry.Point
    Dim ThirdPoint_dimLine As New Geometry.Point

    ''' <summary>
    ''' State of a dimension line picked in ModifyDimLine mode. Its extend distance and end point
    ''' are recorded as they were when it was picked.
    ''' </summary>
    Dim ModifyingDimensionLine As Boolean = False
    Dim DimensionLineBeingModified As DimensionLine = Nothing
    Dim previousExtendDistance As Double = 0

    Dim previousP2ForRadialDistanceX As Double
    Dim previousP2ForRadialDistanceY As Double
#End Region

#Region "Variables - add/modify labels"
    ''' <summary>
    ''' Label picked in a ModifyLabel mode, its original text and arrow positions, and which of the
    ''' two points MouseMove should drag.
    ''' </summary>
    Dim LabelBeingModified As Label = Nothing

    Dim InitialLabelLocation_Label As Geometry.Point
    Dim InitialArrowLocation_Label As Geometry.Point
    Dim ModifyingLabelLocation_Label As Boolean = False
    Dim ModifyingArrowLocation_Label As Boolean = False

#End Region

#End Region

#Region "Constructor"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        AddHandler Me.MouseDown, AddressOf UserControl1_MouseDown
        ' MouseMove events go through the OnMouseMove override, which runs MouseSnap before this
        ' handler, so the handler reads fresh point fields. MouseDown has no such override, so its
        ' handler calls MouseSnap itself.
        AddHandler Me.MouseMove, AddressOf UserControl1_MouseMove
    End Sub
#End Region


#Region "Events handling"

#Region "Mode change"
    ''' <summary>
    ''' Normalize Bounds when dockpanel, Tool Bar or Output Form are made visible 
    ''' </summary>
    Private Sub UserControl1_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ClientSizeChanged
        ' A size change alters the pixel-to-world ratios. Normalizing widens one axis of the world
        ' window so that x and y keep the same scale and nothing looks stretched.
        NormalizeBoundsSameScale()
    End Sub
#End Region

#Region "Keyboard"
    Private Sub UserControl1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyDown reaches the control only while it has focus, which MouseDown takes on each
        ' click.
        If e.KeyCode = Keys.ControlKey Then
            bControlkeyIsPressed = True
        ElseIf e.KeyCode = Keys.Delete Then
            ' Delete removes the selection only if DrawingParams.CanDelete allows it, which
            ' DeleteSelected checks.
            DeleteSelected()
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape first cancels an action in progress (Flags_ActionCanceled resets every partial
            ' dimension-line and label edit). Only when no action is running does it clear the
            ' selection, and only if selecting is allowed.
            If Flags.ActionHasStarted() Then
                Me.Cursor = Cursors.Default

                Flags.CancelActions()

            ElseIf DrawingParams.can_Select Then
                Model.clearSelection()
            End If
        ElseIf bControlkeyIsPressed And e.KeyCode = Keys.A And DrawingParams.can_Select Then
            Model.selectAll()
        End If

        ' Raised and followed by a repaint for every key, even ones that changed nothing, so the
        ' host must tolerate redundant notifications.
        RaiseEvent SelectionChanged()
        Me.Invalidate()
    End Sub

    Private Sub Control_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.ControlKey Then
            bControlkeyIsPressed = False
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Deletes the selected elements, dimension lines and labels. Model.Nodes is not touched here.
    ''' For each list, the selected indices are gathered in ascending order and then removed one by
    ''' one; each RemoveAt shifts the later items down by one, so the index is reduced by the number
    ''' already removed. Example: with indices 1 and 3 selected, the second removal uses 3 - 1 = 2,
    ''' which is where the former item 3 now sits.
    ''' </summary>
    Public Sub DeleteSelected()
        ' The same switch governs both the Delete key and delete mode, since both go through here.
        If Not Me.DrawingParams.CanDelete Then Exit Sub

        Dim item As Integer = 0
        Dim remindices As New List(Of Integer)

        item = 0
        For Each e In Model.Elements
            If e.Selected Then
                remindices.Add(item)
            End If
            item = item + 1
        Next
        Dim [rem] As Integer = 0
        For Each r In remindices
            Model.Elements.RemoveAt(r - [rem])
            [rem] = [rem] + 1
        Next

        'Dimension lines
        remindices = New List(Of Integer)

        item = 0
        For Each e In Model.DimensionLines
            If e.Selected Then
                remindices.Add(item)
            End If
            item = item + 1
        Next
        [rem] = 0
        For Each r In remindices
            Model.DimensionLines.RemoveAt(r - [rem])
            [rem] = [rem] + 1
        Next

        'Labels
        remindices = New List(Of Integer)

        item = 0
        For Each e In Model.Labels
            If e.Selected Then
                remindices.Add(item)
            End If
            item = item + 1
        Next
        [rem] = 0
        For Each r In remindices
            Model.Labels.RemoveAt(r - [rem])
            [rem] = [rem] + 1
        Next

        ' The notifications are raised even when nothing was selected and nothing was removed.
        RaiseEvent PossibleModelChange()

        Me.Refresh()

        RaiseEvent FrameCableAddedorModified()
    End Sub


    ''' <summary>
    ''' Double buffering is switched on before the first paint so the full repaint on each mouse
    ''' move does not flicker. FullZoom then fits the view to the model if one has already been
    ''' assigned.
    ''' </summary>
    Private Sub UserControl1_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.UpdateStyles()

        FullZoom()
    End Sub

#Region "Get displacements & stresses"
    ''' <summary>
    ''' Fills min and max with the displacement envelope at CurrentPoint_ResultsLocation.X on
    ''' ElementToShowOnly for CurrentResults. Both must be set. Until an analysis is complete the
    ''' arrays are left untouched. Entries 0 and 2 are converted as lengths and entry 4 as an angle,
    ''' from the solver's consistent units to the model's display units; other entries are returned
    ''' as the solver wrote them.
    ''' </summary>
    Public Sub getCurrentValues_Displacements(ByRef min As Double(), ByRef max As Double())

        If Not Model.AnalysisComplete Then Exit Sub

        Dim meshSpacing As Single = ElementToShowOnly.Length / 10
        ' p is already in consistent length units, because MouseMove converts the mouse position
        ' along the element before storing it.
        Dim p As Double = Me.CurrentPoint_ResultsLocation.X

        If TypeOf Me.ElementToShowOnly Is Frame Then
            With CType(ElementToShowOnly, Frame)
                ' A ShowModes result matches neither branch, so the arrays go straight to the unit
                ' conversion without being filled.
                If CurrentResults.type = ResultsCaseorCombo.ResultsType.AnalysisCase Then
                    .AnalysisModelFrame.GetDisplacementsForLoadCase_2DFA(p,
                                                                         Me.CurrentResults.AnalysisCase.Name,
                                                                         min,
                                                                         max,
                                                                         Me.CurrentResults.StepNr)

                ElseIf CurrentResults.type = ResultsCaseorCombo.ResultsType.LoadCombination Then
                    .AnalysisModelFrame.GetDisplacementsForLoadCombination_2DFA(p,
                                                                                Me.CurrentResults.LoadCombination.CreateFrame3D_LoadCombination(),
                                                                                min,
                                                                                max)
                End If
                ' The conversions overwrite the entries in place, so the caller receives display
                ' units and must not convert again.
                min(0) = UnitsConverter.ConvertLength(min(0), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                min(2) = UnitsConverter.ConvertLength(min(2), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                min(4) = UnitsConverter.ConvertAngle(min(4), Model.consistentUnits.Angle, Model.units.Angle)

                max(0) = UnitsConverter.ConvertLength(max(0), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                max(2) = UnitsConverter.ConvertLength(max(2), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                max(4) = UnitsConverter.ConvertAngle(max(4), Model.consistentUnits.Angle, Model.units.Angle)


            End With

        ElseIf TypeOf Me.ElementToShowOnly Is Cable Then
            With CType(ElementToShowOnly, Cable)
                Dim min_dist As Double()
                Dim max_dist As Double()
                If CurrentResults.type = ResultsCaseorCombo.ResultsType.AnalysisCase Then
                    .AnalysisModelCable.GetElementDeformationForLoadCase(p, CurrentResults.AnalysisCase.Name, 1, min, max, CurrentResults.StepNr, min_dist, max_dist)

                ElseIf CurrentResults.type = ResultsCaseorCombo.ResultsType.LoadCombination Then
                    .AnalysisModelCable.GetElementDeformationForLoadCombination(p, CurrentResults.LoadCombination.CreateFrame3D_LoadCombination(), min, max, min_dist, max_dist)
                End If
                min(0) = UnitsConverter.ConvertLength(min(0), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                min(2) = UnitsConverter.ConvertLength(min(2), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                min(4) = UnitsConverter.ConvertAngle(min(4), Model.consistentUnits.Angle, Model.units.Angle)

                max(0) = UnitsConverter.ConvertLength(max(0), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                max(2) = UnitsConverter.ConvertLength(max(2), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                max(4) = UnitsConverter.ConvertAngle(max(4), Model.consistentUnits.Angle, Model.units.Angle)

            End With

        End If

    End Sub

    ''' <summary>
    ''' Same flow as the displacement method, but for internal forces. For frames, entries 0 and 2
    ''' are converted as forces and entry 4 as a moment. For a cable only the axial force is
    ''' requested; it comes back in two scalars and is copied into entry 0 before conversion, and
    ''' the other entries are not written.
    ''' </summary>
    Public Sub getCurrentValues_InternalForces(ByRef min As Double(), ByRef max As Double())

        If Not Model.AnalysisComplete Then Exit Sub

        Dim meshSpacing As Single = ElementToShowOnly.Length / 10
        Dim p As Double = Me.CurrentPoint_ResultsLocation.X

        If TypeOf Me.ElementToShowOnly Is Frame Then
            With CType(ElementToShowOnly, Frame)

                If CurrentResults.type = ResultsCaseorCombo.ResultsType.AnalysisCase Then
                    .AnalysisModelFrame.GetInternalForcesForLoadCase_2DFA(p, CurrentResults.AnalysisCase.Name, min, max, CurrentResults.StepNr)

                ElseIf CurrentResults.type = ResultsCaseorCombo.ResultsType.LoadCombination Then
                    .AnalysisModelFrame.GetInternalForcesForLoadCombination_2DFA(p, CurrentResults.LoadCombination.CreateFrame3D_LoadCombination(), min, max)
                End If

                ''only data displayed locally
                min(0) = UnitsConverter.ConvertForce(min(0), Model.consistentUnits.Force, Model.units.Force)
                max(0) = UnitsConverter.ConvertForce(max(0), Model.consistentUnits.Force, Model.units.Force)

                min(2) = UnitsConverter.ConvertForce(min(2), Model.consistentUnits.Force, Model.units.Force)
                max(2) = UnitsConverter.ConvertForce(max(2), Model.consistentUnits.Force, Model.units.Force)

                min(4) = UnitsConverter.ConvertMoment(min(4), Model.consistentUnits.Moment_Force, Model.consistentUnits.Moment_Length, Model.units.Moment_Force, Model.units.Moment_Length)
                max(4) = UnitsConverter.ConvertMoment(max(4), Model.consistentUnits.Moment_Force, Model.consistentUnits.Moment_Length, Model.units.Moment_Force, Model.units.Moment_Length)

            End With

        ElseIf TypeOf Me.ElementToShowOnly Is Cable Then
            With CType(ElementToShowOnly, Cable)
                Dim min_dist As Double
                Dim max_dist As Double

                If CurrentResults.type = ResultsCaseorCombo.ResultsType.AnalysisCase Then
                    .AnalysisModelCable.GetAxialForceForLoadCase(p, CurrentResults.AnalysisCase.Name, min_dist, max_dist, CurrentResults.StepNr)

                ElseIf CurrentResults.type = ResultsCaseorCombo.ResultsType.LoadCombination Then
                    .AnalysisModelCable.GetAxialForceForLoadCombination(p, CurrentResults.LoadCombination.CreateFrame3D_LoadCombination(), min_dist, max_dist)

                End If
                ' The cable calls return the axial extremes through these scalars, so they are
                ' copied into the arrays the caller reads.
                min(0) = min_dist
                max(0) = max_dist


                ''only data displayed locally
                min(0) = UnitsConverter.ConvertForce(min(0), Model.consistentUnits.Force, Model.units.Force)
                max(0) = UnitsConverter.ConvertForce(max(0), Model.consistentUnits.Force, Model.units.Force)

            End With

        End If

    End Sub
#End Region

#Region "Reports"

    ''' <summary>
    ''' Renders the current view into a new 24-bit bitmap the size of the control, on a white
    ''' background, without selection or the current-point circle. Flags.Clear runs first so no edit
    ''' preview is painted. When useCurrentParameters is False the model is fitted first and grid,
    ''' axes, corner text and tooltips are hidden. The view settings and colours are put back
    ''' afterwards. The caller owns the returned bitmap and must dispose it.
    ''' </summary>
    Public Function CreateScreenBmp(ByVal useCurrentParameters As Boolean) As Bitmap

        Me.Flags.Clear()
        ' The clone is taken before any setting changes, so restoring it undoes both the optional
        ' changes and those made for every snapshot. The limits are also saved separately, because
        ' FullZoom(False) moves them.
        Dim params = Me.DrawingParams.Clone()

        Dim Oldxmin As Double = Me.DrawingParams.xmin
        Dim Oldxmax As Double = Me.DrawingParams.xmax
        Dim Oldymin As Double = Me.DrawingParams.ymin
        Dim Oldymax As Double = Me.DrawingParams.ymax

        Dim backupcolor1 As Color = Model.UserViewOptions.BackgroundColor1
        Dim backupcolor2 As Color = Model.UserViewOptions.BackgroundColor2

        If Not useCurrentParameters Then
            Me.FullZoom(False)
            Me.DrawingParams.DrawGrid = False
            Me.DrawingParams.DrawCircleOnCurrentPoint = False
            Me.DrawingParams.DrawAxes = False
            Me.DrawingParams.ShowDescriptionAtCorner = False
            Me.DrawingParams.showFrameTooltips = False
        End If

        ' The background colours belong to the model's view options rather than to DrawingParams,
        ' so they are backed up and restored on their own.
        Model.UserViewOptions.BackgroundColor1 = Color.White
        Model.UserViewOptions.BackgroundColor2 = Color.White

        ' These are switched off even when the current parameters are kept, so the icon, selection
        ' hits and the snap circle never appear in the image.
        DrawingParams.showCameraImage = False
        DrawingParams.can_Select = False
        DrawingParams.DrawCircleOnCurrentPoint = False

        'create bitmap
        Dim bmp As New Bitmap(Me.Width, Me.Height, Imaging.PixelFormat.Format24bppRgb)
        Dim G As Graphics = System.Drawing.Graphics.FromImage(bmp)
        G.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic


        'draw image
        Me.draw(G)
        G.Dispose()


        ' Restoring replaces DrawingParams with a fresh clone of the saved copy; the limits are
        ' then written back explicitly.
        Me.DrawingParams = params.Clone()
        Me.DrawingParams.xmin = Oldxmin
        Me.DrawingParams.xmax = Oldxmax
        Me.DrawingParams.ymin = Oldymin
        Me.DrawingParams.ymax = Oldymax

        Model.UserViewOptions.BackgroundColor1 = backupcolor1
        Model.UserViewOptions.BackgroundColor2 = backupcolor2

        Return bmp

    End Function

    ''' <summary>
    ''' filter follows the FilterIndex of the dialog filter set in MouseDown: 1 saves JPEG, 2 saves
    ''' BMP, and any other value saves GIF. A failed save is reported in a message box, and the
    ''' bitmap is disposed afterwards in either case.
    ''' </summary>
    Public Sub CreateSnapShot(ByVal fname As String, ByVal useCurrentParameters As Boolean, filter As Integer)

        Dim bmp As Bitmap = CreateScreenBmp(useCurrentParameters)


        Dim imageformat As Imaging.ImageFormat
        If filter = 1 Then
            imageformat = System.Drawing.Imaging.ImageFormat.Jpeg
        ElseIf filter = 2 Then
            imageformat = System.Drawing.Imaging.ImageFormat.Bmp
        Else
            imageformat = System.Drawing.Imaging.ImageFormat.Gif
        End If

        Try
            bmp.Save(fname, imageformat)
        Catch ex As Exception
            MessageBox.Show("Error saving picture to file! " & ex.Message, "Error saving picture", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        bmp.Dispose()

    End Sub
#End Region

#Region "Mouse"
    ''' <summary>
    ''' Snapping happens before the base class raises MouseMove, so every MouseMove handler receives
    ''' the snapped pixel position and finds the point fields already up to date.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(MouseSnap(e))
    End Sub

    ''' <summary>
    ''' Records the mouse position in pixels and in world units, then snaps it, in this order, to
    ''' the nearest node or element mid-point within EPSILON_Pixels (SnapToNodes,
    ''' SnapToMidPoints), else to the nearest grid point (SnapToGrid). CurrentPoint is the snapped
    ''' point; the returned args carry its pixel position.
    ''' </summary>
    Private Function MouseSnap(ByVal e As MouseEventArgs) As MouseEventArgs
        ' The raw pixel point is recorded even without a model, so the pixel-based drawing code
        ' has a position to work from.
        CurrentPointDeviceNoSnap = New PointF(e.X, e.Y)
        If Model Is Nothing Then Return e
        With DrawingParams
            CurrentPointNoSnap = TransformToWorld(e.X, e.Y, .xmin, .ymin, .xmax, .ymax, .sx, .sy)
            CurrentPoint = CurrentPointNoSnap

            Dim candidates As New List(Of PointF)
            For Each el In Model.Elements
                ' Each element adds both of its end nodes and, if enabled, its mid-point. A node
                ' shared by several elements is added more than once, which does not change which
                ' point is nearest.
                If .SnapToNodes Then candidates.Add(New PointF(el.startingNode.x, el.startingNode.y)) : candidates.Add(New PointF(el.endingNode.x, el.endingNode.y))
                If .SnapToMidPoints Then candidates.Add(New PointF((el.startingNode.x + el.endingNode.x) / 2, (el.startingNode.y + el.endingNode.y) / 2))
            Next
            ' The snap radius is EPSILON_Pixels converted to world units. A candidate must lie
            ' strictly inside it, and each closer candidate lowers the limit, so the nearest one
            ' wins. Example: 10 pixels at a scale of 20 pixels per unit is a radius of 0.5 units.
            Dim nearest As Double = PixelsToWorldHorizontal(Model.UserViewOptions.EPSILON_Pixels, .sx)
            Dim snapped As Boolean = False
            For Each c In candidates
                Dim d As Double = Math.Sqrt((c.X - CurrentPointNoSnap.X) ^ 2 + (c.Y - CurrentPointNoSnap.Y) ^ 2)
                If d < nearest Then nearest = d : CurrentPoint = c : snapped = True
            Next
            Dim grid As Double = Model.UserViewOptions.GridDistance
            ' Grid snapping applies only when no node or mid-point was caught and the grid spacing
            ' is positive. Example: spacing 0.5 and x = 1.26 gives Round(2.52) = 3, so x becomes
            ' 1.5. Exact halves follow Math.Round's round-half-to-even rule, so 2.5 rounds to 2.
            If Not snapped AndAlso .SnapToGrid AndAlso grid > 0 Then
                CurrentPoint = New PointF(Math.Round(CurrentPointNoSnap.X / grid) * grid, Math.Round(CurrentPointNoSnap.Y / grid) * grid)
            End If

            ' The returned arguments carry the snapped point in pixels, so the base OnMouseMove
            ' hands the snapped location to its handlers.
            Dim p As Point = TransformToDevice(CurrentPoint, .xmin, .ymin, .xmax, .ymax, .sx, .sy)
            Return New MouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta)
        End With
    End Function

#End Region

#End Region

#Region "Zoom & Pan"

    ''' <summary>
    ''' Grows the window by 50 pixels' worth of world length on each side. The vertical growth is
    ''' scaled by sx/sy upward and divided by it downward, and NormalizeBoundsSameScale then
    ''' restores equal scales. The method returns without change when the window is smaller than 5
    ''' pixels' worth in either direction.
    ''' </summary>
    Public Sub ZoomOut()

        With Me.DrawingParams
            Dim width As Double = .xmax - .xmin
            Dim height As Double = .ymax - .ymin
            If width < PixelsToWorldHorizontal(5.0, .sx) Or
               height < PixelsToWorldVertical(5.0, .sy) Then Exit Sub
            .xmin = .xmin - PixelsToWorldHorizontal(50, .sx)
            .xmax = .xmax + PixelsToWorldHorizontal(50, .sx)
            .ymax = .ymax + PixelsToWorldVertical(50, .sy) * (.sx / .sy)
            .ymin = .ymin - (PixelsToWorldVertical(50, .sy) / (.sx / .sy))

            NormalizeBoundsSameScale()
            Me.Refresh()

        End With


    End Sub

    ''' <summary>
    ''' Shrinks the window by 50 pixels' worth on each side, but only if the result would still have
    ''' positive width and height. Example: a window 10 units wide at 40 pixels per unit loses 1.25
    ''' units on each side and becomes 7.5 units wide. When the window is too small the call does
    ''' nothing and nothing is repainted.
    ''' </summary>
    Public Sub ZoomIn()

        With Me.DrawingParams
            If .xmin + PixelsToWorldHorizontal(50, .sx) < .xmax - PixelsToWorldHorizontal(50, .sx) AndAlso
                .ymin + PixelsToWorldVertical(50, .sy) < .ymax - PixelsToWorldVertical(50, .sy) Then
                .xmin = .xmin + PixelsToWorldHorizontal(50, .sx)
                .xmax = .xmax - PixelsToWorldHorizontal(50, .sx)
                .ymax = .ymax - PixelsToWorldVertical(50, .sy) * (.sx / .sy)
                .ymin = .ymin + PixelsToWorldVertical(50, .sy) / (.sx / .sy)


                NormalizeBoundsSameScale()
                Me.Refresh()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Fits the model's bounds into the control with a margin in pixels. Dimension lines and labels
    ''' count towards the bounds only when they are shown. Example: a client area of 800 by 600, a
    ''' margin of 20 and a model 10 by 5 gives scaleX 76 and scaleY 112; the smaller, 76, is used,
    ''' so 20 / 76 ≈ 0.263 units are added on every side before the aspect is normalized.
    ''' </summary>
    Public Sub FullZoom(Optional forceRefresh As Boolean = True)
        If Me.Model Is Nothing Then Exit Sub

        Dim xmin As Double
        Dim xmax As Double
        Dim ymin As Double
        Dim ymax As Double
        Model.getBounds(xmin, ymin, xmax, ymax, Not Me.DrawingParams.showDimensionLines, Not Me.DrawingParams.showLabels)

        With Me.DrawingParams
            ' Only the first active diagram in this order sets the margin, to that diagram's
            ' largest pixel size plus 15 so the diagram stays on screen. When none is active,
            ' OffsetPixelsFullZoom keeps the value it already had.
            If .showDeformedShape Then
                .OffsetPixelsFullZoom = .DeformedShapeMaxValuePixels + 15
            ElseIf .showAxialForceDiagram Then
                .OffsetPixelsFullZoom = .AxialForceDiagramMaxValuePixels + 15
            ElseIf .showShearForceDiagram Then
                .OffsetPixelsFullZoom = .ShearForceDiagramMaxValuePixels + 15
            ElseIf .showMomentDiagram Then
                .OffsetPixelsFullZoom = .MomentDiagramMaxValuePixels + 15
            ElseIf .showModes Then
                .OffsetPixelsFullZoom = .ModeDiagramMaxValuePixels + 15
            End If

            Dim scaleX As Double = (Me.Width - 2.0 * .OffsetPixelsFullZoom) / (xmax - xmin)
            Dim scaleY As Double = (Me.Height - 2.0 * .OffsetPixelsFullZoom) / (ymax - ymin)
            Dim scale As Double = Math.Min(scaleX, scaleY)
            ' A scale is negative when the control is smaller than twice the margin in one
            ' direction. The larger of the two is then used.
            If scale < 0 Then scale = Math.Max(scaleX, scaleY)

            DrawingParams.xmin = xmin - .OffsetPixelsFullZoom / scale
            DrawingParams.xmax = xmax + .OffsetPixelsFullZoom / scale
            DrawingParams.ymin = ymin - .OffsetPixelsFullZoom / scale
            DrawingParams.ymax = ymax + .OffsetPixelsFullZoom / scale
        End With

        NormalizeBoundsSameScale()

        If forceRefresh Then Me.Refresh()

    End Sub

    ''' <summary>
    ''' Takes the smaller of the two pixels-per-unit ratios so the whole window stays visible, then
    ''' pads the other axis evenly on both sides until both ratios match. Example: a client area of
    ''' 800 by 600 and a 10 by 10 window give ratios 80 and 60. The y ratio is smaller, so the x
    ''' range grows to 800 / 60 ≈ 13.333, adding about 1.667 units on each side.
    ''' </summary>
    Private Sub NormalizeBoundsSameScale()
        If Me.Model Is Nothing Then Exit Sub
        With Me.DrawingParams
            Dim ftx As Double = .xmax - .xmin
            Dim fty As Double = .ymax - .ymin
            Dim proxcx As Double = Me.ClientRectangle.Width / ftx
            Dim proxcy As Double = Me.ClientRectangle.Height / fty
            Dim proxc As Double = Math.Min(proxcx, proxcy)
            Dim OffsetY As Double
            Dim OffsetX As Double
            ' proxc is one of the two values it was chosen from, so one of these equality tests
            ' always succeeds. Rounding the padding to 7 decimals removes floating-point noise
            ' from the limits.
            If (proxc = proxcx) Then
                proxcy = proxcx
                OffsetY = Math.Round((ClientRectangle.Height / proxcy) - fty, 7)
                .ymax = .ymax + OffsetY / 2
                .ymin = .ymin - OffsetY / 2

            ElseIf (proxc = proxcy) Then
                proxcx = proxcy
                OffsetX = Math.Round((ClientRectangle.Width / proxcx) - ftx, 7)
                .xmax = .xmax + OffsetX / 2
                .xmin = .xmin - OffsetX / 2
            End If

        End With

    End Sub


    ''' <summary>
    ''' Only switches pan mode on. MouseDown records the start pixel, MouseMove shifts the window
    ''' while the left button is held, and MouseUp switches the mode off, so each pan needs a new
    ''' call.
    ''' </summary>
    Public Sub Pan()

        Flags.bPan = True

        Me.Cursor = Cursors.SizeAll

    End Sub
#End Region

#Region "Hit test"
    ''' <summary>
    ''' Scans nodes, elements, dimension lines and labels separately. In each list it marks the
    ''' first entity within EPSILON_Pixels, converted to world units, that allows interaction, so a
    ''' node and an element through it can both be marked at once. Dimension lines and labels are
    ''' tested only while shown. The return value tells whether anything was marked.
    ''' </summary>
    Public Function HitTest(p As PointF) As Boolean
        Dim found = False

        'nodes
        For Each n In Model.Nodes
            If (n.HitTest(p, PixelsToWorldHorizontal(Model.UserViewOptions.EPSILON_Pixels, Me.DrawingParams.sx)) And n.CanInteractWhenMouseIsOn) Then
                n.IsMouseOn = True
                found = True
                Exit For
            End If
            n.IsMouseOn = False
        Next

        'frames, cables
        For Each e In Model.Elements
            If (e.HitTest(p, PixelsToWorldHorizontal(Model.UserViewOptions.EPSILON_Pixels, Me.DrawingParams.sx)) And e.CanInteractWhenMouseIsOn) Then
                e.IsMouseOn = True
                found = True
                Exit For
            End If
            e.IsMouseOn = False
        Next

        If Me.DrawingParams.showDimensionLines Then
            For Each d In Model.DimensionLines
                If (d.HitTest(p, PixelsToWorldHorizontal(Model.UserViewOptions.EPSILON_Pixels, Me.DrawingParams.sx)) And d.CanInteractWhenMouseIsOn) Then
                    d.IsMouseOn = True
                    found = True
                    Exit For
                End If
                d.IsMouseOn = False
            Next
        End If

        If Me.DrawingParams.showLabels Then
            For Each l In Model.Labels
                If (l.HitTest(p, PixelsToWorldHorizontal(Model.UserViewOptions.EPSILON_Pixels, Me.DrawingParams.sx)) And l.CanInteractWhenMouseIsOn) Then
                    l.IsMouseOn = True
                    found = True
                    Exit For
                End If
                l.IsMouseOn = False
            Next
        End If

        Return found
    End Function

#End Region


#Region "Mouse Up/Down"
    ''' <summary>
    ''' The editor, driven by Flags, on the points MouseSnap recorded. Left button: the camera
    ''' icon, pan, zoom window, adding frames, cables, labels and dimension lines by their points,
    ''' modifying labels and dimension lines, moving the selection, then the actions on the node
    ''' or element under the mouse (supports, springs, loads, clearing, copying assignments,
    ''' deleting), else selecting and box selecting. A double click asks for the properties form
    ''' of the node or frame under the mouse; in the results view a right click asks for its
    ''' results form.
    ''' </summary>
    Private Sub UserControl1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A click gives the canvas the keyboard, for Escape, Delete and Ctrl+A (Mono does not).
        Me.Focus()
        ' Every step below needs the model's lists, so a click without a model only takes focus.
        If Model Is Nothing Then Exit Sub
        ' Refreshes the point fields from this click, since no override snaps MouseDown events.
        MouseSnap(e)
        ' Picking uses the unsnapped point, so what is clicked is what lies under the cursor, not
        ' under the snap target.
        HitTest(CurrentPointNoSnap)
        Dim node As Node = Model.Nodes.Find(Function(n) n.IsMouseOn)
        Dim el As Element = Model.Elements.Find(Function(x) x.IsMouseOn)

        ' A right click only opens results, and only after an analysis with results selected. A
        ' node takes priority over the element it belongs to.
        If e.Button = MouseButtons.Right Then
            If Model.AnalysisComplete AndAlso CurrentResults IsNot Nothing Then
                If node IsNot Nothing Then
                    RaiseEvent showNodeResultsForm(node)
                ElseIf TypeOf el Is Frame Then
                    RaiseEvent showFrameResultsForm(DirectCast(el, Frame))
                ElseIf TypeOf el Is Cable Then
                    RaiseEvent showCableResultsForm(DirectCast(el, Cable))
                End If
            End If
            Exit Sub
        End If
        If e.Button <> MouseButtons.Left Then Exit Sub

        ' The first click of a double click has already run the single-click path, for example
        ' toggling a selection, before this branch sees Clicks = 2.
        If e.Clicks = 2 AndAlso Flags.SingleSelection Then
            If node IsNot Nothing Then
                RaiseEvent showNodePropertiesForm(node)
            ElseIf TypeOf el Is Frame Then
                RaiseEvent showFramePropertiesForm(DirectCast(el, Frame), False)
            End If
            Exit Sub
        End If

        ' The icon test uses the original pixel location of the event, not the snapped one.
        If DrawingParams.showCameraImage AndAlso rectCameraImage.Contains(e.Location) Then
            SaveFileDialog1.Filter = "JPEG (*.jpg)|*.jpg|Bitmap (*.bmp)|*.bmp|GIF (*.gif)|*.gif"
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then CreateSnapShot(SaveFileDialog1.FileName, True, SaveFileDialog1.FilterIndex)
            Exit Sub
        End If

        Dim p As New Geometry.Point(CurrentPoint.X, CurrentPoint.Y)
        With Flags
            ' The pan start is taken in unsnapped pixels, so snapping cannot make the view jump.
            If .bPan Then
                panStartPoint = CurrentPointDeviceNoSnap
                panStartPointDefined = True

            ' A zoom window takes two clicks. The second is accepted only if it differs from the
            ' first in both X and Y, so the new window has non-zero width and height. Otherwise
            ' the click is ignored and the band stays open.
            ElseIf .ZoomWindow Then
                If Not .RubberStarted Then
                    StartPointRubber = CurrentPointNoSnap
                    .RubberStarted = True
                ElseIf StartPointRubber.X <> CurrentPointNoSnap.X AndAlso StartPointRubber.Y <> CurrentPointNoSnap.Y Then
                    DrawingParams.xmin = Math.Min(StartPointRubber.X, CurrentPointNoSnap.X) : DrawingParams.xmax = Math.Max(StartPointRubber.X, CurrentPointNoSnap.X)
                    DrawingParams.ymin = Math.Min(StartPointRubber.Y, CurrentPointNoSnap.Y) : DrawingParams.ymax = Math.Max(StartPointRubber.Y, CurrentPointNoSnap.Y)
                    NormalizeBoundsSameScale()
                    .ZoomWindow = False
                    .RubberStarted = False
                End If

            ' The four frame modes differ only in their rotation releases: a mode named Pinned
            ' first releases StartRz and one named Pinned second releases EndRz. Example:
            ' PinnedFixed gives StartRz True and EndRz False. A second click on the same snapped
            ' point is ignored, so no zero-length frame is created.
            ElseIf .bAddingFrameFixed Or .bAddingFramePinnedFixed Or .bAddingFrameFixedPinned Or .bAddingFramePinnedPinned Then
                If Not .bAddingFrame_FirstPointSpecified Then
                    AddingFrame_FirstPoint = CurrentPoint
                    .bAddingFrame_FirstPointSpecified = True
                    RaiseEvent ShowUserInfo("Choose ending point of frame element.")
                ElseIf AddingFrame_FirstPoint <> CurrentPoint Then
                    Dim f As New Frame
                    f.Releases.StartRz = .bAddingFramePinnedFixed Or .bAddingFramePinnedPinned
                    f.Releases.EndRz = .bAddingFrameFixedPinned Or .bAddingFramePinnedPinned
                    AddElement(f, AddingFrame_FirstPoint)
                    .bAddingFrame_FirstPointSpecified = False
                    RaiseEvent ShowUserInfo("Choose starting point of frame element.")
                End If

            ElseIf .bAddingCable Then
                If Not .bAddingCable_FirstPointSpecified Then
                    AddingCable_FirstPoint = CurrentPoint
                    .bAddingCable_FirstPointSpecified = True
                    RaiseEvent ShowUserInfo("Choose ending point of cable element.")
                ElseIf AddingCable_FirstPoint <> CurrentPoint Then
                    AddElement(New Cable, AddingCable_FirstPoint)
                    .bAddingCable_FirstPointSpecified = False
                    RaiseEvent ShowUserInfo("Choose starting point of cable element.")
                End If

            ' First click: fixes the arrow point, with the text centre there too, and opens the
            ' text entry. Second click: places the text with whatever the entry form holds and
            ' adds the label. Adding mode stays on, so the next click starts another label.
            ElseIf .bAddingLabel Then
                If Not .bAddingLabel_FirstPointSpecified Then
                    AddingLabel_FirstPoint = CurrentPoint
                    Dim v As UserViewOptions = Model.UserViewOptions
                    TempLabel_WhileAdding = New Label("", v.LabelLineColor, v.LabelTextColor, v.LabelSelectedLineColor, v.LabelSelectedTextColor, v.LabelTextFont) With
                        {.ArrowPoint = p, .LabelCenterPoint = p, .Units = Model.units}
                    .bAddingLabel_FirstPointSpecified = True
                    Flags_ShowInputForm(InputFormArgs.Label)
                    RaiseEvent ShowUserInfo("Label: Specify text location.")
                Else
                    TempLabel_WhileAdding.LabelText = inputform1.valueTxt()
                    TempLabel_WhileAdding.LabelCenterPoint = p
                    Model.Labels.Add(TempLabel_WhileAdding)
                    TempLabel_WhileAdding = Nothing
                    .bAddingLabel_FirstPointSpecified = False
                    inputform1.Visible = False
                    RaiseEvent PossibleModelChange()
                    RaiseEvent ShowUserInfo("Label: Specify arrow location.")
                End If

            ' Linear types take three clicks: start, end, then where the line is drawn. A radial
            ' line takes two: centre, then a point on the circle, and is added on the second
            ' click. A second point equal to the first is ignored, which keeps PlaceDimensionLine
            ' from dividing by a zero length.
            ElseIf .InsertCustomDimensionLine_Linear_Horizontal Or .InsertCustomDimensionLine_Linear_Vertical Or .InsertCustomDimensionLine_Linear Or .InsertCustomDimensionLine_Radial Then
                If Not FirstPointSpecified_dimLine Then
                    FirstPoint_dimLine = p
                    FirstPointSpecified_dimLine = True
                    RaiseEvent ShowUserInfo(If(.InsertCustomDimensionLine_Radial, "Radial Dimension Line: Specify a point on the circle.", "Dimension Line: Specify end point."))
                ElseIf Not SecondPointSpecified_dimLine AndAlso Not p.Equals(FirstPoint_dimLine) Then
                    SecondPoint_dimLine = p
                    SecondPointSpecified_dimLine = True
                    RaiseEvent ShowUserInfo("Dimension Line: Specify its location.")
                    If .InsertCustomDimensionLine_Radial Then AddDimensionLine()
                ElseIf SecondPointSpecified_dimLine Then
                    ThirdPoint_dimLine = p
                    ThirdPointSpecified_dimLine = True
                    AddDimensionLine()
                End If

            ' The first click picks the dimension line under the mouse, MouseMove drags it, and
            ' the next click anywhere ends the edit and reports the change.
            ElseIf .ModifyDimLine Then
                Dim d As DimensionLine = Model.DimensionLines.Find(Function(x) x.IsMouseOn)
                If ModifyingDimensionLine Then
                    ModifyingDimensionLine = False
                    DimensionLineBeingModified = Nothing
                    RaiseEvent PossibleModelChange()
                ElseIf d IsNot Nothing Then
                    DimensionLineBeingModified = d
                    ModifyingDimensionLine = True
                    previousExtendDistance = d.extendDistance
                    previousP2ForRadialDistanceX = d.xEnd
                    previousP2ForRadialDistanceY = d.yEnd
                End If

            ' Same two-click pattern for labels. In text mode the entry form opens holding the
            ' current text, and that text is applied when the second click ends the edit.
            ElseIf .ModifyLabel_LabelLocation Or .ModifyLabel_ArrowLocation Or .ModifyLabel_LabelText Then
                Dim l As Label = Model.Labels.Find(Function(x) x.IsMouseOn)
                If LabelBeingModified IsNot Nothing Then
                    If .ModifyLabel_LabelText Then LabelBeingModified.LabelText = inputform1.valueTxt() : inputform1.Visible = False
                    LabelBeingModified = Nothing
                    ModifyingLabelLocation_Label = False
                    ModifyingArrowLocation_Label = False
                    RaiseEvent PossibleModelChange()
                ElseIf l IsNot Nothing Then
                    LabelBeingModified = l
                    InitialLabelLocation_Label = l.LabelCenterPoint
                    InitialArrowLocation_Label = l.ArrowPoint
                    ModifyingLabelLocation_Label = .ModifyLabel_LabelLocation
                    ModifyingArrowLocation_Label = .ModifyLabel_ArrowLocation
                    If .ModifyLabel_LabelText Then
                        Flags_ShowInputForm(InputFormArgs.Label)
                        inputform1.TextBox1.Text = l.LabelText
                        inputform1.TextBox1.SelectAll()
                    End If
                End If

            ' Move mode acts only while some element is selected. Each node of the selected
            ' elements is shifted once by the difference of the two clicks; the moved list stops a
            ' shared node from being shifted twice. Example: from (0,0) to (2,1), a node at (3,4)
            ' goes to (5,5). Unselected elements that share a moved node follow it.
            ElseIf .bMove AndAlso Model.Elements.Exists(Function(x) x.Selected) Then
                If Not MoveStartingPointSpecified Then
                    MoveStartingPoint = CurrentPoint
                    MoveStartingPointSpecified = True
                    RaiseEvent ShowUserInfo("Choose the point to move the selected elements to.")
                Else
                    Dim moved As New List(Of Node)
                    For Each x In Model.Elements.Where(Function(y) y.Selected)
                        For Each n In New Node() {x.startingNode, x.endingNode}
                            If moved.Contains(n) Then Continue For
                            n.x = RoundedWorld(n.x + CurrentPoint.X - MoveStartingPoint.X)
                            n.y = RoundedWorld(n.y + CurrentPoint.Y - MoveStartingPoint.Y)
                            moved.Add(n)
                        Next
                    Next
                    MoveStartingPointSpecified = False
                    .bMove = False
                    RaiseEvent PossibleModelChange()
                    RaiseEvent FrameCableAddedorModified()
                End If

            ' Every remaining mode that works on the node or element under the mouse, including
            ' the second corner of a box selection, is handled in ApplyToHovered.
            ElseIf .ActionHasStarted Then
                ApplyToHovered(node, el)

            ElseIf DrawingParams.can_Select Then
                ' Priority for selection is node, then label, then dimension line, then element. A
                ' click on an entity toggles its selection. A click on empty space opens a box
                ' selection, which ApplyToHovered closes on a later click.
                Dim hovered As DrawingEntity = If(CType(node, DrawingEntity), If(CType(Model.Labels.Find(Function(x) x.IsMouseOn), DrawingEntity),
                                                   If(CType(Model.DimensionLines.Find(Function(x) x.IsMouseOn), DrawingEntity), el)))
                If hovered IsNot Nothing AndAlso hovered.CanBeSelected Then
                    hovered.Selected = Not hovered.Selected
                Else
                    StartPointRubber = CurrentPointNoSnap
                    .DrawBoxedSelection = True
                    .RubberStarted = True
                End If
                RaiseEvent SelectionChanged()
            End If
        End With

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' The actions that work on the node or element under the mouse, and the second corner of a
    ''' box selection (DrawBoxedSelection), which selects what the box encloses.
    ''' </summary>
    Private Sub ApplyToHovered(ByVal node As Node, ByVal el As Element)
        With Flags
            If .DrawBoxedSelection Then
                If Not .RubberStarted Then
                    StartPointRubber = CurrentPointNoSnap
                    .RubberStarted = True
                    Exit Sub
                End If
                Dim xmin = Math.Min(StartPointRubber.X, CurrentPointNoSnap.X), xmax = Math.Max(StartPointRubber.X, CurrentPointNoSnap.X)
                Dim ymin = Math.Min(StartPointRubber.Y, CurrentPointNoSnap.Y), ymax = Math.Max(StartPointRubber.Y, CurrentPointNoSnap.Y)
                For Each en In Model.DrawingEntities
                    If TypeOf en Is DimensionLine AndAlso Not DrawingParams.showDimensionLines Then Continue For
                    If TypeOf en Is Label AndAlso Not DrawingParams.showLabels Then Continue For
                    If en.CanBeSelected AndAlso en.xmin >= xmin AndAlso en.xmax <= xmax AndAlso en.ymin >= ymin AndAlso en.ymax <= ymax Then en.Selected = True
                Next
                .DrawBoxedSelection = False
                .RubberStarted = False
                RaiseEvent SelectionChanged()
                Exit Sub
            End If

            ' Delete mode removes the single label, dimension line or element under the mouse, in
            ' that priority. The selection is replaced first so that DeleteSelected removes only
            ' that entity. A node alone is not a target here.
            If .bDelete Then
                Dim hovered As DrawingEntity = If(CType(Model.Labels.Find(Function(x) x.IsMouseOn), DrawingEntity), If(CType(Model.DimensionLines.Find(Function(x) x.IsMouseOn), DrawingEntity), el))
                If hovered Is Nothing Then Exit Sub
                Model.clearSelection()
                hovered.Selected = True
                DeleteSelected()
                Exit Sub
            End If

            ' The first click picks the source node and opens the dialog; cancelling it ends the
            ' mode. Later clicks copy the checked groups to each node picked, and clicking the
            ' source again does nothing. Loads are matched by case name into the target's existing
            ' load sets, and cases the target lacks are skipped.
            If .bCopyingAssignsNode AndAlso node IsNot Nothing Then
                If Not .FoundSourceNodeCopyAssigns Then
                    SourceNodeCopyAssigns = node
                    setInputFormsLocation()
                    .FoundSourceNodeCopyAssigns = nodeAssignsForm.ShowDialog() = DialogResult.OK
                    If .FoundSourceNodeCopyAssigns Then RaiseEvent ShowUserInfo("Choose nodes to copy the assignments to.") Else .CancelActions()
                ElseIf node IsNot SourceNodeCopyAssigns Then
                    ' Supports are cloned so the target does not share the source's support
                    ' object.
                    If nodeAssignsForm.CheckBox1.Checked Then node.Supports = SourceNodeCopyAssigns.Supports.Clone
                    If nodeAssignsForm.CheckBox2.Checked Then
                        For Each l In SourceNodeCopyAssigns.Loads
                            Dim target As NodalLoads = node.Loads.Find(Function(x) x.CorrespondingAnalyisCase.Name = l.CorrespondingAnalyisCase.Name)
                            If target Is Nothing Then Continue For
                            target.Px = l.Px : target.Py = l.Py : target.Mz = l.Mz
                            target.initialDx = l.initialDx : target.initialDy = l.initialDy : target.initialRz = l.initialRz
                        Next
                    End If
                    If nodeAssignsForm.CheckBox3.Checked Then node.MassHorizontal = SourceNodeCopyAssigns.MassHorizontal : node.MassVertical = SourceNodeCopyAssigns.MassVertical
                    RaiseEvent PossibleModelChange()
                End If
                Exit Sub
            End If

            ' Same pattern for frames. Loads are cloned item by item into a new list, and releases
            ' are cloned. Material and Section are assigned as the same objects the source holds.
            If .bCopyingAssignsFrame AndAlso TypeOf el Is Frame Then
                Dim f As Frame = DirectCast(el, Frame)
                If Not .FoundSourceFrameCopyAssigns Then
                    SourceFrameCopyAssigns = f
                    setInputFormsLocation()
                    .FoundSourceFrameCopyAssigns = frameAssignsForm.ShowDialog() = DialogResult.OK
                    If .FoundSourceFrameCopyAssigns Then RaiseEvent ShowUserInfo("Choose frame elements to copy the assignments to.") Else .CancelActions()
                ElseIf f IsNot SourceFrameCopyAssigns Then
                    If frameAssignsForm.CheckBox1.Checked Then f.Material = SourceFrameCopyAssigns.Material
                    If frameAssignsForm.CheckBox2.Checked Then f.Section = SourceFrameCopyAssigns.Section
                    If frameAssignsForm.CheckBox3.Checked Then f.Loads = SourceFrameCopyAssigns.Loads.Select(Function(x) x.Clone()).ToList()
                    If frameAssignsForm.CheckBox4.Checked Then f.Releases = SourceFrameCopyAssigns.Releases.Clone
                    RaiseEvent PossibleModelChange()
                    RaiseEvent FrameCableAddedorModified()
                End If
                Exit Sub
            End If

            If .bAddingCustomFrameLoad Then
                If TypeOf el Is Frame Then RaiseEvent showFramePropertiesForm(DirectCast(el, Frame), True)
                Exit Sub
            End If

            ' Node modes. Support flags set the three restraints together. Examples: hinged
            ' restrains Tx and Ty but not Rz; fixed restrains all three; the vertical roller
            ' restrains Tx only; the horizontal fixed roller restrains Ty and Rz.
            If node IsNot Nothing AndAlso .AddingPropertiesToNodes Then
                With node.Supports
                    If Flags.bAddingHorizontalRoller Or Flags.bAddingVerticalRoller Or Flags.bAddingHinged Or Flags.bAddingFixed Or Flags.bAddingHorizontalFixedRoller Or Flags.bAddingVerticalFixedRoller Then
                        .supportTx = Flags.bAddingVerticalRoller Or Flags.bAddingHinged Or Flags.bAddingFixed Or Flags.bAddingVerticalFixedRoller
                        .supportTy = Flags.bAddingHorizontalRoller Or Flags.bAddingHinged Or Flags.bAddingFixed Or Flags.bAddingHorizontalFixedRoller
                        .supportRz = Flags.bAddingFixed Or Flags.bAddingHorizontalFixedRoller Or Flags.bAddingVerticalFixedRoller
                    End If
                    ' Clearing supports replaces the node's support set with a new default one.
                    If Flags.bClearSupports Then node.Supports = New NodalSupports
                    ' Spring and load values are written only while inputform1 reports no input
                    ' error, so a bad entry leaves the node unchanged.
                    If Not inputform1.HasErros() Then
                        If Flags.bAddingHorizontalSpring Then .springTx = inputform1.value1()
                        If Flags.bAddingVerticalSpring Then .springTy = inputform1.value1()
                        If Flags.bAddingRotationalSpring Then .springRz = inputform1.value1()
                    End If
                End With
                ' Loads apply only to the set for CurrentLoadCase. Clearing zeroes the three loads
                ' but leaves the initial displacements alone.
                Dim ld As NodalLoads = CaseLoads(node.Loads, Function(x) x.CorrespondingAnalyisCase)
                If ld IsNot Nothing Then
                    If .bClearFrameNodalLoads Then ld.Px = 0 : ld.Py = 0 : ld.Mz = 0
                    If Not inputform1.HasErros() Then
                        If .bAddingHorizontalNodalLoad Then ld.Px = inputform1.value1()
                        If .bAddingVerticalNodalLoad Then ld.Py = inputform1.value1()
                        If .bAddingNodalMoment Then ld.Mz = inputform1.value1()
                    End If
                End If
                RaiseEvent PossibleModelChange()

            ElseIf TypeOf el Is Frame Then
                Dim frameLoads As List(Of FrameLoads) = DirectCast(el, Frame).Loads
                Dim ld As FrameLoads = CaseLoads(frameLoads, Function(x) x.CorrespondingAnalyisCase)
                If ld Is Nothing Then Exit Sub
                If .bClearFrameNodalLoads Then
                    frameLoads(frameLoads.IndexOf(ld)) = New FrameLoads With {.CorrespondingAnalyisCase = ld.CorrespondingAnalyisCase}
                ElseIf (.bAddingVerticalUniformFrameLoad Or .bAddingHorizontalUniformFrameLoad) AndAlso Not inputform2.HasErros() Then
                    ld.UniformLoad.loadType = Load_Type._Global
                    ld.UniformLoad.loadDirection = If(.bAddingVerticalUniformFrameLoad, Load_Direction.Y, Load_Direction.X)
                    ld.UniformLoad.load = inputform2.value1()
                Else
                    Exit Sub
                End If
                RaiseEvent PossibleModelChange()

            ElseIf TypeOf el Is Cable Then
                Dim cableLoads As List(Of CableLoads) = DirectCast(el, Cable).Loads
                Dim ld As CableLoads = CaseLoads(cableLoads, Function(x) x.CorrespondingAnalyisCase)
                If ld Is Nothing Then Exit Sub
                If .bClearFrameNodalLoads Then
                    cableLoads(cableLoads.IndexOf(ld)) = New CableLoads With {.CorrespondingAnalyisCase = ld.CorrespondingAnalyisCase}
                ElseIf (.bAddingVerticalUniformCableLoad Or .bAddingHorizontalUniformCableLoad) AndAlso Not inputform1.HasErros() Then
                    If .bAddingVerticalUniformCableLoad Then ld.UniformLoadGlobalY.load = inputform1.value1() Else ld.UniformLoadGlobalX.load = inputform1.value1()
                Else
                    Exit Sub
                End If
                RaiseEvent PossibleModelChange()
            End If
        End With
    End Sub

    ''' <summary>
    ''' The load set of CurrentLoadCase in a node's, frame's or cable's list, or Nothing.
    ''' </summary>
    Private Function CaseLoads(Of T)(ByVal loads As List(Of T), ByVal caseOf As Func(Of T, AnalysisCase)) As T
        If CurrentLoadCase Is Nothing Then Return Nothing
        Return loads.Find(Function(x) caseOf(x) IsNot Nothing AndAlso caseOf(x).Name = CurrentLoadCase.Name)
    End Function

    ''' <summary>
    ''' A snapped coordinate as it reads: PointF holds Singles, whose seven digits are kept.
    ''' </summary>
    Private Shared Function RoundedWorld(ByVal value As Double) As Double
        ' CSng gives the Single that PointF would hold, and CDec turns it into a Decimal of at
        ' most seven significant digits. Example: 0.1 stored as a Single becomes exactly 0.1 in
        ' the Double instead of 0.100000001490116.
        Return CDbl(CDec(CSng(value)))
    End Function

    ''' <summary>
    ''' The node at p (within a pixel), or a new node there.
    ''' </summary>
    Private Function NodeAt(ByVal p As PointF) As Node
        ' A node within one pixel's worth of p is reused, so elements drawn from the same snapped
        ' point share one Node object and are connected.
        Dim n As Node = Model.Nodes.Find(Function(x) x.HitTest(p, PixelsToWorldHorizontal(1, DrawingParams.sx)))
        If n IsNot Nothing Then Return n
        ' The new node gets ID Count + 1 and the current case and results, so the CurrentLoadCase
        ' and CurrentResults setters need not have reached it.
        n = New Node With {.x = RoundedWorld(p.X), .y = RoundedWorld(p.Y), .Units = Model.units, .ID = Model.Nodes.Count + 1,
                           .CurrentLoadCase = CurrentLoadCase, .CurrentResults = CurrentResults}
        Model.Nodes.Add(n)
        Return n
    End Function

    ''' <summary>
    ''' Adds a frame or cable from firstPoint to the current point with the current material,
    ''' section and load case, and gives it and its nodes a load set of every case.
    ''' </summary>
    Private Sub AddElement(ByVal el As Element, ByVal firstPoint As PointF)
        ' Both end nodes are resolved, and new ones added to Model.Nodes, before the element
        ' itself joins Model.Elements.
        With el
            .startingNode = NodeAt(firstPoint)
            .endingNode = NodeAt(CurrentPoint)
            .Units = Model.units
            .ID = Model.Elements.Count + 1
            .Material = CurrentMaterial
            .Section = CurrentElementSection
            .CurrentLoadCase = CurrentLoadCase
            .CurrentResults = CurrentResults
        End With
        Model.Elements.Add(el)
        ' Runs after the element is in the list, so the sync sees it and its new nodes.
        Model.SyncFramesCablesAndNodesWithLoads()
        RaiseEvent PossibleModelChange()
        RaiseEvent FrameCableAddedorModified()
    End Sub

    ''' <summary>
    ''' The dimension line of the points given so far, its drawn line through the current point.
    ''' </summary>
    Private Function NewDimensionLine() As DimensionLine
        Dim v As UserViewOptions = Model.UserViewOptions
        ' Linear is the default. The later flag tests win when more than one flag is set.
        Dim type As DimensionLine.DimensionLineType = DimensionLine.DimensionLineType.Linear
        If Flags.InsertCustomDimensionLine_Linear_Horizontal Then type = DimensionLine.DimensionLineType.Linear_Hor
        If Flags.InsertCustomDimensionLine_Linear_Vertical Then type = DimensionLine.DimensionLineType.Linear_Ver
        If Flags.InsertCustomDimensionLine_Radial Then type = DimensionLine.DimensionLineType.Radial
        Dim d As New DimensionLine(FirstPoint_dimLine.x, FirstPoint_dimLine.y, SecondPoint_dimLine.x, SecondPoint_dimLine.y, "",
                                   v.DimLineColor, v.DimLineTextColor, v.SelectedDimLineColor, v.SelectedDimLineTextColor, 1, v.DimensionLineTextFont, 8, type,
                                   DimensionLine.TextPlacement.OverDimLine, DimensionLine.TextRotation.AlignWithDimLine, type <> DimensionLine.DimensionLineType.Radial, 0, 1, 2)
        d.Units = Model.units
        ' A radial line measures from its centre, so only the arrow at the circle end is drawn.
        If type = DimensionLine.DimensionLineType.Radial Then d.showStartArrow = False
        ' Placed through CurrentPoint, so the preview in DrawEditsInProgress follows the mouse and
        ' the added line sits where the last click was.
        PlaceDimensionLine(d, CurrentPoint)
        Return d
    End Function

    ''' <summary>
    ''' Puts the drawn line of d through p (parallel to what it measures) and writes its length;
    ''' a radial one measures from its centre to its point on the circle.
    ''' </summary>
    Private Sub PlaceDimensionLine(ByVal d As DimensionLine, ByVal p As PointF)
        With d
            ' Linear and radial lines keep the length from Distance. The horizontal and vertical
            ' types measure only their own axis; for example, from (0,0) to (3,4) they read 3 and
            ' 4.
            Dim length As Double = .Distance
            Select Case .Type
                Case DimensionLine.DimensionLineType.Radial
                    .Pstart_dimLine = New Geometry.Point(.xStart, .yStart)
                    .Pend_dimLine = New Geometry.Point(.xEnd, .yEnd)
                Case DimensionLine.DimensionLineType.Linear_Hor
                    Dim ext As Double = .GetExtendDistanceForThirdPoint(New Geometry.Point(p.X, p.Y))
                    ' The horizontal line runs at yStart plus the extend distance for both ends,
                    ' so it stays level even when the two measured points differ in y.
                    .Pstart_dimLine = New Geometry.Point(.xStart, .yStart + ext)
                    .Pend_dimLine = New Geometry.Point(.xEnd, .yStart + ext)
                    length = Math.Abs(.xEnd - .xStart)
                Case DimensionLine.DimensionLineType.Linear_Ver
                    Dim ext As Double = .GetExtendDistanceForThirdPoint(New Geometry.Point(p.X, p.Y))
                    ' The vertical line runs at xStart minus the extend distance, the mirror of
                    ' the horizontal case.
                    .Pstart_dimLine = New Geometry.Point(.xStart - ext, .yStart)
                    .Pend_dimLine = New Geometry.Point(.xStart - ext, .yEnd)
                    length = Math.Abs(.yEnd - .yStart)
                Case Else
                    ' extendDistance is positive on the left of the direction start to end
                    Dim ext As Double = .GetExtendDistanceForThirdPoint(New Geometry.Point(p.X, p.Y))
                    ' (nx, ny) is the left-hand unit normal of start-to-end, scaled by ext.
                    ' Example: start (0,0), end (4,0), ext 1 gives the normal (0,1), so the line
                    ' is drawn along y = 1.
                    Dim nx As Double = -(.yEnd - .yStart) / length * ext, ny As Double = (.xEnd - .xStart) / length * ext
                    .Pstart_dimLine = New Geometry.Point(.xStart + nx, .yStart + ny)
                    .Pend_dimLine = New Geometry.Point(.xEnd + nx, .yEnd + ny)
            End Select
            ' The text is rewritten on every placement, so dragging a radial line updates its
            ' value. The length is formatted in the model's units.
            .DimensionText = If(.Type = DimensionLine.DimensionLineType.Radial, "R ", "") & Model.units.ConvertToString(length, Units.ValueType.Length)
        End With
    End Sub

    ''' <summary>
    ''' Adds the dimension line of the points given and starts the next one.
    ''' </summary>
    Private Sub AddDimensionLine()
        ' The line is built from the stored points and the current point. The flags reset so the
        ' next click starts a new line while the mode stays on.
        Model.DimensionLines.Add(NewDimensionLine())
        FirstPointSpecified_dimLine = False
        SecondPointSpecified_dimLine = False
        ThirdPointSpecified_dimLine = False
        RaiseEvent PossibleModelChange()
        RaiseEvent ShowUserInfo("Dimension Line: Specify start point.")
    End Sub

    ''' <summary>
    ''' Reports the snapped coordinates, pans while the button is held in pan mode, marks what is
    ''' under the mouse, drags the label or dimension line being modified, and moves the current
    ''' result location along the single element shown.
    ''' </summary>
    Private Sub UserControl1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Model Is Nothing Then Exit Sub
        ' CordsChanged reports the snapped point, which is the point a click would use.
        RaiseEvent CordsChanged(CurrentPoint.X, CurrentPoint.Y)

        With DrawingParams
            If Flags.bPan AndAlso panStartPointDefined AndAlso e.Button = MouseButtons.Left Then
                ' The world window moves opposite to the drag in x and with it in y, because pixel
                ' y grows downward while world y grows upward. Example: a 20-pixel drag right at
                ' 10 pixels per unit moves the window 2 units left, so the drawing follows the
                ' cursor.
                Dim dx As Double = PixelsToWorldHorizontal(CurrentPointDeviceNoSnap.X - panStartPoint.X, .sx)
                Dim dy As Double = PixelsToWorldVertical(CurrentPointDeviceNoSnap.Y - panStartPoint.Y, .sy)
                .xmin -= dx : .xmax -= dx
                .ymin += dy : .ymax += dy
                panStartPoint = CurrentPointDeviceNoSnap
            End If
        End With

        ' Hover marks are refreshed on every move, so tooltips, highlights and the next click's
        ' targets match the cursor.
        HitTest(CurrentPointNoSnap)

        Dim p As New Geometry.Point(CurrentPoint.X, CurrentPoint.Y)
        If LabelBeingModified IsNot Nothing Then
            If ModifyingLabelLocation_Label Then LabelBeingModified.LabelCenterPoint = p
            If ModifyingArrowLocation_Label Then LabelBeingModified.ArrowPoint = p
        End If
        If ModifyingDimensionLine AndAlso DimensionLineBeingModified IsNot Nothing Then
            With DimensionLineBeingModified
                ' A radial line's point on the circle is recomputed from the mouse first.
                ' PlaceDimensionLine then repositions the line and rewrites its text.
                If .Type = DimensionLine.DimensionLineType.Radial Then
                    Dim pEnd As Geometry.Point = .GetNewEndingPointForSpecifiedOtherPoint(p)
                    .xEnd = pEnd.x : .yEnd = pEnd.y
                End If
                PlaceDimensionLine(DimensionLineBeingModified, CurrentPoint)
            End With
        End If

        ' Example for the projection below: an element from (0,0) to (4,0) with the mouse at (1,3)
        ' gives t = 4 / 16 = 0.25, which is a distance of 1 unit. The clamp keeps the location on
        ' the element when the mouse is past either end.
        If showOnlyOneElement AndAlso ElementToShowOnly IsNot Nothing AndAlso ElementToShowOnly.Length > 0 Then
            With ElementToShowOnly
                ' the mouse projected on the element, as a distance from its starting node in the solver's units
                Dim t As Double = ((CurrentPointNoSnap.X - .startingNode.x) * (.endingNode.x - .startingNode.x) + (CurrentPointNoSnap.Y - .startingNode.y) * (.endingNode.y - .startingNode.y)) / .Length ^ 2
                t = Math.Max(0, Math.Min(1, t))
                CurrentPoint_ResultsLocation = New PointF(CSng(UnitsConverter.ConvertLength(t * .Length, Model.units.Length, Model.consistentUnits.Length)), 0)
            End With
            RaiseEvent CurrentPoint_ResultsLocation_Changed()
        End If

        ' Invalidate, not Refresh, lets Windows merge repaints from quick moves into one paint.
        Me.Invalidate()
    End Sub

    Private Sub UserControl1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Pan mode ends when the button is released after a pan has started. Another pan needs a
        ' new call to Pan.
        If Flags.bPan And panStartPointDefined Then

            Flags.bPan = False
            panStartPointDefined = False

            Me.Cursor = Cursors.Default
        End If
    End Sub
#End Region

#Region "Mousewheel"
    Private Sub UserControl1_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        If Not Me.DrawingParams.CanPanAndZoom Then Exit Sub
        ' Only the sign of the delta matters: each wheel event is one zoom step of 50 pixels per
        ' side, whatever the delta's size.
        Dim scroll As Single = CSng(e.Delta / 100)


        If scroll > 0 Then
            ZoomIn()
        Else
            ZoomOut()
        End If

    End Sub
#End Region

#Region "Paint"

    Private Sub UserControl1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        _graphics = e.Graphics

        Me.draw(e.Graphics)

    End Sub

    ''' <summary>
    ''' Paints the whole view. The scales sx and sy come from the client size and the limits, and
    ''' the world transform puts y upwards as Transformations expects. Then the background, grid
    ''' and axes, the entities through their own Draw (with the colours, fonts and flags of the
    ''' view), the results of CurrentResults, the edits in progress, and in pixels the ruler, the
    ''' frame tooltip, the corner description and the camera icon.
    ''' </summary>
    Public Sub draw(ByVal g As Graphics)
        ' A zero-sized client area would make the scales zero, so painting is skipped.
        If Model Is Nothing OrElse ClientRectangle.Width = 0 OrElse ClientRectangle.Height = 0 Then Exit Sub
        Dim v As UserViewOptions = Model.UserViewOptions
        With DrawingParams
            ' The scales are recomputed from the client size on every paint, which is why
            ' MouseSnap and the zoom code can rely on sx and sy from the last paint.
            .sx = ClientRectangle.Width / (.xmax - .xmin)
            .sy = ClientRectangle.Height / (.ymax - .ymin)

            g.ResetTransform()
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Using br As New Drawing2D.LinearGradientBrush(ClientRectangle, v.BackgroundColor1, v.BackgroundColor2, Drawing2D.LinearGradientMode.Vertical)
                g.FillRectangle(br, ClientRectangle)
            End Using
            ' Maps world (x, y) to pixel (sx·x − sx·xmin, sy·ymax − sy·y), so xmin falls at the
            ' left edge and ymax at the top. Example: xmin 0, ymax 10, sx = sy = 50 sends the
            ' point (2, 4) to pixel (100, 300).
            g.Transform = New Drawing2D.Matrix(CSng(.sx), 0, 0, CSng(-.sy), CSng(-.xmin * .sx), CSng(.ymax * .sy))

            If .DrawGrid Then DrawingPrimitives.DrawGrid(g, v.GridDistance, New Pen(v.Grid_Color), .xmin, .ymin, .xmax, .ymax, .sx, .sy)
            If .DrawAxes Then DrawAxes(g, v)

            ' Options are set on each element just before it draws, so changes to the view options
            ' show on the next paint without touching the elements elsewhere.
            For Each el In ShownElements()
                SetViewOptions(el)
                el.Draw(g)
            Next
            If .showDimensionLines Then Model.DimensionLines.ForEach(Sub(d) d.Draw(g))
            If .showLabels Then Model.Labels.ForEach(Sub(l) l.Draw(g))

            ' Results are drawn over the model and edits over both, in world coordinates.
            ' Everything after the reset below is placed in pixels.
            If Model.AnalysisComplete AndAlso CurrentResults IsNot Nothing Then DrawResults(g, v)
            DrawEditsInProgress(g, v)

            If .DrawRuler Then
                DrawingPrimitives.DrawRuler(g, v.GridDistance, RulerSubDivisions, RulerOffsetPixels, RulerMajorLinePixels, RulerMinorLinePixels,
                                            v.RulerColor, v.RulerUnitsFont, v.RulerUnitsColor, MaximumWidthVerticalRulerValues, MaximumHeightHorizontalRulerValues,
                                            .xmin, .ymin, .xmax, .ymax, .sx, .sy, Model.units)
            End If

            g.ResetTransform()
            ' The tooltip is hidden while any action is running, and it is placed 12 pixels below
            ' and right of the raw cursor position.
            If .showFrameTooltips AndAlso Not Flags.ActionHasStarted Then
                Dim hovered As Element = Model.Elements.Find(Function(el) el.IsMouseOn)
                If hovered IsNot Nothing Then DrawTextBox(g, "Frame " & hovered.ID & ": " & hovered.Details, v.FrameTextFont, v.FrameTextColor, CurrentPointDeviceNoSnap.X + 12, CurrentPointDeviceNoSnap.Y + 12)
            End If
            If .ShowDescriptionAtCorner AndAlso CurrentResults IsNot Nothing Then
                g.DrawString(ResultsDescription(), v.InformationTextFont, New SolidBrush(v.InformationTextColor), 5, 5)
            End If
            If .showCameraImage Then
                Dim cam As Bitmap = My.Resources.cam
                ' Placed 5 pixels from the top-right corner. MouseDown reuses this rectangle to
                ' detect a click on the icon.
                rectCameraImage = New Rectangle(ClientRectangle.Width - cam.Width - 5, 5, cam.Width, cam.Height)
                g.DrawImage(cam, rectCameraImage)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The pixel position of a world point in the current view.
    ''' </summary>
    Private Function DevicePoint(ByVal x As Double, ByVal y As Double) As Point
        With DrawingParams
            Return TransformToDevice(x, y, .xmin, .ymin, .xmax, .ymax, .sx, .sy)
        End With
    End Function

    ''' <summary>
    ''' The model's elements, or only ElementToShowOnly when showOnlyOneElement is set.
    ''' </summary>
    Private Function ShownElements() As List(Of Element)
        ' FindAll returns a new list holding zero or one element. An ElementToShowOnly that is not
        ' in the model gives an empty list.
        If showOnlyOneElement Then Return Model.Elements.FindAll(Function(el) el Is ElementToShowOnly)
        Return Model.Elements
    End Function

    ''' <summary>
    ''' Hands the user's colours and fonts and the view's show flags to an element and its two
    ''' nodes, as they stand just before it is drawn.
    ''' </summary>
    Private Sub SetViewOptions(ByVal el As Element)
        Dim v As UserViewOptions = Model.UserViewOptions
        With el
            .showLoads = DrawingParams.showLoads
            .showLoadValues = DrawingParams.showLoadValues
            ' Element names and node labels each need showElementNames as well as their own flag.
            .showElementNames = DrawingParams.showElementNames And DrawingParams.Frame_DrawLabel
            .Node_DrawLabel = DrawingParams.showElementNames And DrawingParams.Node_DrawLabel
            .showSection = DrawingParams.showSection
            .showMaterial = DrawingParams.showMaterial
            .showSupports = DrawingParams.showSupports
            .showValuesElementResultDiagrams = DrawingParams.showValuesElementResultDiagrams
            .viewWireFrame = DrawingParams.viewWireFrame
            .showLocalAxes = DrawingParams.showLocalAxes
            .showEndReleases = DrawingParams.showEndReleases
            .showRigidOffsets = DrawingParams.showRigidOffsets
            .Node_Color = v.Node_Color
            .Selected_Node_Color = v.Selected_Node_Color
            .Node_CircleDiameter = v.Node_CircleDiameter
        End With
        If TypeOf el Is Frame Then
            With DirectCast(el, Frame)
                .Supports_Color = v.Supports_Color : .SupportsFont = v.SupportsFont
                .NodalLoadArrow_Color = v.NodalLoadArrow_Color : .NodalLoadText_Color = v.NodalLoadText_Color : .NodalLoadFont = v.NodalLoadFont
                .NodeTextColor = v.NodeTextColor : .NodeTextFont = v.NodeTextFont
                .FrameTextFont = v.FrameTextFont : .FrameTextColor = v.FrameTextColor : .FrameValuesFont = v.FrameValuesFont
                .FrameLoadFont = v.FrameLoadFont : .FrameLoadTextColor = v.FrameLoadTextColor : .FrameLoadArrowColor = v.FrameLoadArrowColor
                .FrameLocalAxesColor = v.FrameLocalAxesColor : .FrameLocalAxesFont = v.FrameLocalAxesFont
                .FrameReleasesColor = v.FrameReleasesColor : .FrameReleasesFont = v.FrameReleasesFont : .RigidOffsetsColor = v.RigidOffsetsColor
                .FrameElementFillColor1 = v.FrameElementFillColor1 : .FrameElementFillColor2 = v.FrameElementFillColor2
                .FrameElementAxisColor = v.FrameElementAxisColor : .FrameElementBorderColor = v.FrameElementBorderColor
                .SelectedFrameColor = v.SelectedFrameColor : .MouseOverFrameColor = v.MouseOverFrameColor
                .DiagramMaxValuesColor = v.DiagramMaxValuesColor : .DiagramMinValuesColor = v.DiagramMinValuesColor
                .DeformedShapeThickness = v.DeformedShapeThickness : .ForceDiagramThickness = v.ForceDiagramThickness
                .positiveDiagram = v.positiveDiagram
            End With
        Else
            ' a cable passes no node colours and fonts on: its nodes get them here
            For Each n In New Node() {el.startingNode, el.endingNode}
                n.Supports_Color = v.Supports_Color : n.SupportsFont = v.SupportsFont
                n.NodalLoadArrow_Color = v.NodalLoadArrow_Color : n.NodalLoadText_Color = v.NodalLoadText_Color : n.NodalLoadFont = v.NodalLoadFont
                n.NodeTextColor = v.NodeTextColor : n.NodeTextFont = v.NodeTextFont
            Next
        End If
    End Sub

    ''' <summary>
    ''' The global X and Y axes as two arrows of 50 pixels from the world origin.
    ''' </summary>
    Private Sub DrawAxes(ByVal g As Graphics, ByVal v As UserViewOptions)
        ' The origin is converted to pixels, and the arrows and letters are laid out 50 pixels
        ' from it.
        Dim o As Point = DevicePoint(0, 0)
        Dim pen As New Pen(v.Axes_Color, 2)
        Dim br As New SolidBrush(v.Axes_TextColor)
        Class1.DrawArrow(g, New Point(o.X + 50, o.Y), 0, pen, "", br, 50, Nothing)
        Class1.DrawArrow(g, New Point(o.X, o.Y - 50), 90, pen, "", br, 50, Nothing)
        ' The letters are drawn with the transform reset, since their positions are pixels. The
        ' saved state then restores the world transform for the drawing that follows.
        Dim state As Drawing2D.GraphicsState = g.Save()
        g.ResetTransform()
        g.DrawString("X", v.AxesFont, br, o.X + 52, o.Y - 8)
        g.DrawString("Y", v.AxesFont, br, o.X - 6, o.Y - 70)
        g.Restore(state)
    End Sub

    ''' <summary>
    ''' The diagrams the view's flags ask for, with their scales, and the marker of the current
    ''' result location on a single element.
    ''' </summary>
    Private Sub DrawResults(ByVal g As Graphics, ByVal v As UserViewOptions)
        With DrawingParams
            For Each el In ShownElements()
                If .showDeformedShape Then el.DrawDeformed(g, CSng(.DeformedShapeScale))
                If .showAxialForceDiagram Then el.DrawDiagram(g, Element.diagramType.AxialForce, CSng(.AxialForceDiagramScale))
                If .showShearForceDiagram Then el.DrawDiagram(g, Element.diagramType.ShearForce, CSng(.ShearForceDiagramScale))
                If .showMomentDiagram Then el.DrawDiagram(g, Element.diagramType.Moment, CSng(.MomentDiagramScale))
                ' Mode shapes are drawn only for ShowModes results, and reactions only for other
                ' result types.
                If .showModes AndAlso CurrentResults.type = ResultsCaseorCombo.ResultsType.ShowModes Then el.DrawMode(g, CurrentResults.StepNr, CSng(.ModesScale))
            Next
            If .showReactions AndAlso CurrentResults.type <> ResultsCaseorCombo.ResultsType.ShowModes Then DrawReactions(g, v)

            If .showCurrentLocationResultDiagrams AndAlso showOnlyOneElement AndAlso ElementToShowOnly IsNot Nothing AndAlso ElementToShowOnly.Length > 0 Then
                With ElementToShowOnly
                    ' t is converted back to display units and divided by the length, so it
                    ' becomes a 0..1 fraction along the element. Example: 1 unit along a 4-unit
                    ' element gives t = 0.25.
                    Dim t As Double = UnitsConverter.ConvertLength(CurrentPoint_ResultsLocation.X, Model.consistentUnits.Length, Model.units.Length) / .Length
                    Dim p As PointF = DevicePoint(.startingNode.x + t * (.endingNode.x - .startingNode.x), .startingNode.y + t * (.endingNode.y - .startingNode.y))
                    Dim a As Double = (.Angle() + 90) * Math.PI / 180
                    Dim state As Drawing2D.GraphicsState = g.Save()
                    g.ResetTransform()
                    g.DrawLine(New Pen(v.ColorCurrentPoint, 1) With {.DashStyle = Drawing2D.DashStyle.Dash}, CSng(p.X - 60 * Math.Cos(a)), CSng(p.Y + 60 * Math.Sin(a)), CSng(p.X + 60 * Math.Cos(a)), CSng(p.Y - 60 * Math.Sin(a)))
                    g.Restore(state)
                End With
            End If
        End With
    End Sub

    ''' <summary>
    ''' The support reactions of CurrentResults (restraints and springs) at the supported nodes of
    ''' the shown elements: forces as arrows pointing at the node, the moment as a turning arrow.
    ''' </summary>
    Private Sub DrawReactions(ByVal g As Graphics, ByVal v As UserViewOptions)
        Dim pen As New Pen(v.Reactions_Color, 2)
        Dim br As New SolidBrush(v.Reactions_Color)
        ' Nodes are collected once each, so a node shared by two shown elements gets one set of
        ' arrows.
        Dim nodes As New List(Of Node)
        For Each el In ShownElements()
            For Each n In New Node() {el.startingNode, el.endingNode}
                If Not nodes.Contains(n) Then nodes.Add(n)
            Next
        Next
        For Each n In nodes
            With n.Supports
                ' A node needs an analysis node and at least one restraint or positive spring;
                ' otherwise it is skipped.
                If n.AnalysisModelNode Is Nothing OrElse Not (.supportTx Or .supportTy Or .supportRz Or .springTx > 0 Or .springTy > 0 Or .springRz > 0) Then Continue For
            End With
            Dim rMin(), rMax(), sMin(), sMax() As Double
            If CurrentResults.type = ResultsCaseorCombo.ResultsType.AnalysisCase Then
                n.AnalysisModelNode.GetReactionsForLoadCase(CurrentResults.AnalysisCase.Name, rMin, rMax, CurrentResults.StepNr)
                n.AnalysisModelNode.GetSpringReactionsForLoadCase(CurrentResults.AnalysisCase.Name, sMin, sMax, CurrentResults.StepNr)
            Else
                n.AnalysisModelNode.GetReactionsForLoadCombination(CurrentResults.LoadCombination.CreateFrame3D_LoadCombination(), rMin, rMax)
                n.AnalysisModelNode.GetSpringReactionsForLoadCombination(CurrentResults.LoadCombination.CreateFrame3D_LoadCombination(), sMin, sMax)
            End If
            Dim r() As Double = If(CurrentResults.minmaxType = ResultsCaseorCombo.MinMax_Type.showMin, rMin, rMax)
            Dim s() As Double = If(CurrentResults.minmaxType = ResultsCaseorCombo.MinMax_Type.showMin, sMin, sMax)
            ' The drawn reaction is the support reaction plus the spring reaction. Entries 0 and 1
            ' are converted as forces and entry 5 as a moment, taken from the min or max envelope
            ' according to minmaxType.
            Dim fx As Double = UnitsConverter.ConvertForce(r(0) + s(0), Model.consistentUnits.Force, Model.units.Force)
            Dim fy As Double = UnitsConverter.ConvertForce(r(1) + s(1), Model.consistentUnits.Force, Model.units.Force)
            Dim mz As Double = UnitsConverter.ConvertMoment(r(5) + s(5), Model.consistentUnits.Moment_Force, Model.consistentUnits.Moment_Length, Model.units.Moment_Force, Model.units.Moment_Length)
            Dim at As Point = DevicePoint(n.x, n.y)
            ' Values with a magnitude of 0.000001 or less in display units are not drawn. The
            ' arrow's direction shows the sign and the label shows the magnitude: 0° or 180° for
            ' x, 90° or −90° for y.
            If Math.Abs(fx) > 0.000001 Then Class1.DrawArrow(g, at, If(fx > 0, 0, 180), pen, Model.units.ConvertToString(Math.Abs(fx), Units.ValueType.Force) & " " & Model.units.Force_string, br, 50, v.ReactionsFont)
            If Math.Abs(fy) > 0.000001 Then Class1.DrawArrow(g, at, If(fy > 0, 90, -90), pen, Model.units.ConvertToString(Math.Abs(fy), Units.ValueType.Force) & " " & Model.units.Force_string, br, 50, v.ReactionsFont)
            If Math.Abs(mz) > 0.000001 Then Class1.DrawRotationalArrow(g, at, pen, Model.units.ConvertToString(Math.Abs(mz), Units.ValueType.Moment) & " " & Model.units.Moment_string, br, mz > 0, v.ReactionsFont)
        Next
    End Sub

    ''' <summary>
    ''' What the results view shows, for its corner: the diagram and the case, combination or
    ''' mode.
    ''' </summary>
    Private Function ResultsDescription() As String
        With DrawingParams
            If CurrentResults.type = ResultsCaseorCombo.ResultsType.ShowModes Then Return "Mode " & CurrentResults.StepNr
            ' The first true flag in this order names the diagram; with none set the text reads
            ' Model. Example: a case named Dead with more than one step, shown at step 2 as a
            ' deformed shape, reads "Deformed shape: Dead, step 2".
            Dim what As String = If(.showDeformedShape, "Deformed shape", If(.showReactions, "Support reactions", If(.showAxialForceDiagram, "Axial force diagram",
                                 If(.showShearForceDiagram, "Shear force diagram", If(.showMomentDiagram, "Bending moment diagram", "Model")))))
            Dim txt As String = what & ": " & CurrentResults.NameOfCaseOrCombo
            If CurrentResults.type = ResultsCaseorCombo.ResultsType.AnalysisCase AndAlso CurrentResults.AnalysisCase.maxStep > 1 Then txt &= ", step " & CurrentResults.StepNr
            Return txt
        End With
    End Function

    ''' <summary>
    ''' Text in a white box at (x, y) pixels.
    ''' </summary>
    Private Shared Sub DrawTextBox(ByVal g As Graphics, ByVal text As String, ByVal font As Font, ByVal color As Color, ByVal x As Single, ByVal y As Single)
        ' The box is sized from the measured text, so it fits the string in the given font.
        Dim size As SizeF = g.MeasureString(text, font)
        g.FillRectangle(Brushes.White, x, y, size.Width, size.Height)
        g.DrawRectangle(New Pen(color), x, y, size.Width, size.Height)
        g.DrawString(text, font, New SolidBrush(color), x, y)
    End Sub

    ''' <summary>
    ''' What the editor is in the middle of: the snap circle, the rubber band of a box selection
    ''' or zoom window, the frame, cable, label or dimension line being added with its guide
    ''' lines, and the symbol of the support or clearing being applied, at the current point.
    ''' </summary>
    Private Sub DrawEditsInProgress(ByVal g As Graphics, ByVal v As UserViewOptions)
        With DrawingParams
            ' CurrentPointDeviceNoSnap is empty until the first mouse event, so no circle is drawn
            ' before the mouse has entered.
            If .DrawCircleOnCurrentPoint AndAlso Not CurrentPointDeviceNoSnap.IsEmpty Then
                DrawingPrimitives.DrawCircleAroundPoint(g, CurrentPoint, New Pen(v.ColorCurrentPoint, 2), v.SnapCircleRadiusPixels, .xmin, .ymin, .xmax, .ymax, .sx, .sy)
            End If

            If Flags.RubberStarted Then
                ' A pen width of 0 draws one pixel wide under any transform. The rectangle is
                ' given in world units with a positive size, so the y flip of the transform does
                ' not invert it.
                Dim pen As New Pen(If(Flags.ZoomWindow, v.ColorZoomWindow, v.ColorSelection), 0) With {.DashStyle = Drawing2D.DashStyle.Dash}
                g.DrawRectangle(pen, Math.Min(StartPointRubber.X, CurrentPointNoSnap.X), Math.Min(StartPointRubber.Y, CurrentPointNoSnap.Y),
                                Math.Abs(CurrentPointNoSnap.X - StartPointRubber.X), Math.Abs(CurrentPointNoSnap.Y - StartPointRubber.Y))
            End If

            If Flags.bAddingFrame_FirstPointSpecified Then DrawTempElement(g, TempFrame_WhileAdding, AddingFrame_FirstPoint)
            If Flags.bAddingCable_FirstPointSpecified Then DrawTempElement(g, TempCable_WhileAdding, AddingCable_FirstPoint)

            If Flags.bAddingLabel_FirstPointSpecified AndAlso TempLabel_WhileAdding IsNot Nothing Then
                ' Text is taken from the entry form on every paint, so the preview shows what is
                ' being typed at the current point.
                TempLabel_WhileAdding.LabelText = inputform1.valueTxt()
                TempLabel_WhileAdding.LabelCenterPoint = New Geometry.Point(CurrentPoint.X, CurrentPoint.Y)
                TempLabel_WhileAdding.Draw(g)
            End If

            If FirstPointSpecified_dimLine Then
                Dim p1 As New PointF(CSng(FirstPoint_dimLine.x), CSng(FirstPoint_dimLine.y))
                ' Before the second point: a guide line through the first point and the cursor,
                ' and a segment between them. After it: a guide through the two points and a full
                ' preview placed at the cursor.
                If SecondPointSpecified_dimLine Then
                    DrawingPrimitives.DrawXLine(g, p1, New PointF(CSng(SecondPoint_dimLine.x), CSng(SecondPoint_dimLine.y)), .xmin, .ymin, .xmax, .ymax, .sx, .sy)
                    NewDimensionLine().Draw(g)
                Else
                    DrawingPrimitives.DrawXLine(g, p1, CurrentPoint, .xmin, .ymin, .xmax, .ymax, .sx, .sy)
                    g.DrawLine(New Pen(v.DimLineColor, 0), p1, CurrentPoint)
                End If
            End If

            ' The symbol of the support or clearing mode follows the snapped cursor, showing where
            ' the next click will apply.
            Dim supportPen As New Pen(v.Supports_Color, 2)
            If Flags.bAddingHorizontalRoller Then Class1.DrawFixedRoller(g, CurrentPoint, 0, supportPen)
            If Flags.bAddingVerticalRoller Then Class1.DrawFixedRoller(g, CurrentPoint, -90, supportPen)
            If Flags.bAddingHinged Or Flags.bAddingFixed Then Class1.DrawFixed(g, CurrentPoint, 0, supportPen)
            If Flags.bAddingHorizontalFixedRoller Or Flags.bAddingVerticalFixedRoller Then Class1.DrawSpecialSupport(g, CurrentPoint, If(Flags.bAddingVerticalFixedRoller, -90, 0), supportPen, v.SupportsFont)
            If Flags.bClearSupports Then Class1.DrawClearSupports(g, CurrentPoint, supportPen, New Pen(Color.Red, 2))
            If Flags.bClearFrameNodalLoads Then DrawingPrimitives.DrawClearLoads(g, CurrentPoint, New Pen(v.NodalLoadArrow_Color, 2), New Pen(Color.Red, 2))
        End With
    End Sub

    ''' <summary>
    ''' The frame or cable being added, from its first point to the current point.
    ''' </summary>
    Private Sub DrawTempElement(ByVal g As Graphics, ByVal el As Element, ByVal firstPoint As PointF)
        ' The preview's nodes are overwritten on every paint, so the same Temp objects serve every
        ' frame or cable being added.
        el.startingNode.x = firstPoint.X : el.startingNode.y = firstPoint.Y
        el.endingNode.x = CurrentPoint.X : el.endingNode.y = CurrentPoint.Y
        SetViewOptions(el)
        ' Loads, section, material and names are switched off after SetViewOptions has set them,
        ' so the preview shows only the geometry.
        el.showLoads = False : el.showSection = False : el.showMaterial = False : el.showElementNames = False : el.Node_DrawLabel = False
        el.Draw(g)
    End Sub
#End Region

#Region "Flags"
    Private Sub Flags_ActionCanceled() Handles Flags.ActionCanceled
        ' A cancelled mode, by Escape or by its menu or toolbar, leaves no partial pan, move,
        ' dimension-line or label edit behind.
        panStartPointDefined = False
        MoveStartingPointSpecified = False

        FirstPointSpecified_dimLine = False
        SecondPointSpecified_dimLine = False
        ThirdPointSpecified_dimLine = False

        ModifyingDimensionLine = False
        DimensionLineBeingModified = Nothing

        LabelBeingModified = Nothing

        ModifyingLabelLocation_Label = False
        ModifyingArrowLocation_Label = False

        ' Hiding both entry forms means a cancelled load or label entry leaves no form open and no
        ' value waiting to be applied by a later click.
        inputform1.Visible = False
        inputform2.Visible = False
        RaiseEvent ShowUserInfo("")
    End Sub

    Private Sub Flags_ShowInputForm(ByVal args As InputFormArgs) Handles Flags.ShowInputForm
        ' Text mode is reset for every request, and only the Label case turns it back on, so the
        ' numeric forms never keep text mode from an earlier label.
        inputform1.ContainsTxt = False
        Select Case args
            ' Frame loads use inputform2; every other kind uses inputform1. Each case sets the
            ' caption and the unit text in the model's units, clears the entry, shows the form
            ' owned by the control, and then centres it.
            Case InputFormArgs.FrameLoad
                inputform2.Label1.Text = "Frame load"
                inputform2.Label2.Text = Model.units.Force_string & "/" & Model.units.Length_string
                inputform2.SetControls()
                inputform2.Visible = False
                inputform2.TextBox1.Text = ""
                inputform2.TextBox1.SelectAll()
                inputform2.Show(Me)
                setInputFormsLocation()

            Case InputFormArgs.CableLoad
                inputform1.Label1.Text = "Cable load"
                inputform1.Label2.Text = Model.units.Force_string & "/" & Model.units.Length_string
                inputform1.SetControls()
                inputform1.Visible = False
                inputform1.TextBox1.Text = ""
                inputform1.TextBox1.SelectAll()
                inputform1.Show(Me)
                setInputFormsLocation()

            Case InputFormArgs.NodalForce
                inputform1.Label1.Text = "Nodal load"
                inputform1.Label2.Text = Model.units.Force_string
                inputform1.SetControls()
                inputform1.Visible = False
                inputform1.TextBox1.Text = ""
                inputform1.TextBox1.SelectAll()
                inputform1.Show(Me)
                setInputFormsLocation()

            Case InputFormArgs.NodalMoment
                inputform1.Label1.Text = "Nodal moment"
                inputform1.Label2.Text = Model.units.Moment_string
                inputform1.SetControls()
                inputform1.Visible = False
                inputform1.TextBox1.Text = ""
                inputform1.TextBox1.SelectAll()
                inputform1.Show(Me)
                setInputFormsLocation()
            Case InputFormArgs.RotationalSpring
                inputform1.Label1.Text = "Spring stiffness"
                inputform1.Label2.Text = Model.units.RotationalStiffness_string
                inputform1.SetControls()
                inputform1.Visible = False
                inputform1.TextBox1.Text = ""
                inputform1.TextBox1.SelectAll()
                inputform1.Show(Me)
                setInputFormsLocation()

            Case InputFormArgs.TranslationalSpring
                inputform1.Label1.Text = "Spring stiffness"
                inputform1.Label2.Text = Model.units.Stiffness_string
                inputform1.SetControls()
                inputform1.Visible = False
                inputform1.TextBox1.Text = ""
                inputform1.TextBox1.SelectAll()
                inputform1.Show(Me)
                setInputFormsLocation()
            Case InputFormArgs.Label
                inputform1.ContainsTxt = True
                inputform1.Label1.Text = "Text"
                inputform1.Label2.Text = ""
                inputform1.SetControls()
                inputform1.Visible = False
                ' The label entry starts with selected default text, so typing replaces it at
                ' once.
                inputform1.TextBox1.Text = "Text"
                inputform1.TextBox1.SelectAll()
                inputform1.Show(Me)
                setInputFormsLocation()
        End Select


    End Sub
#End Region

#Region "Input forms"
    ''' <summary>
    ''' Centres each of the four forms over the control in screen coordinates. It runs on resize and
    ''' before a form is shown, so the forms open over the drawing.
    ''' </summary>
    Private Sub setInputFormsLocation()
        inputform1.Location = Me.PointToScreen(New Point(CInt(Me.Width / 2.0 - inputform1.Width / 2.0), CInt(Me.Height / 2.0 - inputform1.Height / 2.0)))
        inputform2.Location = Me.PointToScreen(New Point(CInt(Me.Width / 2.0 - inputform2.Width / 2.0), CInt(Me.Height / 2.0 - inputform2.Height / 2.0)))
        nodeAssignsForm.Location = Me.PointToScreen(New Point(CInt(Me.Width / 2.0 - nodeAssignsForm.Width / 2.0), CInt(Me.Height / 2.0 - nodeAssignsForm.Height / 2.0)))
        frameAssignsForm.Location = Me.PointToScreen(New Point(CInt(Me.Width / 2.0 - frameAssignsForm.Width / 2.0), CInt(Me.Height / 2.0 - frameAssignsForm.Height / 2.0)))
    End Sub

    Private Sub UserControl1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        setInputFormsLocation()
    End Sub

    ''' <summary>
    ''' Escape typed into either entry form cancels the current action, as Escape on the canvas
    ''' does, since the canvas has no focus while a form has it.
    ''' </summary>
    Private Sub inputform2_KeyDown(sender As Object, e As KeyEventArgs) Handles inputform1.KeyDown, inputform2.KeyDown
        If e.KeyCode = Keys.Escape Then
            Flags.CancelActions()
        End If
    End Sub
#End Region


End Class
