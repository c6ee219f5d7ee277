' Forwards a link request to mod일차의료만성질환.selectLink after storing the caller's user record,
' covering a window from six months before Ymd up to Ymd.
Imports Hira.Dynamic
Imports HIRA.DynamicEntry.Model
Imports pelnodexCalculateStructure.clsCalculateStructure
Imports pelnodexModCommon.modCommon

Public Class clsHiraEFormBase
    Public Function agentSelectLink(ByVal menuID As String, ByVal Saup As String, Suname As String, ByVal birthDay As String, ByVal acceptNO As String, ByVal Ymd As String, Optional ByVal ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing) As Boolean

        usrR = ousrR
        Dim tYmd As String = Ymd
        ' For example, 20240831 becomes 2024-08-31; six months earlier is 2024-02-29, so sYmd is
        ' 20240229.
        Dim sYmd As String = Format(DateAdd("m", -6, Format(Val(Ymd), "0000-00-00")), "yyyyMMdd")

        Return mod일차의료만성질환.selectLink(menuID, Saup, Suname, birthDay, "", "", "", acceptNO, sYmd, tYmd, Ymd, "")
    End Function

End Class
