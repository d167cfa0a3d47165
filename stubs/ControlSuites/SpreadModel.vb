' Stand-in for FarPoint.Win.Spread's sheet model (commercial spreadsheet control, not served):
' SheetView with its cells, rows, columns, headers, DataTable binding, row sort and active cell,
' plus the enums and style bags the designers set. Styles, skins and visual styles are kept as
' plain values; only cell colours, alternating row colours, selection colour, column widths,
' labels and row heights are used when the grid is drawn (see FpSpread.vb).

Namespace FarPoint.Win
    Public Enum VisualStyles
        [Auto]
        [On]
        [Off]
    End Enum
End Namespace

Namespace FarPoint.Win.Spread.Model
    Public Enum ReferenceStyle
        A1
        R1C1
    End Enum

    Public Enum SelectionPolicy
        [Single]
        Range
        MultiRange
    End Enum

    Public Enum SelectionUnit
        Cell
        Row
        Column
    End Enum
End Namespace

Namespace FarPoint.Win.Spread

    Public Enum CellHorizontalAlignment
        General
        Left
        Center
        Right
    End Enum

    Public Enum CellVerticalAlignment
        General
        Top
        Center
        Bottom
    End Enum

    Public Enum GridLines
        None
        Horizontal
        Vertical
        Both
    End Enum

    Public Enum OperationMode
        Normal
        [ReadOnly]
        RowMode
        SingleSelect
        MultiSelect
        ExtendedSelect
    End Enum

    ''' <summary>Where FpSpread.ShowRow puts the row in the view.</summary>
    Public Enum VerticalPosition
        Top
        Center
        Bottom
        Nearest
    End Enum

    ''' <summary>Areas whose mouse cursor FpSpread.SetCursor sets.</summary>
    Public Enum CursorType
        Normal
        ColumnHeader
        RowHeader
        LockedCell
        ColumnResize
        RowResize
    End Enum

    ''' <summary>A style bag (DefaultStyle, header and corner styles). Only BackColor/ForeColor of DefaultStyle are drawn.</summary>
    Public Class CellStyle
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property HorizontalAlignment As CellHorizontalAlignment = CellHorizontalAlignment.General
        Public Property VerticalAlignment As CellVerticalAlignment = CellVerticalAlignment.General
        Public Property Locked As Boolean
        Public Property Parent As String = ""
        Public Property VisualStyles As FarPoint.Win.VisualStyles = FarPoint.Win.VisualStyles.Auto
    End Class

    ''' <summary>A named look for a sheet; the designer's arguments are kept but not applied.</summary>
    Public Class SheetSkin
        Public ReadOnly Property Name As String
        Public ReadOnly Property Settings As Object()
        Public Sub New(name As String, ParamArray settings As Object())
            Me.Name = name
            Me.Settings = settings
        End Sub
    End Class

    ''' <summary>A header row or column (or its Default); the column header row's Height is used.</summary>
    Public Class HeaderLine
        Public Property Height As Single
        Public Property Resizable As Boolean = True
        Public Property VisualStyles As FarPoint.Win.VisualStyles = FarPoint.Win.VisualStyles.Auto
    End Class

    Public Class HeaderLineCollection
        Private ReadOnly items As New Dictionary(Of Integer, HeaderLine)
        Public ReadOnly Property [Default] As New HeaderLine
        Public Function [Get](index As Integer) As HeaderLine
            Dim h As HeaderLine = Nothing
            If Not items.TryGetValue(index, h) Then
                h = New HeaderLine
                items(index) = h
            End If
            Return h
        End Function
        Friend Function Find(index As Integer) As HeaderLine
            Dim h As HeaderLine = Nothing
            items.TryGetValue(index, h)
            Return h
        End Function
    End Class

    ''' <summary>A header cell; column header cells of row 0 are the column labels.</summary>
    Public Class HeaderCell
        Private ReadOnly store As Dictionary(Of Long, Object)
        Private ReadOnly key As Long
        Private ReadOnly area As SheetHeader
        Friend Sub New(area As SheetHeader, store As Dictionary(Of Long, Object), row As Integer, column As Integer)
            Me.area = area
            Me.store = store
            key = CLng(row) * 100000L + column
        End Sub
        Public Property Value As Object
            Get
                Dim v As Object = Nothing
                store.TryGetValue(key, v)
                Return v
            End Get
            Set(v As Object)
                store(key) = v
                area.Changed()
            End Set
        End Property
        Public Property Text As String
            Get
                Return Convert.ToString(Value)
            End Get
            Set(v As String)
                Value = v
            End Set
        End Property
    End Class

    Public Class HeaderCellCollection
        Private ReadOnly area As SheetHeader
        Friend ReadOnly Store As New Dictionary(Of Long, Object)
        Friend Sub New(area As SheetHeader)
            Me.area = area
        End Sub
        Public Function [Get](row As Integer, column As Integer) As HeaderCell
            Return New HeaderCell(area, Store, row, column)
        End Function
    End Class

    ''' <summary>Column header, row header, column footer or filter bar area of a sheet.</summary>
    Public Class SheetHeader
        Private ReadOnly sheet As SheetView
        Friend Sub New(sheet As SheetView)
            Me.sheet = sheet
            Cells = New HeaderCellCollection(Me)
        End Sub
        Public ReadOnly Property Cells As HeaderCellCollection
        Public ReadOnly Property Rows As New HeaderLineCollection
        Public ReadOnly Property Columns As New HeaderLineCollection
        Public ReadOnly Property DefaultStyle As New CellStyle
        Friend Sub Changed()
            sheet.NotifyChanged(False)
        End Sub
    End Class

    Public Class AlternatingRow
        Public Property BackColor As Color = Color.Empty
    End Class

    Public Class AlternatingRowCollection
        Private ReadOnly items As New List(Of AlternatingRow)
        Public Function [Get](index As Integer) As AlternatingRow
            While items.Count <= index
                items.Add(New AlternatingRow)
            End While
            Return items(index)
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property
    End Class

    Friend Class CellData
        Public Value As Object
        Public ForeColor As Color = Color.Empty
    End Class

    ''' <summary>A data row of a sheet: its cells travel with it when rows are sorted.</summary>
    Public Class Row
        Public Const DefaultHeight As Single = 20.0F
        Friend ReadOnly Cells As New Dictionary(Of Integer, CellData)
        Friend ReadOnly Sheet As SheetView
        Private rowHeight As Single = DefaultHeight

        Friend Sub New(sheet As SheetView)
            Me.Sheet = sheet
        End Sub

        Public Property Height As Single
            Get
                Return rowHeight
            End Get
            Set(value As Single)
                rowHeight = Math.Max(1.0F, value)
                Sheet.NotifyChanged(True)
            End Set
        End Property

        ''' <summary>Height that shows every line of the row's cell texts (at least the default height).</summary>
        Public Function GetPreferredHeight() As Single
            Dim font As Font = If(Sheet.Owner IsNot Nothing, Sheet.Owner.Font, Control.DefaultFont)
            Dim best As Single = DefaultHeight
            For Each kv In Cells
                Dim text = Convert.ToString(kv.Value.Value)
                If text = "" Then Continue For
                Dim w = CInt(Math.Max(10.0F, Sheet.Columns.Get(kv.Key).Width))
                Dim sz = TextRenderer.MeasureText(text, font, New Size(w, 0), TextFormatFlags.WordBreak Or TextFormatFlags.NoPrefix)
                best = Math.Max(best, sz.Height + 4)
            Next
            Return best
        End Function

        Friend Function Data(column As Integer, create As Boolean) As CellData
            Dim d As CellData = Nothing
            If Not Cells.TryGetValue(column, d) AndAlso create Then
                d = New CellData
                Cells(column) = d
            End If
            Return d
        End Function
    End Class

    Public Class RowCollection
        Private ReadOnly sheet As SheetView
        Friend Sub New(sheet As SheetView)
            Me.sheet = sheet
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return sheet.RowList(index)
            End Get
        End Property
        Public Function [Get](index As Integer) As Row
            Return sheet.RowList(index)
        End Function
        Public ReadOnly Property Count As Integer
            Get
                Return sheet.RowList.Count
            End Get
        End Property
    End Class

    Public Class Column
        Public Const DefaultWidth As Single = 60.0F
        Private ReadOnly sheet As SheetView
        Private ReadOnly index As Integer
        Private colWidth As Single = DefaultWidth

        Friend Sub New(sheet As SheetView, index As Integer)
            Me.sheet = sheet
            Me.index = index
        End Sub

        ''' <summary>Header text (the column header cell of row 0).</summary>
        Public Property Label As String
            Get
                Return sheet.ColumnHeader.Cells.Get(0, index).Text
            End Get
            Set(value As String)
                sheet.ColumnHeader.Cells.Get(0, index).Value = value
            End Set
        End Property

        Public Property Width As Single
            Get
                Return colWidth
            End Get
            Set(value As Single)
                colWidth = Math.Max(0.0F, value)
                sheet.NotifyChanged(True)
            End Set
        End Property
    End Class

    Public Class ColumnCollection
        Private ReadOnly sheet As SheetView
        Private ReadOnly items As New Dictionary(Of Integer, Column)
        Friend Sub New(sheet As SheetView)
            Me.sheet = sheet
        End Sub
        Public Function [Get](index As Integer) As Column
            Dim c As Column = Nothing
            If Not items.TryGetValue(index, c) Then
                c = New Column(sheet, index)
                items(index) = c
            End If
            Return c
        End Function
        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return [Get](index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return sheet.ColumnCount
            End Get
        End Property
        Friend Sub Clear()
            items.Clear()
        End Sub
    End Class

    ''' <summary>
    ''' One cell, or a block of cells from Cells(row, column, row2, column2). Reading gives the
    ''' first cell's value; setting applies to every cell of the block. Cells outside the sheet
    ''' read as empty and ignore settings.
    ''' </summary>
    Public Class Cell
        Private ReadOnly sheet As SheetView
        Private ReadOnly r1, c1, r2, c2 As Integer

        Friend Sub New(sheet As SheetView, row As Integer, column As Integer, row2 As Integer, column2 As Integer)
            Me.sheet = sheet
            r1 = Math.Min(row, row2) : r2 = Math.Max(row, row2)
            c1 = Math.Min(column, column2) : c2 = Math.Max(column, column2)
        End Sub

        Private Function First() As CellData
            If r1 < 0 OrElse r1 >= sheet.RowList.Count OrElse c1 < 0 Then Return Nothing
            Return sheet.RowList(r1).Data(c1, False)
        End Function

        Private Sub SetAll(apply As Action(Of CellData))
            Dim last = Math.Min(r2, sheet.RowList.Count - 1)
            For r = Math.Max(0, r1) To last
                For c = Math.Max(0, c1) To c2
                    apply(sheet.RowList(r).Data(c, True))
                Next
            Next
            sheet.NotifyChanged(False)
        End Sub

        Public Property Value As Object
            Get
                Dim d = First()
                Return If(d Is Nothing, Nothing, d.Value)
            End Get
            Set(v As Object)
                If TypeOf v Is DBNull Then v = Nothing
                SetAll(Sub(d) d.Value = v)
            End Set
        End Property

        Public Property Text As String
            Get
                Return Convert.ToString(Value)
            End Get
            Set(v As String)
                SetAll(Sub(d) d.Value = v)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Dim d = First()
                Return If(d Is Nothing, Color.Empty, d.ForeColor)
            End Get
            Set(v As Color)
                SetAll(Sub(d) d.ForeColor = v)
            End Set
        End Property
    End Class

    Public Class CellCollection
        Private ReadOnly sheet As SheetView
        Friend Sub New(sheet As SheetView)
            Me.sheet = sheet
        End Sub
        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return New Cell(sheet, row, column, row, column)
            End Get
        End Property
        Default Public ReadOnly Property Item(row As Integer, column As Integer, row2 As Integer, column2 As Integer) As Cell
            Get
                Return New Cell(sheet, row, column, row2, column2)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A sheet of an FpSpread: a grid of cells with header labels, row heights and column widths.
    ''' </summary>
    Public Class SheetView
        Implements ISupportInitialize

        Friend ReadOnly RowList As New List(Of Row)
        Private colCount As Integer
        Private boundNames As String() = New String() {}
        Private source As Object
        Private activeRow As Integer
        Private activeCol As Integer
        Friend Owner As FpSpread
        Friend TopRow As Integer
        Friend LeftColumn As Integer
        Friend SortColumn As Integer = -1
        Friend SortAscending As Boolean

        Public Sub New()
            Cells = New CellCollection(Me)
            Rows = New RowCollection(Me)
            Reset()
        End Sub

        Public ReadOnly Property Cells As CellCollection
        Public ReadOnly Property Rows As RowCollection
        Public Property Columns As ColumnCollection
        Public Property ColumnHeader As SheetHeader
        Public Property RowHeader As SheetHeader
        Public Property ColumnFooter As SheetHeader
        Public Property FilterBar As SheetHeader
        Public Property AlternatingRows As AlternatingRowCollection
        Public Property DefaultStyle As CellStyle
        Public Property SheetCornerStyle As CellStyle
        Public Property ColumnFooterSheetCornerStyle As CellStyle
        Public Property FilterBarHeaderStyle As CellStyle
        Public Property ActiveSkin As SheetSkin
        Public Property SheetName As String = ""
        Public Property ReferenceStyle As Model.ReferenceStyle
        Public Property OperationMode As OperationMode
        Public Property SelectionPolicy As Model.SelectionPolicy
        Public Property SelectionUnit As Model.SelectionUnit
        Public Property SelectionBackColor As Color
        Public Property GridLineColor As Color

        ''' <summary>Puts the sheet back to an empty default state (no rows or columns, no labels).</summary>
        Public Sub Reset()
            RowList.Clear()
            colCount = 0
            boundNames = New String() {}
            source = Nothing
            activeRow = 0 : activeCol = 0
            TopRow = 0 : LeftColumn = 0
            SortColumn = -1
            Columns = New ColumnCollection(Me)
            ColumnHeader = New SheetHeader(Me)
            RowHeader = New SheetHeader(Me)
            ColumnFooter = New SheetHeader(Me)
            FilterBar = New SheetHeader(Me)
            AlternatingRows = New AlternatingRowCollection
            DefaultStyle = New CellStyle
            SheetCornerStyle = New CellStyle
            ColumnFooterSheetCornerStyle = New CellStyle
            FilterBarHeaderStyle = New CellStyle
            ActiveSkin = Nothing
            OperationMode = OperationMode.Normal
            SelectionPolicy = Model.SelectionPolicy.MultiRange
            SelectionUnit = Model.SelectionUnit.Cell
            SelectionBackColor = Color.Empty
            GridLineColor = Color.FromArgb(208, 215, 229)
            NotifyChanged(True)
        End Sub

        Public Property RowCount As Integer
            Get
                Return RowList.Count
            End Get
            Set(value As Integer)
                value = Math.Max(0, value)
                If value < RowList.Count Then RowList.RemoveRange(value, RowList.Count - value)
                While RowList.Count < value
                    RowList.Add(New Row(Me))
                End While
                If activeRow >= value Then activeRow = value - 1
                NotifyChanged(True)
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return colCount
            End Get
            Set(value As Integer)
                colCount = Math.Max(0, value)
                If activeCol >= colCount Then activeCol = colCount - 1
                NotifyChanged(True)
            End Set
        End Property

        Public Property ActiveRowIndex As Integer
            Get
                Return activeRow
            End Get
            Set(value As Integer)
                activeRow = value
                NotifyChanged(False)
            End Set
        End Property

        Public Property ActiveColumnIndex As Integer
            Get
                Return activeCol
            End Get
            Set(value As Integer)
                activeCol = value
                NotifyChanged(False)
            End Set
        End Property

        ''' <summary>
        ''' Binding a DataTable (or a DataView, or a DataSet's first table) copies it into the sheet:
        ''' ColumnCount and RowCount become the table's, the cells get its values in column order,
        ''' and columns without a designer label are headed with the table's column names. Later
        ''' changes to the table are not followed. Nothing unbinds and leaves the cells as they are.
        ''' </summary>
        Public Property DataSource As Object
            Get
                Return source
            End Get
            Set(value As Object)
                source = value
                ' Binding here copies the table's values into rows once. A DataView goes through
                ' ToTable, so only the rows its filter and sort give at that moment come in, in
                ' that order. The real Spread sheet instead reads its bound source through a data
                ' model that follows the source's list changes.
                Dim table As DataTable = TryCast(value, DataTable)
                If TypeOf value Is DataView Then table = DirectCast(value, DataView).ToTable()
                If TypeOf value Is DataSet AndAlso DirectCast(value, DataSet).Tables.Count > 0 Then table = DirectCast(value, DataSet).Tables(0)
                If table Is Nothing Then
                    boundNames = New String() {}
                    NotifyChanged(True)
                    Return
                End If
                boundNames = table.Columns.Cast(Of DataColumn)().Select(Function(dc) dc.ColumnName).ToArray()
                colCount = table.Columns.Count
                RowList.Clear()
                For Each dr As DataRow In table.Rows
                    Dim newRow As New Row(Me)
                    For c = 0 To colCount - 1
                        Dim v = dr(c)
                        If Not TypeOf v Is DBNull Then newRow.Data(c, True).Value = v
                    Next
                    RowList.Add(newRow)
                Next
                TopRow = 0 : LeftColumn = 0 : SortColumn = -1
                If activeRow >= RowList.Count Then activeRow = RowList.Count - 1
                If activeCol >= colCount Then activeCol = colCount - 1
                NotifyChanged(True)
            End Set
        End Property

        ''' <summary>Header text shown for a column: its label, else the bound field name, else A, B, C...</summary>
        Public Function GetColumnLabel(column As Integer) As String
            Dim label = Columns.Get(column).Label
            If label <> "" Then Return label
            If column < boundNames.Length Then Return boundNames(column)
            Dim s = ""
            Dim n = column + 1
            While n > 0
                s = ChrW(AscW("A"c) + (n - 1) Mod 26) & s
                n = (n - 1) \ 26
            End While
            Return s
        End Function

        ''' <summary>Empties a block of cells; with dataOnly False their colours are cleared too.</summary>
        Public Sub ClearRange(row As Integer, column As Integer, rowCount As Integer, columnCount As Integer, dataOnly As Boolean)
            For r = Math.Max(0, row) To Math.Min(RowList.Count, row + rowCount) - 1
                For c = Math.Max(0, column) To column + columnCount - 1
                    Dim d = RowList(r).Data(c, False)
                    If d Is Nothing Then Continue For
                    If dataOnly Then
                        d.Value = Nothing
                    Else
                        RowList(r).Cells.Remove(c)
                    End If
                Next
            Next
            NotifyChanged(False)
        End Sub

        ''' <summary>
        ''' Sorts the rows by the given column (each row's cells, colours and height move together;
        ''' equal keys keep their order). Numbers and dates compare by value, everything else by
        ''' text. The active row follows its data. showIndicator draws an arrow in the header.
        ''' </summary>
        Public Sub SortRows(column As Integer, ascending As Boolean, showIndicator As Boolean)
            Dim active As Row = If(activeRow >= 0 AndAlso activeRow < RowList.Count, RowList(activeRow), Nothing)
            Dim byValue = Comparer(Of Object).Create(AddressOf CompareValues)
            Dim sorted = If(ascending,
                            RowList.OrderBy(Function(r) CellValue(r, column), byValue).ToList(),
                            RowList.OrderByDescending(Function(r) CellValue(r, column), byValue).ToList())
            RowList.Clear()
            RowList.AddRange(sorted)
            If active IsNot Nothing Then activeRow = RowList.IndexOf(active)
            SortColumn = If(showIndicator, column, -1)
            SortAscending = ascending
            NotifyChanged(False)
        End Sub

        Private Shared Function CellValue(r As Row, column As Integer) As Object
            Dim d = r.Data(column, False)
            Return If(d Is Nothing, Nothing, d.Value)
        End Function

        Private Shared Function CompareValues(a As Object, b As Object) As Integer
            If IsNumber(a) AndAlso IsNumber(b) Then Return Convert.ToDouble(a).CompareTo(Convert.ToDouble(b))
            If TypeOf a Is Date AndAlso TypeOf b Is Date Then Return DirectCast(a, Date).CompareTo(DirectCast(b, Date))
            Return String.CompareOrdinal(Convert.ToString(a), Convert.ToString(b))
        End Function

        Private Shared Function IsNumber(v As Object) As Boolean
            Return TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Short OrElse TypeOf v Is Byte OrElse
                   TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Single OrElse
                   TypeOf v Is UInteger OrElse TypeOf v Is ULong OrElse TypeOf v Is UShort OrElse TypeOf v Is SByte
        End Function

        ''' <summary>Makes (row, column) the active cell (the selected row in row mode) and scrolls it into view.</summary>
        Public Sub SetActiveCell(row As Integer, column As Integer)
            activeRow = row
            activeCol = column
            If Owner IsNot Nothing AndAlso Owner.ActiveSheet Is Me Then
                Owner.ShowRow(0, row, VerticalPosition.Nearest)
            End If
            NotifyChanged(False)
        End Sub

        ''' <summary>Tells the owning spread to redraw; layoutChanged also refits its scroll bars.</summary>
        Friend Sub NotifyChanged(layoutChanged As Boolean)
            If Owner IsNot Nothing Then Owner.SheetChanged(Me, layoutChanged)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            NotifyChanged(True)
        End Sub
    End Class

    Public Class SheetViewCollection
        Inherits System.Collections.ObjectModel.Collection(Of SheetView)
        Private ReadOnly owner As FpSpread

        Friend Sub New(owner As FpSpread)
            Me.owner = owner
        End Sub

        Public Sub AddRange(sheets As SheetView())
            For Each s In sheets
                Add(s)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As SheetView)
            MyBase.InsertItem(index, item)
            item.Owner = owner
            owner.SheetsChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
            owner.SheetsChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each s In Me
                s.Owner = Nothing
            Next
            MyBase.ClearItems()
            owner.SheetsChanged()
        End Sub
    End Class

    Public Delegate Sub CellClickEventHandler(sender As Object, e As CellClickEventArgs)

    ''' <summary>
    ''' A click on the grid: a cell (Row, Column), a column header (ColumnHeader True, Row -1) or a
    ''' row header (RowHeader True, Column -1), with the mouse button. Cancel stops the click from
    ''' moving the active cell.
    ''' </summary>
    Public Class CellClickEventArgs
        Inherits CancelEventArgs
        Public Sub New(view As FpSpread, row As Integer, column As Integer, x As Integer, y As Integer, button As MouseButtons, rowHeader As Boolean, columnHeader As Boolean)
            Me.View = view
            Me.Row = row
            Me.Column = column
            Me.X = x
            Me.Y = y
            Me.Button = button
            Me.RowHeader = rowHeader
            Me.ColumnHeader = columnHeader
        End Sub
        Public ReadOnly Property View As FpSpread
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property X As Integer
        Public ReadOnly Property Y As Integer
        Public ReadOnly Property Button As MouseButtons
        Public ReadOnly Property RowHeader As Boolean
        Public ReadOnly Property ColumnHeader As Boolean
    End Class

End Namespace
