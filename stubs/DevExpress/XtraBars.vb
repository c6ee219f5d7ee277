' Stands in for DevExpress XtraBars (BarManager, BarDockControl, BarItem, BarButtonItem, PopupMenu): ShowPopup shows
' the linked items as a ContextMenuStrip and raises ItemClick of the one chosen.
Imports System.ComponentModel

Namespace DevExpress.XtraBars
    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize
        Public Property Form As Control
        Public Property MaxItemId As Integer
        Public ReadOnly Property Items As New List(Of BarItem)
        Public ReadOnly Property DockControls As New List(Of BarDockControl)
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class BarDockControl
        Inherits Control
        Public Property Manager As BarManager
    End Class

    Public Class ItemClickEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Only the clicked Item is carried here; the library's ItemClickEventArgs also gives the
        ''' Link that was clicked.
        ''' </summary>
        Public ReadOnly Property Item As BarItem
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
    End Class

    Public Class BarItem
        Inherits Component
        Public Property Caption As String = ""
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Id As Integer
        Public Property Enabled As Boolean = True
        Public Event ItemClick(sender As Object, e As ItemClickEventArgs)

        Public Sub PerformClick()
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
        End Sub
    End Class

    Public Class BarButtonItem
        Inherits BarItem
    End Class

    Public Class LinkPersistInfo
        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property BeginGroup As Boolean
        Public Sub New(item As BarItem, Optional beginGroup As Boolean = False)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub
    End Class

    Public Class PopupMenu
        Inherits Component
        Implements ISupportInitialize
        Private ReadOnly strip As New ContextMenuStrip
        Public Property Manager As BarManager
        Public Property Name As String = ""
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Sub ShowPopup(p As Point)
            strip.Items.Clear()
            For Each l In LinksPersistInfo
                If l.BeginGroup AndAlso strip.Items.Count > 0 Then strip.Items.Add(New ToolStripSeparator)
                Dim it = l.Item
                Dim mi = strip.Items.Add(it.Caption)
                mi.Enabled = it.Enabled
                AddHandler mi.Click, Sub()
                                         strip.Close()
                                         it.PerformClick()
                                     End Sub
            Next
            strip.Show(p)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
