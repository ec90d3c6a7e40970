''' <summary>
''' Drives the cafe screen against the Cafe table by clicking its buttons and menu items, then
''' checks both the text boxes and what DbHelper reads back. Each test gets a fresh instance. Its
''' constructor adds rows T-1 to T-3 and shows the form. Its Dispose closes the form and deletes
''' every row whose Cafe_ID starts with "T-", including rows a test added. Expected order comes from
''' Ids, so the tests rely on the form listing rows in the order the table loads them.
''' </summary>
Public Class CafeFormTests
    Implements IDisposable

    Private ReadOnly db As New DbHelper("Cafe")
    Private ReadOnly form As New CafeForm()

    Public Sub New()
        Dim table = db.Load()
        ' Values are matched to columns by position, so their order must follow the table's
        ' columns.
        table.Rows.Add("T-1", "Latte", "Breakfast", 3.5D)
        table.Rows.Add("T-2", "Croissant", "Breakfast", 2.25D)
        table.Rows.Add("T-3", "Club Sandwich", "Lunch", 8D)
        db.Save(table)
        form.Show()
        ' Lets the shown form handle its pending messages before a test starts clicking.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Dim table = db.Load()
        ' The LIKE pattern also catches rows a test added, such as T-9, so no test leaves rows
        ' behind.
        For Each row As DataRow In table.Select("Cafe_ID LIKE 'T-%'")
            row.Delete()
        Next
        db.Save(table)
    End Sub

    Private Function Ids() As List(Of String)
        ' Rows come in the order the table loads them, and the tests take that as the form's
        ' browsing order.
        Return db.Load().Rows.Cast(Of DataRow)().Select(Function(row) row("Cafe_ID").ToString()).ToList()
    End Function

    Private Sub ShowItem(ByVal id As String)
        ' From the first item, Next is clicked once for each row before id; the assert fails if
        ' the form's order differs.
        form.BindingNavigatorMoveFirstItem.PerformClick()
        For Each other In Ids().TakeWhile(Function(shown) shown <> id)
            form.btnNext.PerformClick()
        Next
        Assert.Equal(id, form.Cafe_IDTextBox.Text)
    End Sub

    <Fact>
    Public Sub BrowseMovesThroughTheItems()
        Dim expected = Ids()
        Assert.Equal("of " & expected.Count, form.BindingNavigatorCountItem.Text)
        Dim seen As New List(Of String) From {form.Cafe_IDTextBox.Text}
        For i = 2 To expected.Count
            form.btnNext.PerformClick()
            seen.Add(form.Cafe_IDTextBox.Text)
        Next
        Assert.Equal(expected, seen)
        form.btnPrev.PerformClick()
        ' From the last item, Prev shows the second-to-last.
        Assert.Equal(expected(expected.Count - 2), form.Cafe_IDTextBox.Text)
        form.BindingNavigatorMoveFirstItem.PerformClick()
        form.btnNext.PerformClick()
        form.BindingNavigatorMovePreviousItem.PerformClick()
        Assert.Equal(expected(0), form.Cafe_IDTextBox.Text)
        ' Rows.Find needs a primary key, which DbHelper's AddWithKey loads with the schema.
        Assert.Equal(db.Load().Rows.Find(expected(0))("Cafe_Name").ToString(), form.Cafe_NameTextBox.Text)
    End Sub

    <Fact>
    Public Sub AddSavesANewItem()
        Dim count = Ids().Count
        form.btnAdd.PerformClick()
        Assert.Equal("", form.Cafe_IDTextBox.Text)
        Assert.Equal("", form.Cafe_PriceTextBox.Text)
        form.Cafe_IDTextBox.Text = "T-9"
        form.Cafe_NameTextBox.Text = "Mocha"
        form.Cafe_PackageTextBox.Text = "Dinner"
        form.Cafe_PriceTextBox.Text = "4.75"
        form.btnSave.PerformClick()
        Dim saved = db.Load().Rows.Find("T-9")
        Assert.Equal("Mocha", saved("Cafe_Name"))
        Assert.Equal(4.75D, CDec(saved("Cafe_Price")))
        ' The navigator's count grows by one, and the new row stays shown.
        Assert.Equal("of " & (count + 1), form.BindingNavigatorCountItem.Text)
        Assert.Equal("T-9", form.Cafe_IDTextBox.Text)
    End Sub

    <Fact>
    Public Sub EditUpdatesTheShownItem()
        ShowItem("T-3")
        Dim id = form.Cafe_IDTextBox.Text
        form.Cafe_NameTextBox.Text = "Flat White"
        form.Cafe_PriceTextBox.Text = "3.95"
        form.CafeBindingNavigatorSaveItem.PerformClick()
        Dim saved = db.Load().Rows.Find(id)
        Assert.Equal("Flat White", saved("Cafe_Name"))
        Assert.Equal(3.95D, CDec(saved("Cafe_Price")))
    End Sub

    <Fact>
    Public Sub RefusedSavesShowTheirMessageAndWriteNothing()
        Dim count = Ids().Count
        form.btnAdd.PerformClick()
        form.Cafe_IDTextBox.Text = "T-1"
        form.Cafe_PriceTextBox.Text = "1"
        ' A duplicate ID is refused with a message, and the row count does not change.
        Assert.True(ClickThroughMessage(AddressOf form.btnSave.PerformClick))
        Assert.Equal(count, Ids().Count)
        ShowItem("T-2")
        form.Cafe_PriceTextBox.Text = "cheap"
        ' A price that is not a number is refused too, and T-2 keeps its 2.25.
        Assert.True(ClickThroughMessage(AddressOf form.btnSave.PerformClick))
        Assert.Equal(2.25D, CDec(db.Load().Rows.Find("T-2")("Cafe_Price")))
        form.Cafe_PriceTextBox.Text = "9.5"
        form.btnSave.PerformClick()
        Assert.Equal(9.5D, CDec(db.Load().Rows.Find("T-2")("Cafe_Price")))
    End Sub

    <Fact>
    Public Sub MenusSwitchScreensAndEndTheProgram()
        form.TableModeToolStripMenuItem.PerformClick()
        ' Single fails unless exactly one ReservationForm is open.
        Dim reservations = Application.OpenForms.OfType(Of ReservationForm)().Single()
        Assert.True(reservations.Visible)
        reservations.StandardModeToolStripMenuItem.PerformClick()
        ' Going back disposes the reservation screen and leaves this one visible; LogOut then
        ' disposes this form.
        Assert.True(reservations.IsDisposed)
        Assert.True(form.Visible)
        form.LogOutToolStripMenuItem.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        ' Uses its own CafeForm rather than the shared one.
        Assert.True(ClickOnOwnThread(Function()
                                         Dim cafe As New CafeForm()
                                         cafe.Show()
                                         cafe.ExitToolStripMenuItem.PerformClick()
                                         Return cafe
                                     End Function))
    End Sub
End Class
