' Models one frame member of a plane structure between a starting and an ending node. It holds the
' member's loads per analysis case, end releases, end length offsets, drawing colours and fonts,
' result diagram point sets and a shared reference to its element in the analysis model.
' getStations and the private station functions collect positions along the member in consistent
' metric units: ends, offsets, load points, load limits, zeros found from the distributed loads
' and the internal forces the analysis model returns, and intersections with other elements.
' GetPtsToReport samples around those stations. Draw sets up one pixel transform per call and
' stores the member's pixel length in L_pixels, which the private load routines read afterwards.
' The result draw methods convert the stored diagram points into the user's units on every call,
' while ConvertData, Clone and DeepEquals handle unit changes, copies and comparison.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports Frame3D
Imports CommonClasses
Imports System.Xml.Serialization
Imports Geometry


<Serializable()> _
Partial Public Class Frame
    Inherits Element

#Region "Additional Visual Properties"
    ''' <summary>
    ''' The frame does not use these node colours and fonts itself; Draw copies them onto both end
    ''' nodes just before drawing them, and the values stay on the node objects afterwards.
    ''' </summary>
    Public Supports_Color As Color
    Public NodalLoadArrow_Color As Color
    Public NodalLoadText_Color As Color
    Public NodeTextColor As Color
    Public SupportsFont As Font
    Public NodeTextFont As Font
    Public NodalLoadFont As Font
    ''' <summary>
    ''' Font and colour for the comma-joined ID, material and section text that Draw writes next to
    ''' mid span.
    ''' </summary>
    Public FrameTextFont As Font
    Public FrameTextColor As Color
    ''' <summary>
    ''' Used for distributed load labels, span load labels and the temperature text; the matching
    ''' text colour fills their brush.
    ''' </summary>
    Public FrameLoadFont As Font
    Public FrameLoadTextColor As Color
    ''' <summary>
    ''' Colour and font of the two local axis arrows labelled "1" and "2".
    ''' </summary>
    Public FrameLocalAxesColor As Color
    Public FrameLocalAxesFont As Font
    ''' <summary>
    ''' Colour and font for the hinge circles and the Tx/Ty labels that DrawRelease puts at each
    ''' end.
    ''' </summary>
    Public FrameReleasesColor As Color
    Public FrameReleasesFont As Font
    ''' <summary>
    ''' Used as an 8-pixel-wide pen, so the offsets cover the whole band height over the member.
    ''' </summary>
    Public RigidOffsetsColor As Color
    ''' <summary>
    ''' The two fill colours form a gradient across the band from just above it to just below it;
    ''' the axis colour is for the dashed centre line and the border colour is the default outline.
    ''' </summary>
    Public FrameElementFillColor1 As Color
    Public FrameElementFillColor2 As Color
    Public FrameElementAxisColor As Color
    Public FrameElementBorderColor As Color
    Public FrameValuesFont As Font ' Fonts for values
    ''' <summary>
    ''' Draw assigns SelectedFrameColor after MouseOverFrameColor, so a selected member keeps the
    ''' selection colour even while the mouse is over it.
    ''' </summary>
    Public SelectedFrameColor As Color
    Public MouseOverFrameColor As Color
    Public FrameLoadArrowColor As Color
    ''' <summary>
    ''' The curve whose point list is the pts_max list of its set uses the max colour, every other
    ''' curve the min colour, and mode shapes always use the max colour.
    ''' </summary>
    Public DiagramMaxValuesColor As Color
    Public DiagramMinValuesColor As Color
    ''' <summary>
    ''' Pen widths in pixels for deformed or mode shapes and for force diagrams.
    ''' </summary>
    Public DeformedShapeThickness As Int32
    Public ForceDiagramThickness As Int32

    ''' <summary>
    ''' Only read in band view; wire frame view draws the member as a single line with no separate
    ''' axis.
    ''' </summary>
    Public DrawFrameAxis As Boolean = True
#End Region

#Region "Member variables for drawing Results"
    ''' <summary>
    ''' Deformed shape and force values are converted from consistent metric units when drawn, while
    ''' mode shapes are used as stored; DrawMode finds its set by step number, the others go through
    ''' CurrentResultsSet.
    ''' </summary>
    Public diagramPts_Modes As New List(Of DiagramPointSet)
    Public diagramPts_Deformed As New List(Of DiagramPointSet)
    Public diagramPts_AxialForce As New List(Of DiagramPointSet)
    Public diagramPts_ShearForce As New List(Of DiagramPointSet)
    Public diagramPts_Moment As New List(Of DiagramPointSet)
#End Region

#Region "Analysis Model Element"
    ''' <summary>
    ''' Clone copies this reference, so clones share it; the station functions read its Length, its
    ''' rigid offsets and its internal forces per load case.
    ''' </summary>
    Public AnalysisModelFrame As Frame3D.FrameSuperElement

    ''' <summary>
    ''' Predicates that find this frame's end nodes, section and material in the analysis model
    ''' and the model lists: nodes by exact position, section and material by name.
    ''' </summary>
    Public Function AnalysisNodeFrom(ByVal n As Frame3D.SuperNode) As Boolean
        ' Matches only on exact x and y equality, so a node that differs by rounding noise does
        ' not match and any other coordinate plays no part.
        Return n.x = startingNode.x And n.y = startingNode.y
    End Function
    Public Function AnalysisNodeTo(ByVal n As Frame3D.SuperNode) As Boolean
        Return n.x = endingNode.x And n.y = endingNode.y
    End Function
    Public Function HasCorrespondingSection(ByVal s As ElementSection) As Boolean
        Return s.Name = Section.Name
    End Function
    Public Function HasCorrespondingMaterial(ByVal m As Material) As Boolean
        Return m.Name = Material.Name
    End Function
#End Region

#Region "Loads"
    ''' <summary>
    ''' Draw shows the first entry whose analysis case name equals CurrentLoadCase's name, while
    ''' getStations visits every entry.
    ''' </summary>
    Public Loads As New List(Of FrameLoads)
#End Region

