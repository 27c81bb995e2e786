''' <summary>
''' Drives the main account window and its tab, grid and table controls through menu clicks, raised
''' protected events and direct calls, then checks both the screen and the ".accdb" group files in a
''' fresh folder. Each group is a tab named after its file without the extension, and each account
''' row holds a name, a key, a number and a comment. Shared helpers set up settings, folder, group
''' files and the game's current account before the window opens. Answer registers the reply to a
''' dialog before the action that shows it, and a nested Answer handles a dialog opened from inside
''' the first.
''' </summary>
Public Class MainWindowTests

    Private Shared Function OpenTwoAccounts() As AcctManager
        ' Both accounts go into the Default group, AAA-111 as row 0 and BBB-222 as row 1, which
        ' the later tests rely on.
        Return OpenMainOn({"Pilot", "AAA-111", "11", ""}, {"Alt", "BBB-222", "22", "note"})
    End Function

    <Fact>
    Public Sub StartLoadsGroupsAndSelectsCurrentAccount()
        Settings.Reset()
        NewFolder()
        WriteGroup("Main.accdb", {"Pilot", "AAA-111", "11", ""})
        WriteGroup("Alts.accdb", {"Trader", "BBB-222", "22", "note"})
        ' BBB-222 exists only in Alts, so the label should show that group and the name stored
        ' there, Trader.
        SetCurrent("BBB-222", "22")
        Dim main = OpenMain()
        ' Tab order is not part of the check, so the names are sorted before comparing.
        Assert.Equal({"Alts", "Main"}, main.TabControl1.TabPages.Cast(Of TabPage).Select(Function(t) t.Text).OrderBy(Function(t) t))
        Assert.Equal("Current ID: Trader | Group: Alts", main.CurrIDLbl.Text)
        ' Trader is the only row in Alts, so a selected row 0 means the Alts tab was brought up
        ' with its account selected.
        Assert.True(main.TabControl1.GetGrid.Rows(0).Selected)
    End Sub

    <Fact>
    Public Sub StartWithoutGroupsAddsUnknownCurrentAccountToDefault()
        Settings.Reset()
        NewFolder()
        SetCurrent("NEW-333", "33")
        ' NEW-333 is in no group, so two dialogs are expected: a message box answered Yes, then an
        ' AddNewAcctDlg that supplies the name.
        Answer(Sub(box)
                   box.DialogResult = DialogResult.Yes
                   Answer(Sub(dlg)
                              CType(dlg, AddNewAcctDlg).NameBox.Text = "Fresh"
                              dlg.DialogResult = DialogResult.OK
                          End Sub)
               End Sub)
        Dim main = OpenMain()
        Assert.Equal("Current ID: Fresh | Group: Default", main.CurrIDLbl.Text)
        ' The stored file is XML, with the key kept in an AccountKey element.
        Assert.Contains("<AccountKey>NEW-333</AccountKey>", File.ReadAllText("Default.accdb"))
    End Sub

    <Fact>
    Public Sub GroupMenuAddsRenamesAndDeletesGroupFiles()
        Dim main = OpenTwoAccounts()
        main.TabControl1.AddTabPage("Extra")
        Assert.True(File.Exists("Extra.accdb"))
        main.TabControl1.GetTable.AddAcct("Third", "CCC-333", "33")
        ' Renaming moves the file: the old one is gone and the new one keeps the added account.
        main.TabControl1.RenameTabPage("Renamed")
        Assert.False(File.Exists("Extra.accdb"))
        Assert.Contains("CCC-333", File.ReadAllText("Renamed.accdb"))
        ' Renaming onto an existing group is refused: the tab keeps "Renamed" and Default.accdb
        ' still holds its own account.
        main.TabControl1.RenameTabPage("Default")
        Assert.Equal("Renamed", main.TabControl1.GetTab.Text)
        Assert.Contains("AAA-111", File.ReadAllText("Default.accdb"))
        main.DeleteToolStripMenuItem1.PerformClick()
        Assert.False(File.Exists("Renamed.accdb"))
        Assert.Equal("Default", main.TabControl1.GetTab.Text)
        ' Deleting the last group is refused, so one tab and its file remain.
        main.DeleteToolStripMenuItem1.PerformClick()
        Assert.True(File.Exists("Default.accdb"))
        Assert.Equal(1, main.TabControl1.TabCount)
    End Sub

    <Fact>
    Public Sub DoubleClickAppliesAccountAndScanSelectsIt()
        Settings.Reset()
        NewFolderOn({"Pilot", "AAA-111", "11", ""}, {"Alt", "BBB-222", "22", "note"})
        ' Before the game's first run its key does not exist: the window opens with no current account.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(GameKey)
        Dim main = OpenMain()
        Dim grid = main.TabControl1.GetGrid
        grid.CurrentCell = grid.Rows(1).Cells(0)
        Raise(grid, "OnDoubleClick", EventArgs.Empty)
        ' Current returns the applied key and number joined by "|".
        Assert.Equal("BBB-222|22", Current())
        Assert.Equal("| ID: BBB-222 | 22", main.TSIdSigL.Text)
        ' Moving the cursor back to row 0 shows that the scan, not the cursor, picks row 1.
        grid.CurrentCell = grid.Rows(0).Cells(0)
        main.ScanCurrentAccountToolStripMenuItem.PerformClick()
        Assert.True(grid.Rows(1).Selected)
    End Sub

    <Fact>
    Public Sub RowMenuMovesAccountsButKeepsOnesAlreadyThere()
        Dim main = OpenTwoAccounts()
        main.TabControl1.AddTabPage("Other")
        ' Other now holds BBB-222 under a different name, so the move must skip it.
        main.TabControl1.GetTable.AddAcct("Alt there", "BBB-222", "22")
        main.TabControl1.SelectTab("Default")
        Dim grid = main.TabControl1.GetGrid
        grid.SelectAll()
        grid.ContextMenuStrip.Show(grid, Point.Empty)
        ' The third item of the row menu holds one drop-down entry per group, looked up by tab
        ' name.
        CType(grid.ContextMenuStrip.Items(2), ToolStripMenuItem).DropDownItems("Other").PerformClick()
        grid.ContextMenuStrip.Close()
        Assert.Equal({"BBB-222"}, Keys(grid))
        Assert.Contains("AAA-111", File.ReadAllText("Other.accdb"))
        Assert.DoesNotContain("AAA-111", File.ReadAllText("Default.accdb"))
        ' The skipped account is logged under its name in the source group, "Alt".
        Assert.Contains("Account already in group: Alt", LogWindow.GetSingleton.EventList.Text)
    End Sub

    <Fact>
    Public Sub DeleteKeyAsksFirstWhileWarnOnDeleteIsSet()
        Dim main = OpenTwoAccounts()
        Dim grid = main.TabControl1.GetGrid
        Settings.WarnOnDelete = True
        ' Answering No to the warning leaves both rows in place.
        Answer(Sub(box) box.DialogResult = DialogResult.No)
        Raise(grid, "OnKeyDown", New KeyEventArgs(Windows.Forms.Keys.Delete))
        Assert.Equal(2, grid.RowCount)
        Settings.WarnOnDelete = False
        ' With the warning off the current row, row 0, goes without any dialog.
        Raise(grid, "OnKeyDown", New KeyEventArgs(Windows.Forms.Keys.Delete))
        Assert.Equal({"BBB-222"}, Keys(grid))
        Assert.DoesNotContain("AAA-111", File.ReadAllText("Default.accdb"))
    End Sub

    <Fact>
    Public Sub CommentBoxShowsAndEditsSelectedRowsComment()
        Dim main = OpenTwoAccounts()
        Dim grid = main.TabControl1.GetGrid
        grid.CurrentCell = grid.Rows(1).Cells(0)
        Assert.Equal("note", main.CommentBox.Text)
        main.CommentBox.Text = "new note"
        Raise(main.CommentBox, "OnKeyUp", New KeyEventArgs(Windows.Forms.Keys.E))
        ' The file is checked after moving to another row, once the key-up edit on row 1 has been
        ' handled.
        grid.CurrentCell = grid.Rows(0).Cells(0)
        Assert.Contains("<Comment>new note</Comment>", File.ReadAllText("Default.accdb"))
    End Sub

    <Fact>
    Public Sub AddTabPageAddsNothingForEmptyOrExistingName()
        Dim tabs As New MyTabControl()
        NewFolder()
        ' AddTabPage returns True when it adds nothing, so False means "Main" was created; "" and
        ' the repeated "Main" are both refused.
        Assert.False(tabs.AddTabPage("Main"))
        Assert.True(tabs.AddTabPage(""))
        Assert.True(tabs.AddTabPage("Main"))
        Assert.Equal(1, tabs.TabCount)
    End Sub

    <Fact>
    Public Sub SearchAccFindsKeyInAnyGroup()
        Dim tabs As New MyTabControl()
        NewFolder()
        WriteGroup("Alts.accdb", {"Trader", "BBB-222", "22", ""})
        tabs.AddTabPage("Main")
        tabs.AddTabPage("Alts")
        ' SearchAcc returns name, key, number and the group where the key was found, and Nothing
        ' when no group holds it; Main is empty, so the hit comes from Alts.
        Assert.Equal({"Trader", "BBB-222", "22", "Alts"}, tabs.SearchAcc("BBB-222"))
        Assert.Null(tabs.SearchAcc("ZZZ"))
    End Sub

    <Fact>
    Public Sub SortRewritesGroupInOrderAndTakesEmptyGroup()
        NewFolder()
        Dim table As New AccTable("Main")
        ' Sorting a group with no accounts must not fail.
        table.Sort("AccountName")
        table.AddAcct("Zed", "BBB-222", "22")
        table.AddAcct("Abe", "AAA-111", "11")
        table.Sort("AccountName")
        ' Sorting by name puts Abe before Zed, so the file lists AAA-111 first.
        Assert.Equal({"AAA-111", "BBB-222"}, ReadGroup("Main.accdb").Select(Function(r) CStr(r(1))))
    End Sub

    <Fact>
    Public Sub AddAcctRefusesKeyContainedInStoredKey()
        NewFolder()
        WriteGroup("Main.accdb", {"Trader", "BBB-222", "22", ""})
        Dim table As New AccTable("Main")
        ' As with AddTabPage, True means refused: "BBB" is contained in "BBB-222", while CCC-333
        ' is added, giving Trader plus one new row.
        Assert.True(table.AddAcct("Copy", "BBB", "1"))
        Assert.False(table.AddAcct("New", "CCC-333", "33"))
        Assert.Equal(2, ReadGroup("Main.accdb").Rows.Count)
    End Sub

End Class
