' Builds a Windows shortcut that relaunches this executable with an account argument, optional
' extra launch switches and an optional path switch. NewShc shows the form and fills in the name
' and account, and Load reads the saved path setting. The check box handlers keep TextBox3 in step
' with the ticked options through ConstructChecks. Button2 writes the shortcut through the Windows
' Script Host shell object. The form's width shows or hides the path panel (339 against 255) and
' the switch panel (498).
Imports IWshRuntimeLibrary

Public Class ShcForm
    ' I need to create this shortcut creating form, though everything is
    ' a bit bodgy. Why? Because I don't feel like figuring out the shell
    ' creation that VS offers.

    ReadOnly _checks As New List(Of CheckBox)

    Private Sub ShcForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The size is set before CheckBox1 may be ticked below, because ticking it fires
        ' CheckBox1_CheckedChanged, which then widens the form to 339.
        Me.Size = New Size(255, 298)

        ' populate FL path value
        TextBox4.Text = My.Settings.FLPath
        ' "NotSet" marks that no path has been saved, so the path switch is forced on and locked,
        ' and the user has to give a path.
        If TextBox4.Text = "NotSet" Then
            TextBox4.Text = ""
            CheckBox1.Checked = True
            CheckBox1.Enabled = False
        End If
        FolderBrowserDialog1.SelectedPath = TextBox4.Text

        ' add all checkboxes of the form to the check list
        For Each ctl As Object In Me.Controls
            If ctl.GetType() Is GetType(CheckBox) Then
                _checks.Add(ctl)
            End If
        Next

    End Sub

    Public Sub NewShc(aname As String, acc As String)
        ' Load runs on the first Show, so the name and account written after it are not
        ' overwritten by anything in Load.
        Me.Show()

        TextBox1.Text = aname
        TextBox2.Text = acc
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Panel1.Enabled = CheckBox1.Checked

        If CheckBox1.Checked Then
            Me.Width = 339
        Else
            Me.Width = 255
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            TextBox4.Text = FolderBrowserDialog1.SelectedPath
        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The shortcut's file name defaults to the name that NewShc passed in.
        sfd.FileName = TextBox1.Text
        If sfd.ShowDialog() = DialogResult.OK Then
            Try

                Dim shell As New WshShell
                Dim scut As IWshShortcut = CType(shell.CreateShortcut(sfd.FileName), IWshShortcut)
                With scut
                    .TargetPath = Application.ExecutablePath
                    .WindowStyle = 1 'Normal window
                    .Description = "FLAM-ng: " & TextBox1.Text
                    .WorkingDirectory = Application.StartupPath
                    .IconLocation = Application.ExecutablePath & ", 0"
                    ' With account "main", TextBox3 "-w " and a ticked path C:\FL, this gives
                    ' -flamacc=main -w  -flapath="C:\FL", with the path quoted so that spaces
                    ' survive.
                    .Arguments = "-flamacc=" & TextBox2.Text & " " & TextBox3.Text
                    If CheckBox1.Checked Then
                        .Arguments += " -flapath=""" & TextBox4.Text & """"
                    End If
                    .Save()
                End With

            Catch ex As Exception
                MessageBox.Show("Could not create the shortcut!")
            End Try
            
        End If
        ' The form closes whether the dialog was confirmed, cancelled or the save failed.
        Me.Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The height stays 298 in every state, so only the width separates the three layouts.
        If Me.Size <> New Size(498, 298) Then
            ' toggle cl args form
            Me.Size = New Size(498, 298)
        Else
            If CheckBox1.Checked Then
                Me.Width = 339
            Else
                Me.Width = 255
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the switch text from scratch, so any text typed by hand is dropped on each change.
    ''' While any box is ticked, TextBox3 stays disabled. Switches follow the order of the form's
    ''' control collection, for example "-w -d1024x768 ".
    ''' </summary>
    Private Sub ConstructChecks()
        TextBox3.Text = ""
        For Each cb As CheckBox In _checks
            If cb.Checked Then
                If TextBox3.Enabled Then
                    TextBox3.Text = ""
                    TextBox3.Enabled = False
                End If

                ' get found checkboxes
                Select Case cb.Name

                    Case "CheckBox2"
                        TextBox3.Text += "-w "

                    Case "CheckBox3"
                        ' With 1024 and 768 in the masked boxes this adds "-d1024x768 ".
                        TextBox3.Text += "-d" & MaskedTextBox1.Text & "x" & MaskedTextBox2.Text & " "

                    Case "CheckBox4"
                        TextBox3.Text += "-logchat "

                    Case "CheckBox5"
                        TextBox3.Text += "-logappend "

                    Case "CheckBox6"
                        TextBox3.Text += "-logtime "

                    Case "CheckBox7"
                        TextBox3.Text += "-localtime "

                    Case "CheckBox8"
                        TextBox3.Text += "-newplayer "

                    Case "CheckBox9"
                        TextBox3.Text += "-dptplayer "

                    Case "CheckBox10"
                        TextBox3.Text += "-nohud "

                    Case "CheckBox11"
                        TextBox3.Text += "-noflighttext "

                End Select

            End If
        Next

        ' if no checkboxes are checked but the textbox is disabled, renable it
        If TextBox3.Text = "" Then
            TextBox3.Enabled = True
        End If

    End Sub

    Private Sub CheckBox2_CheckedChanged_1(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged, CheckBox4.CheckedChanged, CheckBox5.CheckedChanged, CheckBox6.CheckedChanged, CheckBox7.CheckedChanged, CheckBox8.CheckedChanged, CheckBox9.CheckedChanged, CheckBox10.CheckedChanged, CheckBox11.CheckedChanged
        ConstructChecks()
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        Label5.Visible = CheckBox3.Checked
        MaskedTextBox1.Visible = CheckBox3.Checked
        MaskedTextBox2.Visible = CheckBox3.Checked
        ' CheckBox3 has its own handler because it also shows or hides the dimension inputs.
        ConstructChecks()
    End Sub

    Private Sub MaskedTextBox1_TextChanged(sender As Object, e As EventArgs) Handles MaskedTextBox2.TextChanged, MaskedTextBox1.TextChanged
        ' The -d switch is rebuilt on each keystroke so that it holds the current dimensions.
        ConstructChecks()
    End Sub
End Class
