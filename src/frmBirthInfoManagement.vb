' Lists birth-notification records for one business code, date range and submission status,
' masking the mother and baby registration numbers, and lets the user check rows and send submit
' or cancel actions for them. firstSetting must run first: it fills the business combo, sets both
' dates to today, loads the grid, and only then sets formLoaded so the status radio handlers begin
' reloading. listLoad merges two sources: rows from the birthinfolist table and a pipe-delimited
' submit list from birthInfoSubmitListSeek. submitDateCheck matches them on a composite key to
' fill the creation and submission times. Submit and cancel read the Auto value kept in each row's
' mother-number cell Tag, then reload the list.
Imports pelnodexModCommon
Imports pelnodexModComSpread
Imports pelnodexVarSetup

Public Class frmBirthInfoManagement
    ''' <summary>
    ''' Passed to every submit and cancel send call made by birthInfoUpdates, so it must be set
    ''' before those actions are used.
    ''' </summary>
    Public ousrR As clsVarSetup.userRecord
    ''' <summary>
    ''' Stays False until firstSetting finishes, so status radio changes made during setup neither
    ''' toggle btnSubmit nor trigger an early listLoad.
    ''' </summary>
    Private formLoaded As Boolean
    Public Function firstSetting() As Boolean
        Call modComSpread.SpreadSetCursor(Me)

        Call saupComboSet()

        ' The formatted string is converted back to a date, so both pickers start at today with no
        ' time part.
        Me.dtpSymd.Value = Format(Now, "yyyy-MM-dd")                '조회기간검색
        Me.dtpEymd.Value = Format(Now, "yyyy-MM-dd")                '조회기간검색
        ' listLoad reads the combo and both pickers, so it has to come after they are set.
        Call listLoad()
        formLoaded = True
        Return True
    End Function
    Private Sub saupComboSet()
        Dim SaupCode As String
        Dim Stmt As String
        Dim mySet As DataTable


        Me.cmbSaup.Items.Clear()
        ' String comparison on doctor_kwamok keeps only codes that sort below '80'; each business
        ' code appears once, in ascending order.
        Stmt = " SELECT DISTINCT doctor_saup FROM doctor "
        Stmt = Stmt & " WHERE doctor_kwamok < '80' "
        Stmt = Stmt & " ORDER BY doctor_saup ASC "
        mySet = My_SELECT(myCon, Stmt, WSREC.DBDir)
        ' With no codes the combo stays empty and disabled and SelectedIndex is never set.
        If mySet.Rows.Count < 1 Then
            mySet = Nothing
            Me.cmbSaup.Enabled = False
            Exit Sub
        End If
        For Each mySet0Row As DataRow In mySet.Rows
            SaupCode = Trim(mySet0Row.Item("doctor_saup") & "")
            Call csCombo.ItemsAdd(Me.cmbSaup, SaupCode & " 사업자", SaupCode)
        Next
        mySet = Nothing
        ' A single code leaves nothing to choose, so the combo is shown but locked.
        If Me.cmbSaup.Items.Count < 2 Then
            Me.cmbSaup.Enabled = False
        Else
            Me.cmbSaup.Enabled = True
        End If
        Me.cmbSaup.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Fills obislR from one line of the submit list and returns False when the line has fewer than
    ''' 17 fields, which also drops blank lines from a trailing CRLF. Field 7 and fields after 10
    ''' are not read. Sex "2" becomes F and any other value becomes M. The Key joins six fields with
    ''' "|". submitDateCheck compares it case-insensitively with birthInfoListModel.Key.
    ''' </summary>
    Private Function bislRecordSetting(ByVal lineStr As String, ByRef obislR As birthInfoSubmitListRecord) As Boolean

        Dim strLine() As String
        obislR.Initialize()
        strLine = Split(lineStr, "|")
        If UBound(strLine) < 16 Then
            Return False
        End If

        obislR.Suname = strLine(0)
        obislR.birthDay = strLine(1)
        obislR.babyBirthDay = strLine(2)
        obislR.birthTime = strLine(3)
        obislR.babyGubun = strLine(4)
        obislR.babySeq = strLine(5)
        obislR.babySex = strLine(6)
        If Trim(obislR.babySex) = "2" Then
            obislR.babySex = "F"
        Else
            obislR.babySex = "M"
        End If
        obislR.Status = strLine(8)
        obislR.sDate = Microsoft.VisualBasic.Left(strLine(9), 19)
        obislR.mDate = Microsoft.VisualBasic.Left(strLine(10), 19)
        obislR.Key = obislR.Suname & "|" & obislR.birthDay & _
                     "|" & obislR.babyBirthDay & "|" & _
                     obislR.babyGubun & "|" & _
                     obislR.babySeq & "|" & _
                     obislR.babySex
        Return True

    End Function
    ''' <summary>
    ''' The result is 1-based: slot 0 is a default placeholder and valid records start at index 1.
    ''' For example, three valid lines give UBound 3. If the seek fails, only the placeholder is
    ''' returned, so submitDateCheck finds no match.
    ''' </summary>
    Private Function submitRecordSeek(ByVal Saup As String, ByVal Symd As String, ByVal Eymd As String, ByVal Status As String) As birthInfoSubmitListRecord()
        Dim iLoop As Integer
        Dim strList As String
        Dim readLine() As String
        Dim bislR, bislS() As birthInfoSubmitListRecord
        Dim onecount As Integer

        ReDim Preserve bislS(0)

        strList = ""
        If birthInfoSubmitListSeek(Saup, Symd, Eymd, Status, strList) = False Then
            Return bislS
        End If
        readLine = Split(strList, vbCrLf)
        onecount = 0
        For iLoop = 0 To UBound(readLine)
            If bislRecordSetting(readLine(iLoop), bislR) Then
                onecount += 1
                ReDim Preserve bislS(onecount)
                bislS(onecount) = bislR
            End If
        Next

        Return bislS
    End Function
    ''' <summary>
    ''' The first submit-list record whose Key matches wins, and its trimmed mDate and sDate are
    ''' used as-is. With no match the times come from the row itself: an inDate of "12345678901234"
    ''' becomes makeDate "1234-56-78 90:12:34".
    ''' </summary>
    Private Sub submitDateCheck(ByRef obilM As birthInfoListModel, _
                                ByVal bislS() As birthInfoSubmitListRecord)
        Dim iLoop As Integer
        '20200427 출생통보관리에서 등록일자는 최초생성일자 업데이트일자가 변경일자임
        'submitDate처리를 수정함
        For iLoop = 1 To UBound(bislS)
            If UCase(obilM.Key) = UCase(bislS(iLoop).Key) Then
                With obilM
                    .makeDate = Trim(bislS(iLoop).mDate)
                    .submitDate = Trim(bislS(iLoop).sDate)
                End With
                Return
            End If
        Next
        With obilM
            .makeDate = Format(Val(obilM.inDate), "0000-00-00 00:00:00")
            ' Only status "1" rows get a submission time, taken from upDate when it is present and
            ' otherwise from makeDate. Status "0" rows show it blank.
            If Trim(obilM.Status) = "1" Then
                If Trim(obilM.upDate) <> "" Then
                    .submitDate = Format(Val(obilM.upDate), "0000-00-00 00:00:00")
                Else
                    .submitDate = .makeDate
                End If
            Else
                .submitDate = ""
            End If
        End With
    End Sub
    Private Sub listLoad()

        Dim Stmt, Saup, sSymd, sEymd, iStatus As String
        Dim mySet As DataTable
        Dim bislS() As birthInfoSubmitListRecord
        Dim obilM As birthInfoListModel
        Dim indexNo As Integer


        ' Val of an empty or non-numeric code is 0, so a missing selection is rejected before any
        ' query runs.
        Saup = csCombo.SelectedValue(Me.cmbSaup, 0)
        If Val(Saup) < 1 Then
            MsgBox("사업자를 확인하세요.!!", vbOKOnly + vbInformation, "가나다 시스템 (주)")
            Return
        End If
        iStatus = "0"
        If optStatus1.Checked = True Then
            iStatus = "1"
        End If
        sSymd = Format(dtpSymd.Value, "yyyyMMdd")
        sEymd = Format(dtpEymd.Value, "yyyyMMdd")
        ' Both values are fixed-width yyyyMMdd strings, so string order equals date order.
        If Trim(sSymd) > Trim(sEymd) Then
            MsgBox("시작일자가 종료일자보다 큽니다.!!", vbOKOnly + vbInformation, "가나다 시스템 (주)")
            Return
        End If
        ' The submit list is fetched once per load and reused for every grid row in
        ' submitDateCheck.
        bislS = submitRecordSeek(Saup, sSymd, sEymd, iStatus)

        With sprList_Sheet1
            If .RowCount > 0 Then
                ' The grid is cleared before querying, so an empty result leaves it blank instead
                ' of showing the previous list.
                .RemoveRows(0, .RowCount)
            End If

            .RowCount = 0

        End With
        ' Selects every column plus two Decryptsql expressions, one for the mother's number and
        ' one for the baby's number, which dataReadFromDr reads.
        Stmt = " SELECT *, " & Decryptsql("bil_motherjumin", "bilmotherjumin") & ", " & Decryptsql("bil_babyjumin", "bilbabyjumin") & "  FROM birthinfolist "
        ' Backslashes and single quotes in the business code are doubled before embedding. The
        ' date and status values come from Format and fixed literals.
        Stmt = Stmt & vbLf & " WHERE bil_saup = '" & Replace(Replace(Saup, "\", "\\"), "'", "''") & "' "
        ' Only the first eight characters of bil_indate are compared, so both ends of the range
        ' are inclusive whole days.
        Stmt = Stmt & vbLf & " AND LEFT(bil_indate, 8) >= '" & sSymd & "' "
        Stmt = Stmt & vbLf & " AND LEFT(bil_indate, 8) <= '" & sEymd & "' "
        Stmt = Stmt & vbLf & " AND bil_status = '" & iStatus & "' "
        Stmt = Stmt & vbLf & " AND bil_dc <> '1' "
        Stmt = Stmt & vbLf & " ORDER BY bil_indate ASC, bil_babybirthday "
        '출생통보관리에서 출생통보제외건은 화면에 표시하지 않아야 함 20210924
        mySet = My_SELECT(myCon, Stmt, WSREC.DBDir)
        If mySet.Rows.Count < 1 Then
            mySet.Dispose()
            mySet = Nothing

            Exit Sub
        End If
        ' One model instance is reused and reset with Initialize for each row.
        obilM = New birthInfoListModel
        indexNo = -1
        With sprList_Sheet1
            .RowCount = mySet.Rows.Count
            For Each mySet0Row As DataRow In mySet.Rows
                obilM.Initialize()
                Call obilM.dataReadFromDr(mySet0Row)
                Call submitDateCheck(obilM, bislS)
                indexNo += 1
                ' Only the first seven characters are shown. "9001011234567" gives Val 9001011,
                ' formatted "900101-1" plus six asterisks. Formatting restores a leading zero that
                ' Val drops, so "0501013" shows as "050101-3".
                CellX(sprList_Sheet1, indexNo, "산모주민번호").Value = Format(Val(Microsoft.VisualBasic.Left(obilM.motherJumin, 7)), "000000-0") & "******"
                CellX(sprList_Sheet1, indexNo, "산모이름").Value = obilM.motherName
                CellX(sprList_Sheet1, indexNo, "신생아출생수").Value = obilM.babyGubun
                CellX(sprList_Sheet1, indexNo, "신생아주민번호").Value = Format(Val(Microsoft.VisualBasic.Left(obilM.babyJumin, 7)), "000000-0") & "******"
                CellX(sprList_Sheet1, indexNo, "신생아이름").Value = obilM.babyName
                CellX(sprList_Sheet1, indexNo, "신생아생년월일").Value = Format(Val(obilM.babyBirthDay), "0000-00-00")
                CellX(sprList_Sheet1, indexNo, "신생아성").Value = obilM.babySex
                CellX(sprList_Sheet1, indexNo, "신생아출생순서").Value = obilM.babySeq
                ' The first four characters form the time, so "1430" displays as "14:30".
                CellX(sprList_Sheet1, indexNo, "신생아출생시분").Value = Format(Val(Microsoft.VisualBasic.Left(obilM.birthTime, 4)), "00:00")
                CellX(sprList_Sheet1, indexNo, "생성일시").Value = Trim(obilM.makeDate)
                CellX(sprList_Sheet1, indexNo, "제출일시").Value = Trim(obilM.submitDate)
                CellX(sprList_Sheet1, indexNo, "취소사유").Value = obilM.cancelReason
                ' The record's Auto number is stored here and is the only link birthInfoUpdates
                ' uses to identify the row.
                CellX(sprList_Sheet1, indexNo, "산모주민번호").Tag = obilM.Auto

            Next

        End With
        mySet.Dispose()
        mySet = Nothing

    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmBirthInfoManagement_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Submitting is only offered while unsubmitted (status 0) records are listed. Either radio
    ''' change reloads the grid.
    ''' </summary>
    Private Sub optStatus0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStatus1.CheckedChanged, optStatus0.CheckedChanged
        If formLoaded = False Then
            Exit Sub
        End If
        If optStatus0.Checked Then
            btnSubmit.Enabled = True
        Else
            btnSubmit.Enabled = False
        End If

        Call listLoad()
    End Sub

    Private Sub sprList_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprList.CellClick
        Dim chFlag As Boolean

        ' Clicking header column 0 toggles every row's check. The header cell Tag "C" remembers
        ' that all rows are currently checked.
        If e.ColumnHeader Then

            If e.Column = 0 Then
                With sprList.Sheets(0)
                    chFlag = Not (UCase(.ColumnHeader.Cells(0, 0).Tag) = "C")
                    Call allChecked(chFlag)
                    .ColumnHeader.Cells(0, 0).Tag = If(chFlag, "C", "")
                End With
            End If
        Else
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' As with btnSubmit, the popup's submit item works only on the unsubmitted list.
                mnuSubmit.Enabled = optStatus0.Checked
                mnuMenu.ShowPopup(Cursor.Position)
            End If
        End If
    End Sub
    Private Sub allChecked(ByVal inChecked As Boolean)
        Dim rowLoop As Integer


        With sprList.Sheets(0)
            For rowLoop = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                Call oneChecked(rowLoop, inChecked)
            Next
        End With

    End Sub
    Private Sub oneChecked(ByVal Row As Integer, ByVal inChecked As Boolean)
        ' The column keyed "C" holds the row's checkbox. allChecked, spreadChecked and
        ' birthInfoUpdates all go through this column.
        modComSpread.CellX(sprList.Sheets(0), Row, "C").Value = inChecked
    End Sub

    Private Sub mnuSelect_ItemClick(ByVal sender As System.Object, _
                                    ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
                                    Handles mnuSelect.ItemClick, _
                                            mnuDeSelect.ItemClick, _
                                            mnuCancel.ItemClick, _
                                            mnuSubmit.ItemClick

        ' Menu items are told apart by their Tag, and unknown tags do nothing.
        Select Case UCase(e.Item.Tag)
            Case "SELECT"
                Call spreadChecked(True)
            Case "DESELECT"
                Call spreadChecked(False)
            Case "SUBMIT"
                '확정제출
                Call birthInfoUpdates()
            Case "CANCEL"
                Call birthInfoUpdates(True)
            Case Else
        End Select

    End Sub
    ''' <summary>
    ''' Sends one request per checked row, skipping rows whose Tag gives Auto 0. The grid is
    ''' reloaded once after all sends, which also clears every checkbox.
    ''' </summary>
    Private Sub birthInfoUpdates(Optional ByVal isCancel As Boolean = False)
        Dim rowLoop As Integer
        Dim Auto As Double
        With sprList.Sheets(0)
            For rowLoop = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                If CellX(sprList.Sheets(0), rowLoop, "C").Value = False Then
                Else
                    Auto = Val(CellX(sprList.Sheets(0), rowLoop, "산모주민번호").Tag)
                    If Auto = 0 Then
                    Else
                        If isCancel Then
                            Call birthInfoCancelSend(Auto, ousrR)
                        Else
                            Call birthInfoSatusSend(Auto, ousrR)
                        End If
                    End If
                End If
            Next
        End With
        Call listLoad()
    End Sub
    Private Sub spreadChecked(ByVal nChecked As Boolean)

        Dim rowLoop As Integer
        With sprList.Sheets(0)
            ' With a block selection, every row that has any selected cell is set. Otherwise only
            ' the active row changes.
            If .IsBlockSelected = True Then
                For rowLoop = 0 To .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data)
                    If isColSelected(rowLoop) Then
                        Call oneChecked(rowLoop, nChecked)
                    End If
                Next
            Else
                rowLoop = .ActiveRowIndex
                Call oneChecked(rowLoop, nChecked)
            End If
        End With

    End Sub
    Private Function isColSelected(ByVal Row As Integer) As Boolean
        Dim iCol As Integer
        With sprList.Sheets(0)
            For iCol = 0 To .ColumnCount
                If .IsSelected(Row, iCol) = True Then
                    Return True
                End If
            Next
        End With
        Return False
    End Function
    Private Sub btnSeek_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSeek.Click, btnExcel.Click, btnPrint.Click, btnSubmit.Click, btnCancel.Click

        ' Toolbar buttons share this handler and are distinguished by their Tag. Submit and cancel
        ' behave the same as the popup menu items.
        Select Case UCase(sender.tag)
            Case "SEEK"
                Call listLoad()
            Case "PRINT"
                Call clsSpreadPrint.SpreadEasyPrint(sprList, 0, "출생통보관리시스템", _
                "출력일자 :" & Format(Now, "yyyy년 MM월 dd일"), _
                "조회기간 :" & Format(dtpSymd.Value, "yyyy년 MM월 dd일") & _
                " ~ " & Format(dtpEymd.Value, "yyyy년 MM월 dd일"), _
                "Page : /p///pc", True, FarPoint.Win.Spread.PrintHeader.Show, FarPoint.Win.Spread.PrintHeader.Show, False)
            Case "EXCEL"
                Call modComSpread.SaveExcel("출생통보관리시스템", sprList, False, True, True)
            Case "SUBMIT"
                '확정제출
                Call birthInfoUpdates()
            Case "CANCEL"
                Call birthInfoUpdates(True)
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Nothing runs on Load, because setup is done by the caller through firstSetting.
    ''' </summary>
    Private Sub frmBirthInfoManagement_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
