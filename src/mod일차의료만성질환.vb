' Keeps a local MySQL table of primary-care chronic-disease patients in step with target lists
' fetched through the HIRA DynamicEntry agent, and opens the agent's linked screens for a chosen
' patient. A record structure holds one table row. It is filled either from a DataRow or from one
' row of an agent response, and is written back by an update-or-insert keyed on institution,
' chart, cycle number and sequence. Remote calls go through AutoLoginAndRequestData with the care
' code from WKSREC(Saup), while local queries use the shared myCon connection and WSREC.DBDir.
' Every local read skips rows whose cdp_dc is '1'.
Imports pelnodexModCommon
Imports pelnodexModCommon.modCommon
Imports HIRA.DynamicEntry.Model
Imports HIRA.DynamicEntry.ResponseModel
Imports MySql.Data.MySqlClient

Module mod일차의료만성질환


    ''' <summary>
    ''' One chronicdispatient row in memory; most string fields map one-to-one to cdp_ columns,
    ''' while Jumin is filled on read only and is never written back.
    ''' </summary>
    Structure chronicDisPatientRecord
        ''' <summary>
        ''' Row key cdp_auto; 0 means no live row was found, which chronicDisPatientTableInsert uses
        ''' to choose between UPDATE and insert.
        ''' </summary>
        Public Auto As Double
        Public Saup As String
        Public Chart As String
        Public cycOno As String
        Public sno As String
        Public indvInfmOffrAgrmtChicYn As String     '  개인정보제공 동의여부
        Public indvInfmAgrmtDt As String             '  개인정보제공동의일자
        Public cycStepCd As String                  '  주기단계구분
        Public patNm As String                      '  성명
        Public sexTpCd As String                    '  성별구분
        Public patAge As String                     '  나이
        Public patBth As String                     '  생년월일
        Public telno As String                      '  전화번호
        Public ykiho As String                      '  암호화요양기호
        Public drNm As String                       '  의사명
        Public drLcsNo As String                    '  의사면허번호
        Public chronDsCd As String                  '  만성질환구분
        Public riskMgmtlxTpCd As String             '  위험관리군구분
        Public icsnAsmStatNm As String              '  배상평가 현황명
        Public chcAsmExecDd As String               '  건강사정 실시일
        Public patMgmtExecDd As String              '  환자관리 실시일
        Public eduCnslCnt As String                 '  교육상담 횟수
        Public mntrExecDd As String                 '  모니터링 실시일
        Public useTrm As String                     '  사용기간
        Public regEndDd As String                   '  등록종료일
        Public useStaDd As String                   '  사용시작일
        ''' <summary>
        ''' Soft-delete flag: rows holding '1' are hidden from every query here, and new rows are
        ''' written with '0'.
        ''' </summary>
        Public Dc As String
        ''' <summary>
        ''' Audit fields: inUser and inDate are set only on insert, upUser and upDate only on
        ''' update, with timestamps built by MySQL as fourteen-digit text.
        ''' </summary>
        Public inUser As String
        Public upUser As String
        Public dcUser As String
        Public inDate As String
        Public upDate As String
        Public dcDate As String
        ''' <summary>
        ''' Spare columns, written blank on insert and left alone by the update path.
        ''' </summary>
        Public Etc1 As String
        Public Etc2 As String
        Public Etc3 As String
        Public Etc4 As String
        Public Etc5 As String
        Public Jumin As String
        ''' <summary>
        ''' Resets every field to 0 or an empty string; a fresh structure holds Nothing in its
        ''' string fields, so both row builders here run this before filling and concatenating
        ''' fields.
        ''' </summary>
        Public Sub Initialize()
            Auto = 0
            Saup = ""
            Chart = ""
            cycOno = ""
            sno = ""
            indvInfmOffrAgrmtChicYn = ""
            indvInfmAgrmtDt = ""
            cycStepCd = ""
            patNm = ""
            sexTpCd = ""
            patAge = ""
            patBth = ""
            telno = ""
            ykiho = ""
            drNm = ""
            drLcsNo = ""
            chronDsCd = ""
            riskMgmtlxTpCd = ""
            icsnAsmStatNm = ""
            chcAsmExecDd = ""
            patMgmtExecDd = ""
            eduCnslCnt = ""
            mntrExecDd = ""
            useTrm = ""
            regEndDd = ""
            useStaDd = ""
            Dc = ""
            inUser = ""
            upUser = ""
            dcUser = ""
            inDate = ""
            upDate = ""
            dcDate = ""
            Etc1 = ""
            Etc2 = ""
            Etc3 = ""
            Etc4 = ""
            Etc5 = ""
            Jumin = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Escapes quotes and other MySQL special characters with MySqlHelper.EscapeString, mapping
    ''' Nothing to an empty string first; callers still wrap the result in single quotes themselves.
    ''' </summary>
    Private Function SqlText(value As String) As String
        Return MySqlHelper.EscapeString(If(value, ""))
    End Function

    ''' <summary>
    ''' Copies one chronicdispatient row into a record, trimming text columns and turning DBNull
    ''' into empty text through the &amp; "" concatenation.
    ''' </summary>
    Public Function cdpReadFromRs(dR As DataRow) As chronicDisPatientRecord
        Dim tR As chronicDisPatientRecord
        tR.Initialize()

        tR.Auto = dR("cdp_auto")                                                           '  자동번호
        tR.Saup = Trim(dR("cdp_saup") & "")                                                '  기관기호
        tR.Chart = Trim(dR("cdp_chart") & "")                                              '  차트번호
        tR.cycOno = Trim(dR("cdp_cycono") & "")                                          '  주기내번호
        tR.sno = Trim(dR("cdp_sno") & "")                                                  '  순번
        tR.indvInfmOffrAgrmtChicYn = Trim(dR("cdp_indvinfmYn") & "")                 '  개인정보제공 동의여부
        tR.indvInfmAgrmtDt = Trim(dR("cdp_indvInfmagrmtdt") & "")                   '  개인정보제공동의일자
        tR.cycStepCd = Trim(dR("cdp_cycstepcd") & "")                                '  주기단계구분
        tR.patNm = Trim(dR("cdp_patnm") & "")                                               '  성명
        tR.sexTpCd = Trim(dR("cdp_sextpcd") & "")                                        '  성별구분
        tR.patAge = Trim(dR("cdp_patage") & "")                                               '  나이
        tR.patBth = Trim(dR("cdp_patbth") & "")                                              '  생년월일
        tR.telno = Trim(dR("cdp_telno") & "")                                                '  전화번호
        tR.ykiho = Trim(dR("cdp_ykiho") & "")                                            '  암호화요양기호
        tR.drNm = Trim(dR("cdp_drnm") & "")                                             '  의사명
        tR.drLcsNo = Trim(dR("cdp_drlcsno") & "")                                             '  의사면허번호
        tR.chronDsCd = Trim(dR("cdp_chrondscd") & "")                                '  만성질환구분
        tR.riskMgmtlxTpCd = Trim(dR("cdp_riskmgmtlxtpcd") & "")                '  위험관리군구분
        tR.icsnAsmStatNm = Trim(dR("cdp_icsnasmstatnm") & "")           '  배상평가 현황명
        tR.chcAsmExecDd = Trim(dR("cdp_chcasmexecdd") & "")               '  건강사정 실시일
        tR.patMgmtExecDd = Trim(dR("cdp_patmgmtexecdd") & "")              '  환자관리 실시일
        tR.eduCnslCnt = dR("cdp_educnslcnt")                                '  교육상담 횟수
        tR.mntrExecDd = Trim(dR("cdp_mntrexecdd") & "")                    '  모니터링 실시일
        tR.useTrm = Trim(dR("cdp_usetrm") & "")                                '  사용기간
        tR.regEndDd = Trim(dR("cdp_regenddd") & "")                            '  등록종료일
        tR.useStaDd = Trim(dR("cdp_usestadd") & "")                            '  사용시작일
        tR.Dc = Trim(dR("cdp_dc") & "")
        tR.inUser = Trim(dR("cdp_inuser") & "")
        tR.upUser = Trim(dR("cdp_upuser") & "")
        tR.dcUser = Trim(dR("cdp_dcuser") & "")
        tR.inDate = Trim(dR("cdp_indate") & "")
        tR.upDate = Trim(dR("cdp_update") & "")
        tR.dcDate = Trim(dR("cdp_dcdate") & "")
        tR.Etc1 = Trim(dR("cdp_etc1") & "")
        tR.Etc2 = Trim(dR("cdp_etc2") & "")
        tR.Etc3 = Trim(dR("cdp_etc3") & "")
        tR.Etc4 = Trim(dR("cdp_etc4") & "")
        tR.Etc5 = Trim(dR("cdp_etc5") & "")

        ' Jumin is not a table column; it is looked up with wjJuminSeek from the chart number each
        ' time a row is read.
        tR.Jumin = wjJuminSeek(tR.Chart, "")

        Return tR
    End Function

    ''' <summary>
    ''' Loads the single non-deleted row with the given cdp_auto into ocdpR; returns False and
    ''' leaves ocdpR freshly initialized when no row matches.
    ''' </summary>
    Public Function cdpReadFromAuto(ByRef ocdpR As chronicDisPatientRecord, cdpAuto As Double) As Boolean

        ocdpR.Initialize()

        Dim sql As String = " SELECT * FROM chronicdispatient "
        ' The key is a Double concatenated as a number, so it is not quoted or escaped.
        sql = sql & vbLf & " WHERE cdp_auto = " & cdpAuto & " "
        sql = sql & vbLf & " AND cdp_dc <> '1' "


        Dim dt As DataTable = My_SELECT(myCon, sql, WSREC.DBDir)
        If dt.Rows.Count < 1 Then
            cdpReadFromAuto = False
        Else
            ocdpR = cdpReadFromRs(dt.Rows(0))
            cdpReadFromAuto = True
        End If
        dt.Dispose()
        dt = Nothing

    End Function

    ''' <summary>
    ''' Finds the chart's registration that covers day Ymd and loads the first match into ocdpR; a
    ''' False result leaves ocdpR freshly initialized.
    ''' </summary>
    Public Function cdpReadFromChart(ByRef ocdpR As chronicDisPatientRecord, Saup As String, Chart As String, Ymd As String) As Boolean
        ocdpR.Initialize()

        Dim sql As String = " SELECT * FROM chronicdispatient "
        sql = sql & vbLf & " WHERE cdp_saup = '" & SqlText(Saup) & "' "
        sql = sql & vbLf & " AND cdp_chart = '" & SqlText(Chart) & "' "
        ' Dates are compared as strings, so Ymd must use the same fixed-width digit format as the
        ' stored dates; an empty start or end date counts as open-ended, so a row with both empty
        ' matches any Ymd.
        sql = sql & vbLf & " AND ( cdp_usestadd = '' OR cdp_usestadd <= '" & SqlText(Ymd) & "' ) "
        sql = sql & vbLf & " AND ( cdp_regenddd = '' OR  cdp_regenddd >= '" & SqlText(Ymd) & "' ) "
        sql = sql & vbLf & " AND cdp_dc <> '1' "
        ' Latest start date first, so when registrations overlap the most recently started one is
        ' returned; in descending order MySQL puts an empty start date after any non-empty one.
        sql = sql & vbLf & " ORDER BY cdp_usestadd DESC "

        Dim dt As DataTable = My_SELECT(myCon, sql, WSREC.DBDir)
        If dt.Rows.Count < 1 Then
            cdpReadFromChart = False
        Else
            ocdpR = cdpReadFromRs(dt.Rows(0))
            cdpReadFromChart = True
        End If
        dt.Dispose()
        dt = Nothing
    End Function

    ''' <summary>
    ''' Same filter as cdpReadFromChart, but it only reports whether any covering, non-deleted row
    ''' exists.
    ''' </summary>
    Public Function cdpChartExist(Saup As String, Chart As String, Ymd As String) As Boolean
        Dim sql As String = " SELECT * FROM chronicdispatient "
        sql = sql & vbLf & " WHERE cdp_saup = '" & SqlText(Saup) & "' "
        sql = sql & vbLf & " AND cdp_chart = '" & SqlText(Chart) & "' "
        sql = sql & vbLf & " AND ( cdp_usestadd = '' OR cdp_usestadd <= '" & SqlText(Ymd) & "' ) "
        sql = sql & vbLf & " AND ( cdp_regenddd = '' OR  cdp_regenddd >= '" & SqlText(Ymd) & "' ) "
        sql = sql & vbLf & " AND cdp_dc <> '1' "
        sql = sql & vbLf & " ORDER BY cdp_usestadd DESC "

        Dim dt As DataTable = My_SELECT(myCon, sql, WSREC.DBDir)
        If dt.Rows.Count < 1 Then
            cdpChartExist = False
        Else
            cdpChartExist = True
        End If
        dt.Dispose()

    End Function

    ''' <summary>
    ''' Returns cdp_auto of the non-deleted row matching institution, chart, cycle number and
    ''' sequence, or 0 when none; chronicDisPatientTableInsert relies on this four-part match as the
    ''' row identity.
    ''' </summary>
    Public Function cdpAutoSeek(Saup As String, Chart As String, cycOno As String, sno As String) As Double
        Dim sql As String = " SELECT cdp_auto FROM chronicdispatient "
        sql = sql & vbLf & " WHERE cdp_saup = '" & SqlText(Saup) & "' "
        sql = sql & vbLf & " AND cdp_chart = '" & SqlText(Chart) & "' "
        sql = sql & vbLf & " AND cdp_cycono = '" & SqlText(cycOno) & "' "
        sql = sql & vbLf & " AND cdp_sno = '" & SqlText(sno) & "' "
        sql = sql & vbLf & " AND cdp_dc <> '1' "

        Dim dt As DataTable = My_SELECT(myCon, sql, WSREC.DBDir)
        If dt.Rows.Count < 1 Then
            cdpAutoSeek = 0
        Else
            ' With no ORDER BY, the first row the server returns wins if more than one matches.
            cdpAutoSeek = dt.Rows(0)("cdp_auto")
        End If
        dt.Dispose()
        dt = Nothing

    End Function

    ''' <summary>
    ''' Sends one agent request that opens the linked screen named by menuID, adding the fields that
    ''' menu expects; returns True only when the agent reports success, and no response data is
    ''' read.
    ''' </summary>
    Public Function selectLink(menuID As String, Saup As String, Optional Suname As String = "", Optional birthDay As String = "", Optional Jumin As String = "", Optional cycOno As String = "", Optional sno As String = "",
                               Optional acdtRcvNo As String = "", Optional diagDdStd As String = "", Optional diagDdEnd As String = "", Optional diagDd As String = "", Optional inqTpCd As String = "") As Boolean


        Try
            Dim request As New DynamicRequest
            With request
                ' YKIHO is the care code of the institution in WKSREC(Saup), and testDataYn
                ' follows the shared test-mode switch.
                .Elements.Add("YKIHO", WKSREC(Saup).Yoyangno)
                .Elements.Add("testDataYn", If(BaseListData.연동관련.테스트, "Y", "N"))
                .Elements.Add("MENUID", menuID)

                ' Matching is case-insensitive, but MENUID is sent exactly as passed; a menu not
                ' listed below sends only the three common fields.
                Select Case UCase(menuID)
                    Case "BZ00000046"
                        .Elements.Add("patNm", Suname)
                        .Elements.Add("patBth", birthDay)
                        .Elements.Add("acdtRcvNo", acdtRcvNo)
                        .Elements.Add("diagDdStd", diagDdStd)
                        .Elements.Add("diagDdEnd", diagDdEnd)
                    Case "BZ00000047"
                        .Elements.Add("patNm", Suname)
                        ' This menu gets six characters starting at the third, so an eight-digit
                        ' yyyymmdd birth date becomes yymmdd.
                        .Elements.Add("patBth", Mid(birthDay, 3, 6))
                        .Elements.Add("acdtRcvNo", acdtRcvNo)
                        .Elements.Add("diagDd", diagDd)
                    Case "BZ00000048"
                        .Elements.Add("patNm", Suname)
                        .Elements.Add("patBth", birthDay)

                    ' These menus identify the patient by Jumin plus the cycle number and sequence
                    ' of the local registration rather than by name.
                    Case "BZ00000049", "BZ00000050", "BZ00000051", "BZ00000052", "BZ00000053"
                        .Elements.Add("patJno", Jumin)
                        .Elements.Add("cycOno", cycOno)
                        .Elements.Add("sno", sno)
                    Case "BZ00000054"

                        ' Only the period is always sent here; name, birth date and inqTpCd are
                        ' added only when non-blank.
                        .Elements.Add("execStaDd", diagDdStd)
                        .Elements.Add("execEndDd", diagDdEnd)
                        If Trim(Suname) <> "" Then .Elements.Add("patNm", Suname)
                        If Trim(birthDay) <> "" Then .Elements.Add("patBth", birthDay)
                        If Trim(inqTpCd) <> "" Then .Elements.Add("inqTpCd", inqTpCd)

                End Select

            End With
            Dim response = AutoLoginAndRequestData(request, WKSREC(Saup).Yoyangno, "selectLink")
            ' An agent failure is shown to the user here, and callers see only False.
            If response.Result Then
                Return True
            Else

                MsgBox("심평원 Agent 연동 실패 " & vbCrLf & vbCrLf & "오류내용 : " & response.ErrorCode & " ==> " & response.ErrorMessage)
                Return False
            End If
        Catch ex As Exception
            ' Any exception is shown with Err.Number and Err.Description and turned into False.
            MsgBox("오류가 발생하였습니다.!!" & vbCrLf & vbCrLf & "오류번호 : " & Err.Number & vbCrLf & "오류내용 : " & Err.Description & vbCrLf & "오류함수:chunaPatientCountSeek")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Asks the agent for the target list filtered by name and birth date, and returns True when
    ''' any list row comes back. When Chart is given, each row whose name, birth date, phone, cycle
    ''' number and sequence equal the caller's values is stored locally under that institution and
    ''' chart.
    ''' </summary>
    Public Function selectTgtpExist(Saup As String, Suname As String, birthDay As String, Optional Chart As String = "", Optional cycOno As String = "", Optional sno As String = "", Optional telno As String = "") As Boolean
        Try
            Dim request As New DynamicRequest

            ' The same FOM_ID and FNCT_VER pair is sent by selectTgtpList.
            request.Elements.Add("FOM_ID", "ASQ10001")
            request.Elements.Add("FNCT_VER", "001")

            With request
                .Elements.Add("TEST_DATA_YN", If(BaseListData.연동관련.테스트, "Y", "N")) '테스트 값

                .Elements.Add("YKIHO", WKSREC(Saup).Yoyangno)

                .Elements.Add("PAT_NM", Suname)                 '환자명
                .Elements.Add("PAT_BTH", birthDay)              '환자생년월일

                ' Only one page is requested, starting at index 0 with up to 30 rows.
                .Elements.Add("FIRST_INDEX", 0)                 '조회시작번호
                .Elements.Add("RECORD_COUNT_PER_PAGE", 30)      '한번에 조회할 갯수
            End With

            Dim response As DynamicResponse = AutoLoginAndRequestData(request, WKSREC(Saup).Yoyangno, "selectTgtpList")
            If response.Result Then

                '데이터 리스트 처리 (GRID)에 리스트로 조회됨 (조회건수가 0건이면 리스트 하나가 나온다)
                If response.ListDatas.Rows.Count > 0 Then
                    If Trim(Chart) <> "" Then
                        Dim i As Int32
                        Dim cdpR As New chronicDisPatientRecord
                        ' Match key: the five values are joined without separators and compared
                        ' after trimming only the ends, so each part must equal the response text
                        ' exactly, including inner spaces and the formatting of phone and birth
                        ' date.
                        Dim tStr1 As String = Suname & birthDay & telno & cycOno & sno
                        Dim tStr2 As String
                        For i = 0 To response.ListDatas.Rows.Count - 1
                            cdpR = cdpSettingFromResponse(response, i)
                            ' Rows lacking a cycle number or sequence cannot be keyed locally, so
                            ' they are skipped and never stored.
                            If Trim(cdpR.cycOno) = "" Or Trim(cdpR.sno) = "" Then Continue For
                            tStr2 = cdpR.patNm & cdpR.patBth & cdpR.telno & cdpR.cycOno & cdpR.sno
                            If Trim(tStr1) = Trim(tStr2) Then
                                cdpR.Saup = Trim(Saup)
                                cdpR.Chart = Trim(Chart)
                                ' Update-or-insert on institution, chart, cycle number and
                                ' sequence, so repeating the same lookup refreshes the existing
                                ' row instead of adding another.
                                chronicDisPatientTableInsert(cdpR)
                            End If

                        Next

                    End If
                    ' True is returned for any non-empty list, whether or not a row matched or was
                    ' stored.
                    Return True
                Else
                    Return False
                End If
            Else
                MsgBox("일차의료 만성질환 연동 실패 " & vbCrLf & vbCrLf & "오류내용 : " & response.ErrorCode & " ==> " & response.ErrorMessage)
                Return False
            End If
        Catch ex As Exception
            MsgBox("오류가 발생하였습니다.!!" & vbCrLf & vbCrLf & "오류번호 : " & Err.Number & vbCrLf & "오류내용 : " & Err.Description & vbCrLf & "오류함수:chunaPatientCountSeek")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds a record from row Inx of the agent's list data by column name; Saup, Chart,
    ''' icsnAsmStatNm and the audit fields stay empty for the caller to fill.
    ''' </summary>
    Private Function cdpSettingFromResponse(chronicDisResponse As DynamicResponse, Inx As Int32) As chronicDisPatientRecord
        Dim tR As chronicDisPatientRecord
        tR.Initialize()

        tR.cycOno = chronicDisResponse.GetDataResultByColName(Inx, "cycOno")  ':N:주기내번호
        tR.sno = chronicDisResponse.GetDataResultByColName(Inx, "sno")    ':N:순번
        tR.indvInfmOffrAgrmtChicYn = chronicDisResponse.GetDataResultByColName(Inx, "indvInfmOffrAgrmtChicYn")    ':N:개인정보제공동의여부
        tR.indvInfmAgrmtDt = chronicDisResponse.GetDataResultByColName(Inx, "indvInfmAgrmtDt")   ':N:개인정보제공동의일자
        tR.cycStepCd = chronicDisResponse.GetDataResultByColName(Inx, "cycStepCd")  ':N:주기단계구분
        tR.patNm = chronicDisResponse.GetDataResultByColName(Inx, "patNm")    ':N:환자명
        tR.sexTpCd = chronicDisResponse.GetDataResultByColName(Inx, "sexTpCd")   ':N:성별구분
        tR.patAge = chronicDisResponse.GetDataResultByColName(Inx, "patAge")    ':N:환자나이
        tR.patBth = chronicDisResponse.GetDataResultByColName(Inx, "patBth")    ':N:환자생년월일
        tR.telno = chronicDisResponse.GetDataResultByColName(Inx, "telno")   ':N:전화번호
        tR.ykiho = chronicDisResponse.GetDataResultByColName(Inx, "ykiho")   ':N:요양기관
        tR.drNm = chronicDisResponse.GetDataResultByColName(Inx, "drNm")   ':N:의사명
        tR.drLcsNo = chronicDisResponse.GetDataResultByColName(Inx, "drLcsNo")   ':N:의사면허번호
        tR.chronDsCd = chronicDisResponse.GetDataResultByColName(Inx, "chronDsCd")    ':N:만성질환구분
        tR.riskMgmtlxTpCd = chronicDisResponse.GetDataResultByColName(Inx, "riskMgmtlxTpCd")   ':N:위험관리군구분
        tR.chcAsmExecDd = chronicDisResponse.GetDataResultByColName(Inx, "chcAsmExecDd")    ':N:건강사정실시일
        tR.patMgmtExecDd = chronicDisResponse.GetDataResultByColName(Inx, "patMgmtExecDd")   ':N:환자관리실시일
        tR.eduCnslCnt = chronicDisResponse.GetDataResultByColName(Inx, "eduCnslCnt")  ':N:교육상담횟수
        tR.mntrExecDd = chronicDisResponse.GetDataResultByColName(Inx, "mntrExecDd")    ':N:모니터링실시일
        tR.useTrm = chronicDisResponse.GetDataResultByColName(Inx, "useTrm")  ':N:사용기간
        tR.regEndDd = chronicDisResponse.GetDataResultByColName(Inx, "regEndDd")   ':N:등록종료일
        tR.useStaDd = chronicDisResponse.GetDataResultByColName(Inx, "useStaDd")   ':N:사용시작일

        Return tR

    End Function

    ''' <summary>
    ''' Fetches the institution's target list into ocdpR, filtered by name and birth date when a
    ''' name is given. The array is 1-based: element 0 is a default placeholder and entries 1 to
    ''' UBound hold rows that have both a cycle number and a sequence, so an empty result still
    ''' returns True with UBound 0.
    ''' </summary>
    Public Function selectTgtpList(ByRef ocdpR As chronicDisPatientRecord(), Saup As String, Optional Suname As String = "", Optional birthDay As String = "", Optional chronDsCd As String = "", Optional cycStepCd As String = "", Optional chkCycStep As String = "") As Boolean
        ocdpR = Nothing
        ' ReDim on a Nothing array creates a fresh one-element array, so nothing from the caller's
        ' previous array survives.
        ReDim Preserve ocdpR(0)
        Try
            Dim request As New DynamicRequest

            request.Elements.Add("FOM_ID", "ASQ10001")
            request.Elements.Add("FNCT_VER", "001")

            With request
                .Elements.Add("TEST_DATA_YN", If(BaseListData.연동관련.테스트, "Y", "N")) '테스트 값

                .Elements.Add("YKIHO", WKSREC(Saup).Yoyangno)
                ' Birth date is sent only together with a non-blank name; a blank name asks for
                ' the institution's whole list, first page only.
                If Trim(Suname) <> "" Then
                    .Elements.Add("PAT_NM", Suname)                 '환자명
                    .Elements.Add("PAT_BTH", birthDay)              '환자생년월일
                End If

                .Elements.Add("FIRST_INDEX", 0)                 '조회시작번호
                .Elements.Add("RECORD_COUNT_PER_PAGE", 30)      '한번에 조회할 갯수
            End With

            Dim response As DynamicResponse = AutoLoginAndRequestData(request, WKSREC(Saup).Yoyangno, "selectTgtpList")
            If response.Result Then

                Dim i As Int32
                Dim j As Int32 = 0
                Dim cdpR As chronicDisPatientRecord
                For i = 0 To response.ListDatas.Rows.Count - 1
                    cdpR = cdpSettingFromResponse(response, i)
                    If Trim(cdpR.cycOno) = "" Or Trim(cdpR.sno) = "" Then Continue For
                    j += 1
                    ' Growing by one element per kept row keeps j equal to UBound(ocdpR).
                    ReDim Preserve ocdpR(j)
                    ocdpR(j) = cdpR
                Next
                Return True
            Else
                MsgBox("일차의료 만성질환 연동 실패 " & vbCrLf & vbCrLf & "오류내용 : " & response.ErrorCode & " ==> " & response.ErrorMessage)
                Return False
            End If
        Catch ex As Exception
            MsgBox("오류가 발생하였습니다.!!" & vbCrLf & vbCrLf & "오류번호 : " & Err.Number & vbCrLf & "오류내용 : " & Err.Description & vbCrLf & "오류함수:chunaPatientCountSeek")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Creates the chronicdispatient table through the shared TableCreate helper on myCon and
    ''' WSREC.DBDir.
    ''' </summary>
    Public Sub chronicDisTableCreate()

        TableCreate(myCon, "", WSREC.DBDir, "chronicdispatient")

    End Sub

    ''' <summary>
    ''' Checks the remote list for the patient and, when the patient is listed, opens the selection
    ''' dialog; it then opens the BZ00000048 screen link for that name and birth date.
    ''' </summary>
    Public Function chronicDisPatientSeek(Saup As String, Chart As String, Ymd As String, Suname As String, birthDay As String) As Boolean
        If selectTgtpExist(Saup, Suname, birthDay) Then
            chronicDisPatientSeek = 만성질환대상자조회호출(Saup, Chart, Ymd, Suname, birthDay)
        End If
        chronicDisPatientSeek = selectLink("BZ00000048", Saup, Suname, birthDay)
    End Function

    ''' <summary>
    ''' Resolves the patient's local registration for day Ymd, fetching and selecting it from the
    ''' remote list when missing, then opens menuID with Jumin and that registration's cycle number
    ''' and sequence. Returns False with a message when the patient is not listed, when the dialog
    ''' stores nothing, or when the re-read still finds no covering row.
    ''' </summary>
    Public Function chronicDisSelectLink(menuID As String, Saup As String, Chart As String, Ymd As String, Suname As String, birthDay As String, Jumin As String) As Boolean
        Dim cdpR As New chronicDisPatientRecord
        ' 대상자조회 ( 대상자만 )
        If cdpReadFromChart(cdpR, Saup, Chart, Ymd) = False Then
            If selectTgtpExist(Saup, Suname, birthDay) Then
                If 만성질환대상자조회호출(Saup, Chart, Ymd, Suname, birthDay) = False Then
                    MsgBox("대상자를 선택하고 작업하세요.!!")
                    Return False
                End If
                ' Re-read to get the stored row's cycle number and sequence, which selectLink
                ' needs; it still fails if the stored row's dates do not cover Ymd.
                If cdpReadFromChart(cdpR, Saup, Chart, Ymd) = False Then
                    MsgBox("대상자등록을 하고 작업하세요.!!")
                    Return False
                End If
            Else
                MsgBox("대상자등록을 하고 작업하세요.!!", MsgBoxStyle.Information, "예시의료정보 (주)")
                Return False
            End If
        End If
        ' 대상자조회 ( 대상자만 ) end

        Return selectLink(menuID, Saup, "", "", Jumin, cdpR.cycOno, cdpR.sno)

    End Function


    ''' <summary>
    ''' Opens the target-selection dialog with the patient context and returns the form's isInserted
    ''' flag; the flag is preset to False, so it stays False when firstSetting refuses and the
    ''' dialog is never shown.
    ''' </summary>
    Public Function 만성질환대상자조회호출(Saup As String, Chart As String, Ymd As String, Suname As String, birthDay As String) As Boolean

        Dim frm As New frm만성질환대상자
        With frm
            .Saup = Saup
            .Chart = Chart
            .Ymd = Ymd
            .Suname = Suname
            .birthDay = birthDay
            .isInserted = False
            If .firstSetting() Then
                .ShowDialog()
            End If
            Return .isInserted
        End With

    End Function

    ''' <summary>
    ''' Maps a chronic-disease code to its label; the input is trimmed and unknown codes give an
    ''' empty string, so " 02" gives the diabetes label.
    ''' </summary>
    Public Function chronDsCdNameSeek(chronDsCd As String) As String
        Select Case Trim(chronDsCd)
            Case "01"
                Return "고혈압"
            Case "02"
                Return "당뇨병"
            Case "03"
                Return "복합질환"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Maps a cycle-step code from "01" to "04" to its label after trimming; anything else gives an
    ''' empty string.
    ''' </summary>
    Public Function cycStepCdNameSeek(cycStepCd As String) As String
        Select Case Trim(cycStepCd)
            Case "01"
                Return "진행"
            Case "02"
                Return "중단"
            Case "03"
                Return "재수립필요"
            Case "04"
                Return "완료"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Risk-group codes have one digit with no leading zero, so "1" gives the high-risk label while
    ''' "01" gives an empty string.
    ''' </summary>
    Public Function riskTpCdNameSeek(riskMgmtlxTpCd As String) As String
        Select Case Trim(riskMgmtlxTpCd)
            Case "1"
                Return "고위험군"
            Case "2"
                Return "중위험군"
            Case "3"
                Return "저위험군"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Writes a record by its four-part identity: the existing non-deleted row is updated,
    ''' otherwise a new row is inserted. The record is passed by value, so the caller does not see
    ''' the Auto set here.
    ''' </summary>
    Public Sub chronicDisPatientTableInsert(ocdpR As chronicDisPatientRecord)
        ' 자동번호 찾아서 업데이트나 인서트
        ocdpR.Auto = cdpAutoSeek(ocdpR.Saup, ocdpR.Chart, ocdpR.cycOno, ocdpR.sno)

        Dim sql As String
        ' The update leaves institution, chart, cycle number, sequence, the soft-delete flag, the
        ' insert audit fields and the spare columns as they were, and stamps upUser and upDate.
        If ocdpR.Auto <> 0 Then
            sql = " UPDATE chronicdispatient SET "
            sql = sql & vbLf & " cdp_indvinfmYn = '" & SqlText(ocdpR.indvInfmOffrAgrmtChicYn) & "', "
            sql = sql & vbLf & " cdp_indvInfmagrmtdt = '" & SqlText(ocdpR.indvInfmAgrmtDt) & "', "
            sql = sql & vbLf & " cdp_cycstepcd = '" & SqlText(ocdpR.cycStepCd) & "', "
            sql = sql & vbLf & " cdp_patnm = '" & SqlText(ocdpR.patNm) & "' , "
            sql = sql & vbLf & " cdp_sextpcd = '" & SqlText(ocdpR.sexTpCd) & "', "
            sql = sql & vbLf & " cdp_patage = '" & SqlText(ocdpR.patAge) & "', "
            sql = sql & vbLf & " cdp_patbth = '" & SqlText(ocdpR.patBth) & "', "
            sql = sql & vbLf & " cdp_telno = '" & SqlText(ocdpR.telno) & "', "
            sql = sql & vbLf & " cdp_ykiho = '" & SqlText(ocdpR.ykiho) & "', "
            sql = sql & vbLf & " cdp_drnm = '" & SqlText(ocdpR.drNm) & "', "
            sql = sql & vbLf & " cdp_drlcsno = '" & SqlText(ocdpR.drLcsNo) & "', "
            sql = sql & vbLf & " cdp_chrondscd = '" & SqlText(ocdpR.chronDsCd) & "', "
            sql = sql & vbLf & " cdp_riskmgmtlxtpcd = '" & SqlText(ocdpR.riskMgmtlxTpCd) & "', "
            sql = sql & vbLf & " cdp_icsnasmstatnm = '" & SqlText(ocdpR.icsnAsmStatNm) & "', "
            sql = sql & vbLf & " cdp_chcasmexecdd = '" & SqlText(ocdpR.chcAsmExecDd) & "', "
            sql = sql & vbLf & " cdp_patmgmtexecdd = '" & SqlText(ocdpR.patMgmtExecDd) & "', "
            sql = sql & vbLf & " cdp_educnslcnt = '" & SqlText(ocdpR.eduCnslCnt) & "', "
            sql = sql & vbLf & " cdp_mntrexecdd = '" & SqlText(ocdpR.mntrExecDd) & "', "
            sql = sql & vbLf & " cdp_usetrm = '" & SqlText(ocdpR.useTrm) & "', "
            sql = sql & vbLf & " cdp_regenddd = '" & SqlText(ocdpR.regEndDd) & "', "
            sql = sql & vbLf & " cdp_usestadd = '" & SqlText(ocdpR.useStaDd) & "', "
            sql = sql & vbLf & " cdp_upuser = '" & SqlText(USERNAME) & "', "
            ' DATE_FORMAT gives fourteen-digit yyyymmddhhmmss text, the same form the insert path
            ' writes to cdp_indate.
            sql = sql & vbLf & " cdp_update = DATE_FORMAT(now(),'%Y%m%d%H%i%s') "
            sql = sql & vbLf & " WHERE cdp_auto = " & ocdpR.Auto & " "

            My_EXECUTE(myCon, sql, WSREC.DBDir)
            Return
        End If
        ' Reached only when cdpAutoSeek found no live row, so Auto is 0 and that 0 is written as
        ' cdp_auto; new rows start with cdp_dc '0', the current USERNAME as inserter, and blank
        ' update, delete and spare fields.
        sql = " REPLACE INTO chronicdispatient "
        sql = sql & vbLf & " ( cdp_auto, cdp_saup, cdp_chart, cdp_cycono, cdp_sno, cdp_indvinfmYn, cdp_indvInfmagrmtdt, cdp_cycstepcd, cdp_patnm, cdp_sextpcd, cdp_patage, cdp_patbth, cdp_telno, "
        sql = sql & vbLf & " cdp_ykiho, cdp_drnm, cdp_drlcsno, cdp_chrondscd, cdp_riskmgmtlxtpcd, cdp_icsnasmstatnm, cdp_chcasmexecdd, cdp_patmgmtexecdd, cdp_educnslcnt, cdp_mntrexecdd, cdp_usetrm, "
        sql = sql & vbLf & " cdp_regenddd, cdp_usestadd, cdp_dc, cdp_inuser, cdp_upuser, cdp_dcuser, cdp_indate, cdp_update, cdp_dcdate, cdp_etc1, cdp_etc2, cdp_etc3, cdp_etc4, cdp_etc5 ) "
        sql = sql & vbLf & " VALUES "
        sql = sql & vbLf & " ( " & ocdpR.Auto & ", '" & SqlText(ocdpR.Saup) & "', '" & SqlText(ocdpR.Chart) & "', '" & SqlText(ocdpR.cycOno) & "', '" & SqlText(ocdpR.sno) & "', '" & SqlText(ocdpR.indvInfmOffrAgrmtChicYn) & "', '" & SqlText(ocdpR.indvInfmAgrmtDt) & "', '" & SqlText(ocdpR.cycStepCd) & "', "
        sql = sql & vbLf & "  '" & SqlText(ocdpR.patNm) & "', '" & SqlText(ocdpR.sexTpCd) & "', '" & SqlText(ocdpR.patAge) & "', '" & SqlText(ocdpR.patBth) & "', '" & SqlText(ocdpR.telno) & "', '" & SqlText(ocdpR.ykiho) & "', '" & SqlText(ocdpR.drNm) & "', '" & SqlText(ocdpR.drLcsNo) & "', '" & SqlText(ocdpR.chronDsCd) & "', "
        sql = sql & vbLf & "  '" & SqlText(ocdpR.riskMgmtlxTpCd) & "', '" & SqlText(ocdpR.icsnAsmStatNm) & "', '" & SqlText(ocdpR.chcAsmExecDd) & "', '" & SqlText(ocdpR.patMgmtExecDd) & "', '" & SqlText(ocdpR.eduCnslCnt) & "', '" & SqlText(ocdpR.mntrExecDd) & "', '" & SqlText(ocdpR.useTrm) & "', "
        sql = sql & vbLf & "  '" & SqlText(ocdpR.regEndDd) & "', '" & SqlText(ocdpR.useStaDd) & "', '0', '" & SqlText(USERNAME) & "', '', '', DATE_FORMAT(now(),'%Y%m%d%H%i%s'), '', '', '', '', '', '', '' ) "

        My_EXECUTE(myCon, sql, WSREC.DBDir)
    End Sub

End Module
