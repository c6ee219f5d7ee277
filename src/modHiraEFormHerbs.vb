' Sends herbal prescription program requests to a remote service and turns each reply into a
' simple result for the caller. Each public function fills a DynamicRequest's Elements with named
' fields and passes it, with the institution code and an operation name, to
' AutoLoginAndRequestData. The returned DynamicResponse becomes a Boolean, a day count or a Y/N
' flag. Submit and cancel look up the patient's name and ID number by chart through GetModel.
' Submit, list and count build INSUP_TP_CD with hiraYuhyungSeek, while list and count map a
' disease name through disGubunSeek; the module holds no state of its own.
Imports pelnodexModCommon.modCommon
Imports pelnodexModCommon.BaseListData
Imports pelnodexModCommon.WjData
Imports pelnodexModCommon

Imports HIRA.DynamicEntry
Imports HIRA.DynamicEntry.Model
Imports HIRA.DynamicEntry.ResponseModel

Module modHiraEFormHerbs


    ''' <summary>
    ''' Returns True only when the service reports success; a failed reply or an exception shows a
    ''' message box and returns False, so the caller only has to check the Boolean.
    ''' </summary>
    Function herbsSubmitRequest(rx As HerbsRxModel) As Boolean

        herbsSubmitRequest = False
        ' Reads the patient's name and the ID column, which Decryptsql builds and aliases back to
        ' wj_jumin, so that wjRec.jumin and wjRec.suname can fill PAT_JNO and PAT_NM below.
        Dim wjRec As WjModel = GetModel(rx.Chart,
            $"wj_suname, {Decryptsql("wj_jumin", "wj_jumin")}", Nothing, False)

        Try
            Dim request As New DynamicRequest

            request.Elements.Add("FNCT_VER", "002")                         '기능버젼
            request.Elements.Add("PAT_JNO", wjRec.jumin)                    '환자주민번호
            request.Elements.Add("INSUP_TP_CD", hiraYuhyungSeek(rx.Yuhyung, rx.Gongsang))           '보험면허종별코드
            request.Elements.Add("DIAG_DD", rx.Ymd)                         '진료일자
            request.Elements.Add("YKIHO", rx.Yoyangkiho)                    '요양기관기호
            request.Elements.Add("PAT_NM", wjRec.suname)                    '환자명
            request.Elements.Add("DR_LCS_NO", rx.Pr_meonheo)                '의사면허번호
            request.Elements.Add("IPAT_OPAT_TP_CD", rx.Weibgu)               '입원외래구분코드
            ' Case-insensitive: "y" or "Y" sends "Y", and any other value, including empty, sends
            ' "N".
            request.Elements.Add("TEC_AMT_REG_YN", If(UCase(rx.Sim) = "Y", "Y", "N"))            '기술료부담여부
            request.Elements.Add("MDCT_DDCNT", CStr(rx.Chongto))            '총투약일수
            request.Elements.Add("SICK_SYM", rx.Skcode)                     '상병기호
            request.Elements.Add("MSICK_SSICK_TP_CD", rx.Skgubun)           '주부상병부상병구분코드
            request.Elements.Add("MDS_CD", rx.Code)                         '용법코드
            request.Elements.Add("PCMD_CPMD_EQP_DIV_CD", rx.Gubun)           '첩부침뜸기구분코드
            ' Only "3" maps to "U", and every other value, "0" and empty included, maps to "G".
            ' herbsPatientCountRequest maps the same field differently, sending "Z" for values
            ' other than "3" and "0".
            request.Elements.Add("SLF_BRDN_RT_TP_CD", If(UCase(rx.Gu) = "3", "U", "G"))      '본인부담율구분코드

            ' createPcmdData is the operation name the service dispatches on, and the institution
            ' code is passed separately so the helper can log in for that institution before
            ' sending.
            Dim response As DynamicResponse = AutoLoginAndRequestData(request, rx.Yoyangkiho, "createPcmdData")

            If response.Result Then
                herbsSubmitRequest = True
            Else
                MsgBox($"한방첩약시범사업 제출 실패 {vbCrLf}{vbCrLf}" &
                       $"오류내용 : {response.ErrorCode} ==> {response.ErrorMessage}{vbCrLf}" &
                       $"오류함수:herbsSubmitRequest", vbInformation, "샘 플 의 료 (주)")
            End If

        Catch ex As Exception
            MsgBox($"오류가 발생하였습니다.!!{vbCrLf}{vbCrLf}" &
                   $"오류번호 : {Err.Number}{vbCrLf}" &
                   $"오류내용 : {Err.Description}{vbCrLf}" &
                   $"오류함수:herbsSubmitRequest", vbInformation, "샘 플 의 료 (주)")
            herbsSubmitRequest = False

        End Try
    End Function

    ''' <summary>
    ''' Sends only the institution code, patient ID and treatment date, with no insurance, doctor or
    ''' disease fields.
    ''' </summary>
    Function herbsCancelRequest(rx As HerbsRxModel) As Boolean

        herbsCancelRequest = False
        Dim wjRec As WjModel = GetModel(rx.Chart,
                    $"wj_suname, {Decryptsql("wj_jumin", "wj_jumin")}", Nothing, False)

        Try
            Dim request As New DynamicRequest

            request.Elements.Add("FNCT_VER", "002")                         '기능버젼
            request.Elements.Add("YKIHO", rx.Yoyangkiho)                    '요양기관기호
            request.Elements.Add("PAT_JNO", wjRec.jumin)                    '환자주민번호
            request.Elements.Add("DIAG_DD", rx.Ymd)                         '진료일자

            Dim response As DynamicResponse = AutoLoginAndRequestData(request, rx.Yoyangkiho, "deletePcmdData")

            If response.Result Then
                herbsCancelRequest = True

            Else
                ' On a failed reply the user decides: the function returns True when they answer
                ' Yes. A local record can therefore be treated as cancelled even though the
                ' service kept it. The Catch block below follows the same rule.
                herbsCancelRequest =
                    MsgBox($"한방첩약시범사업 제출내역 삭제실패{vbCrLf}{vbCrLf}" &
                           $"오류내용 : {response.ErrorCode} ==> {response.ErrorMessage}{vbCrLf}" &
                           $"오류함수:herbsCancelRequest{vbCrLf}{vbCrLf}" &
                           $"해당건을 취소로 적용하시겠습니까?", vbYesNo, "샘 플 의 료 (주)") = vbYes

            End If

        Catch ex As Exception
            herbsCancelRequest =
                MsgBox($"오류가 발생하였습니다.!!{vbCrLf}{vbCrLf}" &
                   $"오류번호 : {Err.Number}{vbCrLf}" &
                   $"오류내용 : {Err.Description}{vbCrLf}" &
                   $"오류함수:herbsCancelRequest{vbCrLf}{vbCr}" &
                   $"해당건을 취소로 적용하시겠습니까?", vbYesNo, "샘 플 의 료 (주)") = vbYes

        End Try
    End Function

    ''' <summary>
    ''' Trims the name and matches it exactly against six fixed disease names, returning "01" to
    ''' "06". For example, " 월경통 " gives "01". Any other text, including empty, returns "", which
    ''' callers use to mean no valid disease.
    ''' </summary>
    Private Function disGubunSeek(Disease As String) As String
        Select Case Trim(Disease)
            Case "월경통"
                disGubunSeek = "01"
            Case "안면신경마비"
                disGubunSeek = "02"
            Case "뇌혈관질환후유증"
                disGubunSeek = "03"
            Case "알레르기성비염"
                disGubunSeek = "04"
            Case "요추추간판탈출증"
                disGubunSeek = "05"
            Case "기능성소화불량"
                disGubunSeek = "06"
            Case Else
                disGubunSeek = ""
        End Select
    End Function

    ''' <summary>
    ''' Reports only whether at least one record matches. The rows themselves are not returned, and
    ''' a failed reply gives False just as an empty result does.
    ''' </summary>
    Function herbsPatientListRequest(yoyangKiho As String,
                                     Symd As String,
                                     Eymd As String,
                                     Yuhyung As String,
                                     Gongsang As String,
                                     Optional Weibgu As String = "2",
                                     Optional Jumin As String = "",
                                     Optional Meonheo As String = "",
                                     Optional Disease As String = "") As Boolean

        Dim hiraYuhyung As String = hiraYuhyungSeek(Yuhyung, Gongsang)

        herbsPatientListRequest = False

        Try
            Dim request As New DynamicRequest
            Dim disCode As String = disGubunSeek(Disease)

            With request
                .Elements.Add("FNCT_VER", "002")              '기능버젼
                ' Optional filters are added only when non-blank. An unrecognised disease name
                ' yields "" from disGubunSeek, so the disease filter is dropped and the search
                ' becomes wider rather than failing.
                If Trim(disCode) <> "" Then .Elements.Add("PCMD_SICK_TP_CD", disCode)     '첩약대상자상태코드
                .Elements.Add("YKIHO", yoyangKiho)            '요양기관기호

                If Trim(Jumin) <> "" Then
                    .Elements.Add("PAT_JNO", Jumin)               '환자주민번호
                End If

                .Elements.Add("INSUP_TP_CD", hiraYuhyung)       '보험면허종별코드

                If Trim(Meonheo) <> "" Then
                    .Elements.Add("DR_LCS_NO", Meonheo)           '의사면허번호
                End If

                .Elements.Add("IPAT_OPAT_TP_CD", Weibgu)       '외래입원구분
                .Elements.Add("DIAG_DD_FROM", Symd)           '진료일자 E.g.: YYYYMMDD
                .Elements.Add("DIAG_DD_TO", Eymd)              '진료일자 E.g.: YYYYMMDD
                ' Asks for the first page of up to 300 rows. Since only Rows.Count > 0 is checked,
                ' one page is enough to answer the question.
                .Elements.Add("CURRENT_PAGE", "1")            '현재 페이지
                .Elements.Add("RECORD_COUNT_PER_PAGE", "300") '페이지 당 출력건수
            End With

            Dim response As DynamicResponse = AutoLoginAndRequestData(request, yoyangKiho, "selectPcmdList")

            If response.Result Then
                If response.ListDatas.Rows.Count > 0 Then
                    herbsPatientListRequest = True
                End If

            End If

        Catch ex As Exception
            MsgBox($"오류가 발생하였습니다.!!{vbCrLf}{vbCrLf}" &
                   $"오류번호 : {Err.Number}{vbCrLf}" &
                   $"오류내용 : {Err.Description}{vbCrLf}" &
                   $"오류함수:herbsPatientListRequest", vbInformation, "샘 플 의 료 (주)")
            herbsPatientListRequest = False

        End Try

    End Function


    ''' <summary>
    ''' Returns MDCT_DDCNT, the total dosing days, from the first returned row. It returns 0 when
    ''' the disease is missing, the call fails, no rows come back or an exception occurs, so callers
    ''' cannot tell zero days from an error.
    ''' </summary>
    Function herbsPatientCountRequest(yoyangKiho As String,
                                      Jumin As String,
                                      Ymd As String,
                                      Yuhyung As String,
                                      Gongsang As String,
                                      Optional Disease As String = "",
                                      Optional Gu As String = "") As Integer

        Dim hiraYuhyung As String = hiraYuhyungSeek(Yuhyung, Gongsang)

        Try
            Dim request As New DynamicRequest
            Dim response As DynamicResponse
            Dim disCode As String = disGubunSeek(Disease)

            ' The disease code is mandatory here, unlike in the list query. A name disGubunSeek
            ' does not know stops the function before any request is sent.
            If Trim(disCode) = "" Then
                Msg("첩약상병구분은 필수입력입니다.!!", System.Windows.Forms.MessageBoxButtons.OK, 1, "")
                herbsPatientCountRequest = 0
                Exit Function
            End If

            With request
                .Elements.Add("FNCT_VER", "002")              '기능버젼
                .Elements.Add("PCMD_SICK_TP_CD", disCode)     '첩약대상자상태코드
                ' Three-way mapping: "3" gives "U", "0" after trimming gives "G", and anything
                ' else, such as empty, gives "Z".
                .Elements.Add("SLF_BRDN_RT_TP_CD", If(UCase(Gu) = "3", "U", If(Trim(Gu) = "0", "G", "Z")))
                .Elements.Add("YKIHO", yoyangKiho)            '요양기관기호
                .Elements.Add("PAT_JNO", Jumin)               '환자주민번호
                ' Takes the first four characters, so a YYYYMMDD value sends only its year. A
                ' shorter string is sent whole.
                .Elements.Add("DIAG_YR", Microsoft.VisualBasic.Left(Ymd, 4))     '진단년도
                .Elements.Add("INSUP_TP_CD", hiraYuhyung)       '보험면허종별코드
            End With

            response = AutoLoginAndRequestData(request, yoyangKiho, "selectPatPcmdList")

            If Not response.Result Then
                herbsPatientCountRequest = 0
            Else
                If response.ListDatas.Rows.Count > 0 Then
                    ' Reads only the first row. CInt throws on a non-numeric value, and the Catch
                    ' block below turns that into 0.
                    herbsPatientCountRequest = CInt(response.ListDatas.Rows(0)("MDCT_DDCNT").Value)    '총투약일수
                Else
                    herbsPatientCountRequest = 0

                End If
            End If


        Catch ex As Exception
            MsgBox($"오류가 발생하였습니다.!!{vbCrLf}{vbCrLf}" &
                   $"오류번호 : {Err.Number}{vbCrLf}" &
                   $"오류내용 : {Err.Description}{vbCrLf}" &
                   $"오류함수:herbsPatientCountRequest", vbInformation, "샘 플 의 료 (주)")
            herbsPatientCountRequest = 0

        End Try

    End Function

    ''' <summary>
    ''' Calls requestSimpleData directly instead of AutoLoginAndRequestData, so no institution code
    ''' or login step is involved. The result is just the reply's success flag.
    ''' </summary>
    Function herbsServerRequest() As Boolean

        Try
            Dim request As New DynamicRequest
            Dim response As DynamicResponse = request.requestSimpleData("getServerType")

            herbsServerRequest = response.Result

        Catch ex As Exception
            MsgBox($"오류가 발생하였습니다.!!{vbCrLf}{vbCrLf}" &
                   $"오류번호 : {Err.Number}{vbCrLf}" &
                   $"오류내용 : {Err.Description}{vbCrLf}" &
                   $"오류함수:herbsServerRequest", vbInformation, "샘 플 의 료 (주)")
            herbsServerRequest = False

        End Try
    End Function

    ''' <summary>
    ''' Reuses the selectPcmdList operation without insurance or disease filters and returns the
    ''' first row's CHK_LIST_SMIT_YN value. It returns "N" when the call fails, no rows come back or
    ''' an exception occurs, and it shows no message.
    ''' </summary>
    Function checkListSubmitCheck(yoyangKiho As String,
                                  Jumin As String,
                                  Symd As String,
                                  Eymd As String) As String
        Try
            Dim request As New DynamicRequest

            request.Elements.Add("FNCT_VER", "002")              '기능버젼
            request.Elements.Add("YKIHO", yoyangKiho)            '요양기관기호
            request.Elements.Add("PAT_JNO", Jumin)               '환자주민번호
            request.Elements.Add("DIAG_DD_FROM", Symd)           '진료일자 E.g.: YYYYMMDD
            request.Elements.Add("DIAG_DD_TO", Eymd)              '진료일자 E.g.: YYYYMMDD
            request.Elements.Add("CURRENT_PAGE", "1")            '현재 페이지
            request.Elements.Add("RECORD_COUNT_PER_PAGE", "300") '페이지 당 출력건수

            Dim response As DynamicResponse = AutoLoginAndRequestData(request, yoyangKiho, "selectPcmdList")

            ' Starts as "N" so that a failed reply, which skips both branches below, still returns
            ' "N".
            Dim chkListSmitYn As String = "N"
            If response.Result Then
                If response.ListDatas.Rows.Count > 0 Then
                    chkListSmitYn = response.ListDatas.Rows(0)("CHK_LIST_SMIT_YN").Value

                Else
                    chkListSmitYn = "N"
                End If

            End If
            Return chkListSmitYn

        Catch ex As Exception
            Return "N"

        End Try
    End Function

    ''' <summary>
    ''' Sends a selectLink request for one menu. It returns False for an unsupported menu ID, a
    ''' failed reply or an exception, and True only when the service reports success.
    ''' </summary>
    Function selectLinkHerbs(menuID As String,
                             yoyangKiho As String,
                             Jumin As String,
                             Ymd As String,
                             isSubmit As String,
                             Optional Suname As String = "",
                             Optional docName As String = "",
                             Optional docLic As String = "") As Boolean

        Try

            Dim request As New DynamicRequest
            Dim response As DynamicResponse

            With request
                .Elements.Add("YKIHO", yoyangKiho)      'yoyangKiho
                ' Sends "Y" when 연동관련.테스트 is set and "N" otherwise, so the same call can target
                ' test data.
                .Elements.Add("testDataYn", If(연동관련.테스트, "Y", "N"))
                .Elements.Add("MENUID", menuID)

                '---------------------------------------------------------------------------
                ' 첩약 및 첩약중복 처방
                '---------------------------------------------------------------------------
                Select Case UCase(menuID)
                    Case "BZ00000024" '첩약시범사업
                        .Elements.Add("chkListSmitYn", isSubmit)    ' 체크리스트제출여부
                        ' Patient name, doctor name and doctor licence are sent only when
                        ' non-blank, while patient ID, treatment date and the checklist flag are
                        ' always sent.
                        If Trim(Suname) <> "" Then
                            .Elements.Add("patNm", Suname)         ' 환자명
                        End If
                        .Elements.Add("patJno", Jumin)          '환자주민번호
                        If Trim(docName) <> "" Then
                            .Elements.Add("drNm", docName)              '의사이름
                        End If
                        If Trim(docLic) <> "" Then
                            .Elements.Add("drLcsNo", docLic)        '의사면허번호
                        End If
                        .Elements.Add("diagDd", Ymd)         '진료일자   YYYYMMDD
                    Case Else
                        Return False

                End Select
            End With

            ' Sent through the same login helper as the other requests, under the operation name
            ' selectLink.
            response = AutoLoginAndRequestData(request, yoyangKiho, "selectLink")

            If response.Result Then
                selectLinkHerbs = True
            Else
                MsgBox($"심평원 Agent 연동 실패 {vbCrLf}{vbCrLf}" &
                       $"오류내용 : {response.ErrorCode} ==> {response.ErrorMessage}")
                selectLinkHerbs = False

            End If

        Catch ex As Exception
            MsgBox($"오류가 발생하였습니다.!!{vbCrLf}{vbCrLf}" &
                   $"오류번호 : {Err.Number}{vbCrLf}" &
                   $"오류내용 : {Err.Description}{vbCrLf}" &
                   $"오류함수:chunaPatientCountSeek")
            selectLinkHerbs = False

        End Try
    End Function

End Module
