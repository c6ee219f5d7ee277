' Keeps a local chunalist table of chuna treatment lines in step with the visit data, and submits
' or withdraws those lines with the HIRA service through
' modHiraEFormCommon.AutoLoginAndRequestData. chunaListChecking is the entry point for one visit.
' It looks for a qualifying line in the month's jy table, soft-deletes stale unsubmitted rows,
' then updates or inserts the chunalist row and hands back its key while that row is still
' unsubmitted. chunaSubmitFromAuto and chunaCancelFromAuto, or the dialog opened by
' chunaSubmitShow, reload a row by that key and call the remote create or delete request. Only
' after the remote call succeeds do they switch cl_status between '1' and '0'. Every write stamps
' the module-level usrR.ID, so usrR must be filled before any of these methods runs.
Imports pelnodexCalculateStructure.clsCalculateStructure
Imports pelnodexModCommon
Imports MySql.Data.MySqlClient

Module modchunaRequestIntf

    Friend PJINCHAL As String
    ''' <summary>
    ''' Current user record; its ID is written into cl_inuser, cl_upuser, cl_acuser and cl_dcuser by
    ''' the insert, update, submit, cancel and soft-delete statements in this module.
    ''' </summary>
    Friend usrR As pelnodexVarSetup.clsVarSetup.userRecord
    Friend HiraRequestErrorCode As String
    Friend HiraRequestErrorMessage As String

    Public ReadOnly Property HIRAEDIR As String
        Get
            Return "c:\hira\hiraiea"
        End Get
    End Property

    ''' <summary>
    ''' One chunalist row in memory. clReadFromDr fills it from the cl_ columns and clTableInsert
    ''' writes it back in the same field order. An Auto of 0 means the row has not been stored yet,
    ''' and chunaListChecking uses that value to choose INSERT over UPDATE.
    ''' </summary>
    Public Structure chunaListRecord
        Dim Auto As Double
        Dim jrAuto As Double    ' jr_auto
        Dim jyAuto As Double    ' jy_auto
        Dim Saup As String        ' 사업장
        Dim Weibgu As String        ' 외래구분 1.입원, 2.외래, 3.(입통원)외래
        Dim Chart As String        ' 차트번호
        Dim Yuhyung As String        ' 06.건강보험 07.산재보험
        Dim Jinchal As String        ' 주치의
        Dim Ymd As String        ' 진료일자
        Dim Seq As Integer            '자료일련번호
        Dim Status As String        '청구상태 0.미청구 1.청구
        Dim Suname As String        '수진자명
        Dim Sex As String        '수진자성별
        Dim birthDay As String
        Dim Jongbl As String        '종별 1.대학병원 2.병원 9.의원
        Dim Gongsang As String        '공상명
        Dim acceptNO As String        '산재승인번호
        Dim yoyangKiho As String

        Dim skCode As String
        Dim ysCode As String        '요양기관코드
        Dim yCode As String        '약명코드
        Dim ysMyung As String        '요양기관명
        Dim Ilto As Double    '일투 => 최다일투(정수)
        Dim docName As String        '의사성명
        Dim docLicense As String        '의사면허번호

        ''' <summary>
        ''' sDate and eDate are never set in this module. chunaSubmitExecute writes them to the
        ''' table only for Yuhyung "07", so a caller such as the submit form must fill them before
        ''' submitting.
        ''' </summary>
        Dim sDate As String        '시작일자
        Dim eDate As String        '종료일자

        Dim Dc As String        '삭제 0.사용 1.삭제
        Dim inUser As String '입력자ID
        Dim upUser As String '수정자ID
        Dim acUser As String '승인자ID
        Dim dcUser As String '삭제자ID
        Dim inDate As String '입력일자
        Dim Update As String '수정일자 YYYYMMDDHHNNSS
        Dim acDate As String '승인일시
        Dim dcDate As String '삭제일시

        Dim Etc1 As String
        Dim Etc2 As String
        Dim Etc3 As String
        Dim Etc4 As String
        Dim Etc5 As String

        ''' <summary>
        ''' Jumin is not a chunalist column. clReadFromDr looks it up from the chart number on every
        ''' read, and chunaListRecordSetting copies it from the visit record.
        ''' </summary>
        Dim Jumin As String
        ''' <summary>
        ''' Holds the tab-separated skCode split into an array. Index 0 is always an unused empty
        ''' slot and real codes start at 1, so UBound(skCodes) equals the number of codes.
        ''' </summary>
        Dim skCodes() As String
        ''' <summary>
        ''' Resets every field to an empty or zero value. skCodes becomes a one-element array, so
        ''' UBound(skCodes) returns 0 instead of failing on Nothing.
        ''' </summary>
        Public Sub Initialize()
            Auto = 0
            jrAuto = 0
            jyAuto = 0
            Saup = ""
            Weibgu = ""
            Chart = ""
            Yuhyung = ""
            Jinchal = ""
            Ymd = ""
            Seq = 0
            Status = ""
            Suname = ""
            Sex = ""
            birthDay = ""
            Jongbl = ""
            Gongsang = ""
            acceptNO = ""
            yoyangKiho = ""
            skCode = ""
            ysCode = ""
            yCode = ""
            ysMyung = ""
            Ilto = 0
            docName = ""
            docLicense = ""
            sDate = ""
            eDate = ""
            Dc = ""
            inUser = ""
            upUser = ""
            acUser = ""
            dcUser = ""
            inDate = ""
            Update = ""
            acDate = ""
            dcDate = ""
            Etc1 = ""
            Etc2 = ""
            Etc3 = ""
            Etc4 = ""
            Etc5 = ""

            Jumin = ""
            skCodes = Nothing
            ReDim Preserve skCodes(0)
        End Sub
    End Structure

    ''' <summary>
    ''' Returns the cl_auto key of the live row for a visit (jrAuto, jyAuto, chart, date), or 0 when
    ''' no such row exists. chunaListRecordSetting uses it to decide update versus insert, and
    ''' chunaListChecking uses it to recover the key after an insert.
    ''' </summary>
    Public Function clAutoSeek(jrAuto As Double, jyAuto As Double, Chart As String, Ymd As String) As Double
        Dim sqlstr As String
        Dim wRtn As System.Data.DataTable

        sqlstr = " SELECT cl_auto FROM chunalist "
        sqlstr = sqlstr & " WHERE cl_jrauto = " & jrAuto & " "
        sqlstr = sqlstr & " AND cl_jyauto = " & jyAuto & " "
        sqlstr = sqlstr & " AND cl_chart = '" & SqlText(Chart) & "' "
        sqlstr = sqlstr & " AND cl_ymd = '" & SqlText(Ymd) & "' "
        ' Soft-deleted rows (cl_dc = '1') are ignored. A re-entered line therefore finds only the
        ' current row, not the ones chunaDcUpdate retired.
        sqlstr = sqlstr & " AND cl_dc <> '1' "

        wRtn = pelnodexModCommon.modCommon.My_SELECT(pelnodexModCommon.modCommon.myCon, sqlstr, WSREC.DBDir)
        If wRtn.Rows.Count < 1 Then
            clAutoSeek = 0
        Else
            ' If several live rows match, only the first one returned is used.
            clAutoSeek = wRtn.Rows(0)("cl_auto")
        End If
        wRtn = Nothing
    End Function

    ''' <summary>
    ''' Loads a row by key into clR and returns True. On a miss it returns False and leaves clR
    ''' unchanged. There is no cl_dc filter, so a soft-deleted row is still loaded.
    ''' </summary>
    Public Function clReadFromAuto(ByRef clR As chunaListRecord, clAuto As Double) As Boolean
        Dim wRtn As System.Data.DataTable
        Dim sqlstr As String
        sqlstr = " SELECT * FROM chunalist "
        sqlstr = sqlstr & " WHERE cl_auto = " & clAuto & " "

        wRtn = pelnodexModCommon.modCommon.My_SELECT(pelnodexModCommon.modCommon.myCon, sqlstr, WSREC.DBDir)
        If wRtn.Rows.Count < 1 Then
            clReadFromAuto = False
        Else
            clR = clReadFromDr(wRtn.Rows(0))
            clReadFromAuto = True
        End If
        wRtn = Nothing
    End Function

    Public Function clReadFromChart(ByRef clR As chunaListRecord, jrAuto As Double, jyAuto As Double, Chart As String, Ymd As String) As Boolean
        Dim wRtn As System.Data.DataTable
        Dim sqlstr As String
        ' clR is cleared before the query, so on a miss the caller gets an empty record rather
        ' than stale data. clReadFromAuto does not do this.
        clR.Initialize()

        sqlstr = " SELECT * FROM chunalist "
        sqlstr = sqlstr & " WHERE cl_jrauto = " & jrAuto & " "
        sqlstr = sqlstr & " AND cl_jyauto = " & jyAuto & " "
        sqlstr = sqlstr & " AND cl_chart = '" & SqlText(Chart) & "' "
        sqlstr = sqlstr & " AND cl_ymd = '" & SqlText(Ymd) & "' "
        sqlstr = sqlstr & " AND cl_dc <> '1' "

        wRtn = pelnodexModCommon.modCommon.My_SELECT(pelnodexModCommon.modCommon.myCon, sqlstr, WSREC.DBDir)
        If wRtn.Rows.Count < 1 Then
            clReadFromChart = False
        Else
            clR = clReadFromDr(wRtn.Rows(0))
            clReadFromChart = True
        End If
        wRtn = Nothing
    End Function

    ''' <summary>
    ''' Maps a chunalist DataRow onto a record. String columns get &amp; "" before Trim, so a DBNull
    ''' becomes an empty string. The numeric columns (cl_auto, cl_jrauto, cl_jyauto, cl_seq,
    ''' cl_ilto) are assigned directly and need non-null values.
    ''' </summary>
    Public Function clReadFromDr(dR As DataRow) As chunaListRecord
        Dim rtnClR As chunaListRecord
        rtnClR.Initialize()

        rtnClR.Auto = dR("cl_auto")
        rtnClR.jrAuto = dR("cl_jrauto")
        rtnClR.jyAuto = dR("cl_jyauto")
        rtnClR.Saup = Trim(dR("cl_saup") & "")
        rtnClR.Weibgu = Trim(dR("cl_weibgu") & "")
        rtnClR.Chart = Trim(dR("cl_chart") & "")
        rtnClR.Yuhyung = Trim(dR("cl_yuhyung") & "")
        rtnClR.Jinchal = Trim(dR("cl_jinchal") & "")
        rtnClR.Ymd = Trim(dR("cl_ymd") & "")
        rtnClR.Seq = dR("cl_seq")
        rtnClR.Status = Trim(dR("cl_status") & "")
        rtnClR.Suname = Trim(dR("cl_suname") & "")
        rtnClR.Sex = Trim(dR("cl_sex") & "")
        rtnClR.birthDay = Trim(dR("cl_birthday") & "")
        rtnClR.Jongbl = Trim(dR("cl_jongbl") & "")
        rtnClR.Gongsang = Trim(dR("cl_gongsang") & "")
        rtnClR.acceptNO = Trim(dR("cl_acceptno") & "")
        rtnClR.yoyangKiho = Trim(dR("cl_yoyangkiho") & "")

        rtnClR.skCode = Trim(dR("cl_skcode") & "")
        rtnClR.ysCode = Trim(dR("cl_yscode") & "")
        rtnClR.yCode = Trim(dR("cl_ycode") & "")
        rtnClR.ysMyung = Trim(dR("cl_ysmyung") & "")
        rtnClR.Ilto = dR("cl_ilto")
        rtnClR.docName = Trim(dR("cl_docname") & "")
        rtnClR.docLicense = Trim(dR("cl_doclicense") & "")

        rtnClR.sDate = Trim(dR("cl_sdate") & "")
        rtnClR.eDate = Trim(dR("cl_edate") & "")

        rtnClR.Dc = Trim(dR("cl_dc") & "")
        rtnClR.inUser = Trim(dR("cl_inuser") & "")
        rtnClR.upUser = Trim(dR("cl_upuser") & "")
        rtnClR.acUser = Trim(dR("cl_acuser") & "")
        rtnClR.dcUser = Trim(dR("cl_dcuser") & "")
        rtnClR.inDate = Trim(dR("cl_indate") & "")
        rtnClR.Update = Trim(dR("cl_update") & "")
        rtnClR.acDate = Trim(dR("cl_acdate") & "")
        rtnClR.dcDate = Trim(dR("cl_dcdate") & "")

        rtnClR.Etc1 = Trim(dR("cl_etc1") & "")
        rtnClR.Etc2 = Trim(dR("cl_etc2") & "")
        rtnClR.Etc3 = Trim(dR("cl_etc3") & "")
        rtnClR.Etc4 = Trim(dR("cl_etc4") & "")
        rtnClR.Etc5 = Trim(dR("cl_etc5") & "")

        rtnClR.Jumin = pelnodexModCommon.modCommon.wjJuminSeek(rtnClR.Chart, "")
        ' The array form is derived from the stored tab-separated string, so the two always agree
        ' right after a read.
        rtnClR.skCodes = skCodeToArray(rtnClR.skCode)

        ' For type "07" rows that are not yet submitted, the stored acceptance number is replaced
        ' by a fresh acceptNOSeek lookup. Submitted rows keep the number they were sent with.
        If Trim(rtnClR.Yuhyung) = "07" And Trim(rtnClR.Status) <> "1" Then
            rtnClR.acceptNO = acceptNOSeek(rtnClR.Chart, rtnClR.Yuhyung, rtnClR.Ymd)
        End If

        clReadFromDr = rtnClR
    End Function

    ''' <summary>
    ''' Splits on tabs and keeps only non-blank parts, starting at index 1. Example: "M545" &amp;
    ''' vbTab &amp; "M542" &amp; vbTab gives {"", "M545", "M542"} with UBound 2. An empty input
    ''' gives {""} with UBound 0.
    ''' </summary>
    Private Function skCodeToArray(skCode As String) As String()
        Dim cArray() As String = Nothing
        ReDim Preserve cArray(0)

        Dim eArray() As String
        Dim Pcnt As Integer = 0

        eArray = Split(skCode, vbTab)
        For Cln = 0 To UBound(eArray)
            If Trim(eArray(Cln)) <> "" Then
                Pcnt = Pcnt + 1
                ReDim Preserve cArray(Pcnt)
                cArray(Pcnt) = eArray(Cln)
            End If
        Next Cln
        skCodeToArray = cArray
    End Function

    ''' <summary>
    ''' Asks the agency for the patient's chuna count and returns it. A failed response, an
    ''' exception or a non-numeric value all come back as 0, so a caller cannot tell "none" from
    ''' "lookup failed".
    ''' </summary>
    Public Function chunaPatientCountSeek(yoyangKiho As String, Jumin As String, Yuhyung As String, Gongsang As String, Ymd As String, Optional acceptNO As String = "") As Integer
        Dim nHira As HIRA.DynamicEntry.ResponseModel.DynamicResponse
        Dim hYuhyung As String = hiraYuhyungSeek(Yuhyung, Gongsang)
        Try
            Dim aReq = New HIRA.DynamicEntry.Model.DynamicRequest
            With aReq
                .Elements.Add("YKIHO", yoyangKiho)
                .Elements.Add("PAT_JNO", Jumin)
                .Elements.Add("INSUP_TP_CD", hYuhyung)

                ' Type "07" is keyed by the acceptance number. Every other type is keyed by the
                ' treatment year, taken from the first four characters of Ymd (for example "2024"
                ' from "20240523").
                If Trim(Yuhyung) = "07" Then
                    .Elements.Add("ACDT_RCV_NO", acceptNO)
                Else
                    .Elements.Add("DIAG_YR", Left(Ymd, 4))
                End If
            End With

            nHira = modHiraEFormCommon.AutoLoginAndRequestData(aReq, yoyangKiho, "selectPatChunaCnt")
            If Not nHira.Result Then
                chunaPatientCountSeek = 0
                Exit Function
            Else
                ' Val turns a missing or non-numeric chunaCnt into 0.
                chunaPatientCountSeek = Val(nHira.Datas.GetValueByKey("chunaCnt"))
            End If
            nHira = Nothing
        Catch ex As Exception
            MsgBox("오류가 발생하였습니다.!!" + vbCrLf + vbCrLf + "오류번호 : " & Err.Number & vbCrLf & "오류내용 : " & Err.Description & vbCrLf & "오류함수:chunaPatientCountSeek", MsgBoxStyle.Information, "가 람 시 스 템")
            chunaPatientCountSeek = 0
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the agency lists a record for exactly this treatment date that is not
    ''' marked DEL_YN = "Y". seekFailed is only ever set to True here, never reset, so the caller
    ''' must start it at False to tell "not found" from "lookup failed".
    ''' </summary>
    Public Function chunaPatientDateSeek(yoyangKiho As String, Jumin As String, Yuhyung As String, Gongsang As String, Ymd As String, Optional acceptNO As String = "", Optional ByRef seekFailed As Boolean = False) As Boolean
        Dim nHira As HIRA.DynamicEntry.ResponseModel.DynamicResponse
        Dim wIndex As Integer = 0
        Dim hYuhyung As String = hiraYuhyungSeek(Yuhyung, Gongsang)
        Try
            Dim aReq = New HIRA.DynamicEntry.Model.DynamicRequest
            With aReq
                .Elements.Add("YKIHO", yoyangKiho)
                .Elements.Add("PAT_JNO", Jumin)
                .Elements.Add("DIAG_YR", Left(Ymd, 4))
                .Elements.Add("SEARCH_GUBUN", "2")
                .Elements.Add("INSUP_TP_CD", hYuhyung)
                If Trim(Yuhyung) = "07" Then
                    .Elements.Add("ACDT_RCV_NO", acceptNO)
                End If
                ' From and to are both Ymd, so the query covers a single day.
                .Elements.Add("DIAG_DD_FROM", Ymd)
                .Elements.Add("DIAG_DD_TO", Ymd)
                .Elements.Add("CURRENT_PAGE", "1")
                ' Only the first page of up to 300 records is read. Matches beyond that page are
                ' not seen.
                .Elements.Add("RECORD_COUNT_PER_PAGE", "300")
            End With
            nHira = modHiraEFormCommon.AutoLoginAndRequestData(aReq, yoyangKiho, "selectYadmChunaList")
            If nHira.Result Then
                Dim wDay As String
                Dim wRtnYN As Boolean = False
                For wIndex = 0 To nHira.ListDatas.Rows.Count - 1
                    wDay = nHira.GetDataResultByColName(wIndex, "DIAG_DD")
                    If UCase(nHira.GetDataResultByColName(wIndex, "DEL_YN")) <> "Y" Then
                        ' Dates are compared as trimmed strings, so both sides must use the same
                        ' format (for example "20240523").
                        If Trim(wDay) = Trim(Ymd) Then
                            wRtnYN = True
                            Exit For
                        End If
                    End If
                Next
                chunaPatientDateSeek = wRtnYN
            Else
                ' A failed response and an exception are both reported through seekFailed and
                ' return False. chunaCancelRequest relies on this to tell "not found" from
                ' "unknown".
                seekFailed = True
                chunaPatientDateSeek = False
            End If
            nHira = Nothing
        Catch ex As Exception
            MsgBox("오류가 발생하였습니다.!!" + vbCrLf + vbCrLf + "오류번호 : " & Err.Number & vbCrLf & "오류내용 : " & Err.Description & vbCrLf & "오류함수:chunaPatientDateSeek", MsgBoxStyle.Information, "가 람 시 스 템")
            seekFailed = True
            chunaPatientDateSeek = False
        End Try
    End Function

    ''' <summary>
    ''' Finds the visit's chuna order line in that month's jy table and returns its auto key,
    ''' yscode, name and ilto, or Nothing. Nothing comes back when the table does not exist in the
    ''' saup's database or no line qualifies. Only the first qualifying row is used.
    ''' </summary>
    Private Function GetChunaData(jr As jrRecord) As JyModel
        ' The table name is built from the year and month of the visit date: Ymd "20240523"
        ' selects table jy202405.
        Dim jyTable = $"jy{Left(jr.Ymd, 6)}"
        Dim jrDBName = GetJinDBNameBySaup(jr.Saup)

        If TableManagement.Instance.Exists(jrDBName, jyTable) = False Then
            Return Nothing
        End If

        Dim result As JyModel = Nothing

        '  jy_yscode <> '' ===> 추나는 요양기관코드 필수조건 
        Dim sqlString As String = $"
SELECT jy_auto, jy_yscode, jy_myung, jy_ilto FROM {jyTable}
WHERE jy_saup = '{SqlText(jr.Saup)}'
AND jy_chart = '{SqlText(jr.Chart)}'
AND jy_ymd = '{SqlText(jr.Ymd)}'
AND jy_yuhyung = '{SqlText(jr.Yuhyung)}'
AND jy_weibgu = '{SqlText(jr.Weibgu)}' 
AND jy_dc <> '1' 
AND jy_hcode = '04'
AND jy_mcode IN ('53', '54')
AND jy_gu IN ('', '0')
AND jy_yscode <> '' "
        ' When UseJinchal is set for the saup, the line must also belong to the visit's doctor.
        If UseJinchal(jr.Saup) Then
            sqlString = sqlString & $"
AND jy_jinchal = '{SqlText(jr.Jinchal)}'"
        End If

        Using reader = MyReader(myCon, sqlString, jrDBName)
            ' Only the first row read is used. Further qualifying lines for the same visit are
            ' ignored.
            If reader.Read Then
                result = New JyModel(reader)
            End If
        End Using

        Return result
    End Function

    '한방추나
    Private Function chunaCodeSeek(ByRef ojyR() As jyRecord,
                                  ByRef jyAuto As Double,
                                  ByRef ysCode As String,
                                  ByRef yCode As String,
                                  ByRef ysMyung As String,
                                  ByRef Ilto As Double) As Boolean
        Dim wReturn As Boolean = False
        Dim QtyIndex As Long = 0

        ' Scans from index 1 and takes the first line with hCode "04", Chongto of at least 1, Gu
        ' below "1" and mCode "53" or "54". The ByRef outputs are set only on a match. The Gu test
        ' compares strings, so both "" and "0" pass.
        For QtyIndex = 1 To UBound(ojyR)
            With ojyR(QtyIndex)
                If Trim(ojyR(QtyIndex).hCode) = "04" Then
                    If ojyR(QtyIndex).Chongto >= 1 Then
                        If Trim(ojyR(QtyIndex).Gu) < "1" Then
                            Select Case Trim(ojyR(QtyIndex).mCode)
                                Case "53", "54"
                                    wReturn = True
                                    ysCode = .ysCode
                                    yCode = .yCode
                                    jyAuto = .Auto
                                    ysMyung = .Myung
                                    Ilto = .Ilto
                                    Exit For
                            End Select
                        End If
                    End If
                End If
            End With
        Next

        chunaCodeSeek = wReturn
    End Function

    ''' <summary>
    ''' Joins the non-blank disease codes from index 1 with tabs, strips dots and uppercases the
    ''' result. Example: "m54.5" and "M54.2" give "M545" &amp; vbTab &amp; "M542". No codes give "".
    ''' </summary>
    Private Function skTypeToString(ojsR() As jsRecord) As String
        Dim wSick As String = ""
        Dim QtyIndex As Integer = 0

        For QtyIndex = 1 To UBound(ojsR)
            If Trim(ojsR(QtyIndex).skCode) <> "" Then
                '2024.05.23 - 질병코드에서 .(콤마) 제거
                If Trim(wSick) = "" Then
                    wSick = Replace(ojsR(QtyIndex).skCode, ".", "")
                Else
                    wSick = wSick & vbTab & Replace(ojsR(QtyIndex).skCode, ".", "")
                End If
            End If
        Next

        skTypeToString = UCase(wSick)
    End Function

    ''' <summary>
    ''' True when any live row exists for the visit's jrAuto, chart and date, whatever its jyAuto or
    ''' status.
    ''' </summary>
    Private Function chunaChartExist(jrAuto As Double, Chart As String, Ymd As String) As Boolean
        Dim wRtn As System.Data.DataTable
        Dim sqlstr As String

        sqlstr = " SELECT * FROM chunalist "
        sqlstr = sqlstr & " WHERE cl_jrauto = " & jrAuto & " "
        sqlstr = sqlstr & " AND cl_chart = '" & SqlText(Chart) & "' "
        sqlstr = sqlstr & " AND cl_ymd = '" & SqlText(Ymd) & "' "
        sqlstr = sqlstr & " AND cl_dc <> '1' "

        wRtn = pelnodexModCommon.modCommon.My_SELECT(pelnodexModCommon.modCommon.myCon, sqlstr, WSREC.DBDir)
        If wRtn.Rows.Count < 1 Then
            chunaChartExist = False
        Else
            chunaChartExist = True
        End If
    End Function

    ''' <summary>
    ''' Soft-deletes the visit's live rows by setting cl_dc = '1' and stamping the deleting user and
    ''' time. Rows with cl_status '1' are left untouched, so submitted entries survive even when the
    ''' order line is gone.
    ''' </summary>
    Private Sub chunaDcUpdate(jrAuto As Double, Chart As String, Ymd As String)
        Dim sqlstr As String

        sqlstr = " UPDATE chunalist SET "
        sqlstr = sqlstr & " cl_dc = '1', "
        sqlstr = sqlstr & " cl_dcuser = '" & SqlText(usrR.ID) & "', "
        sqlstr = sqlstr & " cl_dcdate = DATE_FORMAT(now(),'%Y%m%d%H%i%s') "

        sqlstr = sqlstr & " WHERE cl_jrauto = " & jrAuto & " "
        sqlstr = sqlstr & " AND cl_chart = '" & SqlText(Chart) & "' "
        sqlstr = sqlstr & " AND cl_ymd = '" & SqlText(Ymd) & "' "
        sqlstr = sqlstr & " AND cl_status <> '1' "
        sqlstr = sqlstr & " AND cl_dc <> '1' "

        pelnodexModCommon.modCommon.My_EXECUTE(pelnodexModCommon.modCommon.myCon, sqlstr, WSREC.DBDir)
    End Sub

    ''' <summary>
    ''' Builds the record chunaListChecking will store and returns False when the visit has no chuna
    ''' line. An existing row for the same visit and jy line is reloaded, keeping Auto &gt; 0 so it
    ''' is updated. Otherwise a new record with Auto = 0 is built from the visit and the jy line.
    ''' </summary>
    Private Function chunaListRecordSetting(ByRef clR As chunaListRecord, ojrR As jrRecord, ojyR() As jyRecord, ojsR() As jsRecord, acceptNO As String) As Boolean
        Dim jyModel = GetChunaData(ojrR)
        If jyModel Is Nothing Then
            ' No qualifying line any more means any unsubmitted row for this visit is retired
            ' before returning False.
            If chunaChartExist(ojrR.Auto, ojrR.Chart, ojrR.Ymd) Then
                chunaDcUpdate(ojrR.Auto, ojrR.Chart, ojrR.Ymd)
            End If
            chunaListRecordSetting = False
            Exit Function
        End If

        clR.jyAuto = jyModel.Auto

        '한방추나코드 세팅
        Dim yCode As String = JkData.GetYCode(jyModel.Yscode, ojrR.Ymd, True)

        ' The existing row must match on jyAuto as well. A changed order line therefore falls
        ' through to the soft-delete and insert path below.
        Dim clAuto As Double = clAutoSeek(ojrR.Auto, clR.jyAuto, ojrR.Chart, ojrR.Ymd)
        If clAuto > 0 Then
            ' The reloaded row keeps its own visit and status fields. Only the diagnosis, order
            ' code and acceptance fields are refreshed, and the acceptance number from
            ' clReadFromDr is overwritten by the caller's value.
            If clReadFromAuto(clR, clAuto) Then
                clR.skCode = skTypeToString(ojsR)
                clR.ysCode = jyModel.Yscode
                clR.yCode = yCode
                clR.ysMyung = jyModel.Myung
                clR.Ilto = jyModel.Ilto
                clR.acceptNO = acceptNO
                chunaListRecordSetting = True
                Exit Function
            End If
        End If

        ' A re-entered chuna line has a new jyAuto: the visit's unsubmitted row of the old line is
        ' soft-deleted before the new row is inserted.
        chunaDcUpdate(ojrR.Auto, ojrR.Chart, ojrR.Ymd)

        ' Auto 0 makes chunaListChecking insert instead of update. Seq 1, Status "0" and Dc "0"
        ' start the row as a live, unsubmitted entry.
        clR.Auto = 0
        clR.jrAuto = ojrR.Auto
        clR.Saup = ojrR.Saup
        clR.Weibgu = ojrR.Weibgu
        clR.Chart = ojrR.Chart
        clR.Yuhyung = ojrR.Yuhyung
        clR.Jinchal = ojrR.Jinchal
        clR.Ymd = ojrR.Ymd
        clR.Seq = 1
        clR.Status = "0"
        clR.Suname = ojrR.Suname
        clR.Sex = ojrR.Sex
        clR.birthDay = ojrR.birthDay
        clR.Jongbl = ojrR.Jongbl
        clR.Gongsang = ojrR.Gongsang

        clR.acceptNO = acceptNO
        clR.yoyangKiho = WKSREC(clR.Saup).Yoyangno

        clR.skCode = skTypeToString(ojsR)
        clR.ysCode = jyModel.Yscode
        clR.yCode = yCode
        clR.ysMyung = jyModel.Myung
        clR.Ilto = jyModel.Ilto

        clR.Dc = "0"

        clR.docName = doctorNameSeek(clR.Jinchal, clR.Ymd, clR.docLicense)

        clR.Jumin = ojrR.Jumin
        clR.inUser = usrR.ID

        chunaListRecordSetting = True
    End Function

    ''' <summary>
    ''' Writes every column of clR in one REPLACE. cl_auto is taken from clR.Auto, which is 0 on the
    ''' insert path, and chunaListChecking reads the real key back afterwards.
    ''' </summary>
    Private Sub clTableInsert(clR As chunaListRecord)
        Dim sqlstr As String = " REPLACE INTO chunalist "
        sqlstr = sqlstr & " ( cl_auto, cl_jrauto, cl_jyauto, cl_saup, cl_weibgu, cl_chart, cl_yuhyung, cl_jinchal, cl_ymd, cl_seq, cl_status, cl_suname, cl_sex, cl_birthday, cl_jongbl, cl_gongsang, cl_acceptno, "
        sqlstr = sqlstr & " cl_yoyangkiho, cl_skcode, cl_yscode, cl_ycode, cl_ysmyung, cl_ilto, cl_docname, cl_doclicense, cl_sdate, cl_edate, cl_dc, cl_inuser, cl_upuser, cl_acuser, cl_dcuser, cl_indate, cl_update, "
        sqlstr = sqlstr & " cl_acdate, cl_dcdate, cl_etc1, cl_etc2, cl_etc3, cl_etc4, cl_etc5 ) "
        sqlstr = sqlstr & " VALUES ( "
        sqlstr = sqlstr & " " & clR.Auto & ", " & clR.jrAuto & ", " & clR.jyAuto & ", '" & SqlText(clR.Saup) & "', '" & SqlText(clR.Weibgu) & "', '" & SqlText(clR.Chart) & "', '" & SqlText(clR.Yuhyung) & "', '" & SqlText(clR.Jinchal) & "', '" & SqlText(clR.Ymd) & "', " & clR.Seq & ", "
        sqlstr = sqlstr & " '" & SqlText(clR.Status) & "', '" & SqlText(clR.Suname) & "', '" & SqlText(clR.Sex) & "', '" & SqlText(clR.birthDay) & "', '" & SqlText(clR.Jongbl) & "', '" & SqlText(clR.Gongsang) & "', '" & SqlText(clR.acceptNO) & "', '" & SqlText(clR.yoyangKiho) & "', '" & SqlText(clR.skCode) & "', "
        sqlstr = sqlstr & " '" & SqlText(clR.ysCode) & "', '" & SqlText(clR.yCode) & "', '" & SqlText(clR.ysMyung) & "', " & clR.Ilto & ", '" & SqlText(clR.docName) & "', '" & SqlText(clR.docLicense) & "', '" & SqlText(clR.sDate) & "', '" & SqlText(clR.eDate) & "', '" & SqlText(clR.Dc) & "', '" & SqlText(clR.inUser) & "', "
        ' cl_indate is stamped with the server time. cl_update, cl_acdate, cl_dcdate and cl_etc1
        ' to cl_etc5 are always written as empty strings, whatever clR holds.
        sqlstr = sqlstr & " '" & SqlText(clR.upUser) & "', '" & SqlText(clR.acUser) & "', '" & SqlText(clR.dcUser) & "', DATE_FORMAT(now(),'%Y%m%d%H%i%s'), '', '', '', '', '', '', '', '' ) "

        pelnodexModCommon.modCommon.My_EXECUTE(pelnodexModCommon.modCommon.myCon, sqlstr, WSREC.DBDir)
    End Sub

    ''' <summary>
    ''' Entry point for one visit: builds the record, then updates the existing row or inserts a new
    ''' one. clAuto returns the row key only while the row is unsubmitted and 0 once it is
    ''' submitted, so a caller can use a non-zero clAuto to offer submission.
    ''' </summary>
    Public Function chunaListChecking(ojrR As jrRecord, ojyR() As jyRecord, ojsR() As jsRecord, acceptNO As String, Optional ByRef clAuto As Double = 0) As Boolean
        Dim sqlstr As String
        Dim clR As chunaListRecord = Nothing

        If chunaListRecordSetting(clR, ojrR, ojyR, ojsR, acceptNO) = False Then
            chunaListChecking = False
            Exit Function
        End If
        ' The update path leaves cl_jrauto, cl_jyauto, cl_chart, cl_ymd, cl_status and cl_dc
        ' alone. These are the fields the row was matched on, plus its submission and delete
        ' state.
        If clR.Auto > 0 Then
            sqlstr = " UPDATE chunalist SET "
            sqlstr = sqlstr & " cl_saup = '" & SqlText(clR.Saup) & "', "
            sqlstr = sqlstr & " cl_weibgu = '" & SqlText(clR.Weibgu) & "', "
            sqlstr = sqlstr & " cl_yuhyung = '" & SqlText(clR.Yuhyung) & "', "
            sqlstr = sqlstr & " cl_jinchal = '" & SqlText(clR.Jinchal) & "', "

            sqlstr = sqlstr & " cl_suname = '" & SqlText(clR.Suname) & "', "
            sqlstr = sqlstr & " cl_sex = '" & SqlText(clR.Sex) & "', "
            sqlstr = sqlstr & " cl_birthday = '" & SqlText(clR.birthDay) & "', "
            sqlstr = sqlstr & " cl_jongbl = '" & SqlText(clR.Jongbl) & "', "
            sqlstr = sqlstr & " cl_gongsang = '" & SqlText(clR.Gongsang) & "', "

            sqlstr = sqlstr & " cl_acceptno = '" & SqlText(clR.acceptNO) & "', "
            sqlstr = sqlstr & " cl_yoyangkiho = '" & SqlText(clR.yoyangKiho) & "', "
            sqlstr = sqlstr & " cl_skcode = '" & SqlText(clR.skCode) & "', "
            sqlstr = sqlstr & " cl_yscode = '" & SqlText(clR.ysCode) & "', "
            sqlstr = sqlstr & " cl_ycode = '" & SqlText(clR.yCode) & "', "

            sqlstr = sqlstr & " cl_ysmyung = '" & SqlText(clR.ysMyung) & "', "
            sqlstr = sqlstr & " cl_ilto = '" & clR.Ilto & "', "
            sqlstr = sqlstr & " cl_docname = '" & SqlText(clR.docName) & "', "
            sqlstr = sqlstr & " cl_doclicense = '" & SqlText(clR.docLicense) & "', "

            sqlstr = sqlstr & " cl_upuser = '" & SqlText(usrR.ID) & "', "
            sqlstr = sqlstr & " cl_update = DATE_FORMAT(now(),'%Y%m%d%H%i%s') "

            sqlstr = sqlstr & " WHERE cl_auto = " & clR.Auto & " "

            pelnodexModCommon.modCommon.My_EXECUTE(pelnodexModCommon.modCommon.myCon, sqlstr, WSREC.DBDir)
        Else
            Call clTableInsert(clR)
            ' The new key is found again by the same four fields clAutoSeek matched on. This works
            ' because the soft-delete before the insert left only this row live for the visit.
            clR.Auto = clAutoSeek(clR.jrAuto, clR.jyAuto, clR.Chart, clR.Ymd)
        End If

        clAuto = 0
        If Trim(clR.Status) <> "1" Then
            clAuto = clR.Auto
        End If

        chunaListChecking = True
    End Function

    ''' <summary>
    ''' Loads the row by key and submits it. A missing key returns False without any remote call.
    ''' </summary>
    Public Function chunaSubmitFromAuto(clAuto As Double) As Boolean
        Dim clR As chunaListRecord = Nothing

        If clReadFromAuto(clR, clAuto) = False Then
            chunaSubmitFromAuto = False
        Else
            chunaSubmitFromAuto = chunaSubmitExecute(clR)
        End If
    End Function

    ''' <summary>
    ''' The remote create request runs first. The local row is marked submitted only after it
    ''' succeeds, so a failed request leaves cl_status as it was.
    ''' </summary>
    Public Function chunaSubmitExecute(clR As chunaListRecord) As Boolean
        Dim wStatus As Boolean = chunaSubmitRequest(clR)

        If Not wStatus Then
            chunaSubmitExecute = False
            Exit Function
        End If

        Dim sqlstr As String
        sqlstr = " UPDATE chunalist SET "

        ' For type "07" the period and acceptance number held in clR at submit time are saved with
        ' the status change.
        If Trim(clR.Yuhyung) = "07" Then
            sqlstr = sqlstr & " cl_sdate = '" & SqlText(clR.sDate) & "', "
            sqlstr = sqlstr & " cl_edate = '" & SqlText(clR.eDate) & "', "
            sqlstr = sqlstr & " cl_acceptno = '" & SqlText(clR.acceptNO) & "', "
        End If

        sqlstr = sqlstr & " cl_status = '1', "
        sqlstr = sqlstr & " cl_acuser = '" & SqlText(usrR.ID) & "', "
        sqlstr = sqlstr & " cl_acdate = DATE_FORMAT(now(),'%Y%m%d%H%i%s') "

        sqlstr = sqlstr & " WHERE cl_auto = " & clR.Auto & " "

        pelnodexModCommon.modCommon.My_EXECUTE(pelnodexModCommon.modCommon.myCon, sqlstr, WSREC.DBDir)

        chunaSubmitExecute = wStatus
    End Function

    ''' <summary>
    ''' Builds the create request from a loaded record and returns whether the agency accepted it.
    ''' Rejections and exceptions both show a message box and return False. clR.Jumin,
    ''' clR.docLicense and clR.yCode must be filled, which clReadFromDr and chunaListRecordSetting
    ''' do.
    ''' </summary>
    Public Function chunaSubmitRequest(clR As chunaListRecord) As Boolean
        Dim nHira As HIRA.DynamicEntry.ResponseModel.DynamicResponse
        Dim wIndex As Integer

        Try
            Dim aReq = New HIRA.DynamicEntry.Model.DynamicRequest
            With aReq
                .Elements.Add("SUPL_DATA_FOM_CD", "GPC001")
                .Elements.Add("FOM_VER", "001")
                .Elements.Add("YKIHO", clR.yoyangKiho)
                .Elements.Add("PAT_NM", clR.Suname)
                .Elements.Add("PAT_JNO", clR.Jumin)
                .Elements.Add("DIAG_DD", clR.Ymd)
                .Elements.Add("INSUP_TP_CD", hiraYuhyungSeek(clR.Yuhyung, clR.Gongsang))
                ' Only type "05" sends MAIDCL_CD, derived from Jongbl, saup, Weibgu and Yuhyung.
                If Trim(clR.Yuhyung) = "05" Then
                    .Elements.Add("MAIDCL_CD", hiraJongblSeek(clR.Jongbl, clR.Saup, clR.Weibgu, clR.Yuhyung))
                End If
                ' Type "07" sends the acceptance number below instead of OINJ_TP_CD.
                If Trim(clR.Yuhyung) <> "07" Then
                    .Elements.Add("OINJ_TP_CD", hiraGongsangSeek(clR.Gongsang, clR.Yuhyung))
                End If

                If Trim(clR.Yuhyung) = "07" Then
                    .Elements.Add("ACDT_RCV_NO", clR.acceptNO)
                End If

                .Elements.Add("DR_LCS_NO", clR.docLicense)

                ' The disease table is added only when there is at least one code (UBound above 0,
                ' index 0 being the unused slot).
                If UBound(clR.skCodes) > 0 Then
                    .Tables.AddColumn("TBL_SICK_SYM", "SICK_SYM")
                    For wIndex = 1 To UBound(clR.skCodes)
                        .Tables.AddRow("TBL_SICK_SYM")
                        ' Array entries start at index 1 and table rows at 0, hence wIndex - 1:
                        ' code 1 goes to row 0.
                        .Tables("TBL_SICK_SYM").Rows(wIndex - 1)(0).Value = clR.skCodes(wIndex)
                    Next
                End If
                ' Exactly one fee code row is sent, holding the yCode chosen by JkData.GetYCode.
                .Tables.AddColumn("TBL_MDFEE_CD", "MDFEE_CD")
                .Tables.AddRow("TBL_MDFEE_CD")
                .Tables("TBL_MDFEE_CD").Rows(0)(0).Value = clR.yCode
            End With

            nHira = modHiraEFormCommon.AutoLoginAndRequestData(aReq, clR.yoyangKiho, "createChunaData")
            If nHira.Result Then
                chunaSubmitRequest = True
            Else
                MsgBox("한방 추나요법 제출 실패 " + vbCrLf + vbCrLf + "오류내용 : " & nHira.ErrorCode & " ==> " & nHira.ErrorMessage & vbCrLf & "오류함수:chunaSubmitRequest", MsgBoxStyle.Information, "가 람 시 스 템")
                chunaSubmitRequest = False
            End If
            nHira = Nothing
            aReq = Nothing

        Catch ex As Exception
            MsgBox("오류가 발생하였습니다.!!" + vbCrLf + vbCrLf + "오류번호 : " & Err.Number & vbCrLf & "오류내용 : " & Err.Description & vbCrLf & "오류함수:chunaSubmitRequest", MsgBoxStyle.Information, "가 람 시 스 템")
            chunaSubmitRequest = False
        End Try
    End Function

    ''' <summary>
    ''' Loads the row by key and withdraws it. A missing key returns False without any remote call.
    ''' </summary>
    Public Function chunaCancelFromAuto(clAuto As Double) As Boolean
        Dim clR As chunaListRecord = Nothing

        If clReadFromAuto(clR, clAuto) = False Then
            chunaCancelFromAuto = False
        Else
            chunaCancelFromAuto = chunaCancelExecute(clR)
        End If
    End Function

    ''' <summary>
    ''' The local row returns to status '0' only after chunaCancelRequest reports success. That
    ''' includes the cases where the agency had no live record or the user chose to apply the cancel
    ''' anyway.
    ''' </summary>
    Public Function chunaCancelExecute(clR As chunaListRecord) As Boolean
        Dim wStatus As Boolean = chunaCancelRequest(clR)
        If Not wStatus Then
            chunaCancelExecute = False
            Exit Function
        End If

        Dim sqlstr As String
        sqlstr = " UPDATE chunalist SET "
        sqlstr = sqlstr & " cl_status = '0', "
        ' Cancellation reuses cl_acuser and cl_acdate, so after a cancel they hold the cancelling
        ' user and time, not the submitter.
        sqlstr = sqlstr & " cl_acuser = '" & SqlText(usrR.ID) & "', "
        sqlstr = sqlstr & " cl_acdate = DATE_FORMAT(now(),'%Y%m%d%H%i%s') "

        sqlstr = sqlstr & " WHERE cl_auto = " & clR.Auto & " "

        pelnodexModCommon.modCommon.My_EXECUTE(pelnodexModCommon.modCommon.myCon, sqlstr, WSREC.DBDir)

        chunaCancelExecute = wStatus
    End Function

    ''' <summary>
    ''' If the agency shows no live record for this patient and date, the entry counts as already
    ''' withdrawn and True is returned. The local row is then reset anyway. A failed lookup goes on to
    ''' the delete request.
    ''' </summary>
    Public Function chunaCancelRequest(clR As chunaListRecord) As Boolean
        ' The delete request is skipped only when the lookup worked and found nothing. A lookup
        ' failure still goes on to the delete.
        Dim seekFailed As Boolean = False
        If chunaPatientDateSeek(clR.yoyangKiho, clR.Jumin, clR.Yuhyung, clR.Gongsang, clR.Ymd, clR.acceptNO, seekFailed) = False AndAlso Not seekFailed Then
            chunaCancelRequest = True
            Exit Function
        End If

        Dim nHira As HIRA.DynamicEntry.ResponseModel.DynamicResponse
        Try
            Dim aReq = New HIRA.DynamicEntry.Model.DynamicRequest
            With aReq
                .Elements.Add("YKIHO", clR.yoyangKiho)
                .Elements.Add("PAT_JNO", clR.Jumin)
                .Elements.Add("DIAG_DD", clR.Ymd)
                .Elements.Add("INSUP_TP_CD", hiraYuhyungSeek(clR.Yuhyung, clR.Gongsang))
                If Trim(clR.Yuhyung) = "07" Then
                    .Elements.Add("ACDT_RCV_NO", clR.acceptNO)
                End If
            End With

            nHira = modHiraEFormCommon.AutoLoginAndRequestData(aReq, clR.yoyangKiho, "deleteChunaData")
            If nHira.Result Then
                chunaCancelRequest = True
            Else
                ' When the agency refuses the delete, the user decides: answering Yes returns True
                ' and the local row is still reset to unsubmitted.
                chunaCancelRequest = MsgBox("한방 추나요법 제출내역 삭제실패" + vbCrLf + vbCrLf + "오류내용 : " & nHira.ErrorCode & " ==> " & nHira.ErrorMessage & vbCrLf & "오류함수:chunaCancelRequest" + vbCrLf + vbCrLf + "해당건을 취소로 적용하시겠습니까?", MsgBoxStyle.YesNo, "가 람 시 스 템") = MsgBoxResult.Yes
            End If
            nHira = Nothing
        Catch ex As Exception
            MsgBox("오류가 발생하였습니다.!!" + vbCrLf + vbCrLf + "오류번호 : " & Err.Number & vbCrLf & "오류내용 : " & Err.Description & vbCrLf & "오류함수:chunaCancelRequest", MsgBoxStyle.Information, "가 람 시 스 템")
            chunaCancelRequest = False
        End Try
    End Function

    ''' <summary>
    ''' Counts the distinct visit days of one doctor in the month's jr table. Ymd only picks the
    ''' table (for example "20240523" selects jr202405), so every day of that month counts. The
    ''' query runs against WSREC.MisDir &amp; Saup.
    ''' </summary>
    Public Function doctorIlsuSeek(Saup As String, Jinchal As String, Ymd As String) As Long
        Dim wRtn As System.Data.DataTable
        Dim sqlstr As String, wJrTable As String
        Dim wJuminFolder As String = WSREC.MisDir & Saup
        wJrTable = "jr" & Left(Ymd, 6)

        On Error GoTo Dbg1
        '진찰일자 (수진일수) ==> 한개의원 기준 (수진자 숫자만 표시 - 진찰자 개념)
        sqlstr = " SELECT COUNT(DISTINCT jr_ymd) AS doccount FROM " & wJrTable & " "
        sqlstr = sqlstr & " WHERE jr_saup = '" & SqlText(Saup) & "' "
        sqlstr = sqlstr & " AND jr_jinchal = '" & SqlText(Jinchal) & "' "
        sqlstr = sqlstr & " AND jr_dc <> '1' "
        ' Any error, including a missing month table, jumps to Dbg1 and yields 0.
        wRtn = pelnodexModCommon.modCommon.My_SELECT(pelnodexModCommon.modCommon.myCon, sqlstr, wJuminFolder)
        If wRtn.Rows.Count < 1 Then
            doctorIlsuSeek = 0
        Else
            If IsDBNull(wRtn.Rows(0)("doccount")) Then
                doctorIlsuSeek = 0
            Else
                doctorIlsuSeek = wRtn.Rows(0)("doccount")
            End If
        End If
        wRtn = Nothing
        On Error GoTo 0
        Exit Function
Dbg1:
        On Error GoTo 0
        doctorIlsuSeek = 0
    End Function

    ''' <summary>
    ''' Counts submitted, live chunalist rows for one saup and doctor in the visit's month. Type
    ''' "07" is counted on its own and all other types together.
    ''' </summary>
    Public Function chunaCountSeek(Saup As String, Jinchal As String, Ymd As String, Yuhyung As String) As Integer
        Dim wRtn As System.Data.DataTable
        Dim sqlstr As String

        sqlstr = " SELECT COUNT(*) AS count FROM chunalist "
        sqlstr = sqlstr & " WHERE cl_saup = '" & SqlText(Saup) & "' "
        Select Case Trim(Yuhyung)
            Case "07"
                sqlstr = sqlstr & " AND cl_yuhyung = '07' "
            Case Else
                sqlstr = sqlstr & " AND cl_yuhyung <> '07' "
        End Select
        sqlstr = sqlstr & " AND cl_jinchal = '" & SqlText(Jinchal) & "' "
        ' Matches by month prefix: Ymd "20240523" becomes LIKE '202405%'.
        sqlstr = sqlstr & " AND cl_ymd LIKE '" & SqlText(Left(Ymd, 6)) & "%' "
        sqlstr = sqlstr & " AND cl_status = '1' "
        sqlstr = sqlstr & " AND cl_dc <> '1' "

        wRtn = pelnodexModCommon.modCommon.My_SELECT(pelnodexModCommon.modCommon.myCon, sqlstr, WSREC.DBDir)
        If wRtn.Rows.Count < 1 Then
            chunaCountSeek = 0
        Else
            If IsDBNull(wRtn.Rows(0)("Count")) Then
                chunaCountSeek = 0
            Else
                chunaCountSeek = wRtn.Rows(0)("Count")
            End If
        End If
        wRtn = Nothing
    End Function

    ''' <summary>
    ''' Opens the submit or cancel dialog for one row and returns the form's onSubmit flag. The
    ''' dialog is shown only when firstSetting accepts the key; otherwise onSubmit stays False and
    ''' False is returned.
    ''' </summary>
    Public Function chunaSubmitShow(clAuto As Double, Optional submitType As String = "0") As Boolean
        Dim nForm = New frmHEFChunaRequest

        '0.요청 1.취소
        nForm.submitType = submitType
        nForm.onSubmit = False
        If nForm.firstSetting(clAuto) Then
            nForm.ShowDialog()
        End If
        chunaSubmitShow = nForm.onSubmit

        nForm.Dispose()
        nForm = Nothing
    End Function

    Public Function chunaGetServerType() As Boolean
        Try
            ' Uses requestSimpleData without a yoyangKiho, unlike the other requests, which go
            ' through AutoLoginAndRequestData.
            Dim nHira = New HIRA.DynamicEntry.Model.DynamicRequest().requestSimpleData("getServerType")
            If nHira.Result Then
                chunaGetServerType = True
            Else
                MsgBox("한방 추나요법 접속정보조회 실패 " + vbCrLf + vbCrLf + "오류내용 : " & nHira.ErrorCode & " ==> " & nHira.ErrorMessage, MsgBoxStyle.Information, "가 람 시 스 템")
                chunaGetServerType = False
            End If
            nHira = Nothing
        Catch ex As Exception
            MsgBox("오류가 발생하였습니다.!!" + vbCrLf + vbCrLf + "오류번호 : " & Err.Number & vbCrLf & "오류내용 : " & Err.Description & vbCrLf & "오류함수:chunaGetServerType", MsgBoxStyle.Information, "가 람 시 스 템")
            chunaGetServerType = False
        End Try
    End Function

    ''' <summary>
    ''' Sends the patient history query for one treatment date and returns only whether the agency
    ''' answered successfully. The returned data is not read here.
    ''' </summary>
    Public Function chunaPatientHistory(yoyangKiho As String, Jumin As String, Yuhyung As String, Gongsang As String, Ymd As String, acceptNO As String) As Boolean
        '07 - 산재
        Dim hYuhyung As String = hiraYuhyungSeek(Yuhyung, Gongsang)
        Try
            Dim aReq = New HIRA.DynamicEntry.Model.DynamicRequest
            Dim nHira As HIRA.DynamicEntry.ResponseModel.DynamicResponse
            With aReq
                .Elements.Add("YKIHO", yoyangKiho)
                .Elements.Add("PAT_JNO", Jumin)
                .Elements.Add("DIAG_DD", Ymd)
                .Elements.Add("INSUP_TP_CD", hYuhyung)
                If Trim(Yuhyung) = "07" Then
                    .Elements.Add("ACDT_RCV_NO", acceptNO)
                End If
            End With

            nHira = modHiraEFormCommon.AutoLoginAndRequestData(aReq, yoyangKiho, "selectDiagDdPatChunaHist")
            If nHira.Result Then
                chunaPatientHistory = True
            Else
                chunaPatientHistory = False
            End If
        Catch ex As Exception
            MsgBox("오류가 발생하였습니다.!!" + vbCrLf + vbCrLf + "오류번호 : " & Err.Number & vbCrLf & "오류내용 : " & Err.Description & vbCrLf & "오류함수:chunaPatientHistory", MsgBoxStyle.Information, "가 람 시 스 템")
            chunaPatientHistory = False
        End Try
    End Function

    ''' <summary>
    ''' Escapes a value with MySqlHelper.EscapeString for use inside quoted SQL literals. Nothing
    ''' becomes an empty string, so a record field that was never set is written as ''.
    ''' </summary>
    Private Function SqlText(value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return MySqlHelper.EscapeString(value)
    End Function
End Module
