' Models a weighted combination of analysis cases and other combinations. Each LoadComboCase
' points to either an AnalysisCase or a nested LoadCombination and carries a factor. The
' combination type decides how entries are joined: summed, absolute, envelope or SRSS. Details
' renders that formula as text. CreateFrame3D_LoadCombination rebuilds the whole tree recursively
' as Frame3D objects for analysis. Clone copies the entry list, but the copies still refer to the
' same case and combination objects.
Imports GeneralTools
''' <summary>
''' Load combination class.
''' Shows for each load case how much weight it has (multiplication factor in Cases list).
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class LoadCombination
    Inherits NotifyPropertyChangedClass

    Implements IDeepEquals(Of LoadCombination)

    Public Cases As List(Of LoadComboCase)
    Public Type As LoadCombinationType
    Public Name As String

    ''' <summary>
    ''' Each entry is written as its factor with two fixed decimals in parentheses, followed by its
    ''' name. For Add, a "+" is inserted only before a later entry whose factor is above zero, so
    ''' zero or negative factors follow with no separator. The other types use ";" inside a prefixed
    ''' brace block. An unmatched Type gives an empty string.
    ''' </summary>
    Public ReadOnly Property Details As String
        Get
            Dim res = ""
            Select Case Type
                Case LoadCombinationType.Add
                    Dim i = 1
                    For Each e In Cases
                        Dim x = ""
                        If i > 1 And e.factor > 0 Then x = "+"
                        res += x + "(" + CommonClasses.Number.ConvertToStringFixedDecimals(e.factor, 2) + ")" + e.Name
                        i += 1
                    Next
                Case LoadCombinationType.Absolute
                    Dim i = 1
                    res = "ABS{"
                    For Each e In Cases
                        Dim x = ""
                        If i > 1 Then x = ";"
                        res += x + "(" + CommonClasses.Number.ConvertToStringFixedDecimals(e.factor, 2) + ")" + e.Name
                        i += 1
                    Next
                    res += "}"
                Case LoadCombinationType.Envelope
                    Dim i = 1
                    res = "ENV{"
                    For Each e In Cases
                        Dim x = ""
                        If i > 1 Then x = ";"
                        res += x + "(" + CommonClasses.Number.ConvertToStringFixedDecimals(e.factor, 2) + ")" + e.Name
                        i += 1
                    Next
                    res += "}"
                Case LoadCombinationType.SRSS
                    Dim i = 1
                    res = "SRSS{"
                    For Each e In Cases
                        Dim x = ""
                        If i > 1 Then x = ";"
                        res += x + "(" + CommonClasses.Number.ConvertToStringFixedDecimals(e.factor, 2) + ")" + e.Name
                        i += 1
                    Next
                    res += "}"
            End Select
            Return res
        End Get
    End Property

    ''' <summary>
    ''' Name, Type and the entry lists must all match, and the lists are compared through
    ''' Tools.CompareLists.
    ''' </summary>
    Public Function DeepEquals(ByVal v As LoadCombination) As Boolean Implements IDeepEquals(Of LoadCombination).DeepEquals
        Dim y = v
        If y.Name <> Name Then Return False
        If y.Type <> Type Then Return False
        If Not Tools.CompareLists(y.Cases, Cases) Then Return False
        Return True
    End Function

    Public Enum LoadCombinationType
        Add
        Absolute
        Envelope
        SRSS
    End Enum

    ''' <summary>
    ''' Cases always starts as an empty list, so Details, Clone and conversion can iterate it
    ''' without a null check.
    ''' </summary>
    Sub New()
        Cases = New List(Of LoadComboCase)
    End Sub

    ''' <summary>
    ''' If Type matched none of the four cases, t would keep the enum's default value.
    ''' </summary>
    Public Function CreateFrame3D_LoadCombination() As Frame3D.LoadCombination
        Dim t As Frame3D.ComboType
        Select Case Me.Type
            Case LoadCombinationType.Absolute
                t = Frame3D.ComboType.Absolute
            Case LoadCombinationType.Add
                t = Frame3D.ComboType.Add
            Case LoadCombinationType.Envelope
                t = Frame3D.ComboType.Envelope
            Case LoadCombinationType.SRSS
                t = Frame3D.ComboType.SRSS
        End Select
        Dim res As New Frame3D.LoadCombination(Name, t)
        For Each c In Cases
            ' Analysis entries carry the case's maxStep across. Nested combinations are converted
            ' by calling this method again, so each level becomes its own Frame3D combination. An
            ' entry of either type needs its matching lcase or lcombo field set.
            If c.Type = LoadComboCase.LoadComboCaseType.AnalysisCase Then
                Dim lc As New Frame3D.LoadCaseWithFactor(c.Name, c.factor)
                lc.maxStep = c.lcase.maxStep
                res.Items.Add(lc)
            ElseIf c.Type = LoadComboCase.LoadComboCaseType.LoadComco Then
                Dim lc As New Frame3D.LoadCombinationWithFactor(c.lcombo.CreateFrame3D_LoadCombination(), c.factor)
                res.Items.Add(lc)
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' The list and its entries are new, but each entry's lcase or lcombo still refers to the
    ''' original object.
    ''' </summary>
    Public Function Clone() As LoadCombination
        Dim res As New LoadCombination
        With res
            .Name = Name
            .Type = Type
            For Each c In Cases
                .Cases.Add(c.Clone)
            Next
        End With
        Return res
    End Function

