' Stands in for FarPoint Spread's FpSpread grid control: paints its active sheet, scrolls, selects
' whole rows, reports clicks; PrintSheet leaves what it would print in a text file.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread

    Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        ''' <summary>Row-header width and data-row height in pixels.</summary>
        Private Const RowHeaderWidth As Integer = 36, RowHeight As Integer = 20
        Private ReadOnly vs As New VScrollBar With {.Dock = DockStyle.Right}
        Private ReadOnly hs As New HScrollBar With {.Dock = DockStyle.Bottom}
        Private anchorRow As Integer

        Public Event CellClick(sender As Object, e As CellClickEventArgs)
        Public Event CellDoubleClick(sender As Object, e As CellClickEventArgs)
        Public ReadOnly Property Sheets As New SheetViewCollection(Me)
        Public ReadOnly Property HorizontalScrollBar As New SpreadScrollBar
        Public ReadOnly Property VerticalScrollBar As New SpreadScrollBar
        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = Color.White
            Controls.Add(vs) : Controls.Add(hs)
            AddHandler vs.ValueChanged, Sub() Invalidate()
            AddHandler hs.ValueChanged, Sub() Invalidate()
        End Sub

        Public ReadOnly Property ActiveSheet As SheetView
            Get
                ' This is always the first sheet, or Nothing when there is none, while the
                ' library's ActiveSheet follows the active sheet index and can be set.
                Return If(Sheets.Count > 0, Sheets(0), Nothing)
            End Get
        End Property

        ''' <summary>Writes PrintInfo.Header, the visible column titles and the rows (tab-separated) to a text file in the temp folder and prints its path.</summary>
        Public Sub PrintSheet(sheet As Integer)
            Try
                Dim s = Sheets(sheet), cols = VisibleColumns(s)
                Dim sb As New StringBuilder(s.PrintInfo.Header & vbCrLf)
                sb.AppendLine(String.Join(vbTab, cols.Select(Function(c) s.ColumnTitle(c.Index))))
                For r = 0 To s.RowCount - 1
                    Dim row = r
                    sb.AppendLine(String.Join(vbTab, cols.Select(Function(c) s.CellText(row, c.Index))))
                Next
                Dim file = Path.Combine(Path.GetTempPath(), "FpSpreadPrint_" & Now.ToString("yyyyMMddHHmmssfff") & ".txt")
                IO.File.WriteAllText(file, sb.ToString(), Encoding.UTF8)
                Console.WriteLine(file)
            Catch ex As Exception
                Console.WriteLine("PrintSheet: " & ex.Message)
            End Try
        End Sub

        Private Shared Function VisibleColumns(s As SheetView) As List(Of Column)
            Dim l As New List(Of Column)
            For c = 0 To s.ColumnCount - 1
                If s.Columns(c).Visible Then l.Add(s.Columns(c))
            Next
            Return l
        End Function

        Private Shared Function HeaderHeight(s As SheetView, Optional upTo As Integer = -1) As Integer
            Dim h = 0
            For r = 0 To If(upTo < 0, s.ColumnHeader.RowCount, upTo) - 1
                h += CInt(s.ColumnHeader.Rows.Get(r).Height)
            Next
            Return h
        End Function

        ''' <summary>Visible columns with their left edge and width on screen.</summary>
        Private Function ColumnsOnScreen(s As SheetView) As List(Of (col As Integer, x As Integer, w As Integer))
            Dim l As New List(Of (col As Integer, x As Integer, w As Integer)), x = RowHeaderWidth - If(hs.Visible, hs.Value, 0)
            For Each c In VisibleColumns(s)
                l.Add((c.Index, x, CInt(c.Width)))
                x += CInt(c.Width)
            Next
            Return l
        End Function

        Private ReadOnly Property AreaSize As Size
            Get
                Return New Size(ClientSize.Width - vs.Width, ClientSize.Height - If(hs.Visible, hs.Height, 0))
            End Get
        End Property

        Private Function PageRows(s As SheetView) As Integer
            Return Math.Max(1, (AreaSize.Height - HeaderHeight(s)) \ RowHeight)
        End Function

        Private Sub UpdateScroll(s As SheetView)
            ' Only Never hides the horizontal bar and every other policy shows it, and the
            ' vertical bar is always shown, while the library's AsNeeded policy shows a bar only
            ' when the content overflows.
            hs.Visible = HorizontalScrollBarPolicy <> ScrollBarPolicy.Never
            Dim page = PageRows(s), totalW = RowHeaderWidth + VisibleColumns(s).Sum(Function(c) CInt(c.Width))
            vs.Maximum = Math.Max(0, s.RowCount - 1) : vs.LargeChange = page
            vs.Value = Math.Max(0, Math.Min(vs.Value, s.RowCount - page))
            hs.Maximum = Math.Max(0, totalW - 1) : hs.LargeChange = Math.Max(1, AreaSize.Width)
            hs.Value = Math.Max(0, Math.Min(hs.Value, totalW - AreaSize.Width))
        End Sub

        Private Sub EnsureVisible(s As SheetView, row As Integer)
            Dim page = PageRows(s)
            If row < vs.Value Then vs.Value = Math.Max(0, row)
            If row >= vs.Value + page Then vs.Value = Math.Min(vs.Maximum, row - page + 1)
        End Sub

        ''' <summary>The header cell (r, c) is covered by another header cell's span.</summary>
        Private Shared Function Covered(s As SheetView, r As Integer, c As Integer) As Boolean
            Return s.ColumnHeader.Cells.Spans().Any(Function(o) (o.r <> r OrElse o.c <> c) AndAlso
                r >= o.r AndAlso r < o.r + o.cell.RowSpan AndAlso c >= o.c AndAlso c < o.c + o.cell.ColumnSpan)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim s = ActiveSheet
            If s Is Nothing Then Return
            UpdateScroll(s)
            Dim g = e.Graphics, cols = ColumnsOnScreen(s), hh = HeaderHeight(s), area = AreaSize
            ' data rows
            g.SetClip(New Rectangle(RowHeaderWidth, hh, area.Width - RowHeaderWidth, area.Height - hh))
            ' Every data row is drawn RowHeight (20) pixels high and the row header is always 36
            ' pixels wide, unlike the library, which sizes each row by its own height.
            Dim y = hh
            For r = vs.Value To s.RowCount - 1
                If y >= area.Height Then Exit For
                For Each cc In cols
                    If cc.x + cc.w > RowHeaderWidth AndAlso cc.x < area.Width Then DrawCell(g, s, r, cc.col, New Rectangle(cc.x, y, cc.w, RowHeight))
                Next
                y += RowHeight
            Next
            ' column header, with row and column spans
            g.SetClip(New Rectangle(RowHeaderWidth, 0, area.Width - RowHeaderWidth, hh))
            Dim hr = s.ColumnHeader.RowCount
            For r = 0 To hr - 1
                For i = 0 To cols.Count - 1
                    Dim c = cols(i).col
                    If Covered(s, r, c) Then Continue For
                    Dim hc = s.ColumnHeader.Cells(r, c), w = 0
                    For j = i To cols.Count - 1
                        If cols(j).col >= c + hc.ColumnSpan Then Exit For
                        w += cols(j).w
                    Next
                    Dim last = Math.Min(hr, r + hc.RowSpan), txt = hc.Text
                    If txt = "" AndAlso last = hr Then txt = s.Columns(c).Label
                    DrawHeader(g, New Rectangle(cols(i).x, HeaderHeight(s, r), w, HeaderHeight(s, last) - HeaderHeight(s, r)), txt, False)
                Next
            Next
            ' row header and corner
            g.SetClip(New Rectangle(0, 0, RowHeaderWidth, area.Height))
            DrawHeader(g, New Rectangle(0, 0, RowHeaderWidth, hh), "", False)
            y = hh
            For r = vs.Value To s.RowCount - 1
                If y >= area.Height Then Exit For
                DrawHeader(g, New Rectangle(0, y, RowHeaderWidth, RowHeight), CStr(r + 1), s.IsSelected(r, 0))
                y += RowHeight
            Next
        End Sub

        Private Sub DrawHeader(g As Graphics, rc As Rectangle, text As String, hot As Boolean)
            Using b As New SolidBrush(If(hot, Color.FromArgb(200, 215, 235), SystemColors.Control))
                g.FillRectangle(b, rc)
            End Using
            g.DrawRectangle(SystemPens.ControlDark, rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
            TextRenderer.DrawText(g, text, Font, rc, SystemColors.ControlText,
                TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak Or TextFormatFlags.NoPrefix)
        End Sub

        Private Sub DrawCell(g As Graphics, s As SheetView, r As Integer, c As Integer, rc As Rectangle)
            Dim col = s.Columns(c), cell = s.Cells.Peek(r, c)
            Dim ct = If(cell?.CellType, col.CellType)
            Using b As New SolidBrush(If(s.IsSelected(r, c), Color.FromArgb(204, 228, 247), Color.White))
                g.FillRectangle(b, rc)
            End Using
            g.DrawLine(Pens.LightGray, rc.Right - 1, rc.Y, rc.Right - 1, rc.Bottom - 1)
            g.DrawLine(Pens.LightGray, rc.X, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
            If TypeOf ct Is CheckBoxCellType Then
                ControlPaint.DrawCheckBox(g, rc.X + (rc.Width - 13) \ 2, rc.Y + (rc.Height - 13) \ 2, 13, 13,
                                          If(IsChecked(cell?.Value), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            ElseIf TypeOf ct Is ButtonCellType Then
                Dim bt = DirectCast(ct, ButtonCellType), br = Rectangle.Inflate(rc, -1, -1)
                ControlPaint.DrawButton(g, br, ButtonState.Normal)
                TextRenderer.DrawText(g, bt.Text, Font, br, If(bt.TextColor.IsEmpty, SystemColors.ControlText, bt.TextColor),
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
            Else
                Dim align = If(col.HorizontalAlignment = CellHorizontalAlignment.Center, TextFormatFlags.HorizontalCenter,
                            If(col.HorizontalAlignment = CellHorizontalAlignment.Right, TextFormatFlags.Right, TextFormatFlags.Left))
                TextRenderer.DrawText(g, If(cell Is Nothing, "", cell.Text), Font, Rectangle.Inflate(rc, -2, 0),
                                      If(cell Is Nothing OrElse cell.ForeColor.IsEmpty, ForeColor, cell.ForeColor),
                                      align Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
            End If
        End Sub

        Private Shared Function IsChecked(v As Object) As Boolean
            Return v IsNot Nothing AndAlso (v.ToString() = "1" OrElse String.Equals(v.ToString(), "True", StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>0 nothing, 1 column header (row = header row), 2 row header, 3 cell.</summary>
        Private Function HitTest(s As SheetView, x As Integer, y As Integer, ByRef row As Integer, ByRef col As Integer) As Integer
            Dim hh = HeaderHeight(s), area = AreaSize
            row = -1 : col = -1
            If x >= area.Width OrElse y >= area.Height Then Return 0
            If x >= RowHeaderWidth Then
                For Each cc In ColumnsOnScreen(s)
                    If x >= cc.x AndAlso x < cc.x + cc.w Then col = cc.col
                Next
                If col < 0 Then Return 0
            End If
            If y < hh Then
                For r = 0 To s.ColumnHeader.RowCount - 1
                    If y >= HeaderHeight(s, r) Then row = r
                Next
                Return If(col < 0, 0, 1)
            End If
            row = vs.Value + (y - hh) \ RowHeight
            If row >= s.RowCount Then Return 0
            Return If(col < 0, 2, 3)
        End Function

        Private Sub SelectRow(s As SheetView, row As Integer, mods As Keys)
            If (mods And Keys.Shift) = Keys.Shift Then
                If (mods And Keys.Control) <> Keys.Control Then s.Selected.Clear()
                For r = Math.Min(anchorRow, row) To Math.Max(anchorRow, row)
                    s.Selected.Add(r)
                Next
            ElseIf (mods And Keys.Control) = Keys.Control Then
                If Not s.Selected.Remove(row) Then s.Selected.Add(row)
                anchorRow = row
            Else
                s.Selected.Clear() : s.Selected.Add(row) : anchorRow = row
            End If
            s.ActiveRowIndex = row
            EnsureVisible(s, row)
            Invalidate()
        End Sub

        ''' <summary>Left click selects (Ctrl toggles, Shift extends); right click keeps the selection. Both raise CellClick.
        ''' Cells are not edited, except that in OperationMode Normal a left click flips an unlocked check box.</summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim s = ActiveSheet, row, col As Integer
            If s Is Nothing Then Return
            Dim hit = HitTest(s, e.X, e.Y, row, col)
            If hit >= 2 AndAlso e.Button = MouseButtons.Left Then
                SelectRow(s, row, ModifierKeys)
                If col >= 0 Then s.ActiveColumnIndex = col
                If hit = 3 AndAlso s.OperationMode = OperationMode.Normal AndAlso Not s.Columns(col).Locked AndAlso
                   TypeOf If(s.Cells.Peek(row, col)?.CellType, s.Columns(col).CellType) Is CheckBoxCellType Then
                    s.Cells(row, col).Value = Not IsChecked(s.Cells(row, col).Value)
                End If
            End If
            ' Clicks on the row header (hit 2) raise no CellClick here, while the library also
            ' raises it for row-header clicks and flags them in its event args.
            If hit = 1 OrElse hit = 3 Then RaiseEvent CellClick(Me, New CellClickEventArgs(row, col, hit = 1, e.Button))
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim s = ActiveSheet, row, col As Integer
            If s Is Nothing Then Return
            Dim hit = HitTest(s, e.X, e.Y, row, col)
            If hit = 1 OrElse hit = 3 Then RaiseEvent CellDoubleClick(Me, New CellClickEventArgs(row, col, hit = 1, e.Button))
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            vs.Value = Math.Max(0, Math.Min(vs.Maximum - vs.LargeChange + 1, vs.Value - Math.Sign(e.Delta) * 3))
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Dim k = keyData And Keys.KeyCode
            Return k = Keys.Up OrElse k = Keys.Down OrElse MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim s = ActiveSheet
            ' Only Up and Down move the selection, with Shift or Ctrl working as they do for
            ' clicks. Left, Right, Page Up, Page Down, Home and End do nothing here, while the
            ' library moves the active cell with them.
            If s Is Nothing OrElse s.RowCount = 0 OrElse (e.KeyCode <> Keys.Up AndAlso e.KeyCode <> Keys.Down) Then Return
            SelectRow(s, Math.Max(0, Math.Min(s.RowCount - 1, s.ActiveRowIndex + If(e.KeyCode = Keys.Up, -1, 1))), e.Modifiers)
            e.Handled = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub
    End Class

    Public Class SheetViewCollection
        Private ReadOnly owner As FpSpread
        Private ReadOnly items As New List(Of SheetView)
        Friend Sub New(owner As FpSpread)
            Me.owner = owner
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As SheetView
            Get
                Return items(index)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property
        Public Sub AddRange(sheets As SheetView())
            For Each s In sheets
                s.Owner = owner
                items.Add(s)
            Next
            owner.Invalidate()
        End Sub
    End Class
End Namespace
