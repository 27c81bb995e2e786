' A fixed dialog that edits two My.Settings values: the GlobalOpts text and the WarnOnDelete flag.
' When the form first loads, it copies the stored values into the boxes. Save writes the values
' back, persists them and closes the form. Closing the form any other way leaves the stored
' settings unchanged.
Namespace Forms
''' <summary>
''' Edits the settings that nothing else sets: GlobalOpts, the options added to every start of
''' the game, and WarnOnDelete, the question before rows are deleted.
''' </summary>
Public Class Options
    Inherits Form

    Friend ReadOnly GlobalOptsBox As New TextBox With {.Location = New Point(12, 28), .Size = New Size(360, 20)}
    Friend ReadOnly WarnOnDeleteBox As New CheckBox With {.Text = "Ask before deleting accounts", .Location = New Point(12, 56), .AutoSize = True}
    Friend WithEvents SaveBtn As New Button With {.Text = "Save", .Location = New Point(297, 85)}

    Public Sub New()
        Text = "Settings"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(384, 120)
        AcceptButton = SaveBtn
        Controls.AddRange(New Control() {New Label With {.Text = "Global FL command line options", .Location = New Point(12, 9), .AutoSize = True},
                                         GlobalOptsBox, WarnOnDeleteBox, SaveBtn})
    End Sub

    Private Sub Options_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        GlobalOptsBox.Text = My.Settings.GlobalOpts
        WarnOnDeleteBox.Checked = My.Settings.WarnOnDelete
    End Sub

    Private Sub SaveBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveBtn.Click
        My.Settings.GlobalOpts = GlobalOptsBox.Text
        My.Settings.WarnOnDelete = WarnOnDeleteBox.Checked
        ' Calling My.Settings.Save raises SettingsSaving, where MySettings marks every setting as
        ' changed before it is written.
        My.Settings.Save()
        Close()
    End Sub

End Class
End Namespace
