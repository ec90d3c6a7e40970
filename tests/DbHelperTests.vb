' The tests share one database and one display, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test leaves the Cafe or Reservation table as it found it by deleting its own rows and
''' saving again at the end.
''' </summary>
Public Class DbHelperTests
    <Fact>
    Public Sub SavesAddedChangedAndDeletedRows()
        Dim db As New DbHelper("Cafe")
        Dim table = db.Load()
        table.Rows.Add("T-A", "Tea", "Small", 2.5D)
        table.Rows.Add("T-B", "Cake", "Slice", 4D)
        db.Save(table)

        table = db.Load()
        table.Rows.Find("T-A")("Cafe_Price") = 3D
        table.Rows.Find("T-B").Delete()
        ' One Save writes both the changed price of T-A and the removal of T-B.
        db.Save(table)

        ' A fresh helper is used so that the checks read what the database holds.
        table = New DbHelper("Cafe").Load()
        Assert.Equal(3D, CDec(table.Rows.Find("T-A")("Cafe_Price")))
        Assert.Null(table.Rows.Find("T-B"))
        table.Rows.Find("T-A").Delete()
        db.Save(table)
    End Sub

    <Fact>
    Public Sub NewRowsTakeTheNumbersOfTheDatabase()
        Dim db As New DbHelper("Reservation")
        Dim table = db.Load()
        table.Rows.Add(Nothing, 1)
        db.Save(table)
        ' The row just saved is the last one in the table.
        table.Rows(table.Rows.Count - 1).Delete()
        db.Save(table)
        table = db.Load()
        Dim rows = {table.Rows.Add(Nothing, 7), table.Rows.Add(Nothing, 8)}
        db.Save(table)
        Dim saved = New DbHelper("Reservation").Load()
        For Each row In rows
            ' The lookup uses the id held in the local row, so it only succeeds if Save wrote the
            ' database's number back into that row.
            Assert.Equal(row("Reser_Qty"), saved.Rows.Find(row("Reser_ID"))("Reser_Qty"))
            row.Delete()
        Next
        db.Save(table)
    End Sub

    <Fact>
    Public Sub RefusedSaveReachesTheCaller()
        Dim db As New DbHelper("Cafe")
        Dim table = db.Load()
        table.Rows.Add("T-C", "Tea", "Small", 1D)
        db.Save(table)
        Dim other = db.Load()
        ' Without the key, the table itself lets a second T-C row in, so the insert reaches the
        ' database and is refused there.
        other.PrimaryKey = Nothing
        other.Rows.Add("T-C", "Coffee", "Large", 2D)
        Assert.ThrowsAny(Of MySqlConnector.MySqlException)(Sub() db.Save(other))
        table.Rows.Find("T-C").Delete()
        db.Save(table)
    End Sub
End Class
