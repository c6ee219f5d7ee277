Imports System.Runtime.CompilerServices
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Namespace Global.pelnodexModComSpread

    ''' <summary>Grid helpers shared by the list screens.</summary>
    Public Module modComSpread

        ''' <summary>Gives every grid on the form (at any depth) the plain arrow cursor.</summary>
        Public Sub SpreadSetCursor(form As Control)
            For Each c As Control In form.Controls
                If TypeOf c Is FpSpread Then c.Cursor = Cursors.Default
                SpreadSetCursor(c)
            Next
        End Sub

        ''' <summary>The cell in row of the column whose designer Tag is columnTag.</summary>
        <Extension>
        Public Function CellX(sheet As SheetView, row As Integer, columnTag As String) As Cell
            Dim col = sheet.Columns(columnTag)
            If col Is Nothing Then Throw New ArgumentException("No column tagged '" & columnTag & "'.", NameOf(columnTag))
            Return sheet.Cells(row, col.Index)
        End Function

        ''' <summary>True when more than one row of the sheet is selected.</summary>
        Public Function IsBlockedSpread(spread As FpSpread, sheetIndex As Integer) As Boolean
            Dim s = spread.Sheets(sheetIndex), n = 0
            For r = 0 To s.RowCount - 1
                If s.IsSelected(r, 0) Then n += 1
            Next
            Return n > 1
        End Function

        ''' <summary>Asks for a file name (default: title) and writes the active sheet's visible columns,
        ''' header row first, to an .xlsx workbook. The Boolean arguments are accepted and not used.</summary>
        Public Sub SaveExcel(title As String, spread As FpSpread, p3 As Boolean, Optional p4 As Boolean = False, Optional p5 As Boolean = False)
            Dim file As String
            Using dlg As New SaveFileDialog With {.FileName = title, .Filter = "Excel 통합 문서 (*.xlsx)|*.xlsx", .DefaultExt = "xlsx", .Title = title}
                If dlg.ShowDialog() <> DialogResult.OK OrElse Trim(dlg.FileName) = "" Then Return
                file = dlg.FileName
            End Using
            If Not file.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase) Then file &= ".xlsx"

            Dim s = spread.ActiveSheet, cols As New List(Of Column), rows As New List(Of Dictionary(Of String, Object))
            For c = 0 To s.ColumnCount - 1
                If s.Columns(c).Visible Then cols.Add(s.Columns(c))
            Next
            Dim head As New Dictionary(Of String, Object)
            For Each col In cols
                Dim v = s.ColumnHeader.Cells(s.ColumnHeader.RowCount - 1, col.Index).Value
                head(CStr(col.Index)) = If(v Is Nothing OrElse v.ToString() = "", col.Label, v.ToString())
            Next
            rows.Add(head)
            For r = 0 To s.RowCount - 1
                Dim line As New Dictionary(Of String, Object)
                For Each col In cols
                    Dim cell = s.Cells(r, col.Index), v = cell.Value
                    Dim ct = If(cell.CellType, col.CellType)
                    If TypeOf ct Is ButtonCellType AndAlso (v Is Nothing OrElse v.ToString() = "") Then v = DirectCast(ct, ButtonCellType).Text
                    line(CStr(col.Index)) = If(IsDBNull(v), Nothing, v)
                Next
                rows.Add(line)
            Next
            Try
                MiniExcelLibs.MiniExcel.SaveAs(file, rows, printHeader:=False, sheetName:="Sheet1", overwriteFile:=True)
            Catch ex As Exception
                MsgBox("엑셀 파일을 저장하지 못했습니다." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, title)
            End Try
        End Sub

    End Module

    Public Class clsSpreadPrint
        ''' <summary>Fills the sheet's PrintInfo (title centred; s1, s2 on the left; s3, e.g. the page code, on the right;
        ''' b1 = landscape, b2 = smart print) and prints it through FpSpread.PrintSheet.</summary>
        Public Shared Sub SpreadEasyPrint(spread As FpSpread, sheet As Integer, title As String, s1 As String, s2 As String, s3 As String,
                                          b1 As Boolean, rowHdr As PrintHeader, colHdr As PrintHeader, b2 As Boolean)
            With spread.Sheets(sheet).PrintInfo
                .Header = "/c/fz""16""" & title & "/n/l/fz""10""" & s1 & "/r" & s3 & "/n/l" & s2 & "/n"
                .ShowRowHeader = rowHdr
                .ShowColumnHeader = colHdr
                .ShowBorder = True
                .ShowGrid = True
                .UseMax = True
                .Orientation = If(b1, PrintOrientation.Landscape, PrintOrientation.Portrait)
                .PrintType = PrintType.All
                .UseSmartPrint = b2
            End With
            spread.PrintSheet(sheet)
        End Sub
    End Class
End Namespace