#Region "Releases"
    ''' <summary>
    ''' Clone gives the copy its own cloned releases.
    ''' </summary>
    Public Releases As New FrameReleases
#End Region

    ''' <summary>
    ''' Kept in the user's length units, as ConvertData converts them; getStations turns them into
    ''' consistent units and Draw draws them as fractions of Length.
    ''' </summary>
    Public EndLengthOffsetStart As Double = 0.0
    Public EndLengthOffsetEnd As Double = 0.0


    Public Enum Section_Placement
        AboutMajorAxis
        AboutMinorAxis
    End Enum
    ''' <summary>
    ''' In the shown code this placement and the connection flag are only copied by Clone and
    ''' compared by DeepEquals.
    ''' </summary>
    Public SectionPlacement As Section_Placement = Section_Placement.AboutMajorAxis
    Public ConsiderConnectionWithNodesAlongElementLength As Boolean = True

#Region "Intersections with other Elements"
    ''' <summary>
    ''' Positions in consistent units that Stations_consUnitsForLoads merges into its stations; it
    ''' may be Nothing, which that function checks before use.
    ''' </summary>
    Friend intersections As List(Of Double)
#End Region

#Region "Positive Load/Diagram Direction"
    ''' <summary>
    ''' Only the value Above gives DrawDiagram a side factor of +1; any other value draws positive
    ''' values on the opposite side.
    ''' </summary>
    Public positiveDiagram As UserViewOptions.DrawPositiveDiagram
#End Region

    Public Overrides ReadOnly Property Details() As String
        Get
            ' Reads Material and Section directly, so both must be set before Details is used.
            Return "Frame (" & Me.Material.Name & ", " & Me.Section.Name & ")"
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        ' Setting Type here makes the type check at the start of DeepEquals pass between two
        ' frames.
        Type = ElementType.Frame
    End Sub


#Region "Tag for adding supplementary info in elements"
    ''' <summary>
    ''' getStations overwrites this with a sorted copy of Stations_consistentUnits at its end; Clone
    ''' copies both lists into new lists.
    ''' </summary>
    Public Stations_User_consistentUnits As New List(Of Double)
    ''' <summary>
    ''' Replaced by a new list on every getStations call and read by GetPtsToReport, so
    ''' GetPtsToReport sees the stations of the last getStations run.
    ''' </summary>
    Public Stations_consistentUnits As New List(Of Double)
    ''' <summary>
    ''' Set by Draw from the node positions on screen and read by DrawLoads, so it is valid only for
    ''' the transform of the current Draw call.
    ''' </summary>
    Private L_pixels As Single
    ''' <summary>
    ''' Rebuilds Stations_consistentUnits from all analysis cases in Loads, in consistent metric
    ''' units. A new value is added only when no station already lies within 0.0001 of it, so loads
    ''' that share a point yield one station.
    ''' </summary>
    Public Sub getStations(ByVal interSectionsWithOtherElementsConsistentUnits As List(Of Double))
        Stations_consistentUnits = New List(Of Double)

        ' Each load is cloned and then converted into these consistent units, so the stored loads
        ' stay in the user's units.
        Dim u2 As New Units
        u2.CreateConsistentMetricUnits()

        Stations_consistentUnits.Add(0.0)
        ' The member length in user units becomes the far-end station; together with 0 it brackets
        ' the member.
        Stations_consistentUnits.Add(UnitsConverter.ConvertLength(Length, Units.Length, u2.Length))

        If EndLengthOffsetStart > 0.0 Then
            Stations_consistentUnits.Add(UnitsConverter.ConvertLength(EndLengthOffsetStart, Units.Length, u2.Length))
        End If
        If EndLengthOffsetEnd > 0.0 Then
            ' The end offset is measured back from the far end, e.g. Length 6 with an end offset
            ' of 0.5 gives a station at 5.5 before conversion.
            Stations_consistentUnits.Add(UnitsConverter.ConvertLength(Length - EndLengthOffsetEnd, Units.Length, u2.Length))
        End If


        Dim Ly As Double
        Dim Lx As Double


        ' Horizontal and vertical projections of the member in consistent units, used both for the
        ' angle and for projected loads.
        Ly = UnitsConverter.ConvertLength(endingNode.y - startingNode.y, Units.Length, u2.Length)
        Lx = UnitsConverter.ConvertLength(endingNode.x - startingNode.x, Units.Length, u2.Length)


        'Local x and y axes coordinates
        Dim seita As Double = System.Math.Atan(Ly / Lx)
        Dim cosy, cosx As Integer
        cosy = 1 : cosx = 1
        'correct degree
        If Lx >= 0.0 And Ly >= 0.0 Then
            cosy = 1 : cosx = -1
        ElseIf Lx <= 0.0 And Ly >= 0.0 Then
            cosy = -1 : cosx = 1
        ElseIf Lx <= 0.0 And Ly <= 0.0 Then
            cosy = -1 : cosx = 1
        ElseIf Lx >= 0.0 And Ly <= 0.0 Then
            cosy = 1 : cosx = -1
        End If


        ' Relative load distances are fractions of the analysis model length, not of Length.
        Dim L As Double = AnalysisModelFrame.Length


        For Each c As FrameLoads In Loads

            For Each lspan As SpanLoad In c.SpanLoads
                ' Cloning before ConvertData keeps the member's stored span load in user units.
                Dim sp As SpanLoad = lspan.Clone
                sp.ConvertData(Units, u2)

                Dim span As SpanLoad = sp

                Dim dist As Double
                ' A relative distance is a fraction of L, e.g. 0.25 on L 8 gives a station at 2.
                If sp.distanceType = distance_Type.Relative Then
                    dist = sp.distance * L
                Else
                    dist = sp.distance
                End If
                If (Stations_consistentUnits.FindIndex(Function(u As Double) Math.Abs(u - dist) < 0.0001)) = -1 Then
                    Stations_consistentUnits.Add(dist)
                End If

                span = Nothing
            Next

            ' The uniform load is reduced to one intensity p across the member, built from zero by
            ' the branches below.
            Dim UniLoad As UniformLoad = c.UniformLoad.Clone
            UniLoad.ConvertData(Units, u2)
            Dim l1 As UniformLoad = UniLoad

            '1 check for zero loads
            Dim p As Double
            'local 
            p = 0 ' initial
            ' Global Y loads keep their cos(seita) part with sign cosy, and local loads are taken
            ' as given. Example: Lx 3, Ly 4, L 5, load 10 gives p 6 when global; when projected it
            ' is first scaled to 10*3/5 = 6 and then gives 3.6.
            If l1.loadDirection = Load_Direction.Y Then
                If l1.loadType = Load_Type._Global Then
                    Dim q As Double
                    q = Cos(seita) * (l1.load)
                    p = p + cosy * q '1(S)
                ElseIf l1.loadType = Load_Type._GlobalProjected Then
                    Dim qproj As Double
                    qproj = l1.load * Lx / L
                    Dim q As Double
                    q = Cos(seita) * (qproj)
                    p = p + cosy * q '1(S)
                Else
                    p = p + (l1.load)
                End If

            ElseIf l1.loadDirection = Load_Direction.X Then
                If l1.loadType = Load_Type._Global Then
                    Dim q As Double
                    q = Sin(seita) * (l1.load)
                    p = p + cosx * q '1(S)
                ElseIf l1.loadType = Load_Type._GlobalProjected Then
                    Dim qproj As Double
                    qproj = l1.load * Ly / L
                    Dim q As Double
                    q = Sin(seita) * (qproj)
                    p = p + cosx * q '1(S)
                Else
                    p = p + 0
                End If 'type is local or global (not projected)
            End If

            'take into consideration the self weigth
            If c.CorrespondingAnalyisCase.isReadonlySelfWeight Then
                Dim SelfLoadintensity As Double = UnitsConverter.ConvertSpecificWeight(Material.gama, Units.SpecificWeight_Force, Units.SpecificWeight_Length, UnitsEnums.Force.N, UnitsEnums.Length3.m3)
                Dim SectionArea As Double = UnitsConverter.ConvertLength2(Section.A, Units.Area, UnitsEnums.Length2.m2)
                Dim SelfLoad As Double = SelfLoadintensity * SectionArea
                Dim Qyself As Double = Cos(seita) * SelfLoad
                p = p - cosy * Qyself
            End If


            Dim Internals() As Double
            Dim Reactions() As Double
            ' Reads this case's internal forces at the member start; component 2 goes into M0 and
            ' component 4 into S0, and S0 is not used after this.
            AnalysisModelFrame.GetInternalForcesForLoadCase_2DFA(0.0, c.CorrespondingAnalyisCase.Name, Internals, Reactions, 1)
            Dim x, M0, S0, cx1, Cx2 As Double
            M0 = Internals(2)
            S0 = Internals(4)
            x = L

            ' Solves M0 + p*x = 0 for x, e.g. M0 -12 and p 6 give 2; the point is kept only
            ' strictly inside (0, L). A zero p is skipped so there is no division by zero.
            If p <> 0 Then
                cx1 = (-M0) / p
                If cx1 > 0 And cx1 < x Then
                    Dim newpoint As Double = cx1
                    If (Stations_consistentUnits.FindIndex(Function(u) System.Math.Abs(u - newpoint) < 0.0001)) = -1 Then
                        Stations_consistentUnits.Add(newpoint)
                    End If
                End If
            End If
            l1 = Nothing


            ' Both limits of the trapezoidal load become stations, even when the load intensities
            ' are zero.
            Dim TrapLoad As TrapezoidalLoad = c.TrapezoidalLoad.Clone
            TrapLoad.ConvertData(Units, u2)
            Dim l2 As TrapezoidalLoad = TrapLoad

            Dim starting, ending As Double
            ' Relative limits are fractions of L, absolute limits are taken as they are.
            If TrapLoad.distanceType = distance_Type.Relative Then
                starting = L * TrapLoad.distanceStart
            Else
                starting = TrapLoad.distanceStart
            End If
            If TrapLoad.distanceType = distance_Type.Relative Then
                ending = L * TrapLoad.distanceEnd
            Else
                ending = TrapLoad.distanceEnd
            End If

            If (Stations_consistentUnits.FindIndex(Function(u As Double) Math.Abs(u - starting) < 0.0001)) = -1 Then
                Stations_consistentUnits.Add(starting)
            End If
            If (Stations_consistentUnits.FindIndex(Function(u As Double) Math.Abs(u - ending) < 0.0001)) = -1 Then
                Stations_consistentUnits.Add(ending)
            End If


            '1 check for zero loads
            'local

            Dim pstart, pend As Double
            pstart = 0 : pend = 0 ' initial
            ' The start and end intensities follow the same projection rules as the uniform load;
            ' when the load is in X and local, pstart and pend stay 0.
            If l2.loadDirection = Load_Direction.Y Then
                If l2.loadType = Load_Type._Global Then
                    Dim qs, qe As Double
                    qs = Cos(seita) * (l2.loadStarting)
                    qe = Cos(seita) * (l2.loadEnding)
                    pstart = pstart + cosy * qs '1(S)
                    pend = pend + cosy * qe '1(S)
                ElseIf l2.loadType = Load_Type._GlobalProjected Then
                    Dim qsproj, qeproj As Double
                    qsproj = l2.loadStarting * Lx / L
                    qeproj = l2.loadEnding * Lx / L
                    Dim qs, qe As Double
                    qs = Cos(seita) * (qsproj)
                    qe = Cos(seita) * (qeproj)
                    pstart = pstart + cosy * qs '1(S)
                    pend = pend + cosy * qe '1(S)
                Else
                    pstart = pstart + (l2.loadStarting)
                    pend = pend + (l2.loadEnding)
                End If

            ElseIf l2.loadDirection = Load_Direction.X Then
                If l2.loadType = Load_Type._Global Then
                    Dim qs, qe As Double
                    qs = Sin(seita) * (l2.loadStarting)
                    qe = Sin(seita) * (l2.loadEnding)
                    pstart = pstart + cosx * qs '1(S)
                    pend = pend + cosx * qe '1(S)
                ElseIf l2.loadType = Load_Type._GlobalProjected Then
                    Dim qsproj, qeproj As Double
                    qsproj = l2.loadStarting * Ly / L
                    qeproj = l2.loadEnding * Ly / L
                    Dim qs, qe As Double
                    qs = Sin(seita) * (qsproj)
                    qe = Sin(seita) * (qeproj)
                    pstart = pstart + cosx * qs '1(S)
                    pend = pend + cosx * qe '1(S)
                End If 'type is local or global (not projected)
            End If

            'take into consideration the self weigth
            If c.CorrespondingAnalyisCase.isReadonlySelfWeight Then
                Dim SelfLoadintensity As Double = UnitsConverter.ConvertSpecificWeight(Material.gama, Units.SpecificWeight_Force, Units.SpecificWeight_Length, UnitsEnums.Force.N, UnitsEnums.Length3.m3)
                Dim SectionArea As Double = UnitsConverter.ConvertLength2(Section.A, Units.Area, UnitsEnums.Length2.m2)
                Dim SelfLoad As Double = SelfLoadintensity * SectionArea
                Dim Qxself As Double = Cos(seita) * SelfLoad
                pstart = pstart - cosy * Qxself
                pend = pend - cosy * Qxself
            End If

            Dim TramInternals() As Double ' results are given in local system for 1d analysis model of frame element
            Dim TramReactions() As Double
            ' The forces are taken at the trapezoid start, because the roots below are measured
            ' from there.
            AnalysisModelFrame.GetInternalForcesForLoadCase_2DFA(starting, c.CorrespondingAnalyisCase.Name, TramInternals, TramReactions, 1)
            Dim Ms, Ss As Double 'local system
            Ms = TramInternals(2) 'local system
            Ss = TramInternals(4) 'local system
            x = ending - starting
            ' x is the loaded length; roots are kept only strictly inside it and are then shifted
            ' by starting.
            If pstart <> 0 Or pend <> 0 Then
                ' Equal end intensities mean a constant load, so the same linear root as for the
                ' uniform load is used from the trapezoid start.
                If pstart = pend Then
                    Cx1 = (-Ms) / pstart
                    If Cx1 > 0 And Cx1 < x Then
                        Dim newpoint As Double = starting + Cx1
                        If (Stations_consistentUnits.FindIndex(Function(u) System.Math.Abs(u - newpoint) < 0.0001)) = -1 Then
                            Stations_consistentUnits.Add(newpoint)
                        End If
                    End If
                Else
                    ' Where the intensity, varying linearly from pstart to pend over x, crosses
                    ' zero. Example: 4 and -4 over x = 2 give 1, so the station is starting + 1.
                    Cx1 = (x * (pstart)) / (pstart - pend)
                    If Cx1 > 0 And Cx1 < x Then
                        Dim newpoint As Double = starting + Cx1
                        If (Stations_consistentUnits.FindIndex(Function(u) System.Math.Abs(u - newpoint) < 0.0001)) = -1 Then
                            Stations_consistentUnits.Add(newpoint)
                        End If
                    End If
                    ' Roots of Ms + pstart*t + (pend - pstart)*t²/(2x) = 0. Example: pstart 2,
                    ' pend 0, x 4, Ms -3 give a radicand of 4, so Cx1 = (8 - 4)/2 = 2. A negative
                    ' radicand makes Math.Sqrt return NaN, every comparison with NaN is false, and
                    ' no point is added.
                    Cx1 = (x * (pstart) - Math.Sqrt(x) * Math.Sqrt((x * (pstart) * (pstart) + 2 * (pstart) * Ms - 2 * (pend) * Ms))) / (pstart - pend)
                    If Cx1 > 0 And Cx1 < x Then
                        Dim newpoint As Double = starting + Cx1
                        If (Stations_consistentUnits.FindIndex(Function(u) System.Math.Abs(u - newpoint) < 0.0001)) = -1 Then
                            Stations_consistentUnits.Add(newpoint)
                        End If
                    End If
                    ' With the example above, the other root is (8 + 4)/2 = 6, which lies beyond x
                    ' = 4 and is dropped.
                    Cx2 = (x * (pstart) + Math.Sqrt(x) * Math.Sqrt((x * (pstart) * (pstart) + 2 * (pstart) * Ms - 2 * (pend) * Ms))) / (pstart - pend)
                    If Cx2 > 0 And Cx2 < x Then
                        Dim newpoint As Double = starting + Cx2
                        If (Stations_consistentUnits.FindIndex(Function(u) System.Math.Abs(u - newpoint) < 0.0001)) = -1 Then
                            Stations_consistentUnits.Add(newpoint)
                        End If
                    End If
                End If
            End If
            l2 = Nothing

        Next

        ' Here the intersections come from the caller, not from the intersections field.
        For Each u As Double In interSectionsWithOtherElementsConsistentUnits
            If (Stations_consistentUnits.FindIndex(Function(u1) System.Math.Abs(u1 - u) < 0.0001)) = -1 Then
                Stations_consistentUnits.Add(u)
            End If
        Next


        ' Only stations exactly at 0 and exactly at the analysis length are removed; nearby
        ' stations stay.
        If AnalysisModelFrame.RigidOffsetStartDx > 0 Then
            Stations_consistentUnits.RemoveAll(Function(u As Double) u = 0)
        End If
        If AnalysisModelFrame.RigidOffsetEndDx > 0 Then
            Stations_consistentUnits.RemoveAll(Function(u As Double) u = AnalysisModelFrame.Length)
        End If

        ' The stations are sorted ascending before the user copy is made, so both lists share the
        ' same order.
        Stations_consistentUnits.Sort()

        Stations_User_consistentUnits.Clear()
        For Each j In Stations_consistentUnits
            Stations_User_consistentUnits.Add(j)
        Next
    End Sub
    ''' <summary>
    ''' Builds the stations for one analysis case, matched by name, with the same rules as
    ''' getStations. It starts from the ends of the rigid offsets instead of 0 and the length, takes
    ''' intersections from the field, and drops everything outside the rigid offsets.
    ''' </summary>
    Private Function Stations_consUnitsForLoads(ByVal lcase As AnalysisCase) As List(Of Double)
        Dim stations As New List(Of Double)

        Dim u2 As New Units
        u2.CreateConsistentMetricUnits()


        ' These are the limits of the clear span, e.g. length 6 with rigid offsets 0.3 and 0.5
        ' gives 0.3 and 5.5.
        stations.Add(AnalysisModelFrame.RigidOffsetStartDx)
        stations.Add(AnalysisModelFrame.Length - AnalysisModelFrame.RigidOffsetEndDx)


        Dim Ly As Double
        Dim Lx As Double


        Ly = UnitsConverter.ConvertLength(endingNode.y - startingNode.y, Units.Length, u2.Length)
        Lx = UnitsConverter.ConvertLength(endingNode.x - startingNode.x, Units.Length, u2.Length)


        'Local x and y axes coordinates
        Dim seita As Double = System.Math.Atan(Ly / Lx)
        Dim cosy, cosx As Integer
        cosy = 1 : cosx = 1
        'correct degree
        If Lx >= 0.0 And Ly >= 0.0 Then
            cosy = 1 : cosx = -1
        ElseIf Lx <= 0.0 And Ly >= 0.0 Then
            cosy = -1 : cosx = 1
        ElseIf Lx <= 0.0 And Ly <= 0.0 Then
            cosy = -1 : cosx = 1
        ElseIf Lx >= 0.0 And Ly <= 0.0 Then
            cosy = 1 : cosx = -1
        End If


        Dim L As Double = AnalysisModelFrame.Length


        For Each c As FrameLoads In Loads
            ' Loads of other cases add nothing; if no case matches, only the span limits and
            ' intersections remain.
            If c.CorrespondingAnalyisCase.Name = lcase.Name Then

                For Each lspan As SpanLoad In c.SpanLoads
                    Dim sp As SpanLoad = lspan.Clone
                    sp.ConvertData(Units, u2)

                    Dim span As SpanLoad = sp

                    Dim dist As Double
                    If sp.distanceType = distance_Type.Relative Then
                        dist = sp.distance * L
                    Else
                        dist = sp.distance
                    End If
                    If (stations.FindIndex(Function(u As Double) Math.Abs(u - dist) < 0.0001)) = -1 Then
                        stations.Add(dist)
                    End If

                    span = Nothing
                Next

                Dim UniLoad As UniformLoad = c.UniformLoad.Clone
                UniLoad.ConvertData(Units, u2)
                Dim l1 As UniformLoad = UniLoad

                '1 check for zero loads
                Dim p As Double
                'local 
                p = 0 ' initial
                If l1.loadDirection = Load_Direction.Y Then
                    If l1.loadType = Load_Type._Global Then
                        Dim q As Double
                        q = Cos(seita) * (l1.load)
                        p = p + cosy * q '1(S)
                    ElseIf l1.loadType = Load_Type._GlobalProjected Then
                        Dim qproj As Double
                        qproj = l1.load * Lx / L
                        Dim q As Double
                        q = Cos(seita) * (qproj)
                        p = p + cosy * q '1(S)
                    Else
                        p = p + (l1.load)
                    End If

                ElseIf l1.loadDirection = Load_Direction.X Then
                    If l1.loadType = Load_Type._Global Then
                        Dim q As Double
                        q = Sin(seita) * (l1.load)
                        p = p + cosx * q '1(S)
                    ElseIf l1.loadType = Load_Type._GlobalProjected Then
                        Dim qproj As Double
                        qproj = l1.load * Ly / L
                        Dim q As Double
                        q = Sin(seita) * (qproj)
                        p = p + cosx * q '1(S)
                    Else
                        p = p + 0
                    End If 'type is local or global (not projected)
                End If

                'take into consideration the self weigth
                If c.CorrespondingAnalyisCase.isReadonlySelfWeight Then
                    Dim SelfLoadintensity As Double = UnitsConverter.ConvertSpecificWeight(Material.gama, Units.SpecificWeight_Force, Units.SpecificWeight_Length, UnitsEnums.Force.N, UnitsEnums.Length3.m3)
                    Dim SectionArea As Double = UnitsConverter.ConvertLength2(Section.A, Units.Area, UnitsEnums.Length2.m2)
                    Dim SelfLoad As Double = SelfLoadintensity * SectionArea
                    Dim Qyself As Double = Cos(seita) * SelfLoad
                    p = p - cosy * Qyself
                End If


                Dim Internals() As Double
                Dim Reactions() As Double
                AnalysisModelFrame.GetInternalForcesForLoadCase_2DFA(0.0, c.CorrespondingAnalyisCase.Name, Internals, Reactions, 1)
                Dim x, M0, S0, cx1, Cx2 As Double
                M0 = Internals(2)
                S0 = Internals(4)
                x = L

                If p <> 0 Then
                    cx1 = (-M0) / p
                    If cx1 > 0 And cx1 < x Then
                        Dim newpoint As Double = cx1
                        If (stations.FindIndex(Function(u As Double) Math.Abs(u - newpoint) < 0.0001)) = -1 Then
                            stations.Add(newpoint)
                        End If
                    End If
                End If
                l1 = Nothing


                Dim TrapLoad As TrapezoidalLoad = c.TrapezoidalLoad.Clone
                TrapLoad.ConvertData(Units, u2)
                Dim l2 As TrapezoidalLoad = TrapLoad

                Dim starting, ending As Double
                If TrapLoad.distanceType = distance_Type.Relative Then
                    starting = L * TrapLoad.distanceStart
                Else
                    starting = TrapLoad.distanceStart
                End If
                If TrapLoad.distanceType = distance_Type.Relative Then
                    ending = L * TrapLoad.distanceEnd
                Else
                    ending = TrapLoad.distanceEnd
                End If

                If (stations.FindIndex(Function(u As Double) Math.Abs(u - starting) < 0.0001)) = -1 Then
                    stations.Add(starting)
                End If
                If (stations.FindIndex(Function(u As Double) Math.Abs(u - ending) < 0.0001)) = -1 Then
                    stations.Add(ending)
                End If


                '1 check for zero loads
                'local

                Dim pstart, pend As Double
                pstart = 0 : pend = 0 ' initial
                If l2.loadDirection = Load_Direction.Y Then
                    If l2.loadType = Load_Type._Global Then
                        Dim qs, qe As Double
                        qs = Cos(seita) * (l2.loadStarting)
                        qe = Cos(seita) * (l2.loadEnding)
                        pstart = pstart + cosy * qs '1(S)
                        pend = pend + cosy * qe '1(S)
                    ElseIf l2.loadType = Load_Type._GlobalProjected Then
                        Dim qsproj, qeproj As Double
                        qsproj = l2.loadStarting * Lx / L
                        qeproj = l2.loadEnding * Lx / L
                        Dim qs, qe As Double
                        qs = Cos(seita) * (qsproj)
                        qe = Cos(seita) * (qeproj)
                        pstart = pstart + cosy * qs '1(S)
                        pend = pend + cosy * qe '1(S)
                    Else
                        pstart = pstart + (l2.loadStarting)
                        pend = pend + (l2.loadEnding)
                    End If

                ElseIf l2.loadDirection = Load_Direction.X Then
                    If l2.loadType = Load_Type._Global Then
                        Dim qs, qe As Double
                        qs = Sin(seita) * (l2.loadStarting)
                        qe = Sin(seita) * (l2.loadEnding)
                        pstart = pstart + cosx * qs '1(S)
                        pend = pend + cosx * qe '1(S)
                    ElseIf l2.loadType = Load_Type._GlobalProjected Then
                        Dim qsproj, qeproj As Double
                        qsproj = l2.loadStarting * Ly / L
                        qeproj = l2.loadEnding * Ly / L
                        Dim qs, qe As Double
                        qs = Sin(seita) * (qsproj)
                        qe = Sin(seita) * (qeproj)
                        pstart = pstart + cosx * qs '1(S)
                        pend = pend + cosx * qe '1(S)
                    End If 'type is local or global (not projected)
                End If

                'take into consideration the self weigth
                If c.CorrespondingAnalyisCase.isReadonlySelfWeight Then
                    Dim SelfLoadintensity As Double = UnitsConverter.ConvertSpecificWeight(Material.gama, Units.SpecificWeight_Force, Units.SpecificWeight_Length, UnitsEnums.Force.N, UnitsEnums.Length3.m3)
                    Dim SectionArea As Double = UnitsConverter.ConvertLength2(Section.A, Units.Area, UnitsEnums.Length2.m2)
                    Dim SelfLoad As Double = SelfLoadintensity * SectionArea
                    Dim Qxself As Double = Cos(seita) * SelfLoad
                    pstart = pstart - cosy * Qxself
                    pend = pend - cosy * Qxself
                End If

                Dim TramInternals() As Double ' results are given in local system for 1d analysis model of frame element
                Dim TramReactions() As Double
                AnalysisModelFrame.GetInternalForcesForLoadCase_2DFA(starting, c.CorrespondingAnalyisCase.Name, TramInternals, TramReactions, 1)
                Dim Ms, Ss As Double 'local system
                Ms = TramInternals(2) 'local system
                Ss = TramInternals(4) 'local system
                x = ending - starting
                If pstart <> 0 Or pend <> 0 Then
                    If pstart = pend Then
                        Cx1 = (-Ms) / pstart
                        If Cx1 > 0 And Cx1 < x Then
                            Dim newpoint As Double = starting + Cx1
                            If (stations.FindIndex(Function(u As Double) Math.Abs(u - newpoint) < 0.0001)) = -1 Then
                                stations.Add(newpoint)
                            End If
                        End If
                    Else
                        Cx1 = (x * (pstart)) / (pstart - pend)
                        If Cx1 > 0 And Cx1 < x Then
                            Dim newpoint As Double = starting + Cx1
                            If (stations.FindIndex(Function(u As Double) Math.Abs(u - newpoint) < 0.0001)) = -1 Then
                                stations.Add(newpoint)
                            End If
                        End If
                        Cx1 = (x * (pstart) - Math.Sqrt(x) * Math.Sqrt((x * (pstart) * (pstart) + 2 * (pstart) * Ms - 2 * (pend) * Ms))) / (pstart - pend)
                        If Cx1 > 0 And Cx1 < x Then
                            Dim newpoint As Double = starting + Cx1
                            If (stations.FindIndex(Function(u As Double) Math.Abs(u - newpoint) < 0.0001)) = -1 Then
                                stations.Add(newpoint)
                            End If
                        End If
                        Cx2 = (x * (pstart) + Math.Sqrt(x) * Math.Sqrt((x * (pstart) * (pstart) + 2 * (pstart) * Ms - 2 * (pend) * Ms))) / (pstart - pend)
                        If Cx2 > 0 And Cx2 < x Then
                            Dim newpoint As Double = starting + Cx2
                            If (stations.FindIndex(Function(u As Double) Math.Abs(u - newpoint) < 0.0001)) = -1 Then
                                stations.Add(newpoint)
                            End If
                        End If
                    End If
                End If
                l2 = Nothing
            End If
        Next

        ' The field may not have been set, in which case the intersections are skipped.
        If intersections IsNot Nothing Then
            For Each u As Double In intersections
                If (stations.FindIndex(Function(u1) Math.Abs(u1 - u) < 0.0001)) = -1 Then
                    stations.Add(u)
                End If
            Next
        End If

        ' Unlike getStations, this removes a whole range, with 0.0001 of slack so a station lying
        ' on an offset limit survives.
        If AnalysisModelFrame.RigidOffsetStartDx > 0 Then
            stations.RemoveAll(Function(u As Double) u < AnalysisModelFrame.RigidOffsetStartDx - 0.0001)
        End If
        If AnalysisModelFrame.RigidOffsetEndDx > 0 Then
            stations.RemoveAll(Function(u As Double) u > AnalysisModelFrame.Length - AnalysisModelFrame.RigidOffsetEndDx + 0.0001)
        End If

        ' Callers get an ascending list; the combination function below does not sort its merged
        ' result again.
        stations.Sort()

        Return stations
    End Function
    ''' <summary>
    ''' Merges the stations of every analysis case in the combination, recursing into nested
    ''' combinations, with the 0.0001 duplicate rule. The result is in order of first appearance,
    ''' not sorted, and cases of any other type add nothing.
    ''' </summary>
    Private Function Stations_consUnitsForLoadCombo(ByVal l As LoadCombination) As List(Of Double)
        Dim out As New List(Of Double)
        For Each c As LoadComboCase In l.Cases
            If c.Type = LoadComboCase.LoadComboCaseType.AnalysisCase Then
                Dim cur As List(Of Double) = Stations_consUnitsForLoads(c.lcase)
                For Each u As Double In cur
                    If (out.FindIndex(Function(u1) Math.Abs(u1 - u) < 0.0001)) = -1 Then
                        out.Add(u)
                    End If
                Next
            ElseIf c.Type = LoadComboCase.LoadComboCaseType.LoadComco Then
                Dim cur As List(Of Double) = Stations_consUnitsForLoadCombo(c.lcombo)
                For Each u As Double In cur
                    If (out.FindIndex(Function(u1) Math.Abs(u1 - u) < 0.0001)) = -1 Then
                        out.Add(u)
                    End If
                Next
            End If
        Next
        Return out
    End Function
    Private Function Stations_consUnitsForResultsCaseorCombo(ByVal res As ResultsCaseorCombo) As List(Of Double)
        ' Any other results type returns Nothing, so callers must check the result.
        Select Case res.type
            Case ResultsCaseorCombo.ResultsType.AnalysisCase
                Return Stations_consUnitsForLoads(res.AnalysisCase)
            Case ResultsCaseorCombo.ResultsType.LoadCombination
                Return Stations_consUnitsForLoadCombo(res.LoadCombination)
        End Select
        Return Nothing
    End Function

