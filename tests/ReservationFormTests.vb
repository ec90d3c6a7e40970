''' <summary>
''' Each test gets a fresh instance. The constructor saves two reservations with quantities 3 and 5,
''' keeps their ids in added, and opens a ReservationForm. Tests click its buttons and check the
''' outcome with a new Load. Dispose closes the form and deletes every id in added, including ids a
''' test appends.
''' </summary>
Public Class ReservationFormTests
    Implements IDisposable

    Private ReadOnly db As New DbHelper("Reservation")
    Private ReadOnly added As New List(Of Integer)
    Private ReadOnly form As New ReservationForm()

    Public Sub New()
        Dim table = db.Load()
        For Each qty In {3, 5}
            table.Rows.Add(Nothing, qty)
        Next
        db.Save(table)
        ' After Save, the last two rows are the two just added, so their ids are read from there.
        added.AddRange(From row In table.Rows.Cast(Of DataRow)() Skip table.Rows.Count - 2 Select CInt(row("Reser_ID")))
        form.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Dim table = db.Load()
        For Each id In added
            ' The null check covers a row that a test has already deleted.
            table.Rows.Find(id)?.Delete()
        Next
        db.Save(table)
    End Sub

    ''' <summary>
    ''' The added rows come last, in the order 3 then 5, so Last followed by Prev shows quantity 3.
    ''' </summary>
    Private Sub ShowFirstAdded()
        form.BindingNavigatorMoveLastItem.PerformClick()
        form.btnPrev.PerformClick()
    End Sub

    <Fact>
    Public Sub BrowseMovesThroughTheReservations()
        Dim rows = db.Load().Rows
        Assert.Equal("of " & rows.Count, form.BindingNavigatorCountItem.Text)
        Assert.Equal(rows(0)("Reser_Qty").ToString(), form.Reser_QtyTextBox.Text)
        form.BindingNavigatorMoveNextItem.PerformClick()
        Assert.Equal(rows(1)("Reser_Qty").ToString(), form.Reser_QtyTextBox.Text)
        form.BindingNavigatorMoveLastItem.PerformClick()
        Assert.Equal("5", form.Reser_QtyTextBox.Text)
        form.btnPrev.PerformClick()
        Assert.Equal("3", form.Reser_QtyTextBox.Text)
    End Sub

    <Fact>
    Public Sub AddSavesANewReservationWithItsOwnId()
        Dim count = db.Load().Rows.Count
        form.BindingNavigatorAddNewItem.PerformClick()
        Assert.Equal("", form.Reser_QtyTextBox.Text)
        form.Reser_QtyTextBox.Text = "12"
        form.ReservationBindingNavigatorSaveItem.PerformClick()
        Dim table = db.Load()
        ' Single fails if any other row also has quantity 12.
        Dim saved = table.Select("Reser_Qty = 12").Single()
        added.Add(CInt(saved("Reser_ID")))
        Assert.Equal(count + 1, table.Rows.Count)
        ' The new row must get its own id, distinct from both rows the constructor added.
        Assert.DoesNotContain(CInt(saved("Reser_ID")), added.Take(2))
    End Sub

    <Fact>
    Public Sub EditUpdatesTheQuantity()
        ShowFirstAdded()
        form.Reser_QtyTextBox.Text = "30"
        form.btnSave.PerformClick()
        Assert.Equal(30, CInt(db.Load().Rows.Find(added(0))("Reser_Qty")))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheReservation()
        ShowFirstAdded()
        ' btnDel is checked against the database at once. The navigator delete below reaches the
        ' database only after btnSave.
        form.btnDel.PerformClick()
        Assert.Null(db.Load().Rows.Find(added(0)))
        form.BindingNavigatorMoveLastItem.PerformClick()
        form.BindingNavigatorDeleteItem.PerformClick()
        form.btnSave.PerformClick()
        Assert.Null(db.Load().Rows.Find(added(1)))
    End Sub

    <Fact>
    Public Sub QuantityThatIsNotAWholeNumberIsNotSaved()
        ShowFirstAdded()
        form.Reser_QtyTextBox.Text = "2.5"
        ' A quantity of 2.5 must bring up a message, and the stored 3 must stay unchanged.
        Assert.True(ClickThroughMessage(AddressOf form.btnSave.PerformClick))
        Assert.Equal(3, CInt(db.Load().Rows.Find(added(0))("Reser_Qty")))
        form.Reser_QtyTextBox.Text = "4"
        form.btnSave.PerformClick()
        Assert.Equal(4, CInt(db.Load().Rows.Find(added(0))("Reser_Qty")))
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        Assert.True(ClickOnOwnThread(Function()
                                         Dim cafe As New CafeForm()
                                         cafe.Show()
                                         cafe.TableModeToolStripMenuItem.PerformClick()
                                         ' Last picks the form that the menu opened, not the
                                         ' test's own form.
                                         Dim reservations = Application.OpenForms.OfType(Of ReservationForm)().Last()
                                         reservations.ExitToolStripMenuItem.PerformClick()
                                         ' The result is the cafe form only when the reservation
                                         ' form is gone, so the test passes only if both forms
                                         ' closed.
                                         Return If(reservations.IsDisposed, cafe, reservations)
                                     End Function))
    End Sub
End Class
