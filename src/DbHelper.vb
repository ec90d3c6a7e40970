Imports MySqlConnector

''' <summary>
''' Loads one table of database norrelix_resort into a DataTable and saves that table's changes
''' (inserts, updates, deletes) back. The connection string is SettingsStore's.
''' </summary>
Public Class DbHelper
    Private ReadOnly adapter As MySqlDataAdapter

    Public Sub New(ByVal tableName As String)
        adapter = New MySqlDataAdapter("SELECT * FROM `" & tableName & "`", SettingsStore.Default.norrelix_resortConnectionString)
        adapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
        ' One statement a row, so that each insert reports the number the database gave it.
        adapter.UpdateBatchSize = 1
        ' The builder gives the adapter its insert, update and delete commands.
        Dim builder As New MySqlCommandBuilder(adapter)
        AddHandler adapter.RowUpdated, AddressOf OnRowUpdated
    End Sub

    Public Function Load() As DataTable
        Dim table As New DataTable()
        adapter.Fill(table)
        Return table
    End Function

    ''' <summary>
    ''' Writes the table's pending changes. An error of the database reaches the caller.
    ''' </summary>
    Public Sub Save(ByVal table As DataTable)
        adapter.Update(table)
    End Sub

    ''' <summary>
    ''' A new row takes the key that the database numbered for it.
    ''' </summary>
    Private Sub OnRowUpdated(ByVal sender As Object, ByVal e As MySqlRowUpdatedEventArgs)
        If e.StatementType <> StatementType.Insert Then
            Return
        End If
        For Each column As DataColumn In e.Row.Table.Columns
            If column.AutoIncrement Then
                e.Row(column) = e.Command.LastInsertedId
            End If
        Next
    End Sub
End Class
