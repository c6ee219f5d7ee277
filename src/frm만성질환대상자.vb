Imports pelnodexModComSpread

Public Class frm만성질환대상자
    ''' <summary>
    ''' The caller sets Saup, Suname and birthDay before calling firstSetting, because listLoad
    ''' passes them to selectTgtpList as its filters; Chart is used only when a row is
    ''' double-clicked.
    ''' </summary>
    Public Saup As String
    Public Chart As String
    Public Ymd As String
    Public Suname As String
    Public birthDay As String
    ''' <summary>
    ''' This is set to True only after a chosen record has been passed to
    ''' chronicDisPatientTableInsert, so after the form closes the caller can tell a selection from
    ''' a plain exit.
    ''' </summary>
    Public isInserted As Boolean

    ''' <summary>
    ''' Returns False when the lookup fails or finds no records, so the caller can skip showing an
    ''' empty list.
    ''' </summary>
    Public Function firstSetting() As Boolean
        spreadSetCursor(Me)

        firstSetting = listLoad()

    End Function


    Private Function listLoad() As Boolean
        Dim ocdpRs() As chronicDisPatientRecord = Nothing


        ' Rows are cleared first, so calling this again does not stack new results under old ones.
        With Me.sprList.ActiveSheet
            If .RowCount > 0 Then .RemoveRows(0, .RowCount)
            .RowCount = 0
        End With


        If selectTgtpList(ocdpRs, Saup, Suname, birthDay, "", "", "") = False Then Return False
        ' The array is read from index 1 upward, so an upper bound below 1 means there are no
        ' records to show.
        If UBound(ocdpRs) < 1 Then Return False

        ' The row count equals the number of records from index 1 to UBound, giving one row per
        ' record.
        Me.sprList.ActiveSheet.RowCount = UBound(ocdpRs)

        Dim lngCnt As Integer
        For lngCnt = 1 To UBound(ocdpRs)
            spreadInsert(ocdpRs(lngCnt))
        Next

        Return True
    End Function


    ''' <summary>
    ''' Each call writes into the row after the last one holding data, so records appear in the
    ''' order listLoad passes them. Every date field goes through Val and the "0000-00-00" format;
    ''' for example "12345678" becomes "1234-56-78". A date field that is not numeric is left blank.
    ''' </summary>
    Private Sub spreadInsert(ocdpR As chronicDisPatientRecord)
        Dim lngRow As Integer

        With Me.sprList.ActiveSheet
            '20221010 요청
            lngRow = .GetLastNonEmptyRow(FarPoint.Win.Spread.NonEmptyItemFlag.Data) + 1
            ' The whole record is kept in the first cell's Tag, so the double-click handler can
            ' get it back without rebuilding it from the cell text.
            .Cells(lngRow, 0).Tag = ocdpR
            .Cells(lngRow, .Columns("수진자명").Index).Text = Trim(ocdpR.patNm)
            ' Code "1" shows as M and "2" as F; any other code shows blank. The raw code is kept
            ' in the Tag.
            .Cells(lngRow, .Columns("성").Index).Value = If(Trim(ocdpR.sexTpCd) = "1", "M", If(Trim(ocdpR.sexTpCd) = "2", "F", ""))
            .Cells(lngRow, .Columns("성").Index).Tag = ocdpR.sexTpCd
            .Cells(lngRow, .Columns("나이").Index).Value = Trim(ocdpR.patAge)
            .Cells(lngRow, .Columns("생년월일").Index).Value = Format(Val(ocdpR.patBth), "0000-00-00")
            .Cells(lngRow, .Columns("전화번호").Index).Value = Trim(ocdpR.telno)
            .Cells(lngRow, .Columns("주기차수").Index).Value = Trim(ocdpR.cycOno)
            .Cells(lngRow, .Columns("일련번호").Index).Value = Trim(ocdpR.sno)
            ' The code and its looked-up name are shown together, separated by a space.
            .Cells(lngRow, .Columns("질환구분").Index).Value = ocdpR.chronDsCd & " " & chronDsCdNameSeek(ocdpR.chronDsCd)
            .Cells(lngRow, .Columns("주기단계").Index).Value = ocdpR.cycStepCd & " " & cycStepCdNameSeek(ocdpR.cycStepCd)
            .Cells(lngRow, .Columns("위험지표").Index).Value = ocdpR.riskMgmtlxTpCd & " " & riskTpCdNameSeek(ocdpR.riskMgmtlxTpCd)    '위험지표(21.1.26)
            .Cells(lngRow, .Columns("관리주기").Index).Value = Trim(ocdpR.useTrm)  '관리주기(21.1.26):양식에 입력 추가
            .Cells(lngRow, .Columns("계획수립일").Index).Value = If(IsNumeric(ocdpR.useStaDd) = True, Format(Val(ocdpR.useStaDd), "0000-00-00"), "")
            .Cells(lngRow, .Columns("주기종료일").Index).Value = If(IsNumeric(ocdpR.regEndDd) = True, Format(Val(ocdpR.regEndDd), "0000-00-00"), "")
            '개인정보동의
            .Cells(lngRow, .Columns("개인정보동의여부").Index).Value = Trim(ocdpR.indvInfmOffrAgrmtChicYn)
            .Cells(lngRow, .Columns("개인정보동의일자").Index).Value = If(IsNumeric(ocdpR.indvInfmAgrmtDt) = True, Format(Val(ocdpR.indvInfmAgrmtDt), "0000-00-00"), "")
            .Cells(lngRow, .Columns("요양기관기호").Index).Value = Trim(ocdpR.ykiho)
            .Cells(lngRow, .Columns("의사명").Index).Value = Trim(ocdpR.drNm)
            .Cells(lngRow, .Columns("의사면허번호").Index).Value = Trim(ocdpR.drLcsNo)
            .Cells(lngRow, .Columns("포괄평가계획수립").Index).Value = Trim(ocdpR.icsnAsmStatNm)
            '점검/평가,환자관리,교육상담,모니터링
            .Cells(lngRow, .Columns("점검/평가").Index).Value = If(IsNumeric(ocdpR.chcAsmExecDd) = True, Format(Val(ocdpR.chcAsmExecDd), "0000-00-00"), "")
            .Cells(lngRow, .Columns("환자관리").Index).Value = If(IsNumeric(ocdpR.patMgmtExecDd) = True, Format(Val(ocdpR.patMgmtExecDd), "0000-00-00"), "")
            .Cells(lngRow, .Columns("교육상담").Index).Value = ocdpR.eduCnslCnt
            .Cells(lngRow, .Columns("모니터링").Index).Value = If(IsNumeric(ocdpR.mntrExecDd) = True, Format(Val(ocdpR.mntrExecDd), "0000-00-00"), "")
        End With

    End Sub


    Private Sub frm만성질환대상자_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub sprList_CellDoubleClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprList.CellDoubleClick

        ' Double-clicking a header does nothing; only data rows can be picked.
        If e.ColumnHeader = True Then Exit Sub

        Dim ocdpR As New chronicDisPatientRecord
        With Me.sprList.ActiveSheet
            ' A row is only acted on when its first cell holds a record, so rows without one are
            ' ignored.
            If TypeOf .Cells(e.Row, 0).Tag Is chronicDisPatientRecord Then

                ocdpR = .Cells(e.Row, 0).Tag
                ' The form's Saup and Chart are copied onto the record before the insert, so the
                ' saved record belongs to the current context.
                ocdpR.Saup = Saup
                ocdpR.Chart = Chart


                chronicDisPatientTableInsert(ocdpR)


                ' The flag is set before Close, so it is already True when the caller regains
                ' control.
                isInserted = True
                Me.Close()

            End If
        End With

    End Sub
End Class
