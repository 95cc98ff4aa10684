' Renders a structural model into bitmaps by driving an offscreen DrawControl.UserControl1. Each
' public method builds a new control at the requested pixel size and gives it a clone of the model
' and a clone of one of the two parameter sets. It then switches off grid, ruler, selection and
' tooltip overlays, draws, fits the view with FullZoom, and captures the result with
' CreateScreenBmp before disposing the control. CreateModel starts from MainFormParameters.
' CreateDeformedShape and CreateDiagram start from ResultsFormParameters and also set diagram
' scales that the model estimates from the chosen results.
Imports CommonClasses

Public Class ModelDataCreator
    Dim Model As StructuralModel.StructuralModel
    ''' <summary>
    ''' Template settings for the plain model view; CreateModel applies its overrides to the object
    ''' returned by Clone, not to this field.
    ''' </summary>
    Public MainFormParameters As New CommonClasses.DrawingParameters
    ''' <summary>
    ''' Template settings for the results images of CreateDeformedShape and CreateDiagram, read
    ''' through Clone in the same way.
    ''' </summary>
    Public ResultsFormParameters As New CommonClasses.DrawingParameters

    ''' <summary>
    ''' SupportReactions and Mode share the values of Reactions and Modes, so either name of a pair
    ''' passes the same equality test; for example DiagramType.Mode makes type = DiagramType.Modes
    ''' true and switches on showModes.
    ''' </summary>
    Public Enum DiagramType
        Reactions
        Axial
        Shear
        Moment
        Modes
        SupportReactions = Reactions
        Mode = Modes
    End Enum

    Public Sub New(ByVal _model As StructuralModel.StructuralModel)
        Model = _model
    End Sub

    ''' <summary>
    ''' showAxes is the only overlay the caller controls here; grid, ruler, selection, tooltips,
    ''' material and section display are always off.
    ''' </summary>
    Public Function CreateModel(showAxes As Boolean, imageWidth As Integer, imageHeight As Integer) As Bitmap
        Dim drawingControl As New DrawControl.UserControl1

        drawingControl.Width = imageWidth
        drawingControl.Height = imageHeight


        drawingControl.DrawingParams = Me.MainFormParameters.Clone

        With drawingControl.DrawingParams
            .DrawGrid = False
            .DrawCircleOnCurrentPoint = False
            .DrawRuler = False
            .DrawAxes = showAxes
            .can_Select = False
            .showFrameTooltips = False
            .showMaterial = False
            .showSection = False
        End With

        ' The model's two background colours are read before rendering and written back after
        ' FullZoom, so the model keeps the colours it had on entry whatever happens to
        ' UserViewOptions while drawing and zooming.
        Dim old_color1 As Color = Model.UserViewOptions.BackgroundColor1

        Dim old_color2 As Color = Model.UserViewOptions.BackgroundColor2


        drawingControl.Model = Model.Clone(False)
        ' The control is painted once at its final size, then refreshed and zoomed to fit, and
        ' only then captured, so CreateScreenBmp sees the fitted view.
        Using g As Graphics = drawingControl.CreateGraphics
            drawingControl.draw(g)
        End Using
        drawingControl.Refresh()
        drawingControl.FullZoom(True)
        Model.UserViewOptions.BackgroundColor1 = old_color1
        Model.UserViewOptions.BackgroundColor2 = old_color2


        Dim bmp As Bitmap = drawingControl.CreateScreenBmp(True)
        drawingControl.Dispose()
        Return bmp
    End Function


    ''' <summary>
    ''' Shows only the deformed shape for curResults as a wire frame, with supports, loads, labels
    ''' and all other result diagrams off.
    ''' </summary>
    Public Function CreateDeformedShape(ByVal curResults As StructuralModel.ResultsCaseorCombo, imageWidth As Integer, imageHeight As Integer) As Bitmap
        Dim drawingControl As New DrawControl.UserControl1

        drawingControl.Model = Me.Model.Clone(False)
        drawingControl.CurrentResults = curResults

        drawingControl.Width = imageWidth
        drawingControl.Height = imageHeight


        drawingControl.DrawingParams = ResultsFormParameters.Clone
        With drawingControl.DrawingParams

            .DrawGrid = False
            .DrawCircleOnCurrentPoint = False
            .DrawRuler = False
            .can_Select = False
            .DrawAxes = False
            .showElementNames = False
            .showDimensionLines = False
            .showLabels = False
            .showCurrentLocationResultDiagrams = False
            .showResultsToolTips = False
            .showEndReleases = False
            .ShowDescriptionAtCorner = False

            .showCameraImage = False
            .showLoads = False
            .showLocalAxes = False
            .showMaterial = False
            .showFrameTooltips = False

            .showDeformedShape = True
            .showAxialForceDiagram = False
            .showModes = False
            .showMomentDiagram = False
            .showShearForceDiagram = False
            .showReactions = False
            .showRigidOffsets = False
            .showSection = False
            .showSupports = False
            .showValuesElementResultDiagrams = False
            .viewWireFrame = True
        End With

        ' Each scale is estimated by the model from curResults and the matching MaxValuePixels
        ' limit of the cloned parameters, then copied into its _estimation field so both hold the
        ' same value. The axial, shear and moment scales are set even though those diagrams are
        ' hidden.
        drawingControl.DrawingParams.DeformedShapeScale = Model.EstimateDeformedShapeScale(curResults, drawingControl.DrawingParams.DeformedShapeMaxValuePixels)

        drawingControl.DrawingParams.DeformedShapeScale_estimation = drawingControl.DrawingParams.DeformedShapeScale

        drawingControl.DrawingParams.AxialForceDiagramScale = Model.EstimateAxialForceDiagramScale(curResults, drawingControl.DrawingParams.AxialForceDiagramMaxValuePixels)

        drawingControl.DrawingParams.AxialForceDiagramScale_estimation = drawingControl.DrawingParams.AxialForceDiagramScale

        drawingControl.DrawingParams.ShearForceDiagramScale = Model.EstimateShearForceDiagramScale(curResults, drawingControl.DrawingParams.ShearForceDiagramMaxValuePixels)

        drawingControl.DrawingParams.ShearForceDiagramScale_estimation = drawingControl.DrawingParams.ShearForceDiagramScale

        drawingControl.DrawingParams.MomentDiagramScale = Model.EstimateMomentDiagramScale(curResults, drawingControl.DrawingParams.MomentDiagramMaxValuePixels)

        drawingControl.DrawingParams.MomentDiagramScale_estimation = drawingControl.DrawingParams.MomentDiagramScale

        Using g As Graphics = drawingControl.CreateGraphics
            drawingControl.draw(g)
        End Using
        drawingControl.Refresh()
        drawingControl.FullZoom(True)
        Dim bmp As Bitmap = drawingControl.CreateScreenBmp(True)
        drawingControl.Dispose()
        Return bmp
    End Function

    ''' <summary>
    ''' Each diagram flag below is True only when type equals its enum value, and the five values
    ''' are distinct, so exactly one of modes, moment, shear, axial or reactions is drawn.
    ''' </summary>
    Public Function CreateDiagram(ByVal type As DiagramType, ByVal curResults As StructuralModel.ResultsCaseorCombo, imageWidth As Integer, imageHeight As Integer) As Bitmap
        Dim drawingControl As New DrawControl.UserControl1()

        drawingControl.Model = Me.Model.Clone(False)
        drawingControl.CurrentResults = curResults

        drawingControl.Width = imageWidth
        drawingControl.Height = imageHeight


        drawingControl.DrawingParams = ResultsFormParameters.Clone

        With drawingControl.DrawingParams
            .DrawGrid = False
            .DrawCircleOnCurrentPoint = False
            .DrawRuler = False
            .can_Select = False
            .DrawAxes = False
            .showElementNames = False
            .showDimensionLines = False
            .showLabels = False
            .showResultsToolTips = False
            .showEndReleases = False
            .ShowDescriptionAtCorner = False
            .showCameraImage = False
            .showLoads = False
            .showLocalAxes = False
            .showMaterial = False
            .showFrameTooltips = False
            .showDeformedShape = False

            .showModes = (type = DiagramType.Modes)
            .showMomentDiagram = (type = DiagramType.Moment)
            .showShearForceDiagram = (type = DiagramType.Shear)
            .showAxialForceDiagram = (type = DiagramType.Axial)

            .showReactions = (type = DiagramType.Reactions)
            .showRigidOffsets = False
            .showSection = False
            .showSupports = False
            .showValuesElementResultDiagrams = True
            .showCurrentLocationResultDiagrams = False
            .viewWireFrame = True
        End With

        ' The mode scale is estimated only when modes were found, none are flagged invalid and a
        ' mode image is requested; curResults.StepNr selects the mode. And does not short-circuit,
        ' so all three conditions are evaluated each time. Otherwise ModesScale keeps the cloned
        ' value.
        If Model.AnalysisModel.ModesFound > 0 And Model.InvalidModesFound = False And type = DiagramType.Modes Then
            drawingControl.DrawingParams.ModesScale = Model.EstimateModesScale(curResults.StepNr, drawingControl.DrawingParams.ModeDiagramMaxValuePixels)

            drawingControl.DrawingParams.ModesScale_estimation = drawingControl.DrawingParams.ModesScale
        End If

        drawingControl.DrawingParams.DeformedShapeScale = Model.EstimateDeformedShapeScale(curResults, drawingControl.DrawingParams.DeformedShapeMaxValuePixels)

        drawingControl.DrawingParams.DeformedShapeScale_estimation = drawingControl.DrawingParams.DeformedShapeScale

        ' Unlike CreateDeformedShape, the axial, shear and moment scales use a fixed limit of 50
        ' pixels, so they do not depend on the limits stored in ResultsFormParameters.
        drawingControl.DrawingParams.AxialForceDiagramScale = Model.EstimateAxialForceDiagramScale(curResults, 50)

        drawingControl.DrawingParams.AxialForceDiagramScale_estimation = drawingControl.DrawingParams.AxialForceDiagramScale

        drawingControl.DrawingParams.ShearForceDiagramScale = Model.EstimateShearForceDiagramScale(curResults, 50)

        drawingControl.DrawingParams.ShearForceDiagramScale_estimation = drawingControl.DrawingParams.ShearForceDiagramScale

        drawingControl.DrawingParams.MomentDiagramScale = Model.EstimateMomentDiagramScale(curResults, 50)

        drawingControl.DrawingParams.MomentDiagramScale_estimation = drawingControl.DrawingParams.MomentDiagramScale

        ' This replaces the True set in the With block, so printing values on diagrams follows the
        ' model's report parameters.
        drawingControl.DrawingParams.showValuesElementResultDiagrams = Model.reportParameters.show_ValuesOnDiagrams
        drawingControl.DrawingParams.showCurrentLocationResultDiagrams = False
        Using g As Graphics = drawingControl.CreateGraphics
            drawingControl.draw(g)
        End Using
        drawingControl.Refresh()
        drawingControl.FullZoom(True)
        Dim bmp As Bitmap = drawingControl.CreateScreenBmp(True)
        drawingControl.Dispose()
        Return bmp
    End Function
End Class
