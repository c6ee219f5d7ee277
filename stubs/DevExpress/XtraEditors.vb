' Stands in for the DevExpress editors (SimpleButton, LabelControl, PanelControl, StackPanel, CheckEdit, TimeSpanEdit)
' as the WinForms controls they resemble; Appearance.Font, ImageOptions.Image and Properties.Caption apply.
Imports System.ComponentModel

Namespace DevExpress.Utils
    Public Class AppearanceOptions
        Public Property UseFont As Boolean
    End Class

    Public Class AppearanceObject
        Private ReadOnly owner As Control
        Public ReadOnly Property Options As New AppearanceOptions
        Public Sub New(owner As Control)
            Me.owner = owner
        End Sub
        ''' <summary>
        ''' Font reads and writes the owner's font whatever Options.UseFont holds, while in the
        ''' library an appearance font applies only while UseFont is True.
        ''' </summary>
        Public Property Font As Font
            Get
                Return owner.Font
            End Get
            Set(value As Font)
                owner.Font = value
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.Utils.Layout
    Public Class StackPanel
        Inherits FlowLayoutPanel
        Implements ISupportInitialize
        Public Sub New()
            WrapContents = False
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum ButtonPredefines
        Combo
    End Enum

    Public Class EditorButton
        Public ReadOnly Property Kind As ButtonPredefines
        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    ''' <summary>The Properties of CheckEdit and TimeSpanEdit.</summary>
    Public Class RepositoryItem
        Implements ISupportInitialize
        Private ReadOnly owner As Control
        Public ReadOnly Property Appearance As Utils.AppearanceObject
        ''' <summary>
        ''' Buttons are stored only, so no drop-down button appears on the editor, unlike the
        ''' library's editors, which draw their Buttons.
        ''' </summary>
        Public ReadOnly Property Buttons As New List(Of Controls.EditorButton)
        Public Sub New(owner As Control)
            Me.owner = owner
            Appearance = New Utils.AppearanceObject(owner)
        End Sub
        Public Property Caption As String
            Get
                Return owner.Text
            End Get
            Set(value As String)
                owner.Text = value
            End Set
        End Property
        Public Property AutoWidth As Boolean
            Get
                Return owner.AutoSize
            End Get
            Set(value As Boolean)
                owner.AutoSize = value
            End Set
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors
    Public Class ImageOptions
        Private ReadOnly owner As ButtonBase
        Public Sub New(owner As ButtonBase)
            Me.owner = owner
        End Sub
        Public Property Image As Image
            Get
                Return owner.Image
            End Get
            Set(value As Image)
                owner.Image = value
                owner.ImageAlign = ContentAlignment.MiddleLeft
                owner.TextImageRelation = TextImageRelation.ImageBeforeText
            End Set
        End Property
    End Class

    Public Class SimpleButton
        Inherits Button
        Public ReadOnly Property Appearance As Utils.AppearanceObject
        Public ReadOnly Property ImageOptions As ImageOptions
        Public Sub New()
            Appearance = New Utils.AppearanceObject(Me)
            ImageOptions = New ImageOptions(Me)
        End Sub
    End Class

    Public Class LabelControl
        Inherits Label
        Public ReadOnly Property Appearance As Utils.AppearanceObject
        Public Sub New()
            Appearance = New Utils.AppearanceObject(Me)
            AutoSize = True
        End Sub
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize
        Public Sub New()
            BorderStyle = BorderStyle.FixedSingle
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class CheckEdit
        Inherits CheckBox
        Public ReadOnly Property Properties As Repository.RepositoryItem
        Public Sub New()
            Properties = New Repository.RepositoryItem(Me)
        End Sub
    End Class

    ''' <summary>A text box holding a time as "HH:mm:ss"; EditValue is its text.</summary>
    Public Class TimeSpanEdit
        Inherits TextBox
        Public ReadOnly Property Properties As Repository.RepositoryItem
        Public Sub New()
            Properties = New Repository.RepositoryItem(Me)
        End Sub
        ''' <summary>
        ''' EditValue is the text itself, so reading it gives a String and setting it stores
        ''' value.ToString(), while the library's TimeSpanEdit holds a TimeSpan.
        ''' </summary>
        Public Property EditValue As Object
            Get
                Return Text
            End Get
            Set(value As Object)
                Text = If(value Is Nothing, "", value.ToString)
            End Set
        End Property
    End Class
End Namespace
