' Stands in for the review agency's SDK (HIRA.DynamicEntry): request/response types and the certificate sign-in.
' Requests are answered by the stand-in agent in HiraAgent.vb.
Imports HIRA.DynamicEntry.ResponseModel

Namespace HIRA.DynamicEntry

    Public Enum CertificationAutoLoginKind
        Down
    End Enum

    ' 인증서 자동로그인: the stand-in always signs in.
    Public Class CertificationLoginManager
        Implements IDisposable
        Public ReadOnly Property Kind As CertificationAutoLoginKind
        Public Sub New(kind As CertificationAutoLoginKind)
            Me.Kind = kind
        End Sub
        Public Function TryLogin() As Boolean
            Return True
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace

Namespace HIRA.DynamicEntry.Model

    Public Class DynamicItem
        Public Property Key As String
        Public Property Value As Object = ""
    End Class

    ' Key/value list: request Elements and response Datas.
    Public Class Data
        Private ReadOnly items As New List(Of DynamicItem)
        Public Sub Add(key As String, value As Object)
            items.Add(New DynamicItem With {.Key = key, .Value = value})
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As DynamicItem
            Get
                Return items(index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property
        Public Function GetValueByKey(key As String) As String
            Dim it = items.Find(Function(x) String.Equals(x.Key, key, StringComparison.OrdinalIgnoreCase))
            If it Is Nothing OrElse it.Value Is Nothing Then Return Nothing
            Return CStr(it.Value)
        End Function
    End Class

    ' One row; cells are addressed by column index or name.
    Public Class DynamicRow
        Private ReadOnly table As DynamicTable
        Private ReadOnly cells As New Dictionary(Of String, DynamicItem)(StringComparer.OrdinalIgnoreCase)
        Friend Sub New(table As DynamicTable)
            Me.table = table
        End Sub
        Default Public ReadOnly Property Item(column As String) As DynamicItem
            Get
                If Not cells.ContainsKey(column) Then cells(column) = New DynamicItem With {.Key = column}
                Return cells(column)
            End Get
        End Property
        Default Public ReadOnly Property Item(index As Integer) As DynamicItem
            Get
                Return Item(If(index < table.Columns.Count, table.Columns(index), "#" & index))
            End Get
        End Property
    End Class

    ' Request tables and response ListDatas.
    Public Class DynamicTable
        Public ReadOnly Property Columns As New List(Of String)
        Public ReadOnly Property Rows As New List(Of DynamicRow)
        Public Function AddRow() As DynamicRow
            Dim r As New DynamicRow(Me)
            Rows.Add(r)
            Return r
        End Function
    End Class

    Public Class DynamicTables
        Private ReadOnly map As New Dictionary(Of String, DynamicTable)(StringComparer.OrdinalIgnoreCase)
        Default Public ReadOnly Property Item(tableName As String) As DynamicTable
            Get
                If Not map.ContainsKey(tableName) Then map(tableName) = New DynamicTable
                Return map(tableName)
            End Get
        End Property
        Public Sub AddColumn(tableName As String, columnName As String)
            Item(tableName).Columns.Add(columnName)
        End Sub
        Public Sub AddRow(tableName As String)
            Item(tableName).AddRow()
        End Sub
    End Class

    Public Class DynamicRequest
        Public ReadOnly Property Elements As New Data
        Public ReadOnly Property Tables As New DynamicTables
        Public Function requestData(ykiho As String, functionName As String) As DynamicResponse
            Return HiraAgent.Request(Me, ykiho, functionName)
        End Function
        Public Function requestSimpleData(functionName As String) As DynamicResponse
            Return HiraAgent.Simple(functionName)
        End Function
    End Class

End Namespace

Namespace HIRA.DynamicEntry.ResponseModel

    Public Class DynamicResponse
        Public Property Result As Boolean
        Public Property ErrorCode As String = ""
        Public Property ErrorMessage As String = ""
        Public ReadOnly Property ListDatas As New Model.DynamicTable
        Public ReadOnly Property Datas As New Model.Data
        Public Function GetDataResultByColName(index As Integer, colName As String) As String
            If index < 0 OrElse index >= ListDatas.Rows.Count Then Return ""
            Return CStr(If(ListDatas.Rows(index)(colName).Value, ""))
        End Function
    End Class

End Namespace
