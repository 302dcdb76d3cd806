' Stand-in for the Janus GridEX grid: a DataGridView that shows the columns of its RootTable bound
' to a table, draws button columns with their image and raises ColumnButtonClick when one is
' clicked.
Namespace Janus.Windows.GridEX
    Public Enum InheritableBoolean
        [False]
        [True]
    End Enum

    Public Enum ButtonStyle
        NoButton
        Image
    End Enum

    Public Enum CellButtonDisplayMode
        Always
    End Enum

    Public Enum EditType
        NoEdit
    End Enum

    Public Enum ImageHorizontalAlignment
        Near
    End Enum

    Public Enum ButtonAppearance
        Regular
    End Enum

    Public Enum TextAlignment
        Near
        Center
        Far
    End Enum

    Public Class GridEXFormatStyle
        Public ImageHorizontalAlignment As ImageHorizontalAlignment
    End Class

    Public Class GridEXEditorsControlStyle
        Public ButtonAppearance As ButtonAppearance
    End Class

    Public Class GridEXColumn
        Public Key As String
        Public Caption As String
        Public Width As Integer
        Public DataMember As String
        Public EditType As EditType
        Public ButtonStyle As ButtonStyle
        Public ButtonDisplayMode As CellButtonDisplayMode
        Public ButtonImage As Image
        Public ReadOnly CellStyle As New GridEXFormatStyle
        Public GridEX As GridEX
    End Class

    Public Class GridEXColumnCollection
        Inherits List(Of GridEXColumn)

        Public Overloads Function Add(ByVal key As String) As GridEXColumn
            Dim column As New GridEXColumn
            column.Key = key
            Add(column)
            Return column
        End Function
    End Class

    Public Class GridEXTable
        Public Key As String
        Public DataMember As String
        Public RowHeight As Integer
        Public ReadOnly Columns As New GridEXColumnCollection
    End Class

    Public Class GridEXLayout
        Public Key As String
        Public DataSource As Object
        Public DataMember As String
    End Class

    Public Class GridEXLayoutCollection
        Inherits System.Collections.ObjectModel.KeyedCollection(Of String, GridEXLayout)

        Protected Overrides Function GetKeyForItem(ByVal item As GridEXLayout) As String
            Return item.Key
        End Function
    End Class

    Public Class GridEXRow
        Public ReadOnly DataRow As DataRow

        Public Sub New(ByVal row As DataRow)
            DataRow = row
        End Sub
    End Class

    Public Class ColumnActionEventArgs
        Inherits EventArgs
        Public ReadOnly Column As GridEXColumn

        Public Sub New(ByVal column As GridEXColumn)
            Me.Column = column
        End Sub
    End Class

    Public Class GridEX
        Inherits DataGridView
        Public RootTable As New GridEXTable
        Public ReadOnly Layouts As New GridEXLayoutCollection
        Public CurrentLayout As GridEXLayout
        Public RepeatHeaders As InheritableBoolean
        ''' <summary>
        ''' RepeatHeaders and GroupByBoxVisible are stored but never read, so this stub never shows
        ''' a group-by box, which the Janus grid shows above the rows when GroupByBoxVisible is
        ''' True.
        ''' </summary>
        Public GroupByBoxVisible As Boolean
        Public ReadOnly EditorsControlStyle As New GridEXEditorsControlStyle
        Public Event ColumnButtonClick(ByVal sender As Object, ByVal e As ColumnActionEventArgs)

        Public Sub New()
            AllowUserToAddRows = False
            AutoGenerateColumns = False
        End Sub

        Public WriteOnly Property RowHeaders() As InheritableBoolean
            Set(ByVal value As InheritableBoolean)
                RowHeadersVisible = (value = InheritableBoolean.True)
            End Set
        End Property

        Public WriteOnly Property ColumnAutoResize() As Boolean
            Set(ByVal value As Boolean)
                AutoSizeColumnsMode = If(value, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            End Set
        End Property

        ''' <summary>
        ''' Answers a new, empty layout on every call, unlike the Janus grid, whose GetLayout
        ''' describes the grid as it is currently shown.
        ''' </summary>
        Public Function GetLayout() As GridEXLayout
            Return New GridEXLayout
        End Function

        Public Function GetRow() As GridEXRow
            Return New GridEXRow(CType(CurrentRow.DataBoundItem, DataRowView).Row)
        End Function

        ''' <summary>
        ''' Shows dataMember of dataSource in the columns of RootTable.
        ''' </summary>
        Public Sub SetDataBinding(ByVal dataSource As Object, ByVal dataMember As String)
            Columns.Clear()
            For Each column As GridEXColumn In RootTable.Columns
                Dim gridColumn As DataGridViewColumn
                If column.ButtonStyle = ButtonStyle.Image Then
                    gridColumn = New DataGridViewImageColumn
                    CType(gridColumn, DataGridViewImageColumn).Image = column.ButtonImage
                    gridColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                Else
                    gridColumn = New DataGridViewTextBoxColumn
                    gridColumn.DataPropertyName = column.DataMember
                End If
                gridColumn.Name = column.Key
                gridColumn.HeaderText = column.Caption
                gridColumn.ReadOnly = (column.EditType = EditType.NoEdit)
                If column.Width > 0 Then gridColumn.Width = column.Width
                gridColumn.Tag = column
                column.GridEX = Me
                Columns.Add(gridColumn)
            Next
            If RootTable.RowHeight > 0 Then RowTemplate.Height = RootTable.RowHeight
            Me.DataSource = dataSource
            Me.DataMember = dataMember
        End Sub

        Public Sub Reset()
            DataSource = Nothing
            Columns.Clear()
            Layouts.Clear()
            RootTable = New GridEXTable
        End Sub

        Protected Overrides Sub OnCellFormatting(ByVal e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            Dim column As GridEXColumn = CType(Columns(e.ColumnIndex).Tag, GridEXColumn)
            If column.ButtonStyle = ButtonStyle.Image Then e.Value = column.ButtonImage
        End Sub

        Protected Overrides Sub OnCellClick(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellClick(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim column As GridEXColumn = CType(Columns(e.ColumnIndex).Tag, GridEXColumn)
            If column.ButtonStyle = ButtonStyle.Image Then
                CurrentCell = Rows(e.RowIndex).Cells(e.ColumnIndex)
                RaiseEvent ColumnButtonClick(Me, New ColumnActionEventArgs(column))
            End If
        End Sub
    End Class
End Namespace
