' Builds a patient record from one row of a HIRA dynamic response, and sends dynamic requests
' after first attempting a certificate login. It converts local insurance type, medical-aid class
' and injury codes into the codes used by those requests. It also reads an accept number, doctor
' name and license, and doctor designation from the local bh and doctor tables. Each lookup
' escapes its values through SqlText, concatenates them into SQL text, and reads only the first
' row of a result sorted newest date first.
Imports System.Windows.Forms
Imports pelnodexModCommon

Public Class ChunaPatientData
    Inherits ChunaHiraHospInfoData

    ''' <summary>
    ''' Reads the code, date and deletion-status columns of row index as strings, and turns the
    ''' total-count column into an integer.
    ''' </summary>
    Public Sub New(res As HIRA.DynamicEntry.ResponseModel.DynamicResponse, index As Integer)
        YCode = res.GetDataResultByColName(index, "MDFEE_CD") ' 진료행위코드
        Ymd = res.GetDataResultByColName(index, "DIAG_DD") ' 진료일자
        DelYn = res.GetDataResultByColName(index, "DEL_YN") ' 진료내역상태
        Dim tcount As String = res.GetDataResultByColName(index, "TOT_CNT") ' 총건수

        ' TryParse sets TotalCount to 0 when TOT_CNT is empty or not a number.
        Integer.TryParse(tcount, TotalCount) ' 총건수
    End Sub

End Class

