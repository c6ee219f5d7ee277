Imports System.IO
Imports System.Reflection
Imports FarPoint.Win.Spread.CellType
Imports renmeLin

Public Class ChunaScreenTests
    Implements IDisposable
    Private Const Ymd As String = "20261216", J1 As String = "8001011234567", J2 As String = "9002022345678"
    Private Const Box As String = "샘 플 시 스 템 (주)|"
    Private ReadOnly User As New pelnodexVarSetup.clsVarSetup.userRecord With {.ID = "tester"}

    Public Sub New()
        ' Each test starts from a fixed set of rows: two patients, one doctor, and a bh row for
        ' chart 00000001 with type 07 and an accept number. Car-insurance submissions for that
        ' chart rely on the bh row.
        Db.Reset("202612")
        Db.Exec($"INSERT INTO wj (wj_chart, wj_suname, wj_jumin, wj_birthday) VALUES ('00000001', '홍길동', '{J1}', '19800101'), ('00000002', '김영희', '{J2}', '19900202')")
        Db.Exec("INSERT INTO doctor (doctor_saup, doctor_code, doctor_kwamok, doctor_myung, doctor_meonheo, doctor_ymd) VALUES ('01', '01', '80', '1진료실', '12345', '20200101')")
        Db.Exec("INSERT INTO bh (bh_chart, bh_yuhyung, bh_chymd, bh_acceptno) VALUES ('00000001', '07', '20261201', '2026123456')")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing every open form keeps a screen from one test out of the OpenForms.Single()
        ' lookup in the next.
        For Each f In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Close()
        Next
    End Sub

    Private Shared Function AddRow(chart As String, Optional status As String = "0", Optional yuhyung As String = "04", Optional ymd As String = Ymd, Optional dc As String = "0") As Long
        ' Defaults describe an unsent (status 0), live (dc 0) health-insurance row (type 04) on
        ' the fixture date. cl_skcode holds two codes separated by a tab, which a submission sends
        ' comma-joined.
        Db.Exec("INSERT INTO chunalist (cl_jrauto, cl_jyauto, cl_saup, cl_weibgu, cl_chart, cl_yuhyung, cl_jinchal, cl_ymd, cl_seq, cl_status, cl_suname, cl_sex, " &
            "cl_birthday, cl_yoyangkiho, cl_skcode, cl_yscode, cl_ycode, cl_ysmyung, cl_ilto, cl_docname, cl_doclicense, cl_dc, cl_indate) VALUES " &
            $"(1, 1, '01', '2', '{chart}', '{yuhyung}', '01', '{ymd}', 1, '{status}', '{If(chart = "00000002", "김영희", "홍길동")}', 'M', '19800101', '{Db.Kiho}', " &
            $"'M545{vbTab}M511', 'C0001', '40701', '추나요법', 1, '김한의', '12345', '{dc}', '20261216093000')")
        ' The highest cl_auto is taken as the key of the row just inserted.
        Return CLng(Db.Rows("SELECT MAX(cl_auto) AS a FROM chunalist")(0)("a"))
    End Function

    ''' <summary>Claims the agency already holds: "jumin|date" each, health insurance.</summary>
    Private Shared Sub AgencyHolds(ParamArray claims As String())
        ' Each "jumin|date" gets the fixed kiho, a placeholder name, insurance type 4, the doctor
        ' licence, the fee code and DEL_YN "N".
        Db.AgencyWrite("chuna", {"PAT_JNO", "DIAG_DD", "YKIHO", "PAT_NM", "INSUP_TP_CD", "DR_LCS_NO", "MDFEE_CD", "DEL_YN"},
                       claims.Select(Function(c) $"{c}|{Db.Kiho}|x|4|12345|40701|N").ToArray())
    End Sub

    Private Shared Function Status(auto As Long) As String
        Return CStr(Db.Rows($"SELECT cl_status FROM chunalist WHERE cl_auto = {auto}")(0)(0))
    End Function

    Private Function OpenScreen() As frmHEFChunaManagement
        ' The form is opened through the interface class and must be the only one of its type.
        ' DoEvents lets its load run before the period is set to the fixture month and the search
        ' runs.
        Assert.True(New clsHiraEFormIntf().chunaManagement("", User))
        Dim f = Application.OpenForms.OfType(Of frmHEFChunaManagement)().Single()
        Application.DoEvents()
        f.dtpSymd.Value = #12/1/2026# : f.dtpEymd.Value = #12/31/2026#
        f.cmdSeek.PerformClick()
        Return f
    End Function

    Private Shared Function Cell(f As frmHEFChunaManagement, row As Integer, tag As String) As FarPoint.Win.Spread.Cell
        Dim s = f.sprList.ActiveSheet
        ' Columns are found by tag, so the tests do not depend on column positions.
        Return s.Cells(row, s.Columns(tag).Index)
    End Function

    Private Shared Function Listed(f As frmHEFChunaManagement) As Long()
        ' The Auto column lets a test compare the listing as an ordered array of row keys.
        Return Enumerable.Range(0, f.sprList.ActiveSheet.RowCount).Select(Function(r) CLng(Cell(f, r, "Auto").Text)).ToArray()
    End Function

    <Fact>
    Public Sub HiraSubmitSendPressedSendsTheRowAndMarksItSent()
        Dim auto = AddRow("00000002")
        Using d As New DialogAnswerer(DialogAnswerer.Click("cmdSend"))
            ' Pressing cmdSend in the submission dialog returns True and marks the row sent by the
            ' current user. One agency claim carries the patient jumin and the codes comma-joined.
            Assert.True(New clsHiraEFormIntf().chunaHiraSubmit(auto, User))
            Assert.Equal({"한방추나요법 자료제출|"}, d.Seen)
        End Using
        Dim r = Db.Rows($"SELECT * FROM chunalist WHERE cl_auto = {auto}")(0)
        Assert.Equal({"1", "tester"}, {r("cl_status"), r("cl_acuser")})
        Dim a = Db.Agency("chuna")
        Assert.Equal(1, a.Rows.Count)
        Assert.Equal({J2, Ymd, "4", "12345", "40701", "M545,M511"},
            {"PAT_JNO", "DIAG_DD", "INSUP_TP_CD", "DR_LCS_NO", "MDFEE_CD", "SICK_SYM"}.Select(Function(c) CStr(a.Rows(0)(c))))
    End Sub

    <Fact>
    Public Sub HiraSubmitDialogShowsTheCountsAndSendsNothingUnlessSentWithAnAcceptNumber()
        ' Visit rows for the doctor: two live on one day, one live on another, and one marked
        ' deleted.
        Db.Exec("INSERT INTO jr202612 (jr_saup, jr_jinchal, jr_ymd, jr_dc) VALUES ('01', '01', '20261201', '0'), ('01', '01', '20261201', '0'), ('01', '01', '20261202', '0'), ('01', '01', '20261203', '1')", "tmis01")
        For Each d In {"20261201", "20261202", "20261203", "20261204", "20261205"}
            ' Five sent insurance rows and one sent car-insurance row for chart 00000001 feed the
            ' figures shown in the submission dialog.
            AddRow("00000001", "1", ymd:=d)
        Next
        AddRow("00000001", "1", "07", "20261206")
        AgencyHolds(J2 & "|20261110")
        Dim auto = AddRow("00000002")
        Dim shown As String() = Nothing
        Using d As New DialogAnswerer(Sub(f)
                                          shown = {"txtChartCount", "txtYy", "txtYm", "txtIlsu", "txtCount", "txtAverage", "txtWeibgu"}.
                                              Select(Function(n) f.Controls.Find(n, True)(0).Text).ToArray()
                                          ' The count boxes are read before cmdExit closes the
                                          ' dialog. Exiting sends nothing, so the call returns
                                          ' False and the row stays unsent.
                                          DialogAnswerer.FindButton(f, "cmdExit").PerformClick()
                                      End Sub)
            Assert.False(New clsHiraEFormIntf().chunaHiraSubmit(auto, User))
        End Using
        Assert.Equal({"1", "2026", "2026-12", "2", "5", "3", "외래"}, shown)
        Assert.Equal("0", Status(auto))
        ' Without a bh row, no accept number is found for the car-insurance row.
        Db.Exec("DELETE FROM bh")
        Dim car = AddRow("00000001", yuhyung:="07")
        ' BeginInvoke queues the two clicks onto the dialog's message loop, so they run after this
        ' callback returns. The warning raised by cmdSend can then be answered by the next reply.
        Using d As New DialogAnswerer(Sub(f) f.BeginInvoke(Sub()
                                                               DialogAnswerer.FindButton(f, "cmdSend").PerformClick()
                                                               DialogAnswerer.FindButton(f, "cmdExit").PerformClick()
                                                           End Sub), DialogAnswerer.Reply(DialogResult.OK))
            Assert.False(New clsHiraEFormIntf().chunaHiraSubmit(car, User))
            ' Sending a car-insurance row without an accept number shows this warning. The row
            ' stays unsent and no claim is added beyond the one held earlier.
            Assert.Equal("샘 플 시 스 템 (주)|자동차보험은 사고접수번호를 등록하여야 합니다.!!", d.Seen(1))
        End Using
        Assert.Equal("0", Status(car))
        Assert.Equal(1, Db.Agency("chuna").Rows.Count)
    End Sub

    <Fact>
    Public Sub ManagementListsTheRowsAndSubmitsTheCheckedOne()
        Dim first = AddRow("00000001"), auto = AddRow("00000002")
        Dim f = OpenScreen()
        Assert.Equal({first, auto}, Listed(f))
        ' The date is shown once for rows that share it, so the second row's date cell is empty.
        ' Type 04 appears as "보험".
        Assert.Equal({"2026-12-16", "", "00000002", "김영희", "보험", "01 1진료실"},
            {Cell(f, 0, "진료일자").Text, Cell(f, 1, "진료일자").Text, Cell(f, 1, "차트번호").Text, Cell(f, 1, "수진자명").Text,
             Cell(f, 1, "유형").Text, Cell(f, 1, "진료실").Text})
        Assert.Equal("제출", DirectCast(Cell(f, 1, "제출").CellType, ButtonCellType).Text)
        ' Column 8 is the selection checkbox. The Yes reply below confirms submitting only the
        ' checked row.
        DialogAnswerer.PressCell(f.sprList, 1, 8)
        Assert.Equal(True, Cell(f, 1, "선택").Value)
        Using d As New DialogAnswerer(DialogAnswerer.Reply(DialogResult.Yes))
            f.cmdSubmit0.PerformClick()
            Assert.Equal({Box & "선택환자의 추나요법을 심평원에 제출하시겠습니까?"}, d.Seen)
        End Using
        ' Only the checked row is sent, and it leaves the unsent listing.
        Assert.Equal({"0", "1"}, {Status(first), Status(auto)})
        Assert.Equal({J2}, Db.Agency("chuna").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("PAT_JNO"))))
        Assert.Equal({first}, Listed(f))
    End Sub

    <Fact>
    Public Sub ManagementFiltersByStatusTypeAndPeriodAndCancelsTheCheckedSentRows()
        ' The fixtures cover an unsent insurance row, a sent row, an unsent car row, a deleted row
        ' and a row before the period. Only the two unsent live rows in the period are listed at
        ' first.
        Dim unsent = AddRow("00000002"), sent = AddRow("00000001", "1", ymd:="20261215"), car = AddRow("00000001", yuhyung:="07")
        AddRow("00000002", ymd:="20261210", dc:="1")
        AddRow("00000002", ymd:="20261130")
        AgencyHolds(J1 & "|20261215")
        Dim f = OpenScreen()
        Assert.Equal({car, unsent}, Listed(f))
        ' Type index 2 keeps car insurance only, index 1 keeps health insurance only and index 0
        ' shows all.
        f.cmbYuhyung.SelectedIndex = 2 : f.cmdSeek.PerformClick()
        Assert.Equal({car}, Listed(f))
        f.cmbYuhyung.SelectedIndex = 1 : f.cmdSeek.PerformClick()
        Assert.Equal({unsent}, Listed(f))
        f.cmbYuhyung.SelectedIndex = 0
        ' Checking the sent option relists at once, with no seek click. It also swaps which bulk
        ' button is enabled.
        f.optStatus1.Checked = True
        Assert.Equal({sent}, Listed(f))
        Assert.Equal({False, True}, {f.cmdSubmit0.Enabled, f.cmdSubmit1.Enabled})
        Dim bt = DirectCast(Cell(f, 0, "제출").CellType, ButtonCellType)
        ' Sent rows show their row button as a red "취소" instead of "제출".
        Assert.Equal(("취소", Color.Red), (bt.Text, bt.TextColor))
        ' Pressing the header of column 8 (row -1) checks every listed row.
        DialogAnswerer.PressCell(f.sprList, -1, 8)
        Assert.Equal(True, Cell(f, 0, "선택").Value)
        Using d As New DialogAnswerer(DialogAnswerer.Reply(DialogResult.Yes))
            f.cmdSubmit1.PerformClick()
            Assert.Equal({Box & "선택환자의 제출자료를 취소하시겠습니까?"}, d.Seen)
        End Using
        ' Cancelling sets the row back to status 0 and marks the agency claim DEL_YN "Y", so the
        ' sent listing becomes empty.
        Assert.Equal("0", Status(sent))
        Assert.Equal("Y", CStr(Db.Agency("chuna").Rows(0)("DEL_YN")))
        Assert.Empty(Listed(f))
    End Sub

    <Fact>
    Public Sub ManagementTimeInputStoresTheCarTimesAndTheRowButtonSubmitsThroughTheDialog()
        Dim car = AddRow("00000001", yuhyung:="07"), auto = AddRow("00000002")
        Dim f = OpenScreen()
        Assert.Equal({car, auto}, Listed(f))
        ' The car row is made current before the time-input menu is used.
        DialogAnswerer.PressCell(f.sprList, 0, 2)
        Using d As New DialogAnswerer(Sub(dlg)
                                          DialogAnswerer.Find(Of DateTimePicker)(dlg, "dtpSTime").Value = #12/16/2026 09:30#
                                          DialogAnswerer.Find(Of DateTimePicker)(dlg, "dtpETime").Value = #12/16/2026 09:50#
                                          DialogAnswerer.FindButton(dlg, "cmdSend").PerformClick()
                                      End Sub)
            f.mnuTimeInput.RaiseClick()
            Assert.Single(d.Seen)
        End Using
        Dim r = Db.Rows($"SELECT * FROM chunalist WHERE cl_auto = {car}")(0)
        ' The times are stored as twelve-digit year-to-minute strings with upuser set. The row
        ' stays unsent and nothing reaches the agency.
        Assert.Equal({"202612160930", "202612160950", "0", "tester"}, {r("cl_sdate"), r("cl_edate"), r("cl_status"), r("cl_upuser")})
        Assert.Equal(0, Db.Agency("chuna").Rows.Count)
        Using d As New DialogAnswerer(DialogAnswerer.Reply(DialogResult.Yes), DialogAnswerer.Click("cmdSend"))
            ' Column 9 is the row submit button. It asks for confirmation, then opens the
            ' submission dialog, whose cmdSend sends the row.
            DialogAnswerer.PressCell(f.sprList, 1, 9)
            Assert.Equal({Box & "해당추나요법을 심평원에 제출하시겠습니까?", "한방추나요법 자료제출|"}, d.Seen)
        End Using
        Assert.Equal("1", Status(auto))
        Assert.Equal(J2, CStr(Db.Agency("chuna").Rows(0)("PAT_JNO")))
        Assert.Equal({car}, Listed(f))
    End Sub

    <Fact>
    Public Sub ManagementCountColumnShowsTheAgencysCountOrARedX()
        ' Two claims fall in the searched month and one falls a year earlier.
        AgencyHolds(J2 & "|20261201", J2 & "|20261202", J2 & "|20251201")
        ' Chart 00000000 has no patient row, so no jumin can be matched for it.
        AddRow("00000000") : AddRow("00000002")
        Dim f = OpenScreen()
        ' The count column stays hidden until chkViewCount is checked and the list is searched
        ' again.
        Assert.False(f.sprList.ActiveSheet.Columns("횟수").Visible)
        f.chkViewCount.Checked = True
        f.cmdSeek.PerformClick()
        Assert.True(f.sprList.ActiveSheet.Columns("횟수").Visible)
        ' A row whose patient cannot be matched shows a red X. The other row counts only the two
        ' claims inside the period.
        Assert.Equal(("X", Color.Red), (Cell(f, 0, "횟수").Text, Cell(f, 0, "횟수").ForeColor))
        Assert.Equal("2", Cell(f, 1, "횟수").Text)
    End Sub

    <Fact>
    Public Sub ManagementPrintAndExcelWriteTheListedRows()
        AddRow("00000002")
        Dim f = OpenScreen()
        ' cmdPrint writes the path of its output file to the console. Redirecting Console.Out
        ' captures that path, and Finally restores the writer even if the click throws.
        Dim out As New StringWriter, old = Console.Out
        Console.SetOut(out)
        Try
            f.cmdPrint.PerformClick()
        Finally
            Console.SetOut(old)
        End Try
        Dim printed = File.ReadAllText(out.ToString().Trim())
        File.Delete(out.ToString().Trim())
        Assert.Contains("추나요법제출확인리스트", printed)
        Assert.Contains("제출구분 : 미제출", printed)
        Assert.Contains("00000002" & vbTab & "보험", printed)
        Dim xlsx = Path.Combine(Path.GetTempPath(), "chunascreen_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Using d As New DialogAnswerer(Sub(dlg)
                                          ' The save dialog's combo box holds the default file
                                          ' name. Replacing it with a temp path lets the test read
                                          ' back the workbook.
                                          DialogAnswerer.AllControls(dlg).OfType(Of ComboBox)().First(Function(c) c.Text = "추나요법제출확인리스트").Text = xlsx
                                          DialogAnswerer.Click("Save")(dlg)
                                      End Sub)
            f.cmdExcel.PerformClick()
            Assert.Single(d.Seen)
        End Using
        ' MiniExcel.Query returns the header as the first row, so the file holds one header row
        ' and one data row.
        Dim rows = MiniExcelLibs.MiniExcel.Query(xlsx).Cast(Of IDictionary(Of String, Object)).
            Select(Function(r) String.Join("|", r.Values)).ToArray()
        File.Delete(xlsx)
        Assert.Equal(2, rows.Length)
        Assert.StartsWith("진료일자|외/입|차트번호|유형", rows(0))
        Assert.StartsWith("2026-12-16|외래|00000002|보험|01 1진료실|김영희", rows(1))
    End Sub

    <Fact>
    Public Sub ManagementChartBoxFindsThePatientAndNarrowsTheList()
        Dim one = AddRow("00000001"), two = AddRow("00000002")
        Dim f = OpenScreen()
        Using d As New DialogAnswerer(Sub(dlg)
                                          Dim lv = DialogAnswerer.Find(Of ListView)(dlg, "lvList")
                                          For Each i As ListViewItem In lv.Items
                                              ' Only the item for chart 00000002 is selected
                                              ' before OK is clicked in the patient search.
                                              i.Selected = i.Text = "00000002"
                                          Next
                                          DialogAnswerer.Click("btnOk")(dlg)
                                      End Sub)
            DialogAnswerer.FindButton(f.txtChart, "...").PerformClick()
            Assert.Equal({"환자검색|"}, d.Seen)
        End Using
        ' The chosen patient is shown as chart and name, and the next search narrows the list to
        ' that chart.
        Assert.Equal("00000002 (김영희)", f.txtChart.Text)
        f.cmdSeek.PerformClick()
        Assert.Equal({two}, Listed(f))
        f.txtChart.Text = "1"
        ' OnKeyDown is protected on Control, so reflection is used to press Enter. A partial chart
        ' of "1" is completed to the full chart.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.txtChart, {New KeyEventArgs(Keys.Enter)})
        Assert.Equal("00000001 (홍길동)", f.txtChart.Text)
        f.cmdSeek.PerformClick()
        Assert.Equal({one}, Listed(f))
        ' The ALL button clears the chart filter, so the next search lists both rows again.
        DialogAnswerer.FindButton(f.txtChart, "ALL").PerformClick()
        f.cmdSeek.PerformClick()
        Assert.Equal({one, two}, Listed(f))
    End Sub
End Class
