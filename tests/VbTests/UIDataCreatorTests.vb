Imports StructuralModel
Imports UIDataCreator

Public Class UIDataCreatorTests

    ' Whether a column of a picture holds any pixel that is not white between two rows.
    Private Shared Function Inked(bmp As Bitmap, x As Integer, y1 As Integer, y2 As Integer) As Boolean
        Return Enumerable.Range(y1, y2 - y1 + 1).Any(Function(y) bmp.GetPixel(x, y).ToArgb <> Color.White.ToArgb)
    End Function

    <Fact>
    Public Sub ModelDataCreator_DrawsTheBeamItsDeformedShapeAndItsMomentDiagram()
        Dim m = StructuralModelTests.Beam()
        StructuralModelTests.Analyse(m)
        Dim results = StructuralModelTests.CaseResults(m, 0)
        Dim creator As New ModelDataCreator(m)
        Dim model = creator.CreateModel(False, 300, 200)
        Dim deformed = creator.CreateDeformedShape(results, 300, 200)
        Dim moment = creator.CreateDiagram(ModelDataCreator.DiagramType.Moment, results, 300, 200)
        ' the beam runs along the middle row; its mid span sags 70 px, its moment reaches 50 px
        For Each picture In {model, deformed, moment}
            Assert.Equal(New Size(300, 200), picture.Size)
            Assert.True(Inked(picture, 150, 98, 102))
        Next
        Assert.False(Inked(model, 150, 140, 180))
        Assert.True(Inked(deformed, 150, 165, 175))
        Assert.True(Inked(moment, 150, 140, 148))
    End Sub

    <Fact>
    Public Sub FunctionCharts_DrawTheFunctionsPoints()
        Dim sine As New TimeHistoryFunctionSine With {.Name = "Sine", .Amplitude = 2, .Period = 0.5, .NumberOfCycles = 3, .NumberOfStepsPerCycle = 16}
        sine.CreatePoints()
        Dim charts As New TimeHistory_ResponseSpectrum_FunctionsDataCreator(New CommonClasses.Units)
        Using zed As New ZedGraph.ZedGraphControl
            ' on screen, again into the same control: one curve and one camera icon
            charts.TimeHistoryFunction(sine, zed, False, 0, 0)
            Assert.Null(charts.TimeHistoryFunction(sine, zed, False, 0, 0))
            Dim curve = Assert.Single(zed.GraphPane.CurveList)
            Assert.Equal(sine.Points.Select(Function(p) (p.Time, p.Acceleration)), Enumerable.Range(0, curve.Points.Count).Select(Function(i) (curve.Points(i).X, curve.Points(i).Y)))
            Assert.IsType(Of ZedGraph.ImageObj)(Assert.Single(zed.GraphPane.GraphObjList))
        End Using
        ' for the report, a picture of the size asked for
        Dim spectrum As New ResponseSpectrumFunctionUserDefined With {.Name = "RS"}
        spectrum.Points.AddRange({New ResponseSpectrumPoint(0, 1), New ResponseSpectrumPoint(0.5, 2.5), New ResponseSpectrumPoint(2, 0.8)})
        Assert.Equal(New Size(400, 250), charts.ResponseSpectrumFunction(spectrum, Nothing, True, 400, 250).Size)
    End Sub
End Class