Module modHiraEFormCommon

    '----------------------------------------------------------------------
    ' Function : 공단에 요청시 Login여부 체크하여, 필요 시 자동로그인 후 리턴
    Public Function AutoLoginAndRequestData(req As HIRA.DynamicEntry.Model.DynamicRequest, yoyangkiho As String, fnctNm As String) As HIRA.DynamicEntry.ResponseModel.DynamicResponse
        ' The request is sent whether or not TryLogin succeeds, because its result is not checked.
        ' The login manager is disposed when the Using block ends, including when requestData
        ' throws.
        Using clm As New CertificationLoginManager(CertificationAutoLoginKind.Down)
            clm.TryLogin()

            Dim result As HIRA.DynamicEntry.ResponseModel.DynamicResponse = req.requestData(yoyangkiho, fnctNm)
            ' The latest request's error code and message overwrite the previous ones, so callers
            ' can check the last failure without holding the response.
            modchunaRequestIntf.HiraRequestErrorCode = result.ErrorCode
            modchunaRequestIntf.HiraRequestErrorMessage = result.ErrorMessage

            Return result
        End Using
    End Function

    ' <function> 유형번호 공단 유형번호로 변환 - 기관용
    Public Function hiraYuhyungSeek(Yuhyung As String, Gongsang As String) As String
        ' Example: Yuhyung "04" with Gongsang "7" gives "7", and with "1" gives "4"; "07" always
        ' gives "8"; "06", "08" and any other type give "". Yuhyung is trimmed, but Gongsang is
        ' only upper-cased.
        Select Case Trim(Yuhyung)
            Case "04"
                Select Case UCase(Gongsang)
                    Case "4", "7" : hiraYuhyungSeek = "7" '국가보훈공상
                    Case Else : hiraYuhyungSeek = "4" '보험
                End Select
            Case "05"
                Select Case UCase(Gongsang)
                    Case "4", "7" : hiraYuhyungSeek = "7" '국가보훈공상
                    Case Else : hiraYuhyungSeek = "5" '의료급여
                End Select
            Case "07"
                hiraYuhyungSeek = "8" '자보
            Case Else
                hiraYuhyungSeek = ""
        End Select
    End Function

    ' <function> 의료급여 환자 종별부호 구하기 - 기관용
    Public Function hiraJongblSeek(Jongbl As String, Saup As String, Weibgu As String, Yuhyung As String) As String
        ' Only type "05" yields a class code; any other type returns "" before Jongbl is examined.
        If Trim(Yuhyung) <> "05" Then
            hiraJongblSeek = ""
            Exit Function
        End If

        Select Case Trim(Jongbl)
            ' The match is on the trimmed value, but Jongbl is returned as given, so "1 " comes
            ' back with its space.
            Case "1", "2", "4" : hiraJongblSeek = Jongbl '의료급여1종 2종가족,3종이라도 헌혈증심사분은 6번으로 처리, 행려자는 4번
            Case "7"
                ' And does not short-circuit, so WKSREC(CInt(Saup)) is evaluated even when Weibgu
                ' is not "2", and a Saup that CInt cannot convert throws. Weibgu "2" gives "6"
                ' unless that entry's kSetup10 is "m" or "M".
                If (Trim(Weibgu) = "2") And UCase(WKSREC(CInt(Saup)).kSetup10) <> "M" Then
                    hiraJongblSeek = "6"
                Else
                    hiraJongblSeek = "8" '장애인
                End If
            Case Else : hiraJongblSeek = ""
        End Select
    End Function

    ' <function> 산재공상 부호 변환 - 기관용
    Public Function hiraGongsangSeek(Gongsang As String, Yuhyung As String) As String
        ' Listed codes are returned in their original case, so "c" matches and returns "c".
        ' Anything else, including "", becomes "0". Yuhyung is not used.
        Select Case UCase(Gongsang)
            Case "1", "4", "7", "8", "9", "C", "E", "F", "G", "H"
                hiraGongsangSeek = Gongsang
            Case Else
                hiraGongsangSeek = "0"
        End Select
    End Function

    ' SQL 문자열 값 이스케이프
    Private Function SqlText(value As String) As String
        ' Nothing becomes "". Doubling backslashes and single quotes keeps the value inside its
        ' quoted SQL literal.
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ' <function> 접수번호 구하기
    Public Function acceptNOSeek(Chart As String, Yuhyung As String, Ymd As String) As String
        Dim sqls As String
        Dim coTab As DataTable
        sqls = " SELECT bh_acceptno FROM bh "
        sqls = sqls + " WHERE bh_chart = '" + SqlText(Chart) + "' "
        sqls = sqls + " AND bh_yuhyung = '" + SqlText(Yuhyung) + "' "
        ' Ymd is compared as quoted text, and the descending sort makes row 0 the latest visit on
        ' or before Ymd.
        sqls = sqls + " AND bh_chymd <= '" + SqlText(Ymd) + "' "
        sqls = sqls + " ORDER BY bh_chymd DESC "
        coTab = My_SELECT(myCon, sqls, WSREC.DBDir)

        If coTab.Rows.Count < 1 Then
            acceptNOSeek = ""
        Else
            acceptNOSeek = Trim(coTab.Rows(0)("bh_acceptno") & "")
        End If
        coTab = Nothing
    End Function

    ' <function> 의사명 구하기
    Public Function doctorNameSeek(Jinchal As String, Ymd As String, Optional ByRef docMeonheo As String = "") As String
        Dim sqls As String
        Dim coTab As DataTable
        sqls = " SELECT doctor_name, doctor_meonheo FROM doctor "
        sqls = sqls + " WHERE doctor_code = '" + SqlText(Jinchal) + "' "
        ' A doctor row matches if it started on or before Ymd and either has no stop date or
        ' stopped on or after Ymd. Among matches, the newest start date is used.
        sqls = sqls + " AND (( doctor_jungji = '' AND doctor_ymd <= '" + SqlText(Ymd) + "' ) "
        sqls = sqls + " OR ( doctor_jungji <> '' AND doctor_ymd <= '" + SqlText(Ymd) + "' AND doctor_jungji >= '" + SqlText(Ymd) + "' )) "
        sqls = sqls + " ORDER BY doctor_ymd DESC "
        coTab = My_SELECT(myCon, sqls, WSREC.DBDir)

        If coTab.Rows.Count < 1 Then
            docMeonheo = ""
            doctorNameSeek = ""
        Else
            docMeonheo = Trim(coTab.Rows(0)("doctor_meonheo") & "")
            doctorNameSeek = Trim(coTab.Rows(0)("doctor_name") & "")
        End If
        coTab = Nothing
    End Function

    ' <function> 진찰의사 구하기
    Public Function jinchalNameSeek(Jinchal As String, Ymd As String) As String
        Dim sqls As String
        Dim coTab As DataTable
        ' Same date filter as doctorNameSeek, but only doctor_myung is returned.
        sqls = " SELECT doctor_myung FROM doctor "
        sqls = sqls + " WHERE doctor_code = '" + SqlText(Jinchal) + "' "
        sqls = sqls + " AND (( doctor_jungji = '' AND doctor_ymd <= '" + SqlText(Ymd) + "' ) "
        sqls = sqls + " OR ( doctor_jungji <> '' AND doctor_ymd <= '" + SqlText(Ymd) + "' AND doctor_jungji >= '" + SqlText(Ymd) + "' )) "
        sqls = sqls + " ORDER BY doctor_ymd DESC "
        coTab = My_SELECT(myCon, sqls, WSREC.DBDir)

        If coTab.Rows.Count < 1 Then
            jinchalNameSeek = ""
        Else
            jinchalNameSeek = Trim(coTab.Rows(0)("doctor_myung") & "")
        End If
        coTab = Nothing
    End Function

    ' <function> 유형명
    Public Function yuhyungNameSeek(Yuhyung As String) As String
        ' Types "06", "08" and "09" have names here, although hiraYuhyungSeek maps them to "".
        Select Case Trim(Yuhyung)
            Case "04" : yuhyungNameSeek = "보험"
            Case "05" : yuhyungNameSeek = "의급"
            Case "06" : yuhyungNameSeek = "일반"
            Case "07" : yuhyungNameSeek = "자보"
            Case "08" : yuhyungNameSeek = "산재"
            Case "09" : yuhyungNameSeek = "100%"
            Case Else : yuhyungNameSeek = ""
        End Select
    End Function

End Module
