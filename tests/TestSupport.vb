' What the job tests share: the clinic program's settings over a fresh test database, the agency's agent folder, and a
' timer that answers the message boxes and dialogs the jobs open.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports pelnodexModCommon
Imports pelnodexModCommon.modCommon

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Db
    Public Const Kiho As String = "12345678"
    Public ReadOnly AgentDir As String = "c:\hira\hiraiea"
    Private ReadOnly Tables As String() = {"chunalist", "chronicdispatient", "birthinfolist", "hcheopdata", "hcheopdatalist",
        "wj", "doctor", "bh", "it", "jk", "herbsrx", "users"}

    ''' <summary>Empties the test databases and the agency, and sets what the clinic program sets before it calls.</summary>
    Public Sub Reset(ParamArray months As String())
        If myCon Is Nothing Then
            myCon = New MySqlConnection(If(Environment.GetEnvironmentVariable("TEST_DB"),
                "server=127.0.0.1;port=3307;uid=clinic;pwd=clinic;SslMode=None;CharSet=utf8mb4"))
            myCon.Open()
        End If
        WSREC.DBDir = "tclinic"
        WSREC.MisDir = "tmis"
        WSREC.Setup237 = "0"
        WKSREC(1).Yoyangno = Kiho
        WKSREC(1).kSetup10 = ""
        WKSREC(1).JinchalYN = ""
        USERNAME = "tester"
        BaseListData.연동관련.테스트 = True
        For Each d In {"tclinic", "tmis01"}
            Using c As New MySqlCommand($"DROP DATABASE IF EXISTS {d}; CREATE DATABASE {d} CHARACTER SET utf8mb4", myCon)
                c.ExecuteNonQuery()
            End Using
        Next
        myCon.ChangeDatabase("tclinic")
        For Each t In Tables
            TableCreate(myCon, "", "tclinic", t)
        Next
        For Each m In months
            TableCreate(myCon, "", "tmis01", "jr" & m)
            TableCreate(myCon, "", "tmis01", "jy" & m)
        Next
        If Directory.Exists(AgentDir) Then Directory.Delete(AgentDir, True)
        Directory.CreateDirectory(AgentDir)
    End Sub

    Public Sub Exec(sql As String, Optional db As String = "tclinic")
        Using c As New MySqlCommand(sql, myCon)
            myCon.ChangeDatabase(db)
            c.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Rows(sql As String, Optional db As String = "tclinic") As DataRowCollection
        Return My_SELECT(myCon, sql, db).Rows
    End Function

    ''' <summary>What the agency holds of one kind (chuna, pcmd, carpcmd, birth, link), read from its file.</summary>
    Public Function Agency(kind As String) As DataTable
        Dim ds As New DataSet
        Dim f = Path.Combine(AgentDir, kind & ".xml")
        If File.Exists(f) Then
            Using s = File.OpenRead(f)
                ds.ReadXml(s)
            End Using
        End If
        Return If(ds.Tables.Count > 0, ds.Tables(0), New DataTable)
    End Function

    ''' <summary>Writes what the agency holds of one kind from the columns and the rows, each its values joined by "|".</summary>
    Public Sub AgencyWrite(kind As String, columns As String(), ParamArray rows As String())
        Dim t As New DataTable
        For Each c In columns
            t.Columns.Add(c)
        Next
        For Each r In rows
            t.Rows.Add(r.Split("|"c))
        Next
        AgencyWrite(kind, t)
    End Sub

    ''' <summary>Writes the agency's register of one kind (e.g. tgtp, the chronic-disease programme's patients).</summary>
    Public Sub AgencyWrite(kind As String, t As DataTable)
        Dim ds As New DataSet
        t.TableName = kind
        ds.Tables.Add(t)
        Using s = File.Create(Path.Combine(AgentDir, kind & ".xml"))
            ds.WriteXml(s)
        End Using
    End Sub
End Module

''' <summary>Answers the modal boxes and dialogs a job opens, one a tick, from a WinForms timer (RECIPES §3).</summary>
Public NotInheritable Class DialogAnswerer
    Implements IDisposable
    Private ReadOnly _timer As New Timer With {.Interval = 50}
    Private ReadOnly _answers As New Queue(Of Action(Of Form))
    Private ReadOnly _handled As New HashSet(Of Form)
    Public ReadOnly Seen As New List(Of String), Unexpected As New List(Of String)

    Public Sub New(ParamArray answers As Action(Of Form)())
        For Each a In answers
            _answers.Enqueue(a)
        Next
        AddHandler _timer.Tick, AddressOf OnTick
        _timer.Start()
    End Sub

    Private Sub OnTick(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not f.Modal OrElse Not f.Visible OrElse _handled.Contains(f) Then Continue For
            _handled.Add(f)
            Dim desc = f.Text & "|" & MessageText(f)
            If _answers.Count = 0 Then
                Unexpected.Add(desc)
                f.DialogResult = DialogResult.Cancel
            Else
                Seen.Add(desc)
                Try
                    _answers.Dequeue()(f)
                Catch ex As Exception
                    Unexpected.Add(desc & "|" & ex.Message)
                    f.DialogResult = DialogResult.Cancel
                End Try
            End If
            Return
        Next
    End Sub

    Public Shared Function MessageText(f As Form) As String
        Dim fi = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Return If(fi Is Nothing, "", CStr(fi.GetValue(f)))
    End Function

    Public Shared Function Reply(r As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = r
    End Function

    Public Shared Function Click(nameOrText As String) As Action(Of Form)
        Return Sub(f) FindButton(f, nameOrText).PerformClick()
    End Function

    Public Shared Function FindButton(f As Control, nameOrText As String) As Button
        For Each c In AllControls(f)
            Dim b = TryCast(c, Button)
            If b IsNot Nothing AndAlso (b.Name = nameOrText OrElse b.Text.Replace("&", "") = nameOrText) Then Return b
        Next
        Throw New InvalidOperationException($"no button '{nameOrText}' on '{f.Text}'")
    End Function

    ''' <summary>A left mouse press on a grid cell (row -1: the column header), a double click when clicks is 2, where the
    ''' grid stand-in draws it: a 36 px row header, then the visible columns; the header rows, then 20 px rows.</summary>
    Public Shared Sub PressCell(spr As FarPoint.Win.Spread.FpSpread, row As Integer, col As Integer, Optional clicks As Integer = 1)
        Dim s = spr.ActiveSheet, x = 36 + CInt(s.Columns(col).Width) \ 2, y = If(row < 0, -10, row * 20 + 10)
        For c = 0 To col - 1
            If s.Columns(c).Visible Then x += CInt(s.Columns(c).Width)
        Next
        For r = 0 To s.ColumnHeader.RowCount - 1
            y += CInt(s.ColumnHeader.Rows.Get(r).Height)
        Next
        GetType(Control).GetMethod(If(clicks = 2, "OnMouseDoubleClick", "OnMouseDown"), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            Invoke(spr, {New MouseEventArgs(MouseButtons.Left, clicks, x, y, 0)})
    End Sub

    Public Shared Function Find(Of T As Control)(f As Control, name As String) As T
        Return AllControls(f).OfType(Of T)().First(Function(c) c.Name = name)
    End Function

    Public Shared Iterator Function AllControls(p As Control) As IEnumerable(Of Control)
        For Each c As Control In p.Controls
            Yield c
            For Each d In AllControls(c)
                Yield d
            Next
        Next
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Stop()
        _timer.Dispose()
    End Sub
End Class
