' Stands in for FarPoint Spread's sheet model: SheetView with its cells, columns, column header,
' row selection and print settings.
Imports System.ComponentModel
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

    Public Class SheetView
        Implements ISupportInitialize

        Friend Owner As FpSpread
        Friend ReadOnly Selected As New HashSet(Of Integer)
        Public ReadOnly Property Cells As New CellCollection(Me)
        Public ReadOnly Property Columns As New ColumnCollection(Me)
        Public ReadOnly Property ColumnHeader As New SheetHeader(Me)
        Public ReadOnly Property RowHeader As New SheetHeader(Me)
        Public ReadOnly Property ColumnFooter As New SheetHeader(Me)
        Public ReadOnly Property FilterBar As New SheetHeader(Me)
        Public ReadOnly Property DefaultStyle As New StyleInfo
        Public ReadOnly Property SheetCornerStyle As New StyleInfo
        Public ReadOnly Property ColumnFooterSheetCornerStyle As New StyleInfo
        Public ReadOnly Property FilterBarHeaderStyle As New StyleInfo
        Public Property PrintInfo As New PrintInfo
        Public Property SheetName As String = "Sheet1"
        Public Property Protect As Boolean
        Public Property ReferenceStyle As Model.ReferenceStyle
        Public Property OperationMode As OperationMode
        Public Property SelectionPolicy As Model.SelectionPolicy
        Public Property SelectionUnit As Model.SelectionUnit
        Public Property GrayAreaBackColor As Color
        Public Property ActiveRowIndex As Integer
        Public Property ActiveColumnIndex As Integer

        Public Sub New()
            ColumnHeader.RowCount = 1
        End Sub

        Public Property RowCount As Integer
            Get
                Return Cells.Count
            End Get
            Set(value As Integer)
                Cells.SetCount(value)
                Selected.RemoveWhere(Function(r) r >= value)
                If ActiveRowIndex >= value Then ActiveRowIndex = Math.Max(0, value - 1)
                Changed()
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return Columns.Count
            End Get
            Set(value As Integer)
                Columns.SetCount(value)
                Cells.DropColumns(value)
                ColumnHeader.Cells.DropColumns(value)
                Changed()
            End Set
        End Property

        ''' <summary>Clears the sheet: no rows, no columns, one empty header row, new print settings.</summary>
        Public Sub Reset()
            RowCount = 0
            ColumnCount = 0
            ColumnHeader.RowCount = 0
            ColumnHeader.RowCount = 1
            PrintInfo = New PrintInfo
            ActiveRowIndex = 0 : ActiveColumnIndex = 0
        End Sub

        ''' <summary>Removes count rows from row on; RowCount shrinks by count.</summary>
        Public Sub RemoveRows(row As Integer, count As Integer)
            Cells.RemoveRange(row, count)
            Selected.Clear()
            RowCount = Cells.Count
        End Sub

        ''' <summary>Last row with a cell value other than Nothing or ""; -1 when there is none.</summary>
        Public Function GetLastNonEmptyRow(flag As NonEmptyItemFlag) As Integer
            ' The flag argument is ignored in this stub, so only cell values count. Spread uses
            ' the NonEmptyItemFlag bits to choose what makes a row non-empty, such as data, style
            ' or tag.
            Return Cells.LastDataRow()
        End Function

        ''' <summary>Selection is by whole rows, so the column does not matter.</summary>
        Public Function IsSelected(row As Integer, column As Integer) As Boolean
            ' The column argument is ignored because only whole rows are tracked. Spread's
            ' IsSelected instead tests whether that one cell lies in any selected range, whatever
            ' the SelectionUnit.
            Return Selected.Contains(row)
        End Function

        Public ReadOnly Property IsBlockSelected As Boolean
            Get
                Return Selected.Count > 0
            End Get
        End Property

        ''' <summary>Header text of a column: the last header row's value, else the column label.</summary>
        Friend Function ColumnTitle(c As Integer) As String
            Dim v = ColumnHeader.Cells(ColumnHeader.RowCount - 1, c).Value
            Return If(v Is Nothing OrElse v.ToString() = "", Columns(c).Label, v.ToString())
        End Function

        ''' <summary>What a cell shows: its value as text, or the button caption for a button cell.</summary>
        Friend Function CellText(r As Integer, c As Integer) As String
            Dim cell = Cells.Peek(r, c)
            Dim ct = If(cell?.CellType, Columns(c).CellType)
            If TypeOf ct Is ButtonCellType AndAlso (cell Is Nothing OrElse cell.Text = "") Then Return DirectCast(ct, ButtonCellType).Text
            Return If(cell Is Nothing, "", cell.Text)
        End Function

        Friend Sub Changed()
            Owner?.Invalidate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class Cell
        Private ReadOnly sheet As SheetView
        Private _value As Object, _cellType As BaseCellType, _foreColor As Color
        Friend Sub New(sheet As SheetView)
            Me.sheet = sheet
        End Sub
        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(v As Object)
                _value = v : sheet?.Changed()
            End Set
        End Property
        ''' <summary>The value as text; setting it stores the string as the value.</summary>
        Public Property Text As String
            Get
                Return Convert.ToString(_value)
            End Get
            Set(v As String)
                Value = v
            End Set
        End Property
        Public Property CellType As BaseCellType
            Get
                Return _cellType
            End Get
            Set(v As BaseCellType)
                _cellType = v : sheet?.Changed()
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(v As Color)
                _foreColor = v : sheet?.Changed()
            End Set
        End Property
        Public Property Tag As Object
        Public Property Locked As Boolean
        Public Property ColumnSpan As Integer = 1
        Public Property RowSpan As Integer = 1
    End Class

    ''' <summary>Cells by (row, column). Outside the rows it hands out a detached cell, so stray reads give Nothing.</summary>
    Public Class CellCollection
        Private ReadOnly sheet As SheetView
        Private ReadOnly rows As New List(Of Dictionary(Of Integer, Cell))
        Friend Sub New(sheet As SheetView)
            Me.sheet = sheet
        End Sub
        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return [Get](row, column)
            End Get
        End Property
        Public Function [Get](row As Integer, column As Integer) As Cell
            If row < 0 OrElse row >= rows.Count OrElse column < 0 Then Return New Cell(Nothing)
            Dim c As Cell = Nothing
            If Not rows(row).TryGetValue(column, c) Then
                c = New Cell(sheet)
                rows(row)(column) = c
            End If
            Return c
        End Function
        Friend Function Peek(row As Integer, column As Integer) As Cell
            Dim c As Cell = Nothing
            If row >= 0 AndAlso row < rows.Count Then rows(row).TryGetValue(column, c)
            Return c
        End Function
        Friend ReadOnly Property Count As Integer
            Get
                Return rows.Count
            End Get
        End Property
        Friend Sub SetCount(n As Integer)
            n = Math.Max(0, n)
            If n < rows.Count Then rows.RemoveRange(n, rows.Count - n)
            Do While rows.Count < n
                rows.Add(New Dictionary(Of Integer, Cell))
            Loop
        End Sub
        Friend Sub RemoveRange(row As Integer, count As Integer)
            row = Math.Max(0, row)
            rows.RemoveRange(row, Math.Max(0, Math.Min(count, rows.Count - row)))
        End Sub
        Friend Sub DropColumns(n As Integer)
            For Each r In rows
                For Each k In r.Keys.Where(Function(c) c >= n).ToList()
                    r.Remove(k)
                Next
            Next
        End Sub
        Friend Function LastDataRow() As Integer
            For r = rows.Count - 1 To 0 Step -1
                If rows(r).Values.Any(Function(c) c.Value IsNot Nothing AndAlso Not IsDBNull(c.Value) AndAlso c.Text <> "") Then Return r
            Next
            Return -1
        End Function
        ''' <summary>Header cells that span more than one row or column, with their position.</summary>
        Friend Iterator Function Spans() As IEnumerable(Of (r As Integer, c As Integer, cell As Cell))
            For r = 0 To rows.Count - 1
                For Each kv In rows(r)
                    If kv.Value.ColumnSpan > 1 OrElse kv.Value.RowSpan > 1 Then Yield (r, kv.Key, kv.Value)
                Next
            Next
        End Function
    End Class

    Public Class Column
        Private ReadOnly sheet As SheetView
        Private _visible As Boolean = True
        Friend Sub New(sheet As SheetView, index As Integer)
            Me.sheet = sheet : Me.Index = index
        End Sub
        Public ReadOnly Property Index As Integer
        ''' <summary>Shown or hidden at run time, so the grid repaints.</summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(v As Boolean)
                _visible = v : sheet?.Changed()
            End Set
        End Property
        ''' <summary>
        ''' Only Visible repaints when set. Label, Width, CellType and the other column settings
        ''' change here without calling Changed, while Spread redraws the grid when a column's width
        ''' or label changes.
        ''' </summary>
        Public Property Label As String = ""
        Public Property Width As Single = 60
        Public Property CellType As BaseCellType
        Public Property Tag As Object
        Public Property HorizontalAlignment As CellHorizontalAlignment
        Public Property VerticalAlignment As CellVerticalAlignment
        Public Property Locked As Boolean
        Public Property InputScope As InputScopeNameValue
        Public Property Resizable As Boolean = True
    End Class

    Public Class ColumnCollection
        Private ReadOnly sheet As SheetView
        Private ReadOnly items As New List(Of Column)
        Friend Sub New(sheet As SheetView)
            Me.sheet = sheet
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return items(index)
            End Get
        End Property
        ''' <summary>The column whose Tag equals tag, or Nothing.</summary>
        Default Public ReadOnly Property Item(tag As String) As Column
            Get
                Return items.Find(Function(c) Equals(c.Tag, tag))
            End Get
        End Property
        Public Function [Get](index As Integer) As Column
            Return items(index)
        End Function
        Friend ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property
        Friend Sub SetCount(n As Integer)
            n = Math.Max(0, n)
            If n < items.Count Then items.RemoveRange(n, items.Count - n)
            Do While items.Count < n
                items.Add(New Column(sheet, items.Count))
            Loop
        End Sub
    End Class

    Public Class Row
        Public Property Height As Single = 20
    End Class

    Public Class RowCollection
        Private ReadOnly items As New List(Of Row)
        Public Function [Get](index As Integer) As Row
            Do While items.Count <= index
                items.Add(New Row)
            Loop
            Return items(index)
        End Function
    End Class

    Public Class HeaderColumns
        Public ReadOnly Property [Default] As New Column(Nothing, -1)
    End Class

    ''' <summary>Column header (its cells, rows and row count); the other header areas only keep their settings.</summary>
    Public Class SheetHeader
        Public ReadOnly Property Cells As CellCollection
        Public ReadOnly Property Rows As New RowCollection
        Public ReadOnly Property Columns As New HeaderColumns
        Public ReadOnly Property DefaultStyle As New StyleInfo
        Friend Sub New(sheet As SheetView)
            Cells = New CellCollection(sheet)
        End Sub
        Public Property RowCount As Integer
            Get
                Return Cells.Count
            End Get
            Set(value As Integer)
                Cells.SetCount(value)
            End Set
        End Property
    End Class
End Namespace
