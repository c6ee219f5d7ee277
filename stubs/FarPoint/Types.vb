' Stands in for FarPoint Spread's enums, cell types, click arguments and designer-only settings
' (namespaces FarPoint.Win, FarPoint.Win.Spread, .CellType, .Model).

Namespace FarPoint.Win
    Public Enum InputScopeNameValue
        [Default]
    End Enum
End Namespace

Namespace FarPoint.Win.Spread.Model
    Public Enum ReferenceStyle
        A1
        R1C1
    End Enum
    Public Enum SelectionPolicy
        [Single]
        Range
        MultiRange
    End Enum
    Public Enum SelectionUnit
        Cell
        Row
        Column
    End Enum
End Namespace

Namespace FarPoint.Win.Spread.CellType
    ''' <summary>Common base so that one CellType property takes text, check-box and button cells.</summary>
    Public MustInherit Class BaseCellType
    End Class
    ''' <summary>
    ''' The cell types are empty classes here that only mark which kind a cell is. Spread's own cell
    ''' types carry the formatting, painting and editing for that kind of cell.
    ''' </summary>
    Public Class TextCellType
        Inherits BaseCellType
    End Class
    Public Class CheckBoxCellType
        Inherits BaseCellType
    End Class
    Public Class ButtonCellType
        Inherits BaseCellType
        Public Property Text As String = ""
        Public Property TextColor As Color = SystemColors.ControlText
        Public Property ButtonColor2 As Color
    End Class
End Namespace

Namespace FarPoint.Win.Spread
    Public Enum NonEmptyItemFlag
        Data = 1
    End Enum
    Public Enum PrintHeader
        Inherit
        Show
        Hide
    End Enum
    Public Enum PrintOrientation
        Auto
        Portrait
        Landscape
    End Enum
    Public Enum PrintType
        All
        CurrentPage
    End Enum
    Public Enum CellHorizontalAlignment
        General
        Left
        Center
        Right
    End Enum
    Public Enum CellVerticalAlignment
        General
        Top
        Center
        Bottom
    End Enum
    Public Enum OperationMode
        Normal
        ExtendedSelect
    End Enum
    Public Enum ScrollBarPolicy
        AsNeeded
        Always
        Never
    End Enum

    ''' <summary>Row and Column of the clicked cell; ColumnHeader is True for a column-header click (Row is then the header row).</summary>
    Public Class CellClickEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Spread's CellClickEventArgs also carries a RowHeader flag and the click's X and Y. This
        ''' stub keeps only the row, the column, the column-header flag and the button.
        ''' </summary>
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property ColumnHeader As Boolean
        Public ReadOnly Property Button As MouseButtons
        Public Sub New(row As Integer, column As Integer, columnHeader As Boolean, button As MouseButtons)
            Me.Row = row : Me.Column = column : Me.ColumnHeader = columnHeader : Me.Button = button
        End Sub
    End Class

    ' Designer-only settings: kept, never used.
    Public Class FlatScrollBarRenderer
        Public Property ArrowColor As Color
        Public Property BackColor As Color
        Public Property BorderActiveColor As Color
        Public Property TrackBarBackColor As Color
    End Class
    Public Class FpScrollBarButtonCollection
        Public ReadOnly Property Buttons As String
        Public Sub New(buttons As String)
            Me.Buttons = buttons
        End Sub
    End Class
    Public Class SpreadScrollBar
        Public Property Buttons As FpScrollBarButtonCollection
        Public Property Name As String
        Public Property Renderer As FlatScrollBarRenderer
    End Class
    Public Class StyleInfo
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property Locked As Boolean
        Public Property VerticalAlignment As CellVerticalAlignment
    End Class
    Public Class PrintInfo
        Public Property Header As String = ""
        Public Property ShowRowHeader As PrintHeader
        Public Property ShowColumnHeader As PrintHeader
        Public Property ShowBorder As Boolean
        Public Property ShowGrid As Boolean
        Public Property UseMax As Boolean
        Public Property UseSmartPrint As Boolean
        Public Property Orientation As PrintOrientation
        Public Property PrintType As PrintType
    End Class
End Namespace
