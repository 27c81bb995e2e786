Public Class DragSortTests

    <Fact>
    Public Sub DraggedRowsMoveToGroupUnderPointerButKeepOnesAlreadyThere()
        Dim main = OpenMainOn({"Pilot", "AAA-111", "11", ""}, {"Alt", "BBB-222", "22", ""})
        Dim tabs = main.TabControl1
        tabs.AddTabPage("Other")
        tabs.GetTable.AddAcct("Alt there", "BBB-222", "22")
        tabs.SelectTab("Default")
        Dim source = tabs.GetGrid
        Dim overTab = tabs.PointToScreen(tabs.GetTabRect(1).Location + New Size(5, 5))
        For Each row In source.Rows.Cast(Of DataGridViewRow).ToArray()
            Dim drag As New DragEventArgs(New DataObject(row), 0, overTab.X, overTab.Y, DragDropEffects.Move, DragDropEffects.None)
            Raise(tabs, "OnDragOver", drag)
            Assert.Equal("Other", tabs.GetTab.Text)
            Raise(tabs.GetGrid, "OnDragDrop", drag)
            tabs.SelectTab("Default")
        Next
        Assert.Equal({"BBB-222"}, Keys(source))
        Assert.Equal({"BBB-222", "AAA-111"}, ReadGroup("Other.accdb").Select(Function(r) CStr(r(1))))
        Assert.Contains("Account already in group: Alt", LogWindow.GetSingleton.EventList.Text)
    End Sub

    <Fact>
    Public Sub HeaderSortIsKeptForNextStart()
        Dim main = OpenMainOn({"Pilot", "AAA-111", "11", ""}, {"Alt", "BBB-222", "22", ""})
        Dim click As New DataGridViewCellMouseEventArgs(2, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Raise(main.TabControl1.GetGrid, "OnColumnHeaderMouseClick", click)
        Raise(main.TabControl1.GetGrid, "OnColumnHeaderMouseClick", click)
        Assert.Equal({"BBB-222", "AAA-111"}, Keys(main.TabControl1.GetGrid))
        Dim grid = OpenMain().TabControl1.GetGrid
        Assert.Equal({"BBB-222", "AAA-111"}, Keys(grid))
        Assert.Equal(2, grid.SortedColumn.Index)
        Assert.Equal(SortOrder.Descending, grid.SortOrder)
    End Sub

End Class
