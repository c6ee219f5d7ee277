Imports pelnodexModCommon
Imports renmeLin

Public Class BirthTests
    ''' <summary>
    ''' Both values are computed once when the class is first used, so a test that runs across
    ''' midnight could compare against a stale date; Seed stamps rows with them and the assertions
    ''' expect them back.
    ''' </summary>
    Private Shared ReadOnly Today As String = Format(Now, "yyyyMMdd"), TodayDash As String = Format(Now, "yyyy-MM-dd")
    ''' <summary>
    ''' Holds the agency-side birth rows for one test: each Seed that is not localOnly appends a row
    ''' and writes the whole table again, so the agency's rows stay in seeding order and their SNO
    ''' values run 1, 2, 3.
    ''' </summary>
    Private ReadOnly agency As New DataTable("birth")

    Public Sub New()
        ' xUnit builds a new instance for every test, so each test starts from a reset database
        ' and an empty agency table.
        Db.Reset()
        For Each c In {"YKIHO", "SNO", "PPD_NM", "PPD_JNO", "NBY_CNT", "NBY_BTH", "NBY_ORD", "NBY_BIRTH_HM", "NBY_SEX",
                       "SMIT_YN", "SMIT_DT", "CRE_DT", "DEL_YN", "BIRTH_DEL_RS_TXT"}
            agency.Columns.Add(c)
        Next
    End Sub

    ' A stored notification (created today 09:00) and, unless localOnly, the agency's copy (created 08:00).
    Private Function Seed(jumin As String, name As String, bth As String, sex As String, status As String,
                          Optional localOnly As Boolean = False) As Double
        ' The local row always has baby order and kind 1, time 143000, not cancelled (bil_dc 0)
        ' and an entry time of today 09:00:00, so it can be told apart from the agency copy
        ' created at 08:00:00.
        Db.Exec("INSERT INTO birthinfolist (bil_saup, bil_yoyangkiho, bil_motherjumin, bil_mothername, bil_babyjumin, bil_babyname, " &
                "bil_babybirthday, bil_babysex, bil_babygubun, bil_babyseq, bil_birthtime, bil_status, bil_dc, bil_indate) VALUES " &
                $"('01', '{Db.Kiho}', '{jumin}', '{name}', '', '아기', '{bth}', '{sex}', '1', '1', '143000', '{status}', '0', '{Today}090000')")
        If Not localOnly Then
            ' Mirrors the local row in agency form: sex F becomes 2 and anything else 1, and
            ' status "1" (sent) becomes SMIT_YN Y with a 08:30:00 send time. NBY_BIRTH_HM keeps
            ' only hours and minutes.
            agency.Rows.Add(Db.Kiho, agency.Rows.Count + 1, name, jumin, "1", bth, "1", "1430", If(sex = "F", "2", "1"),
                            If(status = "1", "Y", "N"), If(status = "1", TodayDash & " 08:30:00", ""), TodayDash & " 08:00:00", "N", "")
            ' Writes a copy, so a later edit to agency reaches the stored table only when it is
            ' written again, as the refusal test does.
            Db.AgencyWrite("birth", agency.Copy())
        End If
        ' Returns the newest bil_auto, which the tests then use to find this notification in the
        ' local table.
        Return CDbl(Db.Rows("SELECT MAX(bil_auto) a FROM birthinfolist")(0)("a"))
    End Function

    Private Shared Function Row(auto As Double) As DataRow
        Return Db.Rows($"SELECT * FROM birthinfolist WHERE bil_auto = {auto}")(0)
    End Function

    ''' <summary>
    ''' Fills the birth dialog and confirms it. The assertions expect a combo index of 2 to be
    ''' stored as "2" for both gubun and seq, and 14:30:25 to be kept as 143025 locally but as 1430
    ''' at the agency.
    ''' </summary>
    Private Shared Function FillBirth(Optional confirmed As Boolean = False) As Action(Of Form)
        Return Sub(f)
                   Dim b = DirectCast(f, frmHiraDURBirthInfo)
                   b.tseBirthTime.EditValue = "14:30:25"
                   b.cmbBabyGubun.SelectedIndex = 2
                   b.cmbBabySeq.SelectedIndex = 2
                   b.optStatus1.Checked = confirmed
                   b.btnOk.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Answers the cancel-reason dialog by typing the reason and pressing its OK button.
    ''' </summary>
    Private Shared Function GiveReason(reason As String) As Action(Of Form)
        Return Sub(f)
                   DirectCast(f, frmCancelReason).txtReason.Text = reason
                   DialogAnswerer.FindButton(f, "btnOk").PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Reads a list cell by its column tag rather than its index, so the test does not depend on
    ''' the column order.
    ''' </summary>
    Private Shared Function Cell(f As frmBirthInfoManagement, r As Integer, tag As String) As String
        Return CStr(pelnodexModComSpread.modComSpread.CellX(f.sprList_Sheet1, r, tag).Value)
    End Function

    <Fact>
    Public Sub SubmitSendStoresTheNotificationAfterTheDialog()
        Using d As New DialogAnswerer(FillBirth())
            Assert.True(New cls출생통보연동().birthInfoSubmitSend("01", "9001012345678", "김산모", "2612014123456", "김아기", "20261201", "F"))
            Assert.Empty(d.Unexpected)
        End Using
        Dim a = Db.Agency("birth").Rows(0)
        ' NBY_SEX 2 comes from the "F" argument, and SMIT_YN is N because FillBirth leaves the
        ' status box unchecked.
        Assert.Equal({Db.Kiho, "김산모", "9001012345678", "20261201", "2", "2", "1430", "2", "N", "N"},
                     {"YKIHO", "PPD_NM", "PPD_JNO", "NBY_BTH", "NBY_CNT", "NBY_ORD", "NBY_BIRTH_HM", "NBY_SEX", "SMIT_YN", "DEL_YN"}.Select(Function(c) CStr(a(c))))
        Dim r = Db.Rows("SELECT * FROM birthinfolist")
        Assert.Equal(1, r.Count)
        ' bil_status 0 matches the unsent agency row. bil_dc 0 means not cancelled.
        Assert.Equal({"01", Db.Kiho, "9001012345678", "김산모", "2612014123456", "김아기", "20261201", "F", "2", "2", "143025", "0", "0"},
                     {"bil_saup", "bil_yoyangkiho", "bil_motherjumin", "bil_mothername", "bil_babyjumin", "bil_babyname", "bil_babybirthday",
                      "bil_babysex", "bil_babygubun", "bil_babyseq", "bil_birthtime", "bil_status", "bil_dc"}.Select(Function(c) CStr(r(0)(c))))
    End Sub

    <Fact>
    Public Sub SubmitStatusSendMarksTheNotificationSent()
        ' Seeds an unsent notification (status 0), so sending it must flip both copies to sent.
        Dim auto = Seed("9001012345678", "김산모", "20261201", "F", "0")
        Assert.True(New cls출생통보연동().birthInfoSubmitStatusSend(auto))
        Assert.Equal("Y", Db.Agency("birth").Rows(0)("SMIT_YN"))
        Assert.Equal("1", Row(auto)("bil_status"))
        Assert.NotEqual("", Row(auto)("bil_update"))
    End Sub

    <Fact>
    Public Sub SubmitCancelSendWithdrawsASentNotificationWithItsReason()
        Dim auto = Seed("9001012345678", "김산모", "20261201", "F", "1")
        Using d As New DialogAnswerer(GiveReason("중복 입력"))
            Assert.True(New cls출생통보연동().birthInfoSubmitCancelSend(auto))
            ' Exactly one dialog, the reason prompt, is expected. Its title is before the bar and
            ' it has no text after it.
            Assert.Equal({"출생통보 삭제사유|"}, d.Seen)
        End Using
        Dim a = Db.Agency("birth").Rows(0)
        Assert.Equal({"Y", "중복 입력"}, {CStr(a("DEL_YN")), CStr(a("BIRTH_DEL_RS_TXT"))})
        Assert.Equal({"1", "중복 입력"}, {CStr(Row(auto)("bil_dc")), CStr(Row(auto)("bil_cancelreason"))})
    End Sub

    <Fact>
    Public Sub SubmitListSendAsksTheAgencyForTheSitesList()
        Seed("9001012345678", "김산모", "20261201", "F", "0")
        Assert.True(New cls출생통보연동().birthInfoSubmitListSend("01", Today, Today))
        ' Removing the agent folder makes HiraAgent answer E0001 to every call, so the same query
        ' now fails and shows a single message box.
        IO.Directory.Delete(Db.AgentDir, True)
        Using d As New DialogAnswerer(DialogAnswerer.Reply(DialogResult.OK))
            Assert.False(New cls출생통보연동().birthInfoSubmitListSend("01", Today, Today))
            Assert.Contains("출생통보 조회가 실패", d.Seen.Single())
        End Using
    End Sub

    <Fact>
    Public Sub ManagementListsSubmitsAndCancels()
        Db.Exec("INSERT INTO doctor (doctor_saup, doctor_kwamok) VALUES ('01', '01')")
        Assert.True(New cls출생통보연동().birthInfoManagement())
        Dim f = Application.OpenForms.OfType(Of frmBirthInfoManagement)().Single()
        Try
            ' The list starts empty because nothing has been seeded yet, even though the doctor
            ' row exists.
            Assert.Equal(0, f.sprList_Sheet1.RowCount)
            Dim auto = Seed("9001012345678", "김산모", "20261201", "F", "0")
            f.btnSeek.PerformClick()
            Assert.Equal(1, f.sprList_Sheet1.RowCount)
            ' The mother's resident number is shown masked after the 7th digit, and the birth time
            ' is shown as hours and minutes.
            Assert.Equal({"900101-2******", "김산모", "2026-12-01", "14:30"},
                         {Cell(f, 0, "산모주민번호"), Cell(f, 0, "산모이름"), Cell(f, 0, "신생아생년월일"), Cell(f, 0, "신생아출생시분")})
            f.mnuSelect.PerformClick()
            f.mnuSubmit.PerformClick()
            Assert.Equal("Y", Db.Agency("birth").Rows(0)("SMIT_YN"))
            Assert.Equal("1", Row(auto)("bil_status"))
            ' The list shows only unsent notifications, so the one just submitted disappears from
            ' it. Checking optStatus1 switches the list to sent ones.
            Assert.Equal(0, f.sprList_Sheet1.RowCount)
            f.optStatus1.Checked = True
            Assert.Equal(1, f.sprList_Sheet1.RowCount)
            ' A notification that has already been sent can no longer be submitted.
            Assert.False(f.btnSubmit.Enabled)
            ' Ticking the C column selects the row. Cancelling a sent row then asks for a reason.
            pelnodexModComSpread.modComSpread.CellX(f.sprList_Sheet1, 0, "C").Value = True
            Using d As New DialogAnswerer(GiveReason("오기재"))
                f.btnCancel.PerformClick()
                Assert.Empty(d.Unexpected)
            End Using
            Assert.Equal("Y", Db.Agency("birth").Rows(0)("DEL_YN"))
            Assert.Equal("1", Row(auto)("bil_dc"))
            Assert.Equal(0, f.sprList_Sheet1.RowCount)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RecordSettingRefusesBadMotherOrSex()
        ' Each case is (mother name, resident number, sex) with the message expected. A number of
        ' 12 digits and one containing a letter are both refused.
        Dim cases = {({"", "9001012345678", "F"}, "산모이름을 입력하세요.!!"),
                     ({"김산모", "900101234567", "F"}, "산모주민번호를 확인하세요.!!"),
                     ({"김산모", "90010123456A7", "F"}, "산모주민번호를 확인하세요.!!"),
                     ({"김산모", "9001012345678", "X"}, "신생아 성별을 확인하세요.!!")}
        For Each c In cases
            Using d As New DialogAnswerer(DialogAnswerer.Reply(DialogResult.OK))
                Assert.False(mod출생통보연동.bilRecordSetting(New birthInfoListModel, "01", c.Item1(1), c.Item1(0), "", "아기", "20261201", c.Item1(2)))
                Assert.Equal({"|" & c.Item2}, d.Seen)
            End Using
        Next
        Dim m As New birthInfoListModel
        Using d As New DialogAnswerer(FillBirth(True))
            ' A lowercase "t" is accepted as a sex. Because the dialog's status box is checked,
            ' Status becomes "1".
            Assert.True(mod출생통보연동.bilRecordSetting(m, "01", "0203034123456", "김산모", "", "아기", "20261201", "t"))
        End Using
        Assert.Equal({Db.Kiho, "143025", "2", "2", "1"}, {m.yoyangKiho, m.birthTime, m.babyGubun, m.babySeq, m.Status})
    End Sub

    <Fact>
    Public Sub SubmitMapsStatusSexAndTime()
        ' Each tuple is (status, sex, time, birthday). Only status "1" is expected to give SMIT_YN
        ' Y. Sex is expected to map case-insensitively (f→2, M→1, T→9), which HiraAgent requires
        ' because it accepts only 1, 2 or 9. A 6-digit time is cut to 4 digits, while shorter
        ' times are passed on unchanged.
        Dim models = {("1", "f", "143025", "20261201"), ("0", "M", "0905", "20261202"), ("", "T", "23", "20261203")}
        For Each x In models
            Dim m As New birthInfoListModel With {.yoyangKiho = Db.Kiho, .motherName = "김산모", .motherJumin = "9001012345678",
                .babyGubun = "1", .babySeq = "1", .Status = x.Item1, .babySex = x.Item2, .birthTime = x.Item3, .babyBirthDay = x.Item4}
            Assert.True(mod출생통보연동.birthInfoSubmit(m))
        Next
        Dim rows = Db.Agency("birth").Rows.Cast(Of DataRow)()
        Assert.Equal({"Y|2|1430", "N|1|0905", "N|9|23"}, rows.Select(Function(r) $"{r("SMIT_YN")}|{r("NBY_SEX")}|{r("NBY_BIRTH_HM")}"))
    End Sub

    <Fact>
    Public Sub SubmitStoresNothingWhenTheDialogIsClosedOrTheAgencyRefuses()
        Dim send = Function() New cls출생통보연동().birthInfoSubmitSend("01", "9001012345678", "김산모", "", "김아기", "20261201", "M")
        ' Closing the dialog with its exit button must return False before anything is sent.
        Using d As New DialogAnswerer(DialogAnswerer.Click("btnExit"))
            Assert.False(send())
        End Using
        Assert.Empty(Db.Agency("birth").Rows)
        Seed("9001012345678", "김산모", "20261201", "F", "0")
        Db.Exec("DELETE FROM birthinfolist")
        ' After this change the agency row has the same YKIHO, mother number, birthday and NBY_ORD
        ' 2 that FillBirth produces. HiraAgent's BirthKey therefore sees a duplicate and answers
        ' E0003.
        agency.Rows(0)("NBY_ORD") = "2"
        Db.AgencyWrite("birth", agency.Copy())
        Using d As New DialogAnswerer(FillBirth(), DialogAnswerer.Reply(DialogResult.OK))
            Assert.False(send())
            ' The second dialog is the message box that reports the agency's refusal. The local
            ' table must stay empty because the local save happens only after the agency accepts.
            Assert.Contains("E0003", d.Seen(1))
        End Using
        Assert.Equal(0, Db.Rows("SELECT * FROM birthinfolist").Count)
    End Sub

    <Fact>
    Public Sub CancelAsksAReasonOnlyForASentNotification()
        Dim sent = Seed("9001012345678", "김산모", "20261201", "F", "1")
        ' The clicks are queued with BeginInvoke so they run once the dialog is showing. The first
        ' OK has an empty reason and draws the warning, and exit then abandons the cancel.
        Using d As New DialogAnswerer(Sub(f) f.BeginInvoke(Sub()
                                                               DialogAnswerer.FindButton(f, "btnOk").PerformClick()
                                                               DialogAnswerer.FindButton(f, "btnExit").PerformClick()
                                                           End Sub), DialogAnswerer.Reply(DialogResult.OK))
            Assert.False(New cls출생통보연동().birthInfoSubmitCancelSend(sent))
            Assert.Equal({"출생통보 삭제사유|", "|삭제사유를 입력하세요.!!"}, d.Seen)
            Assert.Empty(d.Unexpected)
        End Using
        Assert.Equal("N", Db.Agency("birth").Rows(0)("DEL_YN"))
        Assert.Equal("0", Row(sent)("bil_dc"))
        Dim unsent = Seed("9001012345678", "김산모", "20261202", "M", "0")
        ' An answerer with no handlers expects no dialog at all, because a notification that was
        ' never sent is cancelled without asking for a reason.
        Using d As New DialogAnswerer()
            Assert.True(New cls출생통보연동().birthInfoSubmitCancelSend(unsent))
            Assert.Empty(d.Unexpected)
        End Using
        ' The agency rows are in seeding order: the sent one is untouched and the unsent one is
        ' deleted.
        Assert.Equal({"N", "Y"}, Db.Agency("birth").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("DEL_YN"))))
        Assert.Equal({"0", "1"}, {CStr(Row(sent)("bil_dc")), CStr(Row(unsent)("bil_dc"))})
    End Sub

    <Fact>
    Public Sub ManagementMatchesAgencyRowsToLocalRowsByKey()
        Db.Exec("INSERT INTO doctor (doctor_saup, doctor_kwamok) VALUES ('01', '01')")
        Seed("0203034123456", "이산모", "20261201", "F", "0")
        Seed("9001011234567", "박산모", "20261202", "M", "0")
        ' This seed is local only, so the list has to fall back to the local row for it.
        Seed("8801012345678", "최산모", "20261203", "F", "0", localOnly:=True)
        Seed("9001012345678", "김산모", "20261204", "F", "1")
        Assert.True(New cls출생통보연동().birthInfoManagement())
        Dim f = Application.OpenForms.OfType(Of frmBirthInfoManagement)().Single()
        Try
            Dim made = Enumerable.Range(0, f.sprList_Sheet1.RowCount).Select(Function(i) Cell(f, i, "산모이름") & "|" & Cell(f, i, "생성일시"))
            ' Rows found at the agency show the agency's 08:00 creation time, while the local-only
            ' row shows its local 09:00 entry time. The sent notification is missing from this
            ' list because the list shows only unsent rows.
            Assert.Equal({$"이산모|{TodayDash} 08:00:00", $"박산모|{TodayDash} 08:00:00", $"최산모|{TodayDash} 09:00:00"}, made)
            f.optStatus1.Checked = True
            ' After switching to sent rows, only the seeded sent notification appears, with the
            ' agency's 08:30 send time.
            Assert.Equal({"김산모", $"{TodayDash} 08:00:00", $"{TodayDash} 08:30:00"}, {Cell(f, 0, "산모이름"), Cell(f, 0, "생성일시"), Cell(f, 0, "제출일시")})
        Finally
            f.Close()
        End Try
    End Sub
End Class
