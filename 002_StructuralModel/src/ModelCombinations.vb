' Holds the model's list of load combinations. Clone and DeepEquals work through each
' combination's own Clone and DeepEquals.
Imports GeneralTools
''' <summary>
''' Class containing load and mass combinations
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class ModelCombinations
    Inherits NotifyPropertyChangedClass

    Implements IDeepEquals(Of ModelCombinations)

    Public LoadCombinations As List(Of LoadCombination)

    Public Function DeepEquals(ByVal v As ModelCombinations) As Boolean Implements IDeepEquals(Of ModelCombinations).DeepEquals
        Dim y = v
        If Not Tools.CompareLists(y.LoadCombinations, Me.LoadCombinations) Then Return False
        Return True
    End Function

    Sub New()
        LoadCombinations = New List(Of LoadCombination)
    End Sub


    ''' <summary>
    ''' Each combination is cloned one by one, so the new list holds separate combination objects.
    ''' Their entries still refer to the shared analysis cases.
    ''' </summary>
    Public Function Clone() As ModelCombinations
        Dim res As New ModelCombinations
        For Each lc In LoadCombinations
            res.LoadCombinations.Add(lc.Clone)
        Next
        Return res
    End Function
End Class
