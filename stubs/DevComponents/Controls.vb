' Stands in for DotNetBar's form, button, label, panels and editors (OfficeForm, ButtonX, LabelX, PanelEx,
' GroupPanel, ProgressBarX, ComboBoxEx, CheckBoxX, TextBoxX) as the WinForms controls they resemble.

Namespace DevComponents.DotNetBar
    Public Class OfficeForm
        Inherits Form
        Public Property EnableGlass As Boolean
        ' The forms set their heights for the maker's font; kept as designed, not scaled to Mono's font.
        Public Shadows Property AutoScaleMode As AutoScaleMode
    End Class

    Public Class ButtonX
        Inherits Button
        Public Property ColorTable As eButtonColor
        ' The button is drawn by its ColorTable; the designer's BackColor changes nothing.
        Public Shadows Property BackColor As Color
        Public Property Style As eDotNetBarStyle
        ''' <summary>
        ''' Symbol, SymbolColor and SymbolSize are only stored, so no symbol glyph is drawn on the
        ''' button, while the library's ButtonX draws it beside the text.
        ''' </summary>
        Public Property Symbol As String = ""
        Public Property SymbolColor As Color
        Public Property SymbolSize As Single
    End Class

    Public Class LabelX
        Inherits Label
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property Symbol As String = ""
        Public Property SymbolSize As Single
        Private _textAlignment As StringAlignment

        Public Sub New()
            TextAlign = ContentAlignment.MiddleLeft
        End Sub

        Public Property TextAlignment As StringAlignment
            Get
                Return _textAlignment
            End Get
            Set(value As StringAlignment)
                _textAlignment = value
                TextAlign = {ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight}(value)
            End Set
        End Property

        Public Property FontBold As Boolean
            Get
                Return Font.Bold
            End Get
            Set(value As Boolean)
                Font = New Font(Font, If(value, FontStyle.Bold, FontStyle.Regular))
            End Set
        End Property
    End Class

    Public Class PanelEx
        Inherits Panel
        Public Property CanvasColor As Color
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property DisabledBackColor As Color
        Public ReadOnly Property Style As New ElementStyle
    End Class
End Namespace

Namespace DevComponents.DotNetBar.Controls
    ''' <summary>A bordered panel with its Text as a title; the children's Locations start below the title.</summary>
    Public Class GroupPanel
        Inherits PanelEx
        Private shifted As Boolean
        Public ReadOnly Property StyleMouseDown As New ElementStyle
        Public ReadOnly Property StyleMouseOver As New ElementStyle

        Protected Overrides Sub OnCreateControl()
            ' Children are moved down by Font.Height + 4 only once, when the control is created,
            ' and only if it has a title then; a 12-pixel font moves them 16 pixels. A title set
            ' later or a child added later is not allowed for, while the library's GroupPanel
            ' keeps all children in a client area below its title.
            If Not shifted AndAlso Text <> "" Then
                For Each c As Control In Controls
                    c.Top += Font.Height + 4
                Next
            End If
            shifted = True
            MyBase.OnCreateControl()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            TextRenderer.DrawText(e.Graphics, Text, Font, New Point(4, 2), ForeColor)
        End Sub
    End Class

    Public Class ProgressBarX
        Inherits ProgressBar
        Public ReadOnly Property BackgroundStyle As New ElementStyle
    End Class

    ''' <summary>A ComboBox showing its items by DisplayMember; it always draws them itself (DrawMode is kept only).</summary>
    Public Class ComboBoxEx
        Inherits ComboBox
        Public Shadows Property DrawMode As DrawMode
        Public Property Style As eDotNetBarStyle
    End Class

    ''' <summary>A check box; with CheckBoxStyle RadioButton, checking it unchecks the radio CheckBoxX siblings first.</summary>
    Public Class CheckBoxX
        Inherits CheckBox
        Private _boxStyle As eCheckBoxStyle
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property CheckValue As Object
        Public Property Style As eDotNetBarStyle

        Public Property CheckBoxStyle As eCheckBoxStyle
            Get
                Return _boxStyle
            End Get
            Set(value As eCheckBoxStyle)
                _boxStyle = value
                AutoCheck = value <> eCheckBoxStyle.RadioButton
            End Set
        End Property

        Private ReadOnly Property IsRadio As Boolean
            Get
                Return _boxStyle = eCheckBoxStyle.RadioButton
            End Get
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            If IsRadio Then Checked = True
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            If IsRadio AndAlso Checked AndAlso Parent IsNot Nothing Then
                For Each c As Control In Parent.Controls
                    Dim o = TryCast(c, CheckBoxX)
                    If o IsNot Nothing AndAlso o IsNot Me AndAlso o.IsRadio Then o.Checked = False
                Next
            End If
            MyBase.OnCheckedChanged(e)
        End Sub
    End Class

    ''' <summary>A TextBox with two optional buttons at its right and a watermark shown while it is empty.</summary>
    Public Class TextBoxX
        Inherits TextBox
        Private ReadOnly btn1 As New SmallButton, btn2 As New SmallButton
        Private ReadOnly mark As New Label With {.ForeColor = SystemColors.GrayText, .AutoSize = True, .Location = New Point(4, 1)}
        Public ReadOnly Property Border As New ElementStyle
        Public ReadOnly Property ButtonCustom As New InputButtonSettings
        Public ReadOnly Property ButtonCustom2 As New InputButtonSettings
        ''' <summary>
        ''' Stored only, so Enter is not suppressed here, while the library's TextBoxX stops the
        ''' Enter beep when this is True.
        ''' </summary>
        Public Property PreventEnterBeep As Boolean
        Public Property WatermarkBehavior As eWatermarkBehavior
        Public Event ButtonCustomClick As EventHandler
        Public Event ButtonCustom2Click As EventHandler

        Public Sub New()
            For Each b In {btn1, btn2}
                b.Dock = DockStyle.Right
                b.Visible = False
                b.TabStop = False
                b.Cursor = Cursors.Default
                Controls.Add(b)
            Next
            Controls.Add(mark)
            AddHandler btn1.Click, Sub() RaiseEvent ButtonCustomClick(Me, EventArgs.Empty)
            AddHandler btn2.Click, Sub() RaiseEvent ButtonCustom2Click(Me, EventArgs.Empty)
            AddHandler ButtonCustom.Changed, Sub() ShowButton(btn1, ButtonCustom)
            AddHandler ButtonCustom2.Changed, Sub() ShowButton(btn2, ButtonCustom2)
            AddHandler mark.Click, Sub() Focus()
        End Sub

        ''' <summary>Paints its own caption: Mono leaves a button as low as a text box's client area blank.</summary>
        Private Class SmallButton
            Inherits Button
            Protected Overrides Sub OnPaint(e As PaintEventArgs)
                ControlPaint.DrawButton(e.Graphics, ClientRectangle, If(MouseButtons = MouseButtons.Left AndAlso ClientRectangle.Contains(PointToClient(MousePosition)), ButtonState.Pushed, ButtonState.Normal))
                TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, SystemColors.ControlText)
            End Sub
        End Class

        Private Sub ShowButton(b As Button, s As InputButtonSettings)
            b.Text = If(s.Text <> "", s.Text, "...")
            b.Width = Math.Max(22, TextRenderer.MeasureText(b.Text, Font).Width + 8)
            b.Visible = s.Visible
        End Sub

        Public Property WatermarkText As String
            Get
                Return mark.Text
            End Get
            Set(value As String)
                mark.Text = value
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            mark.Visible = Text = ""
            MyBase.OnTextChanged(e)
        End Sub
    End Class
End Namespace
