' This form lists records from hcheopdata joined with per-month tables for a chosen Saup, Jinchal,
' status and date range, and lets the user submit or cancel them one row at a time or for all
' checked rows through modHerbsCar. firstSetting must run first: it fills both combos, attaches
' the chart text box handlers and sets isLoaded, which lets the status option buttons reload the
' list. listLoad is the main path. selRecordSetting checks the inputs into selR, jrUnionSqlSeek
' builds a month-by-month UNION ALL query, and herbsCarListLoad fills the sheet through
' spreadInsert. spreadInsert stores each HCheopDataModel in the 진료일자 cell's Tag, and
' oneChartRequest later reads it back from there.
Imports DevComponents.DotNetBar
Imports pelnodexModCommon
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports MySql.Data.MySqlClient

Public Class frmHerbsCarManagement
    '콤보셋팅했으면 true
    Dim isLoaded As Boolean = False
    ''' <summary>
    ''' The last checked search conditions; listLoad refills it ByRef through selRecordSetting on
    ''' every search, so nothing from the previous search survives.
    ''' </summary>
    Private selR As selectRecord

    ''' <summary>
    ''' 기타 초기설정
    ''' </summary>
    ''' <returns></returns>
    Public Function firstSetting() As Boolean
        Call pelnodexModComSpread.modComSpread.SpreadSetCursor(Me)
        ' Both date pickers start at today, giving a one-day range until the user changes them.
        Me.dtpSymd.Value = Format(Now, "yyyy-MM-dd")
        Me.dtpEymd.Value = Format(Now, "yyyy-MM-dd")

        ' Saup must be filled before Jinchal, because jinchalComboSet filters its doctor list by
        ' the Saup selected here.
        Call saupComboSet()
        Dim saupValue As String = csCombo.SelectedValue(Me.cmbSaup)
        Call jinchalComboSet(saupValue, Format(Now, "yyyyMMdd"))

        ' When PJINCHAL has a value, the Jinchal combo is fixed to it and locked, so every search
        ' from this form is limited to that Jinchal.
        If Trim(PJINCHAL) <> "" Then
            csCombo.SelectedValue(Me.cmbJinchal) = PJINCHAL
            Me.cmbJinchal.Enabled = False
        End If

        Call txtChartEvent_Set(Me.txtChart)

        ' Set last, so the option-button handlers only react to user changes made after setup.
        Me.isLoaded = True
        Return True
    End Function

    Private Sub saupComboSet()
        Me.cmbSaup.Items.Clear()

        Dim mySql As String
        Dim dt As DataTable

        ' Only doctor rows with doctor_kwamok at or above '80' supply Saup values, compared as
        ' text. Each distinct value becomes an item shown as "value 사업자" whose value is the bare
        ' Saup.
        mySql = " SELECT DISTINCT doctor_saup FROM doctor "
        mySql = mySql & " WHERE doctor_kwamok >= '80' "
        mySql = mySql & " ORDER BY doctor_saup ASC "
        dt = My_SELECT(myCon, mySql, WSREC.DBDir)

        ' With no rows the combo is disabled and left without a selection, so a later search fails
        ' the Saup check in selRecordSetting.
        If dt.Rows.Count < 1 Then
            dt = Nothing : Me.cmbSaup.Enabled = False : Exit Sub
        End If

        For Each row As DataRow In dt.Rows
            Dim mSaup As String = Trim("" & row("doctor_saup"))
            Call csCombo.ItemsAdd(Me.cmbSaup, mSaup & " 사업자", mSaup)
        Next

        dt = Nothing
        ' A single Saup leaves nothing to choose, so the combo is locked on it; SelectedIndex 0
        ' then picks the first item.
        If Me.cmbSaup.Items.Count < 2 Then
            Me.cmbSaup.Enabled = False
        Else
            Me.cmbSaup.Enabled = True
        End If
        Me.cmbSaup.SelectedIndex = 0
    End Sub


    Private Sub jinchalComboSet(ByVal Saup As String, ByVal Ymd As String)
        ' The current selection is read before the items are cleared, so it can be restored after
        ' the list is rebuilt.
        Dim mJinchal As String = csCombo.SelectedValue(Me.cmbJinchal)

        Me.cmbJinchal.Items.Clear()
        ' "00" is the all-Jinchal item; selRecordSetting and jrUnionSqlSeek treat "00" as no
        ' Jinchal filter.
        Call csCombo.ItemsAdd(Me.cmbJinchal, "00 전체", "00")

        ' Keeps doctors active on Ymd. Either doctor_jungji is empty and doctor_ymd is on or
        ' before Ymd, or doctor_jungji is set and Ymd falls between doctor_ymd and doctor_jungji.
        ' GROUP BY doctor_code leaves one item per code.
        Dim mySql As String = " SELECT doctor_code, doctor_myung, MAX(doctor_ymd) AS ymd FROM doctor "
        mySql = mySql & " WHERE (( doctor_jungji = '' AND doctor_ymd <= '" & MySqlHelper.EscapeString("" & Ymd) & "' ) "
        mySql = mySql & " OR ( doctor_jungji <> '' AND doctor_ymd <= '" & MySqlHelper.EscapeString("" & Ymd) & "' AND doctor_jungji >= '" & MySqlHelper.EscapeString("" & Ymd) & "' )) "
        If Trim(Saup) <> "" Then
            mySql = mySql & " AND doctor_saup = '" & MySqlHelper.EscapeString("" & Saup) & "' "
        End If
        mySql = mySql & " GROUP BY doctor_code "
        mySql = mySql & " ORDER BY doctor_code ASC, doctor_ymd DESC "

        Dim dt As DataTable = My_SELECT(myCon, mySql, WSREC.DBDir)
        If dt.Rows.Count > 0 Then
            For Each row As DataRow In dt.Rows
                Dim mCode As String = Trim("" & row("doctor_code"))
                Dim mMyung As String = Trim("" & row("doctor_myung"))
                Call csCombo.ItemsAdd(Me.cmbJinchal, mCode & " " & mMyung, mCode)
            Next
        End If

        ' Restores the remembered value if there was one; otherwise the first item, "00 전체", is
        ' selected.
        If Trim(mJinchal) <> "" Then
            csCombo.SelectedValue(Me.cmbJinchal) = mJinchal
        Else
            Me.cmbJinchal.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' 선택조건 검색
    ''' </summary>
    ''' <param name="oselR"></param>
    ''' <returns></returns>
    Private Function selRecordSetting(ByRef oselR As selectRecord) As Boolean
        ' Every field is reset before filling, so a rejected search does not leave half of the old
        ' conditions in selR.
        Call oselR.Initialize()

        oselR.Saup = csCombo.SelectedValue(Me.cmbSaup)
        ' Val of an empty, non-numeric or "0" Saup is below 1. For example, an empty combo gives
        ' Val("") = 0, so the search stops with a message and returns False.
        If Val(oselR.Saup) < 1 Then
            MsgBox("사업자를 확인하세요.!!", MsgBoxStyle.Exclamation, "가 람 정 보 (주)")
            Return False
        End If

        oselR.Jinchal = csCombo.SelectedValue(Me.cmbJinchal)
        ' An empty or zero Jinchal falls back to "00", meaning all Jinchal values.
        If Val(oselR.Jinchal) < 1 Then oselR.Jinchal = "00"

        ' Status is "1" when optStatus1 is checked and "0" otherwise; jrUnionSqlSeek matches it
        ' against cd_status.
        oselR.Status = "0"
        If Me.optStatus1.Checked = True Then oselR.Status = "1"

        oselR.Symd = Format(Me.dtpSymd.Value, "yyyyMMdd")
        oselR.Eymd = Format(Me.dtpEymd.Value, "yyyyMMdd")

        ' Both values are eight-digit yyyyMMdd strings, so text order is date order and a plain
        ' string comparison finds a reversed range.
        If Trim(oselR.Symd) > Trim(oselR.Eymd) Then
            MsgBox("시작일자가 종료일자보다 큽니다.!!", MsgBoxStyle.Exclamation, "가 람 정 보 (주)")
            Return False
        End If

        ' The text box holds "chart (name)" after a lookup, so its first 8 characters are the
        ' chart number; typed text shorter than 8 characters is used as it is.
        oselR.sChart = Microsoft.VisualBasic.Left(Me.txtChart.Text, 8)

        Return True
    End Function

    ''' <summary>
    ''' 대상리스트 셋팅
    ''' </summary>
    ''' <returns></returns>
    Private Function listLoad() As Boolean
        With Me.sprList.ActiveSheet
            ' The sheet is emptied before validation, so a rejected search or an empty result
            ' leaves no stale rows on screen.
            If .RowCount > 0 Then .RemoveRows(0, .RowCount)
            .RowCount = 0
        End With

        If Not Me.selRecordSetting(Me.selR) Then Return False

        Return Me.herbsCarListLoad(Me.selR)
    End Function

    ''' <summary>
    ''' All fields are strings: Symd and Eymd are yyyyMMdd, Jinchal "00" means all, and Status is
    ''' "0" or "1".
    ''' </summary>
    Private Structure selectRecord
        Dim Saup As String
        Dim Jinchal As String
        Dim Status As String
        Dim Symd As String
        Dim Eymd As String
        Dim sChart As String

        Public Sub Initialize()
            Saup = ""
            Jinchal = ""
            Status = ""
            Symd = ""
            Eymd = ""
            sChart = ""
        End Sub
    End Structure

    ''' <summary>
    ''' 기간의 월별 접수테이블을 묶는 조회문
    ''' </summary>
    ''' <param name="oselR"></param>
    ''' <returns></returns>
    Private Function jrUnionSqlSeek(ByVal oselR As selectRecord) As String
        ' The loop works in yyyyMM steps starting from Symd's month; yy and mm carry the counter,
        ' and Ym is rebuilt from them each pass.
        Dim Ym As String = Microsoft.VisualBasic.Left(oselR.Symd, 6)
        Dim yy As Integer = CInt(Val(Microsoft.VisualBasic.Left(Ym, 4)))
        Dim mm As Integer = CInt(Val(Mid(Ym, 5, 2)))
        Dim fromYmd As String = ""
        Dim toYmd As String = ""
        Dim tableName As String
        Dim unionSql As String = ""

        ' Compares yyyyMM strings, so the loop runs once per calendar month from Symd's month to
        ' Eymd's month. For example, month 11 of one year to month 2 of the next gives four
        ' passes: 11, 12, then 1 and 2 after the wrap. Because selRecordSetting rejects reversed
        ' ranges, the loop always runs at least once.
        Do While Trim(Ym) <= Microsoft.VisualBasic.Left(oselR.Eymd, 6)
            ' The cd_ymd bounds in this month's SELECT come from fromYmd and toYmd as they stand
            ' after this call.
            Call clsCalcModule.monthTermSeek(Ym, oselR.Symd, oselR.Eymd, fromYmd, toYmd)
            ' Each month's rows sit in their own table, named from WSREC.MisDir, the Saup, ".jr"
            ' and the yyyyMM month.
            tableName = WSREC.MisDir & oselR.Saup & ".jr" & Trim(Ym)

            ' Joins hcheopdata to the month table on auto number, date and chart. It keeps
            ' jr_yuhyung '07' and the selected status, and drops rows flagged '1' in cd_notsubmit,
            ' cd_dc or jr_dc. Decryptsql adds a column expression for jr_jumin.
            Dim mySql As String = " SELECT *, " & Decryptsql("jr_jumin", "jr_jumin") & " FROM hcheopdata " & vbCrLf &
                "        INNER JOIN " & tableName & " ON ( cd_jrauto = jr_auto AND cd_ymd = jr_ymd AND cd_chart = jr_chart )" & vbCrLf &
                "        WHERE cd_saup = '" & MySqlHelper.EscapeString("" & oselR.Saup) & "' " & vbCrLf &
                "        AND jr_yuhyung = '07'" & vbCrLf &
                "        AND cd_ymd >= '" & MySqlHelper.EscapeString("" & fromYmd) & "'" & vbCrLf &
                "        AND cd_ymd <= '" & MySqlHelper.EscapeString("" & toYmd) & "'" & vbCrLf &
                "        AND cd_notsubmit <> '1' " & vbCrLf &
                "        AND cd_status = '" & MySqlHelper.EscapeString("" & oselR.Status) & "'" & vbCrLf &
                "        AND cd_dc <> '1'" & vbCrLf &
                "        AND jr_dc <> '1' "
            If Trim(oselR.sChart) <> "" Then
                mySql = mySql & " AND jr_chart = '" & MySqlHelper.EscapeString("" & oselR.sChart) & "' "
            End If
            ' "00" adds no Jinchal filter, so all Jinchal values are listed.
            If Trim(oselR.Jinchal) <> "00" Then
                mySql = mySql & " AND jr_jinchal = '" & MySqlHelper.EscapeString("" & oselR.Jinchal) & "' "
            End If
            mySql &= vbLf & " ORDER BY cd_ymd ASC, cd_chart ASC "

            ' Each month's SELECT is wrapped in parentheses so that its own ORDER BY is valid
            ' inside the union; only later parts get the UNION ALL prefix.
            unionSql = unionSql & vbLf & If(Trim(unionSql) = "", "", " UNION ALL ") & vbLf & " ( " & mySql & " ) "

            ' Moves to the next month, rolling from 12 to 1 and incrementing the year.
            mm = mm + 1
            If mm > 12 Then
                mm = 1
                yy = yy + 1
            End If
            Ym = Format(yy, "0000") & Format(mm, "00")
        Loop

        ' A union may drop its parts' own ORDER BY, so a union of months is sorted as a whole.
        Return unionSql & If(InStr(unionSql, " UNION ALL ") > 0, vbLf & " ORDER BY cd_ymd ASC, cd_chart ASC ", "")
    End Function

    ''' <summary>
    ''' 심평원 제출대상 리스트 가져온다
    ''' </summary>
    ''' <param name="oselR"></param>
    ''' <returns></returns>
    Private Function herbsCarListLoad(ByVal oselR As selectRecord) As Boolean
        Dim mySql As String = jrUnionSqlSeek(oselR)
        Dim dt As DataTable = My_SELECT(myCon, mySql, WSREC.DBDir)
        ' No matching rows returns False; the sheet was already emptied by listLoad.
        If dt.Rows.Count < 1 Then
            dt.Dispose() : dt = Nothing : Return False
        End If

        Me.sprList.ActiveSheet.RowCount = dt.Rows.Count
        For Each row As DataRow In dt.Rows
            ' Fields the model takes from the row are set by its constructor; the jr_ columns from
            ' the month table are copied in afterwards.
            Dim hcdM As New HCheopDataModel(row)

            hcdM.Weibgu = Trim("" & row("jr_weibgu"))
            hcdM.Yuhyung = Trim("" & row("jr_yuhyung"))
            hcdM.Jinchal = Trim("" & row("jr_jinchal"))
            hcdM.Sex = Trim("" & row("jr_sex"))
            hcdM.birthDay = Trim("" & row("jr_birthday"))
            hcdM.Age = Trim("" & row("jr_age"))

            '2024.04.19 입원환자는 입원건은 가져오지 않음
            If Trim(hcdM.Weibgu) = "1" And Me.herbsIbwonCheck(hcdM.chart, hcdM.ymd) = False Then
                ' Records with Weibgu "1" are kept only when herbsIbwonCheck returns True. VB's
                ' And evaluates both sides, so herbsIbwonCheck queries for every record. A skipped
                ' record leaves no gap, because spreadInsert finds the next empty row itself.
                Continue For
            End If
            Call Me.spreadInsert(hcdM)
        Next

        dt.Dispose() : dt = Nothing
        With Me.sprList.ActiveSheet
            ' Shrinks the sheet to the filled rows, dropping the reserved rows left empty by
            ' skipped records.
            .RowCount = .GetLastNonEmptyRow(NonEmptyItemFlag.Data) + 1
        End With

        Return True
    End Function

    ''' <summary>
    ''' 자동차보험 한방첩약 입원환자인 경우 세부자료는 입원자료임
    ''' 2024.04.19 입원환자는 입원건은 가져오지 않음
    ''' </summary>
    ''' <param name="Chart"></param>
    ''' <param name="Ymd"></param>
    ''' <returns></returns>
    Private Function herbsIbwonCheck(ByVal Chart As String, ByVal Ymd As String) As Boolean
        ' Fetches the latest ItData record for the chart whose it_ibymd is on or before Ymd and
        ' whose it_teymd is empty or not before Ymd, which is the stay covering that date.
        Dim itM = ItData.GetModel("*", " AND it_chart = '" & MySqlHelper.EscapeString("" & Chart) & "' AND it_ibymd <= '" & MySqlHelper.EscapeString("" & Ymd) & "' AND ( it_teymd = '' OR ( it_teymd <> '' AND it_teymd >= '" & MySqlHelper.EscapeString("" & Ymd) & "' )) ORDER BY it_ibymd DESC LIMIT 1 ")
        ' A plain string comparison of yyyyMMdd text against a fixed literal: True only when that
        ' stay's it_ibymd is on or after it.
        If Trim(itM.ibymd) >= "20240421" Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' 스프레드에 자료추가
    ''' </summary>
    ''' <param name="hcdM"></param>
    Private Sub spreadInsert(ByVal hcdM As HCheopDataModel)
        With Me.sprList.ActiveSheet
            ' GetLastNonEmptyRow gives -1 on an empty sheet, so the first record goes to row 0 and
            ' each later one goes right after the last filled row.
            Dim myRow As Integer = .GetLastNonEmptyRow(NonEmptyItemFlag.Data) + 1

            ' The whole model is kept in this cell's Tag; oneChartRequest reads it back from the
            ' 진료일자 cell, so that column must stay on the sheet.
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "진료일자").Tag = hcdM
            ' Val turns the eight-digit ymd into a number and the format inserts dashes, for
            ' example 12345678 becomes 1234-56-78.
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "진료일자").Value = Format(Val(hcdM.ymd), "0000-00-00")
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "외/입").Value = If(Trim(hcdM.Weibgu) = "1", "입원", "외래")
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "차트번호").Value = Trim(hcdM.chart)
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "진료실").Value = Trim(hcdM.Jinchal) & " " & jinchalNameSeek(hcdM.Jinchal, hcdM.ymd)
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "수진자명").Value = Trim(hcdM.suname)
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "성").Value = Trim(hcdM.Sex)
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "생년월일").Value = Format(Val(hcdM.birthDay), "0000-00-00")
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "사고접수번호").Value = Trim(hcdM.acceptNO)
            ' The button reflects the row's own Status: "1" shows a red 취소, anything else a blue
            ' 제출. Clicks on it are handled in sprList_CellClick.
            Dim bTy As New ButtonCellType
            bTy.Text = If(Trim(hcdM.Status) = "1", "취소", "제출")
            bTy.TextColor = If(Trim(hcdM.Status) = "1", Color.Red, Color.Blue)
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "제출").CellType = bTy

            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "첩약코드").Value = Trim(hcdM.chcode)
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "첩약명칭").Value = Trim(hcdM.myung)
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "투약일수").Value = hcdM.chongto
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "탕전유형").Value = hcdM.탕전유형
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "처방방제분류").Value = hcdM.처방방제분류
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "변증코드").Value = hcdM.변증코드
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "상병코드").Value = hcdM.skCode
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "주상병구분").Value = hcdM.skGubun
            pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "상병명칭").Value = hcdM.skName
            ' Left blank for rows never submitted; a 14-digit acDate is shown as 0000-00-00
            ' 00:00:00.
            If Trim(hcdM.acDate) <> "" Then
                pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, myRow, "제출일시").Value = Format(Val(hcdM.acDate), "0000-00-00 00:00:00")
            End If

        End With
    End Sub


    ''' <summary>
    ''' The handlers are attached with AddHandler rather than Handles. Each call adds another
    ''' subscription, so calling it twice for the same box would run every handler twice.
    ''' </summary>
    Friend Sub txtChartEvent_Set(ByVal txtChart As DevComponents.DotNetBar.Controls.TextBoxX)
        '버튼 이벤트등록
        AddHandler txtChart.ButtonCustomClick, AddressOf txtChart_ButtonCustomClick
        AddHandler txtChart.ButtonCustom2Click, AddressOf txtChart_ButtonCustom2Click
        '키다운 이벤트 등록
        AddHandler txtChart.KeyDown, AddressOf txtChart_KeyDown

    End Sub

    Private Sub txtChart_ButtonCustomClick(sender As Object, e As EventArgs)
        sender.Text = ""
    End Sub

    ''' <summary>
    ''' clsSeek is loaded from pelnodexSeek.dll through DllReflection and called late-bound. Value
    ''' is read after InjukSearch returns: characters 1 to 8 are the chart, and character 11 on is
    ''' the name. An empty chart part leaves the text box unchanged.
    ''' </summary>
    Private Sub InjukSearchShow(sender As Object, Optional Value As String = "")
        With DllReflection("pelnodexSeek.dll", "clsSeek")
            Call .InjukSearch(WSREC, myCon, "통합", Value)

            Dim injukChart As String = Mid(Value, 1, 8)
            If Trim(injukChart) = "" Then Exit Sub

            Dim suName As String = Mid(Value, 11)
            '화면에 지정
            sender.Text = injukChart & " (" & suName & ")"
        End With
    End Sub

    Private Sub txtChart_ButtonCustom2Click(sender As Object, e As EventArgs)
        Call InjukSearchShow(sender)
    End Sub

    Private Sub txtChart_KeyDown(sender As Object, e As KeyEventArgs)
        ' Only the Enter key starts a lookup.
        If e.KeyCode <> Keys.Return Then Exit Sub

        Dim chart As String = Trim(Microsoft.VisualBasic.Left(sender.Text, 8))

        Dim mySql As String = " SELECT wj_chart, wj_suname FROM wj"
        ' Numeric input is padded to eight digits and matched on wj_chart, for example "123"
        ' becomes "00000123". Any other text is matched as a name on wj_suname.
        If IsNumeric(chart) = True Then
            chart = Format(Val(chart), "00000000")
            mySql = mySql & " WHERE wj_chart = '" & MySqlHelper.EscapeString("" & chart) & "' "
        Else
            mySql = mySql & " WHERE wj_suname = '" & MySqlHelper.EscapeString("" & chart) & "' "
        End If
        Dim dt As DataTable = My_SELECT(myCon, mySql, WSREC.DBDir)

        ' No match opens the search dialog empty, and several matches open it with the typed text.
        ' A single match fills the box as "chart (name)", the form selRecordSetting cuts with Left
        ' 8.
        Select Case dt.Rows.Count
            Case 0
                Call InjukSearchShow(sender)
            Case 1
                sender.Text = Trim(dt.Rows(0).Item("wj_chart")) & " (" & Trim(dt.Rows(0).Item("wj_suname")) & ")"
            Case Else
                Call InjukSearchShow(sender, chart)
        End Select

    End Sub

    ''' <summary>
    ''' Dispatch is by the button's caption text, so changing a caption on the form stops that
    ''' action from running.
    ''' </summary>
    Private Sub cmdSeek_Click(sender As Object, e As EventArgs) Handles cmdSeek.Click, cmdPrint.Click, cmdExcel.Click, cmdExit.Click
        Dim btName As String = Trim(sender.text)

        Select Case btName
            Case "조회"
                Call listLoad()
            Case "출력"
                Call paperPrint()
            Case "엑셀"
                Call excelPrint()
            Case "종료"
                Me.Close()
        End Select
    End Sub


    Private Sub frmHerbsCarManagement_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        MyBase.Dispose()
    End Sub
    Private Sub blockChecking(ByVal Col As Integer, ByVal nCheck As Boolean)
        With Me.sprList.ActiveSheet
            ' A row counts as selected when its cell in the active column is inside the selection;
            ' Col only chooses which column gets the check value.
            For pos As Integer = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If .IsSelected(pos, .ActiveColumnIndex) Then
                    oneChecking(pos, Col, nCheck)
                End If
            Next
        End With
    End Sub
    Private Sub oneChecking(ByVal Row As Integer, ByVal Col As Integer, ByVal nCheck As Boolean)
        With Me.sprList.ActiveSheet
            If nCheck Then
                .Cells(Row, Col).Value = True
            Else
                .Cells(Row, Col).Value = False
            End If
        End With
    End Sub

    Private Sub allChecking(ByVal Col As Integer, ByVal nCheck As Boolean)
        With Me.sprList.ActiveSheet
            For Pos As Integer = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                Call oneChecking(Pos, Col, nCheck)
            Next
        End With
    End Sub

    Private Sub selectCheck(ByVal nCheck As Boolean)
        With Me.sprList.ActiveSheet
            If pelnodexModComSpread.modComSpread.IsBlockedSpread(Me.sprList, 0) Then
                Call blockChecking(.Columns("선택").Index, nCheck)
            Else
                Call oneChecking(.ActiveRowIndex, .Columns("선택").Index, nCheck)
            End If
        End With
    End Sub

    Private Sub sprList_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprList.CellClick
        With Me.sprList.ActiveSheet
            Select Case True
                Case e.ColumnHeader
                    Select Case e.Column
                        ' The 선택 header Tag "U" means the last header click checked every row,
                        ' so the next click clears them all.
                        Case .Columns("선택").Index
                            ' An empty or "C" Tag means the next header click checks every row;
                            ' "U" means it clears them.
                            Dim nTy As Boolean = IIf(UCase(.ColumnHeader.Cells(0, .Columns("선택").Index).Tag) = "U", False, True)
                            Call allChecking(.Columns("선택").Index, nTy)

                            .ColumnHeader.Cells(0, .Columns("선택").Index).Tag = IIf(nTy = True, "U", "C")
                    End Select
                Case Else
                    If e.Button = MouseButtons.Right Then
                        ' A right click anywhere off the header shows mnuSelectMenu, whose items
                        ' check or uncheck rows through selectCheck.
                        mnubChuna.SetContextMenuEx(Me.sprList, mnuSelectMenu)
                    Else
                        Select Case e.Column
                            Case .Columns("선택").Index
                                If .Cells(e.Row, .Columns("선택").Index).Value Then
                                    .Cells(e.Row, .Columns("선택").Index).Value = False
                                Else
                                    .Cells(e.Row, .Columns("선택").Index).Value = True
                                End If
                            Case .Columns("제출").Index
                                ' The list is reloaded only when oneChartRequest returns True,
                                ' that is, when a record exists and the user did not decline.
                                If oneChartRequest(e.Row) = False Then Exit Select

                                Call listLoad()
                        End Select
                    End If

            End Select
        End With

    End Sub

    Private Function oneChartRequest(ByVal Row As Integer, Optional ByVal isNotMessage As Boolean = False) As Boolean
        ' Reads back the model spreadInsert stored in the row's 진료일자 Tag; an auto of 0 is treated
        ' as no record.
        Dim HcdM As HCheopDataModel = pelnodexModComSpread.modComSpread.CellX(Me.sprList.ActiveSheet, Row, "진료일자").Tag
        If HcdM.auto = 0 Then Return False

        ' The action comes from the status option, not from the row: cancel when showing submitted
        ' records, submit otherwise. The update call runs only when the request returns True. The
        ' function still returns True after a confirmed request, so callers only use it to decide
        ' whether to reload.
        If Me.optStatus1.Checked = True Then
            '환자자료 취소하고자 할 때
            If isNotMessage = False Then
                If MsgBox("제출자료를 취소하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "가 람 정 보 (주)") = MsgBoxResult.No Then Return False
            End If
            If modHerbsCar.herbsCarCancelRequest(HcdM, "1") = True Then
                Call modHerbsCar.herbsCarCancelUpdate(HcdM)
            End If
        Else
            '환자자료를 제출하고자 할 때
            If isNotMessage = False Then
                If MsgBox("자동차보험 한방첩약을 심평원에 제출하시겠습니까?", MsgBoxStyle.YesNo, "가 람 정 보 (주)") = MsgBoxResult.No Then Return False
            End If
            If modHerbsCar.herbsCarSubmitRequest(HcdM) = True Then
                Call modHerbsCar.herbsCarSubmitUpdate(HcdM)
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' 미제출-제출상태 선택
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub optStatus0_CheckedChanged(sender As Object, e As EventArgs) Handles optStatus0.CheckedChanged
        ' Switching options raises CheckedChanged on both buttons, and only the newly checked one
        ' acts, so the list loads once per switch.
        If Me.isLoaded Then
            If Me.optStatus0.Checked = True Then
                Call Me.statusClicked(0)
            End If
        End If
    End Sub


    ''' <summary>
    ''' 제출-제출확인 선택
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub optStatus1_CheckedChanged(sender As Object, e As EventArgs) Handles optStatus1.CheckedChanged
        If Me.isLoaded Then
            If Me.optStatus1.Checked = True Then
                Call Me.statusClicked(1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Index 1 (submitted view) enables only the bulk cancel button, and any other value enables
    ''' only the bulk submit button. The list is then reloaded for the new status.
    ''' </summary>
    Private Sub statusClicked(ByVal Index As Integer)
        Select Case Index
            Case 1
                Me.cmdSubmit0.Enabled = False
                Me.cmdSubmit1.Enabled = True
            Case Else
                Me.cmdSubmit0.Enabled = True
                Me.cmdSubmit1.Enabled = False
        End Select
        Call listLoad()
    End Sub


    Private Sub cmdSubmit0_Click(sender As Object, e As EventArgs) Handles cmdSubmit0.Click
        ' One confirmation covers all checked rows; selectRequest then suppresses the per-row
        ' prompts.
        If MsgBox("선택환자의 자동차보험 한방첩약을 심평원에 제출하시겠습니까?", MsgBoxStyle.YesNo, "가 람 정 보 (주)") = MsgBoxResult.No Then Exit Sub

        Call Me.selectRequest(False)
        Call listLoad()
    End Sub


    Private Sub cmdSubmit1_Click(sender As Object, e As EventArgs) Handles cmdSubmit1.Click
        If MsgBox("선택환자의 제출자료를 취소하시겠습니까?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "가 람 정 보 (주)") = MsgBoxResult.No Then Exit Sub

        Call Me.selectRequest(True)
        Call listLoad()
    End Sub

    ''' <summary>
    ''' Each checked row goes through oneChartRequest with prompts off. Whether it submits or
    ''' cancels is decided inside oneChartRequest from optStatus1.
    ''' </summary>
    Private Sub selectRequest(Optional ByVal nCancel As Boolean = False)
        With Me.sprList.Sheets(0)
            For Pos As Integer = 0 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                If pelnodexModComSpread.modComSpread.CellX(Me.sprList.Sheets(0), Pos, "선택").Value = False Then Continue For
                Call Me.oneChartRequest(Pos, True)
            Next
        End With
    End Sub

    Private Sub paperPrint()
        '기간
        Dim symd As String = Format(Me.dtpSymd.Value, "yyyy년 MM월 dd일")
        Dim eymd As String = Format(Me.dtpEymd.Value, "yyyy년 MM월 dd일")
        Dim nowYmd As String = Format(Now, "yyyy년 MM월 dd일")

        Dim nTitle As String
        Dim SptTitle As String = "미제출"
        ' The header shows 제출 or 미제출 to match the status option the list was loaded with.
        If Me.optStatus1.Checked = True Then SptTitle = "제출"
        nTitle = "자동차보험 한방첩약 제출확인리스트"
        '환자자료 제출리스트 출력
        With Me.sprList.ActiveSheet.PrintInfo
            ' Spread print-header codes set the font, size and alignment. The title comes first,
            ' then the print date with the status, the date range and the page number on the lines
            ' below.
            .Header = "/c/fn""돋움""" & "/fz""18""" & "/fb0" & "/fu0" & "/fs1" & "/f1" & nTitle & "/l" & "/fz""15"" " & "/n" & "/l" & "/fz""15"" " & "/n" & "/l" & "/fn""돋움""" & "/fz""11""" & "/fb0" & "/fu0" & "/fs1" & "/f1" & "출력일자 " & " " & nowYmd & "    제출구분 : " & SptTitle & "/fn" & "/c" & "/fn""돋움""" & "/fz""11""" & "/fb0" & "/fu0" & "/fs1" & "/f1" & "              기간 : " & symd & " ~ " & eymd & "/fn" & "/r" & "/fn""돋움""" & "/fz""11""" & "/fb0" & "/fu0" & "/fs1" & "/f1" & "#Page :" & "/p" & "/n" & "/l" & "/fz""10"" " & "/n"
            .ShowRowHeader = FarPoint.Win.Spread.PrintHeader.Show
            .ShowColumnHeader = FarPoint.Win.Spread.PrintHeader.Show
            .ShowBorder = True
            .ShowGrid = True
            ' Prints landscape over all pages, with row and column headers, borders and grid
            ' shown, and lets the sheet's smart print settings fit the layout.
            .UseMax = True
            .Orientation = FarPoint.Win.Spread.PrintOrientation.Landscape
            .PrintType = FarPoint.Win.Spread.PrintType.All
            .UseSmartPrint = True
            Call Me.sprList.PrintSheet(0)
        End With
    End Sub

    Private Sub excelPrint()
        ' Exports the whole sheet under this title through the shared SaveExcel helper.
        Call pelnodexModComSpread.modComSpread.SaveExcel("자동차보험한방첩약제출확인리스트", Me.sprList, True)
    End Sub

    Private Sub mnuSelect_Click(sender As Object, e As EventArgs) Handles mnuSelect.Click
        ' Context-menu entries check or uncheck the 선택 column for the selected block, or only the
        ' active row when nothing is blocked.
        Call selectCheck(True)
    End Sub

    Private Sub mnuDeSelect_Click(sender As Object, e As EventArgs) Handles mnuDeSelect.Click
        Call selectCheck(False)
    End Sub

End Class
