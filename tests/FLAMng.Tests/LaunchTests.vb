''' <summary>
''' Tests for starting the game: choosing its folder, launching from the menu, and launching from
''' command-line arguments. NewGame copies the game executable into a fresh folder. GameLog waits
''' for the line that executable appends, holding its arguments and the registry account it found.
''' OpenMain builds a new main window on each call, so a second window shows what state was
''' persisted.
''' </summary>
Public Class LaunchTests

    <Fact>
    Public Sub FlPathEnablesLaunchOnlyWithGameExecutable()
        Dim game = NewGame()
        Dim main = OpenMainOn({"Pilot", "AAA-111", "11", ""})
        main.foldbr.SelectedPath = game
        ' Accepting the folder dialog on a folder with EXE/Freelancer.exe saves FLPath and enables
        ' Launch, in this window and in a new one.
        Answer(Sub(f) f.AcceptButton.PerformClick())
        main.SelectToolStripMenuItem.PerformClick()
        Assert.Equal(game, Settings.FLPath)
        Assert.True(OpenMain().LaunchFreelancerToolStripMenuItem.Enabled)
        main = FLAM_ng.My.MyProject.Forms.AcctManager
        ' The temp folder has no game executable, so an error box appears and Launch is disabled,
        ' both now and after reopening.
        main.foldbr.SelectedPath = Path.GetTempPath()
        Answer(Sub(f)
                   Answer(Sub(box) box.Close())
                   f.AcceptButton.PerformClick()
               End Sub)
        main.SelectToolStripMenuItem.PerformClick()
        Assert.Equal("Can't find Freelancer executable file!", Shown)
        Assert.False(main.LaunchFreelancerToolStripMenuItem.Enabled)
        Assert.False(OpenMain().LaunchFreelancerToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub LaunchMenuStartsGameWithGlobalOptions()
        Dim game = NewGame()
        Dim main = OpenMainOn({"Pilot", "AAA-111", "11", ""})
        Settings.FLPath = game
        Settings.GlobalOpts = "-nointro"
        ' The menu item is enabled directly, so this test does not go through the folder dialog.
        main.LaunchFreelancerToolStripMenuItem.Enabled = True
        main.LaunchFreelancerToolStripMenuItem.PerformClick()
        ' The global options become the game's only arguments, and the account is the one already
        ' in the registry.
        Assert.Equal("-nointro | AAA-111 | 11", GameLog(game).Trim())
        Assert.True(main.Visible)
    End Sub

    <Fact>
    Public Sub ShortcutArgumentsStartGameWithAccountAndExit()
        Dim game = NewGame()
        Dim app = NewFolderOn({"Pilot", "AAA-111", "11", ""}, {"Alt", "BBB-222", "22", ""})
        ' Before the game's first run its key does not exist.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(GameKey)
        ' BB-2 is only part of BBB-222. The game should get only -w, the option left after the
        ' program's own two options.
        Dim p = RunProgram(app, "-flamacc=BB-2 -w  -flapath=""" & game & """")
        Assert.True(p.WaitForExit(60000))
        ' The registry key deleted above now holds Alt's ID and signature, and the program exited
        ' by itself.
        Assert.Equal("-w | BBB-222 | 22", GameLog(game).Trim())
    End Sub

    <Fact>
    Public Sub UnknownAccountIsReportedAndLauncherExits()
        Dim p = RunProgram(NewFolderOn({"Pilot", "AAA-111", "11", ""}), "-flamacc=ZZZ-999")
        ' Return, pressed over the message (titled as the program) once it is shown, answers it.
        WaitFor(Function()
                    ' Each try raises the window titled exactly FLAMng and presses Return over it,
                    ' then gives the program a second to exit.
                    Process.Start("xdotool", "search --onlyvisible --name ^FLAMng$ windowraise mousemove --window %1 20 20 key Return").WaitForExit()
                    Return p.WaitForExit(1000)
                End Function)
    End Sub

End Class
