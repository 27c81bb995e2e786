Namespace GridPage
''' <summary>
''' The grid of one group: its AccTable's rows, bound through AccTable.BSrc. A row dropped on it
''' from another group moves here.
''' </summary>
Public Class MyGrid
    Inherits DD_DataGridView

    Private ReadOnly _table As AccTable

    Public Sub New(ByVal name As String)
        _table = New AccTable(name)
        Dock = DockStyle.Fill
        SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' Rows are deleted by GridTabPage, which asks first, and added through AccTable.
        AllowUserToAddRows = False
        AllowUserToDeleteRows = False
        AllowDrop = True
        ' A binding context of its own makes the columns now, before the page sorts by one.
        BindingContext = New BindingContext()
        DataSource = _table.BSrc
    End Sub

    Public ReadOnly Property AccTable As AccTable
        Get
            Return _table
        End Get
    End Property

    Public Sub Rename(ByVal named As String)
        _table.GroupName = named
    End Sub

    Public Sub Remove()
        Dispose()
    End Sub

    ''' <summary>
    ''' Mono's DataGridView removes a bound row from the grid alone, so Rows.Remove deletes the
    ''' row's account from the table here, and the grid follows the table.
    ''' </summary>
    Protected Overrides Function CreateRowsInstance() As DataGridViewRowCollection
        Return New BoundRows(Me)
    End Function

    Private Class BoundRows
        Inherits DataGridViewRowCollection

        Public Sub New(ByVal grid As DataGridView)
            MyBase.New(grid)
        End Sub

        Public Overrides Sub Remove(ByVal row As DataGridViewRow)
            CType(row.DataBoundItem, DataRowView).Delete()
        End Sub
    End Class

    Private Sub MyGrid_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles Me.DragOver
        If e.Data.GetDataPresent(GetType(DataGridViewRow)) Then e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' Moves a row dropped from another group here, as the row menu's Move to... does.
    ''' </summary>
    Private Sub MyGrid_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles Me.DragDrop
        Dim row As DataGridViewRow = e.Data.GetData(GetType(DataGridViewRow))
        If row.DataGridView Is Me Then Return
        GridTabPage.MoveRow(row, _table)
    End Sub

End Class
End Namespace
