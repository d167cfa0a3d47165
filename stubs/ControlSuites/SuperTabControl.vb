' Stand-in for DevComponents.DotNetBar's SuperTabControl (commercial control suite, not
' served): a strip of tab headers along the top and, below it, the panel of the selected tab.
' Clicking a header selects the tab, then raises the tab item's Click, then the control's Click.

Namespace DevComponents.DotNetBar

    ''' <summary>
    ''' Draws a 26-pixel strip of tab headers and, below it, shows the panel of the selected tab
    ''' while hiding the panels of the other tabs in the list. A tab's panel is its AttachedControl
    ''' when set, else the SuperTabControlPanel child whose TabItem is that tab. UpdatePanels
    ''' re-applies this after a selection change, a change reported by the tab collection, an added
    ''' child control and EndInit. OnMouseDown and OnPaint share the same header rectangles: each is
    ''' the tab's measured text width in its font plus 24 pixels. A left click on a header therefore
    ''' goes through SelectTabByUser, and the control's own Click fires only then, after the tab
    ''' item's Click.
    ''' </summary>
    Public Class SuperTabItem
        Inherits BaseItem
        ''' <summary>The panel shown while this tab is selected.</summary>
        Public Property AttachedControl As Control
    End Class

    Public Class SuperTabControlPanel
        Inherits Panel
        ''' <summary>The tab item this panel belongs to.</summary>
        Public Property TabItem As SuperTabItem
    End Class

    ''' <summary>The close/menu buttons at the end of the strip (kept as items, not drawn).</summary>
    Public Class SuperTabControlBox
        Inherits BaseItem
        Public ReadOnly Property CloseBox As New BaseItem
        Public ReadOnly Property MenuBox As New BaseItem
    End Class

    Public Class SuperTabControl
        Inherits Control
        Implements ISupportInitialize

        Private Const StripHeight As Integer = 26
        Private selIndex As Integer = -1
        Private ReadOnly tabList As SubItemsCollection
        Private raisingClick As Boolean

        Public Sub New()
            tabList = New SubItemsCollection(AddressOf TabsChanged)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            BackColor = SystemColors.Control
        End Sub

        Public ReadOnly Property Tabs As SubItemsCollection
            Get
                Return tabList
            End Get
        End Property

        Public ReadOnly Property ControlBox As New SuperTabControlBox
        Public Property ReorderTabsEnabled As Boolean
        Public Property TabFont As Font
        Public Property SelectedTabFont As Font

        ''' <summary>Index of the selected tab; setting it shows that tab's panel and raises no click.</summary>
        Public Property SelectedTabIndex As Integer
            Get
                Return selIndex
            End Get
            Set(value As Integer)
                selIndex = value
                UpdatePanels()
            End Set
        End Property

        ''' <summary>
        ''' Does what a mouse click on tab header <paramref name="index"/> does: selects the tab,
        ''' then raises that item's Click, then this control's Click.
        ''' </summary>
        Public Sub SelectTabByUser(index As Integer)
            If index < 0 OrElse index >= tabList.Count Then Return
            SelectedTabIndex = index
            tabList(index).OnClick(EventArgs.Empty)
            raisingClick = True
            Try
                OnClick(EventArgs.Empty)
            Finally
                raisingClick = False
            End Try
        End Sub

        ' Click is raised only for tab-header clicks (from SelectTabByUser).
        Protected Overrides Sub OnClick(e As EventArgs)
            If raisingClick Then MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Return
            Dim rects = HeaderRects()
            For i = 0 To rects.Count - 1
                If rects(i).Contains(e.Location) Then
                    SelectTabByUser(i)
                    Return
                End If
            Next
        End Sub

        Private Function HeaderFont(index As Integer) As Font
            If index = selIndex AndAlso SelectedTabFont IsNot Nothing Then Return SelectedTabFont
            Return If(TabFont, Font)
        End Function

        ' Header rectangles of the tabs, left to right.
        Private Function HeaderRects() As List(Of Rectangle)
            Dim list As New List(Of Rectangle)
            Dim x = 4
            For i = 0 To tabList.Count - 1
                Dim w = TextRenderer.MeasureText(tabList(i).Text, HeaderFont(i)).Width + 24
                list.Add(New Rectangle(x, 0, w, StripHeight))
                x += w + 2
            Next
            Return list
        End Function

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim r = ClientRectangle
                Return New Rectangle(r.X, r.Y + StripHeight, r.Width, Math.Max(0, r.Height - StripHeight))
            End Get
        End Property

        Private Sub TabsChanged()
            UpdatePanels()
        End Sub

        Private Function PanelOf(item As BaseItem) As Control
            Dim st = TryCast(item, SuperTabItem)
            If st IsNot Nothing AndAlso st.AttachedControl IsNot Nothing Then Return st.AttachedControl
            For Each c As Control In Controls
                Dim p = TryCast(c, SuperTabControlPanel)
                If p IsNot Nothing AndAlso p.TabItem Is item Then Return p
            Next
            Return Nothing
        End Function

        Private Sub UpdatePanels()
            Dim shown As Control = Nothing
            If selIndex >= 0 AndAlso selIndex < tabList.Count Then shown = PanelOf(tabList(selIndex))
            For i = 0 To tabList.Count - 1
                Dim p = PanelOf(tabList(i))
                If p IsNot Nothing AndAlso p IsNot shown Then p.Visible = False
            Next
            If shown IsNot Nothing Then
                shown.Visible = True
                shown.BringToFront()
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            UpdatePanels()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            Dim strip As New Rectangle(0, 0, Math.Max(1, Width), StripHeight)
            Using bg As New Drawing2D.LinearGradientBrush(strip, Color.FromArgb(232, 238, 247), Color.FromArgb(204, 216, 234), 90.0F)
                g.FillRectangle(bg, strip)
            End Using
            Using line As New Pen(Color.FromArgb(141, 163, 196))
                g.DrawLine(line, 0, StripHeight - 1, Width, StripHeight - 1)
                Dim rects = HeaderRects()
                For i = 0 To rects.Count - 1
                    Dim selected = (i = selIndex)
                    Dim top = If(selected, 2, 4)
                    Dim r As New Rectangle(rects(i).X, top, rects(i).Width, StripHeight - top - If(selected, 0, 1))
                    Using b As New SolidBrush(If(selected, Color.White, Color.FromArgb(222, 230, 242)))
                        g.FillRectangle(b, r)
                    End Using
                    g.DrawLine(line, r.Left, r.Bottom, r.Left, r.Top)
                    g.DrawLine(line, r.Left, r.Top, r.Right, r.Top)
                    g.DrawLine(line, r.Right, r.Top, r.Right, r.Bottom)
                    TextRenderer.DrawText(g, tabList(i).Text, HeaderFont(i), r, Color.Black, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                Next
            End Using
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            UpdatePanels()
        End Sub
    End Class

End Namespace
