' Wraps the sending, cancelling, patient lookup and management screen for these prescription
' records behind one class. Each entry point first stores the caller's user record in a shared
' module variable, then hands off to modHerbsCar or a form. Send and cancel look the record up by
' cd_auto and run the local update step only after the request returns True.
Imports pelnodexModCommon

Public Class clsHerbsCar
    ''' <summary>
    ''' 한약대소정보 형식 처방약 환자전송
    ''' </summary>
    ''' <param name="cdAuto">cd_auto</param>
    Public Function herbsCarSubmit(cdAuto As Double, Optional ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing) As Boolean
        ' cdAuto is concatenated straight into the filter text, and a model whose auto is 0 is
        ' treated as no matching record.
        Dim model As HCheopDataModel = HCheopDataData.GetModel("*", " AND cd_auto = " & cdAuto & " ")
        If model.auto = 0 Then
            Return False
        End If

        modchunaRequestIntf.usrR = ousrR
        ' herbsCarSubmitUpdate runs only when the request returns True; a failed send skips it and
        ' returns False.
        If (modHerbsCar.herbsCarSubmitRequest(model)) Then
            Call modHerbsCar.herbsCarSubmitUpdate(model)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 한약대소정보 형식 처방약 보낸 데이터 취소요청
    ''' </summary>
    ''' <param name="cdAuto">cd_auto</param>
    Public Function herbsCarCancel(cdAuto As Double, Optional ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing) As Boolean
        Dim model As HCheopDataModel = HCheopDataData.GetModel("*", " AND cd_auto = " & cdAuto & " ")
        If model.auto = 0 Then
            Return False
        End If

        modchunaRequestIntf.usrR = ousrR
        ' The cancel update likewise runs only after the request returns True.
        If (modHerbsCar.herbsCarCancelRequest(model, "1")) Then
            Call modHerbsCar.herbsCarCancelUpdate(model)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 한약대소정보 형식 처방약 환자조회 및 데이터 추가(병원 -> 약제실)
    ''' </summary>
    Public Function herbsCarPatientList(yoyangKiho As String, Ymd As String, acceptNO As String, Jumin As String, Optional isAcceptNO As Boolean = False, Optional ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing) As Boolean
        usrR = ousrR
        Return modHerbsCar.herbsCarPatientListRequest(yoyangKiho, Ymd, acceptNO, Jumin, isAcceptNO)
    End Function

    ''' <summary>
    ''' 한약대소정보 형식 처방약 관리 화면 호출
    ''' </summary>
    ''' <param name="tPJINCHAL">CD_AUTO</param>
    Public Function herbsCarManagement(tPJINCHAL As String, Optional ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing) As Boolean
        usrR = ousrR
        ' PJINCHAL is set before the form is built and firstSetting runs, and the function returns
        ' True whenever no exception occurs.
        modchunaRequestIntf.PJINCHAL = tPJINCHAL
        Dim frm As New frmHerbsCarManagement
        Call frm.firstSetting()
        frm.Show()
        Return True
    End Function
End Class
