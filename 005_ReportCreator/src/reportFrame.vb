'''<summary>
'''Summary description for reportFrame.
'''</summary>
Public Class reportFrame
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    ''' <summary>
    ''' The base constructor does all the setup; this class adds only fixed resource names and
    ''' accessors for the report's sections.
    ''' </summary>
    Public Sub New()
        ' Nothing runs beyond the base call, and the class declares no fields. Every value it
        ' exposes is either a string or Boolean constant, or a lookup into ReportDefinition made
        ' when a property is read.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Writes to this property are discarded, so reads always return the same file name whatever a
    ''' caller assigns.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            ' This must match the name of the .rpt file embedded in the assembly, or the layout
            ' cannot be found.
            Return "reportFrame.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' This always reports True, and the setter ignores any assignment.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            ' The getter never reads a stored value, so assigning False and reading back still
            ' gives True. No instance can change this result through the property.
            Return true
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    ''' <summary>
    ''' The full name is the namespace plus "." plus ResourceName, so "ReportCreator" + "." +
    ''' "reportFrame.rpt" gives this value. Renaming the namespace or the .rpt file means updating
    ''' both this string and the one above.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            ' Nothing joins this literal to ResourceName at run time. The text after
            ' "ReportCreator." is correct only while it spells out exactly what the ResourceName
            ' getter returns, character for character.
            Return "ReportCreator.reportFrame.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property
    ''' <summary>
    ''' These attributes hide the accessor from the property grid and keep it out of
    ''' designer-serialized code, because the value is read from the loaded definition each time
    ''' rather than stored.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Sections are fetched by position, not by name. Adding, removing or reordering
            ' sections in the layout shifts every index in this class, and the accessors then
            ' return the wrong section or fail out of range. Index 0 is the report header.
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    ''' <summary>
    ''' Every accessor here repeats the same two attributes and indexes ReportDefinition.Sections
    ''' afresh on each read. No Section is held between calls, so the result depends on the
    ''' definition's current order. Only a getter is defined, so these accessors cannot change which
    ''' Section sits at an index.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property PageHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The page header is split over two sections, at indices 1 and 2.
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    ''' <summary>
    ''' Index 2 closes the header block. Index 0 is the report header and indices 1 and 2 are page
    ''' headers, which puts three header sections in front of the first detail section.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property PageHeaderSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' This is the last header section. Detail sections start at the next index.
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    ''' <summary>
    ''' The first detail index equals the number of header sections before it: 1 report header plus
    ''' 2 page headers gives 3. Every name from 1 to 44 appears exactly once across indices 3 to 46,
    ''' so each detail section has exactly one accessor.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Detail sections take indices 3 through 46, 44 sections in all. The number in each
            ' name does not follow the index, so look up a section by its accessor, not by
            ' arithmetic on its name.
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    ''' <summary>
    ''' DetailSection1 fits the rule that the index is the name number plus 2 (1 + 2 = 3).
    ''' DetailSection9 breaks that rule at once, since 9 + 2 would be 11, not 4.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection9() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' For example, DetailSection9 is at index 4, between DetailSection1 and
            ' DetailSection2.
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    ''' <summary>
    ''' DetailSection2 through DetailSection5 take indices 5 to 8. Inside that run the index is the
    ''' name number plus 3, pushed one place along because DetailSection9 takes index 4.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection2() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' For this accessor the run rule gives 2 + 3 = 5, which is the index passed here.
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection3() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' This is the same run as DetailSection2: 3 + 3 = 6.
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection4() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' 4 + 3 = 7, still inside the run that started at index 5 with DetailSection2.
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection5() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 8 is the last place where name plus 3 holds, since 5 + 3 = 8. Index 9 goes to
            ' DetailSection7, not DetailSection6.
            Return Me.ReportDefinition.Sections(8)
        End Get
    End Property

    ''' <summary>
    ''' DetailSection7 and DetailSection8 take indices 9 and 10, ahead of DetailSection6. So in
    ''' index order the names 6, 7 and 8 appear as 7, 8, 6.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection7() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' 7 + 2 = 9. For DetailSection7 and DetailSection8 the offset is 2, one less than for
            ' DetailSection2 through DetailSection5.
            Return Me.ReportDefinition.Sections(9)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection8() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' 8 + 2 = 10 completes that pair. Index 11 goes to DetailSection6, whose name plus 5
            ' gives its index.
            Return Me.ReportDefinition.Sections(10)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection6() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' DetailSection6 sits at index 11, after DetailSection7 and DetailSection8.
            Return Me.ReportDefinition.Sections(11)
        End Get
    End Property

    ''' <summary>
    ''' DetailSection6 completes the first nine names at indices 3 to 11. Index 12 then jumps ahead
    ''' to DetailSection13, before DetailSection10 appears.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection13() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(12)
        End Get
    End Property

    ''' <summary>
    ''' DetailSection10 and DetailSection11 sit side by side at 13 and 14, so for these two the
    ''' index is again the name number plus 3.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection10() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(13)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection11() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' 11 + 3 = 14. DetailSection12 and DetailSection14 through DetailSection17 are all
            ' placed later than DetailSection18 at index 15.
            Return Me.ReportDefinition.Sections(14)
        End Get
    End Property

    ''' <summary>
    ''' Index 15 holds DetailSection18, two slots before DetailSection19 at index 17, because
    ''' DetailSection42 sits between them at 16.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection18() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(15)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection42() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' DetailSection42 is at index 16, far ahead of its name's number.
            Return Me.ReportDefinition.Sections(16)
        End Get
    End Property

    ''' <summary>
    ''' DetailSection19 at 17 is followed by DetailSection12 at 18. So the twelfth name comes long
    ''' after DetailSection13 at index 12.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection19() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(17)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection12() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(18)
        End Get
    End Property

    ''' <summary>
    ''' 20 − 1 = 19, while DetailSection19 sits at 17. Names 19 and 20 are two indices apart, with
    ''' DetailSection12 between them.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection20() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(19)
        End Get
    End Property

    ''' <summary>
    ''' Index 20 is the second slot before 21 that holds a name in the forties. The other is
    ''' DetailSection42 at 16.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection43() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(20)
        End Get
    End Property

    ''' <summary>
    ''' This starts a falling run in which the index plus the name number is 46 for all five
    ''' sections. For example, 21 + 25 = 46 here and 25 + 21 = 46 at the run's end.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection25() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(21)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection24() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Indices 21 through 25 hold DetailSection25 down to DetailSection21 in falling order.
            Return Me.ReportDefinition.Sections(22)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection23() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' 23 + 23 = 46. This is the middle of the run, where the index and the name number
            ' happen to match.
            Return Me.ReportDefinition.Sections(23)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection22() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' 24 + 22 = 46 for the second to last section of the falling run.
            Return Me.ReportDefinition.Sections(24)
        End Get
    End Property

    ''' <summary>
    ''' This is the last section of the falling run. Index 26 then drops back to DetailSection14.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection21() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(25)
        End Get
    End Property

    ''' <summary>
    ''' DetailSection14 at 26 is followed by DetailSection17 at 27 and DetailSection15 at 28. With
    ''' DetailSection34 at 29 set aside, the names 14 to 17 appear in the order 14, 17, 15, 16.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection14() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(26)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection17() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' DetailSection17 sits one slot ahead of DetailSection15 and three slots ahead of
            ' DetailSection16.
            Return Me.ReportDefinition.Sections(27)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection15() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(28)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection34() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' DetailSection34 is at index 29, between DetailSection15 and DetailSection16.
            Return Me.ReportDefinition.Sections(29)
        End Get
    End Property

    ''' <summary>
    ''' DetailSection16 at 30 is the last name below 26 to appear. Every detail index from 31 to 46
    ''' holds a name of 26 or higher.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection16() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(30)
        End Get
    End Property

    ''' <summary>
    ''' DetailSection41 at 31 and DetailSection38 at 32 both come before DetailSection26 at 33.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection41() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(31)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection38() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' DetailSection38 at 32 is four indices ahead of DetailSection39 at 36.
            Return Me.ReportDefinition.Sections(32)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection26() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(33)
        End Get
    End Property

    ''' <summary>
    ''' DetailSection32 and DetailSection33 sit together at 34 and 35, so for these two the index is
    ''' the name number plus 2.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection32() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(34)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection33() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(35)
        End Get
    End Property

    ''' <summary>
    ''' DetailSection39 and DetailSection40 follow at 36 and 37, where the index is the name number
    ''' minus 3 (39 − 3 = 36).
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection39() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(36)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection40() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' 40 − 3 = 37.
            Return Me.ReportDefinition.Sections(37)
        End Get
    End Property

    ''' <summary>
    ''' DetailSection36 at 38 is placed after DetailSection39 and DetailSection40.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection36() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(38)
        End Get
    End Property

    ''' <summary>
    ''' DetailSection27 at 39 is far from DetailSection26 at 33, with five sections between them.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection27() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(39)
        End Get
    End Property

    ''' <summary>
    ''' DetailSection35 at 40 comes after DetailSection36 at 38, one more pair of neighbouring names
    ''' placed in reverse.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection35() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(40)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection44() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' DetailSection44, the highest name number, is at index 41, not at the end of the
            ' detail run.
            Return Me.ReportDefinition.Sections(41)
        End Get
    End Property

    ''' <summary>
    ''' DetailSection37 at 42 is the last section placed out of name order before the closing run.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection37() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' 37 + 5 = 42. DetailSection36 at 38 and DetailSection37 at 42 are four slots apart.
            Return Me.ReportDefinition.Sections(42)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection28() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' From here DetailSection28 through DetailSection31 run in name order at indices 43 to
            ' 46.
            Return Me.ReportDefinition.Sections(43)
        End Get
    End Property

    ''' <summary>
    ''' Within the closing run the index is the name number plus 15, so 29 + 15 = 44.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection29() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(44)
        End Get
    End Property

    ''' <summary>
    ''' 30 + 15 = 45, one below the last detail index.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection30() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(45)
        End Get
    End Property

    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property DetailSection31() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' Index 46 is the last detail section. Anything the layout inserts before the footers
            ' moves both footer indices.
            Return Me.ReportDefinition.Sections(46)
        End Get
    End Property

    ''' <summary>
    ''' 47 = 3 header sections + 44 detail sections, so the report footer's index equals the count
    ''' of every section in front of it.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ReportFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The report footer comes before the page footer in the collection. The last index is
            ' therefore the page footer, not the report footer.
            Return Me.ReportDefinition.Sections(47)
        End Get
    End Property

    ''' <summary>
    ''' 48 = 47 + 1, because the page footer is the one section placed after the report footer.
    ''' </summary>
    <System.ComponentModel.Browsable(false), _
     System.ComponentModel.DesignerSerializationVisibilityAttribute( _
     System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property PageFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
        Get
            ' The highest index used is 48, so the definition must hold at least 49 sections. With
            ' fewer, this getter fails.
            Return Me.ReportDefinition.Sections(48)
        End Get
    End Property

End Class
