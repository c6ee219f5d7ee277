' The clinic program's part, nothing more: opens the database, fills the settings the clinic program fills, creates the
' public class that owns the method named on the command line, calls it with the given arguments and prints the result.
' A structure argument is written "Field=value;Field=value"; an array of structures holds such records joined by "|",
' from index 1. The user record argument is filled from the settings and takes no argument of its own.
Imports System.IO
Imports System.Reflection
Imports MySql.Data.MySqlClient
Imports pelnodexModCommon
Imports pelnodexModCommon.modCommon
Imports pelnodexVarSetup.clsVarSetup
Imports renmeLin

Module Program

    Function Main(args As String()) As Integer
        If args.Length = 0 Then
            Console.WriteLine("usage: example.exe <method> [argument ...]")
            Return 2
        End If
        Dim cfg As New Dictionary(Of String, String)
        For Each line In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.ini"))
            Dim i = line.IndexOf("="c)
            If i > 0 AndAlso Not line.StartsWith("#") Then cfg(Trim(line.Substring(0, i))) = Trim(line.Substring(i + 1))
        Next
        myCon = New MySqlConnection(cfg("connection"))
        myCon.Open()
        WSREC.DBDir = cfg("DBDir")
        WSREC.MisDir = cfg("MisDir")
        WSREC.Setup237 = cfg("Setup237")
        For Each k In cfg.Keys.Where(Function(x) x.StartsWith("site"))
            WKSREC(CInt(k.Substring(4))).Yoyangno = cfg(k)
        Next
        USERNAME = cfg("user")
        Dim user As New userRecord With {.ID = cfg("user")}
        BaseListData.연동관련.테스트 = (cfg("test") = "Y")

        Dim m As MethodInfo = Nothing
        For Each t In {GetType(clsHiraEFormIntf), GetType(clsHiraEFormHerbs), GetType(clsHerbsCar), GetType(clsHiraEFormBase), GetType(cls일차의료만성질환), GetType(cls출생통보연동)}
            If m Is Nothing Then m = t.GetMethod(args(0))
        Next
        If m Is Nothing Then
            Console.WriteLine("no such job: " & args(0))
            Return 2
        End If

        Dim ps = m.GetParameters(), values(ps.Length - 1) As Object, a = 1
        For i = 0 To ps.Length - 1
            Dim pt = If(ps(i).ParameterType.IsByRef, ps(i).ParameterType.GetElementType(), ps(i).ParameterType)
            If pt Is GetType(userRecord) Then
                values(i) = user
            ElseIf a < args.Length Then
                values(i) = ArgValue(pt, args(a))
                a += 1
            ElseIf ps(i).IsOptional Then
                values(i) = ps(i).DefaultValue
            Else
                Console.WriteLine("missing argument: " & ps(i).Name)
                Return 2
            End If
        Next

        Dim result = m.Invoke(Activator.CreateInstance(m.DeclaringType), values)
        If TypeOf result Is IEnumerable AndAlso Not TypeOf result Is String Then
            For Each item In CType(result, IEnumerable)
                Console.WriteLine(String.Join(" ", item.GetType().GetFields().Select(Function(f) f.Name & "=" & CStr(f.GetValue(item)))))
            Next
        Else
            Console.WriteLine(result)
        End If
        For i = 0 To ps.Length - 1
            If ps(i).ParameterType.IsByRef Then Console.WriteLine(ps(i).Name & "=" & CStr(values(i)))
        Next

        ' Forms opened with Show stay until the last one is closed.
        Do While Application.OpenForms.Count > 0
            Application.DoEvents()
            Threading.Thread.Sleep(15)
        Loop
        myCon.Close()
        Return 0
    End Function

    Private Function ArgValue(t As Type, s As String) As Object
        If t.IsArray Then
            Dim parts = s.Split("|"c)
            Dim arr = Array.CreateInstance(t.GetElementType(), parts.Length + 1)
            For i = 0 To parts.Length - 1
                arr.SetValue(ArgValue(t.GetElementType(), parts(i)), i + 1)
            Next
            Return arr
        End If
        If t.IsValueType AndAlso Not t.IsPrimitive Then
            Dim o As ValueType = CType(Activator.CreateInstance(t), ValueType)
            For Each kv In s.Split(";"c).Where(Function(x) x.Contains("="))
                Dim f = t.GetField(kv.Split("="c)(0))
                f.SetValue(o, Convert.ChangeType(kv.Substring(kv.IndexOf("="c) + 1), f.FieldType))
            Next
            Return o
        End If
        Return Convert.ChangeType(s, t)
    End Function

End Module
