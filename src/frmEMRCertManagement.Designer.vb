<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEMRCertManagement
    Inherits DevComponents.DotNetBar.OfficeForm

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEMRCertManagement))
        Me.PanelEx5 = New DevComponents.DotNetBar.PanelEx()
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.cmdSearch = New DevComponents.DotNetBar.ButtonX()
        Me.dtpYmd = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optEnd_2 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.optEnd_1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.optEnd_0 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.cmdEnd = New DevComponents.DotNetBar.ButtonX()
        Me.cmdAdd = New DevComponents.DotNetBar.ButtonX()
        Me.tabCert = New DevComponents.DotNetBar.SuperTabControl()
        Me.SuperTabControlPanel1 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.sprUserList = New FarPoint.Win.Spread.FpSpread()
        Me.sprUserList_현재사용중 = New FarPoint.Win.Spread.SheetView()
        Me.sprUserList_중지 = New FarPoint.Win.Spread.SheetView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdDelet = New DevComponents.DotNetBar.ButtonX()
        Me.cmdUpdate = New DevComponents.DotNetBar.ButtonX()
        Me.cmdInsert = New DevComponents.DotNetBar.ButtonX()
        Me.txtCertNumber = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCertDN = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCertSSN = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtCertID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtUser = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblCertNumber = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.SuperTabItem3 = New DevComponents.DotNetBar.SuperTabItem()
        Me.SuperTabControlPanel2 = New DevComponents.DotNetBar.SuperTabControlPanel()
        Me.sprCertList = New FarPoint.Win.Spread.FpSpread()
        Me.sprCertList_현재사용중 = New FarPoint.Win.Spread.SheetView()
        Me.SuperTabItem1 = New DevComponents.DotNetBar.SuperTabItem()
        Me.PanelEx5.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        CType(Me.tabCert, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCert.SuspendLayout()
        Me.SuperTabControlPanel1.SuspendLayout()
        CType(Me.sprUserList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprUserList_현재사용중, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprUserList_중지, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuperTabControlPanel2.SuspendLayout()
        CType(Me.sprCertList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprCertList_현재사용중, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelEx5
        '
        Me.PanelEx5.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx5.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.PanelEx5.Controls.Add(Me.pnlSearch)
        Me.PanelEx5.Controls.Add(Me.cmdEnd)
        Me.PanelEx5.Controls.Add(Me.cmdAdd)
        Me.PanelEx5.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelEx5.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx5.Location = New System.Drawing.Point(0, 0)
        Me.PanelEx5.Name = "PanelEx5"
        Me.PanelEx5.Size = New System.Drawing.Size(960, 37)
        Me.PanelEx5.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelEx5.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelEx5.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx5.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx5.Style.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.PanelEx5.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx5.Style.GradientAngle = 90
        Me.PanelEx5.TabIndex = 194
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.cmdSearch)
        Me.pnlSearch.Controls.Add(Me.dtpYmd)
        Me.pnlSearch.Controls.Add(Me.Label1)
        Me.pnlSearch.Controls.Add(Me.optEnd_2)
        Me.pnlSearch.Controls.Add(Me.optEnd_1)
        Me.pnlSearch.Controls.Add(Me.optEnd_0)
        Me.pnlSearch.Location = New System.Drawing.Point(380, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(379, 37)
        Me.pnlSearch.TabIndex = 25
        Me.pnlSearch.Visible = False
        '
        'cmdSearch
        '
        Me.cmdSearch.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearch.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.cmdSearch.Location = New System.Drawing.Point(312, 5)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(59, 28)
        Me.cmdSearch.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmdSearch.Symbol = ChrW(&HF144)
        Me.cmdSearch.SymbolSize = 12.0!
        Me.cmdSearch.TabIndex = 21
        Me.cmdSearch.Tag = "0"
        Me.cmdSearch.Text = "조회"
        '
        'dtpYmd
        '
        Me.dtpYmd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpYmd.Location = New System.Drawing.Point(214, 7)
        Me.dtpYmd.Name = "dtpYmd"
        Me.dtpYmd.Size = New System.Drawing.Size(86, 21)
        Me.dtpYmd.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(157, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "기준일자"
        '
        'optEnd_2
        '
        Me.optEnd_2.AutoSize = True
        '
        '
        '
        Me.optEnd_2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.optEnd_2.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.optEnd_2.Checked = True
        Me.optEnd_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.optEnd_2.CheckValue = "Y"
        Me.optEnd_2.Location = New System.Drawing.Point(104, 10)
        Me.optEnd_2.Name = "optEnd_2"
        Me.optEnd_2.Size = New System.Drawing.Size(51, 18)
        Me.optEnd_2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.optEnd_2.TabIndex = 3
        Me.optEnd_2.Text = "전체"
        '
        'optEnd_1
        '
        Me.optEnd_1.AutoSize = True
        '
        '
        '
        Me.optEnd_1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.optEnd_1.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.optEnd_1.Location = New System.Drawing.Point(60, 10)
        Me.optEnd_1.Name = "optEnd_1"
        Me.optEnd_1.Size = New System.Drawing.Size(51, 18)
        Me.optEnd_1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.optEnd_1.TabIndex = 2
        Me.optEnd_1.Text = "만료"
        '
        'optEnd_0
        '
        Me.optEnd_0.AutoSize = True
        '
        '
        '
        Me.optEnd_0.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.optEnd_0.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.optEnd_0.Location = New System.Drawing.Point(3, 10)
        Me.optEnd_0.Name = "optEnd_0"
        Me.optEnd_0.Size = New System.Drawing.Size(64, 18)
        Me.optEnd_0.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.optEnd_0.TabIndex = 1
        Me.optEnd_0.Text = "사용중"
        '
        'cmdEnd
        '
        Me.cmdEnd.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEnd.BackColor = System.Drawing.Color.Transparent
        Me.cmdEnd.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.cmdEnd.Location = New System.Drawing.Point(897, 4)
        Me.cmdEnd.Name = "cmdEnd"
        Me.cmdEnd.Size = New System.Drawing.Size(59, 28)
        Me.cmdEnd.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmdEnd.Symbol = ChrW(&HF011)
        Me.cmdEnd.SymbolColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdEnd.SymbolSize = 12.0!
        Me.cmdEnd.TabIndex = 24
        Me.cmdEnd.Text = "종 료"
        '
        'cmdAdd
        '
        Me.cmdAdd.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.cmdAdd.Location = New System.Drawing.Point(816, 4)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(78, 28)
        Me.cmdAdd.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmdAdd.Symbol = ChrW(&HF0C7)
        Me.cmdAdd.SymbolSize = 12.0!
        Me.cmdAdd.TabIndex = 20
        Me.cmdAdd.Tag = "0"
        Me.cmdAdd.Text = "병원등록"
        Me.cmdAdd.Visible = False
        '
        'tabCert
        '
        '
        '
        '
        Me.tabCert.ControlBox.CloseBox.Name = ""
        '
        '
        '
        Me.tabCert.ControlBox.MenuBox.Name = ""
        Me.tabCert.ControlBox.Name = ""
        Me.tabCert.ControlBox.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.tabCert.ControlBox.MenuBox, Me.tabCert.ControlBox.CloseBox})
        Me.tabCert.Controls.Add(Me.SuperTabControlPanel1)
        Me.tabCert.Controls.Add(Me.SuperTabControlPanel2)
        Me.tabCert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabCert.Location = New System.Drawing.Point(0, 37)
        Me.tabCert.Name = "tabCert"
        Me.tabCert.ReorderTabsEnabled = True
        Me.tabCert.SelectedTabFont = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold)
        Me.tabCert.SelectedTabIndex = 0
        Me.tabCert.Size = New System.Drawing.Size(960, 610)
        Me.tabCert.TabFont = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.tabCert.TabIndex = 196
        Me.tabCert.Tabs.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.SuperTabItem3, Me.SuperTabItem1})
        Me.tabCert.Text = "SuperTabControl1"
        '
        'SuperTabControlPanel1
        '
        Me.SuperTabControlPanel1.Controls.Add(Me.sprUserList)
        Me.SuperTabControlPanel1.Controls.Add(Me.Panel2)
        Me.SuperTabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel1.Location = New System.Drawing.Point(0, 28)
        Me.SuperTabControlPanel1.Name = "SuperTabControlPanel1"
        Me.SuperTabControlPanel1.Size = New System.Drawing.Size(960, 582)
        Me.SuperTabControlPanel1.TabIndex = 1
        Me.SuperTabControlPanel1.TabItem = Me.SuperTabItem3
        '
        'sprUserList
        '
        Me.sprUserList.AccessibleDescription = "sprUserList, 현재사용중, Row 0, Column 0, "
        Me.sprUserList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprUserList.Location = New System.Drawing.Point(0, 0)
        Me.sprUserList.Name = "sprUserList"
        Me.sprUserList.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprUserList_현재사용중, Me.sprUserList_중지})
        Me.sprUserList.Size = New System.Drawing.Size(514, 582)
        Me.sprUserList.TabIndex = 197
        Me.sprUserList.TabStripInsertTab = False
        Me.sprUserList.SetViewportLeftColumn(1, 0, 2)
        Me.sprUserList.SetActiveViewport(1, -1, -1)
        '
        'sprUserList_현재사용중
        '
        Me.sprUserList_현재사용중.Reset()
        Me.sprUserList_현재사용중.SheetName = "현재사용중"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprUserList_현재사용중.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprUserList_현재사용중.ColumnCount = 13
        Me.sprUserList_현재사용중.RowCount = 10
        Me.sprUserList_현재사용중.AlternatingRows.Get(0).BackColor = System.Drawing.Color.White
        Me.sprUserList_현재사용중.AlternatingRows.Get(1).BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.sprUserList_현재사용중.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_현재사용중.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprUserList_현재사용중.ColumnFooter.DefaultStyle.Locked = False
        Me.sprUserList_현재사용중.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.sprUserList_현재사용중.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprUserList_현재사용중.ColumnFooter.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_현재사용중.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_현재사용중.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprUserList_현재사용중.ColumnFooterSheetCornerStyle.Locked = False
        Me.sprUserList_현재사용중.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.sprUserList_현재사용중.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprUserList_현재사용중.ColumnFooterSheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_현재사용중.ColumnHeader.Cells.Get(0, 0).Value = "사용자 ID"
        Me.sprUserList_현재사용중.ColumnHeader.Cells.Get(0, 1).Value = "사용자 이름"
        Me.sprUserList_현재사용중.ColumnHeader.Cells.Get(0, 2).Value = "인증서ID"
        Me.sprUserList_현재사용중.ColumnHeader.Cells.Get(0, 3).Value = "SSN"
        Me.sprUserList_현재사용중.ColumnHeader.Cells.Get(0, 4).Value = "DN"
        Me.sprUserList_현재사용중.ColumnHeader.Cells.Get(0, 5).Value = "부서"
        Me.sprUserList_현재사용중.ColumnHeader.Cells.Get(0, 6).Value = "세부부서"
        Me.sprUserList_현재사용중.ColumnHeader.Cells.Get(0, 7).Value = "소속"
        Me.sprUserList_현재사용중.ColumnHeader.Cells.Get(0, 8).Value = "시작일자"
        Me.sprUserList_현재사용중.ColumnHeader.Cells.Get(0, 9).Value = "종료일자"
        Me.sprUserList_현재사용중.ColumnHeader.Cells.Get(0, 10).Value = "상태"
        Me.sprUserList_현재사용중.ColumnHeader.Cells.Get(0, 11).Value = "인증서식별번호"
        Me.sprUserList_현재사용중.ColumnHeader.Cells.Get(0, 12).Value = "등록일자"
        Me.sprUserList_현재사용중.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_현재사용중.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprUserList_현재사용중.ColumnHeader.DefaultStyle.Locked = False
        Me.sprUserList_현재사용중.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.sprUserList_현재사용중.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprUserList_현재사용중.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_현재사용중.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_현재사용중.ColumnHeader.Rows.Get(0).Height = 23.0!
        Me.sprUserList_현재사용중.Columns.Get(0).Label = "사용자 ID"
        Me.sprUserList_현재사용중.Columns.Get(0).Width = 80.0!
        Me.sprUserList_현재사용중.Columns.Get(1).Label = "사용자 이름"
        Me.sprUserList_현재사용중.Columns.Get(1).Width = 80.0!
        Me.sprUserList_현재사용중.Columns.Get(2).Label = "인증서ID"
        Me.sprUserList_현재사용중.Columns.Get(2).Width = 80.0!
        Me.sprUserList_현재사용중.Columns.Get(3).Label = "SSN"
        Me.sprUserList_현재사용중.Columns.Get(3).Width = 80.0!
        Me.sprUserList_현재사용중.Columns.Get(4).Label = "DN"
        Me.sprUserList_현재사용중.Columns.Get(4).Width = 270.0!
        Me.sprUserList_현재사용중.Columns.Get(5).Label = "부서"
        Me.sprUserList_현재사용중.Columns.Get(5).Width = 80.0!
        Me.sprUserList_현재사용중.Columns.Get(6).Label = "세부부서"
        Me.sprUserList_현재사용중.Columns.Get(6).Width = 80.0!
        Me.sprUserList_현재사용중.Columns.Get(7).Label = "소속"
        Me.sprUserList_현재사용중.Columns.Get(7).Width = 80.0!
        Me.sprUserList_현재사용중.Columns.Get(8).Label = "시작일자"
        Me.sprUserList_현재사용중.Columns.Get(8).Width = 80.0!
        Me.sprUserList_현재사용중.Columns.Get(9).Label = "종료일자"
        Me.sprUserList_현재사용중.Columns.Get(9).Width = 80.0!
        Me.sprUserList_현재사용중.Columns.Get(11).Label = "인증서식별번호"
        Me.sprUserList_현재사용중.Columns.Get(11).Width = 100.0!
        Me.sprUserList_현재사용중.Columns.Get(12).Label = "등록일자"
        Me.sprUserList_현재사용중.Columns.Get(12).Width = 80.0!
        Me.sprUserList_현재사용중.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.DefaultStyle.Locked = False
        Me.sprUserList_현재사용중.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprUserList_현재사용중.FilterBar.DefaultStyle.Locked = False
        Me.sprUserList_현재사용중.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.sprUserList_현재사용중.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprUserList_현재사용중.FilterBar.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_현재사용중.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprUserList_현재사용중.FilterBarHeaderStyle.Locked = False
        Me.sprUserList_현재사용중.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.sprUserList_현재사용중.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprUserList_현재사용중.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_현재사용중.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.sprUserList_현재사용중.RowHeader.Columns.Default.Resizable = False
        Me.sprUserList_현재사용중.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_현재사용중.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprUserList_현재사용중.RowHeader.DefaultStyle.Locked = False
        Me.sprUserList_현재사용중.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.sprUserList_현재사용중.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprUserList_현재사용중.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_현재사용중.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_현재사용중.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.sprUserList_현재사용중.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.[Single]
        Me.sprUserList_현재사용중.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprUserList_현재사용중.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_현재사용중.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprUserList_현재사용중.SheetCornerStyle.Locked = False
        Me.sprUserList_현재사용중.SheetCornerStyle.Parent = "HeaderDefault"
        Me.sprUserList_현재사용중.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprUserList_현재사용중.SheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_현재사용중.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'sprUserList_중지
        '
        Me.sprUserList_중지.Reset()
        Me.sprUserList_중지.SheetName = "중지"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprUserList_중지.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprUserList_중지.ColumnCount = 11
        Me.sprUserList_중지.RowCount = 0
        Me.sprUserList_중지.ActiveColumnIndex = -1
        Me.sprUserList_중지.ActiveRowIndex = -1
        Me.sprUserList_중지.ActiveSkin = New FarPoint.Win.Spread.SheetSkin("CustomSkin4", System.Drawing.SystemColors.Control, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.LightGray, FarPoint.Win.Spread.GridLines.Both, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(200, Byte), Integer)), System.Drawing.Color.Empty, System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(238, Byte), Integer)), False, False, False, False, False, True, False, True, "HeaderDefault", "HeaderDefault", "HeaderDefault", "DataAreaDefault", "HeaderDefault")
        Me.sprUserList_중지.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_중지.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprUserList_중지.ColumnFooter.DefaultStyle.Locked = False
        Me.sprUserList_중지.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.sprUserList_중지.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprUserList_중지.ColumnFooter.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_중지.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_중지.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprUserList_중지.ColumnFooterSheetCornerStyle.Locked = False
        Me.sprUserList_중지.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.sprUserList_중지.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprUserList_중지.ColumnFooterSheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_중지.ColumnHeader.Cells.Get(0, 0).Value = "사용자 ID"
        Me.sprUserList_중지.ColumnHeader.Cells.Get(0, 1).Value = "사용자 이름"
        Me.sprUserList_중지.ColumnHeader.Cells.Get(0, 2).Value = "인증서ID"
        Me.sprUserList_중지.ColumnHeader.Cells.Get(0, 3).Value = "SSN"
        Me.sprUserList_중지.ColumnHeader.Cells.Get(0, 4).Value = "DN"
        Me.sprUserList_중지.ColumnHeader.Cells.Get(0, 5).Value = "부서"
        Me.sprUserList_중지.ColumnHeader.Cells.Get(0, 6).Value = "세부부서"
        Me.sprUserList_중지.ColumnHeader.Cells.Get(0, 7).Value = "소속"
        Me.sprUserList_중지.ColumnHeader.Cells.Get(0, 8).Value = "시작일자"
        Me.sprUserList_중지.ColumnHeader.Cells.Get(0, 9).Value = "종료일자"
        Me.sprUserList_중지.ColumnHeader.Cells.Get(0, 10).Value = "상태"
        Me.sprUserList_중지.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_중지.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprUserList_중지.ColumnHeader.DefaultStyle.Locked = False
        Me.sprUserList_중지.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.sprUserList_중지.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprUserList_중지.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_중지.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_중지.ColumnHeader.Rows.Get(0).Height = 23.0!
        Me.sprUserList_중지.Columns.Get(0).Label = "사용자 ID"
        Me.sprUserList_중지.Columns.Get(0).Width = 80.0!
        Me.sprUserList_중지.Columns.Get(1).Label = "사용자 이름"
        Me.sprUserList_중지.Columns.Get(1).Width = 80.0!
        Me.sprUserList_중지.Columns.Get(2).Label = "인증서ID"
        Me.sprUserList_중지.Columns.Get(2).Width = 80.0!
        Me.sprUserList_중지.Columns.Get(3).Label = "SSN"
        Me.sprUserList_중지.Columns.Get(3).Width = 80.0!
        Me.sprUserList_중지.Columns.Get(4).Label = "DN"
        Me.sprUserList_중지.Columns.Get(4).Width = 270.0!
        Me.sprUserList_중지.Columns.Get(5).Label = "부서"
        Me.sprUserList_중지.Columns.Get(5).Width = 80.0!
        Me.sprUserList_중지.Columns.Get(6).Label = "세부부서"
        Me.sprUserList_중지.Columns.Get(6).Width = 80.0!
        Me.sprUserList_중지.Columns.Get(7).Label = "소속"
        Me.sprUserList_중지.Columns.Get(7).Width = 80.0!
        Me.sprUserList_중지.Columns.Get(8).Label = "시작일자"
        Me.sprUserList_중지.Columns.Get(8).Width = 80.0!
        Me.sprUserList_중지.Columns.Get(9).Label = "종료일자"
        Me.sprUserList_중지.Columns.Get(9).Width = 80.0!
        Me.sprUserList_중지.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.DefaultStyle.Locked = False
        Me.sprUserList_중지.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprUserList_중지.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprUserList_중지.FilterBar.DefaultStyle.Locked = False
        Me.sprUserList_중지.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.sprUserList_중지.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprUserList_중지.FilterBar.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_중지.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprUserList_중지.FilterBarHeaderStyle.Locked = False
        Me.sprUserList_중지.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.sprUserList_중지.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprUserList_중지.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_중지.RowHeader.Columns.Default.Resizable = False
        Me.sprUserList_중지.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_중지.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprUserList_중지.RowHeader.DefaultStyle.Locked = False
        Me.sprUserList_중지.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.sprUserList_중지.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprUserList_중지.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_중지.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_중지.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.sprUserList_중지.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprUserList_중지.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprUserList_중지.SheetCornerStyle.Locked = False
        Me.sprUserList_중지.SheetCornerStyle.Parent = "HeaderDefault"
        Me.sprUserList_중지.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprUserList_중지.SheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprUserList_중지.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdDelet)
        Me.Panel2.Controls.Add(Me.cmdUpdate)
        Me.Panel2.Controls.Add(Me.cmdInsert)
        Me.Panel2.Controls.Add(Me.txtCertNumber)
        Me.Panel2.Controls.Add(Me.txtCertDN)
        Me.Panel2.Controls.Add(Me.txtCertSSN)
        Me.Panel2.Controls.Add(Me.txtCertID)
        Me.Panel2.Controls.Add(Me.txtName)
        Me.Panel2.Controls.Add(Me.txtUser)
        Me.Panel2.Controls.Add(Me.lblCertNumber)
        Me.Panel2.Controls.Add(Me.LabelX4)
        Me.Panel2.Controls.Add(Me.LabelX3)
        Me.Panel2.Controls.Add(Me.LabelX2)
        Me.Panel2.Controls.Add(Me.LabelX1)
        Me.Panel2.Controls.Add(Me.LabelX5)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(514, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(446, 582)
        Me.Panel2.TabIndex = 200
        '
        'cmdDelet
        '
        Me.cmdDelet.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdDelet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelet.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.cmdDelet.Enabled = False
        Me.cmdDelet.Location = New System.Drawing.Point(375, 13)
        Me.cmdDelet.Name = "cmdDelet"
        Me.cmdDelet.Size = New System.Drawing.Size(58, 26)
        Me.cmdDelet.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmdDelet.Symbol = ChrW(&HF00D)
        Me.cmdDelet.SymbolColor = System.Drawing.Color.Red
        Me.cmdDelet.SymbolSize = 12.0!
        Me.cmdDelet.TabIndex = 133
        Me.cmdDelet.Tag = "2"
        Me.cmdDelet.Text = "삭제"
        '
        'cmdUpdate
        '
        Me.cmdUpdate.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUpdate.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.cmdUpdate.Enabled = False
        Me.cmdUpdate.Location = New System.Drawing.Point(316, 13)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(58, 26)
        Me.cmdUpdate.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmdUpdate.Symbol = ChrW(&HF021)
        Me.cmdUpdate.SymbolColor = System.Drawing.Color.DodgerBlue
        Me.cmdUpdate.SymbolSize = 12.0!
        Me.cmdUpdate.TabIndex = 132
        Me.cmdUpdate.Tag = "1"
        Me.cmdUpdate.Text = "갱신"
        '
        'cmdInsert
        '
        Me.cmdInsert.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdInsert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInsert.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.cmdInsert.Enabled = False
        Me.cmdInsert.Location = New System.Drawing.Point(257, 13)
        Me.cmdInsert.Name = "cmdInsert"
        Me.cmdInsert.Size = New System.Drawing.Size(58, 26)
        Me.cmdInsert.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cmdInsert.Symbol = ChrW(&HF00C)
        Me.cmdInsert.SymbolSize = 12.0!
        Me.cmdInsert.TabIndex = 131
        Me.cmdInsert.Tag = "0"
        Me.cmdInsert.Text = "등록"
        '
        'txtCertNumber
        '
        '
        '
        '
        Me.txtCertNumber.Border.Class = "TextBoxBorder"
        Me.txtCertNumber.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCertNumber.Location = New System.Drawing.Point(122, 209)
        Me.txtCertNumber.Multiline = True
        Me.txtCertNumber.Name = "txtCertNumber"
        Me.txtCertNumber.PreventEnterBeep = True
        Me.txtCertNumber.Size = New System.Drawing.Size(279, 111)
        Me.txtCertNumber.TabIndex = 130
        '
        'txtCertDN
        '
        Me.txtCertDN.BackColor = System.Drawing.SystemColors.InactiveCaption
        '
        '
        '
        Me.txtCertDN.Border.Class = "TextBoxBorder"
        Me.txtCertDN.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCertDN.Enabled = False
        Me.txtCertDN.Location = New System.Drawing.Point(122, 138)
        Me.txtCertDN.Multiline = True
        Me.txtCertDN.Name = "txtCertDN"
        Me.txtCertDN.PreventEnterBeep = True
        Me.txtCertDN.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCertDN.Size = New System.Drawing.Size(279, 65)
        Me.txtCertDN.TabIndex = 129
        '
        'txtCertSSN
        '
        Me.txtCertSSN.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txtCertSSN.Border.Class = "TextBoxBorder"
        Me.txtCertSSN.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCertSSN.Location = New System.Drawing.Point(122, 105)
        Me.txtCertSSN.Name = "txtCertSSN"
        Me.txtCertSSN.PreventEnterBeep = True
        Me.txtCertSSN.Size = New System.Drawing.Size(121, 21)
        Me.txtCertSSN.TabIndex = 128
        '
        'txtCertID
        '
        '
        '
        '
        Me.txtCertID.Border.Class = "TextBoxBorder"
        Me.txtCertID.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCertID.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me.txtCertID.Location = New System.Drawing.Point(122, 73)
        Me.txtCertID.Name = "txtCertID"
        Me.txtCertID.PreventEnterBeep = True
        Me.txtCertID.Size = New System.Drawing.Size(121, 21)
        Me.txtCertID.TabIndex = 127
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.SystemColors.InactiveCaption
        '
        '
        '
        Me.txtName.Border.Class = "TextBoxBorder"
        Me.txtName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtName.Enabled = False
        Me.txtName.Location = New System.Drawing.Point(122, 44)
        Me.txtName.Name = "txtName"
        Me.txtName.PreventEnterBeep = True
        Me.txtName.Size = New System.Drawing.Size(121, 21)
        Me.txtName.TabIndex = 126
        '
        'txtUser
        '
        Me.txtUser.BackColor = System.Drawing.SystemColors.InactiveCaption
        '
        '
        '
        Me.txtUser.Border.Class = "TextBoxBorder"
        Me.txtUser.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtUser.Enabled = False
        Me.txtUser.Location = New System.Drawing.Point(122, 14)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.PreventEnterBeep = True
        Me.txtUser.Size = New System.Drawing.Size(121, 21)
        Me.txtUser.TabIndex = 125
        '
        'lblCertNumber
        '
        Me.lblCertNumber.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblCertNumber.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCertNumber.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCertNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblCertNumber.Location = New System.Drawing.Point(13, 209)
        Me.lblCertNumber.Name = "lblCertNumber"
        Me.lblCertNumber.Size = New System.Drawing.Size(111, 25)
        Me.lblCertNumber.Symbol = ChrW(&HF0DA)
        Me.lblCertNumber.SymbolSize = 10.0!
        Me.lblCertNumber.TabIndex = 124
        Me.lblCertNumber.Text = " 인증서식별번호"
        '
        'LabelX4
        '
        Me.LabelX4.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelX4.Location = New System.Drawing.Point(13, 137)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(90, 25)
        Me.LabelX4.Symbol = ChrW(&HF0DA)
        Me.LabelX4.SymbolSize = 10.0!
        Me.LabelX4.TabIndex = 123
        Me.LabelX4.Text = " 인증서  DN"
        '
        'LabelX3
        '
        Me.LabelX3.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelX3.Location = New System.Drawing.Point(13, 106)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(90, 25)
        Me.LabelX3.Symbol = ChrW(&HF0DA)
        Me.LabelX3.SymbolSize = 10.0!
        Me.LabelX3.TabIndex = 122
        Me.LabelX3.Text = " SSN"
        '
        'LabelX2
        '
        Me.LabelX2.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelX2.Location = New System.Drawing.Point(13, 75)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(90, 25)
        Me.LabelX2.Symbol = ChrW(&HF0DA)
        Me.LabelX2.SymbolSize = 10.0!
        Me.LabelX2.TabIndex = 121
        Me.LabelX2.Text = " 인증서   ID"
        '
        'LabelX1
        '
        Me.LabelX1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelX1.Location = New System.Drawing.Point(13, 44)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(90, 25)
        Me.LabelX1.Symbol = ChrW(&HF0DA)
        Me.LabelX1.SymbolSize = 10.0!
        Me.LabelX1.TabIndex = 120
        Me.LabelX1.Text = " 사용자 이름"
        '
        'LabelX5
        '
        Me.LabelX5.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelX5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabelX5.Location = New System.Drawing.Point(13, 13)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(90, 25)
        Me.LabelX5.Symbol = ChrW(&HF0DA)
        Me.LabelX5.SymbolSize = 10.0!
        Me.LabelX5.TabIndex = 119
        Me.LabelX5.Text = " 사용자   ID"
        '
        'SuperTabItem3
        '
        Me.SuperTabItem3.AttachedControl = Me.SuperTabControlPanel1
        Me.SuperTabItem3.GlobalItem = False
        Me.SuperTabItem3.Name = "SuperTabItem3"
        Me.SuperTabItem3.Text = "인증서 관리"
        '
        'SuperTabControlPanel2
        '
        Me.SuperTabControlPanel2.Controls.Add(Me.sprCertList)
        Me.SuperTabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SuperTabControlPanel2.Location = New System.Drawing.Point(0, 28)
        Me.SuperTabControlPanel2.Name = "SuperTabControlPanel2"
        Me.SuperTabControlPanel2.Size = New System.Drawing.Size(960, 582)
        Me.SuperTabControlPanel2.TabIndex = 0
        Me.SuperTabControlPanel2.TabItem = Me.SuperTabItem1
        '
        'sprCertList
        '
        Me.sprCertList.AccessibleDescription = ""
        Me.sprCertList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprCertList.Location = New System.Drawing.Point(0, 0)
        Me.sprCertList.Name = "sprCertList"
        Me.sprCertList.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprCertList_현재사용중})
        Me.sprCertList.Size = New System.Drawing.Size(960, 582)
        Me.sprCertList.TabIndex = 198
        Me.sprCertList.TabStripInsertTab = False
        '
        'sprCertList_현재사용중
        '
        Me.sprCertList_현재사용중.Reset()
        Me.sprCertList_현재사용중.SheetName = "현재사용중"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprCertList_현재사용중.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprCertList_현재사용중.ColumnCount = 13
        Me.sprCertList_현재사용중.RowCount = 0
        Me.sprCertList_현재사용중.ActiveColumnIndex = -1
        Me.sprCertList_현재사용중.ActiveRowIndex = -1
        Me.sprCertList_현재사용중.AlternatingRows.Get(0).BackColor = System.Drawing.Color.White
        Me.sprCertList_현재사용중.AlternatingRows.Get(1).BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.sprCertList_현재사용중.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprCertList_현재사용중.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.ColumnFooter.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprCertList_현재사용중.ColumnFooter.DefaultStyle.Locked = False
        Me.sprCertList_현재사용중.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.sprCertList_현재사용중.ColumnFooter.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprCertList_현재사용중.ColumnFooter.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprCertList_현재사용중.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprCertList_현재사용중.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.ColumnFooterSheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprCertList_현재사용중.ColumnFooterSheetCornerStyle.Locked = False
        Me.sprCertList_현재사용중.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        Me.sprCertList_현재사용중.ColumnFooterSheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprCertList_현재사용중.ColumnFooterSheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprCertList_현재사용중.ColumnHeader.Cells.Get(0, 0).Value = "사용자 ID"
        Me.sprCertList_현재사용중.ColumnHeader.Cells.Get(0, 1).Value = "사용자 이름"
        Me.sprCertList_현재사용중.ColumnHeader.Cells.Get(0, 2).Value = "인증서ID"
        Me.sprCertList_현재사용중.ColumnHeader.Cells.Get(0, 3).Value = "SSN"
        Me.sprCertList_현재사용중.ColumnHeader.Cells.Get(0, 4).Value = "DN"
        Me.sprCertList_현재사용중.ColumnHeader.Cells.Get(0, 5).Value = "부서"
        Me.sprCertList_현재사용중.ColumnHeader.Cells.Get(0, 6).Value = "세부부서"
        Me.sprCertList_현재사용중.ColumnHeader.Cells.Get(0, 7).Value = "소속"
        Me.sprCertList_현재사용중.ColumnHeader.Cells.Get(0, 8).Value = "시작일자"
        Me.sprCertList_현재사용중.ColumnHeader.Cells.Get(0, 9).Value = "종료일자"
        Me.sprCertList_현재사용중.ColumnHeader.Cells.Get(0, 10).Value = "상태"
        Me.sprCertList_현재사용중.ColumnHeader.Cells.Get(0, 11).Value = "인증서식별번호"
        Me.sprCertList_현재사용중.ColumnHeader.Cells.Get(0, 12).Value = "등록일자"
        Me.sprCertList_현재사용중.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprCertList_현재사용중.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprCertList_현재사용중.ColumnHeader.DefaultStyle.Locked = False
        Me.sprCertList_현재사용중.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.sprCertList_현재사용중.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprCertList_현재사용중.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprCertList_현재사용중.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprCertList_현재사용중.ColumnHeader.Rows.Get(0).Height = 23.0!
        Me.sprCertList_현재사용중.Columns.Get(0).Label = "사용자 ID"
        Me.sprCertList_현재사용중.Columns.Get(0).Width = 80.0!
        Me.sprCertList_현재사용중.Columns.Get(1).Label = "사용자 이름"
        Me.sprCertList_현재사용중.Columns.Get(1).Width = 80.0!
        Me.sprCertList_현재사용중.Columns.Get(2).Label = "인증서ID"
        Me.sprCertList_현재사용중.Columns.Get(2).Width = 80.0!
        Me.sprCertList_현재사용중.Columns.Get(3).Label = "SSN"
        Me.sprCertList_현재사용중.Columns.Get(3).Width = 80.0!
        Me.sprCertList_현재사용중.Columns.Get(4).Label = "DN"
        Me.sprCertList_현재사용중.Columns.Get(4).Width = 270.0!
        Me.sprCertList_현재사용중.Columns.Get(5).Label = "부서"
        Me.sprCertList_현재사용중.Columns.Get(5).Width = 80.0!
        Me.sprCertList_현재사용중.Columns.Get(6).Label = "세부부서"
        Me.sprCertList_현재사용중.Columns.Get(6).Width = 80.0!
        Me.sprCertList_현재사용중.Columns.Get(7).Label = "소속"
        Me.sprCertList_현재사용중.Columns.Get(7).Width = 80.0!
        Me.sprCertList_현재사용중.Columns.Get(8).Label = "시작일자"
        Me.sprCertList_현재사용중.Columns.Get(8).Width = 80.0!
        Me.sprCertList_현재사용중.Columns.Get(9).Label = "종료일자"
        Me.sprCertList_현재사용중.Columns.Get(9).Width = 80.0!
        Me.sprCertList_현재사용중.Columns.Get(11).Label = "인증서식별번호"
        Me.sprCertList_현재사용중.Columns.Get(11).Width = 100.0!
        Me.sprCertList_현재사용중.Columns.Get(12).Label = "등록일자"
        Me.sprCertList_현재사용중.Columns.Get(12).Width = 80.0!
        Me.sprCertList_현재사용중.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.DefaultStyle.Locked = False
        Me.sprCertList_현재사용중.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.FilterBar.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprCertList_현재사용중.FilterBar.DefaultStyle.Locked = False
        Me.sprCertList_현재사용중.FilterBar.DefaultStyle.Parent = "FilterBarDefaultEnhanced"
        Me.sprCertList_현재사용중.FilterBar.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprCertList_현재사용중.FilterBar.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprCertList_현재사용중.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.FilterBarHeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprCertList_현재사용중.FilterBarHeaderStyle.Locked = False
        Me.sprCertList_현재사용중.FilterBarHeaderStyle.Parent = "RowHeaderDefaultEnhanced"
        Me.sprCertList_현재사용중.FilterBarHeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprCertList_현재사용중.FilterBarHeaderStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprCertList_현재사용중.RowHeader.Columns.Default.Resizable = False
        Me.sprCertList_현재사용중.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprCertList_현재사용중.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprCertList_현재사용중.RowHeader.DefaultStyle.Locked = False
        Me.sprCertList_현재사용중.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.sprCertList_현재사용중.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprCertList_현재사용중.RowHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprCertList_현재사용중.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprCertList_현재사용중.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.sprCertList_현재사용중.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprCertList_현재사용중.SheetCornerStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.sprCertList_현재사용중.SheetCornerStyle.Locked = False
        Me.sprCertList_현재사용중.SheetCornerStyle.Parent = "HeaderDefault"
        Me.sprCertList_현재사용중.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.General
        Me.sprCertList_현재사용중.SheetCornerStyle.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.sprCertList_현재사용중.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'SuperTabItem1
        '
        Me.SuperTabItem1.AttachedControl = Me.SuperTabControlPanel2
        Me.SuperTabItem1.GlobalItem = False
        Me.SuperTabItem1.Name = "SuperTabItem1"
        Me.SuperTabItem1.Text = "인증서 리스트"
        '
        'frmEMRCertManagement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 647)
        Me.Controls.Add(Me.tabCert)
        Me.Controls.Add(Me.PanelEx5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEMRCertManagement"
        Me.Text = "인증서 관리"
        Me.PanelEx5.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        CType(Me.tabCert, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCert.ResumeLayout(False)
        Me.SuperTabControlPanel1.ResumeLayout(False)
        CType(Me.sprUserList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprUserList_현재사용중, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprUserList_중지, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.SuperTabControlPanel2.ResumeLayout(False)
        CType(Me.sprCertList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprCertList_현재사용중, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelEx5 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents cmdEnd As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdAdd As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tabCert As DevComponents.DotNetBar.SuperTabControl
    Friend WithEvents SuperTabControlPanel1 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents sprUserList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprUserList_현재사용중 As FarPoint.Win.Spread.SheetView
    Friend WithEvents sprUserList_중지 As FarPoint.Win.Spread.SheetView
    Friend WithEvents SuperTabItem3 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents SuperTabControlPanel2 As DevComponents.DotNetBar.SuperTabControlPanel
    Friend WithEvents SuperTabItem1 As DevComponents.DotNetBar.SuperTabItem
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents cmdSearch As DevComponents.DotNetBar.ButtonX
    Friend WithEvents dtpYmd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optEnd_2 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents optEnd_1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents optEnd_0 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblCertNumber As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtCertNumber As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCertDN As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCertSSN As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtCertID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtUser As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cmdDelet As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdUpdate As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdInsert As DevComponents.DotNetBar.ButtonX
    Friend WithEvents sprCertList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprCertList_현재사용중 As FarPoint.Win.Spread.SheetView
End Class
