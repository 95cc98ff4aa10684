' Plots a time history function (acceleration against time) or a response spectrum function
' (acceleration against period) as a single red line in a ZedGraph pane. With forReport set, each
' method builds a temporary ZedGraphControl of the requested size, renders it to a bitmap,
' disposes it and returns the bitmap. Otherwise it redraws the caller's control in place, adds
' gradient fills and a camera icon, and returns Nothing. Tick labels come from the two private
' handlers, and the Y axis handler uses the Units object stored by the constructor.
Imports System.Drawing.Drawing2D
Imports ZedGraph

Public Class TimeHistory_ResponseSpectrum_FunctionsDataCreator
    Dim Units As CommonClasses.Units

    Public Sub New(ByVal _units As CommonClasses.Units)
        ' The Y axis title and the Y tick labels both read from the object stored here.
        Units = _units.Clone
    End Sub

    ''' <summary>
    ''' ZedGraphControl1 is used only when forReport is False, and imageWidth and imageHeight only
    ''' when it is True; an empty TitleName gives the default title.
    ''' </summary>
    Public Function TimeHistoryFunction(ByVal TimeHistoryFunctionToDraw As StructuralModel.TimeHistoryFunction, ByVal ZedGraphControl1 As ZedGraph.ZedGraphControl, forReport As Boolean, imageWidth As Integer, imageHeight As Integer, Optional ByVal TitleName As String = "") As Bitmap
        Dim myPane As ZedGraph.GraphPane

        Dim ZedGraphControl_local As ZedGraph.ZedGraphControl

        If forReport = True Then
            ZedGraphControl_local = New ZedGraph.ZedGraphControl
            ZedGraphControl_local.Width = imageWidth
            ZedGraphControl_local.Height = imageHeight
        Else
            ZedGraphControl_local = ZedGraphControl1
        End If

        ' Removing each handler before adding it keeps these calls from stacking duplicate
        ' subscriptions when the caller's control is redrawn repeatedly; removing a handler that
        ' is not attached does nothing.
        RemoveHandler ZedGraphControl_local.GraphPane.XAxis.ScaleFormatEvent, AddressOf XScaleFormatEvent
        RemoveHandler ZedGraphControl_local.GraphPane.YAxis.ScaleFormatEvent, AddressOf YScaleFormatEvent
        AddHandler ZedGraphControl_local.GraphPane.XAxis.ScaleFormatEvent, AddressOf XScaleFormatEvent
        AddHandler ZedGraphControl_local.GraphPane.YAxis.ScaleFormatEvent, AddressOf YScaleFormatEvent

        myPane = ZedGraphControl_local.GraphPane
        ' Clearing the curves makes each call replace the previous plot on a reused control
        ' instead of drawing over it.
        myPane.CurveList.Clear()

        ' The camera image goes only on interactive panes, and only if the pane holds no ImageObj
        ' yet, so repeated redraws add it once; it sits 1% in from the pane's top-left corner and
        ' is not scaled.
        If Not forReport AndAlso Not myPane.GraphObjList.Exists(Function(o) TypeOf o Is ImageObj) Then myPane.GraphObjList.Add(New ImageObj(My.Resources.cam, New RectangleF(0.01F, 0.01F, 0, 0), CoordType.PaneFraction, AlignH.Left, AlignV.Top) With {.IsScaled = False})
        ZedGraphControl_local.IsEnableZoom = False
        ZedGraphControl_local.IsEnableVPan = False
        ZedGraphControl_local.IsEnableHPan = False
        ZedGraphControl_local.IsShowPointValues = False
        ZedGraphControl_local.IsShowCursorValues = True
        ZedGraphControl_local.IsShowContextMenu = False

        myPane.XAxis.Title.IsOmitMag = True
        myPane.YAxis.Title.IsOmitMag = True

        myPane.XAxis.MajorGrid.IsVisible = True
        myPane.YAxis.MajorGrid.IsVisible = True
        myPane.YAxis.MajorGrid.IsZeroLine = True
        myPane.XAxis.MajorGrid.IsZeroLine = True


        If TitleName = "" Then
            myPane.Title.Text = "Time History Function"
        Else
            myPane.Title.Text = TitleName
        End If

        myPane.XAxis.Title.Text = "Time [sec]"
        myPane.YAxis.Title.Text = "Acceleration [" & Units.Acceleration_string & "]"

        ' With no function the pane still gets its title and axis labels but no curve, and the X
        ' range is not set here.
        If TimeHistoryFunctionToDraw IsNot Nothing Then
            Dim myCurve As LineItem
            Dim list1 As PointPairList

            list1 = New PointPairList()
            For Each timeH_point In TimeHistoryFunctionToDraw.Points
                list1.Add(timeH_point.Time, timeH_point.Acceleration)
            Next

            myCurve = myPane.AddCurve(TimeHistoryFunctionToDraw.Name, list1, Color.Red, SymbolType.None)
            myCurve.Line.IsVisible = True
            myCurve.Line.IsAntiAlias = True
            myCurve.Line.IsOptimizedDraw = True

            myCurve.Symbol.Border.IsVisible = True
            myCurve.Symbol.Fill = New Fill(Color.Firebrick)

            ' The X axis runs from the first listed time to the last, so points from 0 to 10 s
            ' give a 0–10 s axis; Points(0) is read, so the function needs at least one point.
            myPane.XAxis.Scale.Min = TimeHistoryFunctionToDraw.Points(0).Time
            myPane.XAxis.Scale.Max = TimeHistoryFunctionToDraw.Points(TimeHistoryFunctionToDraw.Points.Count - 1).Time
        End If

        If forReport = False Then
            myPane.Chart.Fill = New Fill(Color.White, Color.LightGoldenrodYellow, 45.0F)
            myPane.Fill = New Fill(Color.White, Color.SlateGray, 45.0F)

        End If


        ' AxisChange recomputes the scales for the new curve before Invalidate repaints the
        ' caller's control or GetImage renders the report bitmap.
        ZedGraphControl_local.AxisChange()
        ZedGraphControl_local.Invalidate()

        ' The report control was created in this call, so it is disposed once its image is taken;
        ' the caller's control stays alive.
        If forReport = True Then
            Dim reportImage As Bitmap = ZedGraphControl_local.GetImage()
            ZedGraphControl_local.Dispose()
            Return reportImage
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Same flow as TimeHistoryFunction, with Period on the X axis and its own default title.
    ''' </summary>
    Public Function ResponseSpectrumFunction(ByVal ResponseSpectrumFunctionToDraw As StructuralModel.ResponseSpectrumFunction, ByVal ZedGraphControl1 As ZedGraph.ZedGraphControl, forReport As Boolean, imageWidth As Integer, imageHeight As Integer, Optional ByVal TitleName As String = "") As Bitmap
        Dim myPane As ZedGraph.GraphPane

        Dim ZedGraphControl_local As ZedGraph.ZedGraphControl
        If forReport = True Then
            ZedGraphControl_local = New ZedGraph.ZedGraphControl
            ZedGraphControl_local.Width = imageWidth
            ZedGraphControl_local.Height = imageHeight
        Else
            ZedGraphControl_local = ZedGraphControl1
        End If

        RemoveHandler ZedGraphControl_local.GraphPane.XAxis.ScaleFormatEvent, AddressOf XScaleFormatEvent
        RemoveHandler ZedGraphControl_local.GraphPane.YAxis.ScaleFormatEvent, AddressOf YScaleFormatEvent
        AddHandler ZedGraphControl_local.GraphPane.XAxis.ScaleFormatEvent, AddressOf XScaleFormatEvent
        AddHandler ZedGraphControl_local.GraphPane.YAxis.ScaleFormatEvent, AddressOf YScaleFormatEvent

        myPane = ZedGraphControl_local.GraphPane
        myPane.CurveList.Clear()

        If Not forReport AndAlso Not myPane.GraphObjList.Exists(Function(o) TypeOf o Is ImageObj) Then myPane.GraphObjList.Add(New ImageObj(My.Resources.cam, New RectangleF(0.01F, 0.01F, 0, 0), CoordType.PaneFraction, AlignH.Left, AlignV.Top) With {.IsScaled = False})
        ZedGraphControl_local.IsEnableZoom = False
        ZedGraphControl_local.IsEnableVPan = False
        ZedGraphControl_local.IsEnableHPan = False
        ZedGraphControl_local.IsShowPointValues = False
        ZedGraphControl_local.IsShowCursorValues = True
        ZedGraphControl_local.IsShowContextMenu = False

        myPane.XAxis.Title.IsOmitMag = True
        myPane.YAxis.Title.IsOmitMag = True

        myPane.XAxis.MajorGrid.IsVisible = True
        myPane.YAxis.MajorGrid.IsVisible = True
        myPane.YAxis.MajorGrid.IsZeroLine = True
        myPane.XAxis.MajorGrid.IsZeroLine = True


        If TitleName = "" Then
            myPane.Title.Text = "Response Spectrum Function"
        Else
            myPane.Title.Text = TitleName
        End If

        myPane.XAxis.Title.Text = "Period [sec]"
        myPane.YAxis.Title.Text = "Acceleration [" & Units.Acceleration_string & "]"


        If ResponseSpectrumFunctionToDraw IsNot Nothing Then
            Dim myCurve As LineItem
            Dim list1 As PointPairList

            list1 = New PointPairList()
            For Each RespSpectrum_point In ResponseSpectrumFunctionToDraw.Points
                list1.Add(RespSpectrum_point.Period, RespSpectrum_point.Acceleration)
            Next

            myCurve = myPane.AddCurve(ResponseSpectrumFunctionToDraw.Name, list1, Color.Red, SymbolType.None)
            myCurve.Line.IsVisible = True
            myCurve.Line.IsAntiAlias = True
            myCurve.Line.IsOptimizedDraw = True

            myCurve.Symbol.Border.IsVisible = True
            myCurve.Symbol.Fill = New Fill(Color.Firebrick)

            ' The range again spans the first to the last period in list order and needs at least
            ' one point.
            myPane.XAxis.Scale.Min = ResponseSpectrumFunctionToDraw.Points(0).Period
            myPane.XAxis.Scale.Max = ResponseSpectrumFunctionToDraw.Points(ResponseSpectrumFunctionToDraw.Points.Count - 1).Period
        End If

        If forReport = False Then
            myPane.Chart.Fill = New Fill(Color.White, Color.LightGoldenrodYellow, 45.0F)
            myPane.Fill = New Fill(Color.White, Color.SlateGray, 45.0F)

        End If

        ZedGraphControl_local.AxisChange()
        ZedGraphControl_local.Invalidate()

        If forReport = True Then
            Dim reportImage As Bitmap = ZedGraphControl_local.GetImage()
            ZedGraphControl_local.Dispose()
            Return reportImage
        End If

        Return Nothing
    End Function


    ''' <summary>
    ''' X tick labels use the general number formatting with no unit conversion.
    ''' </summary>
    Private Function XScaleFormatEvent(ByVal pane As GraphPane, ByVal axis As Axis, ByVal val As Double, ByVal index As Integer) As String
        Return CommonClasses.Number.ConvertToString(val)
    End Function

    ''' <summary>
    ''' Y tick labels pass through Units as accelerations, matching the unit named in the Y axis
    ''' title.
    ''' </summary>
    Private Function YScaleFormatEvent(ByVal pane As GraphPane, ByVal axis As Axis, ByVal val As Double, ByVal index As Integer) As String
        Return Units.ConvertToString(val, CommonClasses.Units.ValueType.Acceleration)
    End Function
End Class
