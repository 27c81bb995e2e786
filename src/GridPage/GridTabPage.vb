' Provides a tab page that hosts one MyGrid of accounts, with a right-click menu to apply, move,
' rename or delete rows. The constructor creates the menu objects, wires them up in Initcomp, then
' restores the last sort from My.Settings. grid_Sorted writes the sort back, so every tab reads
' and writes the same sort settings. Double-click and Apply both pass cells 1 and 2 of the current
' row to AcctManager.ApplyKey. The Delete key and the Delete item both go through AskForDelete,
' and moves go through the shared MoveRow.
Namespace GridPage
Public Class GridTabPage
    Inherits TabPage

    WithEvents _grid As MyGrid
    WithEvents contmenu As ContextMenuStrip
    WithEvents ApplyToolStripMenuItem As ToolStripMenuItem
    WithEvents MoveToolStripMenuItem As ToolStripMenuItem
    WithEvents RenameToolStripMenuItem As ToolStripMenuItem
    WithEvents DeleteToolStripMenuItem As ToolStripMenuItem

    Public ReadOnly Property Grid As DataGridView
        Get
            Return _grid
        End Get
    End Property

    ''' <summary>
    ''' Dereferences all five menu and grid fields, so it must run only after the constructor has
    ''' created them. The two separators set Apply apart from Move and Rename, and Delete apart from
    ''' both.
    ''' </summary>
    Private Sub Initcomp()
        '
        'ApplyToolStripMenuItem
        '
        ApplyToolStripMenuItem.Name = "ApplyToolStripMenuItem"
        ApplyToolStripMenuItem.Size = New Size(107, 22)
        ApplyToolStripMenuItem.Text = "Apply"
        '
        'MoveToolStripMenuItem
        '
        MoveToolStripMenuItem.Name = "MoveToolStripMenuItem"
        MoveToolStripMenuItem.Size = New Size(107, 22)
        MoveToolStripMenuItem.Text = "Move to..."
        '
        'RenameToolStripMenuItem
        '
        RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        RenameToolStripMenuItem.Size = New Size(107, 22)
        RenameToolStripMenuItem.Text = "Rename"
        '
        'DeleteToolStripMenuItem
        '
        DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        DeleteToolStripMenuItem.Size = New Size(107, 22)
        DeleteToolStripMenuItem.Text = "Delete"
        '
        'contmenu
        '
        contmenu.Items.Add(ApplyToolStripMenuItem)
        contmenu.Items.Add(New ToolStripSeparator())
        contmenu.Items.Add(MoveToolStripMenuItem)
        contmenu.Items.Add(RenameToolStripMenuItem)
        contmenu.Items.Add(New ToolStripSeparator())
        contmenu.Items.Add(DeleteToolStripMenuItem)
        contmenu.Name = "contmenu"
        contmenu.Size = New Size(108, 48)
        '
        'grid
        '
        _grid.ContextMenuStrip = contmenu
    End Sub

    Sub New(name As String)
        contmenu = New ContextMenuStrip()
        ApplyToolStripMenuItem = New ToolStripMenuItem()
        MoveToolStripMenuItem = New ToolStripMenuItem()
        RenameToolStripMenuItem = New ToolStripMenuItem()
        DeleteToolStripMenuItem = New ToolStripMenuItem()
        _grid = New MyGrid(name)
        ' Initcomp is called here, after every object it touches exists and before the grid is
        ' added to the page.
        Initcomp()
        _grid.Name = "grid"
        Me.AllowDrop = True

        Controls.Add(_grid)

        Dim dirsort As System.ComponentModel.ListSortDirection
        ' If the stored text does not parse, dirsort keeps its default value, Ascending. When the
        ' setting is empty, the sort is skipped entirely; for example, "Descending" with
        ' SortColumn 2 sorts column 2 descending.
        System.Enum.TryParse(My.Settings.ListSortDir, dirsort)
        If Not My.Settings.ListSortDir = "" Then
            _grid.Sort(_grid.Columns(My.Settings.SortColumn), dirsort)
        End If
        ' Clears the selection and the current cell so that no row starts selected or current
        ' after the sort.
        _grid.ClearSelection()
        For Each obj In _grid.SelectedRows
            obj.Selected = False
        Next
        _grid.CurrentCell = Nothing

    End Sub

    ''' <summary>
    ''' Destroys the grid's AccTable first, then calls the grid's own Remove.
    ''' </summary>
    Public Sub Remove()
        _grid.AccTable.Destroy()
        _grid.Remove()
    End Sub

    Private Sub tab_dragenter() Handles Me.DragEnter
        ' Selects this tab as soon as a drag enters it.
        AcctManager.TabControl1.SelectTab(Me)
    End Sub

    Private Sub grid_Sorted(sender As Object, e As EventArgs) Handles _grid.Sorted
        ' Stores the column index and the direction name, such as "Descending", in the form the
        ' constructor reads back.
        My.Settings.SortColumn = _grid.SortedColumn.Index
        My.Settings.ListSortDir = _grid.SortOrder.ToString
    End Sub
    Private Sub grid_DoubleClick(sender As Object, e As EventArgs) Handles _grid.DoubleClick
        If Not IsNothing(_grid.CurrentRow) Then
            AcctManager.ApplyKey(_grid.CurrentRow.Cells(1).FormattedValue, _grid.CurrentRow.Cells(2).FormattedValue)
        End If
    End Sub

    Private Sub grid_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles _grid.CellMouseDown
        ' A RowIndex of -1 is the header, so only a right-click on a data row selects that single
        ' row. This makes the context menu act on the row that was clicked.
        If e.Button = Windows.Forms.MouseButtons.Right And e.RowIndex > -1 Then
            _grid.ClearSelection()
            _grid.CurrentCell = _grid.Rows(e.RowIndex).Cells(0)
            _grid.Rows(e.RowIndex).Selected = True
        End If
    End Sub

    Private Sub grid_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles _grid.RowEnter
        If e.RowIndex > -1 And Not IsNothing(_grid.Rows(e.RowIndex)) Then
            ' Cell 3 holds the row's comment text, which is mirrored into the shared CommentBox.
            AcctManager.CommentBox.Text = _grid.Rows(e.RowIndex).Cells(3).Value
        End If
    End Sub

    Private Sub grid_KeyDown(sender As Object, e As KeyEventArgs) Handles _grid.KeyDown
        If e.KeyCode = Keys.Delete Then
            AskForDelete()
        End If

    End Sub

    Private Sub AskForDelete()
        If My.Settings.WarnOnDelete Then
            Dim answer = MessageBox.Show("Are you sure you want to delete ID permanently?", "Are you sure?", MessageBoxButtons.YesNo)
            ' A YesNo box returns only Yes or No, so the row is deleted only on Yes.
            If answer = DialogResult.No Then
                Exit Sub
            ElseIf answer = DialogResult.Yes Then
                Deleteselected()
            End If
        Else
            Deleteselected()
        End If
    End Sub

    Private Sub Deleteselected()
        Dim obj
        For Each obj In _grid.SelectedRows
            _grid.Rows.Remove(obj)
        Next
    End Sub

    Private Sub ContextShown() Handles contmenu.Opening
        ' Rebuilt on every opening so the submenu lists the current tabs. It skips this tab by
        ' comparing Text, but labels each item with the tab's Name.
        MoveToolStripMenuItem.DropDownItems.Clear()
        For Each tab As TabPage In AcctManager.TabControl1.TabPages
            If tab.text <> Me.Text Then
                Dim newitem As New ToolStripMenuItem With {
                .Name = tab.Name,
                .Text = tab.Name,
                .Size = New Size(107, 22)}
                AddHandler newitem.Click, AddressOf MoveItem
                MoveToolStripMenuItem.DropDownItems.Add(newitem)
            End If
        Next

    End Sub
    Private Sub MoveItem(sender As Object, e As EventArgs)
        For Each obj In _grid.SelectedRows
            ' The target tab is looked up by the clicked item's Text, which holds that tab's Name.
            MoveRow(obj, AcctManager.TabControl1.GetTabByName(CType(sender, ToolStripMenuItem).Text).GetTable)
        Next
    End Sub

    ''' <summary>
    ''' Moves a row to another group's table, as Move to... and a drop on that group's grid do.
    ''' </summary>
    Friend Shared Sub MoveRow(obj As DataGridViewRow, table As AccTable)
        ' Copies cells 0 to 3 into the target table. A True result is logged as a duplicate, and
        ' the row then stays in this grid; otherwise it is removed from whichever grid owns it.
        If table.AddAcct(obj.Cells(0).Value, obj.Cells(1).Value, obj.Cells(2).Value, obj.Cells(3).Value) Then
            LogWindow.GetSingleton.AddEvent("Account already in group: " + obj.cells(0).Value)
        Else
            obj.DataGridView.Rows.Remove(obj)
        End If
    End Sub

    Private Sub ApplyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ApplyToolStripMenuItem.Click
        If Not IsNothing(_grid.CurrentRow) Then
            AcctManager.ApplyKey(_grid.CurrentRow.Cells(1).FormattedValue, _grid.CurrentRow.Cells(2).FormattedValue)
        End If
    End Sub

    Private Sub RenameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenameToolStripMenuItem.Click
        ' Starts editing the current cell, which is the first cell after a right-click, with its
        ' text selected.
        _grid.BeginEdit(True)
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        AskForDelete()
    End Sub

    Public Sub Rename(named As String)
        Text = named
        ' Sets Text and Name together so the Text comparison in ContextShown and the lookup by
        ' Name in MoveItem refer to the same tab.
        Name = named
        _grid.Rename(named)

    End Sub

    ''' <summary>
    ''' Returns the grid's AccTable, which MoveItem passes to MoveRow as the move target.
    ''' </summary>
    Public ReadOnly Property GetTable
        Get
            Return _grid.AccTable
        End Get
    End Property

End Class
End Namespace
