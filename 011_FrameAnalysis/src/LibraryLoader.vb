' Reads a binary section library into a list of LibSection objects, each holding one
' cross-section's type, dimensions and properties. PROLoader.Load opens FileName and checks a
' fixed header. It picks a length divisor from the second header value, then reads as many
' fixed-size records as the third header value gives; each record is a 40-character name followed
' by twenty Single values. Dimensional values are divided by the divisor and the section is tagged
' in metres, while section properties are kept as read. LibSectionComparer orders sections by
' label.
Option Compare Text

Imports System.IO

<Serializable()>
Public Class LibSection
    ''' <summary>
    ''' Backing fields for the properties below; no setter validates or converts, so each stores its
    ''' value unchanged.
    ''' </summary>
    Private _LABEL As String
    Private _Type As SectionType
    Private _R As Double
    Private _A As Double
    Private _D As Double
    Private _HT As Double
    Private _OD As Double
    Private _BF As Double
    Private _B As Double
    Private _ID As Double
    Private _TW As Double
    Private _TF As Double
    Private _T As Double
    Private _TDES As Double
    Private _DIS As Double
    Private _KDES As Double
    Private _X As Double
    Private _Y As Double
    Private _IX As Double
    Private _ZX As Double
    Private _ASX As Double
    Private _IY As Double
    Private _ZY As Double
    Private _ASY As Double
    Private _J As Double

    ''' <summary>
    ''' Load sets this to metres for every record it reads; nothing in this class converts values
    ''' when it changes.
    ''' </summary>
    Public units As CommonClasses.UnitsEnums.Length
    ''' <summary>
    ''' Values start at 1, so a LibSection whose Type was never set holds 0, which is none of these
    ''' members; Load leaves Type at 0 when a record's type code is unknown.
    ''' </summary>
    Public Enum SectionType
        I = 1
        CHANNEL = 2
        T = 3
        ANGLE = 4
        DBLANGLE = 5
        BOX = 6
        PIPE = 7
        RECTANGULAR = 8
        CIRCLE = 9
        GENERAL = 10
        DBCHANNEL = 11
    End Enum

    Public Property LABEL() As String
        Get
            Return _LABEL
        End Get
        Set(ByVal value As String)
            _LABEL = value
        End Set
    End Property

    Public Property Type() As SectionType
        Get
            Return _Type
        End Get
        Set(ByVal value As SectionType)
            _Type = value
        End Set
    End Property

    Public Property R() As Double
        Get
            Return _R
        End Get
        Set(ByVal value As Double)
            _R = value
        End Set
    End Property

    Public Property A() As Double
        Get
            Return _A
        End Get
        Set(ByVal value As Double)
            _A = value
        End Set
    End Property

    Public Property D() As Double
        Get
            Return _D
        End Get
        Set(ByVal value As Double)
            _D = value
        End Set
    End Property

    Public Property HT() As Double
        Get
            Return _HT
        End Get
        Set(ByVal value As Double)
            _HT = value
        End Set
    End Property

    Public Property OD() As Double
        Get
            Return _OD
        End Get
        Set(ByVal value As Double)
            _OD = value
        End Set
    End Property

    Public Property BF() As Double
        Get
            Return _BF
        End Get
        Set(ByVal value As Double)
            _BF = value
        End Set
    End Property

    Public Property B() As Double
        Get
            Return _B
        End Get
        Set(ByVal value As Double)
            _B = value
        End Set
    End Property

    Public Property ID() As Double
        Get
            Return _ID
        End Get
        Set(ByVal value As Double)
            _ID = value
        End Set
    End Property

    Public Property TW() As Double
        Get
            Return _TW
        End Get
        Set(ByVal value As Double)
            _TW = value
        End Set
    End Property

    Public Property TF() As Double
        Get
            Return _TF
        End Get
        Set(ByVal value As Double)
            _TF = value
        End Set
    End Property

    Public Property T() As Double
        Get
            Return _T
        End Get
        Set(ByVal value As Double)
            _T = value
        End Set
    End Property

    Public Property TDES() As Double
        Get
            Return _TDES
        End Get
        Set(ByVal value As Double)
            _TDES = value
        End Set
    End Property

    Public Property DIS() As Double
        Get
            Return _DIS
        End Get
        Set(ByVal value As Double)
            _DIS = value
        End Set
    End Property

    Public Property KDES() As Double
        Get
            Return _KDES
        End Get
        Set(ByVal value As Double)
            _KDES = value
        End Set
    End Property

    Public Property X() As Double
        Get
            Return _X
        End Get
        Set(ByVal value As Double)
            _X = value
        End Set
    End Property

    Public Property Y() As Double
        Get
            Return _Y
        End Get
        Set(ByVal value As Double)
            _Y = value
        End Set
    End Property

    Public Property IX() As Double
        Get
            Return _IX
        End Get
        Set(ByVal value As Double)
            _IX = value
        End Set
    End Property

    Public Property ZX() As Double
        Get
            Return _ZX
        End Get
        Set(ByVal value As Double)
            _ZX = value
        End Set
    End Property

    Public Property ASX() As Double
        Get
            Return _ASX
        End Get
        Set(ByVal value As Double)
            _ASX = value
        End Set
    End Property

    Public Property IY() As Double
        Get
            Return _IY
        End Get
        Set(ByVal value As Double)
            _IY = value
        End Set
    End Property

    Public Property ZY() As Double
        Get
            Return _ZY
        End Get
        Set(ByVal value As Double)
            _ZY = value
        End Set
    End Property

    Public Property ASY() As Double
        Get
            Return _ASY
        End Get
        Set(ByVal value As Double)
            _ASY = value
        End Set
    End Property

    Public Property J() As Double
        Get
            Return _J
        End Get
        Set(ByVal value As Double)
            _J = value
        End Set
    End Property
