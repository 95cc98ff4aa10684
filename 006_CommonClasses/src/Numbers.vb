#Region "Imports"

Imports System.Collections.Generic


Imports System.Math

#End Region 'Imports

#Region "CommonClasses"

#Region "Number"
Public Class Number
#Region "ConvertToString"

''' <summary>
''' Returns a string with at most SignificantNumbers significant numbers
''' </summary>
Public Overloads Shared Function ConvertToString(ByVal value As Double, ByVal SignificantNumbers As Integer) As String
    Dim format As String    'with many significant numbers
    Dim i As Integer

    ConvertToString = value.ToString

    format = "0."
    ' One digit before the separator plus SignificantNumbers-1 after it, so 5 gives "0.0000".
    For i = 1 To SignificantNumbers - 1
        format = format & "0"
    Next
    ' Values at or beyond 10^(SignificantNumbers+1), or at or below 10^-(SignificantNumbers+1), go
    ' exponential; with 5 digits that means at least 1E6 or at most 1E-6.
    If Math.Abs(value) >= Math.Pow(10, SignificantNumbers + 1) Or Math.Abs(value) <= Math.Pow(10, -SignificantNumbers - 1) Then
        'go to exponential format to avoid more than significant numbers in non exponential format
        ConvertToString = value.ToString(format & "E0000")
        ConvertToString = CStr(TrimZeros(ConvertToString))
    Else
        'value might not be distinguishable from zero when presented in non exponential format
        ConvertToString = CStr(Double.Parse(value.ToString(format & "E0000")))
        ' A plain result longer than the digits plus separator and two more characters (one more
        ' when negative) falls back to the trimmed exponential form.
        If (Not ConvertToString.Chars(0) = "-") And ConvertToString.Length > 3 + SignificantNumbers Or ConvertToString.Chars(0) = "-" And ConvertToString.Length > 4 + SignificantNumbers Then
            ConvertToString = CStr(TrimZeros(value.ToString(format & "E0000")))
        End If
    End If

    ' Drops a separator left dangling at the end, e.g. "12." becomes "12".
    If ConvertToString.EndsWith(System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator) Then

        ConvertToString = ConvertToString.Remove(ConvertToString.Length - 1, 1)

    End If

End Function

''' <summary>
''' Returns a string with at most 5 significant numbers
''' </summary>
Public Overloads Shared Function ConvertToString(ByVal value As Double) As String

    ConvertToString = ConvertToString(value, 5)

End Function

Public Shared Function ConvertToStringFixedDecimals(ByVal value As Double, ByVal decimals As Integer) As String

    Dim S As String

    ' For decimals = 2 this builds "{0:f2}".
    S = "{0:f" & decimals.ToString & "}"
    ConvertToStringFixedDecimals = String.Format(S, value)

End Function

Public Shared Function TrimZeros(ByVal formatted As String)
    'deletes the zeros that have less significance than the rightmost decimal

    Dim DecimalSeparatorLocation As Integer
    Dim ExponentMarkerLocation As Integer

    Dim LastSignificantZeroLocations As System.Collections.Generic.List(Of Integer)
    Dim i As Integer    'to loop from right to left in the formatted number
    Dim j As Integer    'to record number of zeros deleted so far
    Dim key As Integer   'The elements of the list

    'find the decimal separator
    DecimalSeparatorLocation = formatted.IndexOf(Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
    'find the exponent marker (the first E in the string!)
    ExponentMarkerLocation = formatted.IndexOf("E")

    LastSignificantZeroLocations = New System.Collections.Generic.List(Of Integer)
    i = 0
    LastSignificantZeroLocations.Clear()

    'Find location of last significant zeros and record them in the list
    If DecimalSeparatorLocation > -1 Then 'number has a decimal part
        If ExponentMarkerLocation = -1 Then 'exponent marker was not found
            ' Only the run of zeros at the end of the decimal part is collected; the first other
            ' digit stops the scan.
            For i = formatted.Length - 1 To DecimalSeparatorLocation + 1 Step -1
                If Not formatted(i) = "0" Then
                    Exit For
                Else
                    LastSignificantZeroLocations.Add(i)
                End If
            Next i
        Else 'exponent marker was found
            For i = ExponentMarkerLocation - 1 To DecimalSeparatorLocation + 1 Step -1
                If Not formatted(i) = "0" Then
                    Exit For
                Else
                    LastSignificantZeroLocations.Add(i)
                End If
            Next i
        End If
    End If

    'Delete the insignificant zeros
    LastSignificantZeroLocations.Sort()  'The deletion should be done from right to left
    j = 0
    ' The list is ascending, so each earlier removal shifts later positions left; j compensates,
    ' e.g. zeros at 5 and 6 are both removed at index 5.
    For Each key In LastSignificantZeroLocations
        formatted = formatted.Remove(key - j, 1)
        j += 1
    Next

    ' Find exponent and decimal delimiter marker positions again
    DecimalSeparatorLocation = formatted.IndexOf(Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
    ExponentMarkerLocation = formatted.IndexOf("E")

    If ExponentMarkerLocation > -1 Then 'exponent marker is present
        ' A separator left bare before the exponent is dropped, so "1.E0003" becomes "1E0003".
        If ExponentMarkerLocation = DecimalSeparatorLocation + 1 Then ' decimal separator immediately left of the exponent marker
            'remove decimal separator
            formatted = formatted.Remove(DecimalSeparatorLocation, 1)
        End If
    Else    'number has no exponent
        If DecimalSeparatorLocation = formatted.Length - 1 Then    'decimal separator at end of number
            ' remove decimal separator
            formatted = formatted.Remove(DecimalSeparatorLocation, 1)
        End If
    End If

    Return formatted

End Function


#End Region 'ConvertToString


End Class

Public Class Number_Formatter
    Implements IFormatProvider, ICustomFormatter

    Public Function GetFormat(ByVal formatType As Type) As Object Implements System.IFormatProvider.GetFormat
        ' String.Format only calls Format when this instance is returned for ICustomFormatter.
        If formatType Is GetType(ICustomFormatter) Then
            Return Me
        Else
            Return Nothing
        End If
    End Function

    Public Function Format(ByVal fmt As String, ByVal arg As Object, ByVal formatProvider As System.IFormatProvider) As String Implements System.ICustomFormatter.Format
        If arg Is Nothing Then Return String.Empty
        If Not IsNumeric(arg) Then
            If TypeOf arg Is IFormattable Then Return CType(arg, IFormattable).ToString(fmt, System.Globalization.CultureInfo.CurrentCulture)
            Return arg.ToString()
        End If
        ' The format string is ignored; every numeric argument gets 5 significant digits.
        Return Number.ConvertToString(CType(arg, Double))
    End Function
End Class
#End Region
#End Region 'CommonClasses