#End Region

#Region "Draw"
    ''' <summary>
    ''' Draws the frame under the canvas's world transform (y upwards): the member as a band of the
    ''' fill colours (one line in wire frame view), its rigid offsets, end releases and local axes,
    ''' its loads of CurrentLoadCase, its number, material and section texts, then its two nodes,
    ''' which get the node colours, fonts and flags the frame carries. Symbols keep their pixel
    ''' size at any zoom.
    ''' </summary>
    Public Overrides Sub Draw(ByVal g As Graphics)
        ' The node positions in pixels; their distance becomes L_pixels, which DrawLoads reads
        ' later in this call.
        Dim p1 As PointF = DevicePoint(g, startingNode.x, startingNode.y)
        Dim p2 As PointF = DevicePoint(g, endingNode.x, endingNode.y)
        L_pixels = CSng(Math.Sqrt((p2.X - p1.X) ^ 2 + (p2.Y - p1.Y) ^ 2))
        Dim ld As FrameLoads = Nothing
        ' ld stays Nothing when loads are hidden, no load case is current or no entry matches it,
        ' and then no loads are drawn.
        If showLoads AndAlso CurrentLoadCase IsNot Nothing Then
            ld = Loads.Find(Function(l) l.CorrespondingAnalyisCase IsNot Nothing AndAlso l.CorrespondingAnalyisCase.Name = CurrentLoadCase.Name)
            ' the self weight case shows its loads, which come from the material, with the custom load symbol
            If CurrentLoadCase.isReadonlySelfWeight Then
                ' The self weight marker is placed at the world midpoint while the world transform
                ' is still active, before it is reset below.
                Class1.DrawFrameElementLoadCustom(g, New PointF(CSng((startingNode.x + endingNode.x) / 2), CSng((startingNode.y + endingNode.y) / 2)), FrameLoadArrowColor, FrameLoadFont)
            End If
        End If

        ' The state is restored before span loads, local axes and texts, which are placed in plain
        ' pixels from p1 and p2.
        Dim state As GraphicsState = g.Save()
        g.ResetTransform()
        ' the frame's own axes in pixels: x from the starting node to the ending node, y to its right
        g.TranslateTransform(p1.X, p1.Y)
        ' Angle() is in degrees, as DrawElementLoad converts it with /180*π; the minus sign
        ' accounts for screen y growing downwards.
        g.RotateTransform(-CSng(Angle()))

        Dim lineColor As Color = FrameElementBorderColor
        If IsMouseOn Then lineColor = MouseOverFrameColor
        If Selected Then lineColor = SelectedFrameColor
        ' A half height of 4 makes the band 8 pixels tall at any zoom.
        Dim halfBand As Single = 4
        If viewWireFrame Then
            g.DrawLine(New Pen(lineColor, If(Selected, 3, 2)), 0, 0, L_pixels, 0)
        Else
            Dim band As New RectangleF(0, -halfBand, L_pixels, 2 * halfBand)
            g.FillRectangle(New LinearGradientBrush(New PointF(0, -halfBand - 1), New PointF(0, halfBand + 1), FrameElementFillColor1, FrameElementFillColor2), band)
            g.DrawRectangle(New Pen(lineColor, If(Selected, 2, 1)), band.X, band.Y, band.Width, band.Height)
            If DrawFrameAxis Then g.DrawLine(New Pen(FrameElementAxisColor, 1) With {.DashStyle = DashStyle.Dash}, 0, 0, L_pixels, 0)
        End If

        ' The Length > 0 check prevents a division by zero; example: Length 5, offset 0.5 and 200
        ' pixels give a 20-pixel stroke.
        If showRigidOffsets AndAlso Length > 0 Then
            Dim offsetPen As New Pen(RigidOffsetsColor, 2 * halfBand)
            If EndLengthOffsetStart > 0 Then g.DrawLine(offsetPen, 0, 0, CSng(EndLengthOffsetStart / Length * L_pixels), 0)
            If EndLengthOffsetEnd > 0 Then g.DrawLine(offsetPen, CSng(L_pixels - EndLengthOffsetEnd / Length * L_pixels), 0, L_pixels, 0)
        End If

        If showEndReleases Then
            ' Release symbols sit 10 pixels in from each end, so they do not cover the nodes.
            DrawRelease(g, 10, Releases.StartTx, Releases.StartTy, Releases.StartRz)
            DrawRelease(g, L_pixels - 10, Releases.EndTx, Releases.EndTy, Releases.EndRz)
        End If

        ' DrawLoads needs the member transform, so it runs before Restore, while DrawSpanLoads
        ' runs after Restore from p1 and p2.
        If ld IsNot Nothing Then DrawLoads(g, ld)
        g.Restore(state)

        If ld IsNot Nothing Then DrawSpanLoads(g, ld, p1, p2)

        Dim mid As New PointF((p1.X + p2.X) / 2, (p1.Y + p2.Y) / 2)
        ' ex and ey form the unit vector along the member in pixels, and (ey, -ex) is that vector
        ' turned by a quarter turn; L_pixels > 0 avoids a division by zero.
        If showLocalAxes AndAlso L_pixels > 0 Then
            ' local axis 1 along the frame, axis 2 to its left, as arrows of 30 pixels from mid span
            Dim ex As Single = (p2.X - p1.X) / L_pixels, ey As Single = (p2.Y - p1.Y) / L_pixels
            Dim axesPen As New Pen(FrameLocalAxesColor, 2)
            Dim axesBrush As New SolidBrush(FrameLocalAxesColor)
            Class1.DrawArrow(g, System.Drawing.Point.Round(New PointF(mid.X + 30 * ex, mid.Y + 30 * ey)), CSng(Angle()), axesPen, "1", axesBrush, 30, FrameLocalAxesFont)
            Class1.DrawArrow(g, System.Drawing.Point.Round(New PointF(mid.X + 30 * ey, mid.Y - 30 * ex)), CSng(Angle() + 90), axesPen, "2", axesBrush, 30, FrameLocalAxesFont)
        End If

        ' Only the texts that are switched on are joined with ", ", and they are offset 4 pixels
        ' right and down from mid span.
        Dim texts As New List(Of String)
        If showElementNames Then texts.Add(ID.ToString)
        If showMaterial Then texts.Add(Material.Name)
        If showSection Then texts.Add(Section.Name)
        If texts.Count > 0 Then
            state = g.Save()
            g.ResetTransform()
            g.DrawString(String.Join(", ", texts), FrameTextFont, New SolidBrush(FrameTextColor), mid.X + halfBand, mid.Y + halfBand)
            g.Restore(state)
        End If

        ' Both nodes get this frame's settings written onto them, so whichever element sets them
        ' last decides how a node looks.
        For Each n As Node In New Node() {startingNode, endingNode}
            n.Supports_Color = Supports_Color
            n.NodalLoadArrow_Color = NodalLoadArrow_Color
            n.NodalLoadText_Color = NodalLoadText_Color
            n.NodeTextColor = NodeTextColor
            n.SupportsFont = SupportsFont
            n.NodeTextFont = NodeTextFont
            n.NodalLoadFont = NodalLoadFont
            PassNodeSettings(n)
            n.Draw(g)
        Next
    End Sub

    ''' <summary>
    ''' A released rotation is a hinge circle at x pixels along the frame, released translations
    ''' are named beside it.
    ''' </summary>
    Private Sub DrawRelease(ByVal g As Graphics, ByVal x As Single, ByVal tx As Boolean, ByVal ty As Boolean, ByVal rz As Boolean)
        ' A white filled circle of 8 pixels hides the band under the hinge before its outline is
        ' drawn.
        If rz Then
            g.FillEllipse(Brushes.White, x - 4, -4, 8, 8)
            g.DrawEllipse(New Pen(FrameReleasesColor, 2), x - 4, -4, 8, 8)
        End If
        ' Both flags give "Tx Ty", and Tx alone gives "Tx " before Trim; with neither flag nothing
        ' is written.
        Dim txt As String = If(tx, "Tx ", "") & If(ty, "Ty", "")
        If txt <> "" Then g.DrawString(txt.Trim, FrameReleasesFont, New SolidBrush(FrameReleasesColor), x - 8, 6)
    End Sub

    ''' <summary>
    ''' The distributed loads, drawn by DrawElementLoad in the frame's own pixel axes, and the
    ''' temperature loads as text.
    ''' </summary>
    Private Sub DrawLoads(ByVal g As Graphics, ByVal ld As FrameLoads)
        ' A uniform load runs over the whole pixel length with the same value at both ends.
        With ld.UniformLoad
            DrawElementLoad(g, .loadType, .loadDirection = Load_Direction.Y, 0, L_pixels, CSng(.load), CSng(.load))
        End With
        With ld.TrapezoidalLoad
            ' A relative limit is already a fraction and an absolute one is divided by Length,
            ' e.g. 1 on Length 4 with 200 pixels gives 50.
            Dim xs As Single = CSng(If(.distanceType = distance_Type.Relative, .distanceStart, .distanceStart / Length) * L_pixels)
            Dim xe As Single = CSng(If(.distanceType = distance_Type.Relative, .distanceEnd, .distanceEnd / Length) * L_pixels)
            DrawElementLoad(g, .loadType, .loadDirection = Load_Direction.Y, xs, xe, CSng(.loadStarting), CSng(.loadEnding))
        End With
        ' The temperature text appears when either value is non-zero, at mid span 6 pixels off the
        ' axis.
        If ld.TemperatureDT <> 0 Or ld.TemperatureGradient <> 0 Then
            Dim txt As String = "ΔT= " & Units.ConvertToString(ld.TemperatureDT, Units.ValueType.Temperature) & " " & Units.Temperature_string &
                                ", ∇T= " & Units.ConvertToString(ld.TemperatureGradient, Units.ValueType.Temperature) & " " & Units.Temperature_string & "/" & Units.Length_string
            g.DrawString(txt, FrameLoadFont, New SolidBrush(FrameLoadTextColor), L_pixels / 2, 6)
        End If
    End Sub

    ''' <summary>
    ''' Span loads: the forces as arrows pointing at their point (global or in the frame's axes),
    ''' the moment as a turning arrow.
    ''' </summary>
    Private Sub DrawSpanLoads(ByVal g As Graphics, ByVal ld As FrameLoads, ByVal p1 As PointF, ByVal p2 As PointF)
        Dim pen As New Pen(FrameLoadArrowColor, 2)
        Dim br As New SolidBrush(FrameLoadTextColor)
        For Each sl As SpanLoad In ld.SpanLoads
            ' t is the fraction along the member; at is the matching pixel point between p1 and
            ' p2.
            Dim t As Double = If(sl.distanceType = distance_Type.Relative, sl.distance, sl.distance / Length)
            Dim at As System.Drawing.Point = System.Drawing.Point.Round(New PointF(CSng(p1.X + (p2.X - p1.X) * t), CSng(p1.Y + (p2.Y - p1.Y) * t)))
            ' Local loads turn with the member, while global loads keep angles measured from the
            ' screen axes.
            Dim baseAngle As Single = If(sl.loadType = Load_Type._Local, CSng(Angle()), 0)
            ' The sign picks the arrow direction, so the labels show absolute values.
            If sl.Px <> 0 Then Class1.DrawArrow(g, at, baseAngle + If(sl.Px > 0, 0, 180), pen, SpanLoadText(sl.Px, Units.ValueType.Force, Units.Force_string), br, 40, FrameLoadFont)
            If sl.Py <> 0 Then Class1.DrawArrow(g, at, baseAngle + If(sl.Py > 0, 90, -90), pen, SpanLoadText(sl.Py, Units.ValueType.Force, Units.Force_string), br, 40, FrameLoadFont)
            If sl.Mz <> 0 Then Class1.DrawRotationalArrow(g, at, pen, SpanLoadText(sl.Mz, Units.ValueType.Moment, Units.Moment_string), br, sl.Mz > 0, FrameLoadFont)
        Next
    End Sub

    Private Function SpanLoadText(ByVal value As Double, ByVal type As Units.ValueType, ByVal unit As String) As String
        ' With values hidden the arrows are still drawn, only without text.
        If Not showLoadValues Then Return ""
        Return Units.ConvertToString(Math.Abs(value), type) & " " & unit
    End Function

    ''' <summary>
    ''' The deformed shape: local component 0 along the frame, component 2 across it.
    ''' </summary>
    Public Overrides Sub DrawDeformed(ByVal g As Graphics, ByVal scale As Single)
        ' A missing set for the current results leaves the member without a deformed shape.
        Dim s As DiagramPointSet = CurrentResultsSet(diagramPts_Deformed)
        If s Is Nothing Then Return
        Dim consistent As New Units
        consistent.CreateConsistentMetricUnits()
        ' Components 0 and 2 are converted from consistent displacement units into the user's
        ' units and then multiplied by scale.
        For Each pts As List(Of Double()) In ShownExtremes(s)
            Dim along(pts.Count - 1), across(pts.Count - 1) As Double
            For i = 0 To pts.Count - 1
                along(i) = UnitsConverter.ConvertLength(pts(i)(0), consistent.Length_Displacements, Units.Length_Displacements) * scale
                across(i) = UnitsConverter.ConvertLength(pts(i)(2), consistent.Length_Displacements, Units.Length_Displacements) * scale
            Next
            ' The colour is chosen by reference identity with pts_max, not by comparing values.
            DrawCurve(g, s.Locs, along, across, New Pen(If(pts Is s.pts_max, DiagramMaxValuesColor, DiagramMinValuesColor), DeformedShapeThickness), False)
        Next
    End Sub

    ''' <summary>
    ''' Mode modeNr, in the solver's units, with the components of the deformed shape.
    ''' </summary>
    Public Overrides Sub DrawMode(ByVal g As Graphics, ByVal modeNr As Integer, ByVal scale As Single)
        ' The mode is found by step number, its values are not converted, and only pts_max is
        ' drawn.
        Dim s As DiagramPointSet = diagramPts_Modes.Find(Function(m) m.case_or_combo.StepNr = modeNr)
        If s Is Nothing Then Return
        Dim along(s.pts_max.Count - 1), across(s.pts_max.Count - 1) As Double
        For i = 0 To s.pts_max.Count - 1
            along(i) = s.pts_max(i)(0) * scale
            across(i) = s.pts_max(i)(2) * scale
        Next
        DrawCurve(g, s.Locs, along, across, New Pen(DiagramMaxValuesColor, DeformedShapeThickness), False)
    End Sub

    ''' <summary>
    ''' The axial force (component 0), shear force (2) or moment (4) of CurrentResults, plotted
    ''' across the frame on the side positiveDiagram gives to positive values, with the largest and
    ''' smallest values written when showValuesElementResultDiagrams is set.
    ''' </summary>
    Public Overrides Sub DrawDiagram(ByVal g As Graphics, ByVal type As diagramType, ByVal scale As Single)
        ' The diagram type picks both the point list and the component: 0 for axial force, 2 for
        ' shear, 4 for moment.
        Dim s As DiagramPointSet = CurrentResultsSet(If(type = diagramType.AxialForce, diagramPts_AxialForce, If(type = diagramType.ShearForce, diagramPts_ShearForce, diagramPts_Moment)))
        If s Is Nothing Then Return
        Dim component As Integer = If(type = diagramType.AxialForce, 0, If(type = diagramType.ShearForce, 2, 4))
        Dim valueType As Units.ValueType = If(type = diagramType.Moment, Units.ValueType.Moment, Units.ValueType.Force)
        Dim side As Integer = If(positiveDiagram = UserViewOptions.DrawPositiveDiagram.Above, 1, -1)
        Dim consistent As New Units
        consistent.CreateConsistentMetricUnits()
        For Each pts As List(Of Double()) In ShownExtremes(s)
            ' along is never filled, so it stays all zeros and the curve is offset only across the
            ' member.
            Dim values(pts.Count - 1), along(pts.Count - 1), across(pts.Count - 1) As Double
            For i = 0 To pts.Count - 1
                If type = diagramType.Moment Then
                    values(i) = UnitsConverter.ConvertMoment(pts(i)(component), consistent.Moment_Force, consistent.Moment_Length, Units.Moment_Force, Units.Moment_Length)
                Else
                    values(i) = UnitsConverter.ConvertForce(pts(i)(component), consistent.Force, Units.Force)
                End If
                ' Example: a moment of 12 at scale 2 with positiveDiagram not Above gives an
                ' offset of -24.
                across(i) = side * values(i) * scale
            Next
            Dim c As Color = If(pts Is s.pts_max, DiagramMaxValuesColor, DiagramMinValuesColor)
            Dim curve As PointF() = DrawCurve(g, s.Locs, along, across, New Pen(c, ForceDiagramThickness), True)
            If showValuesElementResultDiagrams AndAlso curve.Length > 0 Then
                Dim state As GraphicsState = g.Save()
                g.ResetTransform()
                ' IndexOf finds the first index of each extreme; Distinct leaves one label when
                ' both indices coincide, e.g. values {3, 3, 3} give a single label at index 0.
                For Each i As Integer In New Integer() {Array.IndexOf(values, values.Max), Array.IndexOf(values, values.Min)}.Distinct
                    g.DrawString(Units.ConvertToString(values(i), valueType), FrameValuesFont, New SolidBrush(c), curve(i))
                Next
                g.Restore(state)
            End If
        Next
    End Sub

