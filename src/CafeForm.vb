Partial Public Class CafeForm
    Dim currentRecord As Object
    Dim currentId As String
    Dim dbCafe As DbHelper
    ''' <summary>
    ''' ListingControls is a class, so this is Nothing until an instance is assigned.
    ''' </summary>
    Dim listing As Resources.ListingControls

    Private Sub CafeForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        dbCafe = New DbHelper("Cafe")
        AddHandler listing.ListSource.CurrentChanged, AddressOf ShowCurrent
        listing.ListSource.DataSource = dbCafe.Load()
        ShowCurrent(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The text boxes show the current item; currentRecord and currentId follow it.
    ''' </summary>
    Private Sub ShowCurrent(ByVal sender As Object, ByVal e As EventArgs)
        currentRecord = listing.ListSource.Current
        Dim row = TryCast(currentRecord, DataRowView)
        If row Is Nothing Then
            currentId = Nothing
            Cafe_IDTextBox.Text = ""
            Cafe_NameTextBox.Text = ""
            Cafe_PackageTextBox.Text = ""
            Cafe_PriceTextBox.Text = ""
            Return
        End If
        currentId = row("Cafe_ID").ToString()
        Cafe_IDTextBox.Text = currentId
        Cafe_NameTextBox.Text = row("Cafe_Name").ToString()
        Cafe_PackageTextBox.Text = row("Cafe_Package").ToString()
        Cafe_PriceTextBox.Text = row("Cafe_Price").ToString()
    End Sub

    ''' <summary>
    ''' Writes the text boxes into the current item and saves the table. A refused save shows its
    ''' message and leaves the table as the database has it.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click, CafeBindingNavigatorSaveItem.Click
        Dim table = CType(listing.ListSource.DataSource, DataTable)
        Dim row = TryCast(currentRecord, DataRowView)
        Try
            If row IsNot Nothing Then
                row("Cafe_ID") = Cafe_IDTextBox.Text
                row("Cafe_Name") = Cafe_NameTextBox.Text
                row("Cafe_Package") = Cafe_PackageTextBox.Text
                row("Cafe_Price") = Cafe_PriceTextBox.Text
            End If
            listing.ListSource.EndEdit()
            dbCafe.Save(table)
            currentId = Cafe_IDTextBox.Text
        Catch ex As Exception
            listing.ListSource.CancelEdit()
            table.RejectChanges()
            MessageBox.Show(ex.Message, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' The new item stands last; moving there makes it current where AddNew does not (Mono).
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        listing.ListSource.AddNew()
        listing.ListSource.MoveLast()
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        listing.ListSource.MoveNext()
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrev.Click
        listing.ListSource.MovePrevious()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' The program has no login screen: closing its main form ends the session.
    ''' </summary>
    Private Sub LogOutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LogOutToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub TableModeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TableModeToolStripMenuItem.Click
        My.Forms.ReservationForm.Show()
    End Sub
End Class
