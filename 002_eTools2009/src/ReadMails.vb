' Handles column-change events on the ReadMails data table, matching changes to the message date
' column by column name.
Partial Class ReadMails
    Partial Class ReadMailsDataTable

        Private Sub ReadMailsDataTable_ColumnChanging(ByVal sender As System.Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles Me.ColumnChanging
            If (e.Column.ColumnName = Me.MessageDateColumn.ColumnName) Then
            End If
        End Sub

    End Class
End Class
