Imports CommonClasses
Imports GeneralTools

''' <summary>
''' Checks the shared helpers without starting the program: unit conversion and display, number
''' formatting, list comparison, naming, sorting, the error provider and symbol drawing.
''' </summary>
Public Class CommonClassesTests

    <Fact>
    Public Sub UnitsConverter_ConvertsBetweenMetricAndUs()
        ' 1 m = 3.28084 ft, compared to four decimal places.
        Assert.Equal(3.28084, UnitsConverter.ConvertLength(1, UnitsEnums.Length.m, UnitsEnums.Length.ft), 4)
        ' 1 kN = 0.224809 kip. Scaling by 1000 before comparing to two places checks the kip value
        ' to about five decimals.
        Assert.Equal(224.809, UnitsConverter.ConvertForce(1, UnitsEnums.Force.kN, UnitsEnums.Force.kip) * 1000, 2)
        Assert.Equal(1.5, UnitsConverter.ConvertMass(1500, UnitsEnums.Mass.kg, UnitsEnums.Mass.MetricTon), 9)
        Assert.Equal(1500, UnitsConverter.ConvertMass(1.5, UnitsEnums.Mass.MetricTon, UnitsEnums.Mass.kg), 9)
        ' One imperial ton is about 1016.05 kg, so 100000 kg is 98.4207 tons, checked to three
        ' places.
        Assert.Equal(98.4207, UnitsConverter.ConvertMass(100000, UnitsEnums.Mass.kg, UnitsEnums.Mass.ImperialTon), 3)
    End Sub

    <Fact>
    Public Sub Units_ConvertToString_FollowsThePresetDisplay()
        Dim u As New Units
        Assert.Equal("kN", u.Force_string)
        ' Expected strings are built with String.Format, so they follow the same current culture
        ' as the code under check. The default length display has three decimals.
        Assert.Equal(String.Format("{0:f3}", 1.23456), u.ConvertToString(1.23456, Units.ValueType.Length))
        u.Set_US_Units()
        Assert.Equal("kip", u.Force_string)
        ' A display's DecimalPlaces changed after Set_US_Units applies to the next conversion:
        ' 2.25 shown with one decimal.
        u.LengthDisplay.DecimalPlaces = 1
        Assert.Equal(String.Format("{0:f1}", 2.25), u.ConvertToString(2.25, Units.ValueType.Length))
        u.Mass = UnitsEnums.Mass.kg
        Assert.Equal("kg", u.Mass_string)
    End Sub

    <Fact>
    Public Sub Units_ConvertToString_FormatsEveryAddedValueType()
        Dim u As New Units
        u.ForceDisplay.DecimalPlaces = 1
        u.UnitlessValuesDisplay.DecimalPlaces = 3
        u.AngleDisplay.DecimalPlaces = 4
        u.Length_DisplacementsDisplay.DecimalPlaces = 2
        u.AccelerationDisplay.DecimalPlaces = 0
        ' Distributed loads, Fz and Load all use ForceDisplay, here one decimal.
        Assert.Equal(String.Format("{0:f1}", 12.34), u.ConvertToString(12.34, Units.ValueType.distributed_load))
        Assert.Equal(String.Format("{0:f1}", 12.34), u.ConvertToString(12.34, Units.ValueType.Fz))
        Assert.Equal(String.Format("{0:f1}", 12.34), u.ConvertToString(12.34, Units.ValueType.Load))
        Assert.Equal(String.Format("{0:f3}", 0.5), u.ConvertToString(0.5, Units.ValueType.Scalar))
        ' A call with no value type is expected to behave like Scalar and use
        ' UnitlessValuesDisplay.
        Assert.Equal(String.Format("{0:f3}", 0.5), u.ConvertToString(0.5))
        Assert.Equal(String.Format("{0:f2}", 0.0123), u.ConvertToString(0.0123, Units.ValueType.Displacement))
        Assert.Equal(String.Format("{0:f4}", 0.00123), u.ConvertToString(0.00123, Units.ValueType.Rotation))
        ' Acceleration shown with zero decimals rounds 9.81 to "10".
        Assert.Equal("10", u.ConvertToString(9.81, Units.ValueType.A))
    End Sub

    <Fact>
    Public Sub Number_FormatsSignificantAndFixedDigits()
        Assert.Equal(String.Format("{0:f2}", 3.14159), Number.ConvertToStringFixedDecimals(3.14159, 2))
        ' Both Number classes are expected to agree: 1.234567 becomes 1.2346, and 12.0 prints
        ' without decimals.
        Assert.Equal((1.2346).ToString(), Number.ConvertToString(1.234567))
        Assert.Equal("12", Number.ConvertToString(12.0))
        Assert.Equal((1.2346).ToString(), NumberFormatter.Number.ConvertToString(1.234567))
        Assert.Equal(String.Format("{0:f1}", 2.25), NumberFormatter.Number.ConvertToStringFixedDecimals(2.25, 1))
    End Sub

    <Fact>
    Public Sub CompareLists_TellsAChangedItemFromAnEqualOne()
        Dim a As New List(Of Units) From {New Units, New Units}
        Dim b As New List(Of Units) From {New Units, New Units}
        ' Lists of Units compare item by item. Equal new items match, while one changed field or a
        ' different length makes the lists differ.
        Assert.True(Tools.CompareLists(a, b))
        b(1).Force = UnitsEnums.Force.lb
        Assert.False(Tools.CompareLists(a, b))
        b.RemoveAt(1)
        Assert.False(Tools.CompareLists(a, b))
        Assert.True(Tools.CompareLists_ofDouble(New List(Of Double) From {1, 2}, New List(Of Double) From {1, 2}))
        Assert.False(Tools.CompareLists_ofDouble(New List(Of Double) From {1, 2}, New List(Of Double) From {1, 3}))
        ' Two Nothing lists count as equal.
        Assert.True(Tools.CompareListsWithStandardEquals(Of String)(Nothing, Nothing))
    End Sub

    <Fact>
    Public Sub FindNextAvailableName_SkipsTakenNames()
        Dim names As New List(Of String) From {"DEAD1", "DEAD2", "LIVE1"}
        ' DEAD1 and DEAD2 are taken, so DEAD3 comes next. No WIND name exists, so its numbering
        ' starts at 1.
        Assert.Equal("DEAD3", Tools.FindNextAvailableName(names, "DEAD"))
        Assert.Equal("WIND1", Tools.FindNextAvailableName(names, "WIND"))
    End Sub

    <Fact>
    Public Sub SortableBindingList_SortsByAProperty()
        ' The sort key is the Major property of System.Version, found through the TypeDescriptor.
        Dim prop = ComponentModel.TypeDescriptor.GetProperties(GetType(Version))("Major")
        Dim versions As New SortableBindingList(Of Version) From {New Version(3, 0), New Version(1, 0), New Version(2, 0)}
        versions.Sort(prop, ComponentModel.ListSortDirection.Ascending)
        Assert.Equal({1, 2, 3}, versions.Select(Function(v) v.Major).ToArray())
        versions.Sort(prop, ComponentModel.ListSortDirection.Descending)
        Assert.Equal({3, 2, 1}, versions.Select(Function(v) v.Major).ToArray())
    End Sub

    <Fact>
    Public Sub MyErrorProvider_KnowsWhichControlsHaveErrors()
        ' Changed receives the error state after each call: set on box1, cleared, set on box2,
        ' then Clear, giving True, False, True, False.
        Dim provider As New MyErrorProvider
        Dim box1 As New TextBox, box2 As New TextBox
        Dim changes As New List(Of Boolean)
        AddHandler provider.Changed, Sub(sender, hasErrors) changes.Add(hasErrors)
        provider.SetError(box1, "Invalid data!")
        Assert.True(provider.HasErrors())
        Assert.True(provider.HasErrors(box1))
        Assert.False(provider.HasErrors(box2))
        provider.SetError(box1, "")
        Assert.False(provider.HasErrors())
        provider.SetError(box2, "Invalid data!")
        provider.Clear()
        Assert.False(provider.HasErrors(box2))
        Assert.Equal({True, False, True, False}, changes.ToArray())
    End Sub
    <Fact>
    Public Sub SupportSymbols_AreDrawnAtTheTransformedPoint()
        ' Translating by (60,40) and then scaling by (10,-10) puts model point (0,0) at pixel
        ' (60,40), with y pointing up.
        Using bmp As New Bitmap(100, 100), g = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.TranslateTransform(60, 40)
            g.ScaleTransform(10, -10)
            Class1.DrawFixed(g, New PointF(0, 0), 0, New Pen(Color.Black))
            Class1.DrawArrow(g, New Point(20, 80), -90, New Pen(Color.Red), "", Brushes.Red, 30, Nothing)
            ' Counts as ink any non-white pixel from x0-12 to x0+12 and from y0 to y0+11.
            Dim inked = Function(x0 As Integer, y0 As Integer) Enumerable.Range(x0 - 12, 25).Any(Function(x) Enumerable.Range(y0, 12).Any(Function(y) bmp.GetPixel(x, y).ToArgb() <> Color.White.ToArgb()))
            Assert.True(inked(60, 40))
            ' The area near (12,2) is expected to stay white, so the fixed symbol is not drawn at
            ' the untransformed origin.
            Assert.False(inked(12, 2))
            ' The arrow's red is expected exactly at pixel (20,65).
            Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(20, 65).ToArgb())
        End Using
    End Sub
End Class
