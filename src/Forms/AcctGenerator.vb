Namespace Forms
''' <summary>
''' Makes a new account and adds it to the selected group under the given name. The game's own ID
''' format and signature function are not known here: the ID is made of random upper-case letters
''' and digits, and the signature of random digits.
''' </summary>
Public Class AcctGenerator
    Inherits Form

    Private Shared ReadOnly Rand As New Random()
    Friend ReadOnly NameBox As New TextBox With {.Location = New Point(100, 12), .Size = New Size(272, 20)}
    Friend ReadOnly IdBox As New TextBox With {.Location = New Point(100, 38), .Size = New Size(272, 20), .ReadOnly = True}
    Friend ReadOnly SigBox As New TextBox With {.Location = New Point(100, 64), .Size = New Size(272, 20), .ReadOnly = True}
    Friend WithEvents GenerateBtn As New Button With {.Text = "Generate", .Location = New Point(297, 92)}

    Public Sub New()
        Text = "Generate new account"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(384, 127)
        AcceptButton = GenerateBtn
        Controls.AddRange(New Control() {New Label With {.Text = "Account name", .Location = New Point(12, 15), .AutoSize = True},
                                         New Label With {.Text = "ID", .Location = New Point(12, 41), .AutoSize = True},
                                         New Label With {.Text = "Signature", .Location = New Point(12, 67), .AutoSize = True},
                                         NameBox, IdBox, SigBox, GenerateBtn})
    End Sub

    Private Shared Function RandomText(ByVal chars As String, ByVal length As Integer) As String
        Return New String(Enumerable.Range(0, length).Select(Function(i) chars(Rand.Next(chars.Length))).ToArray())
    End Function

    Private Sub GenerateBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GenerateBtn.Click
        IdBox.Text = RandomText("ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789", 20)
        SigBox.Text = RandomText("0123456789", 10)
        AcctManager.TabControl1.GetTable.AddAcct(NameBox.Text, IdBox.Text, SigBox.Text)
    End Sub

End Class
End Namespace
