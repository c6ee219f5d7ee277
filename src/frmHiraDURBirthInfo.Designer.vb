<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHiraDURBirthInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHiraDURBirthInfo))
        Me.pnlTop = New DevExpress.XtraEditors.PanelControl()
        Me.btnExit = New DevExpress.XtraEditors.SimpleButton()
        Me.btnOk = New DevExpress.XtraEditors.SimpleButton()
        Me.pnlCenter = New DevExpress.XtraEditors.PanelControl()
        Me.grpBaby = New System.Windows.Forms.GroupBox()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.cmbBabySeq = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.cmbBabyGubun = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.tseBirthTime = New DevExpress.XtraEditors.TimeSpanEdit()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.txtSex = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.lblChart = New DevComponents.DotNetBar.LabelX()
        Me.txtChart = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.txtBirth = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.txtSuname = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.grpMother = New System.Windows.Forms.GroupBox()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.txtMotherBirth = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.txtMotherName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.grpBirthInfo = New System.Windows.Forms.GroupBox()
        Me.optStatus0 = New System.Windows.Forms.RadioButton()
        Me.optStatus1 = New System.Windows.Forms.RadioButton()
        CType(Me.pnlTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        CType(Me.pnlCenter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCenter.SuspendLayout()
        Me.grpBaby.SuspendLayout()
        CType(Me.tseBirthTime.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMother.SuspendLayout()
        Me.grpBirthInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.btnExit)
        Me.pnlTop.Controls.Add(Me.btnOk)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(558, 44)
        Me.pnlTop.TabIndex = 0
        '
        'btnExit
        '
        Me.btnExit.Appearance.Options.UseFont = True
        Me.btnExit.ImageOptions.Image = CType(resources.GetObject("btnExit.ImageOptions.Image"), System.Drawing.Image)
        Me.btnExit.Location = New System.Drawing.Point(483, 9)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(60, 26)
        Me.btnExit.TabIndex = 111
        Me.btnExit.Text = "취소"
        '
        'btnOk
        '
        Me.btnOk.Appearance.Options.UseFont = True
        Me.btnOk.ImageOptions.Image = CType(resources.GetObject("btnOk.ImageOptions.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(420, 9)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(61, 26)
        Me.btnOk.TabIndex = 110
        Me.btnOk.Text = "확인"
        '
        'pnlCenter
        '
        Me.pnlCenter.Controls.Add(Me.grpBaby)
        Me.pnlCenter.Controls.Add(Me.grpMother)
        Me.pnlCenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCenter.Location = New System.Drawing.Point(0, 44)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(558, 297)
        Me.pnlCenter.TabIndex = 0
        '
        'grpBaby
        '
        Me.grpBaby.Controls.Add(Me.grpBirthInfo)
        Me.grpBaby.Controls.Add(Me.LabelX9)
        Me.grpBaby.Controls.Add(Me.cmbBabySeq)
        Me.grpBaby.Controls.Add(Me.LabelX8)
        Me.grpBaby.Controls.Add(Me.cmbBabyGubun)
        Me.grpBaby.Controls.Add(Me.tseBirthTime)
        Me.grpBaby.Controls.Add(Me.LabelX7)
        Me.grpBaby.Controls.Add(Me.LabelX6)
        Me.grpBaby.Controls.Add(Me.txtSex)
        Me.grpBaby.Controls.Add(Me.lblChart)
        Me.grpBaby.Controls.Add(Me.txtChart)
        Me.grpBaby.Controls.Add(Me.LabelX3)
        Me.grpBaby.Controls.Add(Me.txtBirth)
        Me.grpBaby.Controls.Add(Me.LabelX4)
        Me.grpBaby.Controls.Add(Me.txtSuname)
        Me.grpBaby.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.grpBaby.Location = New System.Drawing.Point(13, 91)
        Me.grpBaby.Name = "grpBaby"
        Me.grpBaby.Size = New System.Drawing.Size(534, 190)
        Me.grpBaby.TabIndex = 1
        Me.grpBaby.TabStop = False
        Me.grpBaby.Text = "신생아 정보"
        '
        'LabelX9
        '
        Me.LabelX9.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX9.FontBold = True
        Me.LabelX9.ForeColor = System.Drawing.Color.Black
        Me.LabelX9.Location = New System.Drawing.Point(27, 152)
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.Size = New System.Drawing.Size(89, 21)
        Me.LabelX9.Symbol = ChrW(&HF0DA)
        Me.LabelX9.SymbolSize = 10.0!
        Me.LabelX9.TabIndex = 113
        Me.LabelX9.Text = "신생아순서"
        '
        'cmbBabySeq
        '
        Me.cmbBabySeq.DisplayMember = "Text"
        Me.cmbBabySeq.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbBabySeq.DropDownWidth = 200
        Me.cmbBabySeq.FormattingEnabled = True
        Me.cmbBabySeq.ItemHeight = 17
        Me.cmbBabySeq.Location = New System.Drawing.Point(121, 152)
        Me.cmbBabySeq.Name = "cmbBabySeq"
        Me.cmbBabySeq.Size = New System.Drawing.Size(106, 23)
        Me.cmbBabySeq.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.cmbBabySeq.TabIndex = 112
        '
        'LabelX8
        '
        Me.LabelX8.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.FontBold = True
        Me.LabelX8.ForeColor = System.Drawing.Color.Black
        Me.LabelX8.Location = New System.Drawing.Point(27, 119)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(89, 21)
        Me.LabelX8.Symbol = ChrW(&HF0DA)
        Me.LabelX8.SymbolSize = 10.0!
        Me.LabelX8.TabIndex = 111
        Me.LabelX8.Text = "다태아구분"
        '
        'cmbBabyGubun
        '
        Me.cmbBabyGubun.DisplayMember = "Text"
        Me.cmbBabyGubun.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbBabyGubun.DropDownWidth = 200
        Me.cmbBabyGubun.FormattingEnabled = True
        Me.cmbBabyGubun.ItemHeight = 17
        Me.cmbBabyGubun.Location = New System.Drawing.Point(121, 119)
        Me.cmbBabyGubun.Name = "cmbBabyGubun"
        Me.cmbBabyGubun.Size = New System.Drawing.Size(106, 23)
        Me.cmbBabyGubun.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.cmbBabyGubun.TabIndex = 110
        '
        'tseBirthTime
        '
        Me.tseBirthTime.EditValue = System.TimeSpan.Parse("00:00:00")
        Me.tseBirthTime.Location = New System.Drawing.Point(121, 89)
        Me.tseBirthTime.Name = "tseBirthTime"
        Me.tseBirthTime.Properties.Appearance.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.tseBirthTime.Properties.Appearance.Options.UseFont = True
        Me.tseBirthTime.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.tseBirthTime.Size = New System.Drawing.Size(75, 20)
        Me.tseBirthTime.TabIndex = 97
        '
        'LabelX7
        '
        Me.LabelX7.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.FontBold = True
        Me.LabelX7.ForeColor = System.Drawing.Color.Black
        Me.LabelX7.Location = New System.Drawing.Point(26, 92)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(89, 21)
        Me.LabelX7.Symbol = ChrW(&HF0DA)
        Me.LabelX7.SymbolSize = 10.0!
        Me.LabelX7.TabIndex = 96
        Me.LabelX7.Text = "출생시간"
        '
        'LabelX6
        '
        Me.LabelX6.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.FontBold = True
        Me.LabelX6.ForeColor = System.Drawing.Color.Black
        Me.LabelX6.Location = New System.Drawing.Point(413, 61)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(56, 21)
        Me.LabelX6.Symbol = ChrW(&HF0DA)
        Me.LabelX6.SymbolSize = 10.0!
        Me.LabelX6.TabIndex = 94
        Me.LabelX6.Text = "성별"
        '
        'txtSex
        '
        '
        '
        '
        Me.txtSex.Border.Class = "TextBoxBorder"
        Me.txtSex.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSex.ButtonCustom.Symbol = ChrW(&HF002)
        Me.txtSex.Location = New System.Drawing.Point(475, 61)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.PreventEnterBeep = True
        Me.txtSex.Size = New System.Drawing.Size(35, 22)
        Me.txtSex.TabIndex = 93
        '
        'lblChart
        '
        Me.lblChart.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblChart.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblChart.FontBold = True
        Me.lblChart.ForeColor = System.Drawing.Color.Black
        Me.lblChart.Location = New System.Drawing.Point(27, 29)
        Me.lblChart.Name = "lblChart"
        Me.lblChart.Size = New System.Drawing.Size(89, 21)
        Me.lblChart.Symbol = ChrW(&HF0DA)
        Me.lblChart.SymbolSize = 10.0!
        Me.lblChart.TabIndex = 92
        Me.lblChart.Text = "차트번호"
        '
        'txtChart
        '
        '
        '
        '
        Me.txtChart.Border.Class = "TextBoxBorder"
        Me.txtChart.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtChart.ButtonCustom.Symbol = ChrW(&HF002)
        Me.txtChart.Location = New System.Drawing.Point(121, 29)
        Me.txtChart.Name = "txtChart"
        Me.txtChart.PreventEnterBeep = True
        Me.txtChart.Size = New System.Drawing.Size(83, 22)
        Me.txtChart.TabIndex = 91
        '
        'LabelX3
        '
        Me.LabelX3.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.FontBold = True
        Me.LabelX3.ForeColor = System.Drawing.Color.Black
        Me.LabelX3.Location = New System.Drawing.Point(220, 61)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(80, 21)
        Me.LabelX3.Symbol = ChrW(&HF0DA)
        Me.LabelX3.SymbolSize = 10.0!
        Me.LabelX3.TabIndex = 90
        Me.LabelX3.Text = "생년월일"
        '
        'txtBirth
        '
        '
        '
        '
        Me.txtBirth.Border.Class = "TextBoxBorder"
        Me.txtBirth.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtBirth.ButtonCustom.Symbol = ChrW(&HF002)
        Me.txtBirth.Location = New System.Drawing.Point(304, 61)
        Me.txtBirth.Name = "txtBirth"
        Me.txtBirth.PreventEnterBeep = True
        Me.txtBirth.Size = New System.Drawing.Size(83, 22)
        Me.txtBirth.TabIndex = 89
        '
        'LabelX4
        '
        Me.LabelX4.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.FontBold = True
        Me.LabelX4.ForeColor = System.Drawing.Color.Black
        Me.LabelX4.Location = New System.Drawing.Point(27, 61)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(89, 21)
        Me.LabelX4.Symbol = ChrW(&HF0DA)
        Me.LabelX4.SymbolSize = 10.0!
        Me.LabelX4.TabIndex = 88
        Me.LabelX4.Text = "신생아이름"
        '
        'txtSuname
        '
        '
        '
        '
        Me.txtSuname.Border.Class = "TextBoxBorder"
        Me.txtSuname.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSuname.ButtonCustom.Symbol = ChrW(&HF002)
        Me.txtSuname.Location = New System.Drawing.Point(121, 61)
        Me.txtSuname.Name = "txtSuname"
        Me.txtSuname.PreventEnterBeep = True
        Me.txtSuname.Size = New System.Drawing.Size(87, 22)
        Me.txtSuname.TabIndex = 87
        '
        'grpMother
        '
        Me.grpMother.Controls.Add(Me.LabelX2)
        Me.grpMother.Controls.Add(Me.txtMotherBirth)
        Me.grpMother.Controls.Add(Me.LabelX1)
        Me.grpMother.Controls.Add(Me.txtMotherName)
        Me.grpMother.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.grpMother.Location = New System.Drawing.Point(13, 12)
        Me.grpMother.Name = "grpMother"
        Me.grpMother.Size = New System.Drawing.Size(534, 65)
        Me.grpMother.TabIndex = 0
        Me.grpMother.TabStop = False
        Me.grpMother.Text = "산모 정보"
        '
        'LabelX2
        '
        Me.LabelX2.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.FontBold = True
        Me.LabelX2.ForeColor = System.Drawing.Color.Black
        Me.LabelX2.Location = New System.Drawing.Point(220, 25)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(80, 21)
        Me.LabelX2.Symbol = ChrW(&HF0DA)
        Me.LabelX2.SymbolSize = 10.0!
        Me.LabelX2.TabIndex = 90
        Me.LabelX2.Text = "생년월일"
        '
        'txtMotherBirth
        '
        '
        '
        '
        Me.txtMotherBirth.Border.Class = "TextBoxBorder"
        Me.txtMotherBirth.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMotherBirth.ButtonCustom.Symbol = ChrW(&HF002)
        Me.txtMotherBirth.Location = New System.Drawing.Point(304, 25)
        Me.txtMotherBirth.Name = "txtMotherBirth"
        Me.txtMotherBirth.PreventEnterBeep = True
        Me.txtMotherBirth.Size = New System.Drawing.Size(83, 22)
        Me.txtMotherBirth.TabIndex = 89
        '
        'LabelX1
        '
        Me.LabelX1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.FontBold = True
        Me.LabelX1.ForeColor = System.Drawing.Color.Black
        Me.LabelX1.Location = New System.Drawing.Point(27, 25)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(89, 21)
        Me.LabelX1.Symbol = ChrW(&HF0DA)
        Me.LabelX1.SymbolSize = 10.0!
        Me.LabelX1.TabIndex = 88
        Me.LabelX1.Text = "산모이름"
        '
        'txtMotherName
        '
        '
        '
        '
        Me.txtMotherName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtMotherName.ButtonCustom.Symbol = ChrW(&HF002)
        Me.txtMotherName.Location = New System.Drawing.Point(121, 25)
        Me.txtMotherName.Name = "txtMotherName"
        Me.txtMotherName.PreventEnterBeep = True
        Me.txtMotherName.Size = New System.Drawing.Size(89, 16)
        Me.txtMotherName.TabIndex = 87
        '
        'grpBirthInfo
        '
        Me.grpBirthInfo.Controls.Add(Me.optStatus1)
        Me.grpBirthInfo.Controls.Add(Me.optStatus0)
        Me.grpBirthInfo.Location = New System.Drawing.Point(277, 117)
        Me.grpBirthInfo.Name = "grpBirthInfo"
        Me.grpBirthInfo.Size = New System.Drawing.Size(188, 57)
        Me.grpBirthInfo.TabIndex = 114
        Me.grpBirthInfo.TabStop = False
        Me.grpBirthInfo.Text = "확정구분"
        '
        'optStatus0
        '
        Me.optStatus0.AutoSize = True
        Me.optStatus0.Checked = True
        Me.optStatus0.Location = New System.Drawing.Point(26, 23)
        Me.optStatus0.Name = "optStatus0"
        Me.optStatus0.Size = New System.Drawing.Size(51, 17)
        Me.optStatus0.TabIndex = 0
        Me.optStatus0.TabStop = True
        Me.optStatus0.Text = "임시"
        Me.optStatus0.UseVisualStyleBackColor = True
        '
        'optStatus1
        '
        Me.optStatus1.AutoSize = True
        Me.optStatus1.Location = New System.Drawing.Point(97, 23)
        Me.optStatus1.Name = "optStatus1"
        Me.optStatus1.Size = New System.Drawing.Size(51, 17)
        Me.optStatus1.TabIndex = 1
        Me.optStatus1.Text = "확정"
        Me.optStatus1.UseVisualStyleBackColor = True
        '
        'frmHiraDURBirthInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(558, 341)
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.pnlTop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHiraDURBirthInfo"
        Me.Text = "신생아 출생정보"
        CType(Me.pnlTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        CType(Me.pnlCenter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCenter.ResumeLayout(False)
        Me.grpBaby.ResumeLayout(False)
        CType(Me.tseBirthTime.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMother.ResumeLayout(False)
        Me.grpBirthInfo.ResumeLayout(False)
        Me.grpBirthInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlTop As DevExpress.XtraEditors.PanelControl
    Friend WithEvents pnlCenter As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnExit As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnOk As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grpMother As System.Windows.Forms.GroupBox
    Friend WithEvents grpBaby As System.Windows.Forms.GroupBox
    Friend WithEvents tseBirthTime As DevExpress.XtraEditors.TimeSpanEdit
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtSex As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents lblChart As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtChart As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtBirth As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtSuname As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtMotherBirth As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtMotherName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Public WithEvents cmbBabySeq As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Public WithEvents cmbBabyGubun As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents grpBirthInfo As GroupBox
    Friend WithEvents optStatus1 As RadioButton
    Friend WithEvents optStatus0 As RadioButton
End Class
