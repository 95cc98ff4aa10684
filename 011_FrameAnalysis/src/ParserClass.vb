' Parses numbers written with a '.' decimal separator on any culture, returning 0 for text it
' cannot parse.
Option Strict On
Public Class ParserClass

    Private ni As Globalization.NumberFormatInfo = Nothing

    'public methods
    Public Sub New()
        Dim myCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InstalledUICulture
        ni = CType(myCI.NumberFormat.Clone(), System.Globalization.NumberFormatInfo)
        ni.NumberDecimalSeparator = "."
        ni.NumberGroupSeparator = ""
        ni.NumberNegativePattern = 1
    End Sub

    Public Function toDbl(ByVal myNumber As String) As Double
        Dim ret As Double = 0
        Try
            ' For example, '2.1E+11' parses the same on any locale; a parse error leaves ret at 0.
            ret = Double.Parse(myNumber, ni)
        Catch 'ignore the exception
        End Try
        Return ret
    End Function

End Class
