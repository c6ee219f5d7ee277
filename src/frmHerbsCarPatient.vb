' Shows a patient's herbal-medicine records from hcpL in a grid. The caller fills hcpL before
' calling firstSetting, which picks the window title and fills the grid. A False result means the
' list was empty.
Imports pelnodexModComSpread.modComSpread
Imports renmeLin.modHerbsCarStructure

Public Class frmHerbsCarPatient

    Friend hcpL As List(Of herbsCarPatientRecponseRecord)

    Public Function firstSetting(ByVal isAcceptNO As Boolean) As Boolean

        SpreadSetCursor(Me)

        Me.Text = If(isAcceptNO, "수진자 사고접수 첩약내역 조회", "수진자 진료일자 첩약내역 조회")

        Return listLoad()

    End Function

    Private Function listLoad() As Boolean

        ' An empty list returns False and leaves the grid untouched.
        If (hcpL.Count < 1) Then Return False

        With sprList.ActiveSheet
            If (.RowCount > 0) Then .RemoveRows(0, .RowCount)

            .RowCount = hcpL.Count
            For i As Integer = 0 To hcpL.Count - 1
                ' Val turns the digit string into a number, so 12345678 is shown as 1234-56-78.
                .CellX(i, "진료일자").Value = Format(Val(hcpL(i).Ymd), "0000-00-00")
                .CellX(i, "투약일수").Value = Format(Val(hcpL(i).Ilsu), "#,##0")
                ' A check is set only when the trimmed value is exactly "Y".
                .CellX(i, "우리병원여부").Value = If(Trim(hcpL(i).myHospital) = "Y", True, False)
                .CellX(i, "당일진료여부").Value = If(Trim(hcpL(i).todayData) = "Y", True, False)
            Next
        End With

        Return True

    End Function

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmHerbsCarPatient_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        MyBase.Dispose()
    End Sub
End Class
