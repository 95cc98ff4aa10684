Imports GeneralTools
Imports GeneralTools.StructuralAnalysis
Imports DrawControl.Transformations
Imports CommonClasses.Tools
Imports Frame3DD
Imports StructuralModel
Imports CommonClasses


Public Class UserControl1

#Region "Variables"
#Region "Variables - Public"
    Private _ProgramMode As Program_Mode
    Public Property ProgramMode As Program_Mode
        Get
            Return _ProgramMode
        End Get
        Set(value As Program_Mode)
            ' Kept in step with both assign forms, so they always show the same mode as the
            ' canvas.
            _ProgramMode = value
            frameAssignsForm.ProgramMode = value
            nodeAssignsForm.ProgramMode = value
        End Set
    End Property

    Public DrawingParams As New CommonClasses.DrawingParameters

    Public showOnlyOneElement As Boolean = False
    Public ElementToShowOnly As Element = Nothing

#End Region

#Region "Variables - Events"
    'User control events
    Public Event CordsChanged(x As Double, y As Double)
    Public Event ShowUserInfo(info As String)

    Public Event SelectionChanged()

    Public Event PossibleModelChange()

    'Form1 events
    Public Event showNodeResultsForm(n As Node)
    Public Event showFrameResultsForm(f As Frame)
    Public Event showCableResultsForm(c As Cable)
    Public Event showNodePropertiesForm(n As Node)
    Public Event showFramePropertiesForm(f As Frame, loadTab As Boolean)


    Public Event FrameCableAddedorModified()
#End Region


    Public CurrentMaterial As Material
    Public CurrentElementSection As ElementSection

#Region "Variables - Input forms"

    Private WithEvents inputform1 As New Form1
    Private WithEvents inputform2 As New Form2

    Private nodeAssignsForm As New NodalAssignsForm
    Private SourceNodeCopyAssigns As Node
    Private frameAssignsForm As New FrameAssignsForm
    Private SourceFrameCopyAssigns As Frame

#End Region

    Private _CurrentLoadCase As AnalysisCase
    Public Property CurrentLoadCase As AnalysisCase
        Get
            Return _CurrentLoadCase
        End Get
        Set(value As AnalysisCase)
            ' Pushes the case to every element and to both of its end nodes. A node shared by
            ' several elements is set more than once, with the same value each time. Elements
            ' added later only get it when this setter runs again.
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
    Public Property CurrentResults As ResultsCaseorCombo
        Get
            Return _CurrentResults
        End Get
        Set(value As ResultsCaseorCombo)
            ' Same fan-out as CurrentLoadCase, to elements and their end nodes.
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
    Dim rectCameraImage As System.Drawing.Rectangle
#End Region

#Region "Variables - Rulers"
    Dim RulerSubDivisions As Integer = 5
    Dim RulerOffsetPixels As Integer = 2
    Dim RulerMajorLinePixels As Integer = 8
    Dim RulerMinorLinePixels As Integer = 4
    Dim MaximumWidthVerticalRulerValues As Double
    Dim MaximumHeightHorizontalRulerValues As Double

#End Region


    Public Model As StructuralModel.StructuralModel

#Region "Variables - Keyboard Events"
    Dim bControlkeyIsPressed As Boolean = False

#End Region

#Region "Variables - Zoom"
    Const ZoomStep_pixels As Integer = 50
#End Region

#Region "Variables - Locations"
    Dim StartPointRubber As New System.Drawing.PointF
    Dim CurrentPointDeviceNoSnap As PointF 'point in device coords without snap
    Dim CurrentPointNoSnap As PointF
    Dim CurrentPoint As PointF
    Public CurrentPoint_ResultsLocation As New System.Drawing.PointF

    Public Event CurrentPoint_ResultsLocation_Changed()
#End Region

    Private _graphics As Graphics
    Public ReadOnly Property graphics As Graphics
        Get
            Return _graphics
        End Get
    End Property

