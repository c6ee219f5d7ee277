Imports pelnodexModCommon.modCommon

''' <summary>
''' 추나요법 횟수 조회 - 관리화면의 횟수 컬럼에서 환자별로 공단 횟수를 묻는다.
''' </summary>
Public Class ChunaLib
    Implements IDisposable

    ' 마지막 요청의 오류코드가 남아 있으면 실패
    Public ReadOnly Property IsRequestError As Boolean
        Get
            Return Trim(modchunaRequestIntf.HiraRequestErrorCode & "") <> ""
        End Get
    End Property

    Public Function GetCount(Jumin As String, Saup As String, Yuhyung As String, Gongsang As String, Ymd As String, acceptNO As String) As Integer
        modchunaRequestIntf.HiraRequestErrorCode = Nothing
        Return modchunaRequestIntf.chunaPatientCountSeek(WKSREC(Saup).Yoyangno, Jumin, Yuhyung, Gongsang, Ymd, acceptNO)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        modchunaRequestIntf.HiraRequestErrorCode = Nothing
        modchunaRequestIntf.HiraRequestErrorMessage = Nothing
    End Sub

End Class
