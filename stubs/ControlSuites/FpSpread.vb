' Stand-in for FarPoint.Win.Spread.FpSpread (commercial spreadsheet control, not served): draws
' the active SheetView as a grid (corner, column headers, row numbers, cells) with scroll bars
' and, when there are several sheets, sheet tabs at the bottom left. Mouse clicks on cells and
' headers raise CellClick; clicks on a sheet tab switch the active sheet.

Namespace FarPoint.Win.Spread

    Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        Private Const RowHeaderWidth As Integer = 40
        Private Const DefaultHeaderHeight As Integer = 20
        Private ReadOnly vBar As New VScrollBar
        Private ReadOnly hBar As New HScrollBar
        Private ReadOnly cursorMap As New Dictionary(Of CursorType, Cursor)
        Private activeIndex As Integer
        Private updatingBars As Boolean

        Public Event CellClick As CellClickEventHandler

        Public Sub New()
            Sheets = New SheetViewCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
            BackColor = Color.FromArgb(235, 235, 235)
            Controls.Add(vBar)
            Controls.Add(hBar)
            AddHandler vBar.ValueChanged, Sub() ScrollTo(vBar.Value, -1)
            AddHandler hBar.ValueChanged, Sub() ScrollTo(-1, hBar.Value)
        End Sub

        Public ReadOnly Property Sheets As SheetViewCollection
        ''' <summary>
        ''' Stored but never read, so no insert tab is drawn. In FarPoint Spread, setting this True
        ''' adds an extra tab to the sheet tab strip for inserting a new sheet.
        ''' </summary>
        Public Property TabStripInsertTab As Boolean = True

        Public Property ActiveSheetIndex As Integer
            Get
                Return activeIndex
            End Get
            Set(value As Integer)
                activeIndex = value
                RefreshLayout()
            End Set
        End Property

        Public Property ActiveSheet As SheetView
            Get
                If activeIndex >= 0 AndAlso activeIndex < Sheets.Count Then Return Sheets(activeIndex)
                Return Nothing
            End Get
            Set(value As SheetView)
                Dim i = Sheets.IndexOf(value)
                If i >= 0 Then ActiveSheetIndex = i
            End Set
        End Property

        ' Viewport (split pane) settings of the designer: there is one viewport here.
        Public Sub SetViewportLeftColumn(viewportIndex As Integer, column As Integer, Optional extra As Integer = 0)
        End Sub

        ''' <summary>
        ''' This body is empty, so the active viewport never changes, unlike FarPoint Spread, which
        ''' makes the given viewport the active one. The SetViewportLeftColumn above is empty too
        ''' and leaves LeftColumn as it was, whereas Spread scrolls that viewport so the given
        ''' column becomes its leftmost one.
        ''' </summary>
        Public Sub SetActiveViewport(sheetIndex As Integer, rowViewport As Integer, columnViewport As Integer)
        End Sub

        ''' <summary>Cursor shown over an area of the grid (Normal: cells; ColumnHeader/RowHeader: headers).</summary>
        Public Sub SetCursor(type As CursorType, cursor As Cursor)
            ' Any cursor type can be stored here, but OnMouseMove only looks up Normal,
            ' ColumnHeader and RowHeader, falling back to Normal. Cursors set for other types are
            ' never shown, unlike FarPoint Spread, which uses them over their own areas of the
            ' control.
            cursorMap(type) = cursor
        End Sub

        ''' <summary>
        ''' Does what a mouse click on the grid does. A cell: (row, column). A column header:
        ''' row -1 and columnHeader True. A row header: column -1. Raises CellClick, then, unless
        ''' the handler cancelled, makes the clicked row/cell active.
        ''' </summary>
        Public Sub ClickCell(row As Integer, column As Integer, button As MouseButtons, Optional columnHeader As Boolean = False)
            Dim rowHeader = Not columnHeader AndAlso column < 0
            Dim e As New CellClickEventArgs(Me, If(columnHeader, -1, row), column, 0, 0, button, rowHeader, columnHeader)
            RaiseEvent CellClick(Me, e)
            Dim sheet = ActiveSheet
            If e.Cancel OrElse sheet Is Nothing OrElse columnHeader OrElse row < 0 OrElse row >= sheet.RowCount Then Return
            sheet.SetActiveCell(row, Math.Max(0, column))
        End Sub

        ''' <summary>Scrolls the active sheet vertically so that row is at the given position of the view.</summary>
        Public Sub ShowRow(viewportRowIndex As Integer, row As Integer, position As VerticalPosition)
            Dim sheet = ActiveSheet
            If sheet Is Nothing OrElse row < 0 OrElse row >= sheet.RowCount Then Return
            Dim viewH = GridArea().Height - HeaderHeight(sheet)
            Dim top = sheet.TopRow
            Select Case position
                Case VerticalPosition.Top
                    top = row
                Case VerticalPosition.Center
                    top = FirstRowEndingAt(sheet, row, (viewH + CInt(sheet.Rows(row).Height)) \ 2)
                Case VerticalPosition.Bottom
                    top = FirstRowEndingAt(sheet, row, viewH)
                Case Else
                    If row < sheet.TopRow Then
                        top = row
                    ElseIf row > LastFullRow(sheet) Then
                        top = FirstRowEndingAt(sheet, row, viewH)
                    End If
            End Select
            ScrollTo(top, -1)
        End Sub

        ' ---- change notification from the model ----

        Friend Sub SheetChanged(sheet As SheetView, layoutChanged As Boolean)
            If sheet IsNot ActiveSheet Then Return
            If layoutChanged Then UpdateBars()
            Invalidate()
        End Sub

        Friend Sub SheetsChanged()
            RefreshLayout()
        End Sub

        Private Sub RefreshLayout()
            LayoutBars()
            UpdateBars()
            Invalidate()
        End Sub

        ' ---- geometry ----

        Private Function HeaderHeight(sheet As SheetView) As Integer
            Dim h = sheet.ColumnHeader.Rows.Find(0)
            If h IsNot Nothing AndAlso h.Height > 0 Then Return CInt(h.Height)
            Return DefaultHeaderHeight
        End Function

        Private ReadOnly Property BarHeight As Integer
            Get
                Return SystemInformation.HorizontalScrollBarHeight
            End Get
        End Property

        ' Area of headers and cells (left of the vertical bar, above the bottom strip).
        Private Function GridArea() As Rectangle
            Return New Rectangle(0, 0, Math.Max(0, Width - vBar.Width), Math.Max(0, Height - BarHeight))
        End Function

        Private Function TabsVisible() As Boolean
            Return Sheets.Count > 1
        End Function

        Private Function SheetTabRects() As List(Of Rectangle)
            Dim list As New List(Of Rectangle)
            If Not TabsVisible() Then Return list
            Dim x = 2
            Using bold As New Font(Font, FontStyle.Bold)
                For Each s In Sheets
                    Dim w = TextRenderer.MeasureText(If(s.SheetName, ""), bold).Width + 16
                    list.Add(New Rectangle(x, Height - BarHeight, w, BarHeight - 1))
                    x += w
                Next
            End Using
            Return list
        End Function

        Private Sub LayoutBars()
            Dim tabsRight = 0
            Dim rects = SheetTabRects()
            If rects.Count > 0 Then tabsRight = rects(rects.Count - 1).Right + 4
            tabsRight = Math.Min(tabsRight, Width \ 2)
            vBar.SetBounds(Width - vBar.Width, 0, vBar.Width, Math.Max(0, Height - BarHeight))
            hBar.SetBounds(tabsRight, Height - BarHeight, Math.Max(0, Width - vBar.Width - tabsRight), BarHeight)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            LayoutBars()
            UpdateBars()
        End Sub

        Private Function LastFullRow(sheet As SheetView) As Integer
            Dim y = HeaderHeight(sheet)
            Dim bottom = GridArea().Bottom
            Dim r = sheet.TopRow
            While r < sheet.RowCount AndAlso y + sheet.Rows(r).Height <= bottom
                y += CInt(sheet.Rows(r).Height)
                r += 1
            End While
            Return r - 1
        End Function

        ' The smallest top row such that rows top..lastRow fit into space pixels.
        Private Function FirstRowEndingAt(sheet As SheetView, lastRow As Integer, space As Integer) As Integer
            Dim used = 0
            Dim top = lastRow
            While top >= 0
                used += CInt(sheet.Rows(top).Height)
                If used > space Then Exit While
                top -= 1
            End While
            Return Math.Min(lastRow, top + 1)
        End Function

        Private Function MaxTopRow(sheet As SheetView) As Integer
            If sheet.RowCount = 0 Then Return 0
            Return FirstRowEndingAt(sheet, sheet.RowCount - 1, GridArea().Height - HeaderHeight(sheet))
        End Function

        Private Function MaxLeftColumn(sheet As SheetView) As Integer
            If sheet.ColumnCount = 0 Then Return 0
            Dim space = GridArea().Width - RowHeaderWidth
            Dim used = 0
            Dim c = sheet.ColumnCount - 1
            While c >= 0
                used += CInt(sheet.Columns.Get(c).Width)
                If used > space Then Exit While
                c -= 1
            End While
            Return Math.Min(sheet.ColumnCount - 1, c + 1)
        End Function

        Private Sub ScrollTo(topRow As Integer, leftColumn As Integer)
            If updatingBars Then Return
            Dim sheet = ActiveSheet
            If sheet Is Nothing Then Return
            If topRow >= 0 Then sheet.TopRow = Math.Max(0, Math.Min(topRow, MaxTopRow(sheet)))
            If leftColumn >= 0 Then sheet.LeftColumn = Math.Max(0, Math.Min(leftColumn, MaxLeftColumn(sheet)))
            UpdateBars()
            Invalidate()
        End Sub

        Private Sub UpdateBars()
            Dim sheet = ActiveSheet
            updatingBars = True
            Try
                Dim maxTop = If(sheet Is Nothing, 0, MaxTopRow(sheet))
                Dim maxLeft = If(sheet Is Nothing, 0, MaxLeftColumn(sheet))
                If sheet IsNot Nothing Then
                    sheet.TopRow = Math.Max(0, Math.Min(sheet.TopRow, maxTop))
                    sheet.LeftColumn = Math.Max(0, Math.Min(sheet.LeftColumn, maxLeft))
                End If
                SetBar(vBar, maxTop, If(sheet Is Nothing, 1, sheet.RowCount - maxTop), If(sheet Is Nothing, 0, sheet.TopRow))
                SetBar(hBar, maxLeft, If(sheet Is Nothing, 1, sheet.ColumnCount - maxLeft), If(sheet Is Nothing, 0, sheet.LeftColumn))
            Finally
                updatingBars = False
            End Try
        End Sub

        Private Shared Sub SetBar(bar As ScrollBar, maxStart As Integer, page As Integer, value As Integer)
            page = Math.Max(1, page)
            bar.Value = 0
            bar.Minimum = 0
            bar.Maximum = maxStart + page - 1
            bar.LargeChange = page
            bar.SmallChange = 1
            bar.Value = Math.Min(value, maxStart)
            bar.Enabled = maxStart > 0
        End Sub

        ' ---- mouse ----

        Private Enum HitArea
            None
            Cell
            ColumnHeader
            RowHeader
            SheetTab
        End Enum

        Private Function HitTest(p As Point, ByRef row As Integer, ByRef column As Integer) As HitArea
            row = -1 : column = -1
            Dim rects = SheetTabRects()
            For i = 0 To rects.Count - 1
                If rects(i).Contains(p) Then
                    row = i
                    Return HitArea.SheetTab
                End If
            Next
            Dim sheet = ActiveSheet
            Dim area = GridArea()
            If sheet Is Nothing OrElse Not area.Contains(p) Then Return HitArea.None
            Dim hh = HeaderHeight(sheet)
            If p.X >= RowHeaderWidth Then
                Dim x = RowHeaderWidth
                For c = sheet.LeftColumn To sheet.ColumnCount - 1
                    Dim w = CInt(sheet.Columns.Get(c).Width)
                    If p.X < x + w Then column = c : Exit For
                    x += w
                    If x > area.Right Then Exit For
                Next
            End If
            If p.Y >= hh Then
                Dim y = hh
                For r = sheet.TopRow To sheet.RowCount - 1
                    Dim h = CInt(sheet.Rows(r).Height)
                    If p.Y < y + h Then row = r : Exit For
                    y += h
                    If y > area.Bottom Then Exit For
                Next
            End If
            If p.Y < hh Then Return If(column >= 0, HitArea.ColumnHeader, HitArea.None)
            If p.X < RowHeaderWidth Then Return If(row >= 0, HitArea.RowHeader, HitArea.None)
            Return If(row >= 0 AndAlso column >= 0, HitArea.Cell, HitArea.None)
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim row, column As Integer
            Select Case HitTest(e.Location, row, column)
                Case HitArea.SheetTab
                    If e.Button = MouseButtons.Left Then ActiveSheetIndex = row
                Case HitArea.Cell
                    ClickCell(row, column, e.Button)
                Case HitArea.ColumnHeader
                    ClickCell(-1, column, e.Button, True)
                Case HitArea.RowHeader
                    ClickCell(row, -1, e.Button)
            End Select
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim row, column As Integer
            Dim type = CursorType.Normal
            Select Case HitTest(e.Location, row, column)
                Case HitArea.ColumnHeader : type = CursorType.ColumnHeader
                Case HitArea.RowHeader : type = CursorType.RowHeader
            End Select
            Dim c As Cursor = Nothing
            If Not cursorMap.TryGetValue(type, c) Then cursorMap.TryGetValue(CursorType.Normal, c)
            Cursor = If(c, Cursors.Default)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Dim sheet = ActiveSheet
            If sheet IsNot Nothing Then ScrollTo(sheet.TopRow - Math.Sign(e.Delta) * 3, -1)
        End Sub

        ' ---- painting ----

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            g.Clear(BackColor)
            Dim sheet = ActiveSheet
            If sheet IsNot Nothing Then PaintGrid(g, sheet)
            PaintSheetTabs(g)
            Using p As New Pen(Color.FromArgb(150, 150, 150))
                g.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
            End Using
        End Sub

        Private Sub PaintGrid(g As Graphics, sheet As SheetView)
            Dim area = GridArea()
            Dim hh = HeaderHeight(sheet)
            Dim headerBack = Color.FromArgb(228, 236, 247)
            Dim headerLine = Color.FromArgb(158, 182, 206)
            Dim flags = TextFormatFlags.NoPrefix Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine
            g.SetClip(area)
            Using headerBrush As New SolidBrush(headerBack), headerPen As New Pen(headerLine), gridPen As New Pen(sheet.GridLineColor)
                ' visible columns
                Dim cols As New List(Of KeyValuePair(Of Integer, Rectangle))
                Dim x = RowHeaderWidth
                For c = sheet.LeftColumn To sheet.ColumnCount - 1
                    If x >= area.Right Then Exit For
                    Dim w = CInt(sheet.Columns.Get(c).Width)
                    If w <= 0 Then Continue For
                    cols.Add(New KeyValuePair(Of Integer, Rectangle)(c, New Rectangle(x, 0, w, hh)))
                    x += w
                Next
                ' corner and column headers
                g.FillRectangle(headerBrush, 0, 0, RowHeaderWidth, hh)
                g.DrawRectangle(headerPen, 0, 0, RowHeaderWidth - 1, hh - 1)
                For Each kv In cols
                    Dim r = kv.Value
                    g.FillRectangle(headerBrush, r)
                    g.DrawRectangle(headerPen, r.X - 1, r.Y, r.Width, r.Height - 1)
                    Dim label = sheet.GetColumnLabel(kv.Key)
                    If sheet.SortColumn = kv.Key Then label &= If(sheet.SortAscending, " ▲", " ▼")
                    TextRenderer.DrawText(g, label, Font, r, ForeColor, flags Or TextFormatFlags.HorizontalCenter)
                Next
                ' rows
                Dim rowMode = sheet.OperationMode = OperationMode.RowMode OrElse sheet.SelectionUnit = Model.SelectionUnit.Row
                Dim selBack = If(sheet.SelectionBackColor.IsEmpty, Color.FromArgb(184, 207, 233), sheet.SelectionBackColor)
                Dim alt = sheet.AlternatingRows
                Dim y = hh
                For r = sheet.TopRow To sheet.RowCount - 1
                    If y >= area.Bottom Then Exit For
                    Dim row = sheet.Rows(r)
                    Dim h = CInt(row.Height)
                    Dim headRect As New Rectangle(0, y, RowHeaderWidth, h)
                    g.FillRectangle(headerBrush, headRect)
                    g.DrawRectangle(headerPen, 0, y - 1, RowHeaderWidth - 1, h)
                    TextRenderer.DrawText(g, (r + 1).ToString(), Font, headRect, ForeColor, flags Or TextFormatFlags.HorizontalCenter)
                    Dim rowBack = Color.White
                    If Not sheet.DefaultStyle.BackColor.IsEmpty Then rowBack = sheet.DefaultStyle.BackColor
                    If alt.Count > 0 AndAlso Not alt.Get(r Mod alt.Count).BackColor.IsEmpty Then rowBack = alt.Get(r Mod alt.Count).BackColor
                    Dim active = (r = sheet.ActiveRowIndex)
                    For Each kv In cols
                        Dim cr As New Rectangle(kv.Value.X, y, kv.Value.Width, h)
                        Dim d = row.Data(kv.Key, False)
                        Dim back = rowBack
                        If active AndAlso rowMode Then back = selBack
                        Using b As New SolidBrush(back)
                            g.FillRectangle(b, cr)
                        End Using
                        g.DrawLine(gridPen, cr.Right - 1, cr.Top, cr.Right - 1, cr.Bottom - 1)
                        g.DrawLine(gridPen, cr.Left, cr.Bottom - 1, cr.Right - 1, cr.Bottom - 1)
                        If d IsNot Nothing AndAlso d.Value IsNot Nothing Then
                            Dim fore = If(d.ForeColor.IsEmpty, If(sheet.DefaultStyle.ForeColor.IsEmpty, Color.Black, sheet.DefaultStyle.ForeColor), d.ForeColor)
                            Dim text = Convert.ToString(d.Value)
                            Dim tr As New Rectangle(cr.X + 2, cr.Y, cr.Width - 4, cr.Height - 1)
                            Dim tf = TextFormatFlags.NoPrefix Or TextFormatFlags.Left
                            tf = tf Or If(text.Contains(vbLf), TextFormatFlags.WordBreak, TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
                            TextRenderer.DrawText(g, text, Font, tr, fore, tf)
                        End If
                        If active AndAlso Not rowMode AndAlso kv.Key = sheet.ActiveColumnIndex Then
                            Using p As New Pen(Color.Black, 2)
                                g.DrawRectangle(p, cr.X, cr.Y, cr.Width - 2, cr.Height - 2)
                            End Using
                        End If
                    Next
                    y += h
                Next
            End Using
            g.ResetClip()
        End Sub

        Private Sub PaintSheetTabs(g As Graphics)
            Dim rects = SheetTabRects()
            If rects.Count = 0 Then Return
            Dim strip As New Rectangle(0, Height - BarHeight, hBar.Left, BarHeight)
            Using b As New SolidBrush(SystemColors.Control)
                g.FillRectangle(b, strip)
            End Using
            Using bold As New Font(Font, FontStyle.Bold), p As New Pen(Color.FromArgb(120, 120, 120))
                For i = 0 To rects.Count - 1
                    Dim r = rects(i)
                    Dim active = (i = activeIndex)
                    Using b As New SolidBrush(If(active, Color.White, Color.FromArgb(214, 214, 214)))
                        g.FillRectangle(b, r)
                    End Using
                    g.DrawRectangle(p, r.X, r.Y - 1, r.Width, r.Height)
                    TextRenderer.DrawText(g, Sheets(i).SheetName, If(active, bold, Font), r, Color.Black,
                                          TextFormatFlags.NoPrefix Or TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
                Next
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RefreshLayout()
        End Sub
    End Class

End Namespace