End Class

''' <summary>
''' Load case or load combination included in a load combination and the factor.
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class LoadComboCase
    Implements IDeepEquals(Of LoadComboCase)

    ''' <summary>
    ''' By default a new entry is an analysis-case entry with factor 1.0.
    ''' </summary>
    Public Type As LoadComboCaseType = LoadComboCaseType.AnalysisCase
    Public lcase As AnalysisCase
    Public lcombo As LoadCombination
    Public factor As Double = 1.0

    ''' <summary>
    ''' The name is read from lcase when Type is AnalysisCase and from lcombo otherwise, so the
    ''' field matching Type must be set.
    ''' </summary>
    Public ReadOnly Property Name As String
        Get
            If Type = LoadComboCaseType.AnalysisCase Then
                Return lcase.Name
            Else
                Return lcombo.Name
            End If
        End Get
    End Property


    Public ReadOnly Property Type_string As String
        Get
            If Type = LoadComboCaseType.AnalysisCase Then
                Return lcase.Type_string
            Else
                Return "Load combo"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Factors count as equal when they differ by less than 1e-10; for example, 1.0 and
    ''' 1.00000000005 match. The referenced case or combination is compared deeply through its own
    ''' DeepEquals.
    ''' </summary>
    Public Function DeepEquals(ByVal v As LoadComboCase) As Boolean Implements IDeepEquals(Of LoadComboCase).DeepEquals
        Dim tolerance As Double = 1.0E-10
        If v.Type <> Type Then Return False
        If v.Type = LoadComboCaseType.AnalysisCase Then
            If Not v.lcase.DeepEquals(lcase) Then Return False
            If Math.Abs(v.factor - factor) >= tolerance Then Return False
        Else
            If Not v.lcombo.DeepEquals(lcombo) Then Return False
            If Math.Abs(v.factor - factor) >= tolerance Then Return False
        End If
        Return True
    End Function

    Public Function Clone() As LoadComboCase
        Dim res As New LoadComboCase
        res.factor = factor
        ' Only references are copied, and the If checks just skip Nothing, which is already the
        ' default.
        If lcase IsNot Nothing Then res.lcase = lcase
        If lcombo IsNot Nothing Then res.lcombo = lcombo
        res.Type = Type
        Return res
    End Function

    Public Enum LoadComboCaseType
        AnalysisCase
        LoadComco
    End Enum
End Class
