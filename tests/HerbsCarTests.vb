' Car-insurance herbal prescriptions (clsHerbsCar, modHerbsCar, frmHerbsCarPatient, frmHerbsCarManagement).
Imports System.IO
Imports FarPoint.Win.Spread
Imports pelnodexModComSpread

Public Class HerbsCarTests
    Implements IDisposable

    ''' <summary>
    ''' J1 is chart 00000001's resident number, sent as PAT_JNO and matched in the agency rows
    ''' below.
    ''' </summary>
    Private Const J1 As String = "8001011234567"
    Private ReadOnly user As New pelnodexVarSetup.clsVarSetup.userRecord With {.ID = "tester"}

    Public Sub New()
        ' Rx writes into jr plus the visit's year and month, so every visit date must fall in one
        ' of these two months.
        Db.Reset("202611", "202612")
        ' doc1 is cd_inuser in every Rx row, and its name is what a submit sends as WRTP_NM. The
        ' doctor rows supply the room names the screen shows, and the bh rows give each patient a
        ' car-insurance visit (07) with a receipt number.
        Db.Exec("INSERT INTO users VALUES ('doc1', '김한의');
            INSERT INTO wj VALUES ('00000001', '홍길동', '8001011234567', '19800101'), ('00000002', '김영희', '9002022345678', '19900202');
            INSERT INTO doctor (doctor_saup, doctor_code, doctor_kwamok, doctor_myung, doctor_ymd, doctor_jungji) VALUES
              ('01', '01', '80', '1진료실', '20200101', ''), ('01', '02', '80', '2진료실', '20200101', '');
            INSERT INTO bh VALUES ('00000001', '07', '20261201', 'A-1'), ('00000002', '07', '20261101', 'B-1')")
    End Sub

    ''' <summary>
    ''' Closes management screens left open, so that OpenScreen's Single finds only the screen it
    ''' just opened.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.OfType(Of renmeLin.frmHerbsCarManagement)().ToArray()
            f.Close()
        Next
    End Sub

    ''' <summary>A car-insurance visit (jr) with its prescription (hcheopdata) and herbs (4 and 2.5 per cheop, 20 cheop); returns cd_auto.</summary>
    Private Function Rx(chart As String, ymd As String, Optional yuhyung As String = "07", Optional jinchal As String = "01",
                        Optional weibgu As String = "2", Optional acceptNO As String = "A-1", Optional herbs As Boolean = True) As Long
        ' The table name takes the first six digits of ymd; for example, 20261216 gives jr202612.
        Dim jr = "jr" & Left(ymd, 6)
        Db.Exec($"INSERT INTO {jr} (jr_saup, jr_weibgu, jr_chart, jr_yuhyung, jr_jinchal, jr_ymd, jr_suname, jr_sex, jr_birthday, jr_jumin, jr_dc)
            SELECT '01', '{weibgu}', wj_chart, '{yuhyung}', '{jinchal}', '{ymd}', wj_suname, 'M', wj_birthday, wj_jumin, '0' FROM tclinic.wj WHERE wj_chart = '{chart}'", "tmis01")
        ' MAX(jr_auto) is the visit just inserted, which the prescription row then points to
        ' through cd_jrauto.
        Dim jrAuto = Db.Rows($"SELECT MAX(jr_auto) FROM {jr}", "tmis01")(0)(0)
        ' cd_chongto 10 is sent as MDCT_DDCNT, and cd_cheop 20 multiplies the per-cheop herb
        ' amounts. cd_agree '1' is sent as Y, and status '0' with dc '0' marks a live, unsent
        ' prescription.
        Db.Exec($"INSERT INTO hcheopdata (cd_jrauto, cd_saup, cd_chart, cd_ymd, cd_acceptno, cd_chongto, cd_cheop, cd_chcode, cd_myung, cd_skcode,
            cd_skgubun, cd_skname, cd_tangjeon, cd_bangje, cd_byeonjeung, cd_agree, cd_status, cd_dc, cd_inuser) VALUES
            ({jrAuto}, '01', '{chart}', '{ymd}', '{acceptNO}', 10, 20, 'H001', '소시호탕', 'S134', '1', '목의 염좌', '1', '01', 'B01', '1', '0', '0', 'doc1')")
        Dim cd = CLng(Db.Rows("SELECT MAX(cd_auto) FROM hcheopdata")(0)(0))
        ' 4 and 2.5 per cheop times 20 cheop give USE_QTY 80 and 50 in the agency rows.
        If herbs Then Db.Exec($"INSERT INTO hcheopdatalist (cdl_cdauto, cdl_sungbun, cdl_yakje, cdl_volumn) VALUES ({cd}, 'H0101', '시호', 4), ({cd}, 'H0102', '황금', 2.5)")
        Return cd
    End Function

    Private Shared Function Hcd(cd As Long, col As String) As String
        Return CStr(Db.Rows($"SELECT {col} FROM hcheopdata WHERE cd_auto = {cd}")(0)(0))
    End Function

    ''' <summary>The agency's car rows as "SNO|MDHR_PRD_CD|USE_QTY|DEL_YN".</summary>
    Private Shared Function CarRows() As String()
        Return Db.Agency("carpcmd").Rows.Cast(Of DataRow)().Select(Function(r) $"{r("SNO")}|{r("MDHR_PRD_CD")}|{r("USE_QTY")}|{r("DEL_YN")}").ToArray()
    End Function

    Private Shared ReadOnly CarCols As String() = {"YKIHO", "PAT_JNO", "DIAG_DD", "ACDT_RCV_NO", "SNO", "MDCT_DDCNT", "MDHR_PRD_CD", "USE_QTY", "DEL_YN"}

    Private Shared Function PatientRows(f As Form) As String()
        Dim s = DialogAnswerer.Find(Of FpSpread)(f, "sprList").ActiveSheet
        ' Reads four named columns of the patient dialog's grid and joins each row's values with
        ' "|".
        Return Enumerable.Range(0, s.RowCount).Select(Function(r) String.Join("|", {"진료일자", "투약일수", "우리병원여부", "당일진료여부"}.Select(Function(c) s.CellX(r, c).Value))).ToArray()
    End Function

    Private Function OpenScreen() As renmeLin.frmHerbsCarManagement
        ' The call returns True with the screen left open. The period is then set to December
        ' 2026, and DoEvents lets the resulting events run before the test acts.
        Assert.True(New renmeLin.clsHerbsCar().herbsCarManagement("", user))
        Dim f = Application.OpenForms.OfType(Of renmeLin.frmHerbsCarManagement)().Single()
        f.dtpSymd.Value = New Date(2026, 12, 1)
        f.dtpEymd.Value = New Date(2026, 12, 31)
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>The listed rows as "date|chart|name|room|row button".</summary>
    Private Shared Function Listed(f As renmeLin.frmHerbsCarManagement) As String()
        Dim s = f.sprList.ActiveSheet
        ' The row button reads 제출 on unsent rows and 취소 on sent ones, as the screen tests below
        ' show.
        Return Enumerable.Range(0, s.RowCount).Select(Function(r) $"{s.CellX(r, "진료일자").Value}|{s.CellX(r, "차트번호").Value}|{s.CellX(r, "수진자명").Value}|{s.CellX(r, "진료실").Value}|{DirectCast(s.CellX(r, "제출").CellType, CellType.ButtonCellType).Text}").ToArray()
    End Function

    <Fact>
    Public Sub HerbsCarSubmitSendsThePrescriptionAndMarksItSent()
        Dim cd = Rx("00000001", "20261216")
        Using d As New DialogAnswerer()
            Assert.True(New renmeLin.clsHerbsCar().herbsCarSubmit(cd, user))
            Assert.Empty(d.Unexpected)
        End Using
        ' Each herb becomes one agency row, both under serial number 1.
        Assert.Equal({"1|H0101|80|N", "1|H0102|50|N"}, CarRows())
        ' cd_etc1 keeps the serial number used, and cd_acdate a 14-digit timestamp.
        Assert.Equal({"1", "1", "tester"}, {Hcd(cd, "cd_status"), Hcd(cd, "cd_etc1"), Hcd(cd, "cd_acuser")})
        Assert.Matches("^20\d{12}$", Hcd(cd, "cd_acdate"))
    End Sub

    <Fact>
    Public Sub HerbsCarCancelWithdrawsTheSentPrescription()
        Dim cd = Rx("00000001", "20261216")
        ' Marks the prescription sent under serial 1, matching the agency rows written next.
        Db.Exec($"UPDATE hcheopdata SET cd_status = '1', cd_etc1 = '1' WHERE cd_auto = {cd}")
        Db.AgencyWrite("carpcmd", CarCols, $"{Kiho}|{J1}|20261216|A-1|1|10|H0101|80|N", $"{Kiho}|{J1}|20261216|A-1|1|10|H0102|50|N")
        Using d As New DialogAnswerer()
            Assert.True(New renmeLin.clsHerbsCar().herbsCarCancel(cd, user))
            Assert.Empty(d.Unexpected)
        End Using
        Assert.Equal({"1|H0101|80|Y", "1|H0102|50|Y"}, CarRows())
        ' Cancel returns the status to '0' and records cd_upuser, but leaves cd_etc1 at the last
        ' serial.
        Assert.Equal({"0", "tester", "1"}, {Hcd(cd, "cd_status"), Hcd(cd, "cd_upuser"), Hcd(cd, "cd_etc1")})
    End Sub

    <Fact>
    Public Sub HerbsCarPatientListShowsThePatientsPrescriptions()
        ' Besides the two 12-16 herb rows, there is a row from another institution (kiho
        ' 99999999), a later date under serial 2, and a deleted row.
        Db.AgencyWrite("carpcmd", CarCols, $"{Kiho}|{J1}|20261216|A-1|1|10|H0101|80|N", $"{Kiho}|{J1}|20261216|A-1|1|10|H0102|50|N",
            $"99999999|{J1}|20261110|A-1|1|5|H0101|40|N", $"{Kiho}|{J1}|20261220|A-1|2|7|H0101|40|N", $"{Kiho}|{J1}|20261201|A-1|3|3|H0101|40|Y")
        Dim shown As String() = Nothing, title = ""
        Using d As New DialogAnswerer(Sub(f)
                                          title = f.Text : shown = PatientRows(f)
                                          DialogAnswerer.FindButton(f, "btnExit").PerformClick()
                                      End Sub)
            ' False selects the listing whose dialog title names the treatment date; True, used
            ' further down, lists by receipt number.
            Assert.True(New renmeLin.clsHerbsCar().herbsCarPatientList(Kiho, "20261216", "A-1", J1, False, user))
            Assert.Empty(d.Unexpected)
        End Using
        Assert.Equal("수진자 진료일자 첩약내역 조회", title)
        ' The two 12-16 herb rows show as one line, marked as this institution and the same day.
        ' The other institution's 11-10 row is listed, while the 12-20 and deleted rows are
        ' absent.
        Assert.Equal({"2026-11-10|5|False|False", "2026-12-16|10|True|True"}, shown)
    End Sub

    <Fact>
    Public Sub HerbsCarManagementListsThePeriodsCarInsurancePrescriptions()
        Rx("00000001", "20261216")
        Rx("00000002", "20261203", jinchal:="02")
        Dim f = OpenScreen()
        Using d As New DialogAnswerer()
            DialogAnswerer.FindButton(f, "조회").PerformClick()
            ' The room shows as code and name. Sorting makes the check independent of the grid's
            ' order.
            Assert.Equal({"2026-12-03|00000002|김영희|02 2진료실|제출", "2026-12-16|00000001|홍길동|01 1진료실|제출"}, Listed(f).OrderBy(Function(x) x).ToArray())
            ' Exit closes the form, which the assertion after the block confirms.
            DialogAnswerer.FindButton(f, "종료").PerformClick()
            Assert.Empty(d.Unexpected)
        End Using
        Assert.Empty(Application.OpenForms.OfType(Of renmeLin.frmHerbsCarManagement)())
    End Sub

    <Fact>
    Public Sub ScreenSubmitsAndCancelsCheckedRowsAndByTheRowButton()
        Dim cd1 = Rx("00000001", "20261216"), cd2 = Rx("00000002", "20261203", acceptNO:="B-1")
        Dim f = OpenScreen()
        ' Three Yes replies, one for each action below: submitting the checked rows, the
        ' row-button cancel, and cancelling the checked row.
        Using d As New DialogAnswerer(DialogAnswerer.Reply(DialogResult.Yes), DialogAnswerer.Reply(DialogResult.Yes), DialogAnswerer.Reply(DialogResult.Yes))
            DialogAnswerer.FindButton(f, "조회").PerformClick()
            ' Pressing the header cell of 선택 (row -1) checks every row.
            DialogAnswerer.PressCell(f.sprList, -1, f.sprList.ActiveSheet.Columns("선택").Index)
            Assert.True(CBool(f.sprList.ActiveSheet.CellX(1, "선택").Value))
            f.cmdSubmit0.PerformClick()
            ' The list shows unsent rows by default, so both leave it once sent.
            Assert.Empty(Listed(f))
            Assert.Equal({"1", "1"}, {Hcd(cd1, "cd_status"), Hcd(cd2, "cd_status")})
            ' Two herbs for each of two prescriptions give four live agency rows.
            Assert.Equal(4, CarRows().Count(Function(r) r.EndsWith("|N")))
            ' Switching to sent rows enables the cancel button, and each row button now reads 취소.
            f.optStatus1.Checked = True
            Assert.True(f.cmdSubmit1.Enabled)
            Dim rows = Listed(f)
            Assert.Equal({"취소", "취소"}, rows.Select(Function(r) r.Split("|"c)(4)))
            ' The row button cancels only that prescription, and the list refreshes to the other
            ' one.
            DialogAnswerer.PressCell(f.sprList, Array.FindIndex(rows, Function(r) r.Contains("00000002")), f.sprList.ActiveSheet.Columns("제출").Index)
            Assert.Equal({"2026-12-16|00000001|홍길동|01 1진료실|취소"}, Listed(f))
            Assert.Equal({"1", "0"}, {Hcd(cd1, "cd_status"), Hcd(cd2, "cd_status")})
            Assert.Equal(2, CarRows().Count(Function(r) r.EndsWith("|Y")))
            DialogAnswerer.PressCell(f.sprList, 0, f.sprList.ActiveSheet.Columns("선택").Index)
            ' The remaining checked row is cancelled through cmdSubmit1, leaving all four agency
            ' rows withdrawn.
            f.cmdSubmit1.PerformClick()
            Assert.Empty(Listed(f))
            Assert.Equal({"0", "0"}, {Hcd(cd1, "cd_status"), Hcd(cd2, "cd_status")})
            Assert.Equal(4, CarRows().Count(Function(r) r.EndsWith("|Y")))
            Assert.Equal(3, d.Seen.Count)
            Assert.Empty(d.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub ScreenPrintsAndExportsTheList()
        Rx("00000001", "20261216")
        Dim f = OpenScreen()
        Dim xlsx = Path.Combine(Path.GetTempPath(), "herbscar_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Using d As New DialogAnswerer(Sub(dlg)
                                          ' The save dialog's file-name box is found by its
                                          ' default text and overwritten with the temp path, so
                                          ' the export lands where the test reads it.
                                          DialogAnswerer.AllControls(dlg).OfType(Of ComboBox)().First(Function(c) c.Text.StartsWith("자동차보험")).Text = xlsx
                                          DialogAnswerer.FindButton(dlg, "Save").PerformClick()
                                      End Sub)
            DialogAnswerer.FindButton(f, "조회").PerformClick()
            ' Printing writes an FpSpreadPrint_*.txt file to the temp folder; comparing against
            ' this earlier listing picks out the new one.
            Dim before = Directory.GetFiles(Path.GetTempPath(), "FpSpreadPrint_*.txt")
            DialogAnswerer.FindButton(f, "출력").PerformClick()
            Dim printed = Directory.GetFiles(Path.GetTempPath(), "FpSpreadPrint_*.txt").Except(before).Single()
            Dim text = File.ReadAllText(printed)
            File.Delete(printed)
            Assert.Contains("자동차보험 한방첩약 제출확인리스트", text)
            Assert.Contains("제출구분 : 미제출", text)
            Assert.Contains("홍길동", text)
            DialogAnswerer.FindButton(f, "엑셀").PerformClick()
            Assert.Empty(d.Unexpected)
        End Using
        Dim sheet = MiniExcelLibs.MiniExcel.Query(xlsx).Cast(Of IDictionary(Of String, Object))().ToList()
        File.Delete(xlsx)
        Assert.Equal("진료일자", sheet(0)("A"))
        ' Date, chart number and name land in columns A, C and E of the second sheet row, under
        ' the header row.
        Assert.Equal({"2026-12-16", "00000001", "홍길동"}, {sheet(1)("A"), sheet(1)("C"), sheet(1)("E")})
    End Sub

    <Fact>
    Public Sub ScreenChartBoxSearchesThePatientAndFiltersTheList()
        Rx("00000001", "20261216")
        Rx("00000002", "20261203")
        Dim f = OpenScreen()
        ' Of the chart box's buttons, index 1 opens the patient search and index 0 clears the box.
        Dim buttons = DialogAnswerer.AllControls(f.txtChart).OfType(Of Button)().ToArray()
        ' The first search picks 00000002 and confirms; the second search is cancelled.
        Using d As New DialogAnswerer(Sub(s)
                                          Dim lv = DialogAnswerer.Find(Of ListView)(s, "lvList")
                                          lv.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "00000002").Selected = True
                                          DialogAnswerer.FindButton(s, "btnOk").PerformClick()
                                      End Sub, DialogAnswerer.Click("btnCancel"))
            buttons(1).PerformClick()
            Assert.Equal("00000002 (김영희)", f.txtChart.Text)
            DialogAnswerer.FindButton(f, "조회").PerformClick()
            Assert.Equal({"2026-12-03|00000002|김영희|01 1진료실|제출"}, Listed(f))
            buttons(1).PerformClick()
            ' Cancelling the second search keeps the earlier choice.
            Assert.Equal("00000002 (김영희)", f.txtChart.Text)
            buttons(0).PerformClick()
            Assert.Equal("", f.txtChart.Text)
            DialogAnswerer.FindButton(f, "조회").PerformClick()
            ' With the box cleared, both patients are listed again.
            Assert.Equal(2, Listed(f).Length)
            Assert.Equal({"환자검색|", "환자검색|"}, d.Seen)
            Assert.Empty(d.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub ScreenListKeepsToTheRulesOfThePeriodAndFilters()
        ' 11-30 is listed once the period start moves back to 11-15.
        Rx("00000001", "20261130")
        Rx("00000001", "20261216")
        ' A type-04 visit is not car insurance and is left out.
        Rx("00000002", "20261216", yuhyung:="04")
        ' Prescriptions marked cd_notsubmit or cd_dc are left out.
        Db.Exec($"UPDATE hcheopdata SET cd_notsubmit = '1' WHERE cd_auto = {Rx("00000002", "20261210")}")
        Db.Exec($"UPDATE hcheopdata SET cd_dc = '1' WHERE cd_auto = {Rx("00000002", "20261211")}")
        Rx("00000002", "20261212", jinchal:="02")
        ' Inpatient (weibgu 1) prescriptions are listed only when an it row exists for that chart
        ' and date: 12-13 is absent, while 12-14 is listed and shown as 입원.
        Rx("00000002", "20261213", weibgu:="1")
        Rx("00000002", "20261214", weibgu:="1")
        Db.Exec("INSERT INTO it VALUES ('00000002', '20261214', '')")
        Dim f = OpenScreen()
        f.dtpSymd.Value = New Date(2026, 11, 15)
        Using d As New DialogAnswerer(DialogAnswerer.Reply(DialogResult.OK))
            DialogAnswerer.FindButton(f, "조회").PerformClick()
            Assert.Equal({"2026-11-30|00000001|홍길동|01 1진료실|제출", "2026-12-12|00000002|김영희|02 2진료실|제출", "2026-12-14|00000002|김영희|01 1진료실|제출",
                          "2026-12-16|00000001|홍길동|01 1진료실|제출"}, Listed(f).OrderBy(Function(x) x.Substring(0, 10)).ToArray())
            Assert.Equal("입원", f.sprList.ActiveSheet.CellX(Array.FindIndex(Listed(f), Function(x) x.StartsWith("2026-12-14")), "외/입").Value)
            ' Index 2 restricts the list to room 02.
            f.cmbJinchal.SelectedIndex = 2
            DialogAnswerer.FindButton(f, "조회").PerformClick()
            Assert.Equal({"2026-12-12|00000002|김영희|02 2진료실|제출"}, Listed(f))
            ' A start date after the end date brings one warning and an empty list.
            f.dtpSymd.Value = New Date(2027, 1, 1)
            DialogAnswerer.FindButton(f, "조회").PerformClick()
            Assert.Empty(Listed(f))
            Assert.Equal({"가 람 정 보 (주)|시작일자가 종료일자보다 큽니다.!!"}, d.Seen)
            Assert.Empty(d.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub SubmitIsRefusedWithoutPrescriptionHerbsOrTheAgencysConsent()
        Dim noHerbs = Rx("00000001", "20261216", herbs:=False)
        Dim noDays = Rx("00000002", "20261216")
        ' With zero days the prescription passes the local checks and reaches the agency, which
        ' refuses it with code E0005.
        Db.Exec($"UPDATE hcheopdata SET cd_chongto = 0 WHERE cd_auto = {noDays}")
        Using d As New DialogAnswerer(DialogAnswerer.Reply(DialogResult.OK))
            Assert.False(New renmeLin.clsHerbsCar().herbsCarSubmit(999, user))
            Assert.False(New renmeLin.clsHerbsCar().herbsCarSubmit(noHerbs, user))
            ' An unknown cd_auto and a prescription without herbs both fail with no message and
            ' send nothing.
            Assert.Empty(d.Seen)
            Assert.False(New renmeLin.clsHerbsCar().herbsCarSubmit(noDays, user))
            Assert.Single(d.Seen)
            Assert.StartsWith("예 제 상 사 (주)|자동차보험 한방첩약 제출 실패", d.Seen(0))
            Assert.Contains("E0005", d.Seen(0))
            Assert.Empty(d.Unexpected)
        End Using
        Assert.Empty(CarRows())
        ' Nothing was sent; both prescriptions stay unsent with an empty cd_etc1.
        Assert.Equal({"0", "", "0", ""}, {Hcd(noHerbs, "cd_status"), Hcd(noHerbs, "cd_etc1"), Hcd(noDays, "cd_status"), Hcd(noDays, "cd_etc1")})
    End Sub

    <Fact>
    Public Sub SubmitSendsTheReceiptNumberOfTheLatestCarVisitAndTheHerbQuantities()
        ' For 12-16 and 12-17, NEW is chart 00000001's latest 07 entry not after the visit. LATER
        ' falls after it, HEALTH is type 04, and OTHER belongs to another chart.
        Db.Exec("DELETE FROM bh; INSERT INTO bh VALUES ('00000001', '07', '20261101', 'OLD'), ('00000001', '07', '20261210', 'NEW'),
            ('00000001', '07', '20261220', 'LATER'), ('00000001', '04', '20261215', 'HEALTH'), ('00000002', '07', '20261212', 'OTHER')")
        ' An empty cd_acceptno makes the submit seek the receipt number from bh.
        Dim agreed = Rx("00000001", "20261216", acceptNO:="")
        Dim notAgreed = Rx("00000001", "20261217", acceptNO:="")
        ' cd_agree 'Y' is sent as N, since only '1' gave Y. Three cheop give 4×3=12 and 2.5×3=7.5.
        Db.Exec($"UPDATE hcheopdata SET cd_agree = 'Y', cd_cheop = 3 WHERE cd_auto = {notAgreed}")
        Using d As New DialogAnswerer()
            Assert.True(New renmeLin.clsHerbsCar().herbsCarSubmit(agreed, user))
            Assert.True(New renmeLin.clsHerbsCar().herbsCarSubmit(notAgreed, user))
            Assert.Empty(d.Unexpected)
        End Using
        Dim a = Db.Agency("carpcmd").Rows.Cast(Of DataRow)().
            Select(Function(r) String.Join("|", {"DIAG_DD", "ACDT_RCV_NO", "INSUP_TP_CD", "PAT_NM", "PAT_JNO", "PAT_BTH", "MDCT_DDCNT", "PTNT_AGRMT_CFR_YN", "WRTP_NM", "MDHR_PRD_CD", "USE_QTY"}.Select(Function(c) r(c)))).ToArray()
        ' Both send type 8, 10 days from cd_chongto, and doc1's name as WRTP_NM.
        Assert.Equal({$"20261216|NEW|8|홍길동|{J1}|19800101|10|Y|김한의|H0101|80", $"20261216|NEW|8|홍길동|{J1}|19800101|10|Y|김한의|H0102|50",
                      $"20261217|NEW|8|홍길동|{J1}|19800101|10|N|김한의|H0101|12", $"20261217|NEW|8|홍길동|{J1}|19800101|10|N|김한의|H0102|7.5"}, a)
    End Sub

    <Fact>
    Public Sub CancelWithdrawsExactlyWhatWasSent()
        Dim cd = Rx("00000001", "20261216")
        Dim car As New renmeLin.clsHerbsCar()
        Using d As New DialogAnswerer()
            Assert.True(car.herbsCarSubmit(cd, user))
            Assert.True(car.herbsCarCancel(cd, user))
            Assert.True(car.herbsCarSubmit(cd, user))
            ' The second submit uses serial 2, so cd_etc1 now holds 2.
            Assert.Equal("2", Hcd(cd, "cd_etc1"))
            Assert.True(car.herbsCarCancel(cd, user))
            Assert.Empty(d.Unexpected)
        End Using
        ' Each cancel withdraws only its own serial's rows, and the resubmit adds new rows rather
        ' than reviving serial 1.
        Assert.Equal({"1|H0101|80|Y", "1|H0102|50|Y", "2|H0101|80|Y", "2|H0102|50|Y"}, CarRows())
        Assert.Equal("0", Hcd(cd, "cd_status"))
    End Sub

    <Fact>
    Public Sub CancelTheAgencyRefusesIsAppliedOnlyWhenTheUserSaysYes()
        Dim cd = Rx("00000001", "20261216")
        ' Marked sent with no matching agency rows, so the agency refuses the cancel with E0004.
        Db.Exec($"UPDATE hcheopdata SET cd_status = '1', cd_etc1 = '1' WHERE cd_auto = {cd}")
        Using d As New DialogAnswerer(DialogAnswerer.Reply(DialogResult.No), DialogAnswerer.Reply(DialogResult.Yes))
            Assert.False(New renmeLin.clsHerbsCar().herbsCarCancel(cd, user))
            Assert.Equal("1", Hcd(cd, "cd_status"))
            ' After the refusal, a Yes answer applies the cancel locally.
            Assert.True(New renmeLin.clsHerbsCar().herbsCarCancel(cd, user))
            Assert.Equal({"0", "tester"}, {Hcd(cd, "cd_status"), Hcd(cd, "cd_upuser")})
            Assert.Equal(2, d.Seen.Count)
            Assert.All(d.Seen, Sub(s) Assert.Contains("E0004", s))
            Assert.All(d.Seen, Sub(s) Assert.EndsWith("해당건을 취소로 적용하시겠습니까?", s))
            Assert.Empty(d.Unexpected)
        End Using
        ' An unknown cd_auto fails without asking.
        Assert.False(New renmeLin.clsHerbsCar().herbsCarCancel(999, user))
    End Sub

    <Fact>
    Public Sub PatientListByReceiptNumberAndNothingFoundOpensNoDialog()
        ' Z-9 is a different receipt number for the same patient.
        Db.AgencyWrite("carpcmd", CarCols, $"{Kiho}|{J1}|20261216|A-1|1|10|H0101|80|N", $"{Kiho}|{J1}|20261220|A-1|2|7|H0101|40|N",
            $"{Kiho}|{J1}|20261110|Z-9|1|5|H0101|40|N")
        Dim shown As String() = Nothing, title = ""
        Using d As New DialogAnswerer(Sub(f)
                                          title = f.Text : shown = PatientRows(f)
                                          f.Close()
                                      End Sub)
            ' By receipt number, both A-1 dates are shown, including 12-20, while Z-9 is omitted.
            Assert.True(New renmeLin.clsHerbsCar().herbsCarPatientList(Kiho, "20261216", "A-1", J1, True, user))
            ' The second patient has no claims, so the call returns False and opens no dialog.
            Assert.False(New renmeLin.clsHerbsCar().herbsCarPatientList(Kiho, "20261216", "A-1", "9002022345678", True, user))
            ' An empty receipt number returns False without opening a dialog.
            Assert.False(New renmeLin.clsHerbsCar().herbsCarPatientList(Kiho, "20261216", "", J1, True, user))
            Assert.Single(d.Seen)
            Assert.Empty(d.Unexpected)
        End Using
        Assert.Equal("수진자 사고접수 첩약내역 조회", title)
        Assert.Equal({"2026-12-16|10|True|True", "2026-12-20|7|True|False"}, shown)
    End Sub
End Class
