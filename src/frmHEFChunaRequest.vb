' Loads one chuna list record by its auto key, shows its patient, doctor and code fields with the
' doctor's workload figures, and lets the user set treatment start and end times before
' submitting. firstSetting must run before the form is shown: it fills the shared clR record and
' picks the layout from submitType and Yuhyung, then chunaDisplay fills the controls. cmdSend
' either updates only the time columns (submitType "1") or passes clR to chunaSubmitExecute.
' onSubmit tells the caller whether the submit path ran.
Imports pelnodexModCommon
Imports MySql.Data.MySqlClient

Public Class frmHEFChunaRequest
    Public submitType As String
    Public onSubmit As Boolean
    Dim clR As chunaListRecord

    ''' <summary>
    ''' Returns False without changing the layout when clReadFromAuto fails; otherwise clR is filled
    ''' here and every other method reads it.
    ''' </summary>
    Public Function firstSetting(ByVal clAuto As Double) As Boolean
        '**********************************
        '* 자동차보험서식에서 수정클릭시 사용
        '**********************************
        If clReadFromAuto(clR, clAuto) = False Then Return False

        '구분
        Select Case submitType
            ' "1" shows only the Jabo panel at height 164. Any other value shows the full form at
            ' height 493, and Yuhyung "07" reuses the year box for the accident acceptance number,
            ' widened to 150.
            Case "1"
                pnlBase.Visible = False
                pnlJabo.Visible = True
                lblYyyy.Text = "치료기간 "
                Me.Height = 164
            Case Else
                Select Case Trim(clR.Yuhyung)
                    Case "07"
                        pnlJabo.Visible = False
                        lblYyyy.Text = "사고접수번호 "
                        txtYy.Width = 150
                        Me.Height = 493
                    Case Else
                        pnlJabo.Visible = False
                        Me.Height = 493
                End Select
        End Select

        chunaDisplay()

        Return True
    End Function

    Private Sub chunaDisplay()
        Dim Ilsu As Long, Count As Long, Avg As Double

        txtChart.Text = clR.Chart
        txtYuhyung.Text = clR.Yuhyung
        txtSuname.Text = clR.Suname
        txtSex.Text = clR.Sex
        txtWeibgu.Text = IIf(Trim(clR.Weibgu) = "1", "입원", "외래")
        ' Ymd is an 8-digit year-month-day string; the "0000-00-00" format inserts dashes so the
        ' picker can parse it.
        dtpYmd.Value = Format(Val(clR.Ymd), "0000-00-00")
        txtDocName.Text = clR.docName
        txtDocLicense.Text = clR.docLicense
        ' Mid from position 2 drops the first character of the joined text, which is the leading
        ' "/" when the first skCodes element is empty.
        txtSkcode.Text = Mid(Join(clR.skCodes, "/"), 2)
        txtYscode.Text = clR.ysCode
        txtYcode.Text = clR.yCode
        txtYsmyung.Text = clR.ysMyung
        If Trim(clR.Yuhyung) = "07" Then
            txtYy.Text = clR.acceptNO
        Else
            txtYy.Text = Strings.Left(clR.Ymd, 4)
        End If

        txtChartCount.Text = chunaPatientCountSeek(clR.yoyangKiho, clR.Jumin,
            clR.Yuhyung, clR.Gongsang, clR.Ymd, clR.acceptNO)

        txtYm.Text = Format(Val(Strings.Left(clR.Ymd, 6)), "0000-00")

        '의사별건수
        Ilsu = doctorIlsuSeek(clR.Saup, clR.Jinchal, clR.Ymd)
        Count = chunaCountSeek(clR.Saup, clR.Jinchal, clR.Ymd, clR.Yuhyung)
        ' Average is treatments per working day, rounded to a whole number, e.g. 45 / 20 = 2.25
        ' gives 2. It stays 0 when Ilsu is 0, so there is no division by zero.
        Avg = 0
        If Ilsu > 0 Then
            Avg = RoundD(Count / Ilsu, 0)
        End If

        txtIlsu.Text = Format(Ilsu, "#,##0")
        txtCount.Text = Format(Count, "#,##0")
        txtAverage.Text = Format(Avg, "#,##0")

        ' An empty stored time defaults to now. Otherwise the 12-digit value is reformatted with
        ' dashes, a space and a colon.
        If Trim(clR.sDate) = "" Then
            dtpSTime.Value = Format(Now, "yyyy-MM-dd HH:mm")
        Else
            dtpSTime.Value = Format(Val(clR.sDate), "0000-00-00 00:00")
        End If
        If Trim(clR.eDate) = "" Then
            dtpETime.Value = Format(Now, "yyyy-MM-dd HH:mm")
        Else
            dtpETime.Value = Format(Val(clR.eDate), "0000-00-00 00:00")
        End If

    End Sub

    Private Sub Form_Unload(ByVal Cancel As Integer)
        Dispose()
    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub cmdSend_Click(sender As Object, e As EventArgs) Handles cmdSend.Click
        Dim tmpS As String

        If Trim(clR.Yuhyung) = "07" Then    '자동차보험
            With clR
                ' Only hours and minutes come from the pickers; the date part is always Ymd. Both
                ' values are written into clR before the acceptNO check, so clR is changed even
                ' when the send is refused.
                .sDate = clR.Ymd & Format(dtpSTime.Value, "HHmm")
                .eDate = clR.Ymd & Format(dtpETime.Value, "HHmm")
                If Trim(.acceptNO) = "" Then
                    MsgBox("자동차보험은 사고접수번호를 등록하여야 합니다.!!", vbInformation, "샘 플 시 스 템 (주)")
                    Exit Sub
                End If
            End With
        End If

        Select Case Trim(submitType)
            Case "1"    '시작 종료시간만 서식자료에 업데이트한다.

                tmpS = " UPDATE chunalist SET "

                If Trim(clR.Yuhyung) = "07" Then
                    ' Time columns are written only for type "07"; other types update just the
                    ' user and update stamp.
                    tmpS &= " cl_sdate = '" & MySqlHelper.EscapeString(clR.sDate & "") & "', "     'YYYYMMDDHHMM
                    tmpS &= " cl_edate = '" & MySqlHelper.EscapeString(clR.eDate & "") & "', "     'YYYYMMDDHHMM
                End If

                tmpS &= " cl_upuser = '" & MySqlHelper.EscapeString(USERNAME & "") & "', "
                tmpS &= " cl_update = DATE_FORMAT(now(),'%Y%m%d%H%i%s') "

                tmpS &= " WHERE cl_auto = " & clR.Auto & " "

                My_EXECUTE(myCon, tmpS, WSREC.DBDir)

                onSubmit = True

            Case Else
                ' onSubmit takes whatever chunaSubmitExecute returns.
                onSubmit = chunaSubmitExecute(clR)

        End Select

        Me.Close()

    End Sub

    ''' <summary>
    ''' Enter moves focus from start time to end time, then to the send button.
    ''' </summary>
    Private Sub dtpSTime_KeyDown(sender As Object, e As KeyEventArgs) Handles dtpSTime.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                dtpETime.Focus()
        End Select
    End Sub

    Private Sub dtpETime_KeyDown(sender As Object, e As KeyEventArgs) Handles dtpETime.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                cmdSend.Focus()
        End Select
    End Sub
End Class
