' A dialog that collects a newborn's birth time, multiple-birth group and birth order, plus a
' status flag in one mode, and returns them to the caller through public fields. The caller sets
' formType, calls firstSetting to fill the mother and newborn fields and the two combos, and reads
' inInserted and the baby fields once the form closes. OK validates the inputs and stores them
' before closing. Exit closes without storing anything.
Imports pelnodexModCommon.modCommon
Imports pelnodexModCommon.csCombo
Imports pelnodexModCommon.csFpSpread

Public Class frmHiraDURBirthInfo

    ''' <summary>
    ''' Becomes True only when OK passes every check, so a False value means the dialog was left by
    ''' Exit or the window's close box.
    ''' </summary>
    Public inInserted As Boolean

    Public babyBirthTime As String
    Public babyGubun As String
    Public babySeq As String
    Public babyStatus As String

    ''' <summary>
    ''' Compared case-insensitively with "BIRTHINFO". That mode shows grpBirthInfo, hides the chart
    ''' number and makes OK read the status option.
    ''' </summary>
    Public formType As String                   '출생이력, 출생정보

    Private Chart As String

    ''' <summary>
    ''' formType must be assigned before this call, because the call branches on it. The function
    ''' always returns True.
    ''' </summary>
    Public Function firstSetting(ByVal oChart As String, ByVal Suname As String, ByVal birthDay As String, ByVal Sex As String,
                            ByVal motherName As String, ByVal motherBirth As String,
                            ByVal obabyBirthTime As String, ByVal obabyGubun As String, ByVal obabySeq As String, Optional ByVal obabyStatus As String = "") As Boolean

        Chart = oChart

        babyGubunComboSet()
        babySeqComboSet()
        '--------------------------------------------------------------------------------------------------------------------------
        '
        '   산모정보
        '
        '--------------------------------------------------------------------------------------------------------------------------
        txtMotherName.Text = motherName
        ' Val then Format turns a yyyymmdd string into a dashed date, for example "19900512"
        ' becomes "1990-05-12". A blank input gives "0000-00-00".
        txtMotherBirth.Text = Format(Val(motherBirth), "0000-00-00")
        '--------------------------------------------------------------------------------------------------------------------------
        '
        '   신생아정보
        '
        '--------------------------------------------------------------------------------------------------------------------------
        txtChart.Text = Chart
        txtSuname.Text = Suname
        txtBirth.Text = Format(Val(birthDay), "0000-00-00")
        txtSex.Text = Sex

        If UCase(formType) = "BIRTHINFO" Then
            grpBirthInfo.Visible = True

            lblChart.Visible = False
            txtChart.Visible = False
        End If

        ' A non-blank group value means existing data is being edited. Otherwise the time defaults
        ' to now and both combos default to "1".
        If Trim(obabyGubun) <> "" Then
            ' The time string is padded as a number, for example "093015" becomes 93015 and then
            ' "09:30:15".
            tseBirthTime.EditValue = Format(Val(obabyBirthTime), "00:00:00")
            set_SelectedValue(cmbBabyGubun, 0, obabyGubun)
            set_SelectedValue(cmbBabySeq, 0, obabySeq)
            '출생정보 수정시 참조
            If UCase(formType) = "BIRTHINFO" Then
                ' Only "1" checks optStatus1. Any other value leaves the option untouched.
                If Trim(obabyStatus) = "1" Then
                    optStatus1.Checked = True
                End If
            End If

        Else
            tseBirthTime.EditValue = Format(Now, "HH:mm:ss")
            set_SelectedValue(cmbBabyGubun, 0, "1")
            set_SelectedValue(cmbBabySeq, 0, "1")
        End If

        Return True

    End Function

    Private Sub babyGubunComboSet()
        cmbBabyGubun.Items.Clear()

        ' The leading blank item lets the combo hold an empty value, and btnOk_Click rejects it.
        ItemsAdd(cmbBabyGubun, "", "")
        ItemsAdd(cmbBabyGubun, "1태아", "1")
        ItemsAdd(cmbBabyGubun, "2태아", "2")
        ItemsAdd(cmbBabyGubun, "3태아", "3")
        ItemsAdd(cmbBabyGubun, "4태아", "4")

    End Sub

    Private Sub babySeqComboSet()
        cmbBabySeq.Items.Clear()

        ItemsAdd(cmbBabySeq, "", "")
        ItemsAdd(cmbBabySeq, "1번째", "1")
        ItemsAdd(cmbBabySeq, "2번째", "2")
        ItemsAdd(cmbBabySeq, "3번째", "3")
        ItemsAdd(cmbBabySeq, "4번째", "4")
    End Sub


    ''' <summary>
    ''' Rebuilding the list clears the selection, so the current value is saved first and then
    ''' restored.
    ''' </summary>
    Private Sub cmbBabyGubun_DropDown(sender As Object, e As EventArgs) Handles cmbBabyGubun.DropDown
        Dim wValue As String = get_SelectedValue(cmbBabyGubun, 0)
        babyGubunComboSet()
        set_SelectedValue(cmbBabyGubun, 0, wValue)
    End Sub

    Private Sub cmbBabySeq_DropDown(sender As Object, e As EventArgs) Handles cmbBabySeq.DropDown
        Dim wValue As String = get_SelectedValue(cmbBabySeq, 0)
        babySeqComboSet()
        set_SelectedValue(cmbBabySeq, 0, wValue)
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

        babyGubun = get_SelectedValue(cmbBabyGubun, 0)
        ' Val of the blank item is 0, so an empty selection fails this 1–4 range check.
        If Val(babyGubun) < 1 Or Val(babyGubun) > 4 Then
            Msg("다태아구분을 확인하세요.!!", MessageBoxButtons.OK, 1, "")
            Exit Sub
        End If

        babySeq = get_SelectedValue(cmbBabySeq, 0)
        If Val(babySeq) < 1 Or Val(babySeq) > 4 Then
            Msg("신생아구분을 확인하세요.!!", MessageBoxButtons.OK, 1, "")
            Exit Sub
        End If

        ' Stripping the colons turns "09:30:15" into "093015", the same form firstSetting accepts
        ' back as obabyBirthTime.
        babyBirthTime = Replace(tseBirthTime.EditValue.ToString, ":", "")
        If Trim(babyBirthTime) = "" Then
            Msg("출생시간을 확인하세요.!!", MessageBoxButtons.OK, 1, "")
            Exit Sub
        End If

        '출생정보 수정시 확정값 상관없이 포함
        babyStatus = "0"
        ' Outside BIRTHINFO mode the status stays "0" whatever the option shows.
        If UCase(formType) = "BIRTHINFO" Then
            babyStatus = CStr(IIf(optStatus1.Checked, "1", "0"))
        End If

        inInserted = True
        Close()
    End Sub

    Private Sub frmHiraDURBirthInfo_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposes the form as soon as it closes, so callers can read only the public fields
        ' afterwards and not the controls.
        MyBase.Dispose()
    End Sub

End Class
