''' <summary>
''' The typed data set of the account groups. A group file (Name.accdb) is what
''' AccountsDataTable.WriteXml writes.
''' </summary>
Public Class Data
    Inherits DataSet

    Public Class AccountsDataTable
        Inherits TypedTableBase(Of AccountsRow)

        Public Sub New()
            TableName = "Accounts"
            ' The table has four string columns. Their order is the order AddAccountsRow's
            ' ItemArray fills them: 0 name, 1 key, 2 signature, 3 comment.
            For Each col In {"AccountName", "AccountKey", "AccountSig", "Comment"}
                Columns.Add(col, GetType(String))
            Next
        End Sub

        Public Function AddAccountsRow(ByVal name As String, ByVal key As String, ByVal sig As String, ByVal comment As String) As AccountsRow
            ' NewRow goes through NewRowFromBuilder, so it returns an AccountsRow rather than a
            ' plain DataRow.
            Dim row As AccountsRow = NewRow()
            row.ItemArray = New Object() {name, key, sig, comment}
            ' The row stays detached until this call adds it to Rows. The instance returned is the
            ' same one that was added.
            AddAccountsRow(row)
            Return row
        End Function

        Public Sub AddAccountsRow(ByVal row As AccountsRow)
            Rows.Add(row)
        End Sub

        Protected Overrides Function GetRowType() As Type
            Return GetType(AccountsRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New AccountsRow(builder)
        End Function
    End Class

    Public Class AccountsRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class
End Class
