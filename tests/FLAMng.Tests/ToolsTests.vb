''' <summary>
''' Opens the Options, generator and shortcut windows from the main window's menu and checks what
''' each writes: settings, new rows in the selected group, or a shortcut file. After each click the
''' test reaches the form through its My.MyProject.Forms default instance and works its controls
''' directly.
''' </summary>
Public Class ToolsTests

    <Fact>
    Public Sub SettingsWindowSavesGlobalOptionsAndDeleteWarning()
        Dim main = OpenMainOn({"Pilot", "AAA-111", "11", ""})
        main.SettingsToolStripMenuItem.PerformClick()
        Dim opts = FLAM_ng.My.MyProject.Forms.Options
        opts.GlobalOptsBox.Text = "-nointro"
        opts.WarnOnDeleteBox.Checked = False
        opts.SaveBtn.PerformClick()
        ' Reload rereads the saved settings, so the checks see what was persisted rather than
        ' values held in memory.
        Settings.Reload()
        Assert.Equal("-nointro", Settings.GlobalOpts)
        Assert.False(Settings.WarnOnDelete)
        ' Reopening the window must load the saved values into its controls.
        main.SettingsToolStripMenuItem.PerformClick()
        opts = FLAM_ng.My.MyProject.Forms.Options
        Assert.Equal("-nointro", opts.GlobalOptsBox.Text)
        Assert.False(opts.WarnOnDeleteBox.Checked)
        opts.Close()
    End Sub

    <Fact>
    Public Sub GeneratorAddsNewAccountsToSelectedGroup()
        Dim main = OpenMainOn({"Pilot", "AAA-111", "11", ""})
        main.GenerateNewAccountToolStripMenuItem.PerformClick()
        Dim gen = FLAM_ng.My.MyProject.Forms.AcctGenerator
        gen.NameBox.Text = "Newbie"
        gen.GenerateBtn.PerformClick()
        gen.GenerateBtn.PerformClick()
        gen.Close()
        ' Default is the only and selected group, so both generated accounts land there.
        Dim made = ReadGroup("Default.accdb").Where(Function(r) r(0) = "Newbie").ToArray()
        Assert.Equal(2, made.Length)
        ' Two clicks must give two different keys, uppercase letters and digits only, with a
        ' numeric third field and a fixed comment.
        Assert.NotEqual(made(0)(1), made(1)(1))
        Assert.Matches("^[A-Z0-9]+$", made(1)(1))
        Assert.Matches("^[0-9]+$", made(1)(2))
        Assert.Equal("Created by FLDSW ID Generator", made(1)(3))
    End Sub

    <Fact>
    Public Sub ShortcutHoldsSelectedAccountAndArguments()
        Dim main = OpenMainOn({"Pilot", "AAA-111", "11", ""}, {"Alt", "BBB-222", "22", ""})
        ' As closing the window and starting again do: FLPath stays "NotSet".
        Settings.Save()
        Settings.Reload()
        Dim grid = main.TabControl1.GetGrid
        grid.ClearSelection()
        ' With no row selected the menu opens no shortcut form.
        main.CreateShortcutWithSelectedAccountToolStripMenuItem.PerformClick()
        Assert.Empty(Application.OpenForms.OfType(Of ShcForm))
        grid.Rows(1).Selected = True
        main.CreateShortcutWithSelectedAccountToolStripMenuItem.PerformClick()
        Dim shc = FLAM_ng.My.MyProject.Forms.ShcForm
        Assert.Equal({"Alt", "BBB-222"}, {shc.TextBox1.Text, shc.TextBox2.Text})
        ' With FLPath still "NotSet", the first checkbox stays disabled.
        Assert.False(shc.CheckBox1.Enabled)
        shc.CheckBox2.Checked = True
        shc.CheckBox3.Checked = True
        shc.MaskedTextBox1.Text = "1280"
        shc.MaskedTextBox2.Text = "1024"
        shc.TextBox4.Text = "/games/fl"
        ' The save dialog is accepted, and its file name is then read back through shc.sfd.
        Answer(Sub(f) f.AcceptButton.PerformClick())
        shc.Button2.PerformClick()
        Dim lines = File.ReadAllLines(shc.sfd.FileName)
        Assert.Equal(Application.ExecutablePath, lines(0))
        ' The first line is the program path; the second passes the account key with --flamacc,
        ' the size as -dWIDTHxHEIGHT and the game path in quotes.
        Assert.Equal("-flamacc=BBB-222 -d1280x1024 -w  -flapath=""/games/fl""", lines(1))
    End Sub

End Class
