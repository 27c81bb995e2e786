' Provides the program's entry point and the game launcher. Main runs the startup context, which
' calls LaunchFl. LaunchFl uses SearchAllTables to find an account across the account files and
' writes its name and signature to the current user's registry. It then starts the game with the
' collected options and, by default, ends the process.
Option Strict On
Option Explicit On

Module LaunchApp

    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New AppContext)
    End Sub

    Private Function SearchAllTables(ByVal str As String) As String()
        Dim db As New Data.AccountsDataTable
        Dim files = Misc.GetFileList()
        Dim pattern As New Text.StringBuilder()
        For Each c In str
            ' LIKE wildcards are wrapped in brackets so they match literally, so a*b becomes
            ' a[*]b. Quotes are doubled so the filter expression stays valid.
            If c = "*"c OrElse c = "%"c OrElse c = "["c OrElse c = "]"c Then
                pattern.Append("[").Append(c).Append("]")
            Else
                pattern.Append(c)
            End If
        Next
        Dim escaped = pattern.ToString().Replace("'", "''")
        For Each x In files
            db.ReadXml(x)
            ' This is a substring match on AccountKey. The first row of the first file with a hit
            ' wins.
            Dim search = db.Select("AccountKey LIKE '%" & escaped & "%'")
            If search.Length >= 1 Then
                Dim result(2) As String
                result(0) = CStr(search(0).Item(0))
                result(1) = CStr(search(0).Item(1))
                result(2) = CStr(search(0).Item(2))
                Return result
            End If
        Next
        db.Dispose()
        db = Nothing
        Return Nothing
    End Function

    Public Sub LaunchFl(Optional ByVal acc As String = "", Optional ByVal path As String = "", Optional ByVal args As String = "", Optional ByVal DoExit As Boolean = True)
        If Not acc = "" Then
            Dim data = SearchAllTables(acc)
            If IsNothing(data) Then
                MsgBox("Account not found!")
                Exit Sub
            End If
            Dim globalKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\\Microsoft\\Microsoft Games\\Freelancer\\1.0")
            globalKey.SetValue("MPAccountName", data(1))
            globalKey.SetValue("MPAccountNameSig", data(2))
            globalKey.Close()
        End If
        If path = "" Then
            path = My.Settings.FLPath
        End If
        args = args & " " & My.Settings.GlobalOpts
        ' path is the game's root folder, and the EXE subfolder is appended to it.
        Process.Start(path & "\EXE\Freelancer.exe", args)
        If DoExit Then
            Environment.Exit(0)
        End If
    End Sub


End Module
