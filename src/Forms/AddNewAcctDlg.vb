' A modal dialog that shows an account's ID and signature and asks for its name. Callers use
' ShowDialog(id, sig), which fills the label, empties the box and shows the form, and then read
' Result, which is the box text whichever button closed it.
Namespace Forms
''' <summary>
''' Shows an account's ID and signature and asks for its name.
''' </summary>
Public Class AddNewAcctDlg
    Inherits Form

    Friend ReadOnly AcctLbl As New Label With {.Location = New Point(12, 9), .Size = New Size(360, 45)}
    Friend ReadOnly NameBox As New TextBox With {.Location = New Point(12, 60), .Size = New Size(360, 20)}

    Public Sub New()
        Text = "Add current account"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(384, 125)
        Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(216, 90)}
        Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(297, 90)}
        AcceptButton = ok
        CancelButton = cancel
        Controls.AddRange(New Control() {AcctLbl, NameBox, ok, cancel})
    End Sub

    Public Overloads Function ShowDialog(ByVal id As String, ByVal sig As String) As DialogResult
        AcctLbl.Text = "ID: " & id & vbCrLf & "Signature: " & sig & vbCrLf & "Account name:"
        ' Emptying the box stops a name typed during an earlier call from showing again, because
        ' the same dialog instance can be shown more than once.
        NameBox.Text = ""
        Return ShowDialog()
    End Function

    ''' <summary>
    ''' The name given in the last ShowDialog.
    ''' </summary>
    Public ReadOnly Property Result As String
        Get
            Return NameBox.Text
        End Get
    End Property

End Class
End Namespace
