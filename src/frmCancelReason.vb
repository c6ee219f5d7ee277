Imports pelnodexModCommon.modCommon

Public Class frmCancelReason

    Public cancelResaon As String

    ''' <summary>
    ''' Clears the reason box. Always returns True.
    ''' </summary>
    Public Function firstSetting() As Boolean
        txtReason.Text = ""
        Return True
    End Function

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If Trim(txtReason.Text) = "" Then
            Msg("삭제사유를 입력하세요.!!", MessageBoxButtons.OK, 1, "")
            Exit Sub
        End If

        ' Set only on this path; closing the form leaves the caller's "".
        cancelResaon = Trim(txtReason.Text)
        Close()
    End Sub

End Class