#End Region

#Region "Draw Element Loads"
    ''' <summary>
    ''' Draws a distributed load between x1_pixels and x2_pixels on the member's pixel axis, in the
    ''' transform Draw sets up. p1 and p2 come in as intensities: o1 and o2 keep them for the labels
    ''' while p1 and p2 are turned into arrow lengths in pixels. Equal positions, or two zero ends,
    ''' draw nothing.
    ''' </summary>
    Public Sub DrawElementLoad(ByVal g As Graphics, ByVal type As Load_Type, ByVal _ydir As Boolean, ByVal x1_pixels As Single, ByVal x2_pixels As Single, ByVal p1 As Single, ByVal p2 As Single)
        'x1_pixels, x2_pixels: start and end length (pixels) of member's local axis system (from 0 to member local length)
        If (x1_pixels = x2_pixels Or (p1 = 0 And p2 = 0)) Then Return

        Dim loadarrow As New Pen(FrameLoadArrowColor, 2)
        Dim br As New SolidBrush(FrameLoadTextColor)

        ' Every exit restores this state and disposes the pen and brush, including the early
        ' returns for a zero projected length.
        Dim memberstate As GraphicsState = g.Save()

        Dim o1 As Single = p1
        Dim o2 As Single = p2
        Dim maxslope As Integer = 30

        ' The end of smaller magnitude becomes 30 pixels and the other is scaled by their ratio,
        ' e.g. 5 and 10 give 30 and 60; a zero end leaves the other end at 30 with its sign.
        If (Math.Abs(p1) < Math.Abs(p2)) Then  'rescale to 30 pixels (max load value)
            If (p1 = 0) Then
                p2 = Math.Sign(p2) * maxslope
            Else
                p2 = Math.Sign(p2) * (Math.Abs(p2 / p1) * maxslope)
                p1 = Math.Sign(p1) * maxslope
            End If
        Else
            If (p2 = 0) Then
                p1 = Math.Sign(p1) * maxslope
            Else
                p1 = Math.Sign(p1) * (Math.Abs(p1 / p2) * maxslope)
                p2 = Math.Sign(p2) * maxslope
            End If
        End If

        Dim lengthPixels As Single = (x2_pixels - x1_pixels)
        ' Example: 200 pixels give 14 spacings of about 14.3 pixels, and the loop runs 0 to 14
        ' inclusive, so 15 arrows are drawn, one at each end.
        Dim numofarrows As Integer = Math.Ceiling(lengthPixels / 15) 'a load arrow every 15 pixels
        Dim dist As Single = lengthPixels / numofarrows

        Dim xold, x, y, arrowAngle As Single
        xold = 0
        ' Local loads are drawn in the member's own axes: Y loads across it at 90° and X loads
        ' along it at 180°.
        If (type = Load_Type._Local) Then
            If (_ydir) Then
                For i As Integer = 0 To numofarrows
                    x = (x1_pixels + i * dist)
                    ' The origin moves forward by the step each time, so it walks along the
                    ' member; the Restore at the end undoes the total.
                    g.TranslateTransform(x - xold, 0)
                    ' Linear interpolation between the two end lengths, e.g. 30 and 60 over 0 to
                    ' 200 pixels give 45 at 100.
                    Dim scaleCoef As Single = (p2 - p1) / (x2_pixels - x1_pixels)
                    y = p1 + scaleCoef * (x - x1_pixels)
                    arrowAngle = 90
                    If (y <> 0) Then
                        g.RotateTransform(arrowAngle)
                        ' The arrowhead lines meet at the origin on the member, so the arrow
                        ' points at the member from its tail at y.
                        g.DrawLine(loadarrow, 0, 0, y, 0)
                        g.DrawLine(loadarrow, 0, 0, Math.Sign(y) * 6, +3)
                        g.DrawLine(loadarrow, 0, 0, Math.Sign(y) * 6, -3)
                        g.RotateTransform(-arrowAngle)
                        ' The first arrow carries the start value, and the last one carries the
                        ' end value only when the ends differ, so a uniform load gets one label.
                        If (i = 0) Then
                            If showLoadValues Then
                                Dim nSize As SizeF = g.MeasureString(Units.ConvertToString(Math.Abs(o1), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont)
                                g.TranslateTransform(0, p1)
                                ' Rotating by Angle undoes the member rotation, so the label reads
                                ' level on screen; the next lines undo this step by step.
                                g.RotateTransform(CSng(Me.Angle))
                                g.DrawString(Units.ConvertToString(Math.Abs(o1), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont, br, -nSize.Width, 0)
                                g.RotateTransform(-CSng(Me.Angle))
                                g.TranslateTransform(0, -p1)
                            End If
                        ElseIf (i = numofarrows And p1 <> p2) Then
                            If showLoadValues Then
                                Dim nSize As SizeF = g.MeasureString(Units.ConvertToString(Math.Abs(o2), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont)
                                g.TranslateTransform(0, p2)
                                g.RotateTransform(CSng(Me.Angle))
                                g.DrawString(Units.ConvertToString(Math.Abs(o2), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont, br, -nSize.Width, 0)
                                g.RotateTransform(-CSng(Me.Angle))
                                g.TranslateTransform(0, -p2)
                            End If
                        End If
                    End If
                    xold = x
                Next
            Else
                For i As Integer = 0 To numofarrows
                    x = (x1_pixels + i * dist)
                    g.TranslateTransform(x - xold, 0)
                    Dim scaleCoef As Single = (p2 - p1) / (x2_pixels - x1_pixels)
                    y = p1 + scaleCoef * (x - x1_pixels)
                    ' An angle of 180 lays the arrows along the member axis.
                    arrowAngle = 180
                    If (y <> 0) Then
                        g.RotateTransform(arrowAngle)
                        g.DrawLine(loadarrow, 0, 0, y, 0)
                        g.DrawLine(loadarrow, 0, 0, Math.Sign(y) * 6, +3)
                        g.DrawLine(loadarrow, 0, 0, Math.Sign(y) * 6, -3)
                        g.RotateTransform(-arrowAngle)
                        If (i = 0) Then
                            If showLoadValues Then
                                Dim nSize As SizeF = g.MeasureString(Units.ConvertToString(Math.Abs(o1), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont)
                                g.RotateTransform(CSng(Me.Angle))
                                g.DrawString(Units.ConvertToString(Math.Abs(o1), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont, br, -nSize.Width, 0)
                                g.RotateTransform(-CSng(Me.Angle))
                            End If
                        ElseIf (i = numofarrows And p1 <> p2) Then
                            If showLoadValues Then
                                Dim nSize As SizeF = g.MeasureString(Units.ConvertToString(Math.Abs(o2), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont)
                                g.RotateTransform(CSng(Me.Angle))
                                g.DrawString(Units.ConvertToString(Math.Abs(o2), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont, br, -nSize.Width, 0)
                                g.RotateTransform(-CSng(Me.Angle))
                            End If
                        End If
                    End If
                    xold = x
                Next
            End If
        End If
        ' Global loads are drawn in screen directions from the member's own origin points.
        If (type = Load_Type._Global Or type = Load_Type._GlobalProjected) Then
            If (_ydir) Then
                If (type = Load_Type._GlobalProjected) Then
                    'convert to global projected length
                    Dim length_g As Double = Math.Abs(endingNode.x - startingNode.x)
                    If (length_g = 0) Then g.Restore(memberstate) : loadarrow.Dispose() : br.Dispose() : Return 'length_g is zero, do not draw the load
                    ' Both ends are scaled by the same factor and then rescaled to pixels, so only
                    ' a zero end changes the arrow lengths.
                    p1 = p1 * length_g / Me.Length
                    p2 = p2 * length_g / Me.Length

                    If (Math.Abs(p1) < Math.Abs(p2)) Then  'rescale to 30 pixels (max load value)
                        If (p1 = 0) Then
                            p2 = Math.Sign(p2) * maxslope
                        Else
                            p2 = Math.Sign(p2) * (Math.Abs(p2 / p1) * maxslope)
                            p1 = Math.Sign(p1) * maxslope
                        End If
                    Else
                        If (p2 = 0) Then
                            p1 = Math.Sign(p1) * maxslope
                        Else
                            p1 = Math.Sign(p1) * (Math.Abs(p1 / p2) * maxslope)
                            p2 = Math.Sign(p2) * maxslope
                        End If
                    End If

                    ' Only the labels change with the cosine, e.g. 53.13° gives 0.6, so 10 is
                    ' labelled 6.
                    o1 *= Math.Cos(Me.Angle / 180 * Math.PI)
                    o2 *= Math.Cos(Me.Angle / 180 * Math.PI)

                End If
                For i As Integer = 0 To numofarrows
                    x = (x1_pixels + i * dist)
                    g.TranslateTransform(x - xold, 0)
                    Dim scaleCoef As Single = (p2 - p1) / (x2_pixels - x1_pixels)
                    y = p1 + scaleCoef * (x - x1_pixels)
                    ' Adding Angle cancels the member rotation from Draw, so the arrows stand
                    ' vertical on screen whatever the slope.
                    arrowAngle = Me.Angle + 90
                    If (y <> 0) Then
                        g.RotateTransform(arrowAngle)
                        g.DrawLine(loadarrow, 0, 0, y, 0)
                        g.DrawLine(loadarrow, 0, 0, Math.Sign(y) * 6, +3)
                        g.DrawLine(loadarrow, 0, 0, Math.Sign(y) * 6, -3)
                        g.RotateTransform(-arrowAngle)
                        If (i = 0) Then
                            If showLoadValues Then
                                Dim nSize As SizeF = g.MeasureString(Units.ConvertToString(Math.Abs(o1), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont)
                                g.RotateTransform(CSng(Me.Angle))
                                g.TranslateTransform(0, p1)
                                g.DrawString(Units.ConvertToString(Math.Abs(o1), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont, br, -nSize.Width, 0)
                                g.TranslateTransform(0, -p1)
                                g.RotateTransform(-CSng(Me.Angle))
                            End If
                        ElseIf (i = numofarrows And p1 <> p2) Then
                            If showLoadValues Then
                                Dim nSize As SizeF = g.MeasureString(Units.ConvertToString(Math.Abs(o2), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont)
                                g.RotateTransform(CSng(Me.Angle))
                                g.TranslateTransform(0, p2)
                                g.DrawString(Units.ConvertToString(Math.Abs(o2), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont, br, -nSize.Width, 0)
                                g.TranslateTransform(0, -p2)
                                g.RotateTransform(-CSng(Me.Angle))
                            End If
                        End If
                    End If
                    xold = x
                Next
            Else
                If (type = Load_Type._GlobalProjected) Then
                    'convert to global projected length
                    Dim length_g As Double = Math.Abs(endingNode.y - startingNode.y)
                    If (length_g = 0) Then g.Restore(memberstate) : loadarrow.Dispose() : br.Dispose() : Return 'length_g is zero, do not draw the load
                    p1 = p1 * length_g / Me.Length
                    p2 = p2 * length_g / Me.Length

                    If (Math.Abs(p1) < Math.Abs(p2)) Then  'rescale to 30 pixels (max load value)
                        If (p1 = 0) Then
                            p2 = Math.Sign(p2) * maxslope
                        Else
                            p2 = Math.Sign(p2) * (Math.Abs(p2 / p1) * maxslope)
                            p1 = Math.Sign(p1) * maxslope
                        End If
                    Else
                        If (p2 = 0) Then
                            p1 = Math.Sign(p1) * maxslope
                        Else
                            p1 = Math.Sign(p1) * (Math.Abs(p1 / p2) * maxslope)
                            p2 = Math.Sign(p2) * maxslope
                        End If
                    End If

                    ' With the sine, 53.13° gives 0.8, so a label of 10 becomes 8.
                    o1 *= Math.Sin(Me.Angle / 180 * Math.PI)
                    o2 *= Math.Sin(Me.Angle / 180 * Math.PI)

                End If
                For i As Integer = 0 To numofarrows
                    x = (x1_pixels + i * dist)
                    g.TranslateTransform(x - xold, 0)
                    Dim scaleCoef As Single = (p2 - p1) / (x2_pixels - x1_pixels)
                    y = p1 + scaleCoef * (x - x1_pixels)
                    ' Angle + 180 gives horizontal arrows on screen.
                    arrowAngle = Me.Angle + 180
                    If (y <> 0) Then
                        g.RotateTransform(arrowAngle)
                        g.DrawLine(loadarrow, 0, 0, y, 0)
                        g.DrawLine(loadarrow, 0, 0, Math.Sign(y) * 6, +3)
                        g.DrawLine(loadarrow, 0, 0, Math.Sign(y) * 6, -3)
                        g.RotateTransform(-arrowAngle)
                        If (i = 0) Then
                            If showLoadValues Then
                                Dim nSize As SizeF = g.MeasureString(Units.ConvertToString(Math.Abs(o1), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont)
                                g.RotateTransform(CSng(Me.Angle))
                                ' Shifting by -p1 along the rotated x axis moves the label to the
                                ' arrow tail.
                                g.TranslateTransform(-p1, 0)
                                g.DrawString(Units.ConvertToString(Math.Abs(o1), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont, br, -nSize.Width, 0)
                                g.TranslateTransform(p1, 0)
                                g.RotateTransform(-CSng(Me.Angle))
                            End If
                        ElseIf (i = numofarrows And p1 <> p2) Then
                            If showLoadValues Then
                                Dim nSize As SizeF = g.MeasureString(Units.ConvertToString(Math.Abs(o2), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont)
                                g.RotateTransform(CSng(Me.Angle))
                                g.TranslateTransform(-p2, 0)
                                g.DrawString(Units.ConvertToString(Math.Abs(o2), CommonClasses.Units.ValueType.distributed_load) & " " & Units.Force_string & "/" & Units.Length_string, FrameLoadFont, br, -nSize.Width, 0)
                                g.TranslateTransform(p2, 0)
                                g.RotateTransform(-CSng(Me.Angle))
                            End If
                        End If
                    End If
                    xold = x
                Next
            End If
        End If
        ' Restoring here also undoes the translations the loops accumulated.
        g.Restore(memberstate)
        loadarrow.Dispose()
        br.Dispose()
    End Sub
#End Region

#Region "Get points of Results Diagrams to report"
    ''' <summary>
    ''' Returns sorted positions along the member in consistent units: the ends, offset limits,
    ''' points just before, at and after each stored station, and steps evenly spaced points. Points
    ''' within 0.001 of one already listed are skipped.
    ''' </summary>
    Friend Function GetPtsToReport(ByVal steps As Integer) As List(Of Double)
        Dim u As New Units
        u.CreateConsistentMetricUnits()

        Dim Length_cur As Double = 1.0 'in current length units
        ' One consistent length unit expressed in the user's units, e.g. 100 when consistent
        ' metres meet user centimetres.
        Dim Length_Cons As Double = UnitsConverter.ConvertLength(Length_cur, u.Length, Units.Length)
        ' Neighbours are placed 2*delta_Cons away from a station, so they survive the duplicate
        ' check of delta_Cons.
        Dim delta_Cons As Double = 0.001

        Dim list As New List(Of Double)
        Dim x_Cons As Double
        x_Cons = 0.0

        ' Dividing user lengths by Length_Cons turns them into consistent units, e.g. 500 cm / 100
        ' gives 5.
        Dim l_user As Double = Length / Length_Cons
        Dim x_user As Double = x_Cons / Length_Cons

        list.Add(x_user)
        list.Add(l_user)

        If EndLengthOffsetStart > 0.0 Then
            list.Add(EndLengthOffsetStart / Length_Cons)
        End If
        If EndLengthOffsetEnd > 0.0 Then
            list.Add((Length - EndLengthOffsetEnd) / Length_Cons)
        End If

        ' Each station adds samples at -0.002, 0 and +0.002, e.g. 1.998, 2.0 and 2.002, so both
        ' sides of a station are sampled.
        For Each i In Stations_consistentUnits
            Dim newpoint As Double
            newpoint = i - delta_Cons * 2 '+/-
            If newpoint >= x_user And newpoint <= l_user And (list.FindIndex(Function(u1) Math.Abs(u1 - newpoint) <= delta_Cons)) = -1 Then
                list.Add(newpoint)
            End If
            newpoint = i
            If newpoint >= x_user And newpoint <= l_user And (list.FindIndex(Function(u1) Math.Abs(u1 - newpoint) <= delta_Cons)) = -1 Then
                list.Add(newpoint)
            End If
            newpoint = i + delta_Cons * 2 '+/-
            If newpoint >= x_user And newpoint <= l_user And (list.FindIndex(Function(u1) Math.Abs(u1 - newpoint) <= delta_Cons)) = -1 Then
                list.Add(newpoint)
            End If
        Next

        Dim xpt As Double
        xpt = x_user
        ' The spacing is the span divided by steps, e.g. span 5 with 4 steps gives 1.25, 2.5, 3.75
        ' and 5; steps 0 adds nothing.
        For i = 1 To steps
            xpt += (l_user - x_user) / steps
            If (list.FindIndex(Function(u1) Math.Abs(u1 - xpt) <= delta_Cons)) = -1 Then
                list.Add(xpt)
            End If
        Next

        ' Removes the neighbours that fell before 0 or past the far end.
        list.RemoveAll(Function(u1 As Double) u1 < 0 Or u1 > Me.Length / Length_Cons)

        list.Sort()

        Return list
    End Function

#End Region

#Region "Mirror / Translate / Rotate"
    Public Overrides Sub Mirror(ByVal aboutAxis_x1 As Double, ByVal aboutAxis_y1 As Double, ByVal aboutAxis_x2 As Double, ByVal aboutAxis_y2 As Double)
        ' first check if axis is vertical - not needed since node mirror method is called in structure
    End Sub
    Public Overrides Sub Translate(ByVal dx As Double, ByVal dy As Double)
        ' no need for that - node is translated in structure
    End Sub
    Public Overrides Sub Rotate(ByVal RotationCenter As Geometry.Point, ByVal angleDeg As Double)
        ' no need for that - node is rotated in structure
    End Sub
#End Region
    ''' <summary>
    ''' Offsets, loads and releases are converted; the diagram and station lists stay in consistent
    ''' units. Units is set last, so the next conversion starts from the new units.
    ''' </summary>
    Public Overrides Sub ConvertData(ByVal oldUnits As Units, ByVal newUnits As Units)
        EndLengthOffsetStart = UnitsConverter.ConvertLength(EndLengthOffsetStart, oldUnits.Length, newUnits.Length)
        EndLengthOffsetEnd = UnitsConverter.ConvertLength(EndLengthOffsetEnd, oldUnits.Length, newUnits.Length)
        'convert loads
        For Each l As FrameLoads In Loads
            l.ConvertData(oldUnits, newUnits)
        Next
        'convert releases
        Releases.ConvertData(oldUnits, newUnits)
        'Set old units
        Me.Units = newUnits
    End Sub

#Region "Equal Operator / Clone / DeepEquals"

    ''' <summary>
    ''' Nodes, section, material and the analysis element are shared by reference, while loads,
    ''' releases, units, diagram sets and station lists are copied. Colours, fonts, DrawFrameAxis,
    ''' positiveDiagram and intersections keep the defaults of a new Frame.
    ''' </summary>
    Public Overrides Function Clone(Optional ByVal deepCopyDiagramData As Boolean = False) As Element
        Dim cl As New Frame
        With cl
            .startingNode = Me.startingNode
            .endingNode = Me.endingNode
            .ID = Me.ID
            .Section = Me.Section
            .EndLengthOffsetStart = Me.EndLengthOffsetStart
            .EndLengthOffsetEnd = Me.EndLengthOffsetEnd
            .Material = Me.Material
            .Selected = Me.Selected
            .Loads = New List(Of FrameLoads)
            For Each ld As FrameLoads In Me.Loads
                .Loads.Add(ld.Clone)
            Next
            .Releases = Me.Releases.Clone
            .AnalysisModelFrame = Me.AnalysisModelFrame ' just copy the reference
            .CanBeSelected = CanBeSelected
            .CanInteractWhenMouseIsOn = CanInteractWhenMouseIsOn
            .CurrentLoadCase = CurrentLoadCase
            .IsMouseOn = IsMouseOn
            .Selected = Selected
            .SectionPlacement = SectionPlacement
            .ConsiderConnectionWithNodesAlongElementLength = ConsiderConnectionWithNodesAlongElementLength
            .Units = Units.Clone

            ' Each diagram set is cloned with deepCopyDiagramData, which decides how deep that
            ' clone goes.
            .diagramPts_Modes = New List(Of DiagramPointSet)
            For Each d As DiagramPointSet In Me.diagramPts_Modes
                .diagramPts_Modes.Add(d.Clone(deepCopyDiagramData))
            Next
            .diagramPts_Deformed = New List(Of DiagramPointSet)
            For Each d As DiagramPointSet In Me.diagramPts_Deformed
                .diagramPts_Deformed.Add(d.Clone(deepCopyDiagramData))
            Next
            .diagramPts_AxialForce = New List(Of DiagramPointSet)
            For Each d As DiagramPointSet In Me.diagramPts_AxialForce
                .diagramPts_AxialForce.Add(d.Clone(deepCopyDiagramData))
            Next
            .diagramPts_ShearForce = New List(Of DiagramPointSet)
            For Each d As DiagramPointSet In Me.diagramPts_ShearForce
                .diagramPts_ShearForce.Add(d.Clone(deepCopyDiagramData))
            Next
            .diagramPts_Moment = New List(Of DiagramPointSet)
            For Each d As DiagramPointSet In Me.diagramPts_Moment
                .diagramPts_Moment.Add(d.Clone(deepCopyDiagramData))
            Next

            ' New lists, so later getStations calls on either frame leave the other's stations
            ' alone.
            .Stations_consistentUnits = New List(Of Double)(Me.Stations_consistentUnits)
            .Stations_User_consistentUnits = New List(Of Double)(Me.Stations_User_consistentUnits)
        End With
        Return cl
    End Function

    Public Overrides Function DeepEquals(ByVal v As Element) As Boolean
        ' Tolerance for the two offset comparisons only.
        Dim eps As Double = 0.0000000001
        If (v Is Nothing) Then Return False
        If (Me.Type <> v.Type) Then Return False

        ' The cast relies on the Type check above; the nodes then match in either order, so a
        ' frame with swapped ends counts as equal.
        Dim cc As Frame = v

        'Nodes
        If Not ((cc.startingNode.DeepEquals(Me.startingNode) _
            And cc.endingNode.DeepEquals(Me.endingNode)) _
            Or (cc.endingNode.DeepEquals(Me.startingNode) _
            And cc.startingNode.DeepEquals(Me.endingNode))) Then Return False
        'Material
        If Not (cc.Material.DeepEquals(Me.Material)) Then Return False
        'Loads
        If Not (GeneralTools.Tools.CompareLists(Of FrameLoads)(cc.Loads, Me.Loads)) Then Return False
        'Releases
        If Not (cc.Releases.DeepEquals(Me.Releases)) Then Return False
        'Section
        If Not (cc.Section.DeepEquals(Me.Section)) Then Return False
        If Not (Math.Abs(cc.EndLengthOffsetStart - Me.EndLengthOffsetStart) < eps) Then Return False
        If Not (Math.Abs(cc.EndLengthOffsetEnd - Me.EndLengthOffsetEnd) < eps) Then Return False

        If cc.SectionPlacement <> Me.SectionPlacement Then Return False
        If cc.ConsiderConnectionWithNodesAlongElementLength <> Me.ConsiderConnectionWithNodesAlongElementLength Then Return False

        ' ID, units, drawing settings, results and the analysis element are not compared.
        Return True
    End Function

#End Region

End Class
