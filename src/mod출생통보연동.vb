' Sends, updates, cancels and lists newborn birth notifications through HIRA DynamicEntry
' requests. Every request uses form EF000002 version 001 and goes out through
' AutoLoginAndRequestData under a named operation. To send a record, bilRecordSetting first fills
' and checks the model and collects the remaining birth details in a dialog; birthInfoSubmit then
' posts it. The status and cancel paths load a stored row by its numeric key, post a request, then
' change the local row. In each public path the local table is written only after the remote call
' reports success, and failures show a message and return False.
Imports HIRA.DynamicEntry
Imports HIRA.DynamicEntry.ResponseModel
Imports HIRA.DynamicEntry.Model
Module mod출생통보연동

    ''' <summary>
    ''' Runs three steps in order: fill and check the model, submit it, insert it locally. A False
    ''' from either of the first two ends the call before anything is stored, and ousrR is passed
    ''' only to the insert.
    ''' </summary>
    Public Function birthInfoSend(Saup As String, motherJumin As String, motherName As String,
                                    babyJumin As String, babyName As String, babyBirthDay As String,
                                    babySex As String, Optional babyGubun As String = "",
                                    Optional babySeq As String = "", Optional birthTime As String = "",
                                    Optional ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing) As Boolean

        Dim obilM As New pelnodexModCommon.birthInfoListModel
        If bilRecordSetting(obilM, Saup, motherJumin, motherName, babyJumin, babyName,
                            babyBirthDay, babySex, babyGubun, babySeq, birthTime) = False Then Return False

        If birthInfoSubmit(obilM) = False Then Return False

        ' Reached only after the service accepted the record, so the local table does not get a
        ' row that the service rejected.
        Call pelnodexModCommon.birthInfoListProcedure.bilTableInsert(obilM, ousrR)

        Return True
    End Function
    ''' <summary>
    ''' Loads the stored row by bilAuto, asks the service to change its send state, and only then
    ''' marks the local row as sent.
    ''' </summary>
    Public Function birthInfoSatusSend(bilAuto As Double, Optional ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing) As Boolean
        Dim obilM As New pelnodexModCommon.birthInfoListModel
        If pelnodexModCommon.birthInfoListProcedure.bilReadFromAuto(obilM, bilAuto) = False Then
            Call pelnodexModCommon.modCommon.Msg("출생통보한 자료가 없습니다.!!", vbOKOnly, 1, "")
            Return False
        End If

        If birthInfoSubmitStatus(obilM) = False Then Return False

        ' "1" is the value the submit requests turn into SMIT_YN "Y", so later requests for this
        ' row report it as sent.
        obilM.Status = "1"

        Call pelnodexModCommon.birthInfoListProcedure.bilTableStatusUpdate(obilM, ousrR)

        Return True
    End Function
    ''' <summary>
    ''' Cancels a stored notification remotely and then deletes the local row. A missing row, an
    ''' empty cancel reason or a failed request stops the call before the delete.
    ''' </summary>
    Public Function birthInfoCancelSend(bilAuto As Double, Optional ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing) As Boolean
        Dim obilM As New pelnodexModCommon.birthInfoListModel
        If pelnodexModCommon.birthInfoListProcedure.bilReadFromAuto(obilM, bilAuto) = False Then
            Call pelnodexModCommon.modCommon.Msg("출생통보한 자료가 없습니다.!!", vbOKOnly, 1, "")
            Return False
        End If
        ' Only rows already sent (Status "1") need a reason. Closing the reason dialog with
        ' nothing typed gives an empty string and aborts the cancel.
        If Trim(obilM.Status) = "1" Then
            obilM.cancelReason = cancelReasonShow()
            If Trim(obilM.cancelReason) = "" Then Return False
        End If
        If birthInfoSubmitCancel(obilM) = False Then Return False

        Call pelnodexModCommon.birthInfoListProcedure.bilTableDelete(obilM, ousrR)

        Return True
    End Function

    ''' <summary>
    ''' Copies the arguments into obilM, takes the institution code from WKSREC for Saup, checks the
    ''' mother's name, the mother's registration number and the baby's sex, then opens the detail
    ''' dialog. Any failed check shows a message and returns False, with the model only partly
    ''' filled.
    ''' </summary>
    Public Function bilRecordSetting(obilM As pelnodexModCommon.birthInfoListModel, Saup As String, motherJumin As String, motherName As String,
                                    babyJumin As String, babyName As String, babyBirthDay As String,
                                    babySex As String, Optional babyGubun As String = "",
                                    Optional babySeq As String = "", Optional birthTime As String = "") As Boolean

        With obilM
            .Saup = Saup
            .yoyangKiho = pelnodexModCommon.modCommon.WKSREC(Saup).Yoyangno
            .motherJumin = motherJumin
            .motherName = motherName
            .babyJumin = babyJumin
            .babyName = babyName
            .babyBirthDay = babyBirthDay
            .babySex = babySex
            ' This is a string comparison, so "" and "0" leave the field unchanged and "1" or "2"
            ' are copied. Any text that sorts after "0", such as "10", is copied too.
            If Trim(babyGubun) > "0" Then .babyGubun = babyGubun
            If Trim(babySeq) > "0" Then .babySeq = babySeq
            If Trim(birthTime) <> "" Then .birthTime = birthTime
            .encType = pelnodexModCommon.modCommon.WSREC.Setup237

            If Trim(.motherName) = "" Then
                Call pelnodexModCommon.modCommon.Msg("산모이름을 입력하세요.!!", vbOKOnly, 1, "")
                Return False
            End If

            ' The registration number must be exactly 13 characters and numeric. Or evaluates all
            ' three tests, which is harmless here because none of them throws on an empty string.
            If Trim(.motherJumin) = "" Or
                    IsNumeric(.motherJumin) = False Or
                    Len(.motherJumin) <> 13 Then
                Call pelnodexModCommon.modCommon.Msg("산모주민번호를 확인하세요.!!", vbOKOnly, 1, "")
                Return False
            End If
            ' The check ignores case and accepts only M, F or T. birthInfoSubmit later sends T,
            ' like any value other than M or F, as code "9".
            If UCase(.babySex) <> "M" And UCase(.babySex) <> "F" And UCase(.babySex) <> "T" Then
                Call pelnodexModCommon.modCommon.Msg("신생아 성별을 확인하세요.!!", vbOKOnly, 1, "")
                Return False
            End If

            ' The mother's birth date is derived from her registration number and is used only as
            ' a display value for the dialog.
            Dim mom_Birth_Day As String = pelnodexModCommon.clsCalcModule.birthDaySeek(.motherJumin)

            ' The last four arguments are ByRef, so a confirmed dialog writes the birth time, baby
            ' count, birth order and status back into the model.
            If birthInfoShow("", .babyName, .babyBirthDay, .babySex, .motherName, mom_Birth_Day,
                             .birthTime, .babyGubun, .babySeq, .Status) = False Then Return False

        End With

        Return True
    End Function
    ''' <summary>
    ''' Opens frmHiraDURBirthInfo as a modal dialog in BIRTHINFO mode. It returns False if
    ''' firstSetting fails or the user closes without confirming, and in both cases the caller's
    ''' ByRef values are left as they were.
    ''' </summary>
    Private Function birthInfoShow(Chart As String, Suname As String, birthDay As String,
                                    Sex As String, motherName As String, motherBirth As String,
                                    ByRef babyBirthTime As String, ByRef babyGubun As String,
                                    ByRef babySeq As String, ByRef babyStatus As String) As Boolean
        Dim oFrm As New frmHiraDURBirthInfo
        oFrm.inInserted = False

        ' The form's output fields are cleared first; firstSetting then receives the caller's
        ' current values as separate arguments.
        oFrm.babyBirthTime = ""
        oFrm.babyGubun = ""
        oFrm.babySeq = ""
        oFrm.babyStatus = ""

        oFrm.formType = "BIRTHINFO"
        If oFrm.firstSetting(Chart, Suname, birthDay, Sex, motherName, motherBirth,
                             babyBirthTime, babyGubun, babySeq, babyStatus) = False Then Return False

        oFrm.ShowDialog()

        ' inInserted stays False unless the form sets it, which treats closing the window as a
        ' cancel.
        If oFrm.inInserted = False Then Return False

        babyBirthTime = oFrm.babyBirthTime
        babyGubun = oFrm.babyGubun
        babySeq = oFrm.babySeq
        babyStatus = oFrm.babyStatus
        oFrm = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Shows frmCancelReason as a modal dialog and returns the typed reason, or an empty string if
    ''' none was entered.
    ''' </summary>
    Private Function cancelReasonShow() As String
        Dim oFrm = New frmCancelReason
        oFrm.cancelResaon = ""
        oFrm.firstSetting()
        oFrm.ShowDialog()
        oFrm.Dispose()

        Return oFrm.cancelResaon
    End Function
    ''' <summary>
    ''' Posts a new notification with operation insertBirthData and returns True only when
    ''' res.Result is true. A service error or a runtime error shows a message and leaves the return
    ''' value False.
    ''' </summary>
    Public Function birthInfoSubmit(obilM As pelnodexModCommon.birthInfoListModel) As Boolean
        Const thisFunction_Name = "birthInfoSubmit"

        On Error GoTo errHandler

        Dim dynamicRequest As New DynamicRequest

        With dynamicRequest
            .Elements.Add("FOM_ID", "EF000002") '서식ID, required element
            .Elements.Add("FNCT_VER", "001") '서식버전, required element
            .Elements.Add("YKIHO", obilM.yoyangKiho) '요양기관기호
            ' SMIT_YN is "Y" only when the trimmed Status is exactly "1"; any other value,
            ' including empty, sends "N".
            .Elements.Add("SMIT_YN", IIf(Trim(obilM.Status) = "1", "Y", "N")) '송신상태여부
            .Elements.Add("PPD_NM", obilM.motherName) '임부명
            .Elements.Add("PPD_JNO", obilM.motherJumin) '임부주민등록번호
            ' Val turns the text into a number, so "2" is sent as 2 and an empty or non-numeric
            ' value is sent as 0. NBY_ORD below works the same way.
            .Elements.Add("NBY_CNT", Val(obilM.babyGubun)) '신생아수
            .Elements.Add("NBY_BTH", obilM.babyBirthDay) '신생아출생일자
            .Elements.Add("NBY_ORD", Val(obilM.babySeq)) '신생아순번
            ' Only the first four characters are sent; for example "143025" becomes "1430".
            ' Shorter values are sent as they are.
            .Elements.Add("NBY_BIRTH_HM", Left(obilM.birthTime, 4)) '신생아출생시분 필수
            ' Maps the sex code F to "2", M to "1", and anything else to "9".
            .Elements.Add("NBY_SEX", IIf(UCase(obilM.babySex) = "F", "2",
                                    IIf(UCase(obilM.babySex) = "M", "1", "9")))    '신생아성별코드'
        End With

        Dim res As DynamicResponse = AutoLoginAndRequestData(dynamicRequest, obilM.yoyangKiho, "insertBirthData")

        If (res.Result) Then '성공

            birthInfoSubmit = True
        Else
            Call pelnodexModCommon.modCommon.Msg("출생통보 제출이 실패하였습니다.!!" & vbCrLf & vbCrLf &
                                            "오류번호 : " & res.ErrorCode & vbCrLf &
                                            "오류내용 : " & res.ErrorMessage & vbCrLf &
                                            "오류함수:" & thisFunction_Name, vbOKOnly, 1, "")
            birthInfoSubmit = False
        End If

        ' Ends the success and service-failure paths before the handler, so only a runtime error
        ' reaches the error message.
        Exit Function
errHandler:
        Call pelnodexModCommon.modCommon.Msg("오류가 발생하였습니다.!!" & vbCrLf & vbCrLf &
                                            "오류번호 : " & Err.Number & vbCrLf &
                                            "오류내용 : " & Err.Description & vbCrLf &
                                            "오류함수:" & thisFunction_Name, vbOKOnly, 1, "")

    End Function
    ''' <summary>
    ''' Asks the service to change the send state of one record with operation updateBirthDataStat.
    ''' Only the institution code, the mother's number, the birth date and the birth order are sent,
    ''' so these four values identify the record.
    ''' </summary>
    Public Function birthInfoSubmitStatus(obilM As pelnodexModCommon.birthInfoListModel) As Boolean
        Const thisFunction_Name = "birthInfoSubmitStatusSend"


        On Error GoTo errHandler

        Dim dynamicRequest As New DynamicRequest

        With dynamicRequest
            .Elements.Add("FOM_ID", "EF000002") '서식ID, required element
            .Elements.Add("FNCT_VER", "001") '서식버전, required element
            .Elements.Add("YKIHO", obilM.yoyangKiho) '요양기관기호
            .Elements.Add("PPD_JNO", obilM.motherJumin) '임부주민등록번호
            .Elements.Add("NBY_BTH", obilM.babyBirthDay) '신생아출생일자
            .Elements.Add("NBY_ORD", Val(obilM.babySeq)) '신생아순번
        End With

        Dim res As DynamicResponse = AutoLoginAndRequestData(dynamicRequest, obilM.yoyangKiho, "updateBirthDataStat")

        If (res.Result) Then '성공
            birthInfoSubmitStatus = True
        Else
            Call pelnodexModCommon.modCommon.Msg("출생통보 제출이 실패하였습니다.!!" & vbCrLf & vbCrLf &
                                            "오류번호 : " & res.ErrorCode & vbCrLf &
                                            "오류내용 : " & res.ErrorMessage & vbCrLf &
                                            "오류함수:birthInfoSubmit", vbOKOnly, 1, "")
            birthInfoSubmitStatus = False
        End If

        Exit Function
