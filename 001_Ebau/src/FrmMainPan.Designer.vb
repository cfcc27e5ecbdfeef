<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMainPan
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMainPan))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Dati climatici esterni")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Dati climatici interni")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Dati dell'edificio")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Elenco strutture")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Relazione di progetto")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Dati del progetto", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5})
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.mnuProg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemNuovo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemApri = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemSalva = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuItemSalvaNome = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuItemSalvaArch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.EsciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrumentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchivioMaterialiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpostaPercorsoDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaDaDatabaseEsterniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.GuidaMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VideoTutorialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicenzaDusoDeiSoftwareZENVOZOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlZenvozo = New System.Windows.Forms.Panel()
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.prbCalc = New System.Windows.Forms.ProgressBar()
        Me.imlTree = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TrvProg = New Ebau.MyTree()
        Me.MenuStrip.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.Color.White
        Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProg, Me.StrumentiToolStripMenuItem, Me.HelpMenu})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1280, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'mnuProg
        '
        Me.mnuProg.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuItemNuovo, Me.mnuItemApri, Me.mnuItemSalva, Me.mnuItemSalvaNome, Me.ToolStripMenuItem2, Me.mnuItemSalvaArch, Me.ToolStripMenuItem1, Me.EsciToolStripMenuItem})
        Me.mnuProg.Name = "mnuProg"
        Me.mnuProg.Size = New System.Drawing.Size(65, 20)
        Me.mnuProg.Text = "Progetto"
        '
        'mnuItemNuovo
        '
        Me.mnuItemNuovo.Name = "mnuItemNuovo"
        Me.mnuItemNuovo.ShortcutKeyDisplayString = "(Ctrl+N)"
        Me.mnuItemNuovo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuItemNuovo.Size = New System.Drawing.Size(249, 22)
        Me.mnuItemNuovo.Text = "Nuovo"
        '
        'mnuItemApri
        '
        Me.mnuItemApri.Name = "mnuItemApri"
        Me.mnuItemApri.ShortcutKeyDisplayString = "(Ctrl+O)"
        Me.mnuItemApri.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuItemApri.Size = New System.Drawing.Size(249, 22)
        Me.mnuItemApri.Text = "Apri"
        '
        'mnuItemSalva
        '
        Me.mnuItemSalva.Name = "mnuItemSalva"
        Me.mnuItemSalva.ShortcutKeyDisplayString = "(Ctrl+S)"
        Me.mnuItemSalva.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuItemSalva.Size = New System.Drawing.Size(249, 22)
        Me.mnuItemSalva.Text = "Salva"
        '
        'mnuItemSalvaNome
        '
        Me.mnuItemSalvaNome.Name = "mnuItemSalvaNome"
        Me.mnuItemSalvaNome.ShortcutKeyDisplayString = "(Ctrl+Shift+S)"
        Me.mnuItemSalvaNome.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuItemSalvaNome.Size = New System.Drawing.Size(249, 22)
        Me.mnuItemSalvaNome.Text = "Salva con nome"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(246, 6)
        '
        'mnuItemSalvaArch
        '
        Me.mnuItemSalvaArch.Name = "mnuItemSalvaArch"
        Me.mnuItemSalvaArch.Size = New System.Drawing.Size(249, 22)
        Me.mnuItemSalvaArch.Text = "Salva tutti gli elementi in archivio"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(246, 6)
        '
        'EsciToolStripMenuItem
        '
        Me.EsciToolStripMenuItem.Name = "EsciToolStripMenuItem"
        Me.EsciToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.EsciToolStripMenuItem.Text = "Esci"
        '
        'StrumentiToolStripMenuItem
        '
        Me.StrumentiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivioMaterialiToolStripMenuItem, Me.ImpostaPercorsoDatabaseToolStripMenuItem, Me.ImportaDaDatabaseEsterniToolStripMenuItem})
        Me.StrumentiToolStripMenuItem.Name = "StrumentiToolStripMenuItem"
        Me.StrumentiToolStripMenuItem.Size = New System.Drawing.Size(63, 20)
        Me.StrumentiToolStripMenuItem.Text = "Archivio"
        '
        'ArchivioMaterialiToolStripMenuItem
        '
        Me.ArchivioMaterialiToolStripMenuItem.Name = "ArchivioMaterialiToolStripMenuItem"
        Me.ArchivioMaterialiToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ArchivioMaterialiToolStripMenuItem.Text = "Archivio materiali"
        '
        'ImpostaPercorsoDatabaseToolStripMenuItem
        '
        Me.ImpostaPercorsoDatabaseToolStripMenuItem.Name = "ImpostaPercorsoDatabaseToolStripMenuItem"
        Me.ImpostaPercorsoDatabaseToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ImpostaPercorsoDatabaseToolStripMenuItem.Text = "Modifica percorso archivio"
        Me.ImpostaPercorsoDatabaseToolStripMenuItem.Visible = False
        '
        'ImportaDaDatabaseEsterniToolStripMenuItem
        '
        Me.ImportaDaDatabaseEsterniToolStripMenuItem.Name = "ImportaDaDatabaseEsterniToolStripMenuItem"
        Me.ImportaDaDatabaseEsterniToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ImportaDaDatabaseEsterniToolStripMenuItem.Text = "Importa database"
        Me.ImportaDaDatabaseEsterniToolStripMenuItem.Visible = False
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GuidaMenuItem, Me.VideoTutorialToolStripMenuItem, Me.LicenzaDusoDeiSoftwareZENVOZOToolStripMenuItem, Me.AboutMenuItem})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(24, 20)
        Me.HelpMenu.Text = "?"
        Me.HelpMenu.Visible = False
        '
        'GuidaMenuItem
        '
        Me.GuidaMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.GuidaMenuItem.Name = "GuidaMenuItem"
        Me.GuidaMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.GuidaMenuItem.Text = "Manuale del software"
        '
        'VideoTutorialToolStripMenuItem
        '
        Me.VideoTutorialToolStripMenuItem.Name = "VideoTutorialToolStripMenuItem"
        Me.VideoTutorialToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.VideoTutorialToolStripMenuItem.Text = "Video tutorial"
        '
        'LicenzaDusoDeiSoftwareZENVOZOToolStripMenuItem
        '
        Me.LicenzaDusoDeiSoftwareZENVOZOToolStripMenuItem.Name = "LicenzaDusoDeiSoftwareZENVOZOToolStripMenuItem"
        Me.LicenzaDusoDeiSoftwareZENVOZOToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.LicenzaDusoDeiSoftwareZENVOZOToolStripMenuItem.Text = "Licenza d'uso"
        '
        'AboutMenuItem
        '
        Me.AboutMenuItem.Name = "AboutMenuItem"
        Me.AboutMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.AboutMenuItem.Text = "Informazioni su..."
        '
        'pnlZenvozo
        '
        Me.pnlZenvozo.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.pnlZenvozo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlZenvozo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlZenvozo.Location = New System.Drawing.Point(208, 678)
        Me.pnlZenvozo.Name = "pnlZenvozo"
        Me.pnlZenvozo.Size = New System.Drawing.Size(1072, 68)
        Me.pnlZenvozo.TabIndex = 25
        '
        'pnlLeft
        '
        Me.pnlLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.pnlLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLeft.Controls.Add(Me.PictureBox1)
        Me.pnlLeft.Controls.Add(Me.prbCalc)
        Me.pnlLeft.Controls.Add(Me.TrvProg)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 24)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(208, 722)
        Me.pnlLeft.TabIndex = 31
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PictureBox1.Image = My.Resources.Resources.logoNegTrasp
        Me.PictureBox1.Location = New System.Drawing.Point(-4, 655)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(210, 63)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 34
        Me.PictureBox1.TabStop = False
        '
        'prbCalc
        '
        Me.prbCalc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prbCalc.Location = New System.Drawing.Point(11, 626)
        Me.prbCalc.Name = "prbCalc"
        Me.prbCalc.Size = New System.Drawing.Size(182, 23)
        Me.prbCalc.TabIndex = 33
        Me.prbCalc.Visible = False
        '
        'imlTree
        '
        Me.imlTree.ImageStream = CType(resources.GetObject("imlTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlTree.TransparentColor = System.Drawing.Color.Transparent
        Me.imlTree.Images.SetKeyName(0, "biancoGrigio.png")
        Me.imlTree.Images.SetKeyName(1, "rosso.png")
        '
        'TrvProg
        '
        Me.TrvProg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrvProg.BackColor = System.Drawing.SystemColors.Window
        Me.TrvProg.HideSelection = False
        Me.TrvProg.ImageIndex = 0
        Me.TrvProg.ImageList = Me.imlTree
        Me.TrvProg.Location = New System.Drawing.Point(8, 10)
        Me.TrvProg.Name = "TrvProg"
        TreeNode1.Name = "ndClimaEst"
        TreeNode1.Tag = "0"
        TreeNode1.Text = "Dati climatici esterni"
        TreeNode2.Name = "ndClimaInt"
        TreeNode2.Tag = "0"
        TreeNode2.Text = "Dati climatici interni"
        TreeNode3.Name = "ndEdificio"
        TreeNode3.Tag = "0"
        TreeNode3.Text = "Dati dell'edificio"
        TreeNode4.Name = "ndPareti"
        TreeNode4.Tag = "0"
        TreeNode4.Text = "Elenco strutture"
        TreeNode5.Name = "ndRelProg"
        TreeNode5.Tag = "0"
        TreeNode5.Text = "Relazione di progetto"
        TreeNode6.Name = "ndProg"
        TreeNode6.Tag = "0"
        TreeNode6.Text = "Dati del progetto"
        Me.TrvProg.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode6})
        Me.TrvProg.SelectedImageIndex = 1
        Me.TrvProg.Size = New System.Drawing.Size(188, 642)
        Me.TrvProg.TabIndex = 31
        '
        'FrmMainPan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1280, 746)
        Me.Controls.Add(Me.pnlZenvozo)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.MenuStrip)
        Me.Icon = My.Resources.Resources.RW
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "FrmMainPan"
        Me.Text = "EBAU 4"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.pnlLeft.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GuidaMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents pnlZenvozo As System.Windows.Forms.Panel
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents StrumentiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrvProg As Ebau.MyTree
    Friend WithEvents mnuProg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItemNuovo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItemApri As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItemSalva As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuItemSalvaNome As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EsciToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents prbCalc As System.Windows.Forms.ProgressBar
    Friend WithEvents ArchivioMaterialiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuItemSalvaArch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VideoTutorialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LicenzaDusoDeiSoftwareZENVOZOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imlTree As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ImpostaPercorsoDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaDaDatabaseEsterniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBox1 As PictureBox
End Class
