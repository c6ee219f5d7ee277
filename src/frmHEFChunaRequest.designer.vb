<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHEFChunaRequest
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHEFChunaRequest))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.pnlBase = New DevComponents.DotNetBar.PanelEx
        Me.grpDoctorCount = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.txtCount = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtAverage = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelX14 = New DevComponents.DotNetBar.LabelX
        Me.LabelX15 = New DevComponents.DotNetBar.LabelX
        Me.txtYm = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtIlsu = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelX12 = New DevComponents.DotNetBar.LabelX
        Me.LabelX13 = New DevComponents.DotNetBar.LabelX
        Me.grpChartCount = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.txtYy = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtChartCount = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX
        Me.lblYyyy = New DevComponents.DotNetBar.LabelX
        Me.grpNaeyork = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.txtYsmyung = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX
        Me.txtYscode = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtYcode = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX
        Me.txtSkcode = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX
        Me.grpInjuk = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.txtDocLicense = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX
        Me.txtDocName = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX
        Me.dtpYmd = New System.Windows.Forms.DateTimePicker
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX
        Me.txtWeibgu = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX
        Me.txtSex = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtSuname = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.txtYuhyung = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.txtChart = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelX = New DevComponents.DotNetBar.LabelX
        Me.pnlJabo = New DevComponents.DotNetBar.PanelEx
        Me.grpDate = New DevComponents.DotNetBar.Controls.GroupPanel
        Me.LabelX17 = New DevComponents.DotNetBar.LabelX
        Me.dtpETime = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.LabelX16 = New DevComponents.DotNetBar.LabelX
        Me.dtpSTime = New DevComponents.Editors.DateTimeAdv.DateTimeInput
        Me.pnlButton = New DevComponents.DotNetBar.PanelEx
        Me.cmdExit = New DevComponents.DotNetBar.ButtonX
        Me.cmdSend = New DevComponents.DotNetBar.ButtonX
        Me.pnlBase.SuspendLayout()
        Me.grpDoctorCount.SuspendLayout()
        Me.grpChartCount.SuspendLayout()
        Me.grpNaeyork.SuspendLayout()
        Me.grpInjuk.SuspendLayout()
        Me.pnlJabo.SuspendLayout()
        Me.grpDate.SuspendLayout()
        CType(Me.dtpETime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpSTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'pnlBase
        '
        Me.pnlBase.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlBase.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlBase.Controls.Add(Me.grpDoctorCount)
        Me.pnlBase.Controls.Add(Me.grpChartCount)
        Me.pnlBase.Controls.Add(Me.grpNaeyork)
        Me.pnlBase.Controls.Add(Me.grpInjuk)
        Me.pnlBase.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlBase.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBase.Location = New System.Drawing.Point(0, 0)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Size = New System.Drawing.Size(427, 403)
        Me.pnlBase.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlBase.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlBase.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlBase.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlBase.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlBase.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlBase.Style.GradientAngle = 90
        Me.pnlBase.TabIndex = 34
        '
        'grpDoctorCount
        '
        Me.grpDoctorCount.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpDoctorCount.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpDoctorCount.Controls.Add(Me.txtCount)
        Me.grpDoctorCount.Controls.Add(Me.txtAverage)
        Me.grpDoctorCount.Controls.Add(Me.LabelX14)
        Me.grpDoctorCount.Controls.Add(Me.LabelX15)
        Me.grpDoctorCount.Controls.Add(Me.txtYm)
        Me.grpDoctorCount.Controls.Add(Me.txtIlsu)
        Me.grpDoctorCount.Controls.Add(Me.LabelX12)
        Me.grpDoctorCount.Controls.Add(Me.LabelX13)
        Me.grpDoctorCount.DisabledBackColor = System.Drawing.Color.Empty
        Me.grpDoctorCount.Location = New System.Drawing.Point(7, 307)
        Me.grpDoctorCount.Name = "grpDoctorCount"
        Me.grpDoctorCount.Size = New System.Drawing.Size(414, 89)
        '
        '
        '
        Me.grpDoctorCount.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpDoctorCount.Style.BackColorGradientAngle = 90
        Me.grpDoctorCount.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpDoctorCount.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpDoctorCount.Style.BorderBottomWidth = 1
        Me.grpDoctorCount.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpDoctorCount.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpDoctorCount.Style.BorderLeftWidth = 1
        Me.grpDoctorCount.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpDoctorCount.Style.BorderRightWidth = 1
        Me.grpDoctorCount.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpDoctorCount.Style.BorderTopWidth = 1
        Me.grpDoctorCount.Style.CornerDiameter = 4
        Me.grpDoctorCount.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpDoctorCount.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        '
        '
        '
        Me.grpDoctorCount.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpDoctorCount.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpDoctorCount.TabIndex = 7
        Me.grpDoctorCount.Text = "의사별건수"
        '
        'txtCount
        '
        '
        '
        '
        Me.txtCount.Border.Class = "TextBoxBorder"
        Me.txtCount.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtCount.ForeColor = System.Drawing.Color.Blue
        Me.txtCount.Location = New System.Drawing.Point(81, 36)
        Me.txtCount.Name = "txtCount"
        Me.txtCount.PreventEnterBeep = True
        Me.txtCount.Size = New System.Drawing.Size(66, 21)
        Me.txtCount.TabIndex = 21
        Me.txtCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAverage
        '
        '
        '
        '
        Me.txtAverage.Border.Class = "TextBoxBorder"
        Me.txtAverage.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtAverage.ForeColor = System.Drawing.Color.Red
        Me.txtAverage.Location = New System.Drawing.Point(275, 36)
        Me.txtAverage.Name = "txtAverage"
        Me.txtAverage.PreventEnterBeep = True
        Me.txtAverage.Size = New System.Drawing.Size(61, 21)
        Me.txtAverage.TabIndex = 20
        Me.txtAverage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelX14
        '
        Me.LabelX14.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX14.Location = New System.Drawing.Point(201, 33)
        Me.LabelX14.Name = "LabelX14"
        Me.LabelX14.Size = New System.Drawing.Size(68, 24)
        Me.LabelX14.TabIndex = 19
        Me.LabelX14.Text = "월평균건수"
        Me.LabelX14.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX15
        '
        Me.LabelX15.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX15.Location = New System.Drawing.Point(7, 33)
        Me.LabelX15.Name = "LabelX15"
        Me.LabelX15.Size = New System.Drawing.Size(68, 24)
        Me.LabelX15.TabIndex = 18
        Me.LabelX15.Text = "총제출건수"
        Me.LabelX15.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtYm
        '
        '
        '
        '
        Me.txtYm.Border.Class = "TextBoxBorder"
        Me.txtYm.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtYm.Location = New System.Drawing.Point(81, 9)
        Me.txtYm.Name = "txtYm"
        Me.txtYm.PreventEnterBeep = True
        Me.txtYm.Size = New System.Drawing.Size(73, 21)
        Me.txtYm.TabIndex = 17
        '
        'txtIlsu
        '
        '
        '
        '
        Me.txtIlsu.Border.Class = "TextBoxBorder"
        Me.txtIlsu.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtIlsu.ForeColor = System.Drawing.Color.Blue
        Me.txtIlsu.Location = New System.Drawing.Point(275, 9)
        Me.txtIlsu.Name = "txtIlsu"
        Me.txtIlsu.PreventEnterBeep = True
        Me.txtIlsu.Size = New System.Drawing.Size(61, 21)
        Me.txtIlsu.TabIndex = 16
        Me.txtIlsu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelX12
        '
        Me.LabelX12.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX12.Location = New System.Drawing.Point(201, 6)
        Me.LabelX12.Name = "LabelX12"
        Me.LabelX12.Size = New System.Drawing.Size(68, 24)
        Me.LabelX12.TabIndex = 15
        Me.LabelX12.Text = "근무일수"
        Me.LabelX12.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX13
        '
        Me.LabelX13.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX13.Location = New System.Drawing.Point(7, 6)
        Me.LabelX13.Name = "LabelX13"
        Me.LabelX13.Size = New System.Drawing.Size(68, 24)
        Me.LabelX13.TabIndex = 14
        Me.LabelX13.Text = "해당년월"
        Me.LabelX13.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'grpChartCount
        '
        Me.grpChartCount.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpChartCount.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpChartCount.Controls.Add(Me.txtYy)
        Me.grpChartCount.Controls.Add(Me.txtChartCount)
        Me.grpChartCount.Controls.Add(Me.LabelX10)
        Me.grpChartCount.Controls.Add(Me.lblYyyy)
        Me.grpChartCount.DisabledBackColor = System.Drawing.Color.Empty
        Me.grpChartCount.Location = New System.Drawing.Point(7, 238)
        Me.grpChartCount.Name = "grpChartCount"
        Me.grpChartCount.Size = New System.Drawing.Size(414, 63)
        '
        '
        '
        Me.grpChartCount.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpChartCount.Style.BackColorGradientAngle = 90
        Me.grpChartCount.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpChartCount.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpChartCount.Style.BorderBottomWidth = 1
        Me.grpChartCount.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpChartCount.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpChartCount.Style.BorderLeftWidth = 1
        Me.grpChartCount.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpChartCount.Style.BorderRightWidth = 1
        Me.grpChartCount.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpChartCount.Style.BorderTopWidth = 1
        Me.grpChartCount.Style.CornerDiameter = 4
        Me.grpChartCount.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpChartCount.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        '
        '
        '
        Me.grpChartCount.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpChartCount.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpChartCount.TabIndex = 6
        Me.grpChartCount.Text = "환자별건수"
        '
        'txtYy
        '
        '
        '
        '
        Me.txtYy.Border.Class = "TextBoxBorder"
        Me.txtYy.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtYy.Location = New System.Drawing.Point(81, 11)
        Me.txtYy.Name = "txtYy"
        Me.txtYy.PreventEnterBeep = True
        Me.txtYy.Size = New System.Drawing.Size(47, 21)
        Me.txtYy.TabIndex = 13
        '
        'txtChartCount
        '
        '
        '
        '
        Me.txtChartCount.Border.Class = "TextBoxBorder"
        Me.txtChartCount.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtChartCount.ForeColor = System.Drawing.Color.Red
        Me.txtChartCount.Location = New System.Drawing.Point(275, 11)
        Me.txtChartCount.Name = "txtChartCount"
        Me.txtChartCount.PreventEnterBeep = True
        Me.txtChartCount.Size = New System.Drawing.Size(47, 21)
        Me.txtChartCount.TabIndex = 12
        Me.txtChartCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelX10
        '
        Me.LabelX10.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX10.Location = New System.Drawing.Point(201, 8)
        Me.LabelX10.Name = "LabelX10"
        Me.LabelX10.Size = New System.Drawing.Size(68, 24)
        Me.LabelX10.TabIndex = 11
        Me.LabelX10.Text = "건수"
        Me.LabelX10.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'lblYyyy
        '
        Me.lblYyyy.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lblYyyy.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblYyyy.Location = New System.Drawing.Point(7, 8)
        Me.lblYyyy.Name = "lblYyyy"
        Me.lblYyyy.Size = New System.Drawing.Size(68, 24)
        Me.lblYyyy.TabIndex = 10
        Me.lblYyyy.Text = "해당년도"
        Me.lblYyyy.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'grpNaeyork
        '
        Me.grpNaeyork.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpNaeyork.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpNaeyork.Controls.Add(Me.txtYsmyung)
        Me.grpNaeyork.Controls.Add(Me.LabelX9)
        Me.grpNaeyork.Controls.Add(Me.txtYscode)
        Me.grpNaeyork.Controls.Add(Me.txtYcode)
        Me.grpNaeyork.Controls.Add(Me.LabelX7)
        Me.grpNaeyork.Controls.Add(Me.LabelX8)
        Me.grpNaeyork.Controls.Add(Me.txtSkcode)
        Me.grpNaeyork.Controls.Add(Me.LabelX6)
        Me.grpNaeyork.DisabledBackColor = System.Drawing.Color.Empty
        Me.grpNaeyork.Location = New System.Drawing.Point(7, 119)
        Me.grpNaeyork.Name = "grpNaeyork"
        Me.grpNaeyork.Size = New System.Drawing.Size(414, 113)
        '
        '
        '
        Me.grpNaeyork.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpNaeyork.Style.BackColorGradientAngle = 90
        Me.grpNaeyork.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpNaeyork.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpNaeyork.Style.BorderBottomWidth = 1
        Me.grpNaeyork.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpNaeyork.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpNaeyork.Style.BorderLeftWidth = 1
        Me.grpNaeyork.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpNaeyork.Style.BorderRightWidth = 1
        Me.grpNaeyork.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpNaeyork.Style.BorderTopWidth = 1
        Me.grpNaeyork.Style.CornerDiameter = 4
        Me.grpNaeyork.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpNaeyork.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        '
        '
        '
        Me.grpNaeyork.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpNaeyork.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpNaeyork.TabIndex = 5
        Me.grpNaeyork.Text = "내역"
        '
        'txtYsmyung
        '
        '
        '
        '
        Me.txtYsmyung.Border.Class = "TextBoxBorder"
        Me.txtYsmyung.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtYsmyung.Location = New System.Drawing.Point(81, 61)
        Me.txtYsmyung.Name = "txtYsmyung"
        Me.txtYsmyung.PreventEnterBeep = True
        Me.txtYsmyung.Size = New System.Drawing.Size(320, 21)
        Me.txtYsmyung.TabIndex = 11
        '
        'LabelX9
        '
        Me.LabelX9.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX9.Location = New System.Drawing.Point(7, 58)
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.Size = New System.Drawing.Size(68, 24)
        Me.LabelX9.TabIndex = 10
        Me.LabelX9.Text = "약수가명칭"
        Me.LabelX9.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtYscode
        '
        '
        '
        '
        Me.txtYscode.Border.Class = "TextBoxBorder"
        Me.txtYscode.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtYscode.Location = New System.Drawing.Point(81, 34)
        Me.txtYscode.Name = "txtYscode"
        Me.txtYscode.PreventEnterBeep = True
        Me.txtYscode.Size = New System.Drawing.Size(73, 21)
        Me.txtYscode.TabIndex = 9
        '
        'txtYcode
        '
        '
        '
        '
        Me.txtYcode.Border.Class = "TextBoxBorder"
        Me.txtYcode.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtYcode.Location = New System.Drawing.Point(275, 34)
        Me.txtYcode.Name = "txtYcode"
        Me.txtYcode.PreventEnterBeep = True
        Me.txtYcode.Size = New System.Drawing.Size(73, 21)
        Me.txtYcode.TabIndex = 8
        '
        'LabelX7
        '
        Me.LabelX7.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Location = New System.Drawing.Point(201, 31)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(68, 24)
        Me.LabelX7.TabIndex = 7
        Me.LabelX7.Text = "전산코드"
        Me.LabelX7.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX8
        '
        Me.LabelX8.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.Location = New System.Drawing.Point(7, 31)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(68, 24)
        Me.LabelX8.TabIndex = 5
        Me.LabelX8.Text = "약수가코드"
        Me.LabelX8.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtSkcode
        '
        '
        '
        '
        Me.txtSkcode.Border.Class = "TextBoxBorder"
        Me.txtSkcode.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSkcode.Location = New System.Drawing.Point(81, 7)
        Me.txtSkcode.Name = "txtSkcode"
        Me.txtSkcode.PreventEnterBeep = True
        Me.txtSkcode.Size = New System.Drawing.Size(320, 21)
        Me.txtSkcode.TabIndex = 3
        '
        'LabelX6
        '
        Me.LabelX6.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Location = New System.Drawing.Point(7, 4)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(68, 24)
        Me.LabelX6.TabIndex = 2
        Me.LabelX6.Text = "상병코드"
        Me.LabelX6.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'grpInjuk
        '
        Me.grpInjuk.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpInjuk.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpInjuk.Controls.Add(Me.txtDocLicense)
        Me.grpInjuk.Controls.Add(Me.LabelX4)
        Me.grpInjuk.Controls.Add(Me.txtDocName)
        Me.grpInjuk.Controls.Add(Me.LabelX5)
        Me.grpInjuk.Controls.Add(Me.dtpYmd)
        Me.grpInjuk.Controls.Add(Me.LabelX3)
        Me.grpInjuk.Controls.Add(Me.txtWeibgu)
        Me.grpInjuk.Controls.Add(Me.LabelX2)
        Me.grpInjuk.Controls.Add(Me.txtSex)
        Me.grpInjuk.Controls.Add(Me.txtSuname)
        Me.grpInjuk.Controls.Add(Me.LabelX1)
        Me.grpInjuk.Controls.Add(Me.txtYuhyung)
        Me.grpInjuk.Controls.Add(Me.txtChart)
        Me.grpInjuk.Controls.Add(Me.LabelX)
        Me.grpInjuk.DisabledBackColor = System.Drawing.Color.Empty
        Me.grpInjuk.Location = New System.Drawing.Point(5, 2)
        Me.grpInjuk.Name = "grpInjuk"
        Me.grpInjuk.Size = New System.Drawing.Size(414, 112)
        '
        '
        '
        Me.grpInjuk.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpInjuk.Style.BackColorGradientAngle = 90
        Me.grpInjuk.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpInjuk.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpInjuk.Style.BorderBottomWidth = 1
        Me.grpInjuk.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpInjuk.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpInjuk.Style.BorderLeftWidth = 1
        Me.grpInjuk.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpInjuk.Style.BorderRightWidth = 1
        Me.grpInjuk.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpInjuk.Style.BorderTopWidth = 1
        Me.grpInjuk.Style.CornerDiameter = 4
        Me.grpInjuk.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpInjuk.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        '
        '
        '
        Me.grpInjuk.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpInjuk.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpInjuk.TabIndex = 4
        Me.grpInjuk.Text = "인적사항"
        '
        'txtDocLicense
        '
        '
        '
        '
        Me.txtDocLicense.Border.Class = "TextBoxBorder"
        Me.txtDocLicense.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDocLicense.Location = New System.Drawing.Point(277, 60)
        Me.txtDocLicense.Name = "txtDocLicense"
        Me.txtDocLicense.PreventEnterBeep = True
        Me.txtDocLicense.Size = New System.Drawing.Size(67, 21)
        Me.txtDocLicense.TabIndex = 13
        '
        'LabelX4
        '
        Me.LabelX4.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Location = New System.Drawing.Point(203, 57)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(68, 24)
        Me.LabelX4.TabIndex = 12
        Me.LabelX4.Text = "면허번호"
        Me.LabelX4.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtDocName
        '
        '
        '
        '
        Me.txtDocName.Border.Class = "TextBoxBorder"
        Me.txtDocName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDocName.Location = New System.Drawing.Point(83, 60)
        Me.txtDocName.Name = "txtDocName"
        Me.txtDocName.PreventEnterBeep = True
        Me.txtDocName.Size = New System.Drawing.Size(113, 21)
        Me.txtDocName.TabIndex = 11
        '
        'LabelX5
        '
        Me.LabelX5.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Location = New System.Drawing.Point(9, 57)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(68, 24)
        Me.LabelX5.TabIndex = 10
        Me.LabelX5.Text = "담당의사"
        Me.LabelX5.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'dtpYmd
        '
        Me.dtpYmd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpYmd.Location = New System.Drawing.Point(277, 33)
        Me.dtpYmd.Name = "dtpYmd"
        Me.dtpYmd.Size = New System.Drawing.Size(86, 21)
        Me.dtpYmd.TabIndex = 9
        '
        'LabelX3
        '
        Me.LabelX3.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Location = New System.Drawing.Point(203, 30)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(68, 24)
        Me.LabelX3.TabIndex = 8
        Me.LabelX3.Text = "진료일자"
        Me.LabelX3.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtWeibgu
        '
        '
        '
        '
        Me.txtWeibgu.Border.Class = "TextBoxBorder"
        Me.txtWeibgu.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtWeibgu.Location = New System.Drawing.Point(83, 33)
        Me.txtWeibgu.Name = "txtWeibgu"
        Me.txtWeibgu.PreventEnterBeep = True
        Me.txtWeibgu.Size = New System.Drawing.Size(43, 21)
        Me.txtWeibgu.TabIndex = 7
        '
        'LabelX2
        '
        Me.LabelX2.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Location = New System.Drawing.Point(9, 30)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(68, 24)
        Me.LabelX2.TabIndex = 6
        Me.LabelX2.Text = "외래/입원"
        Me.LabelX2.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtSex
        '
        '
        '
        '
        Me.txtSex.Border.Class = "TextBoxBorder"
        Me.txtSex.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSex.Location = New System.Drawing.Point(346, 9)
        Me.txtSex.Name = "txtSex"
        Me.txtSex.PreventEnterBeep = True
        Me.txtSex.Size = New System.Drawing.Size(19, 21)
        Me.txtSex.TabIndex = 5
        '
        'txtSuname
        '
        '
        '
        '
        Me.txtSuname.Border.Class = "TextBoxBorder"
        Me.txtSuname.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtSuname.Location = New System.Drawing.Point(277, 9)
        Me.txtSuname.Name = "txtSuname"
        Me.txtSuname.PreventEnterBeep = True
        Me.txtSuname.Size = New System.Drawing.Size(68, 21)
        Me.txtSuname.TabIndex = 4
        '
        'LabelX1
        '
        Me.LabelX1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Location = New System.Drawing.Point(203, 6)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(68, 24)
        Me.LabelX1.TabIndex = 3
        Me.LabelX1.Text = "수진자명"
        Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txtYuhyung
        '
        '
        '
        '
        Me.txtYuhyung.Border.Class = "TextBoxBorder"
        Me.txtYuhyung.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtYuhyung.Location = New System.Drawing.Point(152, 9)
        Me.txtYuhyung.Name = "txtYuhyung"
        Me.txtYuhyung.PreventEnterBeep = True
        Me.txtYuhyung.Size = New System.Drawing.Size(21, 21)
        Me.txtYuhyung.TabIndex = 2
        '
        'txtChart
        '
        '
        '
        '
        Me.txtChart.Border.Class = "TextBoxBorder"
        Me.txtChart.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtChart.Location = New System.Drawing.Point(83, 9)
        Me.txtChart.Name = "txtChart"
        Me.txtChart.PreventEnterBeep = True
        Me.txtChart.Size = New System.Drawing.Size(68, 21)
        Me.txtChart.TabIndex = 1
        '
        'LabelX
        '
        Me.LabelX.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX.Location = New System.Drawing.Point(9, 6)
        Me.LabelX.Name = "LabelX"
        Me.LabelX.Size = New System.Drawing.Size(68, 24)
        Me.LabelX.TabIndex = 0
        Me.LabelX.Text = "차트번호"
        Me.LabelX.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'pnlJabo
        '
        Me.pnlJabo.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlJabo.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlJabo.Controls.Add(Me.grpDate)
        Me.pnlJabo.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlJabo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlJabo.Location = New System.Drawing.Point(0, 403)
        Me.pnlJabo.Name = "pnlJabo"
        Me.pnlJabo.Size = New System.Drawing.Size(427, 72)
        Me.pnlJabo.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlJabo.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlJabo.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlJabo.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlJabo.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlJabo.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlJabo.Style.GradientAngle = 90
        Me.pnlJabo.TabIndex = 38
        '
        'grpDate
        '
        Me.grpDate.CanvasColor = System.Drawing.SystemColors.Control
        Me.grpDate.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grpDate.Controls.Add(Me.LabelX17)
        Me.grpDate.Controls.Add(Me.dtpETime)
        Me.grpDate.Controls.Add(Me.LabelX16)
        Me.grpDate.Controls.Add(Me.dtpSTime)
        Me.grpDate.DisabledBackColor = System.Drawing.Color.Empty
        Me.grpDate.Location = New System.Drawing.Point(6, 5)
        Me.grpDate.Name = "grpDate"
        Me.grpDate.Size = New System.Drawing.Size(414, 63)
        '
        '
        '
        Me.grpDate.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grpDate.Style.BackColorGradientAngle = 90
        Me.grpDate.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grpDate.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpDate.Style.BorderBottomWidth = 1
        Me.grpDate.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grpDate.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpDate.Style.BorderLeftWidth = 1
        Me.grpDate.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpDate.Style.BorderRightWidth = 1
        Me.grpDate.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.grpDate.Style.BorderTopWidth = 1
        Me.grpDate.Style.CornerDiameter = 4
        Me.grpDate.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grpDate.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        '
        '
        '
        Me.grpDate.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.grpDate.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.grpDate.TabIndex = 7
        Me.grpDate.Text = "환자별건수"
        '
        'LabelX17
        '
        Me.LabelX17.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX17.Location = New System.Drawing.Point(202, 7)
        Me.LabelX17.Name = "LabelX17"
        Me.LabelX17.Size = New System.Drawing.Size(68, 24)
        Me.LabelX17.TabIndex = 207
        Me.LabelX17.Text = "종료시간"
        Me.LabelX17.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'dtpETime
        '
        Me.dtpETime.AutoAdvance = True
        '
        '
        '
        Me.dtpETime.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtpETime.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpETime.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtpETime.CustomFormat = "HH:mm"
        Me.dtpETime.Format = DevComponents.Editors.eDateTimePickerFormat.Custom
        Me.dtpETime.InputHorizontalAlignment = DevComponents.Editors.eHorizontalAlignment.Center
        Me.dtpETime.IsPopupCalendarOpen = False
        Me.dtpETime.Location = New System.Drawing.Point(276, 9)
        '
        '
        '
        '
        '
        '
        Me.dtpETime.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpETime.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtpETime.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtpETime.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtpETime.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtpETime.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtpETime.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtpETime.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtpETime.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtpETime.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpETime.MonthCalendar.DisplayMonth = New Date(2019, 4, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.dtpETime.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtpETime.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtpETime.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtpETime.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpETime.MonthCalendar.TodayButtonVisible = True
        Me.dtpETime.Name = "dtpETime"
        Me.dtpETime.Size = New System.Drawing.Size(51, 21)
        Me.dtpETime.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.dtpETime.TabIndex = 1
        '
        'LabelX16
        '
        Me.LabelX16.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX16.Location = New System.Drawing.Point(8, 7)
        Me.LabelX16.Name = "LabelX16"
        Me.LabelX16.Size = New System.Drawing.Size(68, 24)
        Me.LabelX16.TabIndex = 205
        Me.LabelX16.Text = "시작시간"
        Me.LabelX16.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'dtpSTime
        '
        Me.dtpSTime.AutoAdvance = True
        '
        '
        '
        Me.dtpSTime.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtpSTime.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpSTime.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtpSTime.CustomFormat = "HH:mm"
        Me.dtpSTime.Format = DevComponents.Editors.eDateTimePickerFormat.Custom
        Me.dtpSTime.InputHorizontalAlignment = DevComponents.Editors.eHorizontalAlignment.Center
        Me.dtpSTime.IsPopupCalendarOpen = False
        Me.dtpSTime.Location = New System.Drawing.Point(82, 9)
        '
        '
        '
        '
        '
        '
        Me.dtpSTime.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpSTime.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtpSTime.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtpSTime.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtpSTime.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtpSTime.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtpSTime.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtpSTime.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtpSTime.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtpSTime.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpSTime.MonthCalendar.DisplayMonth = New Date(2019, 4, 1, 0, 0, 0, 0)
        '
        '
        '
        Me.dtpSTime.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtpSTime.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtpSTime.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtpSTime.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtpSTime.MonthCalendar.TodayButtonVisible = True
        Me.dtpSTime.Name = "dtpSTime"
        Me.dtpSTime.Size = New System.Drawing.Size(51, 21)
        Me.dtpSTime.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.dtpSTime.TabIndex = 0
        '
        'pnlButton
        '
        Me.pnlButton.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlButton.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.pnlButton.Controls.Add(Me.cmdExit)
        Me.pnlButton.Controls.Add(Me.cmdSend)
        Me.pnlButton.DisabledBackColor = System.Drawing.Color.Empty
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButton.Location = New System.Drawing.Point(0, 475)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(427, 52)
        Me.pnlButton.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlButton.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.pnlButton.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.pnlButton.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlButton.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.pnlButton.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.pnlButton.Style.GradientAngle = 90
        Me.pnlButton.TabIndex = 45
        '
        'cmdExit
        '
        Me.cmdExit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.BackColor = System.Drawing.Color.Blue
        Me.cmdExit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmdExit.Location = New System.Drawing.Point(215, 9)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(76, 32)
        Me.cmdExit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmdExit.Symbol = ChrW(&HF01E)
        Me.cmdExit.SymbolColor = System.Drawing.Color.Red
        Me.cmdExit.SymbolSize = 13.0!
        Me.cmdExit.TabIndex = 34
        Me.cmdExit.Text = "취소"
        '
        'cmdSend
        '
        Me.cmdSend.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSend.BackColor = System.Drawing.Color.Blue
        Me.cmdSend.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmdSend.Location = New System.Drawing.Point(136, 9)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(76, 32)
        Me.cmdSend.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cmdSend.Symbol = ChrW(&HF016)
        Me.cmdSend.SymbolColor = System.Drawing.Color.Blue
        Me.cmdSend.SymbolSize = 13.0!
        Me.cmdSend.TabIndex = 2
        Me.cmdSend.Text = "제출"
        '
        'frmHEFChunaRequest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(427, 527)
        Me.Controls.Add(Me.pnlButton)
        Me.Controls.Add(Me.pnlJabo)
        Me.Controls.Add(Me.pnlBase)
        Me.DoubleBuffered = True
        Me.EnableGlass = False
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHEFChunaRequest"
        Me.Text = "한방추나요법 자료제출"
        Me.pnlBase.ResumeLayout(False)
        Me.grpDoctorCount.ResumeLayout(False)
        Me.grpChartCount.ResumeLayout(False)
        Me.grpNaeyork.ResumeLayout(False)
        Me.grpInjuk.ResumeLayout(False)
        Me.pnlJabo.ResumeLayout(False)
        Me.grpDate.ResumeLayout(False)
        CType(Me.dtpETime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpSTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents pnlBase As DevComponents.DotNetBar.PanelEx
    Friend WithEvents grpDoctorCount As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents txtCount As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtAverage As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX14 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX15 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtYm As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtIlsu As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX12 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX13 As DevComponents.DotNetBar.LabelX
    Friend WithEvents grpChartCount As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents txtYy As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtChartCount As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblYyyy As DevComponents.DotNetBar.LabelX
    Friend WithEvents grpNaeyork As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents txtYsmyung As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtYscode As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtYcode As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtSkcode As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents grpInjuk As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents txtDocLicense As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtDocName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents dtpYmd As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtWeibgu As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtSex As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtSuname As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txtYuhyung As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtChart As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX As DevComponents.DotNetBar.LabelX
    Friend WithEvents pnlJabo As DevComponents.DotNetBar.PanelEx
    Friend WithEvents grpDate As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents LabelX17 As DevComponents.DotNetBar.LabelX
    Friend WithEvents dtpETime As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents LabelX16 As DevComponents.DotNetBar.LabelX
    Friend WithEvents dtpSTime As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents pnlButton As DevComponents.DotNetBar.PanelEx
    Friend WithEvents cmdExit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents cmdSend As DevComponents.DotNetBar.ButtonX
End Class
