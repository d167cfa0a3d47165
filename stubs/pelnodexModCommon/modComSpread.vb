' Stand-in for the EMR's common spread library pelnodexModComSpread.modComSpread (the maker's,
' not served): sorting, searching and cursors of the spread sheets, only what this part calls.
Imports FarPoint.Win.Spread

Namespace pelnodexModComSpread
    Public Module modComSpread
        Private ReadOnly ascendingSorts As New Dictionary(Of Tuple(Of SheetView, Integer), Boolean)

        ''' <summary>Gives every spread on the form the normal arrow cursor.</summary>
        Public Sub SpreadSetCursor(form As Control)
            For Each child As Control In form.Controls
                If TypeOf child Is FpSpread Then DirectCast(child, FpSpread).SetCursor(CursorType.Normal, Cursors.Default)
                SpreadSetCursor(child)
            Next
        End Sub

        ''' <summary>Sorts the active sheet by the clicked column; a second click on it reverses.</summary>
        Public Sub SpreadSort(spread As FpSpread, e As CellClickEventArgs)
            Dim key = Tuple.Create(spread.ActiveSheet, e.Column)
            Dim ascending As Boolean = Not (ascendingSorts.ContainsKey(key) AndAlso ascendingSorts(key))
            ascendingSorts(key) = ascending
            spread.ActiveSheet.SortRows(e.Column, ascending, True)
        End Sub

        ''' <summary>Asks for a text and moves to the first row from startRow whose cell in column holds it.</summary>
        Public Sub SprSearchShow(spread As FpSpread, sheetIndex As Integer, column As Integer, startRow As Integer)
            Dim sheet As SheetView = spread.Sheets(sheetIndex)
            Dim text As String = InputBox(sheet.ColumnHeader.Cells.Get(0, column).Value & " 검색", "검색")
            If text = "" Then Exit Sub
            For row As Integer = startRow To sheet.RowCount - 1
                If InStr(sheet.Cells(row, column).Text, text, CompareMethod.Text) > 0 Then
                    sheet.SetActiveCell(row, column)
                    Exit Sub
                End If
            Next
        End Sub
    End Module
End Namespace
