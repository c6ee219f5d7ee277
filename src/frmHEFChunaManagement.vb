' Lists chuna therapy records from the chunalist table in a FarPoint Spread grid and lets the user
' submit or cancel them. firstSetting must run after construction: it fills the filter combos,
' attaches the chart textbox handlers and sets isLoaded. Filter changes, Seek and each submit or
' cancel action all end in listLoad, which validates the controls and passes plain codes to
' chunaListLoad to rebuild the grid. Each row keeps its record's Auto key in a hidden-purpose
' column, and submit and cancel read it back from checked rows (column 8) or the clicked button
' (column 9), then reload the list.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports pelnodexModCommon
Imports pelnodexModComSpread
Imports DevComponents.DotNetBar.Controls

Public Class frmHEFChunaManagement
    ''' <summary>
    ''' Guards the event handlers: cmbJinchal_Enter clears it while the room combo is refilled so
    ''' that refilling does not trigger listLoad; firstSetting and the Load handler set it.
    ''' </summary>
    Private isLoaded As Boolean

    ''' <summary>
    ''' First two characters of the business combo text, e.g. "01 사업자" gives "01"; used when
    ''' refilling the room list.
    ''' </summary>
    Private ReadOnly Property Saup As String
        Get
            Return Strings.Left(cmbSaup.Text, 2)
        End Get
    End Property

    ''' <summary>
    ''' Start date as an eight-digit yyyyMMdd string, so it can be compared as text with the date
    ''' columns.
    ''' </summary>
    Private ReadOnly Property Symd As String
        Get
            Return Format(dtpSymd.Value, "yyyyMMdd")
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        ' The grid stays empty until the first listLoad.
        sprList.ActiveSheet.RowCount = 0
    End Sub

    ''' <summary>
    ''' Must be called before the user works with the form; always returns True.
    ''' </summary>
    Public Function firstSetting() As Boolean
        ' 커서모양 변경 
        Call modComSpread.SpreadSetCursor(Me)

        ' Both pickers start on today, so the first search covers a single day.
        dtpSymd.Value = Format(Now, "yyyy-MM-dd")
        dtpEymd.Value = Format(Now, "yyyy-MM-dd")

        '사업자 
        Call saupComboSet()

        ' Only the text is set here; the room list itself is filled each time the combo gets
        ' focus.
        cmbJinchal.Text = "00 전체"

        ' listLoad reads the first two characters; only "04" and "07" act as filters, anything
        ' else becomes "00".
        With cmbYuhyung
            .Items.Clear()
            .Items.Add("00 전체")
            .Items.Add("04 보험+의급")
            .Items.Add("07 자동차보험")
            .SelectedIndex = 0
        End With

        ' When PJINCHAL is set, the room is fixed to it, with its name looked up for today, and
        ' the combo is disabled.
        If Trim(PJINCHAL) <> "" Then
            With cmbJinchal
                .Text = PJINCHAL & " " & jinchalNameSeek(PJINCHAL, Format(Now, "yyyyMMdd"))
                .Enabled = False
            End With

        End If

        txtChartEvent_Set(txtChart)

        ' Set last so that the SelectedIndex changes above do not start a reload.
        isLoaded = True

        Return True
    End Function

    ''' <summary>
    ''' Fills the business combo with the distinct doctor_saup of doctors whose kwamok is '80' or
    ''' higher (a text comparison); each item is "&lt;code&gt; 사업자".
    ''' </summary>
    Private Sub saupComboSet()

        '사업자 selectComboBox
        Dim iTbl As DataTable

        cmbSaup.Items.Clear()

        '2021.03.04
        Dim stQuery As String = " SELECT DISTINCT doctor_saup FROM doctor "
        stQuery = stQuery & " WHERE doctor_kwamok >= '80' "
        stQuery = stQuery & " ORDER BY doctor_saup ASC "

        iTbl = modCommon.My_SELECT(modCommon.myCon, stQuery, modCommon.WSREC.DBDir)

        ' With no rows the combo stays empty and disabled; listLoad then rejects the search
        ' because Val of an empty code is 0.
        If iTbl.Rows.Count < 1 Then
            iTbl = Nothing
            cmbSaup.Enabled = False
            Return
        End If

        For Each ir As DataRow In iTbl.Rows
            cmbSaup.Items.Add(Trim(ir("doctor_saup") & "") & " 사업자")
        Next

        iTbl = Nothing

        ' A single business leaves nothing to choose, so the combo is locked on it.
        If cmbSaup.Items.Count < 2 Then
            cmbSaup.Enabled = False
        Else
            cmbSaup.Enabled = True
        End If

        cmbSaup.SelectedIndex = 0

    End Sub

    Private Sub cmbJinchal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbJinchal.SelectedIndexChanged
        If isLoaded Then
            Call listLoad()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the room list on every focus for the current business and start date; isLoaded is
    ''' cleared so the Clear and Text assignments inside do not reload the grid.
    ''' </summary>
    Private Sub cmbJinchal_Enter() Handles cmbJinchal.Enter
        isLoaded = False

        Call jinchalComboSet(Saup, Symd)

        isLoaded = True
    End Sub

    ''' <summary>
    ''' Lists doctors active on Ymd: no stop date and started on or before Ymd, or started by Ymd
    ''' with a stop date on or after it. GROUP BY doctor_code yields one item per code.
    ''' </summary>
    Private Sub jinchalComboSet(Saup As String, Ymd As String)
        Dim iTbl As DataTable
        Dim selText As String

        ' Saved so the user's choice survives the Items.Clear below.
        selText = cmbJinchal.Text

        cmbJinchal.Items.Clear()
        cmbJinchal.Items.Add("00 전체")

        Dim stQuery As String = " SELECT doctor_code, doctor_myung, MAX(doctor_ymd) AS ymd FROM doctor "
        stQuery = stQuery & " WHERE (( doctor_jungji = '' AND doctor_ymd <= '" & Ymd & "' ) "
        stQuery = stQuery & " OR ( doctor_jungji <> '' AND doctor_ymd <= '" & Ymd & "' AND doctor_jungji >= '" & Ymd & "' )) "

        ' A blank business code adds no business filter.
        If Trim(Saup) <> "" Then
            stQuery = stQuery & " AND doctor_saup = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(Saup) & "' "
        End If

        stQuery = stQuery & " GROUP BY doctor_code "
        stQuery = stQuery & " ORDER BY doctor_code ASC, doctor_ymd DESC "

        iTbl = modCommon.My_SELECT(modCommon.myCon, stQuery, modCommon.WSREC.DBDir)

        If iTbl.Rows.Count > 0 Then
            For Each ir As DataRow In iTbl.Rows
                cmbJinchal.Items.Add(Trim(ir("doctor_code") & "") & " " & Trim(ir("doctor_myung") & ""))
            Next
        End If

        ' The previous text is put back even if that room is no longer in the new list.
        If Trim(selText) <> "" Then
            cmbJinchal.Text = selText
        Else
            cmbJinchal.SelectedIndex = 0
        End If
    End Sub

    Private Sub cmbSaup_Click()
        Call listLoad()
    End Sub

    Private Sub cmdSeek_Click(sender As Object, e As EventArgs) Handles cmdSeek.Click
        Call listLoad()
    End Sub

    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Call paperPrint()
    End Sub

    Private Sub cmdPrinter_Click(sender As Object, e As EventArgs) Handles cmdPrinter.Click
        Call printerSet()
    End Sub

    Private Sub cmdExcel_Click(sender As Object, e As EventArgs) Handles cmdExcel.Click
        Call excelPrint()
    End Sub

    ''' <summary>
    ''' Turns the filter controls into codes and stops with a message on a missing business or a
    ''' reversed date range.
    ''' </summary>
    Private Sub listLoad()
        Dim Chart As String
        Dim Saup As String, Jinchal As String
        Dim vbStatus As String
        Dim Symd As String, Eymd As String
        Dim Yuhyung As String

        '2023-0106 값 없는 경우
        Chart = Trim(Split(Trim(txtChart.Text), " ")(0))

        Saup = Strings.Left(cmbSaup.Text, 2)
        ' Val of "" or "00" is 0, so both are rejected.
        If Val(Saup) < 1 Then
            MsgBox("사업자를 확인하세요.!!", MsgBoxStyle.Information, "샘 플 시 스 템 (주)")
            Return
        End If

        ' "00 전체" or a non-numeric prefix becomes "00", meaning every room.
        Jinchal = Strings.Left(cmbJinchal.Text, 2)
        If Val(Jinchal) < 1 Then
            Jinchal = "00"
        End If

        ' "1" lists submitted records, "0" unsubmitted ones.
        vbStatus = "0"
        If optStatus1.Checked Then
            vbStatus = "1"
        End If

        Symd = Format(dtpSymd.Value, "yyyyMMdd")
        Eymd = Format(dtpEymd.Value, "yyyyMMdd")

        ' A text comparison is enough because both are fixed-width yyyyMMdd.
        If Trim(Symd) > Trim(Eymd) Then
            MsgBox("시작일자가 종료일자보다 큽니다.!!", MsgBoxStyle.Information, "샘 플 시 스 템 (주)")
            Return
        End If

        Yuhyung = Strings.Left(cmbYuhyung.Text, 2)
        Select Case Yuhyung
            Case "04", "07"
            Case Else
                Yuhyung = "00"
        End Select

        Call chunaListLoad(Saup, Jinchal, vbStatus, Symd, Eymd, Yuhyung, Chart)

    End Sub

    ''' <summary>
    ''' Clears the grid, queries chunalist for the filters, fills one row per record and, when
    ''' asked, the per-patient count.
    ''' </summary>
    Private Sub chunaListLoad(Saup As String, Jinchal As String, Status As String, Symd As String, Eymd As String, Yuhyung As String, Optional sChart As String = "")
        Dim rowCnt As Integer = -1
        Dim ymd As String = ""
        Dim bChunaCount As Boolean

        With sprList.Sheets(0)
            ' Cleared first, so a search with no result leaves an empty grid.
            .RowCount = 0

            Dim stQuery As String = String.Format(" 
SELECT * FROM chunalist 
WHERE cl_saup = '{0}' 
AND cl_status = '{1}' 
AND cl_ymd >= '{2}' 
AND cl_ymd <= '{3}' 
AND cl_dc <> '1' ", MySql.Data.MySqlClient.MySqlHelper.EscapeString(Saup), Status, Symd, Eymd)

            ' "07" keeps only code 07, "04" keeps everything except 07 rather than only 04, "00"
            ' adds no filter.
            Select Case Trim(Yuhyung)
                Case "00"
                Case "07"
                    stQuery = stQuery & vbCrLf & "AND cl_yuhyung = '07' "
                Case Else
                    stQuery = stQuery & vbCrLf & "AND cl_yuhyung <> '07' "
            End Select

            If Trim(Jinchal) <> "00" Then
                stQuery = stQuery & String.Format(" 
AND cl_jinchal = '{0}' ", MySql.Data.MySqlClient.MySqlHelper.EscapeString(Jinchal))
            End If

            If Trim(sChart) <> "" Then
                stQuery = stQuery & String.Format(" 
AND cl_chart = '{0}' ", MySql.Data.MySqlClient.MySqlHelper.EscapeString(sChart))
            End If

            ' Sorting by date first keeps same-date rows together, which the date display below
            ' relies on.
            stQuery = stQuery & " 
ORDER BY cl_ymd ASC, cl_weibgu ASC, cl_chart ASC, cl_yuhyung ASC, cl_jinchal ASC "

            Dim iTbl As DataTable = modCommon.My_SELECT(modCommon.myCon, stQuery, modCommon.WSREC.DBDir)

            If iTbl.Rows.Count < 1 Then
                iTbl = Nothing
                Return
            End If

            bChunaCount = chkViewCount.Checked

            ' The count column is shown only when the checkbox is on, since each count needs a
            ' separate ChunaLib call per row.
            .Columns("횟수").Visible = bChunaCount
            .RowCount = iTbl.Rows.Count

            ' One ChunaLib serves every row and is disposed after the loop.
            Using clb As New ChunaLib

                For Each ir As DataRow In iTbl.Rows
                    Dim cl As chunaListRecord = clReadFromDr(ir)

                    rowCnt += 1

                    ' The date is written only on the first row of each date; ymd starts empty, so
                    ' row 0 always gets it. Dates A, A, B fill the cell on rows 0 and 2 only.
                    If Trim(ymd) <> Trim(cl.Ymd) Then
                        ' Val turns the eight-digit yyyyMMdd text into a number that the mask
                        ' prints as yyyy-MM-dd.
                        CellX(sprList.Sheets(0), rowCnt, "진료일자").Value = Format(Val(cl.Ymd), "0000-00-00")
                        ymd = Trim(cl.Ymd)
                    End If

                    CellX(sprList.Sheets(0), rowCnt, "외/입").Value = IIf(Trim(cl.Weibgu) = "1", "입원", "외래")
                    CellX(sprList.Sheets(0), rowCnt, "차트번호").Value = cl.Chart
                    CellX(sprList.Sheets(0), rowCnt, "유형").Value = yuhyungNameSeek(cl.Yuhyung)
                    CellX(sprList.Sheets(0), rowCnt, "진료실").Value = cl.Jinchal & " " & jinchalNameSeek(cl.Jinchal, cl.Ymd)
                    CellX(sprList.Sheets(0), rowCnt, "수진자명").Value = cl.Suname
                    CellX(sprList.Sheets(0), rowCnt, "성").Value = cl.Sex
                    CellX(sprList.Sheets(0), rowCnt, "생년월일").Value = Format(Val(cl.birthDay), "0000-00-00")

                    ' A new button cell per row, so each row keeps its own caption: red "취소" for
                    ' submitted records, blue "제출" otherwise.
                    Dim bcc As New ButtonCellType

                    bcc.Text = IIf(Trim(cl.Status) = "1", "취소", "제출")
                    If Trim(cl.Status) = "1" Then
                        bcc.TextColor = Color.Red
                    Else
                        bcc.TextColor = Color.Blue
                    End If

                    CellX(sprList.Sheets(0), rowCnt, "제출").CellType = bcc

                    CellX(sprList.Sheets(0), rowCnt, "약수가코드").Text = cl.ysCode
                    CellX(sprList.Sheets(0), rowCnt, "전산코드").Text = cl.yCode
                    CellX(sprList.Sheets(0), rowCnt, "약수가명칭").Text = cl.ysMyung

                    ' Mid from character 2 drops the first character of the slash-joined codes;
                    ' with an empty first element, {"", "A", "B"} gives "/A/B" and then "A/B".
                    CellX(sprList.Sheets(0), rowCnt, "상병코드").Text = Mid(Join(cl.skCodes, "/"), 2)

                    ' The Auto key is read back by selectRequest, the column 9 click and the
                    ' time-input menu.
                    CellX(sprList.Sheets(0), rowCnt, "Auto").Text = cl.Auto

                    CellX(sprList.Sheets(0), rowCnt, "제출일시").Text = Format(Val(cl.inDate), "0000-00-00 00:00:00")
                    ' Raw insurance code, read on right-click to decide whether time input is
                    ' offered.
                    CellX(sprList.Sheets(0), rowCnt, "유형2").Value = cl.Yuhyung

                    If Trim(cl.sDate) <> "" Then
                        CellX(sprList.Sheets(0), rowCnt, "시작시간").Text = Format(Val(cl.sDate), "0000-00-00 00:00")
                    End If

                    If Trim(cl.eDate) <> "" Then
                        CellX(sprList.Sheets(0), rowCnt, "종료시간").Text = Format(Val(cl.eDate), "0000-00-00 00:00")
                    End If

                    CellX(sprList.Sheets(0), rowCnt, "접수번호").Value = cl.acceptNO

                    '2022-10-28 추나요법 횟수 조회
                    If bChunaCount Then
                        ' On a request error the cell shows a red "X" instead of a number.
                        Dim chunaCount As Integer = clb.GetCount(cl.Jumin, cl.Saup, cl.Yuhyung, cl.Gongsang, cl.Ymd, cl.acceptNO)

                        If clb.IsRequestError Then
                            CellX(sprList.Sheets(0), rowCnt, "횟수").Value = "X"
                            CellX(sprList.Sheets(0), rowCnt, "횟수").ForeColor = Color.Red
                        Else
                            CellX(sprList.Sheets(0), rowCnt, "횟수").Value = chunaCount
                        End If
                    End If
                Next
            End Using
        End With
    End Sub

    ''' <summary>
    ''' Prints the grid landscape with a header of title, print date, status and period; the slash
    ''' codes inside the header string are Spread print header commands for alignment, font and page
    ''' number.
    ''' </summary>
    Private Sub paperPrint()
        Dim sPrtSymd As String
        Dim sPrtEymd As String
        Dim toDay As String
        Dim stState As String
        Dim stTitle As String

        sPrtSymd = Format(dtpSymd.Value, "yyyy년 MM월 dd일")
        sPrtEymd = Format(dtpEymd.Value, "yyyy년 MM월 dd일")
        toDay = Format(Now, "yyyy년 MM월 dd일")

        ' The status label follows the option button, matching the list on screen.
        stState = "미제출"
        If optStatus1.Checked Then
            stState = "제출"
        End If

        stTitle = "추나요법제출확인리스트"
        With sprList.ActiveSheet.PrintInfo
            .Header = "/c/fn""돋움""/fz""18""/fb0/fu0/fs1/f1" & stTitle & "/l/fz""15"" /n/l/fz""15"" /n/l/fn""돋움""/fz""11""/fb0/fu0/fs1/f1출력일자  " & toDay & "    제출구분 : " & stState & "/fn/c/fn""돋움""/fz""11""/fb0/fu0/fs1/f1              기간 : " & sPrtSymd & " ~ " & sPrtEymd & "/fn/r/fn""돋움""/fz""11""/fb0/fu0/fs1/f1#Page :/p/n/l/fz""10"" /n"
            .ShowRowHeader = PrintHeader.Show
            .ShowColumnHeader = PrintHeader.Show
            .ShowBorder = True
            .ShowGrid = True
            .UseMax = True
            .Orientation = FarPoint.Win.Spread.PrintOrientation.Landscape
            .PrintType = FarPoint.Win.Spread.PrintType.All
            .UseSmartPrint = True
            sprList.PrintSheet(0)
        End With
    End Sub

    Private Sub printerSet()
    End Sub

    Private Sub excelPrint()
        ' Exports the grid to Excel under the same title as the printout.
        Call modComSpread.SaveExcel("추나요법제출확인리스트", sprList, True)
    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' After submitting, the reload drops those rows from the unsubmitted list.
    ''' </summary>
    Private Sub cmdSubmit0_Click(sender As Object, e As EventArgs) Handles cmdSubmit0.Click
        If MsgBox("선택환자의 추나요법을 심평원에 제출하시겠습니까?", MsgBoxStyle.YesNo, "샘 플 시 스 템 (주)") = MsgBoxResult.No Then
            Return
        End If

        Call selectRequest()

        Call listLoad()

    End Sub

    Private Sub cmdSubmit1_Click(sender As Object, e As EventArgs) Handles cmdSubmit1.Click
        ' DefaultButton2 makes No the default answer, so pressing Enter does not cancel anything.
        If MsgBox("선택환자의 제출자료를 취소하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "샘 플 시 스 템 (주)") = MsgBoxResult.No Then
            Return
        End If

        Call selectRequest(True)

        Call listLoad()
    End Sub

    ''' <summary>
    ''' Runs through every data row, skips unchecked rows and rows without a numeric, non-zero Auto
    ''' key, then cancels or submits each remaining record by that key.
    ''' </summary>
    Private Sub selectRequest(Optional nCancel As Boolean = False)
        With sprList.Sheets(0)
            For row As Integer = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .Cells(row, .Columns("선택").Index).Value = False Then
                    Continue For
                End If

                ' 2022-10-24 
                Dim cl_auto As Double = 0
                If IsNumeric(.Cells(row, .Columns("Auto").Index).Text) Then
                    ' The cell text is converted to Double implicitly; IsNumeric above keeps this
                    ' from failing.
                    cl_auto = .Cells(row, .Columns("Auto").Index).Text
                End If

                If cl_auto <> 0 Then
                    If nCancel Then
                        chunaCancelFromAuto(cl_auto)
                    Else
                        chunaSubmitFromAuto(cl_auto)
                    End If
                End If

            Next
        End With
    End Sub

    ''' <summary>
    ''' Opens the submit window with mode "1" for the active row; the menu item is visible only for
    ''' type "07" rows.
    ''' </summary>
    Private Sub mnuTimeInput_Click(sender As Object, e As EventArgs) Handles mnuTimeInput.Click
        Dim cl_auto As Double = 0
        Dim rowCnt As Integer = 0

        With sprList.Sheets(0)
            rowCnt = .ActiveRowIndex
            cl_auto = 0
            If IsNumeric(.Cells(rowCnt, .Columns("Auto").Index).Value) Then
                cl_auto = .Cells(rowCnt, .Columns("Auto").Index).Value
            End If

            If cl_auto = 0 Then
                Return
            End If

            Call chunaSubmitShow(cl_auto, "1")
        End With
    End Sub

    Private Sub mnuSelect_Click(sender As Object, e As EventArgs) Handles mnuSelect.Click
        Call selectCheck(True)
    End Sub

    Private Sub mnuDeSelect_Click(sender As Object, e As EventArgs) Handles mnuDeSelect.Click
        Call selectCheck(False)
    End Sub

    ''' <summary>
    ''' Sets the checkbox in column Col on every row selected in the active column.
    ''' </summary>
    Private Sub blockChecking(Col As Integer, nCheck As Boolean)
        With sprList.Sheets(0)
            For row As Integer = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .IsSelected(row, .ActiveColumnIndex) Then
                    Call oneChecking(row, Col, nCheck)
                End If
            Next
        End With
    End Sub

    Private Sub oneChecking(Row As Integer, Col As Integer, nCheck As Boolean)
        With sprList.Sheets(0)
            If nCheck Then
                .Cells(Row, Col).Value = True
            Else
                .Cells(Row, Col).Value = False
            End If
        End With
    End Sub

    Private Sub allChecking(Col As Integer, nCheck As Boolean)
        With sprList.Sheets(0)
            For row As Integer = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                Call oneChecking(row, Col, nCheck)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Column 8 holds the selection checkboxes; a block selection changes every selected row,
    ''' otherwise only the active row.
    ''' </summary>
    Private Sub selectCheck(nCheck As Boolean)
        Dim row As Integer = sprList.Sheets(0).ActiveRowIndex

        If modComSpread.IsBlockedSpread(sprList, 0) Then
            Call blockChecking(8, nCheck)
        Else
            Call oneChecking(row, 8, nCheck)
        End If
    End Sub

    ''' <summary>
    ''' Header click on column 8 toggles every row; the header Tag records the last action. An empty
    ''' Tag checks all and stores "U", so the next click unchecks all and stores "C".
    ''' </summary>
    Private Sub sprList_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprList.CellClick
        Dim check As Boolean

        With sprList.ActiveSheet
            If e.ColumnHeader = True Then
                Select Case e.Column
                    Case 8
                        check = IIf(UCase(.ColumnHeader.Cells(0, 8).Tag) = "U", False, True)
                        Call allChecking(8, check)
                        .ColumnHeader.Cells(0, 8).Tag = IIf(check, "U", "C")
                End Select
            Else
                ' Right-click opens the context menu and shows time input only for rows whose raw
                ' type is "07".
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    Dim yuhyung As String
                    yuhyung = Trim(.Cells(e.Row, .Columns("유형2").Index).Value)
                    mnuTimeInput.Visible = (yuhyung = "07")
                    mnubChuna.SetContextMenuEx(sprList, mnuSelectMenu)
                Else
                    Select Case e.Column
                        Case 8
                            If .Cells(e.Row, 8).Value = True Then
                                .Cells(e.Row, 8).Value = False
                            Else
                                .Cells(e.Row, 8).Value = True
                            End If
                        ' Column 9 is the submit/cancel button. The status option decides the
                        ' action: cancel goes straight to chunaCancelFromAuto, submit goes through
                        ' chunaSubmitShow with mode "0".
                        Case 9
                            Dim cl_auto As Double = 0

                            If IsNumeric(.Cells(e.Row, .Columns("Auto").Index).Text) Then
                                cl_auto = .Cells(e.Row, .Columns("Auto").Index).Text
                            End If

                            If cl_auto = 0 Then
                                Return
                            End If

                            If optStatus1.Checked Then
                                If MsgBox("제출자료를 취소하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "샘 플 시 스 템 (주)") = MsgBoxResult.No Then
                                    Return
                                End If

                                Call chunaCancelFromAuto(cl_auto)
                                Call listLoad()
                            Else
                                If MsgBox("해당추나요법을 심평원에 제출하시겠습니까?", MsgBoxStyle.YesNo, "샘 플 시 스 템 (주)") = MsgBoxResult.No Then
                                    Return
                                End If

                                Call chunaSubmitShow(cl_auto, "0")
                                Call listLoad()
                            End If

                    End Select

                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Switching options raises CheckedChanged on both buttons, so only the one now checked acts;
    ''' events before loading are ignored.
    ''' </summary>
    Private Sub optStatus0_CheckedChanged(sender As Object, e As EventArgs) Handles optStatus0.CheckedChanged
        If isLoaded = False Then
            Return
        End If
        If optStatus0.Checked Then
            Call statusClicked(0)
        End If
    End Sub

    Private Sub optStatus1_CheckedChanged(sender As Object, e As EventArgs) Handles optStatus1.CheckedChanged
        If isLoaded = False Then
            Return
        End If
        If optStatus1.Checked Then
            Call statusClicked(1)
        End If
    End Sub

    ''' <summary>
    ''' Enables only the submit button in the unsubmitted view and only the cancel button in the
    ''' submitted view, then reloads.
    ''' </summary>
    Private Sub statusClicked(Index As Integer)
        Select Case Index
            Case 1
                cmdSubmit0.Enabled = False
                cmdSubmit1.Enabled = True
            Case Else
                cmdSubmit0.Enabled = True
                cmdSubmit1.Enabled = False
        End Select

        Call listLoad()
    End Sub

    Private Sub frmHEFChunaManagement_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub frmHEFChunaManagement_Load(sender As Object, e As EventArgs) Handles Me.Load
        isLoaded = True
    End Sub

    ''' <summary>
    ''' Attaches the clear, search and Enter-key handlers; firstSetting calls it for txtChart.
    ''' </summary>
    Friend Sub txtChartEvent_Set(txtChart As TextBoxX)
        AddHandler txtChart.ButtonCustomClick, AddressOf txtChart_ButtonCustomClick
        AddHandler txtChart.ButtonCustom2Click, AddressOf txtChart_ButtonCustom2Click
        AddHandler txtChart.KeyDown, AddressOf txtChart_KeyDown
    End Sub

    Private Sub txtChart_ButtonCustomClick(sender As Object, e As EventArgs)
        sender.Text = ""
    End Sub

    ''' <summary>
    ''' Loads clsSeek from pelnodexSeek.dll at run time and calls it late-bound. Value is read
    ''' afterwards: the first eight characters are the chart, from character 11 on the name. A blank
    ''' chart leaves the text unchanged.
    ''' </summary>
    Private Sub InjukSearchShow(sender As Object, Optional Value As String = "")
        Dim iClass As Object
        iClass = DllReflection("pelnodexSeek.dll", "clsSeek")

        Dim sChart As String
        Dim sSuname As String

        iClass.InjukSearch(WSREC, myCon, "통합", Value)

        sChart = Mid(Value, 1, 8)
        If Trim(sChart) <> "" Then
            sSuname = Mid(Value, 11)
            sender.Text = sChart & " (" & sSuname & ")"
        End If
    End Sub

    Private Sub txtChart_ButtonCustom2Click(sender As Object, e As EventArgs)
        Call InjukSearchShow(sender, "")
    End Sub

    ''' <summary>
    ''' On Enter, a numeric entry is padded to eight digits, e.g. "1234" gives "00001234", and
    ''' matched on wj_chart, while other text is matched on wj_suname. Exactly one match fills
    ''' "chart (name)"; none opens the search empty; several open it with the typed text.
    ''' </summary>
    Private Sub txtChart_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            Dim sChart As String = Trim(Strings.Left(sender.Text(), 8))
            Dim stQuery As String = " SELECT wj_chart, wj_suname FROM wj"

            If IsNumeric(sChart) Then
                sChart = Format(Val(sChart), "00000000")
                stQuery = stQuery & " WHERE wj_chart = '" & sChart & "' "
            Else
                stQuery = stQuery & " WHERE wj_suname = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(sChart) & "' "
            End If

            Dim iTbl As DataTable = modCommon.My_SELECT(modCommon.myCon, stQuery, modCommon.WSREC.DBDir)

            Select Case iTbl.Rows.Count
                Case 0
                    Call InjukSearchShow(sender)
                Case 1
                    sender.Text = Trim(iTbl.Rows(0)("wj_chart")) & " (" & Trim(iTbl.Rows(0)("wj_suname")) & ")"
                Case Else
                    Call InjukSearchShow(sender, sChart)
            End Select
        End If
    End Sub
End Class
