Namespace Global.pelnodexModCommon
    ''' <summary>Combo items with Text (the combos' DisplayMember) and Value.</summary>
    Public Class csCombo
        ''' <summary>
        ''' ToString returns Text, so a ComboBox that shows items through ToString displays Text
        ''' while Value stays out of sight.
        ''' </summary>
        Public Class ComboItem
            Public Property Text As String
            Public Property Value As String
            Public Overrides Function ToString() As String
                Return Text
            End Function
        End Class

        ''' <summary>
        ''' A ComboItem gives its Value, any other item gives its own text, and a missing item gives
        ''' "". The getter therefore never returns Nothing.
        ''' </summary>
        Private Shared Function ValueOf(item As Object) As String
            If TypeOf item Is ComboItem Then Return DirectCast(item, ComboItem).Value
            Return If(item Is Nothing, "", item.ToString())
        End Function

        Public Shared Sub ItemsAdd(combo As Object, text As String, value As String)
            CType(combo, ComboBox).Items.Add(New ComboItem With {.Text = text, .Value = value})
        End Sub

        ''' <summary>The selected item's value ("" when none); setting selects the item with that value.</summary>
        Public Shared Property SelectedValue(combo As Object, Optional column As Integer = 0) As String
            Get
                Return ValueOf(CType(combo, ComboBox).SelectedItem)
            End Get
            Set(value As String)
                Dim c = CType(combo, ComboBox)
                ' Items are checked in order and the first one whose value matches is selected, so
                ' among duplicate values the earliest wins. When nothing matches, the current
                ' selection is left as it was.
                For i = 0 To c.Items.Count - 1
                    If ValueOf(c.Items(i)) = value Then c.SelectedIndex = i : Return
                Next
            End Set
        End Property
    End Class

    Public Class clsCalcModule
        ''' <summary>yyyyMMdd from a resident number; the 7th digit gives the century.</summary>
        Public Shared Function birthDaySeek(jumin As String) As String
            ' Hyphens are removed before the digits are counted. For example, "020315-4xxxxxx"
            ' becomes "0203154xxxxxx", its 7th character is "4", and the result is "20020315".
            Dim j = Replace(Trim(jumin & ""), "-", "")
            ' Without a 7th character there is no century digit, so the result is "" rather than a
            ' partial date.
            If Len(j) < 7 Then Return ""
            Select Case Mid(j, 7, 1)
                Case "1", "2", "5", "6" : Return "19" & Left(j, 6)
                Case "3", "4", "7", "8" : Return "20" & Left(j, 6)
                ' Every other 7th character, such as "9" or "0", falls through to "18".
                Case Else : Return "18" & Left(j, 6)
            End Select
        End Function

        ''' <summary>The first and last day of month ym (yyyyMM), clipped to symd..eymd.</summary>
        Public Shared Sub monthTermSeek(ym As String, symd As String, eymd As String, ByRef fromYmd As String, ByRef toYmd As String)
            ym = Left(Trim(ym), 6)
            fromYmd = ym & "01"
            ' DaysInMonth gives the month's last day, and "00" pads it to two digits. For example,
            ' ym "202402" gives toYmd "20240229".
            toYmd = ym & Format(Date.DaysInMonth(CInt(Val(Left(ym, 4))), CInt(Val(Mid(ym, 5, 2)))), "00")
            ' yyyyMMdd strings sort like dates, so string comparison clips correctly. An empty
            ' symd never exceeds fromYmd. For example, ym "202402" with symd "20240210" and eymd
            ' "" gives 20240210..20240229.
            If Trim(symd) > fromYmd Then fromYmd = Trim(symd)
            If Trim(eymd) <> "" AndAlso Trim(eymd) < toYmd Then toYmd = Trim(eymd)
        End Sub
    End Class

    Public Class BaseListData
        Public Class 연동관련
            ''' <summary>The agency test-data flag (testDataYn).</summary>
            Public Shared 테스트 As Boolean
        End Class
    End Class

    Public Class TableManagement
        Public Shared ReadOnly Property Instance As New TableManagement

        Public Function Exists(db As String, table As String) As Boolean
            ' Only checks on myCon; it passes create False, so a missing table is reported and not
            ' created.
            Return TableExist(myCon, "", db, table, False)
        End Function
    End Class
End Namespace

Namespace Global.pelnodexVarSetup
    Public Class clsVarSetup
        Public Structure userRecord
            Public ID As String
        End Structure
    End Class
End Namespace

Namespace Global.pelnodexCalculateStructure
    Public Class clsCalculateStructure
        Public Structure jrRecord
            Public Auto As Double
            Public Saup, Weibgu, Chart, Yuhyung, Jinchal, Ymd, Suname, Sex, birthDay, Jongbl, Gongsang, Jumin As String
        End Structure

        Public Structure jyRecord
            Public Auto, Chongto, Ilto As Double
            Public hCode, mCode, Gu, ysCode, yCode, Myung As String
        End Structure

        Public Structure jsRecord
            Public skCode As String
        End Structure
    End Class
End Namespace
