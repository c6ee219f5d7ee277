' Stands in for DotNetBar's DateTimeInput: a DateTimePicker whose Value is a Date, shown by Format/CustomFormat;
' without a visible ButtonDropDown it spins (up-down) instead of dropping a calendar.
Imports System.ComponentModel
Imports DevComponents.DotNetBar

Namespace DevComponents.Editors.DateTimeAdv
    Public Class MonthCalendarItem
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property CommandsBackgroundStyle As New ElementStyle
        Public ReadOnly Property NavigationBackgroundStyle As New ElementStyle
        Public Property CalendarDimensions As Size
        Public Property ClearButtonVisible As Boolean
        Public Property TodayButtonVisible As Boolean
        Public Property DisplayMonth As Date
    End Class

    Public Class DateTimeInput
        Inherits DateTimePicker
        Implements ISupportInitialize
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property ButtonDropDown As New InputButtonSettings
        Public ReadOnly Property MonthCalendar As New MonthCalendarItem
        Public Property AutoAdvance As Boolean
        Public Property InputHorizontalAlignment As eHorizontalAlignment
        ''' <summary>
        ''' Stored only: setting it True opens no calendar here, while the library opens the popup
        ''' calendar.
        ''' </summary>
        Public Property IsPopupCalendarOpen As Boolean
        Public Property Style As eDotNetBarStyle

        Public Sub New()
            MyBase.Format = DateTimePickerFormat.Short
            ShowUpDown = True
            AddHandler ButtonDropDown.Changed, Sub() ShowUpDown = Not ButtonDropDown.Visible
        End Sub

        Public Shadows Property Format As eDateTimePickerFormat
            Get
                Return MyBase.Format
            End Get
            Set(value As eDateTimePickerFormat)
                MyBase.Format = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
