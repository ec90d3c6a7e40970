<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CafeForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Cafe_IDLabel As System.Windows.Forms.Label
        Dim Cafe_NameLabel As System.Windows.Forms.Label
        Dim Cafe_PackageLabel As System.Windows.Forms.Label
        Dim Cafe_PriceLabel As System.Windows.Forms.Label
        Me.listing = New Resources.ListingControls()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.listing.ListSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.listing.ListNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorMoveFirstItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorMovePreviousItem = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CafeBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Cafe_IDLabel = New System.Windows.Forms.Label()
        Me.Cafe_IDTextBox = New System.Windows.Forms.TextBox()
        Cafe_NameLabel = New System.Windows.Forms.Label()
        Me.Cafe_NameTextBox = New System.Windows.Forms.TextBox()
        Cafe_PackageLabel = New System.Windows.Forms.Label()
        Me.Cafe_PackageTextBox = New System.Windows.Forms.TextBox()
        Cafe_PriceLabel = New System.Windows.Forms.Label()
        Me.Cafe_PriceTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.listing.ListSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.listing.ListNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.listing.ListNavigator.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.TableModeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(520, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem, Me.LogOutToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'LogOutToolStripMenuItem
        '
        Me.LogOutToolStripMenuItem.Name = "LogOutToolStripMenuItem"
        Me.LogOutToolStripMenuItem.Text = "Log Out"
        '
        'TableModeToolStripMenuItem
        '
        Me.TableModeToolStripMenuItem.Name = "TableModeToolStripMenuItem"
        Me.TableModeToolStripMenuItem.Text = "Table Mode"
        '
        'ListNavigator
        '
        Me.listing.ListNavigator.AddNewItem = Nothing
        Me.listing.ListNavigator.BindingSource = Me.listing.ListSource
        Me.listing.ListNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.listing.ListNavigator.DeleteItem = Nothing
        Me.listing.ListNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorMoveFirstItem, Me.BindingNavigatorMovePreviousItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator2, Me.CafeBindingNavigatorSaveItem})
        Me.listing.ListNavigator.Location = New System.Drawing.Point(0, 24)
        Me.listing.ListNavigator.MoveFirstItem = Me.BindingNavigatorMoveFirstItem
        Me.listing.ListNavigator.MoveLastItem = Nothing
        Me.listing.ListNavigator.MoveNextItem = Nothing
        Me.listing.ListNavigator.MovePreviousItem = Me.BindingNavigatorMovePreviousItem
        Me.listing.ListNavigator.Name = "CafeBindingNavigator"
        Me.listing.ListNavigator.PositionItem = Nothing
        Me.listing.ListNavigator.Size = New System.Drawing.Size(520, 25)
        Me.listing.ListNavigator.TabIndex = 1
        '
        'BindingNavigatorMoveFirstItem
        '
        Me.BindingNavigatorMoveFirstItem.Name = "BindingNavigatorMoveFirstItem"
        Me.BindingNavigatorMoveFirstItem.Text = "Move first"
        '
        'BindingNavigatorMovePreviousItem
        '
        Me.BindingNavigatorMovePreviousItem.Name = "BindingNavigatorMovePreviousItem"
        Me.BindingNavigatorMovePreviousItem.Text = "Move previous"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Text = "of {0}"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        '
        'CafeBindingNavigatorSaveItem
        '
        Me.CafeBindingNavigatorSaveItem.Name = "CafeBindingNavigatorSaveItem"
        Me.CafeBindingNavigatorSaveItem.Text = "Save Data"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox3)
        Me.Panel1.Location = New System.Drawing.Point(0, 49)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(130, 230)
        Me.Panel1.TabIndex = 2
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(106, 106)
        Me.PictureBox3.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Cafe_IDLabel)
        Me.Panel2.Controls.Add(Me.Cafe_IDTextBox)
        Me.Panel2.Controls.Add(Cafe_NameLabel)
        Me.Panel2.Controls.Add(Me.Cafe_NameTextBox)
        Me.Panel2.Controls.Add(Cafe_PackageLabel)
        Me.Panel2.Controls.Add(Me.Cafe_PackageTextBox)
        Me.Panel2.Controls.Add(Cafe_PriceLabel)
        Me.Panel2.Controls.Add(Me.Cafe_PriceTextBox)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Location = New System.Drawing.Point(130, 49)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(390, 230)
        Me.Panel2.TabIndex = 3
        '
        'Cafe_IDLabel
        '
        Cafe_IDLabel.Location = New System.Drawing.Point(12, 15)
        Cafe_IDLabel.Name = "Cafe_IDLabel"
        Cafe_IDLabel.Size = New System.Drawing.Size(90, 20)
        Cafe_IDLabel.Text = "Cafe ID:"
        '
        'Cafe_IDTextBox
        '
        Me.Cafe_IDTextBox.Location = New System.Drawing.Point(110, 12)
        Me.Cafe_IDTextBox.Name = "Cafe_IDTextBox"
        Me.Cafe_IDTextBox.Size = New System.Drawing.Size(260, 20)
        Me.Cafe_IDTextBox.TabIndex = 0
        '
        'Cafe_NameLabel
        '
        Cafe_NameLabel.Location = New System.Drawing.Point(12, 45)
        Cafe_NameLabel.Name = "Cafe_NameLabel"
        Cafe_NameLabel.Size = New System.Drawing.Size(90, 20)
        Cafe_NameLabel.Text = "Cafe Name:"
        '
        'Cafe_NameTextBox
        '
        Me.Cafe_NameTextBox.Location = New System.Drawing.Point(110, 42)
        Me.Cafe_NameTextBox.Name = "Cafe_NameTextBox"
        Me.Cafe_NameTextBox.Size = New System.Drawing.Size(260, 20)
        Me.Cafe_NameTextBox.TabIndex = 1
        '
        'Cafe_PackageLabel
        '
        Cafe_PackageLabel.Location = New System.Drawing.Point(12, 75)
        Cafe_PackageLabel.Name = "Cafe_PackageLabel"
        Cafe_PackageLabel.Size = New System.Drawing.Size(90, 20)
        Cafe_PackageLabel.Text = "Cafe Package:"
        '
        'Cafe_PackageTextBox
        '
        Me.Cafe_PackageTextBox.Location = New System.Drawing.Point(110, 72)
        Me.Cafe_PackageTextBox.Name = "Cafe_PackageTextBox"
        Me.Cafe_PackageTextBox.Size = New System.Drawing.Size(260, 20)
        Me.Cafe_PackageTextBox.TabIndex = 2
        '
        'Cafe_PriceLabel
        '
        Cafe_PriceLabel.Location = New System.Drawing.Point(12, 105)
        Cafe_PriceLabel.Name = "Cafe_PriceLabel"
        Cafe_PriceLabel.Size = New System.Drawing.Size(90, 20)
        Cafe_PriceLabel.Text = "Cafe Price:"
        '
        'Cafe_PriceTextBox
        '
        Me.Cafe_PriceTextBox.Location = New System.Drawing.Point(110, 102)
        Me.Cafe_PriceTextBox.Name = "Cafe_PriceTextBox"
        Me.Cafe_PriceTextBox.Size = New System.Drawing.Size(260, 20)
        Me.Cafe_PriceTextBox.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnAdd)
        Me.GroupBox2.Controls.Add(Me.btnSave)
        Me.GroupBox2.Controls.Add(Me.btnPrev)
        Me.GroupBox2.Controls.Add(Me.btnNext)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 140)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(358, 60)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(10, 22)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 25)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "Add"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(95, 22)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        '
        'btnPrev
        '
        Me.btnPrev.Location = New System.Drawing.Point(180, 22)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(75, 25)
        Me.btnPrev.TabIndex = 2
        Me.btnPrev.Text = "Previous"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(265, 22)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 25)
        Me.btnNext.TabIndex = 3
        Me.btnNext.Text = "Next"
        '
        'CafeForm
        '
        Me.ClientSize = New System.Drawing.Size(520, 280)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.listing.ListNavigator)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "CafeForm"
        Me.Text = "Cafe"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.listing.ListSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.listing.ListNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.listing.ListNavigator.ResumeLayout(False)
        Me.listing.ListNavigator.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents Norrelix_resortDataSet As Object
    Friend WithEvents CafeTableAdapter As Object
    Friend WithEvents TableAdapterManager As Object
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CafeBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents Cafe_PriceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Cafe_PackageTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Cafe_NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Cafe_IDTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
