<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBirthInfoManagement
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBirthInfoManagement))
        Dim FlatScrollBarRenderer1 As FarPoint.Win.Spread.FlatScrollBarRenderer = New FarPoint.Win.Spread.FlatScrollBarRenderer
        Dim FlatScrollBarRenderer2 As FarPoint.Win.Spread.FlatScrollBarRenderer = New FarPoint.Win.Spread.FlatScrollBarRenderer
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.pnlTop = New DevExpress.XtraEditors.PanelControl()
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnSubmit = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.cmbSaup = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.pnlStatus = New DevComponents.DotNetBar.PanelEx()
        Me.optStatus1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.optStatus0 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.dtpEymd = New System.Windows.Forms.DateTimePicker()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.dtpSymd = New System.Windows.Forms.DateTimePicker()
        Me.btnSeek = New DevExpress.XtraEditors.SimpleButton()
        Me.btnExcel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnExit = New DevExpress.XtraEditors.SimpleButton()
        Me.btnPrint = New DevExpress.XtraEditors.SimpleButton()
        Me.pnlBottom = New DevExpress.XtraEditors.PanelControl()
        Me.pnlFill = New DevExpress.XtraEditors.PanelControl()
        Me.sprList = New FarPoint.Win.Spread.FpSpread()
        Me.sprList_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.mnuMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.mnuSelect = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuDeSelect = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuSubmit = New DevExpress.XtraBars.BarButtonItem()
        Me.mnuCancel = New DevExpress.XtraBars.BarButtonItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.pnlTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.pnlStatus.SuspendLayout()
        CType(Me.pnlBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlFill, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFill.SuspendLayout()
        CType(Me.sprList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprList_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnuMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.btnCancel)
        Me.pnlTop.Controls.Add(Me.btnSubmit)
        Me.pnlTop.Controls.Add(Me.LabelX1)
        Me.pnlTop.Controls.Add(Me.cmbSaup)
        Me.pnlTop.Controls.Add(Me.LabelX3)
        Me.pnlTop.Controls.Add(Me.pnlStatus)
        Me.pnlTop.Controls.Add(Me.dtpEymd)
        Me.pnlTop.Controls.Add(Me.LabelControl1)
        Me.pnlTop.Controls.Add(Me.dtpSymd)
        Me.pnlTop.Controls.Add(Me.btnSeek)
        Me.pnlTop.Controls.Add(Me.btnExcel)
        Me.pnlTop.Controls.Add(Me.btnExit)
        Me.pnlTop.Controls.Add(Me.btnPrint)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1099, 40)
        Me.pnlTop.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Appearance.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnCancel.Appearance.Options.UseFont = True
        Me.btnCancel.ImageOptions.Image = CType(resources.GetObject("btnCancel.ImageOptions.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(830, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 21)
        Me.btnCancel.TabIndex = 142
        Me.btnCancel.Tag = "CANCEL"
        Me.btnCancel.Text = "제출취소"
        '
        'btnSubmit
        '
        Me.btnSubmit.Appearance.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnSubmit.Appearance.Options.UseFont = True
        Me.btnSubmit.ImageOptions.Image = CType(resources.GetObject("btnSubmit.ImageOptions.Image"), System.Drawing.Image)
        Me.btnSubmit.Location = New System.Drawing.Point(753, 10)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(76, 21)
        Me.btnSubmit.TabIndex = 141
        Me.btnSubmit.Tag = "SUBMIT"
        Me.btnSubmit.Text = "확정제출"
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Location = New System.Drawing.Point(12, 10)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(54, 19)
        Me.LabelX1.TabIndex = 134
        Me.LabelX1.Text = "사업자"
        Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'cmbSaup
        '
        Me.cmbSaup.DisplayMember = "Text"
        Me.cmbSaup.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbSaup.FormattingEnabled = True
        Me.cmbSaup.ItemHeight = 17
        Me.cmbSaup.Location = New System.Drawing.Point(72, 9)
        Me.cmbSaup.Name = "cmbSaup"
        Me.cmbSaup.Size = New System.Drawing.Size(82, 23)
        Me.cmbSaup.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmbSaup.TabIndex = 135
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Location = New System.Drawing.Point(160, 10)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(61, 19)
        Me.LabelX3.TabIndex = 136
        Me.LabelX3.Text = "확정여부"
        Me.LabelX3.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'pnlStatus
        '
        Me.pnlStatus.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlStatus.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlStatus.Controls.Add(Me.optStatus1)
        Me.pnlStatus.Controls.Add(Me.optStatus0)
        Me.pnlStatus.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlStatus.Location = New System.Drawing.Point(227, 6)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(168, 28)
        Me.pnlStatus.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlStatus.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlStatus.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlStatus.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlStatus.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlStatus.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlStatus.Style.GradientAngle = 90
        Me.pnlStatus.TabIndex = 137
        '
        'optStatus1
        '
        '
        '
        '
        Me.optStatus1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.optStatus1.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.optStatus1.Location = New System.Drawing.Point(85, 5)
        Me.optStatus1.Name = "optStatus1"
        Me.optStatus1.Size = New System.Drawing.Size(78, 17)
        Me.optStatus1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.optStatus1.TabIndex = 1
        Me.optStatus1.Text = "확정제출"
        '
        'optStatus0
        '
        '
        '
        '
        Me.optStatus0.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.optStatus0.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.optStatus0.Checked = True
        Me.optStatus0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.optStatus0.CheckValue = "Y"
        Me.optStatus0.Location = New System.Drawing.Point(7, 5)
        Me.optStatus0.Name = "optStatus0"
        Me.optStatus0.Size = New System.Drawing.Size(77, 17)
        Me.optStatus0.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.optStatus0.TabIndex = 0
        Me.optStatus0.Text = "임시저장"
        '
        'dtpEymd
        '
        Me.dtpEymd.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.dtpEymd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEymd.Location = New System.Drawing.Point(568, 9)
        Me.dtpEymd.Name = "dtpEymd"
        Me.dtpEymd.Size = New System.Drawing.Size(103, 22)
        Me.dtpEymd.TabIndex = 129
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(429, 13)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(26, 13)
        Me.LabelControl1.TabIndex = 128
        Me.LabelControl1.Text = "기간"
        '
        'dtpSymd
        '
        Me.dtpSymd.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.dtpSymd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpSymd.Location = New System.Drawing.Point(461, 9)
        Me.dtpSymd.Name = "dtpSymd"
        Me.dtpSymd.Size = New System.Drawing.Size(103, 22)
        Me.dtpSymd.TabIndex = 127
        '
        'btnSeek
        '
        Me.btnSeek.Appearance.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnSeek.Appearance.Options.UseFont = True
        Me.btnSeek.ImageOptions.Image = CType(resources.GetObject("btnSeek.ImageOptions.Image"), System.Drawing.Image)
        Me.btnSeek.Location = New System.Drawing.Point(674, 10)
        Me.btnSeek.Name = "btnSeek"
        Me.btnSeek.Size = New System.Drawing.Size(53, 21)
        Me.btnSeek.TabIndex = 126
        Me.btnSeek.Tag = "SEEK"
        Me.btnSeek.Text = "조회"
        '
        'btnExcel
        '
        Me.btnExcel.Appearance.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnExcel.Appearance.Options.UseFont = True
        Me.btnExcel.ImageOptions.Image = CType(resources.GetObject("btnExcel.ImageOptions.Image"), System.Drawing.Image)
        Me.btnExcel.Location = New System.Drawing.Point(979, 7)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(56, 26)
        Me.btnExcel.TabIndex = 125
        Me.btnExcel.Tag = "EXCEL"
        Me.btnExcel.Text = "엑셀"
        '
        'btnExit
        '
        Me.btnExit.Appearance.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnExit.Appearance.Options.UseFont = True
        Me.btnExit.ImageOptions.Image = CType(resources.GetObject("btnExit.ImageOptions.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(1036, 7)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(56, 26)
        Me.btnExit.TabIndex = 124
        Me.btnExit.Text = "종료"
        '
        'btnPrint
        '
        Me.btnPrint.Appearance.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnPrint.Appearance.Options.UseFont = True
        Me.btnPrint.ImageOptions.Image = CType(resources.GetObject("btnPrint.ImageOptions.Image"), System.Drawing.Image)
        Me.btnPrint.Location = New System.Drawing.Point(922, 7)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(56, 26)
        Me.btnPrint.TabIndex = 123
        Me.btnPrint.Tag = "PRINT"
        Me.btnPrint.Text = "출력"
        '
        'pnlBottom
        '
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 614)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1099, 19)
        Me.pnlBottom.TabIndex = 1
        '
        'pnlFill
        '
        Me.pnlFill.Controls.Add(Me.sprList)
        Me.pnlFill.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFill.Location = New System.Drawing.Point(0, 40)
        Me.pnlFill.Name = "pnlFill"
        Me.pnlFill.Size = New System.Drawing.Size(1099, 574)
        Me.pnlFill.TabIndex = 2
        '
        'sprList
        '
        Me.sprList.AccessibleDescription = "sprList, Sheet1, Row 0, Column 0"
        Me.sprList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sprList.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.sprList.HorizontalScrollBar.Name = ""
        FlatScrollBarRenderer1.ArrowColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(121, Byte), Integer))
        FlatScrollBarRenderer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        FlatScrollBarRenderer1.BorderActiveColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        FlatScrollBarRenderer1.TrackBarBackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.sprList.HorizontalScrollBar.Renderer = FlatScrollBarRenderer1
        Me.sprList.Location = New System.Drawing.Point(2, 2)
        Me.sprList.Name = "sprList"
        Me.sprList.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprList_Sheet1})
        Me.sprList.Size = New System.Drawing.Size(1095, 570)
        Me.sprList.TabIndex = 23
        Me.sprList.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.sprList.VerticalScrollBar.Name = ""
        FlatScrollBarRenderer2.ArrowColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(121, Byte), Integer))
        FlatScrollBarRenderer2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        FlatScrollBarRenderer2.BorderActiveColor = System.Drawing.Color.FromArgb(CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer), CType(CType(171, Byte), Integer))
        FlatScrollBarRenderer2.TrackBarBackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.sprList.VerticalScrollBar.Renderer = FlatScrollBarRenderer2
        '
        'sprList_Sheet1
        '
        Me.sprList_Sheet1.Reset()
        Me.sprList_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprList_Sheet1.ColumnCount = 13
        Me.sprList_Sheet1.ColumnHeader.RowCount = 2
        Me.sprList_Sheet1.RowCount = 1
        Me.sprList_Sheet1.Cells.Get(0, 7).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 8).Value = ""
        Me.sprList_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnFooter.DefaultStyle.Locked = False
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.Locked = False
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 0).RowSpan = 2
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "선택"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 1).ColumnSpan = 3
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "산모정보"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 4).ColumnSpan = 6
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "신생아정보"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "성"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "생년월일"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 10).RowSpan = 2
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 10).Value = "생성일시"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 11).RowSpan = 2
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 11).Value = "제출일시"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 12).RowSpan = 2
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 12).Value = "취소사유"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(1, 0).Value = "C"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(1, 1).Value = "주민번호"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(1, 2).Value = "이름"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(1, 3).Value = "신생아출생수"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(1, 4).Value = "주민번호"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(1, 5).Value = "이름"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(1, 6).Value = "생년월일"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(1, 7).Value = "성"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(1, 8).Value = "출생순서"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(1, 9).Value = "출생시분"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(1, 10).Value = "생성일시"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(1, 11).Value = "제출일시"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(1, 12).Value = "취소사유"
        Me.sprList_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.sprList_Sheet1.ColumnHeader.Rows.Get(0).Height = 22.0!
        Me.sprList_Sheet1.ColumnHeader.Rows.Get(1).Height = 33.0!
        Me.sprList_Sheet1.Columns.Get(0).CellType = CheckBoxCellType1
        Me.sprList_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(0).Label = "C"
        Me.sprList_Sheet1.Columns.Get(0).Locked = False
        Me.sprList_Sheet1.Columns.Get(0).Tag = "C"
        Me.sprList_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(0).Width = 37.0!
        Me.sprList_Sheet1.Columns.Get(1).CellType = TextCellType1
        Me.sprList_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(1).Label = "주민번호"
        Me.sprList_Sheet1.Columns.Get(1).Locked = True
        Me.sprList_Sheet1.Columns.Get(1).Tag = "산모주민번호"
        Me.sprList_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(1).Width = 111.0!
        Me.sprList_Sheet1.Columns.Get(2).CellType = TextCellType2
        Me.sprList_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(2).InputScope = FarPoint.Win.InputScopeNameValue.Default
        Me.sprList_Sheet1.Columns.Get(2).Label = "이름"
        Me.sprList_Sheet1.Columns.Get(2).Locked = True
        Me.sprList_Sheet1.Columns.Get(2).Tag = "산모이름"
        Me.sprList_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(2).Width = 102.0!
        Me.sprList_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(3).Label = "신생아출생수"
        Me.sprList_Sheet1.Columns.Get(3).Tag = "신생아출생수"
        Me.sprList_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(3).Width = 46.0!
        Me.sprList_Sheet1.Columns.Get(4).CellType = TextCellType3
        Me.sprList_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(4).Label = "주민번호"
        Me.sprList_Sheet1.Columns.Get(4).Locked = True
        Me.sprList_Sheet1.Columns.Get(4).Tag = "신생아주민번호"
        Me.sprList_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(4).Width = 111.0!
        Me.sprList_Sheet1.Columns.Get(5).CellType = TextCellType4
        Me.sprList_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(5).Label = "이름"
        Me.sprList_Sheet1.Columns.Get(5).Locked = True
        Me.sprList_Sheet1.Columns.Get(5).Tag = "신생아이름"
        Me.sprList_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(5).Width = 102.0!
        Me.sprList_Sheet1.Columns.Get(6).CellType = TextCellType5
        Me.sprList_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(6).Label = "생년월일"
        Me.sprList_Sheet1.Columns.Get(6).Locked = True
        Me.sprList_Sheet1.Columns.Get(6).Tag = "신생아생년월일"
        Me.sprList_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(6).Width = 89.0!
        Me.sprList_Sheet1.Columns.Get(7).CellType = TextCellType6
        Me.sprList_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(7).Label = "성"
        Me.sprList_Sheet1.Columns.Get(7).Locked = True
        Me.sprList_Sheet1.Columns.Get(7).Tag = "신생아성"
        Me.sprList_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(7).Width = 36.0!
        Me.sprList_Sheet1.Columns.Get(8).CellType = TextCellType6
        Me.sprList_Sheet1.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(8).Label = "출생순서"
        Me.sprList_Sheet1.Columns.Get(8).Locked = True
        Me.sprList_Sheet1.Columns.Get(8).Tag = "신생아출생순서"
        Me.sprList_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(9).CellType = TextCellType7
        Me.sprList_Sheet1.Columns.Get(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(9).Label = "출생시분"
        Me.sprList_Sheet1.Columns.Get(9).Locked = True
        Me.sprList_Sheet1.Columns.Get(9).Tag = "신생아출생시분"
        Me.sprList_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(9).Width = 56.0!
        Me.sprList_Sheet1.Columns.Get(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(10).Label = "생성일시"
        Me.sprList_Sheet1.Columns.Get(10).Tag = "생성일시"
        Me.sprList_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(10).Width = 136.0!
        Me.sprList_Sheet1.Columns.Get(11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(11).Label = "제출일시"
        Me.sprList_Sheet1.Columns.Get(11).Locked = True
        Me.sprList_Sheet1.Columns.Get(11).Tag = "제출일시"
        Me.sprList_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(11).Width = 136.0!
        Me.sprList_Sheet1.Columns.Get(12).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(12).Label = "취소사유"
        Me.sprList_Sheet1.Columns.Get(12).Tag = "취소사유"
        Me.sprList_Sheet1.Columns.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(12).Width = 190.0!
        Me.sprList_Sheet1.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.DefaultStyle.Locked = False
        Me.sprList_Sheet1.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.FilterBar.DefaultStyle.Locked = False
        Me.sprList_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.FilterBarHeaderStyle.Locked = False
        Me.sprList_Sheet1.Protect = True
        Me.sprList_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprList_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.sprList_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.SheetCornerStyle.Locked = False
        Me.sprList_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'mnuMenu
        '
        Me.mnuMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.mnuSelect), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuDeSelect), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuSubmit, True), New DevExpress.XtraBars.LinkPersistInfo(Me.mnuCancel)})
        Me.mnuMenu.Manager = Me.BarManager1
        Me.mnuMenu.Name = "mnuMenu"
        '
        'mnuSelect
        '
        Me.mnuSelect.Caption = "선택"
        Me.mnuSelect.Id = 0
        Me.mnuSelect.Name = "mnuSelect"
        Me.mnuSelect.Tag = "SELECT"
        '
        'mnuDeSelect
        '
        Me.mnuDeSelect.Caption = "선택취소"
        Me.mnuDeSelect.Id = 1
        Me.mnuDeSelect.Name = "mnuDeSelect"
        Me.mnuDeSelect.Tag = "DESELECT"
        '
        'mnuSubmit
        '
        Me.mnuSubmit.Caption = "확정제출"
        Me.mnuSubmit.Id = 2
        Me.mnuSubmit.Name = "mnuSubmit"
        Me.mnuSubmit.Tag = "SUBMIT"
        '
        'mnuCancel
        '
        Me.mnuCancel.Caption = "제출취소"
        Me.mnuCancel.Id = 3
        Me.mnuCancel.Name = "mnuCancel"
        Me.mnuCancel.Tag = "CANCEL"
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.mnuSelect, Me.mnuDeSelect, Me.mnuSubmit, Me.mnuCancel})
        Me.BarManager1.MaxItemId = 4
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1099, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 633)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1099, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 633)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1099, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 633)
        '
        'frmBirthInfoManagement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1099, 633)
        Me.Controls.Add(Me.pnlFill)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBirthInfoManagement"
        Me.Text = "출산통보 관리시스템"
        CType(Me.pnlTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlStatus.ResumeLayout(False)
        CType(Me.pnlBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlFill, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFill.ResumeLayout(False)
        CType(Me.sprList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprList_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents pnlBottom As DevExpress.XtraEditors.PanelControl
    Friend WithEvents pnlFill As DevExpress.XtraEditors.PanelControl
    Friend WithEvents sprList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprList_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnSeek As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnExcel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnExit As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnPrint As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents dtpEymd As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtpSymd As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents cmbSaup As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents pnlStatus As DevComponents.DotNetBar.PanelEx
    Friend WithEvents optStatus1 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents optStatus0 As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents mnuMenu As DevExpress.XtraBars.PopupMenu
    Friend WithEvents mnuSelect As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuDeSelect As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuSubmit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents mnuCancel As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnSubmit As DevExpress.XtraEditors.SimpleButton
End Class