errHandler:
        ' The error text here goes straight to MsgBox instead of the shared Msg helper, and the
        ' function returns False.
        MsgBox("오류가 발생하였습니다.!!" & vbCrLf & vbCrLf &
                                            "오류번호 : " & Err.Number & vbCrLf &
                                            "오류내용 : " & Err.Description & vbCrLf &
                                            "오류함수:" & thisFunction_Name)

    End Function
    ''' <summary>
    ''' Deletes a record remotely with operation deleteBirthData, using the same key fields plus the
    ''' send state and the first four characters of the birth time.
    ''' </summary>
    Public Function birthInfoSubmitCancel(obilM As pelnodexModCommon.birthInfoListModel) As Boolean
        Const thisFunction_Name = "birthInfoSubmitCancel"

        On Error GoTo errHandler

        Dim dynamicRequest As New DynamicRequest

        With dynamicRequest
            .Elements.Add("FOM_ID", "EF000002") '서식ID, required element
            .Elements.Add("FNCT_VER", "001") '서식버전, required element
            .Elements.Add("YKIHO", obilM.yoyangKiho) '요양기관기호
            .Elements.Add("SMIT_YN", IIf(Trim(obilM.Status) = "1", "Y", "N")) '송신상태여부
            .Elements.Add("PPD_JNO", obilM.motherJumin) '임부주민등록번호
            .Elements.Add("NBY_BTH", obilM.babyBirthDay) '신생아출생일자
            .Elements.Add("NBY_ORD", Val(obilM.babySeq)) '신생아순번
            .Elements.Add("NBY_BIRTH_HM", Left(obilM.birthTime, 4)) '신생아출생시분 필수
            ' The deletion reason goes only with sent records, which matches the reason prompt in
            ' birthInfoCancelSend.
            If Trim(obilM.Status) = "1" Then
                .Elements.Add("BIRTH_DEL_RS_TXT", obilM.cancelReason) '삭제사유내용
            End If
        End With

        Dim res As DynamicResponse = AutoLoginAndRequestData(dynamicRequest, obilM.yoyangKiho, "deleteBirthData")

        If (res.Result) Then '성공

            birthInfoSubmitCancel = True
        Else
            Call pelnodexModCommon.modCommon.Msg("출생통보 제출이 실패하였습니다.!!" & vbCrLf & vbCrLf &
                                            "오류번호 : " & res.ErrorCode & vbCrLf &
                                            "오류내용 : " & res.ErrorMessage & vbCrLf &
                                            "오류함수:birthInfoSubmit", vbOKOnly, 1, "")
            birthInfoSubmitCancel = False
        End If

        Exit Function
