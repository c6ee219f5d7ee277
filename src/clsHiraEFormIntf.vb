' Exposes chuna requests and the request error state to callers. Count and date queries go
' straight to modchunaRequestIntf. Insert, submit and management first copy the optional user
' record into the shared usrR and make sure the chunalist table exists. Cancel also needs the
' agent directory and a stored record. GetChunaPatientDataList builds its own DynamicRequest,
' sends it through AutoLoginAndRequestData and keeps only the rows not marked deleted. The error
' code and message properties read shared state, which the constructor and Dispose clear.
Imports HIRA.DynamicEntry.Model
Imports HIRA.DynamicEntry
Imports pelnodexModCommon.modCommon
Imports pelnodexModCommon.M6
Imports pelnodexCalculateStructure.clsCalculateStructure
Imports System.Security.Cryptography
Imports System.IO
Imports System.Xml.XPath
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.EventArgs
Imports FarPoint.Win.Spread
Imports GrapeCity.Spreadsheet
Imports pelnodexModComSpread
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports System.Runtime.InteropServices
Imports DevExpress.XtraSplashScreen

Public Class clsHiraEFormIntf
    Implements IDisposable

    Public Sub New()
        MyBase.New()
        ' The error fields live outside this instance, so creating an instance resets whatever an
        ' earlier request left behind.
        HiraRequestErrorCode = Nothing
        HiraRequestErrorMessage = Nothing
    End Sub

    Public ReadOnly Property RequestErrorCode() As String
        Get
            Return HiraRequestErrorCode
        End Get
    End Property

    Public ReadOnly Property RequestErrorMessage() As String
        Get
            Return HiraRequestErrorMessage
        End Get
    End Property

    Public Function patientChunaCount(ByVal yoyangKiho As String, ByVal Jumin As String, Yuhyung As String, ByVal Gongsang As String, Ymd As String, ByVal acceptNO As String) As Integer
        Return modchunaRequestIntf.chunaPatientCountSeek(yoyangKiho, Jumin, Yuhyung, Gongsang, Ymd, acceptNO)
    End Function


    Public Function chunaPatientDate(ByVal yoyangKiho As String, ByVal Jumin As String, Yuhyung As String, ByVal Gongsang As String, Ymd As String, ByVal acceptNO As String) As Boolean
        Return modchunaRequestIntf.chunaPatientDateSeek(yoyangKiho, Jumin, Yuhyung, Gongsang, Ymd, acceptNO)
    End Function

    Public Function chunaListInsert(ByVal ojrR As jrRecord, ByVal ojyR() As jyRecord, ByVal ojsR() As jsRecord, ByVal acceptNO As String, Optional ByVal ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing, Optional ByRef clAuto As Double = 0) As Boolean
        ' usrR is overwritten even when ousrR is omitted, which leaves it as Nothing.
        usrR = ousrR
        TableCreate(myCon, "", WSREC.DBDir, "chunalist")

        ' clAuto is passed on by reference, so the caller sees the value the checking step sets.
        Return modchunaRequestIntf.chunaListChecking(ojrR, ojyR, ojsR, acceptNO, clAuto)
    End Function

    Public Function chunaHiraSubmit(ByVal clAuto As Double, Optional ByVal ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing) As Boolean
        usrR = ousrR
        TableCreate(myCon, "", WSREC.DBDir, "chunalist")

        Return modchunaRequestIntf.chunaSubmitShow(clAuto, "0")
    End Function

    Public Function chunaManagement(ByVal tPJINCHAL As String, Optional ByVal ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing) As Boolean
        usrR = ousrR
        PJINCHAL = tPJINCHAL
        TableCreate(myCon, "", WSREC.DBDir, "chunalist")
        Dim hSetup As New frmHEFChunaManagement
        hSetup.firstSetting()
        ' The form is shown modelessly, so the method returns True at once, whatever the user then
        ' does in the form.
        hSetup.Show()
        Return True
    End Function

    Public Function chunaHiraCancel(ByVal jrAuto As Double, jyAuto As Double, ByVal Chart As String, ByVal Ymd As String, Optional ByVal ousrR As pelnodexVarSetup.clsVarSetup.userRecord = Nothing) As Boolean
        Dim oclR As chunaListRecord
        oclR = New chunaListRecord
        ' Without the agent directory the call stops here, before usrR is changed.
        If Not Directory.Exists(HIRAEDIR) Then
            Msg("심평원 Agent 설치후 작업하세요.!!", MessageBoxButtons.OK, 1, "")
            Return False
        End If
        usrR = ousrR
        TableExist(myCon, "", WSREC.DBDir, "chunalist", True)
        ' If no stored record is found for this chart and date, the method returns False and sends
        ' no cancel request.
        If clReadFromChart(oclR, jrAuto, jyAuto, Chart, Ymd) = False Then Return False
        Return chunaCancelRequest(oclR)

    End Function

    Public Function GetChunaPatientDataList(ByVal yoyangKiho As String, ByVal jumin As String, yuhyung As String, ByVal gongsang As String, ByVal ymd As String, ByVal acceptNO As String, ByVal sagoYmd As String) As List(Of ChunaHiraHospInfoData)

        Dim retList As New List(Of ChunaHiraHospInfoData)
        Dim insuType As String = hiraYuhyungSeek(yuhyung, gongsang)
        ' This conversion runs before the Try, so a ymd without a numeric year prefix throws to
        ' the caller. For 20240315 the range becomes 20240101 to 20241231.
        Dim Year As Integer = Left(ymd, 4)
        Dim syear As String = String.Format("{0}0101", Year)
        Dim eyear As String = String.Format("{0}1231", Year)

        Try
            Dim hiraRequest As DynamicRequest = New DynamicRequest
            Dim elements As HIRA.DynamicEntry.Model.Data = hiraRequest.Elements

            elements.Add("YKIHO", yoyangKiho)
            elements.Add("PAT_JNO", jumin)

            ' Type "07" drops the year filter and instead sends acceptNO as ACDT_RCV_NO, with an
            ' open range from 20000101 to 20991231.
            If Trim(yuhyung) <> "07" Then
                elements.Add("DIAG_YR", Left(ymd, 4))
            End If
            elements.Add("SEARCH_GUBUN", "1")
            elements.Add("INSUP_TP_CD", insuType)
            If Trim(yuhyung) = "07" Then
                elements.Add("ACDT_RCV_NO", acceptNO)
                elements.Add("DIAG_DD_FROM", "20000101")
                elements.Add("DIAG_DD_TO", "20991231")
            Else
                elements.Add("DIAG_DD_FROM", syear)
                elements.Add("DIAG_DD_TO", eyear)
            End If
            elements.Add("CURRENT_PAGE", "1")
            ' Only the first page, of at most 300 rows, is requested, and later pages are never
            ' fetched.
            elements.Add("RECORD_COUNT_PER_PAGE", "300")


            Dim hiraResponse As ResponseModel.DynamicResponse = modHiraEFormCommon.AutoLoginAndRequestData(hiraRequest, yoyangKiho, "selectYadmChunaList")
            ' A failed result leaves the list empty instead of raising an error.
            If hiraResponse.Result Then
                For listIdx = 0 To hiraResponse.ListDatas.Rows.Count - 1
                    Dim hiraRx As New ChunaPatientData(hiraResponse, listIdx)
                    If hiraRx.DelYn <> "Y" Then retList.Add(hiraRx)
                Next
            End If

            hiraResponse = Nothing

        Catch ex As Exception
            ' After the message box closes, the rows added before the failure are still returned.
            MsgBox("오류가 발생하였습니다.!!" & vbCrLf & vbCrLf & "오류번호 : " & Err.Number & vbCrLf & "오류내용 : " & Err.Description & vbCrLf & "오류함수:chunaPatientDateSeek", MsgBoxStyle.Information, "가나다 시스템 (주)")
        End Try

        Return retList

    End Function

#Region " IDisposable Support "
    Private disposedValue As Boolean

    Protected Overridable Sub Dispose( _
                    ByVal disposing As Boolean)
        ' The fields are cleared only on the first explicit Dispose. disposedValue is set on every
        ' path, so later calls do nothing.
        If Not Me.disposedValue Then
            If disposing Then
                HiraRequestErrorCode = Nothing
                HiraRequestErrorMessage = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        System.GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