#Region "Variables - flags"

    Public WithEvents Flags As New Flags()

#End Region

#Region "Variables - move"
    Dim MoveStartingPoint As PointF
    Dim MoveStartingPointSpecified As Boolean = False
    Dim MovingFrames As New List(Of Frame)

#End Region

#Region "Variables - adding elements variables"
    Dim AddingFrame_FirstPoint As PointF
    Dim TempFrame_WhileAdding As New Frame

    Dim AddingCable_FirstPoint As PointF
    Dim TempCable_WhileAdding As New Cable

    Dim AddingLabel_FirstPoint As PointF
    Dim TempLabel_WhileAdding As Label


#End Region

#Region "Variables - mode change"
    Dim panStartPoint As PointF
    Dim panStartPointDefined As Boolean = False
#End Region

#Region "Variables - add/modify dimension lines"
    Dim FirstPointSpecified_dimLine As Boolean = False
    Dim SecondPointSpecified_dimLine As Boolean = False
    Dim ThirdPointSpecified_dimLine As Boolean = False
    Dim FirstPoint_dimLine As New Geometry.Point
    Dim SecondPoint_dimLine As New Geometry.Point
    Dim ThirdPoint_dimLine As New Geometry.Point

    Dim ModifyingDimensionLine As Boolean = False
    Dim DimensionLineBeingModified As DimensionLine = Nothing
    Dim previousExtendDistance As Double = 0

    Dim previousP2ForRadialDistanceX As Double
    Dim previousP2ForRadialDistanceY As Double
#End Region

#Region "Variables - add/modify labels"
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
        AddHandler Me.MouseMove, AddressOf UserControl1_MouseMove
    End Sub
#End Region


#Region "Events handling"

#Region "Mode change"
    ''' <summary>
    ''' Normalize Bounds when dockpanel, Tool Bar or Output Form are made visible 
    ''' </summary>
    Private Sub UserControl1_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ClientSizeChanged
        ' Re-evaluates the bounds after a size change, so x and y keep the same scale.
        NormalizeBoundsSameScale()
    End Sub
#End Region

#Region "Keyboard"
    Private Sub UserControl1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.ControlKey Then
            bControlkeyIsPressed = True
        ElseIf e.KeyCode = Keys.Delete Then
            DeleteSelected()
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape first cancels an action in progress and resets every partial dimension-line
            ' and label edit. Only when no action is running does it clear the selection, and only
            ' if selecting is allowed.
            If Flags.ActionHasStarted() Then
                Me.Cursor = Cursors.Default

                Flags.CancelActions()

                panStartPointDefined = False

                FirstPointSpecified_dimLine = False
                SecondPointSpecified_dimLine = False
                ThirdPointSpecified_dimLine = False

                ModifyingDimensionLine = False
                DimensionLineBeingModified = Nothing

                LabelBeingModified = Nothing

                ModifyingLabelLocation_Label = False
                ModifyingArrowLocation_Label = False

            ElseIf DrawingParams.can_Select Then
                Model.clearSelection()
            End If
        ElseIf bControlkeyIsPressed And e.KeyCode = Keys.A And DrawingParams.can_Select Then
            Model.selectAll()
        End If

        ' Raised after every key press, including keys that changed nothing.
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
    ''' Removes the selected elements, dimension lines and labels. Nodes are not touched here. Does
    ''' nothing when DrawingParams.CanDelete is False.
    ''' </summary>
    Public Sub DeleteSelected()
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
        ' Indices were collected in ascending order. Each RemoveAt shifts the later items down by
        ' one, so the count already removed is subtracted. Example: selected 1, 3 and 4 become
        ' RemoveAt(1), RemoveAt(2) and RemoveAt(2).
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

        ' Listeners are told about the change before the repaint. FrameCableAddedorModified is
        ' raised after it.
        RaiseEvent PossibleModelChange()

        Me.Refresh()

        RaiseEvent FrameCableAddedorModified()
    End Sub


    Private Sub UserControl1_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Double buffering avoids flicker, since draw repaints the whole view on each paint.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.UpdateStyles()

        ' Has no effect until Model is assigned, because FullZoom exits when Model is Nothing.
        FullZoom()
    End Sub

