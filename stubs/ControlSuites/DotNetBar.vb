' Stand-in for DevComponents.DotNetBar (commercial control suite, not served): the form,
' button, label, panel, text, check, combo and rich-text controls and the style manager that
' the signature forms' designers use, each built on the matching plain WinForms control.
' Look settings (colour tables, symbols, corner types, style manager colours) are accepted
' and ignored.

Namespace DevComponents.DotNetBar

    Public Enum eDotNetBarStyle
        OfficeXP
        Office2003
        VS2005
        Office2007
        Office2010
        Windows7
        Metro
        StyleManagerControlled
    End Enum

    Public Enum eStyle
        Office2007Blue
        Office2007Silver
        Office2007Black
        Office2010Blue
        Office2010Silver
        Office2010Black
        Windows7Blue
        Metro
    End Enum

    Public Enum eButtonColor
        None
        Flat
        Blue
        BlueWithBackground
        Orange
        OrangeWithBackground
        Magenta
        MagentaWithBackground
    End Enum

    Public Enum eColorSchemePart
        None
        PanelBackground
        PanelBackground2
        PanelBorder
        PanelText
    End Enum

    Public Enum eBorderType
        None
        SingleLine
        DoubleLine
        Sunken
        Raised
        Etched
    End Enum

    Public Enum eCornerType
        Inherit
        Square
        Rounded
        Diagonal
    End Enum

    Public Enum eCheckBoxStyle
        CheckBox
        RadioButton
    End Enum

    ''' <summary>A colour that may instead name a part of the colour scheme (accepted, ignored).</summary>
    Public Class SchemeColor
        Public Property Color As Color = Color.Empty
        Public Property ColorSchemePart As eColorSchemePart = eColorSchemePart.None
    End Class

    ''' <summary>Background/border style bag of labels, check boxes and text boxes (ignored).</summary>
    Public Class ElementStyle
        Public Property CornerType As eCornerType = eCornerType.Inherit
        Public Property [Class] As String = ""
    End Class

    ''' <summary>PanelEx.Style: colours, border, font. Border and BackColor1 colour are painted.</summary>
    Public Class ItemStyle
        Public ReadOnly Property BackColor1 As New SchemeColor
        Public ReadOnly Property BackColor2 As New SchemeColor
        Public ReadOnly Property BorderColor As New SchemeColor
        Public ReadOnly Property ForeColor As New SchemeColor
        Public Property BackColor As Color = Color.Empty
        Public Property Border As eBorderType = eBorderType.None
        Public Property Font As Font
        Public Property GradientAngle As Integer
    End Class

    Public Class OfficeForm
        Inherits Form
    End Class

    Public Class ButtonX
        Inherits Button
        Public Property ColorTable As eButtonColor = eButtonColor.Orange
        Public Property Style As eDotNetBarStyle = eDotNetBarStyle.Office2007
        ''' <summary>Icon-font glyph shown beside the text by the real control; not drawn here.</summary>
        Public Property Symbol As String = ""
        Public Property SymbolSize As Single
        Public Property SymbolColor As Color = Color.Empty

        ' The suite draws buttons from ColorTable, so a BackColor set in the designer is not shown.
        Public Overrides Property BackColor As Color
            Get
                Return MyBase.BackColor
            End Get
            Set(value As Color)
            End Set
        End Property
    End Class

    Public Class LabelX
        Inherits Label
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property Symbol As String = ""
        Public Property SymbolSize As Single
        Public Property SymbolColor As Color = Color.Empty

        Public Property FontBold As Boolean
            Get
                Return Font.Bold
            End Get
            Set(value As Boolean)
                Dim st As FontStyle = If(value, Font.Style Or FontStyle.Bold, Font.Style And Not FontStyle.Bold)
                Font = New Font(Font, st)
            End Set
        End Property
    End Class

    Public Class PanelEx
        Inherits Panel
        Public Property CanvasColor As Color = SystemColors.Control
        Public Property ColorSchemeStyle As eDotNetBarStyle = eDotNetBarStyle.Office2007
        Public Property DisabledBackColor As Color = Color.Empty
        Public ReadOnly Property Style As New ItemStyle

        ' A panel coloured from the colour scheme is drawn as a light toolbar-like gradient.
        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            If Style.BackColor1.ColorSchemePart = eColorSchemePart.None OrElse Width <= 0 OrElse Height <= 0 Then
                MyBase.OnPaintBackground(e)
                Return
            End If
            Using b As New Drawing2D.LinearGradientBrush(ClientRectangle, Color.FromArgb(250, 250, 252), SystemColors.Control, 90.0F)
                e.Graphics.FillRectangle(b, ClientRectangle)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Style.Border <> eBorderType.None Then
                Dim c As Color = If(Style.BorderColor.Color.IsEmpty, SystemColors.ControlDark, Style.BorderColor.Color)
                Using p As New Pen(c)
                    e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End Sub
    End Class

    ''' <summary>Application-wide style settings (accepted, ignored).</summary>
    Public Class StyleManager
        Inherits Component
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
        Public Property ManagerStyle As eStyle = eStyle.Office2007Blue
        Public Property ManagerColorTint As Color = Color.Empty
        Public Property MetroColorParameters As Metro.ColorTables.MetroColorGeneratorParameters
    End Class

    ''' <summary>
    ''' An item of a tab strip or control box. Sub-items and names are kept; Click is raised by
    ''' the owning control (SuperTabControl raises it for its tabs).
    ''' </summary>
    Public Class BaseItem
        Inherits Component
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property GlobalItem As Boolean = True
        Public ReadOnly Property SubItems As New SubItemsCollection(Nothing)
        Public Event Click As EventHandler

        Protected Friend Overridable Sub OnClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub
    End Class

    Public Class SubItemsCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseItem)
        Private ReadOnly changed As Action

        Public Sub New(onChanged As Action)
            changed = onChanged
        End Sub

        Public Sub AddRange(items As BaseItem())
            For Each it In items
                Add(it)
            Next
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseItem)
            MyBase.InsertItem(index, item)
            If changed IsNot Nothing Then changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            If changed IsNot Nothing Then changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If changed IsNot Nothing Then changed()
        End Sub
    End Class

End Namespace

Namespace DevComponents.DotNetBar.Metro.ColorTables
    Public Class MetroColorGeneratorParameters
        Public Sub New(canvasColor As Color, baseColor As Color)
            Me.CanvasColor = canvasColor
            Me.BaseColor = baseColor
        End Sub
        Public ReadOnly Property CanvasColor As Color
        Public ReadOnly Property BaseColor As Color
    End Class
End Namespace

Namespace DevComponents.DotNetBar.Controls

    Public Class TextBoxX
        Inherits TextBox
        Public ReadOnly Property Border As New ElementStyle
        Public Property PreventEnterBeep As Boolean
        ''' <summary>Hint text of the real control; kept but not drawn.</summary>
        Public Property WatermarkText As String = ""
    End Class

    Public Class RichTextBoxEx
        Inherits RichTextBox
        Public ReadOnly Property BackgroundStyle As New ElementStyle

        ''' <summary>RTF text; RTF this runtime cannot parse leaves the box empty instead of failing.</summary>
        Public Shadows Property Rtf As String
            Get
                Return MyBase.Rtf
            End Get
            Set(value As String)
                Try
                    MyBase.Rtf = value
                Catch ex As Exception
                    MyBase.Text = ""
                End Try
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A check box that, with CheckBoxStyle = RadioButton, behaves and draws as a radio button:
    ''' a click only checks it, and checking it unchecks the radio-style CheckBoxX siblings in the
    ''' same parent.
    ''' </summary>
    Public Class CheckBoxX
        Inherits CheckBox
        Private boxStyle As eCheckBoxStyle = eCheckBoxStyle.CheckBox

        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property Style As eDotNetBarStyle = eDotNetBarStyle.Office2007
        ''' <summary>Value standing for the checked state ("Y" in the designer); kept as given.</summary>
        Public Property CheckValue As Object

        Public Property CheckBoxStyle As eCheckBoxStyle
            Get
                Return boxStyle
            End Get
            Set(value As eCheckBoxStyle)
                boxStyle = value
                AutoCheck = (value <> eCheckBoxStyle.RadioButton)
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            If boxStyle = eCheckBoxStyle.RadioButton AndAlso Not Checked Then Checked = True
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            If boxStyle = eCheckBoxStyle.RadioButton AndAlso Checked AndAlso Parent IsNot Nothing Then
                For Each c As Control In Parent.Controls
                    Dim other = TryCast(c, CheckBoxX)
                    If other IsNot Nothing AndAlso other IsNot Me AndAlso other.CheckBoxStyle = eCheckBoxStyle.RadioButton Then
                        other.Checked = False
                    End If
                Next
            End If
            MyBase.OnCheckedChanged(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If boxStyle <> eCheckBoxStyle.RadioButton Then
                MyBase.OnPaint(e)
                Return
            End If
            Dim g = e.Graphics
            g.Clear(If(BackColor.A = 255, BackColor, If(Parent IsNot Nothing, Parent.BackColor, SystemColors.Control)))
            Dim box As New Rectangle(0, (Height - 13) \ 2, 13, 13)
            ControlPaint.DrawRadioButton(g, box, If(Checked, ButtonState.Checked, ButtonState.Normal) Or If(Enabled, ButtonState.Normal, ButtonState.Inactive))
            Dim textRect As New Rectangle(16, 0, Math.Max(0, Width - 16), Height)
            TextRenderer.DrawText(g, Text, Font, textRect, If(Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
        End Sub
    End Class

    ''' <summary>A combo box; owner-draw modes set by the designer draw the item text plainly.</summary>
    Public Class ComboBoxEx
        Inherits ComboBox
        Public Property Style As eDotNetBarStyle = eDotNetBarStyle.Office2007

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 AndAlso e.Index < Items.Count Then
                Dim fore As Color = If((e.State And DrawItemState.Selected) = DrawItemState.Selected, SystemColors.HighlightText, ForeColor)
                TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), Font, e.Bounds, fore, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
            End If
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub
    End Class

End Namespace
