' Sends prescription records to a remote service and keeps the local hcheopdata table in step with
' it. Each request function fills a DynamicRequest with named elements, passes it to
' AutoLoginAndRequestData under a method name, and reads the DynamicResponse back into a model or
' a record list. On submit, the value the service returns is stored in hcdM.Etc1.
' herbsCarSubmitUpdate writes that value to the table, herbsCarCancelRequest later reuses it as
' the SNO to delete, and herbsCarCancelUpdate then resets the status. Failures are shown to the
' user in message boxes rather than thrown, and a small class at the end forwards birth-notice
' calls to other helpers.
Imports HIRA.DynamicEntry.Model
Imports pelnodexModCommon
Imports pelnodexVarSetup.clsVarSetup
Imports HIRA.DynamicEntry.ResponseModel
Imports MySql.Data.MySqlClient

Module modHerbsCar
    ''' <summary>
    ''' Builds one submission from three sources: the header model, the patient row looked up by
    ''' chart, and the item rows stored under hcdM.auto. It then sends the submission. The model is
    ''' changed along the way: acceptNO is set before anything is sent, and Etc1 is set only on
    ''' success, so the caller should then pass the model to herbsCarSubmitUpdate to persist it.
    ''' </summary>
    Public Function herbsCarSubmitRequest(ByRef hcdM As HCheopDataModel) As Boolean
        Dim result As Boolean = False
        Dim wjM As WjModel = WjData.GetModel(hcdM.chart, $"wj_suname, {modCommon.Decryptsql("wj_jumin", "wj_jumin")}, wj_birthday", Nothing, False)
        Dim myName = userNameSeek(hcdM.user)
        Dim cddL As List(Of HCheopDataListModel) = HCheopDataListData.GetList("*", " AND cdl_cdauto = " & hcdM.auto & " ")
        Dim myKiho = WKSREC(hcdM.saup).Yoyangno
        ' The accept number is looked up and written into the model before the empty-list check,
        ' so it changes even when the function returns False for having no items.
        hcdM.acceptNO = acceptNOSeek(hcdM.chart, "07", hcdM.ymd)
        ' With no item rows, nothing is sent and the result is False, with no message shown.
        If cddL.Count < 1 Then Return False
        Try
            Dim reqData = New DynamicRequest()
            With reqData
                .Elements.Add("FOM_ID", "APCMD001")
                .Elements.Add("FNCT_VER", "001")
                .Elements.Add("YKIHO", myKiho)
                .Elements.Add("INSUP_TP_CD", "8")
                .Elements.Add("DIAG_DD", hcdM.ymd)
                .Elements.Add("ACDT_RCV_NO", hcdM.acceptNO)
                .Elements.Add("PAT_JNO", wjM.jumin)
                .Elements.Add("PAT_NM", wjM.suname)
                .Elements.Add("PAT_BTH", wjM.birthday)
                .Elements.Add("MDCT_DDCNT", CStr(hcdM.chongto))
                .Elements.Add("PCMD_DS_NM", hcdM.myung)
                .Elements.Add("SICK_SYM", hcdM.skCode)
                .Elements.Add("MSICK_SSICK_TP_CD", hcdM.skGubun)
                .Elements.Add("PCMD_CPMD_EQP_DIV_CD", hcdM.탕전유형)
                .Elements.Add("PCMD_TGT_DS_CD", hcdM.처방방제분류)
                .Elements.Add("PTID_ETC_DTL_TXT", hcdM.변증코드)
                ' Only a value equal to "1" after trimming becomes Y; blank text or any other
                ' value is sent as N.
                .Elements.Add("PTNT_AGRMT_CFR_YN", If(Trim(hcdM.환자동의여부) = "1", "Y", "N"))
                .Elements.Add("RS_TXT", hcdM.Reason)
                .Elements.Add("RMK_TXT", hcdM.chamgo)
                .Elements.Add("WRTP_NM", myName)
                .Tables("TBL_MDFEE_CD").Columns.Add("USE_QTY")
                .Tables("TBL_MDFEE_CD").Columns.Add("MDHR_PRD_CD")
                .Tables("TBL_MDFEE_CD").Columns.Add("MDHR_PRD_NM")
                ' Rows are added in list order and then addressed by the same index. This relies
                ' on the table starting empty, so that the row added in pass ix sits at Rows(ix).
                For ix As Integer = 0 To cddL.Count - 1
                    .Tables("TBL_MDFEE_CD").AddRow()
                    ' Quantity is the item volume times the count in hcdM.cheop, sent as text; for
                    ' example, Volumn 4 and cheop 20 give "80".
                    .Tables("TBL_MDFEE_CD").Rows(ix)("USE_QTY").Value = CStr(cddL(ix).Volumn * hcdM.cheop)
                    .Tables("TBL_MDFEE_CD").Rows(ix)("MDHR_PRD_CD").Value = cddL(ix).Sungbun
                    .Tables("TBL_MDFEE_CD").Rows(ix)("MDHR_PRD_NM").Value = cddL(ix).Yakje
                Next
            End With
            Dim res As DynamicResponse = AutoLoginAndRequestData(reqData, myKiho, "insertCarPcmdPrscCpmdDesc")
            If res.Result Then
                ' The second entry of the response data is kept as Etc1. It is the key later
                ' written to cd_etc1 and sent as SNO when cancelling.
                hcdM.Etc1 = res.Datas(1).Value.ToString
                result = True
            Else
                result = False
                MsgBox("자동차보험 한방첩약 제출 실패 " + vbCrLf + vbCrLf + "오류내용 : " + res.ErrorCode + " ==> " + res.ErrorMessage + vbCrLf + "오류함수:herbsCarSubmitRequest", MsgBoxStyle.Information, "예 제 상 사 (주)")
            End If
            Return result
        Catch ex As Exception
            ' Any exception, including a response with fewer than two data entries, is shown to
            ' the user and turned into False rather than rethrown.
            MsgBox("자동차보험 한방첩약 제출중 오류가 발생하였습니다.!!" & vbCrLf & vbCrLf & "오류번호 : " & Err.Number & vbCrLf & "오류내용 : " & Err.Description & vbCrLf & "오류함수:herbsCarSubmitRequest", MsgBoxStyle.Information, "예 제 상 사 (주)")
            Return False
        Finally
            'DB로그 안남기는데 인서트후 오류발생시만 따로 남기도록
        End Try
    End Function

    ''' <summary>
    ''' Asks the service to delete an earlier submission identified by date, patient, accept number
    ''' and sequence. The sequence defaults to "1" but is replaced by hcdM.Etc1 whenever that holds
    ''' non-blank text, which is the value stored by a successful submit.
    ''' </summary>
    Public Function herbsCarCancelRequest(hcdM As HCheopDataModel, Optional SNO As String = "1") As Boolean
        Dim result As Boolean = False
        Dim wjM As WjModel = WjData.GetModel(hcdM.chart, $"wj_suname, {modCommon.Decryptsql("wj_jumin", "wj_jumin")}, wj_birthday", Nothing, False)
        Dim myKiho = WKSREC(hcdM.saup).Yoyangno
        If Trim(hcdM.Etc1) <> "" Then
            SNO = hcdM.Etc1
        End If
        Try
            Dim reqData = New DynamicRequest()
            With reqData
                .Elements.Add("FOM_ID", "APCMD001")
                .Elements.Add("FNCT_VER", "002") 'FNCT_VER, 002 => 기존 데이터 파일에서 진료과 코드가 없어졌습니다.(파일규격확인)
                .Elements.Add("YKIHO", myKiho)
                .Elements.Add("DIAG_DD", hcdM.ymd)
                .Elements.Add("PAT_JNO", wjM.jumin)
                .Elements.Add("INSUP_TP_CD", "8")
                .Elements.Add("ACDT_RCV_NO", hcdM.acceptNO)
                .Elements.Add("SNO", SNO)
            End With
            Dim res As DynamicResponse = AutoLoginAndRequestData(reqData, myKiho, "deleteCarPcmd")
            If res.Result Then
                result = True
            Else
                ' When the service refuses the deletion, the user decides. Answering Yes returns
                ' True, so the caller can still treat the record as cancelled; No returns False.
                result = MsgBox("자동차보험 한방첩약 제출내역 삭제실패" + vbCrLf + vbCrLf + "오류내용 : " + res.ErrorCode + " ==> " + res.ErrorMessage + vbCrLf + "오류함수:herbsCarCancelRequest" + vbCrLf + vbCrLf + "해당건을 취소로 적용하시겠습니까?", MsgBoxStyle.YesNo, "예 제 상 사 (주)") = MsgBoxResult.Yes
            End If
            Return result
        Catch ex As Exception
            MsgBox("자동차보험 한방첩약 제출내역 삭제중 오류가 발생하였습니다.!!" & vbCrLf & vbCrLf & "오류번호 : " & Err.Number & vbCrLf & "오류내용 : " & Err.Description & vbCrLf & "오류함수:herbsCancelRequest", MsgBoxStyle.Information, "예 제 상 사 (주)")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Queries the service for earlier submissions of one patient: by accept number when isAcceptNO
    ''' is True, otherwise by diagnosis date. The rows are then shown in a dialog. It returns True
    ''' only when the call succeeded and at least one row came back; an empty result shows nothing
    ''' and returns False.
    ''' </summary>
    Public Function herbsCarPatientListRequest(yoyangKiho As String, Ymd As String, acceptNO As String, Jumin As String, Optional isAcceptNO As Boolean = False) As Boolean
        Dim result As Boolean = False
        Try
            Dim reqData = New DynamicRequest()
            With reqData
                .Elements.Add("FOM_ID", "APCMD001")
                .Elements.Add("YKIHO", yoyangKiho)
                .Elements.Add("ACDT_RCV_NO", acceptNO)
                .Elements.Add("DIAG_DD", Ymd)
                .Elements.Add("PAT_JNO", Jumin)
            End With
            Dim reqMethods As String = If(isAcceptNO, "selectCarPcmdAcdtRcvNoList", "selectCarPcmdDiagDdList")
            Dim res As DynamicResponse = AutoLoginAndRequestData(reqData, yoyangKiho, reqMethods)
            If res.Result AndAlso res.ListDatas.Rows.Count > 0 Then
                Dim myL As New List(Of herbsCarPatientRecponseRecord)
                With res
                    For ix As Integer = 0 To .ListDatas.Rows.Count - 1
                        Dim myV As New herbsCarPatientRecponseRecord
                        myV.Initialize()
                        myV.Ymd = Trim(.ListDatas.Rows(ix)("DIAG_DD").Value)
                        myV.Ilsu = Trim(.ListDatas.Rows(ix)("MDCT_DDCNT").Value)
                        myV.myHospital = Trim(.ListDatas.Rows(ix)("YKIHO_YN").Value)
                        myV.todayData = Trim(.ListDatas.Rows(ix)("DIAG_DD_YN").Value)
                        myL.Add(myV)
                    Next
                End With
                ' The same flag that chose the query method tells the form how to set itself up.
                herbsCarPatientShow(myL, isAcceptNO)
                result = True
            End If
            Return result
        Catch ex As Exception
            MsgBox("오류가 발생하였습니다.!!" & vbCrLf & vbCrLf & "오류번호 : " & Err.Number & vbCrLf & "오류내용 : " & Err.Description & vbCrLf & "오류함수:herbsPatientListRequest", MsgBoxStyle.Information, "예 제 상 사 (주)")
            Return False
        Finally
            'DB로그 안남기는데 인서트후 오류발생시만 따로 남기도록
        End Try
    End Function

    ''' <summary>
    ''' Opens the patient list form modally, but only when its firstSetting accepts the list and
    ''' flag; otherwise the form is discarded without being shown.
    ''' </summary>
    Public Sub herbsCarPatientShow(hcpL As List(Of herbsCarPatientRecponseRecord), isAcceptNO As Boolean)
        Dim fm As New frmHerbsCarPatient()
        fm.hcpL = hcpL
        If fm.firstSetting(isAcceptNO) Then
            fm.ShowDialog()
        End If
        fm = Nothing
    End Sub


    ''' <summary>
    ''' Fills the caller's list hclL with one record per response row for a date range. The list is
    ''' only appended to, never cleared, so reusing it across calls keeps earlier rows. Birth date,
    ''' name, accept number and resident number are optional filters.
    ''' </summary>
    Public Function herbsCarListRequest(hclL As List(Of herbsCarListRecponseRecord), yoyangKiho As String, Symd As String, Eymd As String, Optional birthDay As String = "", Optional Suname As String = "", Optional acceptNO As String = "", Optional Jumin As String = "") As Boolean
        Dim result As Boolean = False
        Try
            Dim reqData = New DynamicRequest()
            With reqData
                .Elements.Add("FOM_ID", "APCMD001")
                .Elements.Add("FNCT_VER", "002") 'FNCT_VER, 002 => 기존 데이터 파일에서 진료과 코드가 없어졌습니다.(파일규격확인)
                .Elements.Add("YKIHO", yoyangKiho)
                .Elements.Add("DIAG_DD_STD", Symd)
                .Elements.Add("DIAG_DD_END", Eymd)
                ' Blank or whitespace-only filters are left out of the request entirely rather
                ' than sent empty.
                If Trim(birthDay) <> "" Then .Elements.Add("PAT_BTH", birthDay)
                If Trim(Suname) <> "" Then .Elements.Add("PAT_NM", Suname)
                If Trim(acceptNO) <> "" Then .Elements.Add("ACDT_RCV_NO", acceptNO)
                If Trim(Jumin) <> "" Then .Elements.Add("PAT_JNO", Jumin)
            End With

            Dim res As DynamicResponse = AutoLoginAndRequestData(reqData, yoyangKiho, "selectCarPcmd")
            ' A successful call that returns zero rows still yields False and leaves hclL
            ' unchanged.
            If res.Result AndAlso res.ListDatas.Rows.Count > 0 Then
                With res.ListDatas
                    For ix As Integer = 0 To .Rows.Count - 1
                        Dim mV As New herbsCarListRecponseRecord
                        mV.Initialize()
                        mV.yoyangKiho = Trim(.Rows(ix)("YKIHO").Value)
                        mV.Ymd = Trim(.Rows(ix)("DIAG_DD").Value)
                        mV.SNO = Trim(.Rows(ix)("SNO").Value)
                        mV.Suname = Trim(.Rows(ix)("PAT_NM").Value)
                        mV.birthDay = Trim(.Rows(ix)("PAT_BTH").Value)
                        mV.Yuhyung = Trim(.Rows(ix)("INSUP_TP_CD").Value)
                        mV.Ilsu = Trim(.Rows(ix)("MDCT_DDCNT").Value)
                        mV.skGubun = Trim(.Rows(ix)("MSICK_SSICK_TP_CD").Value)
                        mV.skCode = Trim(.Rows(ix)("SICK_SYM").Value)
                        mV.skName = Trim(.Rows(ix)("SICK_SYM_NM").Value)
                        mV.acceptNO = Trim(.Rows(ix)("ACDT_RCV_NO").Value)
                        mV.herbsName = Trim(.Rows(ix)("PCMD_DS_NM").Value)
                        mV.탕전유형 = Trim(.Rows(ix)("PCMD_CPMD_EQP_DIV_CD").Value)
                        mV.처방방제분류 = Trim(.Rows(ix)("PCMD_TGT_DS_CD").Value)
                        mV.변증코드 = Trim(.Rows(ix)("PTID_ETC_DTL_TXT").Value)
                        mV.환자동의여부 = Trim(.Rows(ix)("PTNT_AGRMT_CFR_YN").Value)
                        mV.Chamgo = Trim(.Rows(ix)("RMK_TXT").Value)
                        mV.Reason = Trim(.Rows(ix)("RS_TXT").Value)
                        mV.Status = Trim(.Rows(ix)("USE_YN").Value)
                        mV.uName = Trim(.Rows(ix)("WRTP_NM").Value)
                        mV.delYn = Trim(.Rows(ix)("DEL_YN").Value)
                        mV.Sungbun = Trim(.Rows(ix)("MDHR_PRD_CD").Value)
                        mV.yakjaeName = Trim(.Rows(ix)("MDHR_PRD_NM").Value)
                        mV.useQty = Trim(.Rows(ix)("USE_QTY").Value)
                        hclL.Add(mV)
                    Next
                End With
                result = True
            End If
            Return result
        Catch ex As Exception
            MsgBox("오류가 발생하였습니다.!!" & vbCrLf & vbCrLf & "오류번호 : " & Err.Number & vbCrLf & "오류내용 : " & Err.Description & vbCrLf & "오류함수:herbsPatientListRequest", MsgBoxStyle.Information, "예 제 상 사 (주)")
            Return False
        Finally
            'DB로그 안남기는데 인서트후 오류발생시만 따로 남기도록
        End Try
    End Function

    ''' <summary>
    ''' Escapes text for use inside single-quoted MySQL literals in the update statements below;
    ''' Nothing is turned into an empty string before escaping.
    ''' </summary>
    Private Function SqlText(value As String) As String
        Return MySqlHelper.EscapeString(If(value, ""))
    End Function

    ''' <summary>
    ''' Marks the local row as submitted: it stores the service key from Etc1, sets cd_status to
    ''' '1', and stamps the current user and time. Run it after a successful herbsCarSubmitRequest,
    ''' since Etc1 is only filled there.
    ''' </summary>
    Public Sub herbsCarSubmitUpdate(hcdM As HCheopDataModel)
        ' The time is stored as a 14-digit year-to-second string, built by DATE_FORMAT from now()
        ' on the database side rather than from the client clock.
        Dim sql As String = $" UPDATE hcheopdata SET
        cd_etc1 = '{SqlText(hcdM.Etc1)}',
        cd_status = '1', 
        cd_acuser = '{SqlText(usrR.ID)}', 
        cd_acdate = DATE_FORMAT(now(),'%Y%m%d%H%i%s') 
        WHERE cd_auto = " & hcdM.auto & " "
        My_EXECUTE(myCon, sql, WSREC.DBDir)
    End Sub


    ''' <summary>
    ''' Reverses the submitted state by setting cd_status back to '0' and recording who changed it
    ''' and when; cd_etc1 keeps its earlier value.
    ''' </summary>
    Public Sub herbsCarCancelUpdate(hcdM As HCheopDataModel)
        Dim sql As String = $" UPDATE hcheopdata SET
        cd_status = '0', 
        cd_upuser = '{SqlText(usrR.ID)}', 
        cd_update = DATE_FORMAT(now(),'%Y%m%d%H%i%s') 
        WHERE cd_auto = " & hcdM.auto & " "
        My_EXECUTE(myCon, sql, WSREC.DBDir)
    End Sub

End Module

''' <summary>
''' Thin wrapper whose methods forward to other helpers, reordering or converting arguments on the
''' way.
''' </summary>
Public Class cls출생통보연동
    ''' <summary>
    ''' In the forwarded call, the baby's type, sequence and birth time come before the user record,
    ''' so the argument order differs from this signature.
    ''' </summary>
    Public Function birthInfoSubmitSend(Saup As String, motherJumin As String, motherName As String, babyJumin As String, babyName As String, babyBirthDay As String, babySex As String, Optional ousrR As userRecord = Nothing, Optional babyGubun As String = "", Optional babySeq As String = "", Optional birthTime As String = "") As Boolean
        Return birthInfoSend(Saup, motherJumin, motherName, babyJumin, babyName, babyBirthDay, babySex, babyGubun, babySeq, birthTime, ousrR)
    End Function

    Public Function birthInfoSubmitStatusSend(bilAuto As Double, Optional ousrR As userRecord = Nothing) As Boolean
        Return birthInfoSatusSend(bilAuto, ousrR)
    End Function

    Public Function birthInfoSubmitCancelSend(bilAuto As Double, Optional ousrR As userRecord = Nothing) As Boolean
        Return birthInfoCancelSend(bilAuto, ousrR)
    End Function

    Public Function birthInfoSubmitListSend(Saup As String, Symd As String, Eymd As String, Optional ousrR As userRecord = Nothing, Optional sCancel As String = "N", Optional oStatus As String = "") As Boolean
        ' The site code is turned into its Yoyangno through WKSREC before the list request is
        ' made.
        Return birthInfoSubmitList(WKSREC(Saup).Yoyangno, Symd, Eymd, sCancel, oStatus)
    End Function

    ''' <summary>
    ''' Opens the management form non-modally after firstSetting, so control returns at once and the
    ''' result is always True.
    ''' </summary>
    Public Function birthInfoManagement(Optional ousrR As userRecord = Nothing) As Boolean
        Dim fm As New frmBirthInfoManagement() With {.ousrR = ousrR}
        fm.firstSetting()
        fm.Show()
        Return True
    End Function
End Class
