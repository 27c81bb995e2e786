''' <summary>
''' Tests that drag rows between groups with the real pointer, and that a column-header sort is kept
''' for the next start. Drag runs xdotool as a separate process to move and press the pointer.
''' Meanwhile it pumps this thread's messages with Application.DoEvents, so the window can run its
''' drag loop until the target control raises DragDrop or 30 seconds pass. Each test opens the main
''' window on a fresh folder through OpenMainOn, whose Default group starts with the given accounts.
''' </summary>
Public Class DragSortTests

    ''' <summary>
    ''' Drags with the real pointer (xdotool) through the points, in small steps as a hand moves, while
    ''' the window answers, until the drop reaches the control (it may come after the button is up).
    ''' </summary>
    Private Shared Sub Drag(ByVal onto As Control, ByVal ParamArray points As Point())
        ' Each leg between two points becomes four moves at quarter steps, using integer division;
        ' from (0,0) to (0,20) that is y=5, 10, 15, 20, with 0.1 s between moves.
        Dim steps = Enumerable.Range(1, points.Length - 1).SelectMany(
            Function(i) Enumerable.Range(1, 4).Select(
                Function(k) $"mousemove {points(i - 1).X + (points(i).X - points(i - 1).X) * k \ 4} {points(i - 1).Y + (points(i).Y - points(i - 1).Y) * k \ 4} sleep 0.1"))
        Dim dropped = False
        ' The handler only sets a flag, and the loop below waits on it, because the drop can
        ' arrive after xdotool has let go of the button.
        Dim done As DragEventHandler = Sub() dropped = True
        AddHandler onto.DragDrop, done
        ' The opening half-second pause gives this thread time to reach the DoEvents loop before
        ' the button goes down.
        Process.Start("xdotool", $"sleep 0.5 mousemove {points(0).X} {points(0).Y} mousedown 1 {String.Join(" ", steps)} sleep 0.3 mouseup 1")
        Dim until = DateTime.Now.AddSeconds(30)
        Do Until dropped OrElse DateTime.Now > until
            Application.DoEvents()
        Loop
        RemoveHandler onto.DragDrop, done
    End Sub

    <Fact>
    Public Sub DraggedRowsMoveToGroupUnderPointerButKeepOnesAlreadyThere()
        Dim main = OpenMainOn({"Pilot", "AAA-111", "11", ""}, {"Alt", "BBB-222", "22", ""})
        ' The log window is disposed so the check at the end sees only this test's events; the
        ' next GetSingleton call makes a new one.
        LogWindow.GetSingleton.Dispose()
        Dim tabs = main.TabControl1
        tabs.AddTabPage("Other")
        tabs.GetTable.AddAcct("Alt there", "BBB-222", "22")
        Dim other = tabs.GetGrid
        Dim target = other.PointToScreen(New Point(200, 200))
        ' A point 5 px inside the second tab's header; passing over it makes MyTabControl's
        ' DragOver select the Other page.
        Dim overTab = tabs.PointToScreen(tabs.GetTabRect(1).Location + New Size(5, 5))
        ' The account already there goes last, as the log window then opens over the grid.
        For Each key In {"AAA-111", "BBB-222"}
            tabs.SelectTab("Default")
            Dim source = tabs.GetGrid
            Dim row = Array.IndexOf(Keys(source), key)
            Dim start = source.PointToScreen(source.GetRowDisplayRectangle(row, False).Location + New Size(60, 5))
            ' The pointer presses on the row, moves 20 px down to start the drag, crosses the tab,
            ' then lands on Other's grid, nudging at each stop so DragOver fires there.
            Drag(other, start, start + New Size(0, 20), overTab, overTab + New Size(2, 0), target, target + New Size(2, 2))
        Next
        tabs.SelectTab("Default")
        ' AAA-111 has left Default, but BBB-222 stays because Other already holds that ID, and the
        ' refusal is logged instead.
        Assert.Equal({"BBB-222"}, Keys(tabs.GetGrid))
        ' The file lists the row that was already there first and the moved row after it.
        Assert.Equal({"BBB-222", "AAA-111"}, ReadGroup("Other.accdb").Select(Function(r) CStr(r(1))))
        Assert.Contains("Account already in group: Alt", LogWindow.GetSingleton.EventList.Text)
    End Sub

    <Fact>
    Public Sub HeaderSortIsKeptForNextStart()
        Dim main = OpenMainOn({"Pilot", "AAA-111", "11", ""}, {"Alt", "BBB-222", "22", ""})
        ' Column index 2 is the signature, and row index -1 means the header.
        Dim click As New DataGridViewCellMouseEventArgs(2, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        ' The first click sorts ascending and the second descending, so signature 22 comes before
        ' 11.
        Raise(main.TabControl1.GetGrid, "OnColumnHeaderMouseClick", click)
        Raise(main.TabControl1.GetGrid, "OnColumnHeaderMouseClick", click)
        Assert.Equal({"BBB-222", "AAA-111"}, Keys(main.TabControl1.GetGrid))
        ' A newly built main window on the same folder must restore both the sorted column and its
        ' direction.
        Dim grid = OpenMain().TabControl1.GetGrid
        Assert.Equal({"BBB-222", "AAA-111"}, Keys(grid))
        Assert.Equal(2, grid.SortedColumn.Index)
        Assert.Equal(SortOrder.Descending, grid.SortOrder)
    End Sub

End Class