End Class
Public Class LibSectionComparer
    Implements IComparer(Of LibSection)

    ''' <summary>
    ''' Compares LABEL as text, ignoring case, so labels differing only in letter case compare as
    ''' equal (0); suitable as the comparer for List(Of LibSection).Sort.
    ''' </summary>
    Public Function Compare(x As LibSection, y As LibSection) As Integer Implements IComparer(Of LibSection).Compare
        Return StrComp(x.LABEL, y.LABEL, CompareMethod.Text)
    End Function
End Class

<Serializable()>
Public Class PROLoader
    ''' <summary>
    ''' Used when no name, or an empty name, is given to the constructor.
    ''' </summary>
    Public FileName As String = "Euro.Pro"
    ''' <summary>
    ''' Filled by Load, which does not clear it first, so calling Load again appends the file's
    ''' sections a second time.
    ''' </summary>
    Public Sections As New List(Of LibSection)
    Public Sub New()
    End Sub
    Public Sub New(ByVal pFileName As String)
        ' An empty name keeps the default file name.
        If pFileName <> String.Empty Then FileName = pFileName
    End Sub
    ''' <summary>
    ''' Reads the file in one pass: header, then Nsec records read strictly in sequence, since a
    ''' record's position is known only by reading all earlier ones. A missing file leaves Sections
    ''' empty. A wrong version or unit code throws, as does a file that ends early; records added
    ''' before that failure stay in Sections, and the reader is closed in every case.
    ''' </summary>
    Public Sub Load()
        ' With Option Compare Text, Nothing compares equal to String.Empty, so a Nothing FileName
        ' also returns without reading.
        If FileName = String.Empty Then Exit Sub
        Dim FS As FileStream
        Dim sr As BinaryReader = Nothing
        Dim faktor As Double
        Try
            FS = New FileStream(FileName, FileMode.Open, FileAccess.Read)
            sr = New BinaryReader(FS)
            ' Skips a 40-character header title; the three Singles after it are the version, the
            ' unit code and the record count, followed by 68 more skipped characters.
            sr.ReadChars(40)
            Dim versie As Single = sr.ReadSingle
            Dim jaar As Single = sr.ReadSingle
            Dim Eenheden As Single = sr.ReadSingle
            sr.ReadChars(68)
            ' Only version 7 is accepted; any other value throws before a record is read, so
            ' Sections is unchanged.
            If versie <> 7 Then
                Throw New Exception("Unsupported version of Euro.pro file")
            Else
                If versie = 7 Then
                    ' jaar acts as the unit code and faktor is the number of file length units per
                    ' metre; every length read below is divided by it. Example: code 5 with a
                    ' stored depth of 30 gives 30 / 100 = 0.3 m; code 1 with 12 gives 12 /
                    ' 39.3700787 ≈ 0.3048 m.
                    Select Case Convert.ToInt32(jaar)
                        Case 5
                            faktor = 100 'm -> cm
                        Case 4
                            faktor = 1
                        Case 2
                            faktor = 3.2808399 'ft -> m
                        Case 3
                            faktor = 1000
                        Case 1
                            faktor = 39.3700787 'm -> in
                        Case Else
                            Throw New Exception("Unsupported units for Euro.pro file")
                    End Select
                End If
            End If
            'profielen
            Dim Nsec As Integer = Convert.ToInt32(Eenheden)
            ' Eenheden is rounded to an integer and used as the record count; zero or less reads
            ' no records.
            For i As Integer = 1 To Nsec
                Dim sectie As LibSection = New LibSection
                With sectie
                    ' The first 36 characters, right-trimmed, are the label; characters 37 and 38
                    ' are a two-letter type code and the last two are ignored. If the stream ends
                    ' and fewer than 40 characters come back, Substring throws.
                    Dim naam As String = New String(sr.ReadChars(40))
                    .LABEL = naam.Substring(0, 36).TrimEnd() 'eerste is het label
                    Dim stype As String = naam.Substring(naam.Length - 4, 4).Substring(0, 2) 'laatste hiervan is type
                    Dim [single] As Single
                    ' Several codes share one type: I, W and WW give I; T and TW give T; SD and G
                    ' give GENERAL. Option Compare Text makes these tests ignore case. An unknown
                    ' code leaves Type at 0, so no Select Case below matches and every dimension
                    ' stays 0, but the Singles are still read to keep the stream aligned.
                    If stype = "I " Then
                        .Type = LibSection.SectionType.I
                    ElseIf stype = "W " Then
                        .Type = LibSection.SectionType.I
                    ElseIf stype = "C " Then
                        .Type = LibSection.SectionType.CHANNEL
                    ElseIf stype = "P " Then
                        .Type = LibSection.SectionType.PIPE
                    ElseIf stype = "T " Then
                        .Type = LibSection.SectionType.T
                    ElseIf stype = "L " Then
                        .Type = LibSection.SectionType.ANGLE
                    ElseIf stype = "B " Then
                        .Type = LibSection.SectionType.BOX
                    ElseIf stype = "2L" Then
                        .Type = LibSection.SectionType.DBLANGLE
                    ElseIf stype = "2C" Then
                        .Type = LibSection.SectionType.DBCHANNEL
                    ElseIf stype = "R " Then
                        .Type = LibSection.SectionType.RECTANGULAR
                    ElseIf stype = "CR" Then
                        .Type = LibSection.SectionType.CIRCLE
                    ElseIf stype = "TW" Then
                        .Type = LibSection.SectionType.T
                    ElseIf stype = "WW" Then
                        .Type = LibSection.SectionType.I
                    ElseIf stype = "SD" Then
                        .Type = LibSection.SectionType.GENERAL
                    ElseIf stype = "G " Then
                        .Type = LibSection.SectionType.GENERAL
                    End If
                    ' The next five Singles are dimensions whose meaning depends on Type: depth
                    ' (D, OD or HT), width (BF or B), flange thickness, wall thickness (TW, T or
                    ' TDES) and KDES. Each is read even when the Type has no field for it, so the
                    ' next record still starts at the right place.
                    [single] = sr.ReadSingle
                    Select Case .Type
                        Case LibSection.SectionType.I, _
                             LibSection.SectionType.CHANNEL, _
                             LibSection.SectionType.T, _
                             LibSection.SectionType.ANGLE, _
                             LibSection.SectionType.DBLANGLE, _
                             LibSection.SectionType.DBCHANNEL
                            .D = [single] / faktor
                        Case LibSection.SectionType.PIPE, _
                             LibSection.SectionType.CIRCLE
                            .OD = [single] / faktor
                        Case LibSection.SectionType.BOX, _
                             LibSection.SectionType.RECTANGULAR, _
                             LibSection.SectionType.GENERAL
                            .HT = [single] / faktor
                    End Select
                    [single] = sr.ReadSingle
                    Select Case .Type
                        Case LibSection.SectionType.I, _
                             LibSection.SectionType.CHANNEL, _
                             LibSection.SectionType.T, _
                             LibSection.SectionType.DBCHANNEL
                            .BF = [single] / faktor
                        Case LibSection.SectionType.ANGLE, _
                             LibSection.SectionType.DBLANGLE, _
                             LibSection.SectionType.BOX, _
                             LibSection.SectionType.RECTANGULAR, _
                             LibSection.SectionType.GENERAL
                            .B = [single] / faktor
                    End Select
                    [single] = sr.ReadSingle
                    Select Case .Type
                        Case LibSection.SectionType.I, _
                             LibSection.SectionType.CHANNEL, _
                             LibSection.SectionType.T, _
                             LibSection.SectionType.DBCHANNEL
                            .TF = [single] / faktor
                    End Select
                    [single] = sr.ReadSingle
                    Select Case .Type
                        Case LibSection.SectionType.I, _
                             LibSection.SectionType.CHANNEL, _
                             LibSection.SectionType.T, _
                              LibSection.SectionType.DBCHANNEL
                            .TW = [single] / faktor
                        Case LibSection.SectionType.ANGLE, _
                             LibSection.SectionType.DBLANGLE, _
                             LibSection.SectionType.PIPE
                            .T = [single] / faktor
                        Case LibSection.SectionType.BOX
                            .TDES = [single] / faktor
                    End Select
                    [single] = sr.ReadSingle
                    Select Case .Type
                        Case LibSection.SectionType.I, _
                             LibSection.SectionType.CHANNEL, _
                             LibSection.SectionType.T, _
                             LibSection.SectionType.ANGLE, _
                             LibSection.SectionType.DBLANGLE, _
                              LibSection.SectionType.DBCHANNEL
                            .KDES = [single] / faktor
                    End Select
                    ' R is derived from the already scaled values: for an angle R = KDES - T, for
                    ' I, channel and T sections R = KDES - TF. Example: KDES 0.03 and TF 0.018
                    ' give R = 0.012. Double angles and double channels get a KDES but R stays 0.
                    If .KDES = 0 Then
                        .R = 0
                    Else
                        If .Type = LibSection.SectionType.ANGLE Then
                            .R = .KDES - .T
                        ElseIf .Type = LibSection.SectionType.CHANNEL Or .Type = LibSection.SectionType.I Or .Type = LibSection.SectionType.T Then
                            .R = .KDES - .TF
                        End If
                    End If
                    ' These eight properties are stored as read, without dividing by faktor, in
                    ' the file's order A, J, IX, IY, ASY, ASX, ZX, ZY; reordering the reads would
                    ' assign values to the wrong properties.
                    [single] = sr.ReadSingle
                    .A = [single]
                    [single] = sr.ReadSingle
                    .J = [single]
                    [single] = sr.ReadSingle
                    .IX = [single]
                    [single] = sr.ReadSingle
                    .IY = [single]
                    [single] = sr.ReadSingle
                    .ASY = [single]
                    [single] = sr.ReadSingle
                    .ASX = [single]
                    [single] = sr.ReadSingle
                    .ZX = [single]
                    [single] = sr.ReadSingle
                    .ZY = [single]
                    [single] = sr.ReadSingle
                    ' X and Y are lengths, so they are scaled like the dimensions.
                    .X = [single] / faktor
                    [single] = sr.ReadSingle
                    .Y = [single] / faktor
                    ' This Single is discarded and the one after it is DIS; the three reads after
                    ' DIS are also discarded and complete the 20-Single record.
                    [single] = sr.ReadSingle
                    [single] = sr.ReadSingle
                    .DIS = [single] / faktor
                    [single] = sr.ReadSingle
                    [single] = sr.ReadSingle
                    [single] = sr.ReadSingle

                    ' Set here because every length above has been divided by faktor.
                    .units = CommonClasses.UnitsEnums.Length.m
                    ' A label ending in * is dropped only after its whole record has been read, so
                    ' skipping it does not disturb the stream position.
                    If Not .LABEL.EndsWith("*") And Not .LABEL.EndsWith("*") Then
                        ' Example: X/.5 becomes X/0.5. TUBO-D is replaced before TUBO, since the
                        ' other order would turn TUBO-D into RHS-D. Contains and Replace match
                        ' case exactly, unlike the = tests above.
                        If .LABEL.Contains("/.") Then .LABEL = .LABEL.Replace("/.", "/0.")
                        If .LABEL.Contains("TUBO-D") Then .LABEL = .LABEL.Replace("TUBO-D", "CHS")
                        If .LABEL.Contains("TUBO") Then .LABEL = .LABEL.Replace("TUBO", "RHS")
                        Sections.Add(sectie)
                    End If
                End With
            Next
        Catch ex As FileNotFoundException
            ' Only a missing file is handled here: the list is emptied, including sections from
            ' earlier loads, and Load returns normally; other errors reach the caller.
            Sections.Clear()
        Finally
            ' Runs on success and after any exception, so the file is released even when a header
            ' check throws.
            If Not sr Is Nothing Then sr.Close()
        End Try
    End Sub

End Class
