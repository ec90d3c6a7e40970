' Shows the Reservation table, loaded through DbHelper into ReservationBindingSource, and edits
' its quantity in one text box. ShowCurrent copies the current row into res_id and the box each
' time the position moves, and again after Load and after a save. Saving and deleting both go
' through SaveReservations, which commits the pending edit, passes the whole table to
' DbHelper.Save and, on any exception, rolls back every unsaved change in the table. Standard mode
' closes only this form, while Exit ends the whole application.
Partial Public Class ReservationForm
    Friend Shared LastIds() As Integer
    Dim res_id As Integer
    Dim dbRes As DbHelper

    Private Sub ReservationForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        dbRes = New DbHelper("Reservation")
        ReservationBindingSource.DataSource = dbRes.Load()
        ShowCurrent(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The quantity box shows the current reservation; res_id follows it.
    ''' </summary>
    Private Sub ShowCurrent(ByVal sender As Object, ByVal e As EventArgs) Handles ReservationBindingSource.CurrentChanged
        Dim row = TryCast(ReservationBindingSource.Current, DataRowView)
        If row Is Nothing Then
            res_id = 0
            Reser_QtyTextBox.Text = ""
            Return
        End If
        res_id = CInt(row("Reser_ID"))
        Reser_QtyTextBox.Text = row("Reser_Qty").ToString()
    End Sub

    ''' <summary>
    ''' A new reservation becomes the current one, also where AddNew leaves the position (Mono).
    ''' </summary>
    Private Sub ReservationBindingSource_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles ReservationBindingSource.ListChanged
        If e.ListChangedType = System.ComponentModel.ListChangedType.ItemAdded Then
            ReservationBindingSource.Position = e.NewIndex
        End If
    End Sub

    ''' <summary>
    ''' Writes a changed quantity into the current reservation and saves the table. A refused
    ''' save shows its message and leaves the table as the database has it.
    ''' </summary>
    Private Sub SaveReservations()
        Dim table = CType(ReservationBindingSource.DataSource, DataTable)
        Dim row = TryCast(ReservationBindingSource.Current, DataRowView)
        Try
            ' Comparing first keeps an untouched row's RowState unchanged, since assigning even
            ' the same value would mark it modified.
            If row IsNot Nothing AndAlso row("Reser_Qty").ToString() <> Reser_QtyTextBox.Text Then
                row("Reser_Qty") = Reser_QtyTextBox.Text
            End If
            ReservationBindingSource.EndEdit()
            dbRes.Save(table)
            ' Reloads res_id and the box from the row as it stands after the save.
            ShowCurrent(Me, EventArgs.Empty)
        Catch ex As Exception
            ReservationBindingSource.CancelEdit()
            ' RejectChanges undoes every pending change in the table, so a row removed by
            ' btnDel_Click comes back if its save is refused.
            table.RejectChanges()
            MessageBox.Show(ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click, ReservationBindingNavigatorSaveItem.Click
        SaveReservations()
    End Sub

    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDel.Click
        If ReservationBindingSource.Current IsNot Nothing Then
            ' For a row loaded from the database, removal only marks it deleted in the table;
            ' SaveReservations then sends the deletion, or restores the row on failure.
            ReservationBindingSource.RemoveCurrent()
            SaveReservations()
        End If
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrev.Click
        ReservationBindingSource.MovePrevious()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub StandardModeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StandardModeToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
