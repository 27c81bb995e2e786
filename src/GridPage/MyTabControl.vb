Namespace GridPage
''' <summary>
''' The tab control of the main window: one GridTabPage a group, named after its group file.
''' </summary>
Public Class MyTabControl
    Inherits TabControl

    Public Sub New()
        Dock = DockStyle.Fill
        ' Dragging a row over a tab brings its group to the front (DragOver).
        AllowDrop = True
    End Sub

    ''' <summary>
    ''' Adds a group page and selects it. Returns True when nothing is added: for an empty name,
    ''' as a cancelled InputBox gives, or for a group that exists.
    ''' </summary>
    Public Function AddTabPage(ByVal name As String) As Boolean
        If name = "" OrElse TabPages.ContainsKey(name) Then Return True
        Dim page As New GridTabPage(name) With {.Name = name, .Text = name}
        TabPages.Add(page)
        SelectTab(page)
        Return False
    End Function

    ''' <summary>
    ''' Removes the selected group and its file.
    ''' </summary>
    Public Sub DelTabPage()
        Dim page = GetTab()
        page.Remove()
        TabPages.Remove(page)
        page.Dispose()
    End Sub

    Public Sub RenameTabPage(ByVal name As String)
        ' An empty name is a cancelled InputBox. A group's existing name is refused, as in AddTabPage.
        If name = "" OrElse TabPages.ContainsKey(name) Then Return
        GetTab.Rename(name)
    End Sub

    Public Function GetTab() As GridTabPage
        Return SelectedTab
    End Function

    Public Function GetTable() As AccTable
        Return GetTab.GetTable
    End Function

    Public Function GetGrid() As DataGridView
        Return GetTab.Grid
    End Function

    Public Function GetTabByName(ByVal name As String) As GridTabPage
        Return TabPages(name)
    End Function

    ''' <summary>
    ''' Returns {name, key, signature, group name} of the first row of any group whose AccountKey
    ''' contains key, or Nothing.
    ''' </summary>
    Public Function SearchAcc(ByVal key As String) As String()
        For Each page As GridTabPage In TabPages
            Dim table As AccTable = page.GetTable
            Dim rows = table(key)
            If rows.Length > 0 Then Return New String() {rows(0)(0), rows(0)(1), rows(0)(2), page.Name}
        Next
        Return Nothing
    End Function

    Private Sub MyTabControl_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles Me.DragOver
        Dim pointer = PointToClient(New Point(e.X, e.Y))
        For i = 0 To TabCount - 1
            If GetTabRect(i).Contains(pointer) Then SelectedIndex = i
        Next
    End Sub

End Class
End Namespace
