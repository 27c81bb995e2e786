<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a working folder and game key of their own, the main window as the
''' program opens it, and ways to raise events and answer modal windows as a user would.
''' </summary>
Module Helpers

    Public Const GameKey As String = "Software\Microsoft\Microsoft Games\Freelancer\1.0"

    ''' <summary>Makes a new empty folder the current one, as AppContext does with its own.</summary>
    Public Function NewFolder() As String
        Dim dir = Path.Combine(Path.GetTempPath(), "flamng-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Directory.SetCurrentDirectory(dir)
        Return dir
    End Function

    ''' <summary>Writes a group file of accounts, each {name, ID, signature, comment}.</summary>
    Public Sub WriteGroup(ByVal file As String, ByVal ParamArray accounts As String()())
        Dim table As New Data.AccountsDataTable
        For Each a In accounts
            table.AddAccountsRow(a(0), a(1), a(2), a(3))
        Next
        table.WriteXml(file)
    End Sub

    Public Sub SetCurrent(ByVal id As String, ByVal sig As String)
        Dim key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(GameKey)
        key.SetValue("MPAccountName", id)
        key.SetValue("MPAccountNameSig", sig)
        key.Close()
    End Sub

    Public Function Current() As String
        Dim key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(GameKey)
        Return key.GetValue("MPAccountName") & "|" & key.GetValue("MPAccountNameSig")
    End Function

    Public ReadOnly Property Settings As FLAM_ng.My.MySettings
        Get
            Return FLAM_ng.My.MySettings.Default
        End Get
    End Property

    ''' <summary>Opens a new main window (My.Forms.AcctManager) on the current folder.</summary>
    Public Function OpenMain() As AcctManager
        FLAM_ng.My.MyProject.Forms.AcctManager = Nothing
        Dim main = FLAM_ng.My.MyProject.Forms.AcctManager
        main.Show()
        Return main
    End Function

    ''' <summary>
    ''' Opens the main window with default settings on a new folder (NewFolderOn).
    ''' </summary>
    Public Function OpenMainOn(ByVal ParamArray accounts As String()()) As AcctManager
        Settings.Reset()
        NewFolderOn(accounts)
        Return OpenMain()
    End Function

    ''' <summary>
    ''' Makes a new folder current whose Default group holds the accounts, the first of them current.
    ''' </summary>
    Public Function NewFolderOn(ByVal ParamArray accounts As String()()) As String
        Dim dir = NewFolder()
        WriteGroup("Default.accdb", accounts)
        SetCurrent(accounts(0)(1), accounts(0)(2))
        Return dir
    End Function

    Public Function ReadGroup(ByVal file As String) As Data.AccountsDataTable
        Dim table As New Data.AccountsDataTable
        table.ReadXml(file)
        Return table
    End Function

    Public Function Keys(ByVal grid As DataGridView) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToArray()
    End Function

    Private ReadOnly BinDir As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>A game folder with the game stand-in as EXE/Freelancer.exe.</summary>
    Public Function NewGame() As String
        Dim game = Path.Combine(Path.GetTempPath(), "flgame-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(game, "EXE"))
        File.Copy(Path.Combine(BinDir, "Freelancer.exe"), Path.Combine(game, "EXE", "Freelancer.exe"))
        Return game
    End Function

    ''' <summary>The game stand-in's launches.log, once it has been written.</summary>
    Public Function GameLog(ByVal game As String) As String
        Dim log = Path.Combine(game, "EXE", "launches.log")
        Dim until = DateTime.Now.AddSeconds(60)
        Do Until File.Exists(log) AndAlso File.ReadAllText(log).EndsWith(Environment.NewLine) OrElse DateTime.Now > until
            Threading.Thread.Sleep(100)
        Loop
        Return File.ReadAllText(log)
    End Function

    ''' <summary>Starts the program, copied into dir, with a command line.</summary>
    Public Function RunProgram(ByVal dir As String, ByVal args As String) As Process
        For Each f In Directory.GetFiles(BinDir).Where(Function(n) n.EndsWith(".dll") OrElse Path.GetFileName(n).StartsWith("FLAMng.exe"))
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)), True)
        Next
        Return Process.Start(New ProcessStartInfo(Path.Combine(dir, "FLAMng.exe"), args) With {.UseShellExecute = False})
    End Function

    ''' <summary>Waits up to a minute for a condition, such as a file the program writes.</summary>
    Public Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim until = DateTime.Now.AddSeconds(60)
        Do Until condition() OrElse DateTime.Now > until
            Threading.Thread.Sleep(100)
        Loop
        Assert.True(condition())
    End Sub

    ''' <summary>Raises an event of a control through its protected On... method.</summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public,
                                   Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    ''' <summary>The message of the last modal window answered, or its title.</summary>
    Public Shown As String

    ''' <summary>Runs answer on the next modal window once it is shown, as the user's answer.</summary>
    Public Sub Answer(ByVal answer As Action(Of Form))
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim modal = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                               If modal Is Nothing Then Return
                               t.Stop()
                               Dim message = modal.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                               Shown = If(message Is Nothing, modal.Text, message.GetValue(modal))
                               answer(modal)
                           End Sub
        t.Start()
    End Sub

End Module
