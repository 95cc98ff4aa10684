<Serializable()> Public Class DataGridTools

    ''' <summary> Checks for duplicates in the data grid view names column. 
    ''' </summary>
    ''' <param name="NameColumnIndex">Column index of the name of <see cref="Windows.Forms.DataGridView"/> records.
    ''' </param>
    ''' <param name="control"> The <see cref="Windows.Forms.DataGridView"/> control to be checked.</param>
    ''' <param name="Names">List of names in <paramref name="control"/>.</param>
    ''' <param name="loadCases"> True if the name relies on loadcases.</param>
    Public Shared Function CheckForSameNames(ByVal NameColumnIndex As Integer,
                                             ByVal control As Windows.Forms.DataGridView,
                                             ByVal Names As List(Of String),
                                             Optional ByVal loadCases As Boolean = True) As Boolean
        ' Clears every row's error first so marks from an earlier check do not linger. Assumes the
        ' grid has at least Names.Count rows, in the same order as Names.
        Dim counter As Integer = 0
        Dim helplist As New List(Of String)
        For Each name As String In Names
            helplist.Add(name)
            control(NameColumnIndex, counter).ErrorText = ""
            counter += 1
        Next
        Dim proceed As Boolean = True

        counter = 0
        For Each m As String In helplist
            Dim lc As String = m
            If lc = "" Then
                If loadCases Then
                    control(NameColumnIndex, counter).ErrorText = "Load case name cannot be empty"
                Else
                    control(NameColumnIndex, counter).ErrorText = "Rebar name cannot be empty"
                End If
                proceed = False
            Else
                ' FindIndex returns the first row holding this name, so j differs from counter
                ' only for a later repeat, and both rows get marked. Example: names A, B, A mark
                ' rows 0 and 2 and return False.
                Dim j As Integer = helplist.FindIndex(Function(_lc) _lc = lc)
                If j <> counter Then
                    If loadCases Then
                        control(NameColumnIndex, counter).ErrorText = _
                        "Multiple load cases under the same name are not allowed"
                        control(NameColumnIndex, j).ErrorText = _
                        "Multiple load cases under the same name are not allowed"
                    Else
                        control(NameColumnIndex, counter).ErrorText = _
                        "Multiple rebars under the same name are not allowed"
                        control(NameColumnIndex, j).ErrorText = _
                        "Multiple rebars under the same name are not allowed"
                    End If
                    proceed = False
                End If
            End If
            counter += 1
        Next

        ' False once any name is empty or any non-empty name repeats.
        Return proceed
    End Function

End Class
