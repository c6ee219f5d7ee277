' The chronic-disease programme (cls일차의료만성질환, mod일차의료만성질환, frm만성질환대상자) and clsHiraEFormBase.agentSelectLink.
Imports System.IO
Imports renmeLin
Imports renmeLin.mod일차의료만성질환
Imports pelnodexModCommon.modCommon

Public Class ChronicTests
    Private Const Saup As String = "01", Chart As String = "00000001", Dialog As String = "일차의료 만성질환 대상자 조회|"

    Public Sub New()
        Db.Reset()
        Db.Exec("INSERT INTO wj (wj_chart, wj_suname, wj_jumin, wj_birthday) VALUES ('00000001', '홍길동', '8001011234567', '19800101')")
    End Sub

    ' The agency's register: each row is "patNm|patBth|telno|cycOno|sno[|useStaDd|regEndDd]".
    Private Shared Sub Register(ParamArray rows As String())
        ' Each row is padded before use: a five-field row such as "name|birth|phone|1|1" plus the
        ' appended "||" splits into seven parts, so the period fields come out empty. A
        ' seven-field row splits into nine parts, and Take(7) drops the two extra empties. Every
        ' row then gets the same kiho and four fixed codes: sex 1, disease 01, cycle step 01, risk
        ' 2.
        Db.AgencyWrite("tgtp", {"patNm", "patBth", "telno", "cycOno", "sno", "useStaDd", "regEndDd", "ykiho", "sexTpCd", "chronDsCd", "cycStepCd", "riskMgmtlxTpCd"},
                       rows.Select(Function(r) String.Join("|", (r & "||").Split("|"c).Take(7)) & $"|{Db.Kiho}|1|01|01|2").ToArray())
    End Sub

    ''' <summary>
    ''' Returns "" both when a column is absent and when it is null, so assertions can list fields a
    ''' menu does not send and expect them empty.
    ''' </summary>
    Private Shared Function Cell(r As DataRow, col As String) As String
        Return If(r.Table.Columns.Contains(col) AndAlso Not IsDBNull(r(col)), CStr(r(col)), "")
    End Function

    ''' <summary>
    ''' Ordering by cdp_auto gives insertion order, which the assertions on several rows depend on.
    ''' </summary>
    Private Shared Function Stored() As DataRow()
        Return Db.Rows("SELECT * FROM chronicdispatient ORDER BY cdp_auto").Cast(Of DataRow).ToArray()
    End Function

    ' Double-clicks a data row of the dialog's grid, as the user picks a patient.
    Private Shared Function Pick(row As Integer) As Action(Of Form)
        ' The returned action is handed to DialogAnswerer as the handler for the dialog. It clicks
        ' the given data row, counted from zero.
        Return Sub(f)
                   DialogAnswerer.PressCell(DialogAnswerer.Find(Of FarPoint.Win.Spread.FpSpread)(f, "sprList"), row, 0, 2)
               End Sub
    End Function

    <Fact>
    Public Sub RegistrationStoresThePickedPatientAndOpensTheAgencyScreen()
        ' Three rows share the name and birth, and the third has an empty sno. The last row
        ' belongs to another patient. Only two rows reach the grid, so the row without a sno is
        ' not listed.
        Register("홍길동|19800101|01011112222|1|1", "홍길동|19800101|01033334444|2|5", "홍길동|19800101|01055556666|3|", "김영희|19900202|0102|1|2")
        Dim shown As New List(Of String)
        Using d As New DialogAnswerer(Sub(f)
                                          Dim s = DialogAnswerer.Find(Of FarPoint.Win.Spread.FpSpread)(f, "sprList").ActiveSheet
                                          For r = 0 To s.RowCount - 1
                                              ' Column 0 holds the name. The other three cells
                                              ' show how sex code 1, the birth value and disease
                                              ' code 01 are rendered.
                                              shown.Add(s.Cells(r, 0).Text & " " & s.Cells(r, s.Columns("성").Index).Value & " " &
                                                        s.Cells(r, s.Columns("생년월일").Index).Value & " " & s.Cells(r, s.Columns("질환구분").Index).Value)
                                          Next
                                          ' Row 1 is the second listed row, the cycle 2 / sno 5
                                          ' registration, and the stored values below check
                                          ' exactly that.
                                          Pick(1)(f)
                                      End Sub)
            Assert.True(New cls일차의료만성질환().일차의료만성질환대상자등록(Saup, Chart, "20260615", "홍길동", "19800101"))
            Assert.Equal({Dialog}, d.Seen)
            Assert.Empty(d.Unexpected)
        End Using
        ' The birth is shown with dashes and the disease column shows the code followed by its
        ' name.
        Assert.Equal({"홍길동 M 1980-01-01 01 고혈압", "홍길동 M 1980-01-01 01 고혈압"}, shown)
        Dim rows = Stored()
        Assert.Single(rows)
        ' Only the picked registration is stored. It is live (dc 0) and stamped with the current
        ' user as inuser.
        Assert.Equal({"01", Chart, "2", "5", "01033334444", "0", "tester"},
                     {"cdp_saup", "cdp_chart", "cdp_cycono", "cdp_sno", "cdp_telno", "cdp_dc", "cdp_inuser"}.Select(Function(c) CStr(rows(0)(c))))
        Dim link = Db.Agency("link")
        Assert.Equal(1, link.Rows.Count)
        ' After storing, the registration menu is called for the same patient. testDataYn is sent
        ' as "Y".
        Assert.Equal({"BZ00000048", Db.Kiho, "Y", "홍길동", "19800101"},
                     {"MENUID", "YKIHO", "testDataYn", "patNm", "patBth"}.Select(Function(c) Cell(link.Rows(0), c)))
    End Sub

    <Fact>
    Public Sub ScreenCallSendsTheStoredCycleOfThePatient()
        ' A live local row with cycle 3 and sno 7 lets the screen call proceed without asking the
        ' agency.
        Db.Exec("INSERT INTO chronicdispatient (cdp_saup, cdp_chart, cdp_cycono, cdp_sno, cdp_patnm, cdp_dc) VALUES ('01', '00000001', '3', '7', '홍길동', '0')")
        Using d As New DialogAnswerer()
            Assert.True(New cls일차의료만성질환().일차의료만성질환화면호출("BZ00000049", Saup, Chart, "20260615", "홍길동", "19800101", "8001011234567"))
            Assert.Empty(d.Unexpected)
        End Using
        Dim link = Db.Agency("link")
        Assert.Equal(1, link.Rows.Count)
        ' This menu sends the jumin and the stored cycle and sno, but no name.
        Assert.Equal({"BZ00000049", "8001011234567", "3", "7", ""},
                     {"MENUID", "patJno", "cycOno", "sno", "patNm"}.Select(Function(c) Cell(link.Rows(0), c)))
    End Sub

    <Fact>
    Public Sub AgentSelectLinkAsksForTheSixMonthsUpToTheDate()
        Assert.True(New clsHiraEFormBase().agentSelectLink("BZ00000046", Saup, "홍길동", "19800101", "2026123456", "20260815"))
        Dim link = Db.Agency("link")
        Assert.Equal(1, link.Rows.Count)
        ' diagDdStd is the given date moved back six months on the same day, and diagDdEnd is the
        ' date itself.
        Assert.Equal({"BZ00000046", "홍길동", "19800101", "2026123456", "20260215", "20260815"},
                     {"MENUID", "patNm", "patBth", "acdtRcvNo", "diagDdStd", "diagDdEnd"}.Select(Function(c) Cell(link.Rows(0), c)))
    End Sub

    <Fact>
    Public Sub ChartReadKeepsToTheRegistrationPeriod()
        ' Every inserted row uses sno 1. An empty start and end means no registration period was
        ' recorded.
        Dim ins = Sub(chart As String, cyc As String, sta As String, [end] As String, dc As String) Db.Exec(
            $"INSERT INTO chronicdispatient (cdp_saup, cdp_chart, cdp_cycono, cdp_sno, cdp_usestadd, cdp_regenddd, cdp_dc) VALUES ('01', '{chart}', '{cyc}', '1', '{sta}', '{[end]}', '{dc}')")
        ins(Chart, "old", "20250101", "20261231", "0")
        ins(Chart, "new", "20260101", "20261231", "0")
        ins("00000002", "open", "", "", "0")
        ins("00000003", "gone", "", "", "1")
        Dim r As chronicDisPatientRecord
        ' Both chart rows cover this date, and the row read back is the one with the later start,
        ' which is also the later insert. Jumin is filled from the patient table by chart.
        Assert.True(cdpReadFromChart(r, Saup, Chart, "20260615"))
        Assert.Equal("new", r.cycOno)
        Assert.Equal("8001011234567", r.Jumin)
        ' On the first day of the older period, only the older row covers the date.
        Assert.True(cdpReadFromChart(r, Saup, Chart, "20250101"))
        Assert.Equal("old", r.cycOno)
        ' A failed read clears cycOno, so a record reused across calls does not keep the previous
        ' match.
        Assert.False(cdpReadFromChart(r, Saup, Chart, "20241231"))
        Assert.Equal("", r.cycOno)
        ' The day after the end misses, but the end day itself matches, so the end bound is
        ' inclusive.
        Assert.False(cdpReadFromChart(r, Saup, Chart, "20270101"))
        Assert.True(cdpReadFromChart(r, Saup, Chart, "20261231"))
        ' A row with an empty period matches any date. A row with dc 1 never matches, and saup is
        ' part of the key.
        Assert.True(cdpReadFromChart(r, Saup, "00000002", "20300101"))
        Assert.False(cdpReadFromChart(r, Saup, "00000003", "20260615"))
        Assert.False(cdpReadFromChart(r, "02", Chart, "20260615"))
        ' cdpChartExist follows the same period rule as the read.
        Assert.True(cdpChartExist(Saup, Chart, "20260615"))
        Assert.False(cdpChartExist(Saup, Chart, "20270101"))
    End Sub

    <Fact>
    Public Sub TgtpExistSavesOnlyTheRowMatchingNameBirthPhoneAndCycle()
        ' The four rows differ from the first only in phone, cycle, or both cycle and sno.
        Register("홍길동|19800101|0101|1|1", "홍길동|19800101|0109|1|1", "홍길동|19800101|0101|2|1", "홍길동|19800101|0101||")
        ' Without chart, cycle, sno and phone, the lookup only checks existence and stores
        ' nothing.
        Assert.True(selectTgtpExist(Saup, "홍길동", "19800101"))
        Assert.Empty(Stored())
        ' With them, only the row matching name, birth, phone, cycle and sno is saved.
        Assert.True(selectTgtpExist(Saup, "홍길동", "19800101", Chart, "1", "1", "0101"))
        Dim rows = Stored()
        Assert.Single(rows)
        Assert.Equal({Chart, "1", "1", "0101"}, {"cdp_chart", "cdp_cycono", "cdp_sno", "cdp_telno"}.Select(Function(c) CStr(rows(0)(c))))
        Assert.False(selectTgtpExist(Saup, "김영희", "19900202", Chart, "1", "1", "0101"))
        ' With the agent directory gone, the call fails with the integration error message
        ' carrying E0001. The row saved earlier stays in place.
        Directory.Delete(Db.AgentDir, True)
        Using d As New DialogAnswerer(DialogAnswerer.Reply(DialogResult.OK))
            Assert.False(selectTgtpExist(Saup, "홍길동", "19800101", Chart, "1", "1", "0101"))
            Assert.Contains("일차의료 만성질환 연동 실패", d.Seen.Single())
            Assert.Contains("E0001", d.Seen.Single())
        End Using
        Assert.Single(Stored())
    End Sub

    <Fact>
    Public Sub TableInsertUpdatesTheLiveRowOfTheKeyAndInsertsOtherwise()
        Dim r As New chronicDisPatientRecord
        r.Initialize()
        ' The key of the record is saup, chart, cycOno and sno.
        r.Saup = Saup : r.Chart = Chart : r.cycOno = "1" : r.sno = "1" : r.patNm = "홍길동" : r.telno = "0101"
        chronicDisPatientTableInsert(r)
        Dim first = Stored().Single()
        ' A first insert is live, names the current user as inuser and leaves upuser empty. indate
        ' is a fourteen-digit timestamp.
        Assert.Equal({"0", "tester", ""}, {"cdp_dc", "cdp_inuser", "cdp_upuser"}.Select(Function(c) CStr(first(c))))
        Assert.Matches("^\d{14}$", CStr(first("cdp_indate")))
        ' Changing USERNAME between calls shows which user lands in inuser and which in upuser.
        USERNAME = "other"
        r.telno = "0109" : r.patNm = "O'Neil"
        ' The same live key updates the existing row, keeping cdp_auto and inuser. A name
        ' containing an apostrophe is stored unchanged.
        chronicDisPatientTableInsert(r)
        Dim upd = Stored().Single()
        Assert.Equal({first("cdp_auto").ToString(), "0109", "O'Neil", "tester", "other"},
                     {"cdp_auto", "cdp_telno", "cdp_patnm", "cdp_inuser", "cdp_upuser"}.Select(Function(c) upd(c).ToString()))
        r.sno = "2"
        ' A different sno counts as a new key, so a second row is inserted.
        chronicDisPatientTableInsert(r)
        Assert.Equal(2, Stored().Length)
        Db.Exec("UPDATE chronicdispatient SET cdp_dc = '1' WHERE cdp_sno = '1'")
        r.sno = "1"
        ' Once the sno 1 row is marked dc 1 it is no longer live. Saving that key again inserts a
        ' fresh row instead of reviving the old one.
        chronicDisPatientTableInsert(r)
        Assert.Equal({"1", "0", "0"}, Stored().Select(Function(x) CStr(x("cdp_dc"))))
    End Sub

    <Fact>
    Public Sub SelectLinkSendsEachMenusElements()
        ' Each menu id picks its own set of elements. In the results below, the lowercase id sends
        ' name, a six-digit birth, acdtRcvNo and diagDd.
        Assert.True(selectLink("bz00000047", Saup, "홍길동", "19800101", "J", "C", "S", "A1", "D1", "D2", "20260615"))
        Assert.True(selectLink("BZ00000048", Saup, "홍길동", "19800101", "J", "C", "S", "A1", "D1", "D2", "20260615"))
        Assert.True(selectLink("BZ00000053", Saup, "홍길동", "19800101", "J", "C", "S"))
        ' A blank name with an empty birth sends neither, only the exec dates.
        Assert.True(selectLink("BZ00000054", Saup, " ", "", "J", "C", "S", "A1", "D1", "D2", "", ""))
        Assert.True(selectLink("BZ00000054", Saup, "홍길동", "19800101", "", "", "", "", "D1", "D2", "", "1"))
        ' An id outside the handled set still sends a link row, but with only MENUID.
        Assert.True(selectLink("BZ00000099", Saup, "홍길동", "19800101", "J", "C", "S", "A1", "D1", "D2", "20260615", "1"))
        Dim cols = {"MENUID", "patNm", "patBth", "acdtRcvNo", "diagDd", "diagDdStd", "patJno", "cycOno", "sno", "execStaDd", "execEndDd", "inqTpCd"}
        Dim got = Db.Agency("link").Rows.Cast(Of DataRow).Select(Function(x) String.Join(",", cols.Select(Function(c) Cell(x, c)))).ToArray()
        Assert.Equal({"bz00000047,홍길동,800101,A1,20260615,,,,,,,",
                      "BZ00000048,홍길동,19800101,,,,,,,,,",
                      "BZ00000053,,,,,,J,C,S,,,",
                      "BZ00000054,,,,,,,,,D1,D2,",
                      "BZ00000054,홍길동,19800101,,,,,,,D1,D2,1",
                      "BZ00000099,,,,,,,,,,,"}, got)
        Directory.Delete(Db.AgentDir, True)
        Using d As New DialogAnswerer(DialogAnswerer.Reply(DialogResult.OK))
            ' When the agent directory is missing, the call returns False after the Agent
            ' integration failure message.
            Assert.False(selectLink("BZ00000048", Saup, "홍길동", "19800101"))
            Assert.Contains("심평원 Agent 연동 실패", d.Seen.Single())
        End Using
    End Sub

    <Fact>
    Public Sub CodeNamesMapTheAgencyCodes()
        ' Surrounding spaces are trimmed before the code is matched, and unknown or empty codes
        ' give "".
        Assert.Equal({"고혈압", "당뇨병", "복합질환", "", ""}, {" 01", "02", "03", "04", ""}.Select(AddressOf chronDsCdNameSeek))
        Assert.Equal({"진행", "중단", "재수립필요", "완료", ""}, {"01 ", "02", "03", "04", "1"}.Select(AddressOf cycStepCdNameSeek))
        ' Risk codes are single digits, so "01" does not match.
        Assert.Equal({"고위험군", "중위험군", "저위험군", ""}, {"1", " 2", "3", "01"}.Select(AddressOf riskTpCdNameSeek))
    End Sub

    <Fact>
    Public Sub RegistrationOpensTheScreenEvenWithoutAPick()
        Using d As New DialogAnswerer()
            ' With nothing registered at the agency, registration still returns True and opens the
            ' screen.
            Assert.True(New cls일차의료만성질환().일차의료만성질환대상자등록(Saup, Chart, "20260615", "홍길동", "19800101"))
            Assert.Empty(d.Unexpected)
        End Using
        Register("홍길동|19800101|0101|1|1")
        Using d As New DialogAnswerer(DialogAnswerer.Click("btnExit"))
            ' Closing the dialog with btnExit stores nothing but still returns True. The link
            ' table ends with two registration menu calls, one from each attempt.
            Assert.True(New cls일차의료만성질환().일차의료만성질환대상자등록(Saup, Chart, "20260615", "홍길동", "19800101"))
            Assert.Equal({Dialog}, d.Seen)
        End Using
        Assert.Empty(Stored())
        Assert.Equal({"BZ00000048", "BZ00000048"}, Db.Agency("link").Rows.Cast(Of DataRow).Select(Function(x) Cell(x, "MENUID")))
    End Sub

    <Fact>
    Public Sub ScreenCallWithoutALocalRowAsksTheAgencyAndOffersTheDialog()
        Dim call1 = Function() New cls일차의료만성질환().일차의료만성질환화면호출("BZ00000050", Saup, Chart, "20260615", "홍길동", "19800101", "8001011234567")
        Using d As New DialogAnswerer(DialogAnswerer.Reply(DialogResult.OK))
            ' With no local row and nothing at the agency, the call fails and asks for
            ' registration first.
            Assert.False(call1())
            Assert.Contains("대상자등록을 하고 작업하세요", d.Seen.Single())
        End Using
        Register("홍길동|19800101|0101|4|9")
        Using d As New DialogAnswerer(DialogAnswerer.Click("btnExit"), DialogAnswerer.Reply(DialogResult.OK))
            ' Closing the dialog without a pick fails with a second message and sends no link.
            Assert.False(call1())
            Assert.Equal(Dialog, d.Seen(0))
            Assert.Contains("대상자를 선택하고 작업하세요", d.Seen(1))
        End Using
        Assert.Equal(0, Db.Agency("link").Rows.Count)
        Using d As New DialogAnswerer(Pick(0))
            ' Picking the row stores cycle 4, and the screen call then sends cycle 4 and sno 9.
            Assert.True(call1())
            Assert.Equal({Dialog}, d.Seen)
        End Using
        Assert.Equal("4", CStr(Stored().Single()("cdp_cycono")))
        Dim link = Db.Agency("link")
        Assert.Equal({"BZ00000050", "4", "9"}, {"MENUID", "cycOno", "sno"}.Select(Function(c) Cell(link.Rows(0), c)))
    End Sub
End Class
