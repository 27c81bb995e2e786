' Runs the account manager window, which keeps game accounts in groups, one tab per group, each
' tab holding a grid backed by a table. On load it builds the tabs, then checks the configured
' game folder and the account currently stored in the registry. That account is matched against
' the groups, then selected and shown in the labels. Menu handlers open file dialogs, and those
' dialogs' FileOk events do the actual import and export against the current tab's table. ApplyKey
' writes an account to the registry and then re-runs the same check, so the selection follows the
' change.
Imports System.ComponentModel
Imports Microsoft.Win32

Namespace Forms
Public NotInheritable Class AcctManager

    Private Sub AcctManager_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        SplitContainer1.Panel1.Controls.Add(Me.TabControl1)
        ' With no listed files a single "Default" group is created, which is the one group the
        ' delete handler refuses to remove.
        If GetFileList.Length = 0 Then
            TabControl1.AddTabPage("Default")
        Else
            For Each fl As String In GetFileList()
                ' The tab name drops the first two characters and everything from the last dot on,
                ' so "a\Work.db" has its last dot at index 6 and gives Substring(2, 4) = "Work".
                TabControl1.AddTabPage(fl.Substring(2, fl.LastIndexOf(".", StringComparison.Ordinal) - 2))
            Next
        End If
        CheckFlPath()
        CheckCurrAcct()
    End Sub

    Private Sub AcctManager_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) _
        Handles Me.FormClosed
        ' Settings are saved before the process is ended, so a changed game folder is kept;
        ' Environment.Exit also ends any other forms still open.
        My.Settings.Save()
        Environment.Exit(0)
    End Sub

    Public Sub ImportFile(ByVal fpath As String)
        'Testing new tabcontrol
        If TabControl1.AddTabPage(System.IO.Path.GetFileNameWithoutExtension(fpath)) Then Exit Sub
        TabControl1.GetTable.ImportFile(fpath)
    End Sub

    Private Sub CommentBox_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles CommentBox.KeyUp
        If TabControl1.GetGrid.CurrentRow Is Nothing Then Exit Sub
        ' Runs on every key release, so the fourth column of the current row follows the comment
        ' box as the user types.
        TabControl1.GetGrid.CurrentRow.Cells(3).Value = CommentBox.Text
    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As Object, ByVal e As CancelEventArgs) _
        Handles OpenFileDialog1.FileOk
        TabControl1.GetTable.ImportFile(OpenFileDialog1.FileName)
    End Sub

    Private Sub ExportAllDialog_FileOk(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ExportAllDialog.FileOk
        TabControl1.GetTable.ExportAll(ExportAllDialog.FileName)
    End Sub

    Private Sub ExportSelectedDialog_FileOk(ByVal sender As Object, ByVal e As CancelEventArgs) _
        Handles ExportSelectedDialog.FileOk
        ' A fresh table receives the formatted values of the first four grid columns of each
        ' selected row, and only those rows are exported.
        Dim selAccts As New Data.AccountsDataTable
        For Each selacct In TabControl1.GetGrid.SelectedRows
            selAccts.Rows.Add(New Object() _
                                  {selacct.cells(0).FormattedValue, selacct.cells(1).FormattedValue,
                                   selacct.cells(2).FormattedValue, selacct.cells(3).FormattedValue})
        Next
        TabControl1.GetTable.ExportRows(selAccts, ExportSelectedDialog.FileName)
    End Sub

    Private Function CheckFlPath() As Boolean
        ' "NotSet" means no folder has been chosen; in that case the launch menu item is left as
        ' it is.
        If My.Settings.FLPath = "NotSet" Then Return False
        ' Returns True only when EXE\Freelancer.exe exists under the chosen folder, and the launch
        ' item is enabled to match.
        If IO.File.Exists(My.Settings.FLPath & "\EXE\Freelancer.exe") Then
            LaunchFreelancerToolStripMenuItem.Enabled = True
            Return True
        Else
            LaunchFreelancerToolStripMenuItem.Enabled = False
            Return False
        End If
    End Function

    Private Function GetRowNum(ByVal key As String) As Integer
        For Each row In TabControl1.GetGrid.Rows
            ' Matches on the second column, the same column CheckCurrAcct searches with the
            ' registry ID.
            If row.cells(1).formattedvalue = key Then Return row.index

        Next
        ' 32700 is returned when no row matches the key.
        Return 32700
    End Function

    Public Sub ApplyKey(ByVal id As String, ByVal sig As String)
        ' The key is opened writable, and made where the game has not made it yet, so that both
        ' values can be set.
        Dim appkey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\\Microsoft\\Microsoft Games\\Freelancer\\1.0")
        appkey.SetValue("MPAccountName", id)
        appkey.SetValue("MPAccountNameSig", sig)
        appkey.Close()
        ' Re-reads the registry so the grid selection and the labels show the account just
        ' written.
        CheckCurrAcct()
    End Sub

    Private Sub CheckCurrAcct()
        Dim KeyID As String() = RegistryWorks.GetCurrAcct()
        ' Before the game's first run there is no current account to select or add.
        If IsNothing(KeyID(0)) Then Exit Sub
        ' KeyID holds the registry ID at index 0 and its signature at index 1.
        Dim SearchResult As String() = TabControl1.SearchAcc(KeyID(0))
        If IsNothing(SearchResult) Then
            Dim dlgresult As MsgBoxResult = _
                MsgBox("Do you want to add current account?", MsgBoxStyle.YesNo, "Unknown account found")
            If dlgresult <> MsgBoxResult.Yes Then Exit Sub
            Dim result As DialogResult = AddNewAcctDlg.ShowDialog(KeyID(0), KeyID(1))
            ' Only OK adds the account, and any other result continues to the selection code
            ' below.
            If result = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            If result = System.Windows.Forms.DialogResult.OK Then _
                TabControl1.GetTable.AddAcct(AddNewAcctDlg.Result, KeyID(0), KeyID(1), "Created by FLDSW ID Generator")
        Else
            ' The fourth element of the search result names the tab to bring forward.
            TabControl1.SelectTab(SearchResult(3))
        End If
        ' The row is looked up in whichever tab is selected now, after the new account was added
        ' or its group was selected.
        Dim RowN As Integer = GetRowNum(KeyID(0))
        'Select current row
        TabControl1.GetGrid.ClearSelection()
        TabControl1.GetGrid.CurrentCell = TabControl1.GetGrid.Rows(RowN).Cells(0)
        TabControl1.GetGrid.Rows(RowN).Selected = True
        ' The labels show the first three columns of the found row, along with the current group's
        ' name.
        CurrIDLbl.Text = "Current ID: " + TabControl1.GetGrid.Rows(RowN).Cells(0).FormattedValue + " | Group: " +
                         TabControl1.GetTab.Text
        TSIdSigL.Text = "| ID: " + TabControl1.GetGrid.Rows(RowN).Cells(1).FormattedValue + " | " +
                        TabControl1.GetGrid.Rows(RowN).Cells(2).FormattedValue
    End Sub

    Private Sub LaunchFreelancerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles LaunchFreelancerToolStripMenuItem.Click
        ' Empty arguments and False start the game without applying any account.
        LaunchApp.LaunchFl("", "", "", False)
    End Sub

    Private Sub CreateShortcutWithSelectedAccountToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles CreateShortcutWithSelectedAccountToolStripMenuItem.Click
        ' Only the first selected row is used, and its first two columns are passed to the
        ' shortcut form.
        If TabControl1.GetGrid.SelectedRows.Count > 0 Then _
            ShcForm.NewShc(TabControl1.GetGrid.SelectedRows.Item(0).Cells(0).FormattedValue,
                           TabControl1.GetGrid.SelectedRows.Item(0).Cells(1).FormattedValue)
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles SettingsToolStripMenuItem.Click
        Options.Show()
    End Sub

    Private Sub FLAMDBToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles FLAMDBToolStripMenuItem.Click
        OpenFileDialog1.ShowDialog()
    End Sub

    Private Sub ExportSelectedAccountsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles ExportSelectedAccountsToolStripMenuItem.Click
        If TabControl1.GetGrid.SelectedRows.Count = 0 Then
            MsgBox("None accounts selected!")
            Exit Sub
        End If
        ExportSelectedDialog.ShowDialog()
    End Sub

    Private Sub ExportAllAccountsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles ExportAllAccountsToolStripMenuItem.Click
        ExportAllDialog.Title = "Export group " & TabControl1.GetTab.Text
        ExportAllDialog.ShowDialog()
    End Sub

    Private Sub GenerateNewAccountToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles GenerateNewAccountToolStripMenuItem.Click
        AcctGenerator.Show()
    End Sub

    Private Sub ScanCurrentAccountToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        ScanCurrentAccountToolStripMenuItem.Click
        CheckCurrAcct()
    End Sub

    Private Sub SelectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        SelectToolStripMenuItem.Click
        If foldbr.ShowDialog = System.Windows.Forms.DialogResult.OK Then _
            My.Settings.FLPath = foldbr.SelectedPath
        ' The check also runs when the folder dialog is cancelled, so the existing path is
        ' validated again.
        If Not CheckFlPath() Then MsgBox("Can't find Freelancer executable file!")
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles AddToolStripMenuItem.Click
        ' The suggested name counts the existing tabs, so with three groups it offers "Group3".
        TabControl1.AddTabPage(InputBox("Enter group name", "New Group", "Group" & TabControl1.TabPages.Count))
    End Sub

    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles DeleteToolStripMenuItem1.Click
        If TabControl1.SelectedTab.Text = "Default" Then Exit Sub
        TabControl1.DelTabPage()
    End Sub

    Private Sub RenameToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles RenameToolStripMenuItem.Click
        TabControl1.RenameTabPage(InputBox("Enter new group name", "Rename Group", TabControl1.GetTab.Text))
    End Sub
End Class
End Namespace
