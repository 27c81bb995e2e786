''' <summary>
''' Tests for bringing accounts in from .adf and .accdb files and for exporting them. The Import
''' helper sets the file name, queues an answer that presses the file dialog's accept button, and
''' then clicks the import menu item. When a message is expected, that answer first queues a second
''' one to close the message box. The order matters because Answer acts on the next modal window
''' that is shown. Results are read from the saved group file, the grid and the shared log window.
''' For the tests that run the whole program, they are read from files it writes and registry keys
''' it sets.
''' </summary>
Public Class ImportExportTests

    Private Shared Sub Import(ByVal main As AcctManager, ByVal file As String, Optional ByVal message As Boolean = False)
        main.OpenFileDialog1.FileName = Path.GetFullPath(file)
        Answer(Sub(f)
                   ' The inner answer is queued before the dialog is accepted, so its timer is
                   ' already running when the error box opens.
                   If message Then Answer(Sub(box) box.Close())
                   f.AcceptButton.PerformClick()
               End Sub)
        main.FLAMDBToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Public Sub ImportMenuAddsAdfAndAccdbAccountsButNotDuplicates()
        Dim main = OpenMainOn({"Pilot", "AAA-111", "11", ""})
        ' Each account is written as name, ID, signature, then a comment block between COMENTARIO
        ' tags; the two comment lines should come back joined by CRLF.
        File.WriteAllLines("in.adf", {"DB Version: 101", "Alt", "BBB-222", "22", "<COMENTARIO>", "line one", "line two", "</COMENTARIO>",
                                      "Copy", "AAA-111", "11", "<COMENTARIO>", "</COMENTARIO>"})
        WriteGroup("in.accdb", {"Trader", "CCC-333", "33", ""})
        File.WriteAllText("in.txt", "neither kind")
        Import(main, "in.adf")
        Import(main, "in.accdb")
        ' This file is in neither format, so a message box appears and Shown records its text.
        Import(main, "in.txt", True)
        Assert.Equal("Wrong or broken account file!", Shown)
        Dim saved = ReadGroup("Default.accdb")
        ' Copy repeats AAA-111, so only three keys are saved, and the duplicate is logged under
        ' the local name Pilot.
        Assert.Equal({"AAA-111", "BBB-222", "CCC-333"}, saved.Select(Function(r) CStr(r(1))))
        Assert.Equal("line one" & vbCrLf & "line two", main.TabControl1.GetGrid.Rows(1).Cells(3).Value)
        Assert.Contains("Account already in list: Copy , Local name is Pilot", LogWindow.GetSingleton.EventList.Text)
    End Sub

    <Fact>
    Public Sub BrokenAccdbImportsNothingAndIsLogged()
        NewFolder()
        ' The XML prologue is well formed, but the document stops inside an element, so reading it
        ' fails.
        File.WriteAllText("broken.accdb", "<?xml version=""1.0"" standalone=""yes""?>" & vbCrLf & "<DocumentElement><Accounts>")
        Dim table As New AccTable("Main")
        table.ImportFile("broken.accdb")
        Assert.Contains("Wrong or broken ACCDB format!", LogWindow.GetSingleton.EventList.Text)
        ' After the failed import, the group's file holds no rows.
        Assert.Equal(0, ReadGroup("Main.accdb").Rows.Count)
    End Sub

    <Fact>
    Public Sub ExportedFilesImportBackWithSameAccounts()
        Dim main = OpenMainOn({"Pilot", "AAA-111", "11", "c"}, {"Alt", "BBB-222", "22", ""})
        Dim grid = main.TabControl1.GetGrid
        ' With no row selected, the export menu only shows a message, which the queued answer
        ' closes.
        grid.ClearSelection()
        Answer(Sub(box) box.Close())
        main.ExportSelectedAccountsToolStripMenuItem.PerformClick()
        Assert.Equal("None accounts selected!", Shown)
        grid.Rows(1).Selected = True
        ' Both formats go through the same two menu items; each dialog's FileName is set
        ' beforehand, so accepting it saves there.
        For Each ext In {".adf", ".accdb"}
            main.ExportSelectedDialog.FileName = Path.GetFullPath("sel" & ext)
            Answer(Sub(f) f.AcceptButton.PerformClick())
            main.ExportSelectedAccountsToolStripMenuItem.PerformClick()
            main.ExportAllDialog.FileName = Path.GetFullPath("all" & ext)
            Answer(Sub(f) f.AcceptButton.PerformClick())
            main.ExportAllAccountsToolStripMenuItem.PerformClick()
        Next
        For Each file In {"sel.adf", "sel.accdb", "all.adf", "all.accdb"}
            ' Each exported file is imported into a new group of its own, named with the dot
            ' replaced, such as sel_adf.
            main.TabControl1.AddTabPage(file.Replace(".", "_"))
            main.TabControl1.GetTable.ImportFile(file)
            ' The selected-only exports hold just row 1 (BBB-222), and the full exports hold both
            ' accounts.
            Assert.Equal(If(file.StartsWith("sel"), {"BBB-222"}, {"AAA-111", "BBB-222"}), Keys(main.TabControl1.GetGrid))
        Next
    End Sub

    <Fact>
    Public Sub StartWithDbFileOpensItsAccountsAsNewGroup()
        Dim app = NewFolderOn({"Pilot", "AAA-111", "11", ""})
        Directory.CreateDirectory("in")
        WriteGroup("in/Friends.accdb", {"Buddy", "DDD-444", "44", ""})
        ' The program runs as a separate process with -db pointing into a subfolder; a group file
        ' of the same name must appear in the current folder.
        Dim p = RunProgram(app, "-db=" & Path.Combine(app, "in", "Friends.accdb"))
        WaitFor(Function() File.Exists("Friends.accdb") AndAlso File.ReadAllText("Friends.accdb").Contains("DDD-444"))
        ' The program stays open after importing, so it is killed once the file is seen.
        p.Kill()
    End Sub

    <Fact>
    Public Sub FirstStartRegistersAccountFileTypes()
        Dim app = NewFolderOn({"Pilot", "AAA-111", "11", ""})
        Dim p = RunProgram(app, "")
        Dim classes = "Software\Classes\"
        ' Each look closes the key: Mono keeps an open key's values as they were when it was first opened.
        WaitFor(Function()
                    ' The test waits on .adf because fileassoc writes it last, after the command
                    ' key and .accdb.
                    Using adf = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(classes & ".adf")
                        Return adf?.GetValue("") IsNot Nothing
                    End Using
                End Function)
        p.Kill()
        Assert.Equal("FLAMng.AccountFile", Microsoft.Win32.Registry.CurrentUser.OpenSubKey(classes & ".accdb").GetValue(""))
        ' The command quotes the path of the executable copied into app and passes the opened file
        ' as -db.
        Assert.Equal("""" & Path.Combine(app, "FLAMng.exe") & """ -db=""%1""",
                     Microsoft.Win32.Registry.CurrentUser.OpenSubKey(classes & "FLAMng.AccountFile\shell\open\command").GetValue(""))
    End Sub

End Class
