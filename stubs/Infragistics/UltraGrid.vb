' Stand-in for the commercial Infragistics UltraGrid control, which no registry serves. It shows
' the first table of a bound DataSet in a read-only DataGridView and keeps each cell's colours.
Namespace Infragistics.Win.UltraWinGrid

    ''' <summary>
    ''' A grid bound to a DataSet. DataBind shows the DataSet's first table and raises
    ''' InitializeLayout. Its rows are that table's undeleted rows, in the order on screen.
    ''' </summary>
    Public Class UltraGrid
        Inherits Control
        Implements ISupportInitialize

        Private WithEvents view As New DataGridView
        Private ReadOnly appearances As New Dictionary(Of Tuple(Of DataRow, DataColumn), Appearance)
        Friend RowsView As DataView

        Public Event InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs)

        Public Sub New()
            view.Dock = DockStyle.Fill
            view.ReadOnly = True
            view.AllowUserToAddRows = False
            view.AllowUserToDeleteRows = False
            view.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            Controls.Add(view)
        End Sub

        Public Property DataSource As Object

        Public ReadOnly Property DisplayLayout As New UltraGridLayout

        Public ReadOnly Property Rows() As UltraGridRows
            Get
                Return New UltraGridRows(Me)
            End Get
        End Property

        ''' <summary>The row holding the current cell. Set to Nothing, no row is current or selected.</summary>
        Public Property ActiveRow() As UltraGridRow
            Get
                If view.CurrentRow Is Nothing Then Return Nothing
                Return Rows(view.CurrentRow.Index)
            End Get
            Set(ByVal value As UltraGridRow)
                view.ClearSelection()
                view.CurrentCell = Nothing
                If value IsNot Nothing Then view.CurrentCell = view.Rows(CType(RowsView, System.Collections.IList).IndexOf(value.RowView)).Cells(0)
            End Set
        End Property

        ''' <summary>Shows the first table of DataSource, or no rows without one, then raises InitializeLayout.</summary>
        Public Sub DataBind()
            appearances.Clear()
            Dim ds As DataSet = TryCast(DataSource, DataSet)
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
                RowsView = ds.Tables(0).DefaultView
            Else
                RowsView = Nothing
            End If
            view.DataSource = RowsView
            RaiseEvent InitializeLayout(Me, New InitializeLayoutEventArgs)
        End Sub

        ''' <summary>The colours of one cell, kept for as long as the binding lasts.</summary>
        Friend Function CellAppearance(ByVal row As DataRow, ByVal column As DataColumn) As Appearance
            Dim key As Tuple(Of DataRow, DataColumn) = Tuple.Create(row, column)
            If Not appearances.ContainsKey(key) Then
                appearances(key) = New Appearance
                AddHandler appearances(key).Changed, Sub() view.Invalidate()
            End If
            Return appearances(key)
        End Function

        Private Sub view_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles view.CellFormatting
            Dim rowView As DataRowView = TryCast(view.Rows(e.RowIndex).DataBoundItem, DataRowView)
            If rowView Is Nothing Then Return
            Dim key = Tuple.Create(rowView.Row, RowsView.Table.Columns(view.Columns(e.ColumnIndex).DataPropertyName))
            If Not appearances.ContainsKey(key) Then Return
            If Not appearances(key).BackColor.IsEmpty Then e.CellStyle.BackColor = appearances(key).BackColor
            If Not appearances(key).ForeColor.IsEmpty Then e.CellStyle.ForeColor = appearances(key).ForeColor
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class InitializeLayoutEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>The grid's rows, by their position on screen.</summary>
    Public Class UltraGridRows
        Private ReadOnly grid As UltraGrid

        Friend Sub New(ByVal grid As UltraGrid)
            Me.grid = grid
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                If grid.RowsView Is Nothing Then Return 0
                Return grid.RowsView.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridRow
            Get
                Return New UltraGridRow(grid, grid.RowsView(index))
            End Get
        End Property
    End Class

    ''' <summary>One row of the grid, standing for one row of the bound table.</summary>
    Public Class UltraGridRow
        Private ReadOnly grid As UltraGrid
        Friend ReadOnly RowView As DataRowView

        Friend Sub New(ByVal grid As UltraGrid, ByVal rowView As DataRowView)
            Me.grid = grid
            Me.RowView = rowView
        End Sub

        Public ReadOnly Property Cells() As UltraGridCells
            Get
                Return New UltraGridCells(grid, RowView.Row)
            End Get
        End Property

        ''' <summary>Deletes the bound row, which leaves the grid. No prompt is ever shown.</summary>
        Public Sub Delete(ByVal displayPrompt As Boolean)
            RowView.Delete()
        End Sub
    End Class

    ''' <summary>The cells of one row, by column name or position.</summary>
    Public Class UltraGridCells
        Private ReadOnly grid As UltraGrid
        Private ReadOnly row As DataRow

        Friend Sub New(ByVal grid As UltraGrid, ByVal row As DataRow)
            Me.grid = grid
            Me.row = row
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return row.Table.Columns.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As UltraGridCell
            Get
                Return New UltraGridCell(grid, row, row.Table.Columns(index))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal key As String) As UltraGridCell
            Get
                If Not row.Table.Columns.Contains(key) Then Throw New ArgumentException("No column is named " & key, "key")
                Return New UltraGridCell(grid, row, row.Table.Columns(key))
            End Get
        End Property
    End Class

    ''' <summary>One cell: a field of the bound row and the colours it is shown in.</summary>
    Public Class UltraGridCell
        Private ReadOnly grid As UltraGrid
        Private ReadOnly row As DataRow
        Private ReadOnly column As DataColumn

        Friend Sub New(ByVal grid As UltraGrid, ByVal row As DataRow, ByVal column As DataColumn)
            Me.grid = grid
            Me.row = row
            Me.column = column
        End Sub

        Public Property Value() As Object
            Get
                Return row(column)
            End Get
            Set(ByVal value As Object)
                row(column) = value
            End Set
        End Property

        Public ReadOnly Property Appearance() As Appearance
            Get
                Return grid.CellAppearance(row, column)
            End Get
        End Property
    End Class

End Namespace
