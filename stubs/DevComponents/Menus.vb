' Stands in for DotNetBar's context menus (ContextMenuBar, BaseItem, ButtonItem): a right click on a control
' given to SetContextMenuEx shows the item's SubItems as a ContextMenuStrip.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar
    Public Class BaseItem
        Inherits Component
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property BeginGroup As Boolean
        Public ReadOnly Property SubItems As New List(Of BaseItem)
        Public Event Click As EventHandler

        Public Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ButtonItem
        Inherits BaseItem
        Public Property AutoExpandOnClick As Boolean
    End Class

    ''' <summary>An invisible bar holding menus; SetContextMenuEx ties a menu to a control's right click (MouseUp).</summary>
    Public Class ContextMenuBar
        Inherits Control
        Implements ISupportInitialize
        Private ReadOnly menus As New Dictionary(Of Control, BaseItem)
        Private ReadOnly strip As New ContextMenuStrip
        Public ReadOnly Property Items As New List(Of BaseItem)
        Public Property AntiAlias As Boolean
        Public Property DockSide As eDockSide
        Public Property IsMaximized As Boolean
        Public Property Stretch As Boolean
        Public Property Style As eDotNetBarStyle

        Public Sub New()
            Visible = False
        End Sub

        Public Sub SetContextMenuEx(control As Control, item As BaseItem)
            If Not menus.ContainsKey(control) Then AddHandler control.MouseUp, AddressOf Control_MouseUp
            menus(control) = item
        End Sub

        Private Sub Control_MouseUp(sender As Object, e As MouseEventArgs)
            Dim item As BaseItem = Nothing
            If e.Button <> MouseButtons.Right OrElse Not menus.TryGetValue(sender, item) OrElse item Is Nothing Then Return
            strip.Items.Clear()
            ' Only the first level of SubItems becomes menu entries, so an item's own SubItems are
            ' not shown as a submenu, as they are in the library.
            For Each s In item.SubItems
                If Not s.Visible Then Continue For
                If s.BeginGroup AndAlso strip.Items.Count > 0 Then strip.Items.Add(New ToolStripSeparator)
                Dim it = s
                AddHandler strip.Items.Add(s.Text).Click, Sub()
                                                              strip.Close()
                                                              it.RaiseClick()
                                                          End Sub
            Next
            If strip.Items.Count > 0 Then strip.Show(sender.PointToScreen(e.Location))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
