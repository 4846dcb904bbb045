<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Favorites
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Favorites))
        Me.btnAddFavorite = New System.Windows.Forms.Button()
        Me.lstFavorites = New System.Windows.Forms.ListView()
        Me.mnuFavoritesList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenFavoriteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameFavoriteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFavoriteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmbFavoritesView = New System.Windows.Forms.ComboBox()
        Me.mnuFavoritesList.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAddFavorite
        '
        Me.btnAddFavorite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddFavorite.BackColor = System.Drawing.Color.Gold
        Me.btnAddFavorite.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.btnAddFavorite.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnAddFavorite.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Navy
        Me.btnAddFavorite.ForeColor = System.Drawing.Color.Black
        Me.btnAddFavorite.Location = New System.Drawing.Point(12, 177)
        Me.btnAddFavorite.Name = "btnAddFavorite"
        Me.btnAddFavorite.Size = New System.Drawing.Size(99, 23)
        Me.btnAddFavorite.TabIndex = 11
        Me.btnAddFavorite.Text = "Add Favorite"
        Me.btnAddFavorite.UseVisualStyleBackColor = False
        '
        'lstFavorites
        '
        Me.lstFavorites.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFavorites.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lstFavorites.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstFavorites.ContextMenuStrip = Me.mnuFavoritesList
        Me.lstFavorites.FullRowSelect = True
        Me.lstFavorites.GridLines = True
        Me.lstFavorites.Location = New System.Drawing.Point(0, 0)
        Me.lstFavorites.MultiSelect = False
        Me.lstFavorites.Name = "lstFavorites"
        Me.lstFavorites.Size = New System.Drawing.Size(759, 167)
        Me.lstFavorites.TabIndex = 26
        Me.lstFavorites.UseCompatibleStateImageBehavior = False
        Me.lstFavorites.View = System.Windows.Forms.View.Tile
        '
        'mnuFavoritesList
        '
        Me.mnuFavoritesList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenFavoriteToolStripMenuItem, Me.RenameFavoriteToolStripMenuItem, Me.DeleteFavoriteToolStripMenuItem})
        Me.mnuFavoritesList.Name = "mnuFavoritesList"
        Me.mnuFavoritesList.Size = New System.Drawing.Size(163, 70)
        '
        'OpenFavoriteToolStripMenuItem
        '
        Me.OpenFavoriteToolStripMenuItem.Name = "OpenFavoriteToolStripMenuItem"
        Me.OpenFavoriteToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.OpenFavoriteToolStripMenuItem.Text = "Open Favourite"
        '
        'RenameFavoriteToolStripMenuItem
        '
        Me.RenameFavoriteToolStripMenuItem.Name = "RenameFavoriteToolStripMenuItem"
        Me.RenameFavoriteToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.RenameFavoriteToolStripMenuItem.Text = "Rename Favorite"
        '
        'DeleteFavoriteToolStripMenuItem
        '
        Me.DeleteFavoriteToolStripMenuItem.Name = "DeleteFavoriteToolStripMenuItem"
        Me.DeleteFavoriteToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.DeleteFavoriteToolStripMenuItem.Text = "Delete Favorite"
        '
        'cmbFavoritesView
        '
        Me.cmbFavoritesView.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbFavoritesView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFavoritesView.FormattingEnabled = True
        Me.cmbFavoritesView.Items.AddRange(New Object() {"Tile", "Details"})
        Me.cmbFavoritesView.Location = New System.Drawing.Point(126, 179)
        Me.cmbFavoritesView.Name = "cmbFavoritesView"
        Me.cmbFavoritesView.Size = New System.Drawing.Size(121, 21)
        Me.cmbFavoritesView.TabIndex = 27
        '
        'Favorites
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(759, 208)
        Me.Controls.Add(Me.cmbFavoritesView)
        Me.Controls.Add(Me.lstFavorites)
        Me.Controls.Add(Me.btnAddFavorite)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Favorites"
        Me.Text = "Print Queue Manager Favorites"
        Me.mnuFavoritesList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAddFavorite As System.Windows.Forms.Button
    Friend WithEvents lstFavorites As System.Windows.Forms.ListView
    Friend WithEvents cmbFavoritesView As System.Windows.Forms.ComboBox
    Friend WithEvents mnuFavoritesList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteFavoriteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameFavoriteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFavoriteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
