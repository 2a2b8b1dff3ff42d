<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ListViewFavorites = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnDeleteAll = New System.Windows.Forms.Button()
        Me.btnDeleteChecked = New System.Windows.Forms.Button()
        Me.txtFavFolder = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FavoritesFolderPathToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.fbdChangeFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnNewFolder = New System.Windows.Forms.Button()
        Me.btnMove = New System.Windows.Forms.Button()
        Me.fbdMove = New System.Windows.Forms.FolderBrowserDialog()
        Me.ListViewFolders = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnDeleteFolder = New System.Windows.Forms.Button()
        Me.btnRename = New System.Windows.Forms.Button()
        Me.btnGoFirefox = New System.Windows.Forms.Button()
        Me.btnGoChrome = New System.Windows.Forms.Button()
        Me.btnChangeFolder = New System.Windows.Forms.Button()
        Me.btnGoIE = New System.Windows.Forms.Button()
        Me.btnGetFavorites = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListViewFavorites
        '
        Me.ListViewFavorites.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ListViewFavorites.CheckBoxes = True
        Me.ListViewFavorites.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListViewFavorites.GridLines = True
        Me.ListViewFavorites.Location = New System.Drawing.Point(11, 115)
        Me.ListViewFavorites.Name = "ListViewFavorites"
        Me.ListViewFavorites.Size = New System.Drawing.Size(402, 471)
        Me.ListViewFavorites.TabIndex = 2
        Me.ListViewFavorites.UseCompatibleStateImageBehavior = False
        Me.ListViewFavorites.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Favorite File Name"
        Me.ColumnHeader1.Width = 230
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Website"
        Me.ColumnHeader2.Width = 150
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.Location = New System.Drawing.Point(732, 105)
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteAll.TabIndex = 4
        Me.btnDeleteAll.Text = "Delete All"
        Me.btnDeleteAll.UseVisualStyleBackColor = True
        Me.btnDeleteAll.Visible = False
        '
        'btnDeleteChecked
        '
        Me.btnDeleteChecked.Location = New System.Drawing.Point(12, 86)
        Me.btnDeleteChecked.Name = "btnDeleteChecked"
        Me.btnDeleteChecked.Size = New System.Drawing.Size(94, 23)
        Me.btnDeleteChecked.TabIndex = 5
        Me.btnDeleteChecked.Text = "Delete Checked"
        Me.btnDeleteChecked.UseVisualStyleBackColor = True
        '
        'txtFavFolder
        '
        Me.txtFavFolder.Location = New System.Drawing.Point(456, 45)
        Me.txtFavFolder.Name = "txtFavFolder"
        Me.txtFavFolder.Size = New System.Drawing.Size(227, 20)
        Me.txtFavFolder.TabIndex = 1047
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.SandyBrown
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(694, 24)
        Me.MenuStrip1.TabIndex = 1049
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = My.Resources.Resources._exit
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FavoritesFolderPathToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'FavoritesFolderPathToolStripMenuItem
        '
        Me.FavoritesFolderPathToolStripMenuItem.Image = My.Resources.Resources.folder
        Me.FavoritesFolderPathToolStripMenuItem.Name = "FavoritesFolderPathToolStripMenuItem"
        Me.FavoritesFolderPathToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.FavoritesFolderPathToolStripMenuItem.Text = "Favorites Folder Path..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpFilesToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpFilesToolStripMenuItem
        '
        Me.HelpFilesToolStripMenuItem.Image = My.Resources.Resources.help
        Me.HelpFilesToolStripMenuItem.Name = "HelpFilesToolStripMenuItem"
        Me.HelpFilesToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.HelpFilesToolStripMenuItem.Text = "Help Files..."
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = My.Resources.Resources.version
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'fbdChangeFolder
        '
        Me.fbdChangeFolder.Description = "Click folder to view contents of."
        Me.fbdChangeFolder.RootFolder = System.Environment.SpecialFolder.UserProfile
        Me.fbdChangeFolder.ShowNewFolderButton = False
        '
        'btnNewFolder
        '
        Me.btnNewFolder.Location = New System.Drawing.Point(589, 86)
        Me.btnNewFolder.Name = "btnNewFolder"
        Me.btnNewFolder.Size = New System.Drawing.Size(94, 23)
        Me.btnNewFolder.TabIndex = 1051
        Me.btnNewFolder.Text = "New Folder"
        Me.btnNewFolder.UseVisualStyleBackColor = True
        '
        'btnMove
        '
        Me.btnMove.Location = New System.Drawing.Point(112, 86)
        Me.btnMove.Name = "btnMove"
        Me.btnMove.Size = New System.Drawing.Size(94, 23)
        Me.btnMove.TabIndex = 1052
        Me.btnMove.Text = "Move.."
        Me.btnMove.UseVisualStyleBackColor = True
        '
        'fbdMove
        '
        Me.fbdMove.Description = "Choose folder to move items to."
        Me.fbdMove.RootFolder = System.Environment.SpecialFolder.UserProfile
        '
        'ListViewFolders
        '
        Me.ListViewFolders.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ListViewFolders.CheckBoxes = True
        Me.ListViewFolders.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.ListViewFolders.GridLines = True
        Me.ListViewFolders.Location = New System.Drawing.Point(419, 115)
        Me.ListViewFolders.Name = "ListViewFolders"
        Me.ListViewFolders.Size = New System.Drawing.Size(264, 471)
        Me.ListViewFolders.TabIndex = 1053
        Me.ListViewFolders.UseCompatibleStateImageBehavior = False
        Me.ListViewFolders.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Existing Folders"
        Me.ColumnHeader3.Width = 180
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "No. Items"
        Me.ColumnHeader4.Width = 63
        '
        'btnDeleteFolder
        '
        Me.btnDeleteFolder.Location = New System.Drawing.Point(489, 86)
        Me.btnDeleteFolder.Name = "btnDeleteFolder"
        Me.btnDeleteFolder.Size = New System.Drawing.Size(94, 23)
        Me.btnDeleteFolder.TabIndex = 1054
        Me.btnDeleteFolder.Text = "Delete Checked"
        Me.btnDeleteFolder.UseVisualStyleBackColor = True
        '
        'btnRename
        '
        Me.btnRename.Location = New System.Drawing.Point(212, 86)
        Me.btnRename.Name = "btnRename"
        Me.btnRename.Size = New System.Drawing.Size(94, 23)
        Me.btnRename.TabIndex = 1055
        Me.btnRename.Text = "Rename.."
        Me.btnRename.UseVisualStyleBackColor = True
        '
        'btnGoFirefox
        '
        Me.btnGoFirefox.Image = My.Resources.Resources.Firefox_32
        Me.btnGoFirefox.Location = New System.Drawing.Point(267, 32)
        Me.btnGoFirefox.Name = "btnGoFirefox"
        Me.btnGoFirefox.Size = New System.Drawing.Size(94, 45)
        Me.btnGoFirefox.TabIndex = 1057
        Me.btnGoFirefox.UseVisualStyleBackColor = True
        '
        'btnGoChrome
        '
        Me.btnGoChrome.Image = My.Resources.Resources.Chrome_32
        Me.btnGoChrome.Location = New System.Drawing.Point(168, 32)
        Me.btnGoChrome.Name = "btnGoChrome"
        Me.btnGoChrome.Size = New System.Drawing.Size(94, 45)
        Me.btnGoChrome.TabIndex = 1056
        Me.btnGoChrome.UseVisualStyleBackColor = True
        '
        'btnChangeFolder
        '
        Me.btnChangeFolder.Image = My.Resources.Resources.OpenFolder
        Me.btnChangeFolder.Location = New System.Drawing.Point(399, 32)
        Me.btnChangeFolder.Name = "btnChangeFolder"
        Me.btnChangeFolder.Size = New System.Drawing.Size(51, 45)
        Me.btnChangeFolder.TabIndex = 1050
        Me.btnChangeFolder.UseVisualStyleBackColor = True
        '
        'btnGoIE
        '
        Me.btnGoIE.Image = My.Resources.Resources.IE_32
        Me.btnGoIE.Location = New System.Drawing.Point(69, 32)
        Me.btnGoIE.Name = "btnGoIE"
        Me.btnGoIE.Size = New System.Drawing.Size(94, 45)
        Me.btnGoIE.TabIndex = 6
        Me.btnGoIE.UseVisualStyleBackColor = True
        '
        'btnGetFavorites
        '
        Me.btnGetFavorites.Image = My.Resources.Resources.refresh_32
        Me.btnGetFavorites.Location = New System.Drawing.Point(12, 32)
        Me.btnGetFavorites.Name = "btnGetFavorites"
        Me.btnGetFavorites.Size = New System.Drawing.Size(51, 45)
        Me.btnGetFavorites.TabIndex = 1
        Me.btnGetFavorites.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.NavajoWhite
        Me.ClientSize = New System.Drawing.Size(694, 600)
        Me.Controls.Add(Me.btnGoFirefox)
        Me.Controls.Add(Me.btnGoChrome)
        Me.Controls.Add(Me.btnRename)
        Me.Controls.Add(Me.btnDeleteFolder)
        Me.Controls.Add(Me.ListViewFolders)
        Me.Controls.Add(Me.btnMove)
        Me.Controls.Add(Me.btnNewFolder)
        Me.Controls.Add(Me.btnChangeFolder)
        Me.Controls.Add(Me.txtFavFolder)
        Me.Controls.Add(Me.btnGoIE)
        Me.Controls.Add(Me.btnDeleteChecked)
        Me.Controls.Add(Me.btnDeleteAll)
        Me.Controls.Add(Me.ListViewFavorites)
        Me.Controls.Add(Me.btnGetFavorites)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Favorites Manager for IE"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnGetFavorites As System.Windows.Forms.Button
    Friend WithEvents ListViewFavorites As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDeleteAll As System.Windows.Forms.Button
    Friend WithEvents btnDeleteChecked As System.Windows.Forms.Button
    Friend WithEvents btnGoIE As System.Windows.Forms.Button
    Friend WithEvents txtFavFolder As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FavoritesFolderPathToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnChangeFolder As System.Windows.Forms.Button
    Friend WithEvents fbdChangeFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnNewFolder As System.Windows.Forms.Button
    Friend WithEvents btnMove As System.Windows.Forms.Button
    Friend WithEvents fbdMove As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ListViewFolders As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDeleteFolder As System.Windows.Forms.Button
    Friend WithEvents btnRename As System.Windows.Forms.Button
    Friend WithEvents btnGoChrome As System.Windows.Forms.Button
    Friend WithEvents btnGoFirefox As System.Windows.Forms.Button
End Class