errHandler:
        Call pelnodexModCommon.modCommon.Msg("오류가 발생하였습니다.!!" & vbCrLf & vbCrLf &
                                            "오류번호 : " & Err.Number & vbCrLf &
                                            "오류내용 : " & Err.Description & vbCrLf &
                                            "오류함수:" & thisFunction_Name, vbOKOnly, 1, "")

    End Function
    ''' <summary>
    ''' Joins 17 columns of row Inx with "|" in a fixed order, from PPD_NM through
    ''' recordCountPerPage. Code that splits this string by position depends on that order.
    ''' </summary>
    Private Function responseToString(ByVal dynamicResponse As DynamicResponse, Inx As Integer) As String
        With dynamicResponse
            responseToString = .GetDataResultByColName(Inx, "PPD_NM") & "|" & .GetDataResultByColName(Inx, "PPD_BTH") & "|" & .GetDataResultByColName(Inx, "NBY_BTH") & "|" &
                                            .GetDataResultByColName(Inx, "NBY_BIRTH_HM") & "|" & .GetDataResultByColName(Inx, "NBY_CNT") & "|" & .GetDataResultByColName(Inx, "NBY_ORD") & "|" &
                                            .GetDataResultByColName(Inx, "NBY_SEX") & "|" & .GetDataResultByColName(Inx, "SNO") & "|" & .GetDataResultByColName(Inx, "SMIT_YN") & "|" &
                                            .GetDataResultByColName(Inx, "SMIT_DT") & "|" & .GetDataResultByColName(Inx, "CRE_DT") & "|" & .GetDataResultByColName(Inx, "DEL_YN") & "|" &
                                            .GetDataResultByColName(Inx, "BIRTH_DEL_RS_TXT") & "|" & .GetDataResultByColName(Inx, "ROW_NO") & "|" & .GetDataResultByColName(Inx, "TOT_CNT") & "|" &
                                            .GetDataResultByColName(Inx, "currentPage") & "|" & .GetDataResultByColName(Inx, "recordCountPerPage")
        End With
    End Function

    ''' <summary>
    ''' Lists notifications made in the Symd to Eymd range, filtered by the deletion flag and
    ''' optionally by send state. Rows come back as one string in birthInfoSubmitString, with one
    ''' "|" separated line per row.
    ''' </summary>
    Public Function birthInfoSubmitList(yoyangKiho As String, Symd As String, Eymd As String, Optional sCancel As String = "N", Optional oStatus As String = "", Optional ByRef birthInfoSubmitString As String = "") As Boolean

        Const thisFunction_Name = "birthInfoSubmitList"

        On Error GoTo errHandler

        Dim dynamicRequest As New DynamicRequest

        With dynamicRequest
            .Elements.Add("FOM_ID", "EF000002") '서식ID, required element
            .Elements.Add("FNCT_VER", "001") '서식버전, required element
            .Elements.Add("YKIHO", yoyangKiho) '요양기관기호
            .Elements.Add("WRT_STA_DD", Symd) '작성시작일자
            .Elements.Add("WRT_END_DD", Eymd) '작성종료일자
            .Elements.Add("DEL_YN", sCancel) '삭제여부
            ' The send-state filter is added only for a non-empty oStatus: "1" asks for sent
            ' records and any other value asks for unsent ones.
            If Trim(oStatus) <> "" Then
                .Elements.Add("SMIT_YN", IIf(Trim(oStatus) = "1", "Y", "N")) '송신상태여부
            End If
            ' Only page 1 is requested, at 100 records per page, so this call does not fetch later
            ' pages.
            .Elements.Add("CURRENT_PAGE", "1") '현재페이지
            .Elements.Add("RECORD_COUNT_PER_PAGE", "100") '페이지당 조회수
        End With

        Dim res As DynamicResponse = AutoLoginAndRequestData(dynamicRequest, yoyangKiho, "selectBirthDataList")

        If (res.Result) Then '성공
            birthInfoSubmitString = ""
            Dim Inx As Integer
            Dim responseString As String
            ' Rows are joined with CRLF; for example, two rows give row0, CRLF, row1. With zero
            ' rows the string stays empty and the function still returns True.
            For Inx = 0 To res.ListDatas.Rows.Count - 1
                responseString = responseToString(res, Inx)
                birthInfoSubmitString = IIf(Trim(birthInfoSubmitString) = "", responseString, birthInfoSubmitString & vbCrLf & responseString)
            Next
            birthInfoSubmitList = True
        Else
            Call pelnodexModCommon.modCommon.Msg("출생통보 조회가 실패하였습니다.!!" & vbCrLf & vbCrLf &
                                            "오류번호 : " & res.ErrorCode & vbCrLf &
                                            "오류내용 : " & res.ErrorMessage & vbCrLf &
                                            "오류함수:birthInfoSubmit", vbOKOnly, 1, "")
            birthInfoSubmitList = False
        End If

        Exit Function
errHandler:
        MsgBox("오류가 발생하였습니다.!!" & vbCrLf & vbCrLf &
                                            "오류번호 : " & Err.Number & vbCrLf &
                                            "오류내용 : " & Err.Description & vbCrLf &
                                            "오류함수:" & thisFunction_Name)

    End Function
    ''' <summary>
    ''' Looks up the institution code for Saup and always asks for records not marked deleted. The
    ''' default oStatus of "0" limits the list to unsent records, "1" asks for sent ones, and ""
    ''' drops the send-state filter.
    ''' </summary>
    Public Function birthInfoSubmitListSeek(Saup As String, Symd As String, Eymd As String, Optional oStatus As String = "0", Optional ByRef birthInfoSubmitString As String = "") As Boolean
        Return birthInfoSubmitList(pelnodexModCommon.modCommon.WKSREC(Saup).Yoyangno, Symd, Eymd, "N", oStatus, birthInfoSubmitString)
    End Function

    ''' <summary>
    ''' Holds one list row as separate strings. Initialize sets every field to an empty string,
    ''' because structure strings start as Nothing.
    ''' </summary>
    Public Structure birthInfoSubmitListRecord
        Public Suname As String
        Public birthDay As String
        Public babyBirthDay As String
        Public birthTime As String
        Public babyGubun As String
        Public babySeq As String
        Public babySex As String
        Public Status As String
        Public sDate As String
        Public mDate As String
        Public Key As String
        Public Sub Initialize()
            Suname = ""
            birthDay = ""
            babyBirthDay = ""
            birthTime = ""
            babyGubun = ""
            babySeq = ""
            babySex = ""
            Status = ""
            sDate = ""
            mDate = ""
            Key = ""
        End Sub
    End Structure


End Module
