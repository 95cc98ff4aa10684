''' <summary>
''' Helpers shared by every part: list comparison for DeepEquals, default names and dialog layout.
''' </summary>
Public Module Tools

    ''' <summary>True when both lists hold the same number of items and each pair DeepEquals, in order.</summary>
    Public Function CompareLists(Of T As IDeepEquals(Of T))(a As IList(Of T), b As IList(Of T)) As Boolean
        If a Is Nothing OrElse b Is Nothing Then Return a Is b
        If a.Count <> b.Count Then Return False
        For i = 0 To a.Count - 1
            If a(i) Is Nothing OrElse b(i) Is Nothing Then
                If a(i) IsNot Nothing OrElse b(i) IsNot Nothing Then Return False
            ElseIf Not a(i).DeepEquals(b(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>As CompareLists, with each pair compared by Equals.</summary>
    Public Function CompareListsWithStandardEquals(Of T)(a As IList(Of T), b As IList(Of T)) As Boolean
        If a Is Nothing OrElse b Is Nothing Then Return a Is b
        If a.Count <> b.Count Then Return False
        For i = 0 To a.Count - 1
            If Not Object.Equals(a(i), b(i)) Then Return False
        Next
        Return True
    End Function

    Public Function CompareLists_ofDouble(a As IList(Of Double), b As IList(Of Double)) As Boolean
        Return CompareListsWithStandardEquals(a, b)
    End Function

    ''' <summary>The base name followed by the first number from 1 up that gives a name not in the list.</summary>
    Public Function FindNextAvailableName(names As List(Of String), baseName As String) As String
        Dim i = 1
        While names.Contains(baseName & i)
            i += 1
        End While
        Return baseName & i
    End Function

    ''' <summary>Places the two buttons side by side, centred across the container.</summary>
    Public Sub CenterButtonsOnControl(container As Control, button1 As Button, button2 As Button)
        Dim gap = 6
        Dim left = (container.ClientSize.Width - button1.Width - gap - button2.Width) \ 2
        button1.Left = left
        button2.Left = left + button1.Width + gap
    End Sub

    ''' <summary>Selects and shows the row whose first cell holds the text.</summary>
    Public Sub SelectDGVRowWithSpecifiedTextAtFirstColumn(dgv As DataGridView, text As String)
        For Each row As DataGridViewRow In dgv.Rows
            If row.Cells.Count > 0 AndAlso CStr(row.Cells(0).Value) = text Then
                dgv.ClearSelection()
                row.Selected = True
                dgv.FirstDisplayedScrollingRowIndex = row.Index
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Cuts the digits typed beyond the given decimal places and leaves the caret at the end; a
    ''' text within them stays as it is typed.
    ''' </summary>
    Public Sub ValidateTextBoxDecimalPlaces(textBox As TextBox, decimals As Integer)
        Dim point = textBox.Text.IndexOf(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        If point < 0 OrElse textBox.Text.Length - point - 1 <= decimals Then Exit Sub
        textBox.Text = textBox.Text.Substring(0, point + If(decimals > 0, decimals + 1, 0))
        textBox.SelectionStart = textBox.Text.Length
    End Sub
End Module