#Region "Get displacements & stresses"
    ''' <summary>
    ''' Fills min and max at the position CurrentPoint_ResultsLocation.X along ElementToShowOnly.
    ''' ElementToShowOnly must be set. If the analysis is not complete, the arrays are left
    ''' untouched.
    ''' </summary>
    Public Sub getCurrentValues_Displacements(ByRef min As Double(), ByRef max As Double())

        If Not Model.AnalysisComplete Then Exit Sub

        Dim meshSpacing As Single = ElementToShowOnly.Length / 10
        Dim p As Double = Me.CurrentPoint_ResultsLocation.X

        If TypeOf Me.ElementToShowOnly Is Frame Then
            With CType(ElementToShowOnly, Frame)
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
                ' Only indices 0, 2 and 4 are converted to display units: two lengths and one
                ' angle. The other entries stay in consistent units.
                min(0) = UnitsConverter.ConvertLength(min(0), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                min(2) = UnitsConverter.ConvertLength(min(2), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                min(4) = UnitsConverter.ConvertAngle(min(4), Model.consistentUnits.Angle, Model.units.Angle)

                max(0) = UnitsConverter.ConvertLength(max(0), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                max(2) = UnitsConverter.ConvertLength(max(2), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                max(4) = UnitsConverter.ConvertAngle(max(4), Model.consistentUnits.Angle, Model.units.Angle)


            End With

        ElseIf TypeOf Me.ElementToShowOnly Is Cable Then
            With CType(ElementToShowOnly, Cable)
                ' min_dist and max_dist receive extra outputs from the cable call that are not
                ' returned to the caller.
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
    ''' Same contract as getCurrentValues_Displacements. Indices 0 and 2 are forces and index 4 is a
    ''' moment.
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
                ' A cable only carries axial force, so only index 0 is written. The other entries
                ' keep whatever the caller passed in.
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
    ''' Renders the view into a new bitmap the size of the control. Drawing parameters, bounds and
    ''' background colours are put back afterwards. The caller owns the returned bitmap.
    ''' </summary>
    Public Function CreateScreenBmp(ByVal useCurrentParameters As Boolean) As Bitmap

        Me.Flags.Clear()
        ' The parameters are cloned before FullZoom and the flag changes below alter them, so the
        ' live view can be restored.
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

        ' The snapshot always gets a white background, even when useCurrentParameters is True.
        Model.UserViewOptions.BackgroundColor1 = Color.White
        Model.UserViewOptions.BackgroundColor2 = Color.White

        DrawingParams.showCameraImage = False
        ' Selection and the current-point circle are turned off so they don't appear in the image.
        DrawingParams.can_Select = False
        DrawingParams.DrawCircleOnCurrentPoint = False

        'create bitmap
        Dim bmp As New Bitmap(Me.Width, Me.Height, Imaging.PixelFormat.Format24bppRgb)
        Dim G As Graphics = System.Drawing.Graphics.FromImage(bmp)
        G.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic


        'draw image
        Me.draw(G)


        ' The bounds are restored explicitly after the clone, because FullZoom(False) moved them.
        Me.DrawingParams = params.Clone()
        Me.DrawingParams.xmin = Oldxmin
        Me.DrawingParams.xmax = Oldxmax
        Me.DrawingParams.ymin = Oldymin
        Me.DrawingParams.ymax = Oldymax

        Model.UserViewOptions.BackgroundColor1 = backupcolor1
        Model.UserViewOptions.BackgroundColor2 = backupcolor2

        Return bmp

    End Function

    Public Sub CreateSnapShot(ByVal fname As String, ByVal useCurrentParameters As Boolean, filter As Integer)

        Dim bmp As Bitmap = CreateScreenBmp(useCurrentParameters)


        Dim imageformat As Imaging.ImageFormat
        ' A filter of 1 gives JPEG and 2 gives BMP. Any other value falls back to GIF.
        If filter = 1 Then
            imageformat = System.Drawing.Imaging.ImageFormat.Jpeg
        ElseIf filter = 2 Then
            imageformat = System.Drawing.Imaging.ImageFormat.Bmp
        Else
            imageformat = System.Drawing.Imaging.ImageFormat.Gif
        End If

        ' A failed save is reported in a message box and not rethrown.
        Try
            bmp.Save(fname, imageformat)
        Catch ex As Exception
            MessageBox.Show("Error saving picture to file! " & ex.Message, "Error saving picture", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "Mouse"
    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        ' The base handler, and so every MouseMove listener, receives the args returned by
        ' MouseSnap instead of the raw ones.
        MyBase.OnMouseMove(MouseSnap(e))
    End Sub

    Private Function MouseSnap(ByVal e As MouseEventArgs) As MouseEventArgs
        Return e
    End Function

#End Region

#End Region

#Region "Zoom & Pan"

    Public Sub ZoomOut()

        With Me.DrawingParams
            ' Stops zooming out once either span is smaller than what PixelsToWorldHorizontal or
            ' PixelsToWorldVertical returns for 5 pixels at the current scale.
            Dim width As Double = .xmax - .xmin
            Dim height As Double = .ymax - .ymin
            If width < PixelsToWorldHorizontal(5.0, .sx) Or
               height < PixelsToWorldVertical(5.0, .sy) Then Exit Sub
            .xmin = .xmin - PixelsToWorldHorizontal(50, .sx)
            .xmax = .xmax + PixelsToWorldHorizontal(50, .sx)
            ' The 50-pixel margin is applied to y through the ratio sx / sy.
            ' NormalizeBoundsSameScale then evens out the two axes.
            .ymax = .ymax + PixelsToWorldVertical(50, .sy) * (.sx / .sy)
            .ymin = .ymin - (PixelsToWorldVertical(50, .sy) / (.sx / .sy))

            NormalizeBoundsSameScale()
            Me.Refresh()

        End With


    End Sub

    Public Sub ZoomIn()

        With Me.DrawingParams
            ' Zooms in only if removing 50 pixels from each side still leaves min below max on
            ' both axes. Otherwise the bounds stay as they are.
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

    Public Sub FullZoom(Optional forceRefresh As Boolean = True)
        If Me.Model Is Nothing Then Exit Sub

        Dim xmin As Double
        Dim xmax As Double
        Dim ymin As Double
        Dim ymax As Double
        ' Dimension lines and labels only count toward the bounds when they are shown.
        Model.getBounds(xmin, ymin, xmax, ymax, Not Me.DrawingParams.showDimensionLines, Not Me.DrawingParams.showLabels)

        With Me.DrawingParams
            ' The margin follows the first active diagram, so a diagram drawn beyond the geometry
            ' still fits. If none is active, the previous OffsetPixelsFullZoom is kept.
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

            ' Pixels per world unit, leaving OffsetPixelsFullZoom on each side. Example: Width
            ' 800, offset 40 and a model 10 wide give (800 - 80) / 10 = 72.
            Dim scaleX As Double = (Me.Width - 2.0 * .OffsetPixelsFullZoom) / (xmax - xmin)
            Dim scaleY As Double = (Me.Height - 2.0 * .OffsetPixelsFullZoom) / (ymax - ymin)
            Dim scale As Double = Math.Min(scaleX, scaleY)
            ' A control smaller than twice the offset makes one scale negative. The larger scale
            ' is then used instead.
            If scale < 0 Then scale = Math.Max(scaleX, scaleY)

            ' Turns the pixel margin into world units. With the example above, 40 / 72 ≈ 0.56 is
            ' added on each side.
            DrawingParams.xmin = xmin - .OffsetPixelsFullZoom / scale
            DrawingParams.xmax = xmax + .OffsetPixelsFullZoom / scale
            DrawingParams.ymin = ymin - .OffsetPixelsFullZoom / scale
            DrawingParams.ymax = ymax + .OffsetPixelsFullZoom / scale
        End With

        NormalizeBoundsSameScale()

        If forceRefresh Then Me.Refresh()

    End Sub

    ''' <summary>
    ''' Gives x and y the same pixels-per-unit scale by widening the axis that has spare room.
    ''' Example: a client area of 800 x 400 and a world box of 10 x 10 give proxcx = 80 and proxcy =
    ''' 40. The smaller value, 40, wins, so OffsetX = 800 / 40 - 10 = 10, and x grows by 5 on each
    ''' side to span 20.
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
            If (proxc = proxcx) Then
                proxcy = proxcx
                ' Rounding to 7 decimals keeps small floating-point drift from nudging the bounds
                ' on every call.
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


    Public Sub Pan()

        ' Only sets the mode and the cursor. Panning itself starts on a later mouse press.
        Flags.bPan = True

        Me.Cursor = Cursors.SizeAll

    End Sub
#End Region

#Region "Hit test"
    ''' <summary>
    ''' Each category can hold its own hit, so a node and an element can both be marked at once.
    ''' Returns True if any category had a hit.
    ''' </summary>
    Public Function HitTest(p As PointF) As Boolean
        Dim found = False

        'nodes
        For Each n In Model.Nodes
            ' The tolerance is EPSILON_Pixels converted to world units with sx. Only the first hit
            ' in each list is marked. Items before it are cleared, and Exit For leaves the
            ' IsMouseOn of items after it unchanged.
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

        ' Hidden dimension lines and labels are never hit-tested, so they cannot be hovered.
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
    Private Sub UserControl1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub UserControl1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub UserControl1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Panning ends only once a start point was recorded. A click in pan mode before that keeps
        ' bPan set.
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
        ' Only the sign of Delta matters: each wheel event is one fixed zoom step. A Delta of zero
        ' falls into the zoom-out branch.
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

    Public Sub draw(ByVal g As Graphics)
    End Sub
#End Region

#Region "Flags"
    Private Sub Flags_ActionCanceled() Handles Flags.ActionCanceled
        ' Hides both prompts whichever was open. ShowUserInfo with an empty string clears the
        ' status text.
        inputform1.Visible = False
        inputform2.Visible = False
        RaiseEvent ShowUserInfo("")
    End Sub

    Private Sub Flags_ShowInputForm(ByVal args As InputFormArgs) Handles Flags.ShowInputForm
        ' Reset first, so that only the Label case accepts text input.
        inputform1.ContainsTxt = False
        Select Case args
            ' Frame loads use inputform2. Every other prompt uses inputform1.
            Case InputFormArgs.FrameLoad
                inputform2.Label1.Text = "Frame load"
                inputform2.Label2.Text = Model.units.Force_string & "/" & Model.units.Length_string
                inputform2.SetControls()
                inputform2.Visible = False
                inputform2.TextBox1.Text = ""
                inputform2.TextBox1.SelectAll()
                inputform2.Show(Me)
                ' Positioned after Show so the form is centred over the control in screen
                ' coordinates.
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
                ' The default text is pre-selected, so typing replaces it.
                inputform1.TextBox1.Text = "Text"
                inputform1.TextBox1.SelectAll()
                inputform1.Show(Me)
                setInputFormsLocation()
        End Select


    End Sub
#End Region

#Region "Input forms"
    ''' <summary>
    ''' Centres every input and assign form over the control. It is called again on each resize, so
    ''' the forms follow the control.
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

    Private Sub inputform2_KeyDown(sender As Object, e As KeyEventArgs) Handles inputform1.KeyDown, inputform2.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' CancelActions raises ActionCanceled, which hides both input forms.
            Flags.CancelActions()
        End If
    End Sub
#End Region


End Class
