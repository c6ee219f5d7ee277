Imports MySql.Data.MySqlClient

Namespace Global.pelnodexSeek
    ''' <summary>Patient search, loaded by file name through DllReflection("pelnodexSeek.dll", "clsSeek").</summary>
    Public Class clsSeek
        ''' <summary>
        ''' Shows the patients of wj (database wsrec.DBDir) whose chart number or name matches value. A choice sets
        ''' value to the 8-character chart number, two spaces and the name; closing without one sets "".
        ''' </summary>
        Public Sub InjukSearch(wsrec As Object, con As Object, kind As String, ByRef value As String)
            ' wsrec is read late-bound, so any object with a DBDir member works. con must be a
            ' MySqlConnection.
            Using f As New frmSeek(CType(con, MySqlConnection), CStr(wsrec.DBDir))
                ' The incoming value fills the search box and LoadList runs before the dialog
                ' shows, so it opens already filtered.
                f.txtSeek.Text = Trim(value & "")
                f.LoadList()
                ' Result is set only by Choose. Cancel, Esc or closing the window gives "".
                value = If(f.ShowDialog() = DialogResult.OK, f.Result, "")
            End Using
        End Sub
    End Class

    ''' <summary>The list: txtSeek (Enter searches again), lvList (double-click or Enter chooses), btnOk, btnCancel.</summary>
    Public Class frmSeek
        Inherits Form
        Public txtSeek As New TextBox With {.Name = "txtSeek", .Dock = DockStyle.Top}
        Public lvList As New ListView With {.Name = "lvList", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
        Public btnOk As New Button With {.Name = "btnOk", .Text = "확인", .Dock = DockStyle.Right}
        Public btnCancel As New Button With {.Name = "btnCancel", .Text = "취소", .Dock = DockStyle.Right, .DialogResult = DialogResult.Cancel}
        Public Result As String = ""
        Private ReadOnly con As MySqlConnection, db As String

        Public Sub New(con As MySqlConnection, db As String)
            Me.con = con : Me.db = db
            Text = "환자검색" : Name = "frmSeek" : StartPosition = FormStartPosition.CenterScreen : Size = New System.Drawing.Size(420, 460)
            lvList.Columns.Add("차트번호", 100) : lvList.Columns.Add("수진자명", 140) : lvList.Columns.Add("생년월일", 120)
            Dim bar As New Panel With {.Dock = DockStyle.Bottom, .Height = 32}
            bar.Controls.AddRange({btnOk, btnCancel})
            ' lvList is first in the collection, so it is docked last and fills the space left
            ' between txtSeek at the top and the button bar at the bottom.
            Controls.AddRange({lvList, txtSeek, bar})
            CancelButton = btnCancel
            AddHandler btnOk.Click, Sub() Choose()
            AddHandler lvList.DoubleClick, Sub() Choose()
            AddHandler lvList.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter Then Choose()
            AddHandler txtSeek.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter Then LoadList()
        End Sub

        Public Sub LoadList()
            Dim v = Trim(txtSeek.Text)
            Dim dt As New DataTable
            ' This switches the shared connection's current database, which stays switched after
            ' the search.
            If Not String.IsNullOrEmpty(db) AndAlso con.Database <> db Then con.ChangeDatabase(db)
            ' @pad matches a chart exactly, and numeric input is zero-padded to 8 digits, so "123"
            ' matches "00000123". @v matches a substring of the chart or the name. Empty input
            ' therefore lists every patient, up to 1000 rows.
            Using da As New MySqlDataAdapter("SELECT wj_chart, wj_suname, wj_birthday FROM wj WHERE wj_chart = @pad OR wj_chart LIKE @v OR wj_suname LIKE @v ORDER BY wj_chart LIMIT 1000", con)
                da.SelectCommand.Parameters.AddWithValue("@pad", If(IsNumeric(v), Format(Val(v), "00000000"), v))
                da.SelectCommand.Parameters.AddWithValue("@v", "%" & v & "%")
                da.Fill(dt)
            End Using
            lvList.Items.Clear()
            For Each r As DataRow In dt.Rows
                lvList.Items.Add(New ListViewItem({Trim(r(0) & ""), Trim(r(1) & ""), Trim(r(2) & "")}))
            Next
            ' The first row is preselected so that Enter or OK chooses it without a click.
            If lvList.Items.Count > 0 Then lvList.Items(0).Selected = True : lvList.Items(0).Focused = True
        End Sub

        Private Sub Choose()
            If lvList.SelectedItems.Count < 1 Then Return
            With lvList.SelectedItems(0)
                ' The chart is padded or cut to exactly 8 characters. For example, "123" and "Kim"
                ' give "123     " + "  " + "Kim".
                Result = Strings.Left(.SubItems(0).Text.PadRight(8), 8) & "  " & .SubItems(1).Text
            End With
            ' Setting DialogResult closes the modal form, and ShowDialog then returns OK to
            ' InjukSearch.
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
