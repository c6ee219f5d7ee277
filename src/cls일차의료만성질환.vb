''' <summary>
''' Both methods store the caller's user record in usrR, call mod일차의료만성질환.chronicDisTableCreate,
''' then return that module's Boolean result for the patient arguments.
''' </summary>
Public Class cls일차의료만성질환
    Public Function 일차의료만성질환대상자등록(Saup As String, Chart As String, Ymd As String, Suname As String, birthDay As String, Optional ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing) As Boolean
        ' Replaced on every call, so omitting ousrR sets usrR to Nothing instead of keeping an
        ' earlier record.
        usrR = ousrR
        Call mod일차의료만성질환.chronicDisTableCreate()
        Return mod일차의료만성질환.chronicDisPatientSeek(Saup, Chart, Ymd, Suname, birthDay)
    End Function

    Public Function 일차의료만성질환화면호출(menuID As String, Saup As String, Chart As String, Ymd As String,
                                     Suname As String, birthDay As String, Jumin As String, Optional ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing) As Boolean
        usrR = ousrR
        Call mod일차의료만성질환.chronicDisTableCreate()
        ' This result comes from chronicDisSelectLink, which also receives menuID and Jumin.
        Return mod일차의료만성질환.chronicDisSelectLink(menuID, Saup, Chart, Ymd, Suname, birthDay, Jumin)
    End Function

End Class
