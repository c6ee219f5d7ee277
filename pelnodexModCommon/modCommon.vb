Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports MySql.Data.MySqlClient

Namespace Global.pelnodexModCommon
    Public Module modCommon
        Public Structure wsRecord
            Public DBDir As String      ' main database
            Public MisDir As String     ' site database prefix: MisDir & Saup
            Public Setup237 As String   ' encryption type of birth notifications
        End Structure

        Public Structure wksRecord
            Public Yoyangno As String   ' agency institution code
            Public kSetup10 As String
            Public JinchalYN As String  ' "Y": chuna lines are matched by doctor too (UseJinchal)
        End Structure

        Public Class ChunaHiraHospInfoData
            Public YCode As String
            Public Ymd As String
            Public DelYn As String
            Public TotalCount As Integer
        End Class

        ''' <summary>The open connection; the host opens it.</summary>
        Public myCon As MySqlConnection
        Public WSREC As wsRecord
        ''' <summary>Site records indexed by the site number ("01" → 1).</summary>
        Public WKSREC(99) As wksRecord
        Public USERNAME As String

        Friend Function NewCmd(con As Object, sql As String, db As String, ps() As Object) As MySqlCommand
            ' A Nothing con falls back to myCon. ChangeDatabase switches the connection's current
            ' database, and it stays switched for every later command on that connection,
            ' including ones with db "".
            Dim c As MySqlConnection = If(con, myCon)
            If Not String.IsNullOrEmpty(db) AndAlso Not String.Equals(c.Database, db, StringComparison.OrdinalIgnoreCase) Then c.ChangeDatabase(db)
            Dim cmd As New MySqlCommand(sql, c)
            If ps IsNot Nothing Then
                For i = 0 To ps.Length - 1
                    ' Parameters are named @p0, @p1 and so on in argument order. A Nothing
                    ' argument is bound as "" rather than NULL.
                    cmd.Parameters.AddWithValue("@p" & i, If(ps(i), ""))
                Next
            End If
            Return cmd
        End Function

        ' SQL errors are written to stderr and give an empty table (callers test Rows.Count).
        Friend Function Query(con As Object, sql As String, db As String, ParamArray ps() As Object) As DataTable
            Dim dt As New DataTable
            Try
                ' Only MySqlException is caught below. Any other exception, such as a failed cast
                ' of con, reaches the caller.
                Using cmd = NewCmd(con, sql, db, ps), da As New MySqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            Catch ex As MySqlException
                Console.Error.WriteLine("SQL error: " & ex.Message & vbLf & sql)
            End Try
            Return dt
        End Function

        ''' <summary>
        ''' Returns the number of affected rows, or -1 after an SQL error. TableCreate treats -1 as
        ''' failure.
        ''' </summary>
        Friend Function Exec(con As Object, sql As String, db As String, ParamArray ps() As Object) As Integer
            Try
                Using cmd = NewCmd(con, sql, db, ps)
                    Return cmd.ExecuteNonQuery()
                End Using
            Catch ex As MySqlException
                Console.Error.WriteLine("SQL error: " & ex.Message & vbLf & sql)
                Return -1
            End Try
        End Function

        ''' <summary>
        ''' Scalar always runs on myCon. It returns the first column of the first row, trimmed, and
        ''' gives "" for no row, a NULL value or an SQL error.
        ''' </summary>
        Friend Function Scalar(sql As String, db As String, ParamArray ps() As Object) As String
            Dim dt = Query(myCon, sql, db, ps)
            Return If(dt.Rows.Count > 0, Trim(dt.Rows(0)(0) & ""), "")
        End Function

        ''' <summary>The trimmed text of the first of the named columns that the row has ("" if none).</summary>
        Friend Function Col(r As DataRow, ParamArray names() As String) As String
            ' A Nothing row gives "" for every name, which lets the models build their empty form
            ' from a missing row.
            If r Is Nothing Then Return ""
            For Each n In names
                If r.Table.Columns.Contains(n) Then Return Trim(r(n) & "")
            Next
            Return ""
        End Function

        Public Function My_SELECT(con As Object, sql As String, db As String) As DataTable
            Return Query(con, sql, db)
        End Function

        Public Function My_EXECUTE(con As Object, sql As String, db As String) As Integer
            Return Exec(con, sql, db)
        End Function

        Public Function MyReader(con As Object, sql As String, db As String) As MySqlDataReader
            ' The reader keeps the command's connection busy. Other commands on that connection
            ' cannot run until the caller closes the reader.
            Return NewCmd(con, sql, db, Nothing).ExecuteReader()
        End Function

        Private schemaText As String

        ''' <summary>The CREATE statement of schema.sql for table; jr202412 takes the jrYYYYMM one.</summary>
        Private Function SchemaOf(table As String) As String
            ' The embedded schema.sql is read once and then kept in schemaText for later calls.
            If schemaText Is Nothing Then
                Using s = GetType(modCommon).Assembly.GetManifestResourceStream("schema.sql"), r As New StreamReader(s)
                    schemaText = r.ReadToEnd()
                End Using
            End If
            ' A name made of letters followed by six digits maps to its template name. For
            ' example, "jr202412" becomes "jrYYYYMM", while "wj" stays "wj".
            Dim key = Regex.Replace(table, "^([A-Za-z]+)\d{6}$", "$1YYYYMM")
            ' Matches from a line beginning with that CREATE TABLE IF NOT EXISTS name up to the
            ' first ";" that ends a line. The lazy ".*?" keeps the match from running into the
            ' next statement.
            Dim m = Regex.Match(schemaText, "^CREATE TABLE IF NOT EXISTS " & Regex.Escape(key) & " \(.*?;\s*$",
                                RegexOptions.Singleline Or RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            If Not m.Success Then Return ""
            ' The template name is replaced by the real one in backticks. For example, "jr202412"
            ' yields "CREATE TABLE IF NOT EXISTS `jr202412` (...".
            Return Regex.Replace(m.Value, "EXISTS " & Regex.Escape(key), "EXISTS `" & table & "`", RegexOptions.IgnoreCase)
        End Function

        Public Function TableCreate(con As Object, kind As String, db As String, table As String) As Boolean
            Dim sql = SchemaOf(table)
            ' Returns False when schema.sql has no template for the table or when Exec reports -1.
            Return sql <> "" AndAlso Exec(con, sql, db) >= 0
        End Function

        Public Function TableExist(con As Object, kind As String, db As String, table As String, Optional create As Boolean = False) As Boolean
            ' db is passed as a parameter rather than as the database to switch to, so the current
            ' database stays as it is while information_schema is queried.
            Dim dt = Query(con, "SELECT COUNT(*) FROM information_schema.tables WHERE table_schema = @p0 AND table_name = @p1", "", db, table)
            If dt.Rows.Count > 0 AndAlso Val(dt.Rows(0)(0) & "") > 0 Then Return True
            ' Creation is attempted only when the table is absent and create is True.
            Return create AndAlso TableCreate(con, kind, db, table)
        End Function

        ''' <summary>icon: 1 information, 2 exclamation, 3 error, 4 question, else none.</summary>
        Public Function Msg(text As String, Optional buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional icon As Integer = 0, Optional caption As String = "") As DialogResult
            Dim icons = {MessageBoxIcon.None, MessageBoxIcon.Information, MessageBoxIcon.Exclamation, MessageBoxIcon.Error, MessageBoxIcon.Question}
            ' Any icon outside 0..4, including a negative one, shows no icon.
            Return MessageBox.Show(text, caption, buttons, If(icon >= 0 AndAlso icon < icons.Length, icons(icon), MessageBoxIcon.None))
        End Function

        ''' <summary>Resident numbers are stored plain: the column under the alias.</summary>
        Public Function Decryptsql(column As String, asName As String) As String
            Return column & " AS " & asName
        End Function

        Public Function wjJuminSeek(chart As String, Optional key As String = "") As String
            ' key is not used; the stored column is returned as is, "" when there is no row.
            Return Scalar("SELECT wj_jumin FROM wj WHERE wj_chart = @p0", WSREC.DBDir, chart)
        End Function

        Public Function userNameSeek(userId As String) As String
            Return Scalar("SELECT user_name FROM users WHERE user_id = @p0", WSREC.DBDir, userId)
        End Function

        Public Function GetJinDBNameBySaup(saup As String) As String
            ' The two parts are joined with no separator.
            Return WSREC.MisDir & saup
        End Function

        Public Function UseJinchal(saup As String) As Boolean
            ' Val("01") is 1, so saup "01" reads WKSREC(1), the entry Program fills from the key
            ' "site01". A saup whose value is outside 0..99 is out of the array's range.
            Return UCase(Trim(WKSREC(CInt(Val(saup))).JinchalYN)) = "Y"
        End Function

        Public Function RoundD(value As Double, digits As Integer) As Double
            ' Midpoints round away from zero, so RoundD(2.5, 0) is 3, not 2 as banker's rounding
            ' would give.
            Return Math.Round(value, digits, MidpointRounding.AwayFromZero)
        End Function

        ''' <summary>Loads dllFile from the program's folder and creates its class named className.</summary>
        Public Function DllReflection(dllFile As String, className As String) As Object
            Dim asm = Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, dllFile))
            ' The first type whose short Name equals className is used, whatever its namespace.
            Return Activator.CreateInstance(Array.Find(asm.GetTypes(), Function(t) t.Name = className))
        End Function

        Public Function get_SelectedValue(combo As Object, Optional column As Integer = 0) As String
            ' column is passed along, but csCombo.SelectedValue does not use it.
            Return csCombo.SelectedValue(combo, column)
        End Function

        Public Sub set_SelectedValue(combo As Object, column As Integer, value As String)
            csCombo.SelectedValue(combo, column) = value
        End Sub
    End Module
End Namespace
