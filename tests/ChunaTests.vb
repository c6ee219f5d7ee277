' Chuna (manual therapy) jobs of clsHiraEFormIntf that open no screen, and the rules of modchunaRequestIntf,
' modHiraEFormCommon and ChunaLib they rest on.
Imports System.IO
Imports pelnodexCalculateStructure.clsCalculateStructure
Imports pelnodexModCommon.modCommon
Imports pelnodexVarSetup.clsVarSetup
Imports renmeLin

Public Class ChunaTests
    ''' <summary>
    ''' Jumin is patient C1's resident number as stored in wj. Ymd is the visit date and must stay
    ''' in December 2026, because JyLine writes only to jy202612.
    ''' </summary>
    Private Const Jumin As String = "8001011234567", Ymd As String = "20261216"
    Private ReadOnly User As New userRecord With {.ID = "tester"}
    Private ReadOnly Intf As New clsHiraEFormIntf

    Public Sub New()
        ' The month passed here matches the jy table that JyLine fills. The soft-delete test shows
        ' that a visit dated in another month finds no chuna line.
        Db.Reset("202612")
        ' Patient C2 supplies a second resident number, used for agency claims that the lookups
        ' and cancels below must leave out.
        Db.Exec("INSERT INTO wj VALUES ('C1', '홍길동', '8001011234567', '19800101'), ('C2', '김영희', '9002022345678', '19900202')")
        ' Doctor 01 of unit 01 is the visit's doctor. The insert copies its name and license
        ' number into cl_docname and cl_doclicense.
        Db.Exec("INSERT INTO doctor (doctor_saup, doctor_code, doctor_name, doctor_meonheo, doctor_ymd, doctor_jungji) VALUES ('01', '01', '김한의', '12345', '20200101', '')")
        ' jk turns a fee code into the agency code stored in cl_ycode: C0001 gives 40701 and C0002
        ' gives 40702. The refresh test relies on this when the line switches codes.
        Db.Exec("INSERT INTO jk VALUES ('C0001', '40701', '20200101'), ('C0002', '40702', '20200101')")
    End Sub

    ' A visit of patient C1 on Ymd with its chuna line in jy202612.
    Private Function Visit(jrAuto As Double, Optional yuhyung As String = "04") As jrRecord
        ' The insert accepts this combination: hcode 04, mcode 53, an empty gu and a non-empty fee
        ' code on jinchal 01. The line-rule test varies each field.
        JyLine(yuhyung, "01", "04", "53", "", "C0001")
        ' Saup, weibgu, chart, yuhyung, jinchal and date match the jy line just written, so the
        ' insert can find it. Auto becomes cl_jrauto.
        Return New jrRecord With {.Auto = jrAuto, .Saup = "01", .Weibgu = "2", .Chart = "C1", .Yuhyung = yuhyung, .Jinchal = "01", .Ymd = Ymd,
            .Suname = "홍길동", .Sex = "M", .birthDay = "19800101", .Jongbl = "", .Gongsang = "", .Jumin = Jumin}
    End Function

    ''' <summary>
    ''' Each call adds one live line (jy_dc '0') over the "tmis01" connection.
    ''' </summary>
    Private Shared Sub JyLine(yuhyung As String, jinchal As String, hcode As String, mcode As String, gu As String, yscode As String)
        Db.Exec("INSERT INTO jy202612 (jy_saup, jy_chart, jy_ymd, jy_yuhyung, jy_weibgu, jy_jinchal, jy_hcode, jy_mcode, jy_gu, jy_yscode, jy_myung, jy_chongto, jy_ilto, jy_dc) " &
                $"VALUES ('01', 'C1', '{Ymd}', '{yuhyung}', '2', '{jinchal}', '{hcode}', '{mcode}', '{gu}', '{yscode}', '추나요법', 1, 1, '0')", "tmis01")
    End Sub

    ''' <summary>
    ''' Slot 0 is an empty record and the line sits at index 1, the same one-based layout Sick uses.
    ''' The stored fee code comes from the jy table, not from this array: the line-rule test gets
    ''' C0002 although this array says C0001.
    ''' </summary>
    Private Shared Function Lines() As jyRecord()
        Return {New jyRecord, New jyRecord With {.Auto = 1, .hCode = "04", .mCode = "53", .Gu = "", .ysCode = "C0001", .yCode = "40701", .Myung = "추나요법", .Chongto = 1, .Ilto = 1}}
    End Function

    ''' <summary>
    ''' Codes go in as given (lower case, dotted or empty), so the tests can see how the insert
    ''' normalises them.
    ''' </summary>
    Private Shared Function Sick(ParamArray codes As String()) As jsRecord()
        Return {New jsRecord}.Concat(codes.Select(Function(c) New jsRecord With {.skCode = c})).ToArray()
    End Function

    ''' <summary>
    ''' The returned cl_auto is 0 when an existing row was only refreshed rather than added.
    ''' </summary>
    Private Function Insert(jr As jrRecord, js As jsRecord(), Optional acceptNO As String = "") As Double
        Dim clAuto As Double
        Assert.True(Intf.chunaListInsert(jr, Lines(), js, acceptNO, User, clAuto))
        Return clAuto
    End Function

    Private Shared Function Row(clAuto As Double) As DataRow
        Return Db.Rows("SELECT * FROM chunalist WHERE cl_auto = " & clAuto)(0)
    End Function

    ' The claims the agency holds, each "PAT_JNO|DIAG_DD|INSUP_TP_CD|ACDT_RCV_NO|MDFEE_CD|DEL_YN".
    Private Shared Sub Claims(ParamArray rows As String())
        ' Each row is prefixed with Db.Kiho and the patient name, so the caller supplies only the
        ' six remaining fields.
        Db.AgencyWrite("chuna", {"YKIHO", "PAT_NM", "PAT_JNO", "DIAG_DD", "INSUP_TP_CD", "ACDT_RCV_NO", "MDFEE_CD", "DEL_YN"},
                       rows.Select(Function(r) $"{Db.Kiho}|홍길동|{r}").ToArray())
    End Sub

    Private Shared Function AgencyDel() As String()
        ' DEL_YN in table order lets a test see which claim a cancel withdrew.
        Return Db.Agency("chuna").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("DEL_YN"))).ToArray()
    End Function

    ' ---- one test a job ----

    <Fact>
    Public Sub ChunaListInsertStoresTheVisitsRow()
        Dim clAuto = Insert(Visit(7), Sick("m54.5", "", "M51.1"))
        Assert.True(clAuto > 0)
        Dim r = Row(clAuto)
        Assert.Equal({"7", "1", "01", "C1", "04", "01", Ymd, "1", "0", "0", "홍길동", Db.Kiho},
                     {r("cl_jrauto"), r("cl_jyauto"), r("cl_saup"), r("cl_chart"), r("cl_yuhyung"), r("cl_jinchal"), r("cl_ymd"), r("cl_seq"), r("cl_status"), r("cl_dc"), r("cl_suname"), r("cl_yoyangkiho")}.Select(Function(v) CStr(v)))
        ' "m54.5" becomes "M545", the empty code is skipped, and the remaining codes are joined
        ' with a tab.
        Assert.Equal("M545" & vbTab & "M511", r("cl_skcode"))
        Assert.Equal({"C0001", "40701", "추나요법", "1", "김한의", "12345", "tester"},
                     {r("cl_yscode"), r("cl_ycode"), r("cl_ysmyung"), r("cl_ilto"), r("cl_docname"), r("cl_doclicense"), r("cl_inuser")}.Select(Function(v) CStr(v)))
    End Sub

    <Fact>
    Public Sub ChunaHiraCancelWithdrawsTheClaimAtTheAgency()
        Dim clAuto = Insert(Visit(7), Sick("M54.5"))
        ' Marks the row as sent, so that it has a claim to withdraw.
        Db.Exec("UPDATE chunalist SET cl_status = '1' WHERE cl_auto = " & clAuto)
        ' The two claims differ only in the resident number.
        Claims($"{Jumin}|{Ymd}|4||40701|N", $"9002022345678|{Ymd}|4||40701|N")
        ' The row is found by jr auto 7 and jy auto 1, the pair stored in cl_jrauto and cl_jyauto.
        Assert.True(Intf.chunaHiraCancel(7, 1, "C1", Ymd, User))
        ' Only the patient's own claim is withdrawn; C2's stays "N".
        Assert.Equal({"Y", "N"}, AgencyDel())
    End Sub

    <Fact>
    Public Sub PatientChunaCountCountsThePatientsLiveClaimsOfTheYear()
        Claims($"{Jumin}|20260310|4||40701|N", $"{Jumin}|{Ymd}|4||40701|N", $"{Jumin}|20261201|4||40701|Y",
               $"{Jumin}|20251220|4||40701|N", $"9002022345678|{Ymd}|4||40701|N")
        ' Two claims count: 20260310 and Ymd. The 20261201 claim is deleted, 20251220 is from the
        ' previous year, and the last belongs to C2.
        Assert.Equal(2, Intf.patientChunaCount(Db.Kiho, Jumin, "04", "", Ymd, ""))
    End Sub

    <Fact>
    Public Sub ChunaPatientDateFindsALiveClaimOnTheDate()
        Claims($"{Jumin}|{Ymd}|4||40701|N", $"{Jumin}|20261210|4||40701|Y")
        Assert.True(Intf.chunaPatientDate(Db.Kiho, Jumin, "04", "", Ymd, ""))
        ' 20261210 has a claim, but it is deleted, so the date has no live claim.
        Assert.False(Intf.chunaPatientDate(Db.Kiho, Jumin, "04", "", "20261210", ""))
    End Sub

    <Fact>
    Public Sub GetChunaPatientDataListListsTheLiveClaimsOfTheYear()
        ' On Ymd the 40701 claim is deleted while the 40702 claim on the same day is live.
        Claims($"{Jumin}|20260310|4||40701|N", $"{Jumin}|{Ymd}|4||40701|Y", $"{Jumin}|{Ymd}|4||40702|N",
               $"{Jumin}|20251220|4||40701|N", $"9002022345678|{Ymd}|4||40701|N")
        Dim l = Intf.GetChunaPatientDataList(Db.Kiho, Jumin, "04", "", Ymd, "", "")
        ' TotalCount is 3 on each entry, which is more than the two entries listed.
        Assert.Equal({"20260310 40701 3", $"{Ymd} 40702 3"}, l.Select(Function(x) $"{x.Ymd} {x.YCode} {x.TotalCount}"))
    End Sub

    ' ---- rules ----

    <Fact>
    Public Sub AgencyCodeMappings()
        ' 04 maps to 4, or to the given sub-code 7. 05 with "1" gives 5 and with "4" gives 7, 07
        ' gives 8, and 06 gives an empty code.
        Assert.Equal({"4", "7", "5", "7", "8", ""}, {hiraYuhyungSeek("04", ""), hiraYuhyungSeek("04", "7"), hiraYuhyungSeek("05", "1"),
                     hiraYuhyungSeek("05", "4"), hiraYuhyungSeek("07", ""), hiraYuhyungSeek("06", "")})
        ' Yuhyung 04 gives an empty result. For 05, first arguments 1, 4 and 7 give 1, 4 and 6; 7
        ' with "1" in third place gives 8, and 3 gives empty.
        Assert.Equal({"", "1", "4", "6", "8", ""}, {hiraJongblSeek("1", "01", "2", "04"), hiraJongblSeek("1", "01", "2", "05"),
                     hiraJongblSeek("4", "01", "2", "05"), hiraJongblSeek("7", "01", "2", "05"), hiraJongblSeek("7", "01", "1", "05"), hiraJongblSeek("3", "01", "2", "05")})
        ' WKSREC(1) is shared setup. With kSetup10 "M", the arguments that gave "6" above now give
        ' "8".
        WKSREC(1).kSetup10 = "M"
        Assert.Equal("8", hiraJongblSeek("7", "01", "2", "05"))
        ' Codes 4 and C pass through unchanged; 2 and an empty code both become 0.
        Assert.Equal({"4", "C", "0", "0"}, {hiraGongsangSeek("4", "04"), hiraGongsangSeek("C", "04"), hiraGongsangSeek("2", "04"), hiraGongsangSeek("", "04")})
    End Sub

    <Fact>
    Public Sub ReadingARowSplitsItsCodesAndSeeksThe07AcceptNo()
        ' A-NEW is the latest 07 entry not after Ymd. A-LATER falls after Ymd, X is a 04 entry,
        ' and A-OLD is older.
        Db.Exec("INSERT INTO bh VALUES ('C1', '07', '20261201', 'A-NEW'), ('C1', '07', '20261220', 'A-LATER'), ('C1', '04', '20261210', 'X'), ('C1', '07', '20261101', 'A-OLD')")
        ' The skcode holds an empty field between two codes, and cl_acceptno holds STORED while
        ' the status is '0'.
        Db.Exec("INSERT INTO chunalist (cl_jrauto, cl_jyauto, cl_saup, cl_weibgu, cl_chart, cl_yuhyung, cl_ymd, cl_status, cl_suname, cl_acceptno, cl_yoyangkiho, cl_skcode, cl_ycode, cl_doclicense, cl_dc) " &
                $"VALUES (7, 1, '01', '2', 'C1', '07', '{Ymd}', '0', '홍길동', 'STORED', '{Db.Kiho}', 'M545{vbTab}{vbTab}M511', '40701', '12345', '0')")
        Dim clR As modchunaRequestIntf.chunaListRecord
        Assert.True(modchunaRequestIntf.clReadFromAuto(clR, 1))
        Assert.Equal({"M545", "M511"}, clR.skCodes.Skip(1))
        ' Slot 0 is unused, and the empty field is dropped, so two codes give an upper bound of 2.
        Assert.Equal(2, UBound(clR.skCodes))
        Assert.Equal({Jumin, "A-NEW"}, {clR.Jumin, clR.acceptNO})
        Assert.True(modchunaRequestIntf.chunaSubmitRequest(clR))
        Dim a = Db.Agency("chuna").Rows(0)
        ' Codes are sent comma-joined, and yuhyung 07 goes as type 8, the same value
        ' hiraYuhyungSeek gives. The sought receipt number replaces the stored one.
        Assert.Equal({"M545,M511", "8", "A-NEW", "40701"}, {a("SICK_SYM"), a("INSUP_TP_CD"), a("ACDT_RCV_NO"), a("MDFEE_CD")}.Select(Function(v) CStr(v)))
        ' Once the row is sent, reading keeps the stored receipt number, and an empty skcode
        ' leaves only slot 0.
        Db.Exec("UPDATE chunalist SET cl_status = '1', cl_skcode = ''")
        Assert.True(modchunaRequestIntf.clReadFromAuto(clR, 1))
        Assert.Equal({"STORED", "0"}, {clR.acceptNO, CStr(UBound(clR.skCodes))})
    End Sub

    <Fact>
    Public Sub ChunaListCheckingRefreshesOnlyTheCodesOfAnExistingRow()
        Dim jr = Visit(7)
        Dim clAuto = Insert(jr, Sick("M54.5"))
        Db.Exec("UPDATE chunalist SET cl_status = '1'")
        Db.Exec("UPDATE jy202612 SET jy_yscode = 'C0002', jy_myung = '추나2', jy_ilto = 2", "tmis01")
        ' The name is changed to show that a refresh does not copy it.
        jr.Suname = "다른이름"
        ' Returns 0 because the existing row is updated in place; no second row is added.
        Assert.Equal(0, Insert(jr, Sick("s13.4"), "A9"))
        Assert.Equal(1, Db.Rows("SELECT * FROM chunalist").Count)
        Dim r = Row(clAuto)
        ' Codes, fee fields and receipt number A9 are refreshed. The name and the sent status keep
        ' their old values, and cl_upuser records the user.
        Assert.Equal({"S134", "C0002", "40702", "추나2", "2", "A9", "홍길동", "1", "tester"},
                     {r("cl_skcode"), r("cl_yscode"), r("cl_ycode"), r("cl_ysmyung"), r("cl_ilto"), r("cl_acceptno"), r("cl_suname"), r("cl_status"), r("cl_upuser")}.Select(Function(v) CStr(v)))
        Assert.NotEqual("", r("cl_update"))
    End Sub

    <Fact>
    Public Sub ChunaListCheckingSoftDeletesWhenTheVisitLostItsChunaLine()
        Dim a = Visit(7), b = Visit(8, "05")
        Dim aAuto = Insert(a, Sick("M54.5")), bAuto = Insert(b, Sick("M54.5"))
        Db.Exec("UPDATE chunalist SET cl_status = '1' WHERE cl_auto = " & bAuto)
        ' Cancelling every jy line leaves both visits without a chuna line, so each insert below
        ' returns False.
        Db.Exec("UPDATE jy202612 SET jy_dc = '1'", "tmis01")
        Assert.False(Intf.chunaListInsert(a, Lines(), Sick("M54.5"), "", User))
        Assert.False(Intf.chunaListInsert(b, Lines(), Sick("M54.5"), "", User))
        ' Unsent row a is soft-deleted with its user and date, while sent row b is left live.
        Assert.Equal({"1", "tester", "0"}, {Row(aAuto)("cl_dc"), Row(aAuto)("cl_dcuser"), Row(aAuto)("cl_status")}.Select(Function(v) CStr(v)))
        Assert.NotEqual("", Row(aAuto)("cl_dcdate"))
        Assert.Equal({"0", "", "1"}, {Row(bAuto)("cl_dc"), Row(bAuto)("cl_dcuser"), Row(bAuto)("cl_status")}.Select(Function(v) CStr(v)))
        ' For a January 2027 date the insert returns False and adds no row.
        a.Ymd = "20270105"
        Assert.False(Intf.chunaListInsert(a, Lines(), Sick("M54.5"), "", User))
        Assert.Equal(2, Db.Rows("SELECT * FROM chunalist").Count)
    End Sub

    <Fact>
    Public Sub ChunaLineMustBeAUsableChunaFeeOfTheVisitsDoctor()
        ' Each jinchal-01 line here differs from the accepted line in one field: mcode 55, gu "1",
        ' hcode 03, or an empty fee code.
        JyLine("04", "01", "04", "55", "", "C0001")
        JyLine("04", "01", "04", "53", "1", "C0001")
        JyLine("04", "01", "03", "53", "", "C0001")
        JyLine("04", "01", "04", "53", "", "")
        JyLine("04", "02", "04", "54", "0", "C0002")
        Dim jr = New jrRecord With {.Auto = 7, .Saup = "01", .Weibgu = "2", .Chart = "C1", .Yuhyung = "04", .Jinchal = "01", .Ymd = Ymd}
        ' With JinchalYN "Y", only lines of the visit's jinchal are used, and each of them breaks
        ' a rule, so nothing is stored.
        WKSREC(1).JinchalYN = "Y"
        Assert.False(Intf.chunaListInsert(jr, Lines(), Sick("M54.5"), "", User))
        Assert.Equal(0, Db.Rows("SELECT * FROM chunalist").Count)
        ' With JinchalYN empty, the jinchal-02 line is used, showing that mcode 54 and gu "0" are
        ' accepted. Resetting this shared setting also keeps it from reaching later tests.
        WKSREC(1).JinchalYN = ""
        Assert.Equal("C0002", Row(Insert(jr, Sick("M54.5")))("cl_yscode"))
    End Sub

    <Fact>
    Public Sub ChunaCancelTheAgencyRefusesAsksWhetherToCancelLocally()
        Dim clAuto = Insert(Visit(7), Sick("M54.5"))
        ' cl_acuser 'sender' shows whether a local cancel rewrites it.
        Db.Exec("UPDATE chunalist SET cl_status = '1', cl_acuser = 'sender'")
        Claims($"{Jumin}|{Ymd}|4||40701|N")
        ' a DEL_DT the agency can't fill: its delete fails
        Dim t = Db.Agency("chuna")
        ' An Integer DEL_DT column cannot take what the delete writes, so the agency delete fails.
        t.Columns.Add("DEL_DT", GetType(Integer))
        Using s = File.Create(Path.Combine(Db.AgentDir, "chuna.xml"))
            ' Writing with the schema keeps the added column and its type when the table is read
            ' back.
            t.DataSet.WriteXml(s, XmlWriteMode.WriteSchema)
        End Using
        Using d As New DialogAnswerer(DialogAnswerer.Click("No"), DialogAnswerer.Click("Yes"))
            Assert.False(modchunaRequestIntf.chunaCancelFromAuto(clAuto))
            Assert.Equal({"1", "sender"}, {Row(clAuto)("cl_status"), Row(clAuto)("cl_acuser")}.Select(Function(v) CStr(v)))
            Assert.True(modchunaRequestIntf.chunaCancelFromAuto(clAuto))
            ' Answering Yes cancels locally: status becomes '0' and cl_acuser becomes the current
            ' user, while the agency claim stays "N".
            Assert.Equal({"0", "tester"}, {Row(clAuto)("cl_status"), Row(clAuto)("cl_acuser")}.Select(Function(v) CStr(v)))
            Assert.Equal(2, d.Seen.Count)
            Assert.All(d.Seen, Sub(s) Assert.Contains("삭제실패", s))
            Assert.Empty(d.Unexpected)
        End Using
        Assert.Equal({"N"}, AgencyDel())
        ' a lookup that fails is no withdrawal: the delete is tried and its failure asks
        Db.Exec("UPDATE chunalist SET cl_status = '1'")
        ' Without the agent folder the lookup fails too. The delete is still tried, fails and
        ' asks, and No keeps status '1'.
        Directory.Delete(Db.AgentDir, True)
        Using d As New DialogAnswerer(DialogAnswerer.Click("No"))
            Assert.False(modchunaRequestIntf.chunaCancelFromAuto(clAuto))
            Assert.Equal("1", Row(clAuto)("cl_status"))
            Assert.Contains("삭제실패", d.Seen.Single())
        End Using
    End Sub

    <Fact>
    Public Sub ChunaHiraCancelNeedsTheAgentAndALiveLocalRow()
        Dim clAuto = Insert(Visit(7), Sick("M54.5"))
        ' A soft-deleted row (cl_dc '1') is not cancelled, and the agency claim is untouched.
        Db.Exec("UPDATE chunalist SET cl_status = '1', cl_dc = '1'")
        Claims($"{Jumin}|{Ymd}|4||40701|N")
        Assert.False(Intf.chunaHiraCancel(7, 1, "C1", Ymd, User))
        Assert.Equal({"N"}, AgencyDel())
        Db.Exec("UPDATE chunalist SET cl_dc = '0'")
        ' Without the agent folder the cancel shows one message, creates no folder and leaves the
        ' row sent.
        Directory.Delete(Db.AgentDir, True)
        Using d As New DialogAnswerer(DialogAnswerer.Click("OK"))
            Assert.False(Intf.chunaHiraCancel(7, 1, "C1", Ymd, User))
            Assert.Equal({"|심평원 Agent 설치후 작업하세요.!!"}, d.Seen)
        End Using
        Assert.False(Directory.Exists(Db.AgentDir))
        Assert.Equal("1", Row(clAuto)("cl_status"))
    End Sub

    <Fact>
    Public Sub ChunaLibCountsOrTellsTheRequestFailed()
        Claims($"{Jumin}|{Ymd}|4||40701|N")
        Using cl As New ChunaLib
            Assert.Equal(1, cl.GetCount(Jumin, "01", "04", "", Ymd, ""))
            Assert.False(cl.IsRequestError)
            Directory.Delete(Db.AgentDir, True)
            ' After the folder goes, GetCount still returns 0; only IsRequestError tells this
            ' apart from having no claims.
            Assert.Equal(0, cl.GetCount(Jumin, "01", "04", "", Ymd, ""))
            Assert.True(cl.IsRequestError)
        End Using
    End Sub

    <Fact>
    Public Sub The07LookupsGoByTheAccidentNumber()
        Claims($"{Jumin}|20251230|8|A1|40701|N", $"{Jumin}|{Ymd}|8|A1|40701|N", $"{Jumin}|20261210|8|A2|40701|N", $"{Jumin}|20261210|4||40701|N")
        ' For type 07 the count goes by accident number and includes the previous year's 20251230
        ' claim.
        Assert.Equal(2, Intf.patientChunaCount(Db.Kiho, Jumin, "07", "", Ymd, "A1"))
        Assert.Equal({"20251230", Ymd}, Intf.GetChunaPatientDataList(Db.Kiho, Jumin, "07", "", Ymd, "A1", "").Select(Function(x) x.Ymd))
        ' 20261210 holds claims only under A2 and type 4, so the A1 lookup finds none.
        Assert.False(Intf.chunaPatientDate(Db.Kiho, Jumin, "07", "", "20261210", "A1"))
        Assert.True(Intf.chunaPatientDate(Db.Kiho, Jumin, "07", "", "20261210", "A2"))
    End Sub
End Class
