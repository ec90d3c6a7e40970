<Global.System.CodeDom.Compiler.GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
 Global.Microsoft.VisualBasic.HideModuleName()> _
Friend Module Resources
    Private resourceMan As System.Resources.ResourceManager
    Private resourceCulture As System.Globalization.CultureInfo

    Friend NotInheritable Class ReservationControls
        Friend TitleLabel As System.Windows.Forms.Label
        Friend Photo As System.Windows.Forms.PictureBox
        Friend DetailsGroup As System.Windows.Forms.GroupBox
        Friend ActionsGroup As System.Windows.Forms.GroupBox
        Friend SaveButton As System.Windows.Forms.Button
        Friend DeleteButton As System.Windows.Forms.Button
        Friend CloseButton As System.Windows.Forms.Button
        Friend DataSource As Object
        Friend Navigator As System.Windows.Forms.BindingNavigator
        Friend AddButton As System.Windows.Forms.ToolStripButton
        Friend MoveNextButton As System.Windows.Forms.ToolStripButton
        Friend MovePrevButton As System.Windows.Forms.ToolStripButton
        Friend SaveItem As System.Windows.Forms.ToolStripButton
        Friend RoomCombo As System.Windows.Forms.ComboBox
        Friend NotesBox As System.Windows.Forms.TextBox
        Friend FileMenu As System.Windows.Forms.ToolStripMenuItem
        Friend ExitMenu As System.Windows.Forms.ToolStripMenuItem
        Friend ViewMenu As System.Windows.Forms.ToolStripMenuItem
        Friend HelpMenu As System.Windows.Forms.ToolStripMenuItem
        Friend Index As Integer
    End Class

    Friend NotInheritable Class ListingControls
        Friend RefreshButton As System.Windows.Forms.Button
        Friend FilterGroup As System.Windows.Forms.GroupBox
        Friend ResultsGroup As System.Windows.Forms.GroupBox
        Friend ListSource As System.Windows.Forms.BindingSource
        Friend ListNavigator As System.Windows.Forms.BindingNavigator
        Friend FirstItem As System.Windows.Forms.ToolStripButton
        Friend PreviousItem As System.Windows.Forms.ToolStripButton
        Friend FirstSeparator As System.Windows.Forms.ToolStripSeparator
        Friend SearchBox As System.Windows.Forms.ToolStripTextBox
        Friend SecondSeparator As System.Windows.Forms.ToolStripSeparator
        Friend NextItem As System.Windows.Forms.ToolStripButton
        Friend LastItem As System.Windows.Forms.ToolStripButton
        Friend StatusLabel As System.Windows.Forms.Label
        Friend OpenMenu As System.Windows.Forms.ToolStripMenuItem
        Friend SaveMenu As System.Windows.Forms.ToolStripMenuItem
        Friend QuitMenu As System.Windows.Forms.ToolStripMenuItem
        Friend PageSetup As System.Windows.Forms.PageSetupDialog
    End Class

    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Auto)> _
    Friend Structure ReceiptControls
        Friend OkButton As System.Windows.Forms.Button
        Friend InputGroup As System.Windows.Forms.GroupBox
        Friend NameBox As System.Windows.Forms.TextBox
        Friend NameLabel As System.Windows.Forms.Label
        Friend CodeBox As System.Windows.Forms.TextBox
        Friend CodeLabel As System.Windows.Forms.Label
        Friend NoteLabel As System.Windows.Forms.Label
        Friend LogoBox As System.Windows.Forms.PictureBox
        Friend MainMenu As System.Windows.Forms.MenuStrip
        Friend EditMenu As System.Windows.Forms.ToolStripMenuItem
        Friend ToolsMenu As System.Windows.Forms.ToolStripMenuItem
        Friend Setup As System.Windows.Forms.PageSetupDialog
        Friend Banner As System.Windows.Forms.PictureBox
        Friend Source As Object
        Friend Cache As Object
        Friend Title As String
    End Structure

    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Auto)> _
    Friend Structure LoginControls
        Friend SubmitButton As System.Windows.Forms.Button
        Friend CredentialsGroup As System.Windows.Forms.GroupBox
        Friend UserBox As System.Windows.Forms.TextBox
        Friend UserLabel As System.Windows.Forms.Label
        Friend PasswordBox As System.Windows.Forms.TextBox
        Friend PasswordLabel As System.Windows.Forms.Label
        Friend ErrorLabel As System.Windows.Forms.Label
        Friend HintLabel As System.Windows.Forms.Label
        Friend Content As System.Windows.Forms.Panel
        Friend Emblem As System.Windows.Forms.PictureBox
        Friend HelpItem As System.Windows.Forms.ToolStripMenuItem
        Friend AboutItem As System.Windows.Forms.ToolStripMenuItem
        Friend CancelButton As System.Windows.Forms.Button
        Friend State As Object
        Friend Holder As Object
        Friend Attempts As Integer
    End Structure
End Module
