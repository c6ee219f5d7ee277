<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm만성질환대상자
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm만성질환대상자))
        Dim FlatScrollBarRenderer1 As FarPoint.Win.Spread.FlatScrollBarRenderer = New FarPoint.Win.Spread.FlatScrollBarRenderer()
        Dim FlatScrollBarRenderer2 As FarPoint.Win.Spread.FlatScrollBarRenderer = New FarPoint.Win.Spread.FlatScrollBarRenderer()
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.pnlTop = New DevExpress.XtraEditors.PanelControl()
        Me.btnExit = New DevExpress.XtraEditors.SimpleButton()
        Me.pnlCenter = New DevExpress.XtraEditors.PanelControl()
        Me.sprList = New FarPoint.Win.Spread.FpSpread()
        Me.sprList_Sheet1 = New FarPoint.Win.Spread.SheetView()
        CType(Me.pnlTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        CType(Me.pnlCenter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCenter.SuspendLayout()
        CType(Me.sprList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprList_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.btnExit)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1014, 32)
        Me.pnlTop.TabIndex = 0
        '
        'btnExit
        '
        Me.btnExit.ImageOptions.Image = CType(resources.GetObject("btnExit.ImageOptions.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(949, 6)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(56, 22)
        Me.btnExit.TabIndex = 0
        Me.btnExit.Text = "종료"
        '
        'pnlCenter
        '
        Me.pnlCenter.Controls.Add(Me.sprList)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCenter.Location = New System.Drawing.Point(0, 32)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(1014, 418)
        Me.pnlCenter.TabIndex = 0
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
        Me.sprList.Size = New System.Drawing.Size(1010, 414)
        Me.sprList.TabIndex = 13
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
        Me.sprList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprList_Sheet1.ColumnCount = 23
        Me.sprList_Sheet1.RowCount = 1
        Me.sprList_Sheet1.Cells.Get(0, 0).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 1).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 2).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 3).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 4).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 5).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 6).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 7).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 8).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 9).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 10).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 11).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 12).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 13).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 14).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 15).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 16).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 17).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 18).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 19).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 20).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 21).Value = ""
        Me.sprList_Sheet1.Cells.Get(0, 22).Value = ""
        Me.sprList_Sheet1.ColumnFooter.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnFooter.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnFooter.DefaultStyle.Locked = False
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnFooterSheetCornerStyle.Locked = False
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "수진자명"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "성"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "나이"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "생년월일"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "전화번호"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "주기차수"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "일련번호"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "질환구분"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "주기단계"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "위험지표"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 10).Value = "관리주기"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 11).Value = "계획수립일"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 12).Value = "주기종료일"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 13).Value = "개인정보동의여부"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 14).Value = "개인정보동의일자"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 15).Value = "요양기관기호"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 16).Value = "의사명"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 17).Value = "의사면허번호"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 18).Value = "포괄평가계획수립"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 19).Value = "점검/평가"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 20).Value = "환자관리"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 21).Value = "교육상담"
        Me.sprList_Sheet1.ColumnHeader.Cells.Get(0, 22).Value = "모니터링"
        Me.sprList_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.sprList_Sheet1.ColumnHeader.Rows.Get(0).Height = 28.0!
        Me.sprList_Sheet1.Columns.Get(0).CellType = TextCellType1
        Me.sprList_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(0).Label = "수진자명"
        Me.sprList_Sheet1.Columns.Get(0).Locked = True
        Me.sprList_Sheet1.Columns.Get(0).Tag = "수진자명"
        Me.sprList_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(0).Width = 75.0!
        Me.sprList_Sheet1.Columns.Get(1).CellType = TextCellType2
        Me.sprList_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(1).Label = "성"
        Me.sprList_Sheet1.Columns.Get(1).Locked = True
        Me.sprList_Sheet1.Columns.Get(1).Tag = "성"
        Me.sprList_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(1).Width = 29.0!
        Me.sprList_Sheet1.Columns.Get(2).CellType = TextCellType2
        Me.sprList_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(2).Label = "나이"
        Me.sprList_Sheet1.Columns.Get(2).Locked = True
        Me.sprList_Sheet1.Columns.Get(2).Tag = "나이"
        Me.sprList_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(2).Width = 45.0!
        Me.sprList_Sheet1.Columns.Get(3).CellType = TextCellType2
        Me.sprList_Sheet1.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(3).Label = "생년월일"
        Me.sprList_Sheet1.Columns.Get(3).Locked = True
        Me.sprList_Sheet1.Columns.Get(3).Tag = "생년월일"
        Me.sprList_Sheet1.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(3).Width = 82.0!
        Me.sprList_Sheet1.Columns.Get(4).CellType = TextCellType3
        Me.sprList_Sheet1.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(4).Label = "전화번호"
        Me.sprList_Sheet1.Columns.Get(4).Locked = True
        Me.sprList_Sheet1.Columns.Get(4).Tag = "전화번호"
        Me.sprList_Sheet1.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(4).Width = 113.0!
        Me.sprList_Sheet1.Columns.Get(5).CellType = TextCellType2
        Me.sprList_Sheet1.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(5).Label = "주기차수"
        Me.sprList_Sheet1.Columns.Get(5).Locked = True
        Me.sprList_Sheet1.Columns.Get(5).Tag = "주기차수"
        Me.sprList_Sheet1.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(5).Width = 61.0!
        Me.sprList_Sheet1.Columns.Get(6).CellType = TextCellType1
        Me.sprList_Sheet1.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(6).Label = "일련번호"
        Me.sprList_Sheet1.Columns.Get(6).Locked = True
        Me.sprList_Sheet1.Columns.Get(6).Tag = "일련번호"
        Me.sprList_Sheet1.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(6).Width = 61.0!
        Me.sprList_Sheet1.Columns.Get(7).CellType = TextCellType3
        Me.sprList_Sheet1.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(7).Label = "질환구분"
        Me.sprList_Sheet1.Columns.Get(7).Locked = True
        Me.sprList_Sheet1.Columns.Get(7).Tag = "질환구분"
        Me.sprList_Sheet1.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(7).Width = 113.0!
        Me.sprList_Sheet1.Columns.Get(8).CellType = TextCellType3
        Me.sprList_Sheet1.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(8).Label = "주기단계"
        Me.sprList_Sheet1.Columns.Get(8).Locked = True
        Me.sprList_Sheet1.Columns.Get(8).Tag = "주기단계"
        Me.sprList_Sheet1.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(8).Width = 81.0!
        Me.sprList_Sheet1.Columns.Get(9).CellType = TextCellType1
        Me.sprList_Sheet1.Columns.Get(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(9).Label = "위험지표"
        Me.sprList_Sheet1.Columns.Get(9).Locked = True
        Me.sprList_Sheet1.Columns.Get(9).Tag = "위험지표"
        Me.sprList_Sheet1.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(9).Width = 79.0!
        Me.sprList_Sheet1.Columns.Get(10).CellType = TextCellType1
        Me.sprList_Sheet1.Columns.Get(10).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(10).Label = "관리주기"
        Me.sprList_Sheet1.Columns.Get(10).Locked = True
        Me.sprList_Sheet1.Columns.Get(10).Tag = "관리주기"
        Me.sprList_Sheet1.Columns.Get(10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(10).Width = 142.0!
        Me.sprList_Sheet1.Columns.Get(11).CellType = TextCellType2
        Me.sprList_Sheet1.Columns.Get(11).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(11).Label = "계획수립일"
        Me.sprList_Sheet1.Columns.Get(11).Locked = True
        Me.sprList_Sheet1.Columns.Get(11).Tag = "계획수립일"
        Me.sprList_Sheet1.Columns.Get(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(11).Width = 82.0!
        Me.sprList_Sheet1.Columns.Get(12).CellType = TextCellType2
        Me.sprList_Sheet1.Columns.Get(12).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(12).Label = "주기종료일"
        Me.sprList_Sheet1.Columns.Get(12).Locked = True
        Me.sprList_Sheet1.Columns.Get(12).Tag = "주기종료일"
        Me.sprList_Sheet1.Columns.Get(12).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(12).Width = 82.0!
        Me.sprList_Sheet1.Columns.Get(13).CellType = TextCellType4
        Me.sprList_Sheet1.Columns.Get(13).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(13).Label = "개인정보동의여부"
        Me.sprList_Sheet1.Columns.Get(13).Locked = True
        Me.sprList_Sheet1.Columns.Get(13).Tag = "개인정보동의여부"
        Me.sprList_Sheet1.Columns.Get(13).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(13).Width = 55.0!
        Me.sprList_Sheet1.Columns.Get(14).CellType = TextCellType5
        Me.sprList_Sheet1.Columns.Get(14).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(14).Label = "개인정보동의일자"
        Me.sprList_Sheet1.Columns.Get(14).Locked = True
        Me.sprList_Sheet1.Columns.Get(14).Tag = "개인정보동의일자"
        Me.sprList_Sheet1.Columns.Get(14).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(14).Width = 82.0!
        Me.sprList_Sheet1.Columns.Get(15).CellType = TextCellType5
        Me.sprList_Sheet1.Columns.Get(15).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(15).Label = "요양기관기호"
        Me.sprList_Sheet1.Columns.Get(15).Locked = True
        Me.sprList_Sheet1.Columns.Get(15).Tag = "요양기관기호"
        Me.sprList_Sheet1.Columns.Get(15).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(16).CellType = TextCellType6
        Me.sprList_Sheet1.Columns.Get(16).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.sprList_Sheet1.Columns.Get(16).Label = "의사명"
        Me.sprList_Sheet1.Columns.Get(16).Locked = True
        Me.sprList_Sheet1.Columns.Get(16).Tag = "의사명"
        Me.sprList_Sheet1.Columns.Get(16).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(16).Width = 76.0!
        Me.sprList_Sheet1.Columns.Get(17).CellType = TextCellType5
        Me.sprList_Sheet1.Columns.Get(17).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(17).Label = "의사면허번호"
        Me.sprList_Sheet1.Columns.Get(17).Locked = True
        Me.sprList_Sheet1.Columns.Get(17).Tag = "의사면허번호"
        Me.sprList_Sheet1.Columns.Get(17).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(17).Width = 63.0!
        Me.sprList_Sheet1.Columns.Get(18).CellType = TextCellType5
        Me.sprList_Sheet1.Columns.Get(18).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(18).Label = "포괄평가계획수립"
        Me.sprList_Sheet1.Columns.Get(18).Locked = True
        Me.sprList_Sheet1.Columns.Get(18).Tag = "포괄평가계획수립"
        Me.sprList_Sheet1.Columns.Get(18).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(19).CellType = TextCellType5
        Me.sprList_Sheet1.Columns.Get(19).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(19).Label = "점검/평가"
        Me.sprList_Sheet1.Columns.Get(19).Locked = True
        Me.sprList_Sheet1.Columns.Get(19).Tag = "점검/평가"
        Me.sprList_Sheet1.Columns.Get(19).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(20).CellType = TextCellType5
        Me.sprList_Sheet1.Columns.Get(20).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(20).Label = "환자관리"
        Me.sprList_Sheet1.Columns.Get(20).Locked = True
        Me.sprList_Sheet1.Columns.Get(20).Tag = "환자관리"
        Me.sprList_Sheet1.Columns.Get(20).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(21).CellType = TextCellType5
        Me.sprList_Sheet1.Columns.Get(21).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(21).Label = "교육상담"
        Me.sprList_Sheet1.Columns.Get(21).Locked = True
        Me.sprList_Sheet1.Columns.Get(21).Tag = "교육상담"
        Me.sprList_Sheet1.Columns.Get(21).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(22).CellType = TextCellType5
        Me.sprList_Sheet1.Columns.Get(22).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.sprList_Sheet1.Columns.Get(22).Label = "모니터링"
        Me.sprList_Sheet1.Columns.Get(22).Locked = True
        Me.sprList_Sheet1.Columns.Get(22).Tag = "모니터링"
        Me.sprList_Sheet1.Columns.Get(22).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.DefaultStyle.Locked = False
        Me.sprList_Sheet1.FilterBar.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.FilterBar.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.FilterBar.DefaultStyle.Locked = False
        Me.sprList_Sheet1.FilterBarHeaderStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.FilterBarHeaderStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.FilterBarHeaderStyle.Locked = False
        Me.sprList_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.ExtendedSelect
        Me.sprList_Sheet1.Protect = True
        Me.sprList_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprList_Sheet1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.RowHeader.DefaultStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.sprList_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.sprList_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprList_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.SheetCornerStyle.ForeColor = System.Drawing.Color.Empty
        Me.sprList_Sheet1.SheetCornerStyle.Locked = False
        Me.sprList_Sheet1.SheetCornerStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.sprList_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frm만성질환대상자
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1014, 450)
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.pnlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm만성질환대상자"
        Me.Text = "일차의료 만성질환 대상자 조회"
        CType(Me.pnlTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        CType(Me.pnlCenter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCenter.ResumeLayout(False)
        CType(Me.sprList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprList_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents pnlCenter As DevExpress.XtraEditors.PanelControl
    Friend WithEvents sprList As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprList_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnExit As DevExpress.XtraEditors.SimpleButton
End Class
