Imports renmeLin

Public Class HerbsTests
    ''' <summary>
    ''' The same resident number is inserted into wj by the constructor and used as the default
    ''' PAT_JNO in AgencyHas, so clinic rows and agency rows refer to one patient.
    ''' </summary>
    Private Const Jumin As String = "8001011234567"
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets this object and a freshly
    ''' reset database from the constructor.
    ''' </summary>
    Private ReadOnly Herbs As New clsHiraEFormHerbs

    Public Sub New()
        ' Reset recreates the test databases and empties the agent folder, so each test starts
        ' with no prescriptions and no agency files.
        Db.Reset()
        Db.Exec("INSERT INTO wj (wj_chart, wj_suname, wj_jumin, wj_birthday) VALUES ('00000001', '홍길동', '8001011234567', '19800101')")
        ' Several tests expect this to still read "none" after a call, which shows the call
        ' returned before any agency request set an error code.
        modchunaRequestIntf.HiraRequestErrorCode = "none"
    End Sub

    ''' <summary>
    ''' Inserts one prescription for chart 00000001 and returns its rx_auto key. The optional
    ''' arguments fill the columns whose mapping the submit tests check.
    ''' </summary>
    Private Function Rx(ymd As String, Optional yuhyung As String = "04", Optional gongsang As String = "", Optional sim As String = "Y", Optional gu As String = "1") As Long
        Db.Exec("INSERT INTO herbsrx (rx_chart, rx_yuhyung, rx_gongsang, rx_ymd, rx_yoyangkiho, rx_pr_meonheo, rx_weibgu, rx_sim, rx_chongto, " &
                $"rx_skcode, rx_skgubun, rx_code, rx_gubun, rx_gu) VALUES ('00000001', '{yuhyung}', '{gongsang}', '{ymd}', '{Db.Kiho}', '12345', '2', " &
                $"'{sim}', 10, 'N940', '1', '2', '3', '{gu}')")
        ' The largest rx_auto is the row just inserted, because tests run one at a time and
        ' nothing else writes to herbsrx.
        Return CLng(Db.Rows("SELECT MAX(rx_auto) FROM herbsrx")(0)(0))
    End Function

    ' Agency submissions: each argument overrides the default row with "COL=value;COL=value".
    Private Sub AgencyHas(ParamArray rows As String())
        ' All columns are untyped strings, so every value, including day counts, is compared as
        ' text.
        Dim t As New DataTable
        For Each c In {"YKIHO", "PAT_NM", "PAT_JNO", "DIAG_DD", "INSUP_TP_CD", "DR_LCS_NO", "IPAT_OPAT_TP_CD", "MDCT_DDCNT", "CHK_LIST_SMIT_YN", "DEL_YN"}
            t.Columns.Add(c)
        Next
        For Each row In rows
            ' Rows.Add fills columns in the order they were added, so these ten defaults line up
            ' with the column list above.
            Dim r = t.Rows.Add(Db.Kiho, "홍길동", Jumin, "20261216", "4", "12345", "2", "10", "N", "N")
            ' An empty argument adds one unchanged default row. "COL=" sets that column to an
            ' empty string, because the second part of the split is empty.
            For Each kv In row.Split(";"c).Where(Function(x) x <> "")
                r(kv.Split("="c)(0)) = kv.Split("="c)(1)
            Next
        Next
        ' Rewrites the whole pcmd file, so each call defines every submission the agency holds.
        Db.AgencyWrite("pcmd", t)
    End Sub

    Private Function Pcmd(ParamArray cols As String()) As String()
        ' Rows are ordered by DIAG_DD, which sorts correctly as text in yyyyMMdd form, and each
        ' row becomes one "|"-joined string so a whole register can be checked with one
        ' Assert.Equal.
        Return Db.Agency("pcmd").Rows.Cast(Of DataRow).OrderBy(Function(r) CStr(r("DIAG_DD"))).
            Select(Function(r) String.Join("|", cols.Select(Function(c) CStr(r(c))))).ToArray()
    End Function

    <Fact>
    Public Sub HerbsSubmitSendsThePrescription()
        Dim auto = Rx("20261216")
        ' With no queued answers, any modal box is recorded in Unexpected and cancelled, so the
        ' empty Unexpected check proves the call opened none.
        Using d As New DialogAnswerer()
            Assert.True(Herbs.herbsSubmit(auto))
            Assert.Empty(d.Unexpected)
        End Using
        ' The values follow the inserted prescription: rx_pr_meonheo 12345, rx_weibgu 2,
        ' rx_chongto 10, then rx_skcode N940 and rx_skgubun, rx_code, rx_gubun as 1, 2, 3, and
        ' DEL_YN N for a live submission.
        Assert.Equal({$"{Db.Kiho}|홍길동|{Jumin}|20261216|4|12345|2|10|N940|1|2|3|N"},
                     Pcmd("YKIHO", "PAT_NM", "PAT_JNO", "DIAG_DD", "INSUP_TP_CD", "DR_LCS_NO", "IPAT_OPAT_TP_CD", "MDCT_DDCNT", "SICK_SYM",
                          "MSICK_SSICK_TP_CD", "MDS_CD", "PCMD_CPMD_EQP_DIV_CD", "DEL_YN"))
    End Sub

    <Fact>
    Public Sub HerbsCancelDeletesTheSubmissionOfItsDate()
        ' Two submissions on consecutive days. Cancelling the prescription of the first day sets
        ' DEL_YN to Y on that row only.
        AgencyHas("", "DIAG_DD=20261217")
        Using d As New DialogAnswerer()
            Assert.True(Herbs.herbsCancel(Rx("20261216")))
            Assert.Empty(d.Unexpected)
        End Using
        Assert.Equal({"20261216|Y", "20261217|N"}, Pcmd("DIAG_DD", "DEL_YN"))
    End Sub

    <Fact>
    Public Sub HerbsPatientListTellsWhetherThePeriodHasSubmissions()
        AgencyHas("")
        Using d As New DialogAnswerer()
            ' The single default submission falls inside the first period, so that call returns
            ' True; the period of the month before is empty and returns False.
            Assert.True(Herbs.herbsPatientList(Db.Kiho, "20261201", "20261231", "04", ""))
            Assert.False(Herbs.herbsPatientList(Db.Kiho, "20261101", "20261130", "04", ""))
            Assert.Empty(d.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub HerbsPatientCountAnswersTheYearsDaysOfTheDisease()
        AgencyHas("MDCT_DDCNT=10", "DIAG_DD=20261220;MDCT_DDCNT=5")
        ' Calling through Object resolves the six-argument call at run time, where the disease is
        ' passed last.
        Dim h As Object = Herbs   ' late bound: the disease argument the agency requires (see report)
        Using d As New DialogAnswerer()
            ' Both rows fall in the year of the queried date, so their MDCT_DDCNT values add: 10 +
            ' 5 = 15.
            Assert.Equal(15, CInt(h.herbsPatientCount(Db.Kiho, Jumin, "20261216", "04", "", "월경통")))
            Assert.Empty(d.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub HerbsServerAnswersOnlyWhileTheAgentIsInstalled()
        Using d As New DialogAnswerer()
            Assert.True(Herbs.herbsServer())
            ' Deleting the agent folder makes the same object answer False, so the agent's
            ' presence is checked again on each call.
            IO.Directory.Delete(Db.AgentDir, True)
            Assert.False(Herbs.herbsServer())
            Assert.Empty(d.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub HerbsCheckListSubmitCheckReadsTheAgencysFlag()
        ' Only the first day's row carries Y. The second row keeps the default N, and the third
        ' day has no row; both give False.
        AgencyHas("CHK_LIST_SMIT_YN=Y", "DIAG_DD=20261217")
        Assert.True(Herbs.herbsCheckListSubmitCheck(Db.Kiho, Jumin, "20261216"))
        Assert.False(Herbs.herbsCheckListSubmitCheck(Db.Kiho, Jumin, "20261217"))
        Assert.False(Herbs.herbsCheckListSubmitCheck(Db.Kiho, Jumin, "20261218"))
    End Sub

    <Fact>
    Public Sub HerbsSelectLinkOpensThePilotScreen()
        AgencyHas("CHK_LIST_SMIT_YN=Y")
        Using d As New DialogAnswerer()
            Assert.True(Herbs.herbsSelectLink("BZ00000024", Db.Kiho, Jumin, "20261216", "홍길동", "김한의", "12345"))
            Assert.Empty(d.Unexpected)
        End Using
        ' The link register must hold exactly one row, written by the call above with every
        ' patient and doctor field passed.
        Dim r = Db.Agency("link").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"BZ00000024", Db.Kiho, "Y", "Y", "홍길동", Jumin, "김한의", "12345", "20261216"},
                     {"MENUID", "YKIHO", "testDataYn", "chkListSmitYn", "patNm", "patJno", "drNm", "drLcsNo", "diagDd"}.Select(Function(c) CStr(r(c))))
    End Sub

    <Fact>
    Public Sub SubmitMapsInsuranceTypeTechnicalFeeAndCopayCodes()
        ' Each call varies rx_yuhyung, rx_gongsang, rx_sim and rx_gu. A lowercase "y" in rx_sim
        ' still gives Y, while empty or N gives N; rx_gu 3 is the only case mapped to U.
        Dim autos = {Rx("20261201", "04", "", "y", "3"), Rx("20261202", "04", "4", "", "0"), Rx("20261203", "05", "1", "N", ""),
                     Rx("20261204", "05", "7", "Y", "1"), Rx("20261205", "07", "", "Y", "1")}
        Using d As New DialogAnswerer()
            Assert.All(autos, Sub(a) Assert.True(Herbs.herbsSubmit(a)))
            Assert.Empty(d.Unexpected)
        End Using
        ' Pcmd sorts by DIAG_DD, so the expected strings follow the five prescriptions in the
        ' order they were inserted.
        Assert.Equal({"4|Y|U", "7|N|G", "5|N|G", "7|Y|G", "8|Y|G"}, Pcmd("INSUP_TP_CD", "TEC_AMT_REG_YN", "SLF_BRDN_RT_TP_CD"))
    End Sub

    <Fact>
    Public Sub SubmitAndCancelOfAMissingOrRefusedPrescriptionReturnFalse()
        Dim auto = Rx("20261216")
        Using d As New DialogAnswerer(DialogAnswerer.Click("OK"))
            ' An unknown key returns False without a box, without a request (the error code stays
            ' "none") and without writing pcmd.
            Assert.False(Herbs.herbsSubmit(999))
            Assert.False(Herbs.herbsCancel(999))
            Assert.Equal("none", modchunaRequestIntf.HiraRequestErrorCode)
            Assert.Empty(Db.Agency("pcmd").Rows)
            Assert.True(Herbs.herbsSubmit(auto))
            ' Submitting the same prescription again is refused with E0003. That refusal opens the
            ' one box answered with OK, and the register keeps its single row.
            Assert.False(Herbs.herbsSubmit(auto))
            Assert.Contains("제출 실패", Assert.Single(d.Seen))
            Assert.Contains("E0003", d.Seen(0))
            Assert.Empty(d.Unexpected)
        End Using
        Assert.Single(Pcmd("DIAG_DD"))
    End Sub

    <Fact>
    Public Sub CancelTheAgencyRefusesAsksWhetherToTreatItAsCancelled()
        Dim auto = Rx("20261216")
        ' Nothing was submitted, so both cancels are refused with E0004 and ask for confirmation.
        ' Yes makes the call return True and No returns False.
        Using d As New DialogAnswerer(DialogAnswerer.Click("Yes"), DialogAnswerer.Click("No"))
            Assert.True(Herbs.herbsCancel(auto))
            Assert.False(Herbs.herbsCancel(auto))
            Assert.Equal(2, d.Seen.Count)
            Assert.All(d.Seen, Sub(s) Assert.Contains("E0004", s))
            Assert.All(d.Seen, Sub(s) Assert.Contains("취소로 적용하시겠습니까?", s))
            Assert.Empty(d.Unexpected)
        End Using
        ' Even the answer Yes leaves the agency's register untouched.
        Assert.Empty(Db.Agency("pcmd").Rows)
    End Sub

    <Fact>
    Public Sub PatientListFiltersByPatientTypeVisitAndDoctorAndFailsSilently()
        AgencyHas("")
        Using d As New DialogAnswerer()
            ' Only the call whose resident number and licence match the stored row returns True. A
            ' different patient, licence, type code or visit code, or an empty kiho, returns False
            ' without a box.
            Assert.True(modHiraEFormHerbs.herbsPatientListRequest(Db.Kiho, "20261216", "20261216", "04", "", "2", Jumin, "12345"))
            Assert.False(modHiraEFormHerbs.herbsPatientListRequest(Db.Kiho, "20261216", "20261216", "04", "", "2", "9002022345678"))
            Assert.False(modHiraEFormHerbs.herbsPatientListRequest(Db.Kiho, "20261216", "20261216", "04", "", "2", "", "99999"))
            Assert.False(modHiraEFormHerbs.herbsPatientListRequest(Db.Kiho, "20261216", "20261216", "05", ""))
            Assert.False(modHiraEFormHerbs.herbsPatientListRequest(Db.Kiho, "20261216", "20261216", "04", "", "1"))
            Assert.False(modHiraEFormHerbs.herbsPatientListRequest("", "20261216", "20261216", "04", ""))
            ' The last failing call, with the empty kiho, leaves E0002 as the error code.
            Assert.Equal("E0002", modchunaRequestIntf.HiraRequestErrorCode)
            Assert.Empty(d.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub PatientCountNeedsTheDiseaseAndCountsTheYearOfTheDate()
        AgencyHas("MDCT_DDCNT=10", "DIAG_DD=20251216;MDCT_DDCNT=7")
        Using d As New DialogAnswerer(DialogAnswerer.Click("OK"))
            ' This disease is refused before any request: the result is 0, the error code stays
            ' "none", and one box mentions 필수입력.
            Assert.Equal(0, modHiraEFormHerbs.herbsPatientCountRequest(Db.Kiho, Jumin, "20261216", "04", "", "감기"))
            Assert.Equal("none", modchunaRequestIntf.HiraRequestErrorCode)
            Assert.Contains("필수입력", Assert.Single(d.Seen))
            ' The disease is still accepted with spaces around it. Only the row in the date's year
            ' counts, so 10 here and 7 for the earlier year.
            Assert.Equal(10, modHiraEFormHerbs.herbsPatientCountRequest(Db.Kiho, Jumin, "20261216", "04", "", " 안면신경마비 "))
            Assert.Equal(7, modHiraEFormHerbs.herbsPatientCountRequest(Db.Kiho, Jumin, "20250101", "04", "", "기능성소화불량", "3"))
            IO.Directory.Delete(Db.AgentDir, True)
            ' Without the agent the count is 0, and no second box opens.
            Assert.Equal(0, modHiraEFormHerbs.herbsPatientCountRequest(Db.Kiho, Jumin, "20261216", "04", "", "월경통"))
            Assert.Single(d.Seen)
            Assert.Empty(d.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub CheckListAnswerIsTheFirstRowsFlagInAnyCaseAndNOnFailure()
        AgencyHas("CHK_LIST_SMIT_YN=y", "DIAG_DD=20261220;CHK_LIST_SMIT_YN=")
        Using d As New DialogAnswerer()
            ' The first row's flag comes back exactly as stored, lowercase "y".
            Assert.Equal("y", modHiraEFormHerbs.checkListSubmitCheck(Db.Kiho, Jumin, "20261201", "20261231"))
            ' herbsCheckListSubmitCheck accepts "y" as True and treats the second row's empty flag
            ' as False.
            Assert.True(Herbs.herbsCheckListSubmitCheck(Db.Kiho, Jumin, "20261216"))
            Assert.False(Herbs.herbsCheckListSubmitCheck(Db.Kiho, Jumin, "20261220"))
            IO.Directory.Delete(Db.AgentDir, True)
            ' When the request fails, the answer is "N".
            Assert.Equal("N", modHiraEFormHerbs.checkListSubmitCheck(Db.Kiho, Jumin, "20261216", "20261216"))
            Assert.Empty(d.Unexpected)
        End Using
    End Sub

    <Fact>
    Public Sub SelectLinkPassesTheRawFlagAndRefusesOtherMenusAndFailedLinks()
        AgencyHas("CHK_LIST_SMIT_YN=y")
        Using d As New DialogAnswerer(DialogAnswerer.Click("OK"))
            ' The stored flag "y" is passed into the link unchanged, as checked below.
            Assert.True(Herbs.herbsSelectLink("BZ00000024", Db.Kiho, Jumin, "20261216"))
            Assert.False(Herbs.herbsSelectLink("BZ00000001", Db.Kiho, Jumin, "20261216"))
            Assert.False(Herbs.herbsSelectLink("BZ00000024", "", Jumin, "20261216"))
            ' Of the two refusals, only one opens a box, and that box contains 연동 실패.
            Assert.Contains("연동 실패", Assert.Single(d.Seen))
            Assert.Empty(d.Unexpected)
        End Using
        Dim r = Db.Agency("link").Rows.Cast(Of DataRow).Single()
        Assert.Equal("y", CStr(r("chkListSmitYn")))
        ' When the names and the licence are left out, the link row has no columns for them at
        ' all.
        Assert.False(r.Table.Columns.Contains("patNm") OrElse r.Table.Columns.Contains("drNm") OrElse r.Table.Columns.Contains("drLcsNo"))
    End Sub
End Class
