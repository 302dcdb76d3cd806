' Stand-in for the Janus ExplorerBar: a vertical list of groups, each a header button that
' toggles it, with its items' container panels shown below the header while it is expanded.
Namespace Janus.Windows.ExplorerBar
    Public Enum TriState
        [True]
    End Enum

    Public Class FormatStyle
        Public FontUnderline As TriState
    End Class

    Public Class ItemEventArgs
        Inherits EventArgs
    End Class

    Public Class ExplorerBarContainerControl
        Inherits Panel
    End Class

    Public Class ExplorerBarItem
        Public Key As String
        Public Text As String
        Public Container As Boolean
        Public ContainerControl As ExplorerBarContainerControl
        Public ContainerHeight As Integer
    End Class

    Public Class RangeCollection(Of T)
        Inherits System.Collections.ObjectModel.Collection(Of T)

        Public Sub AddRange(ByVal items() As T)
            For Each item As T In items
                Add(item)
            Next
        End Sub
    End Class

    Public Class ExplorerBarGroup
        Public Key As String
        Public ReadOnly Items As New RangeCollection(Of ExplorerBarItem)
        Friend ReadOnly Header As New Button
        Friend Owner As ExplorerBar
        Private _expanded As Boolean = True

        Public Sub New()
            Header.TextAlign = ContentAlignment.MiddleLeft
            AddHandler Header.Click, Sub() Expanded = Not Expanded
        End Sub

        Public Property Text() As String
            Get
                Return Header.Text
            End Get
            Set(ByVal value As String)
                Header.Text = value
            End Set
        End Property

        Public Property Expanded() As Boolean
            Get
                Return _expanded
            End Get
            Set(ByVal value As Boolean)
                _expanded = value
                If Owner IsNot Nothing Then Owner.PerformLayout()
            End Set
        End Property
    End Class

    Public Class ExplorerBarGroupCollection
        Inherits RangeCollection(Of ExplorerBarGroup)
        Private ReadOnly owner As ExplorerBar

        Public Sub New(ByVal owner As ExplorerBar)
            Me.owner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ExplorerBarGroup)
            MyBase.InsertItem(index, item)
            item.Owner = owner
            owner.Controls.Add(item.Header)
        End Sub
    End Class

    Public Class ExplorerBar
        Inherits Panel
        Implements System.ComponentModel.ISupportInitialize
        Public ReadOnly Groups As ExplorerBarGroupCollection
        Public ImageList As ImageList
        ''' <summary>
        ''' HoverItemFormatStyle and ImageList are stored but never read in this stub, so hovered
        ''' items get no underline and items show no images, unlike in the Janus control.
        ''' </summary>
        Public ReadOnly HoverItemFormatStyle As New FormatStyle
        ''' <summary>
        ''' ItemClick is declared but never raised in this stub, while the Janus ExplorerBar raises
        ''' it when an item is clicked.
        ''' </summary>
        Public Event ItemClick(ByVal sender As Object, ByVal e As ItemEventArgs)

        Public Sub New()
            Groups = New ExplorerBarGroupCollection(Me)
            AutoScroll = True
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Stacks each group's header and, while the group is expanded, its items' containers at
        ''' their ContainerHeight; the containers of a collapsed group are hidden.
        ''' </summary>
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim y As Integer = AutoScrollPosition.Y + 4
            Dim w As Integer = ClientSize.Width - 20
            For Each group As ExplorerBarGroup In Groups
                group.Header.SetBounds(10, y, w, 24)
                y += 28
                For Each item As ExplorerBarItem In group.Items
                    item.ContainerControl.Visible = group.Expanded
                    If group.Expanded Then
                        item.ContainerControl.SetBounds(10, y, w, item.ContainerHeight)
                        y += item.ContainerHeight + 4
                    End If
                Next
            Next
        End Sub
    End Class
End Namespace
