Imports System.IO.File

Imports System.Math

Public Class Number

#Region "Convert To String"

    ''' <summary>
    ''' Converts a real number.
    ''' </summary>
    ''' <param name="value">Value to convert to a string.</param>
    ''' <param name="SignificantNumbers">Number of Significant Numbers.</param>
    ''' <returns>The value as a formatted string conaining at most 
    ''' <paramref name="SignificantNumbers"/> decimals and in scientific format 
    ''' if the number has more than <paramref name="SignificantNumbers"/> + 1 
    ''' zeros in the integer part or <paramref name="SignificantNumbers"/> + 1 
    ''' or more zeros in the fractional part.</returns>
    ''' <remarks>Zeros at the end of the fractional part and not significant 
    ''' on the left padding of the value are removed.</remarks>
    Public Shared Function ConvertToString(ByVal value As Double, _
    ByVal SignificantNumbers As Integer) As String

        Dim s As String
        Dim formattingString As String

        s = value.ToString() ' initialization of the final string
        formattingString = "0."
        ' Gives one digit before the separator and SignificantNumbers - 1 after it.
        For i = 1 To SignificantNumbers - 1
            formattingString = formattingString & "0"
        Next

        ' With 5 digits this means at least 1000000 or at most 0.000001. Zero also lands here, and
        ' TrimZeros reduces "0.0000E0000" to "0".
        If Abs(value) >= Pow(10, SignificantNumbers + 1) _
        Or Abs(value) <= Pow(10, -SignificantNumbers - 1) Then
            s = value.ToString(formattingString & "E0000")
            s = TrimZeros(s)
        Else
            ' Formatting in scientific notation and parsing back rounds the value to
            ' SignificantNumbers significant digits. For example, 123456 with 5 gives
            ' "1.2346E0005" and then 123460.
            s = Double.Parse(value.ToString(formattingString & "E0000"))
            ' A plain result longer than one digit, a separator and the significant digits (plus
            ' one for a minus sign) falls back to trimmed scientific notation.
            If s(0) <> "-" And s.Length > 3 + SignificantNumbers _
            Or s(0) = "-" And s.Length > 4 + SignificantNumbers Then
                s = TrimZeros(value.ToString(formattingString & "E0000"))
            End If
        End If

        Return s

    End Function

    ''' <summary>
    ''' Converts a real number.
    ''' </summary>
    ''' <param name="value">Value to convert to a string.</param>
    ''' <returns>The value as a formatted string conaining at most 
    ''' Five decimals and in scientific format if the number has more than 6 
    ''' zeros in the integer part or 6 or more zeros in the fractional part.
    ''' </returns>
    ''' <remarks>Zeros at the end of the fractional part and not significant 
    ''' on the left padding of the value are removed.</remarks>
    Public Shared Function ConvertToString(ByVal value As Double) As String

        Return ConvertToString(value, 5)

    End Function

    ''' <summary>
    ''' Converts to a string a real number.
    ''' </summary>
    ''' <param name="value">Value to convert to a string.</param>
    ''' <param name="decimals">Number of desired decimals.</param>
    ''' <returns>A string with <paramref name="decimals"/> decimals.</returns>
    ''' <remarks>If <paramref name="value"/> has more than <paramref name="decimals"/> 
    ''' decimals the last decimals are truncated and the last remaining 
    ''' decimal is rounded with the following discarded decimal. For example: 
    ''' if 0.125 is converted with 2 decimals the result is "0.13".</remarks>
    Public Shared Function ConvertToStringFixedDecimals(ByVal value As Double, _
    ByVal decimals As Integer) As String

        Return String.Format("{0:f" + decimals.ToString() + "}", value)

    End Function

#End Region

    ''' <summary>
    ''' Removes the not significant zeros on the integer and decimal part of a number.
    ''' </summary>
    ''' <param name="formatted">The number to be trimed.</param>
    ''' <returns>A trimed number.</returns>
    Private Shared Function TrimZeros(ByVal formatted As String)

        Dim decSepIndex, ePosition, position, nth As Integer
        Dim lst_position As List(Of Integer)
        Dim flag As Boolean

        ' The format call and this lookup both use the current culture, so the separator found
        ' here matches the one written.
        decSepIndex = formatted.IndexOf(Globalization. _
            NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
        ePosition = formatted.IndexOf("E")
        lst_position = New List(Of Integer)
        flag = False
        ' Collects trailing zeros of the mantissa, only when its last digit is zero, and stops at
        ' the first other character.
        For i = ePosition - 1 To decSepIndex Step -1
            If i = ePosition - 1 And formatted(i) = "0" And Not flag Then
                flag = True
                lst_position.Add(i)
            ElseIf formatted(i) = "0" And flag Then
                lst_position.Add(i)
            Else
                flag = False
                Exit For
            End If
        Next

        lst_position.Sort()
        nth = 0

        For Each position In lst_position

            ' Each earlier removal shifts later characters one place left, so the sorted index is
            ' reduced by the count already removed.
            formatted = formatted.Remove(position - nth, 1)
            nth += 1

        Next

        ePosition = formatted.IndexOf("E")
        ' When every fractional digit was removed, the separator sits right before "E" and is
        ' dropped too, so "1.E0006" becomes "1E0006".
        If ePosition - decSepIndex = 1 Then
            formatted = formatted.Remove(decSepIndex, 1)
        End If

        ePosition = formatted.IndexOf("E")
        ' A negative exponent has "-" after "E"; skip it so its leading zeros are removed as well.
        If formatted(ePosition + 1) = "-" Then
            ePosition += 1
        End If

        lst_position = New List(Of Integer)
        flag = False
        For i = ePosition + 1 To formatted.Length - 1
            If i = ePosition + 1 And formatted(i) = "0" And Not flag Then
                flag = True
                lst_position.Add(i)
            ElseIf formatted(i) = "0" And flag Then
                lst_position.Add(i)
            Else
                flag = False
                Exit For
            End If
        Next

        lst_position.Sort()
        nth = 0

        For Each position In lst_position

            formatted = formatted.Remove(position - nth, 1)
            nth += 1

        Next

        ' An all-zero exponent leaves a bare "E" at the end.
        If formatted(formatted.Length - 1) = "E" Then
            formatted = formatted.Remove(formatted.Length - 1, 1)
        End If

        Return formatted

    End Function

End Class
