Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AcctManager
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AcctManager))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.CommentBox = New System.Windows.Forms.RichTextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LaunchFreelancerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FLAMDBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportSelectedAccountsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportAllAccountsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeneratorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateNewAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateShortcutWithSelectedAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScanCurrentAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportAllDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ExportSelectedDialog = New System.Windows.Forms.SaveFileDialog()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.CurrIDLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TSIdSigL = New System.Windows.Forms.ToolStripStatusLabel()
        Me.foldbr = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.AutoScroll = True
        Me.SplitContainer1.Panel1MinSize = 75
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.CommentBox)
        Me.SplitContainer1.Panel2MinSize = 75
        Me.SplitContainer1.Size = New System.Drawing.Size(815, 468)
        Me.SplitContainer1.SplitterDistance = 526
        Me.SplitContainer1.TabIndex = 1
        '
        'CommentBox
        '
        Me.CommentBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CommentBox.Location = New System.Drawing.Point(0, 0)
        Me.CommentBox.Name = "CommentBox"
        Me.CommentBox.Size = New System.Drawing.Size(285, 468)
        Me.CommentBox.TabIndex = 0
        Me.CommentBox.Text = ""
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "adf"
        Me.OpenFileDialog1.Filter = "Account DB's|*.accdb;*.adf|AccDB Database|*.accdb|FAM ADF File|*.adf|All files|*." & _
            "*"
        Me.OpenFileDialog1.Title = "Choose ID DB to import"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ImportToolStripMenuItem, Me.GroupToolStripMenuItem, Me.GeneratorToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(815, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LaunchFreelancerToolStripMenuItem, Me.SelectToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(30, 20)
        Me.FileToolStripMenuItem.Text = "FL"
        '
        'LaunchFreelancerToolStripMenuItem
        '
        Me.LaunchFreelancerToolStripMenuItem.Enabled = False
        Me.LaunchFreelancerToolStripMenuItem.Name = "LaunchFreelancerToolStripMenuItem"
        Me.LaunchFreelancerToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.LaunchFreelancerToolStripMenuItem.Text = "Launch Freelancer"
        '
        'SelectToolStripMenuItem
        '
        Me.SelectToolStripMenuItem.Name = "SelectToolStripMenuItem"
        Me.SelectToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.SelectToolStripMenuItem.Text = "Select FL path"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FLAMDBToolStripMenuItem, Me.ExportSelectedAccountsToolStripMenuItem, Me.ExportAllAccountsToolStripMenuItem})
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(90, 20)
        Me.ImportToolStripMenuItem.Text = "Import\Export"
        '
        'FLAMDBToolStripMenuItem
        '
        Me.FLAMDBToolStripMenuItem.Name = "FLAMDBToolStripMenuItem"
        Me.FLAMDBToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.FLAMDBToolStripMenuItem.Text = "Import IDs from file"
        '
        'ExportSelectedAccountsToolStripMenuItem
        '
        Me.ExportSelectedAccountsToolStripMenuItem.Name = "ExportSelectedAccountsToolStripMenuItem"
        Me.ExportSelectedAccountsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ExportSelectedAccountsToolStripMenuItem.Text = "Export selected accounts"
        '
        'ExportAllAccountsToolStripMenuItem
        '
        Me.ExportAllAccountsToolStripMenuItem.Name = "ExportAllAccountsToolStripMenuItem"
        Me.ExportAllAccountsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ExportAllAccountsToolStripMenuItem.Text = "Export whole group"
        '
        'GroupToolStripMenuItem
        '
        Me.GroupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.DeleteToolStripMenuItem1, Me.RenameToolStripMenuItem})
        Me.GroupToolStripMenuItem.Name = "GroupToolStripMenuItem"
        Me.GroupToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.GroupToolStripMenuItem.Text = "Group"
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.AddToolStripMenuItem.Text = "Add"
        '
        'DeleteToolStripMenuItem1
        '
        Me.DeleteToolStripMenuItem1.Name = "DeleteToolStripMenuItem1"
        Me.DeleteToolStripMenuItem1.Size = New System.Drawing.Size(115, 22)
        Me.DeleteToolStripMenuItem1.Text = "Delete"
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.RenameToolStripMenuItem.Text = "Rename"
        '
        'GeneratorToolStripMenuItem
        '
        Me.GeneratorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GenerateNewAccountToolStripMenuItem, Me.CreateShortcutWithSelectedAccountToolStripMenuItem, Me.ScanCurrentAccountToolStripMenuItem, Me.SettingsToolStripMenuItem})
        Me.GeneratorToolStripMenuItem.Name = "GeneratorToolStripMenuItem"
        Me.GeneratorToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.GeneratorToolStripMenuItem.Text = "Tools"
        '
        'GenerateNewAccountToolStripMenuItem
        '
        Me.GenerateNewAccountToolStripMenuItem.Name = "GenerateNewAccountToolStripMenuItem"
        Me.GenerateNewAccountToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.GenerateNewAccountToolStripMenuItem.Text = "Generate new account"
        '
        'CreateShortcutWithSelectedAccountToolStripMenuItem
        '
        Me.CreateShortcutWithSelectedAccountToolStripMenuItem.Name = "CreateShortcutWithSelectedAccountToolStripMenuItem"
        Me.CreateShortcutWithSelectedAccountToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.CreateShortcutWithSelectedAccountToolStripMenuItem.Text = "Create shortcut with selected account"
        '
        'ScanCurrentAccountToolStripMenuItem
        '
        Me.ScanCurrentAccountToolStripMenuItem.Name = "ScanCurrentAccountToolStripMenuItem"
        Me.ScanCurrentAccountToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.ScanCurrentAccountToolStripMenuItem.Text = "Scan current account"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(268, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'ExportAllDialog
        '
        Me.ExportAllDialog.DefaultExt = "accdb"
        Me.ExportAllDialog.Filter = "FAM2 AccDB|*.accdb|FLAM ADF|*.ADF|All files|*.*"
        Me.ExportAllDialog.Title = "Export IDs"
        '
        'ExportSelectedDialog
        '
        Me.ExportSelectedDialog.DefaultExt = "accdb"
        Me.ExportSelectedDialog.Filter = "FAM2 AccDB|*.accdb|FLAM ADF|*.ADF|All files|*.*"
        Me.ExportSelectedDialog.Title = "Export selected IDs"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CurrIDLbl, Me.TSIdSigL})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 470)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(815, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'CurrIDLbl
        '
        Me.CurrIDLbl.Name = "CurrIDLbl"
        Me.CurrIDLbl.Size = New System.Drawing.Size(117, 17)
        Me.CurrIDLbl.Text = "Current ID: Unknown"
        '
        'TSIdSigL
        '
        Me.TSIdSigL.Name = "TSIdSigL"
        Me.TSIdSigL.Size = New System.Drawing.Size(0, 17)
        '
        'foldbr
        '
        Me.foldbr.ShowNewFolderButton = False
        '
        'AcctManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(815, 492)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(405, 271)
        Me.Name = "AcctManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Freelancer Account Manager Gen 2"
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents CommentBox As System.Windows.Forms.RichTextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FLAMDBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeneratorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportAllDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ExportSelectedDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents CurrIDLbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenerateNewAccountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateShortcutWithSelectedAccountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScanCurrentAccountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LaunchFreelancerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents foldbr As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportSelectedAccountsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportAllAccountsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSIdSigL As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents TabControl1 As New GridPage.MyTabControl
End Class
End Namespace
