''' <summary>
''' A thin entry point for herbal prescription requests. Every method hands its work to
''' modHiraEFormHerbs. Submit and cancel first load the prescription model for rxAuto. The two
''' checklist methods make the same check call, passing one date as both of its date arguments.
''' </summary>
Public Class clsHiraEFormHerbs

    Public Function herbsSubmit(ByVal rxAuto As Long) As Boolean
        Dim herbsRxModel As pelnodexModCommon.HerbsRxModel = pelnodexModCommon.HerbsRxRepository.GetModel(rxAuto)
        ' An unknown rxAuto returns False without sending any request, and herbsCancel follows the
        ' same rule.
        If herbsRxModel Is Nothing Then Return False
        Return modHiraEFormHerbs.herbsSubmitRequest(herbsRxModel)
    End Function

    Public Function herbsCancel(ByVal rxAuto As Long) As Boolean
        Dim herbsRxModel As pelnodexModCommon.HerbsRxModel = pelnodexModCommon.HerbsRxRepository.GetModel(rxAuto)
        If herbsRxModel Is Nothing Then Return False
        Return modHiraEFormHerbs.herbsCancelRequest(herbsRxModel)
    End Function

    Public Function herbsPatientList(ByVal yoyangKiho As String, ByVal Symd As String, Eymd As String, ByVal Yuhyung As String, Gongsang As String, Optional ByVal Weibgu As String = "2", Optional ByVal Jumin As String = "", Optional ByVal Meonheo As String = "") As Boolean
        ' The last argument to the request is always an empty string, and Weibgu is "2" when the
        ' caller omits it.
        Return modHiraEFormHerbs.herbsPatientListRequest(yoyangKiho, Symd, Eymd, Yuhyung, Gongsang, Weibgu, Jumin, Meonheo, "")
    End Function

    Public Function herbsPatientCount(ByVal yoyangKiho As String, ByVal Jumin As String, Ymd As String, ByVal Yuhyung As String, Gongsang As String, Optional ByVal Disease As String = "", Optional ByVal Gu As String = "") As Integer
        Return modHiraEFormHerbs.herbsPatientCountRequest(yoyangKiho, Jumin, Ymd, Yuhyung, Gongsang, Disease, Gu)
    End Function

    Public Function herbsServer() As Boolean
        Return modHiraEFormHerbs.herbsServerRequest()
    End Function

    Public Function herbsCheckListSubmitCheck(ByVal yoyangKiho As String, ByVal Jumin As String, Ymd As String) As Boolean
        Dim Sucheck As String
        ' UCase makes "y" count as well as "Y", so an empty reply or any other reply gives False.
        Sucheck = UCase(modHiraEFormHerbs.checkListSubmitCheck(yoyangKiho, Jumin, Ymd, Ymd))
        If Sucheck <> "Y" Then Return False
        Return True
    End Function

    Public Function herbsSelectLink(ByVal menuID As String, ByVal yoyangKiho As String, ByVal Jumin As String, ByVal Ymd As String, Optional ByVal Suname As String = "", Optional ByVal docName As String = "", Optional ByVal docLic As String = "") As Boolean
        ' The check result is passed on unchanged here, without the upper-casing that
        ' herbsCheckListSubmitCheck applies.
        Dim Sucheck As String = modHiraEFormHerbs.checkListSubmitCheck(yoyangKiho, Jumin, Ymd, Ymd)
        Return modHiraEFormHerbs.selectLinkHerbs(menuID, yoyangKiho, Jumin, Ymd, Sucheck, Suname, docName, docLic)
    End Function

End Class
