' Stands in for DotNetBar's enums and style objects (ElementStyle, InputButtonSettings): designer-only
' styling, kept as plain values that change nothing, except the button settings the controls read.
Namespace DevComponents.DotNetBar
    Public Enum eBorderType
        None
        SingleLine
    End Enum
    Public Enum eButtonColor
        BlueWithBackground
        OrangeWithBackground
    End Enum
    Public Enum eCheckBoxStyle
        CheckBox
        RadioButton
    End Enum
    Public Enum eColorSchemePart
        None
        BarBackground
        BarBackground2
        BarDockedBorder
        PanelBackground
        PanelBackground2
        PanelBorder
        PanelText
    End Enum
    Public Enum eCornerType
        Square
        Rounded
    End Enum
    Public Enum eDockSide
        Document
    End Enum
    Public Enum eDotNetBarStyle
        StyleManagerControlled
        Office2007
        OfficeMobile2014
    End Enum
    Public Enum eShortcut
        None
        AltDown
    End Enum
    Public Enum eStyleBorderType
        None
        Solid
    End Enum
    Public Enum eWatermarkBehavior
        HideNonEmpty
    End Enum

    Public Class StyleColor
        Public Property ColorSchemePart As eColorSchemePart
    End Class

    ''' <summary>Every styling value the designers set on BackgroundStyle, Border, Style and the calendar styles.</summary>
    Public Class ElementStyle
        Public Property [Class] As String = ""
        Public Property CornerType As eCornerType
        Public Property CornerDiameter As Integer
        Public Property Alignment As StringAlignment
        Public Property Border As eBorderType
        Public Property GradientAngle As Integer
        Public ReadOnly Property BackColor1 As New StyleColor
        Public ReadOnly Property BackColor2 As New StyleColor
        Public ReadOnly Property BorderColor As New StyleColor
        Public ReadOnly Property ForeColor As New StyleColor
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property BackColorGradientAngle As Integer
        Public Property BorderColorSchemePart As eColorSchemePart
        Public Property BorderTopColorSchemePart As eColorSchemePart
        Public Property TextColorSchemePart As eColorSchemePart
        Public Property BorderTop As eStyleBorderType
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderRight As eStyleBorderType
        Public Property BorderTopWidth As Integer
        Public Property BorderBottomWidth As Integer
        Public Property BorderLeftWidth As Integer
        Public Property BorderRightWidth As Integer
    End Class

    ''' <summary>A text box or date input button; Changed tells the owner to show or hide it.</summary>
    Public Class InputButtonSettings
        Private _visible As Boolean, _text As String = ""
        Public Event Changed As EventHandler
        ''' <summary>
        ''' Symbol and Shortcut are stored only, so the button shows its Text or "..." and no key
        ''' presses it, while in the library Symbol is drawn on the button and Shortcut invokes it.
        ''' </summary>
        Public Property Symbol As String = ""
        Public Property Shortcut As eShortcut
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class
End Namespace

Namespace DevComponents.Editors
    Public Enum eDateTimePickerFormat
        [Short] = 2
        Custom = 8
    End Enum
    Public Enum eHorizontalAlignment
        Left
        Center
    End Enum
End Namespace
