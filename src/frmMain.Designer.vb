Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.mmnMain = New System.Windows.Forms.MainMenu(Me.components)
        Me.mniDropFiles = New System.Windows.Forms.MenuItem
        Me.mniDrop1 = New System.Windows.Forms.MenuItem
        Me.mniDrop2 = New System.Windows.Forms.MenuItem
        Me.mniDrop3 = New System.Windows.Forms.MenuItem
        Me.mniDrop4 = New System.Windows.Forms.MenuItem
        Me.mniDrop5 = New System.Windows.Forms.MenuItem
        Me.mniCombineFiles = New System.Windows.Forms.MenuItem
        Me.mniCombine1 = New System.Windows.Forms.MenuItem
        Me.mniCombine2 = New System.Windows.Forms.MenuItem
        Me.mniCombine3 = New System.Windows.Forms.MenuItem
        Me.mniCombine4 = New System.Windows.Forms.MenuItem
        Me.mniCombine5 = New System.Windows.Forms.MenuItem
        Me.mniHelp = New System.Windows.Forms.MenuItem
        Me.mniHelpContent = New System.Windows.Forms.MenuItem
        Me.mniHelpIndex = New System.Windows.Forms.MenuItem
        Me.mniSeparator1 = New System.Windows.Forms.MenuItem
        Me.mniAbout = New System.Windows.Forms.MenuItem
        Me.tbcPanels = New System.Windows.Forms.TabControl
        Me.tbpDrop = New System.Windows.Forms.TabPage
        Me.lblFileToDrop = New System.Windows.Forms.Label
        Me.txtFileToDrop = New System.Windows.Forms.TextBox
        Me.btnFindFileToDrop = New System.Windows.Forms.Button
        Me.lblDestinationFolder = New System.Windows.Forms.Label
        Me.txtDestinationFolder = New System.Windows.Forms.TextBox
        Me.btnDestinationFolder = New System.Windows.Forms.Button
        Me.lblSize = New System.Windows.Forms.Label
        Me.nudSize = New System.Windows.Forms.NumericUpDown
        Me.cboUnitSize = New System.Windows.Forms.ComboBox
        Me.chkSaveInfoFile = New System.Windows.Forms.CheckBox
        Me.txtSaveInfoFile = New System.Windows.Forms.TextBox
        Me.btnDrop = New System.Windows.Forms.Button
        Me.btnExitDrop = New System.Windows.Forms.Button
        Me.picLogoDrop = New System.Windows.Forms.PictureBox
        Me.tbpCombine = New System.Windows.Forms.TabPage
        Me.lblInfoFile = New System.Windows.Forms.Label
        Me.txtInfoFile = New System.Windows.Forms.TextBox
        Me.btnFindInfoFile = New System.Windows.Forms.Button
        Me.btnReadInfoFile = New System.Windows.Forms.Button
        Me.lblNewFile = New System.Windows.Forms.Label
        Me.txtNewFile = New System.Windows.Forms.TextBox
        Me.btnFindNewFile = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lblListFiles = New System.Windows.Forms.Label
        Me.lstFiles = New System.Windows.Forms.ListBox
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnDown = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.lblComposeFile = New System.Windows.Forms.Label
        Me.txtComposeFile = New System.Windows.Forms.TextBox
        Me.btnFilePlace = New System.Windows.Forms.Button
        Me.btnJoin = New System.Windows.Forms.Button
        Me.btnExitJoin = New System.Windows.Forms.Button
        Me.picLogo2 = New System.Windows.Forms.PictureBox
        Me.pgbActual = New System.Windows.Forms.ProgressBar
        Me.hlpApplication = New System.Windows.Forms.HelpProvider
        Me.ofdFindFileToDrop = New System.Windows.Forms.OpenFileDialog
        Me.sfdFileDrop = New System.Windows.Forms.SaveFileDialog
        Me.tbcPanels.SuspendLayout()
        Me.tbpDrop.SuspendLayout()
        CType(Me.nudSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogoDrop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpCombine.SuspendLayout()
        CType(Me.picLogo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mmnMain
        '
        Me.mmnMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniDropFiles, Me.mniCombineFiles, Me.mniHelp})
        '
        'mniDropFiles
        '
        Me.mniDropFiles.Index = 0
        Me.mniDropFiles.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniDrop1, Me.mniDrop2, Me.mniDrop3, Me.mniDrop4, Me.mniDrop5})
        Me.mniDropFiles.Text = "&Rozdělené soubory"
        '
        'mniDrop1
        '
        Me.mniDrop1.Index = 0
        Me.mniDrop1.Text = "1"
        '
        'mniDrop2
        '
        Me.mniDrop2.Index = 1
        Me.mniDrop2.Text = "2"
        '
        'mniDrop3
        '
        Me.mniDrop3.Index = 2
        Me.mniDrop3.Text = "3"
        '
        'mniDrop4
        '
        Me.mniDrop4.Index = 3
        Me.mniDrop4.Text = "4"
        '
        'mniDrop5
        '
        Me.mniDrop5.Index = 4
        Me.mniDrop5.Text = "5"
        '
        'mniCombineFiles
        '
        Me.mniCombineFiles.Index = 1
        Me.mniCombineFiles.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniCombine1, Me.mniCombine2, Me.mniCombine3, Me.mniCombine4, Me.mniCombine5})
        Me.mniCombineFiles.Text = "&Sloučené soubory"
        '
        'mniCombine1
        '
        Me.mniCombine1.Index = 0
        Me.mniCombine1.Text = "1"
        '
        'mniCombine2
        '
        Me.mniCombine2.Index = 1
        Me.mniCombine2.Text = "2"
        '
        'mniCombine3
        '
        Me.mniCombine3.Index = 2
        Me.mniCombine3.Text = "3"
        '
        'mniCombine4
        '
        Me.mniCombine4.Index = 3
        Me.mniCombine4.Text = "4"
        '
        'mniCombine5
        '
        Me.mniCombine5.Index = 4
        Me.mniCombine5.Text = "5"
        '
        'mniHelp
        '
        Me.mniHelp.Index = 2
        Me.mniHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniHelpContent, Me.mniHelpIndex, Me.mniSeparator1, Me.mniAbout})
        Me.mniHelp.Text = "&Nápověda"
        '
        'mniHelpContent
        '
        Me.mniHelpContent.Index = 0
        Me.mniHelpContent.Text = "&Obsah"
        '
        'mniHelpIndex
        '
        Me.mniHelpIndex.Index = 1
        Me.mniHelpIndex.Text = "&Rejstřík"
        '
        'mniSeparator1
        '
        Me.mniSeparator1.Index = 2
        Me.mniSeparator1.Text = "-"
        '
        'mniAbout
        '
        Me.mniAbout.Index = 3
        Me.mniAbout.Text = "O &programu"
        '
        'tbcPanels
        '
        Me.tbcPanels.Controls.Add(Me.tbpDrop)
        Me.tbcPanels.Controls.Add(Me.tbpCombine)
        Me.tbcPanels.Location = New System.Drawing.Point(8, 8)
        Me.tbcPanels.Name = "tbcPanels"
        Me.tbcPanels.SelectedIndex = 0
        Me.tbcPanels.Size = New System.Drawing.Size(480, 310)
        Me.tbcPanels.TabIndex = 0
        '
        'tbpDrop
        '
        Me.tbpDrop.Controls.Add(Me.lblFileToDrop)
        Me.tbpDrop.Controls.Add(Me.txtFileToDrop)
        Me.tbpDrop.Controls.Add(Me.btnFindFileToDrop)
        Me.tbpDrop.Controls.Add(Me.lblDestinationFolder)
        Me.tbpDrop.Controls.Add(Me.txtDestinationFolder)
        Me.tbpDrop.Controls.Add(Me.btnDestinationFolder)
        Me.tbpDrop.Controls.Add(Me.lblSize)
        Me.tbpDrop.Controls.Add(Me.nudSize)
        Me.tbpDrop.Controls.Add(Me.cboUnitSize)
        Me.tbpDrop.Controls.Add(Me.chkSaveInfoFile)
        Me.tbpDrop.Controls.Add(Me.txtSaveInfoFile)
        Me.tbpDrop.Controls.Add(Me.btnDrop)
        Me.tbpDrop.Controls.Add(Me.btnExitDrop)
        Me.tbpDrop.Controls.Add(Me.picLogoDrop)
        Me.tbpDrop.Location = New System.Drawing.Point(4, 22)
        Me.tbpDrop.Name = "tbpDrop"
        Me.tbpDrop.Size = New System.Drawing.Size(472, 284)
        Me.tbpDrop.TabIndex = 0
        Me.tbpDrop.Text = "Rozdělit soubor"
        '
        'lblFileToDrop
        '
        Me.lblFileToDrop.Location = New System.Drawing.Point(8, 12)
        Me.lblFileToDrop.Name = "lblFileToDrop"
        Me.lblFileToDrop.Size = New System.Drawing.Size(360, 16)
        Me.lblFileToDrop.TabIndex = 0
        Me.lblFileToDrop.Text = "Soubor určený k rozdělení:"
        '
        'txtFileToDrop
        '
        Me.txtFileToDrop.Location = New System.Drawing.Point(8, 30)
        Me.txtFileToDrop.Name = "txtFileToDrop"
        Me.txtFileToDrop.Size = New System.Drawing.Size(360, 20)
        Me.txtFileToDrop.TabIndex = 1
        '
        'btnFindFileToDrop
        '
        Me.btnFindFileToDrop.Location = New System.Drawing.Point(376, 28)
        Me.btnFindFileToDrop.Name = "btnFindFileToDrop"
        Me.btnFindFileToDrop.Size = New System.Drawing.Size(88, 24)
        Me.btnFindFileToDrop.TabIndex = 2
        Me.btnFindFileToDrop.Text = "Procházet..."
        '
        'lblDestinationFolder
        '
        Me.lblDestinationFolder.Location = New System.Drawing.Point(8, 62)
        Me.lblDestinationFolder.Name = "lblDestinationFolder"
        Me.lblDestinationFolder.Size = New System.Drawing.Size(360, 16)
        Me.lblDestinationFolder.TabIndex = 3
        Me.lblDestinationFolder.Text = "Cílový adresář pro dílčí soubory:"
        '
        'txtDestinationFolder
        '
        Me.txtDestinationFolder.Location = New System.Drawing.Point(8, 80)
        Me.txtDestinationFolder.Name = "txtDestinationFolder"
        Me.txtDestinationFolder.Size = New System.Drawing.Size(360, 20)
        Me.txtDestinationFolder.TabIndex = 4
        '
        'btnDestinationFolder
        '
        Me.btnDestinationFolder.Location = New System.Drawing.Point(376, 78)
        Me.btnDestinationFolder.Name = "btnDestinationFolder"
        Me.btnDestinationFolder.Size = New System.Drawing.Size(88, 24)
        Me.btnDestinationFolder.TabIndex = 5
        Me.btnDestinationFolder.Text = "Vybrat..."
        '
        'lblSize
        '
        Me.lblSize.Location = New System.Drawing.Point(8, 116)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(176, 16)
        Me.lblSize.TabIndex = 6
        Me.lblSize.Text = "Velikost dílčího souboru:"
        '
        'nudSize
        '
        Me.nudSize.Location = New System.Drawing.Point(184, 114)
        Me.nudSize.Name = "nudSize"
        Me.nudSize.Size = New System.Drawing.Size(112, 20)
        Me.nudSize.TabIndex = 7
        '
        'cboUnitSize
        '
        Me.cboUnitSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnitSize.Location = New System.Drawing.Point(304, 113)
        Me.cboUnitSize.Name = "cboUnitSize"
        Me.cboUnitSize.Size = New System.Drawing.Size(64, 21)
        Me.cboUnitSize.TabIndex = 8
        '
        'chkSaveInfoFile
        '
        Me.chkSaveInfoFile.Location = New System.Drawing.Point(8, 150)
        Me.chkSaveInfoFile.Name = "chkSaveInfoFile"
        Me.chkSaveInfoFile.Size = New System.Drawing.Size(360, 20)
        Me.chkSaveInfoFile.TabIndex = 9
        Me.chkSaveInfoFile.Text = "Uložit informační soubor:"
        '
        'txtSaveInfoFile
        '
        Me.txtSaveInfoFile.Location = New System.Drawing.Point(8, 172)
        Me.txtSaveInfoFile.Name = "txtSaveInfoFile"
        Me.txtSaveInfoFile.Size = New System.Drawing.Size(456, 20)
        Me.txtSaveInfoFile.TabIndex = 10
        '
        'btnDrop
        '
        Me.btnDrop.Location = New System.Drawing.Point(8, 240)
        Me.btnDrop.Name = "btnDrop"
        Me.btnDrop.Size = New System.Drawing.Size(88, 28)
        Me.btnDrop.TabIndex = 11
        Me.btnDrop.Text = "&Rozdělit"
        '
        'btnExitDrop
        '
        Me.btnExitDrop.Location = New System.Drawing.Point(376, 240)
        Me.btnExitDrop.Name = "btnExitDrop"
        Me.btnExitDrop.Size = New System.Drawing.Size(88, 28)
        Me.btnExitDrop.TabIndex = 12
        Me.btnExitDrop.Text = "&Konec"
        '
        'picLogoDrop
        '
        Me.picLogoDrop.Location = New System.Drawing.Point(216, 204)
        Me.picLogoDrop.Name = "picLogoDrop"
        Me.picLogoDrop.Size = New System.Drawing.Size(64, 64)
        Me.picLogoDrop.TabIndex = 13
        Me.picLogoDrop.TabStop = False
        '
        'tbpCombine
        '
        Me.tbpCombine.Controls.Add(Me.lblInfoFile)
        Me.tbpCombine.Controls.Add(Me.txtInfoFile)
        Me.tbpCombine.Controls.Add(Me.btnFindInfoFile)
        Me.tbpCombine.Controls.Add(Me.btnReadInfoFile)
        Me.tbpCombine.Controls.Add(Me.lblNewFile)
        Me.tbpCombine.Controls.Add(Me.txtNewFile)
        Me.tbpCombine.Controls.Add(Me.btnFindNewFile)
        Me.tbpCombine.Controls.Add(Me.btnAdd)
        Me.tbpCombine.Controls.Add(Me.lblListFiles)
        Me.tbpCombine.Controls.Add(Me.lstFiles)
        Me.tbpCombine.Controls.Add(Me.btnUp)
        Me.tbpCombine.Controls.Add(Me.btnDown)
        Me.tbpCombine.Controls.Add(Me.btnRemove)
        Me.tbpCombine.Controls.Add(Me.lblComposeFile)
        Me.tbpCombine.Controls.Add(Me.txtComposeFile)
        Me.tbpCombine.Controls.Add(Me.btnFilePlace)
        Me.tbpCombine.Controls.Add(Me.btnJoin)
        Me.tbpCombine.Controls.Add(Me.btnExitJoin)
        Me.tbpCombine.Controls.Add(Me.picLogo2)
        Me.tbpCombine.Location = New System.Drawing.Point(4, 22)
        Me.tbpCombine.Name = "tbpCombine"
        Me.tbpCombine.Size = New System.Drawing.Size(472, 284)
        Me.tbpCombine.TabIndex = 1
        Me.tbpCombine.Text = "Sloučit soubory"
        '
        'lblInfoFile
        '
        Me.lblInfoFile.Location = New System.Drawing.Point(8, 8)
        Me.lblInfoFile.Name = "lblInfoFile"
        Me.lblInfoFile.Size = New System.Drawing.Size(264, 16)
        Me.lblInfoFile.TabIndex = 0
        Me.lblInfoFile.Text = "Informační soubor:"
        '
        'txtInfoFile
        '
        Me.txtInfoFile.Location = New System.Drawing.Point(8, 26)
        Me.txtInfoFile.Name = "txtInfoFile"
        Me.txtInfoFile.Size = New System.Drawing.Size(264, 20)
        Me.txtInfoFile.TabIndex = 1
        '
        'btnFindInfoFile
        '
        Me.btnFindInfoFile.Location = New System.Drawing.Point(280, 24)
        Me.btnFindInfoFile.Name = "btnFindInfoFile"
        Me.btnFindInfoFile.Size = New System.Drawing.Size(88, 24)
        Me.btnFindInfoFile.TabIndex = 2
        Me.btnFindInfoFile.Text = "Procházet..."
        '
        'btnReadInfoFile
        '
        Me.btnReadInfoFile.Location = New System.Drawing.Point(376, 24)
        Me.btnReadInfoFile.Name = "btnReadInfoFile"
        Me.btnReadInfoFile.Size = New System.Drawing.Size(88, 24)
        Me.btnReadInfoFile.TabIndex = 3
        Me.btnReadInfoFile.Text = "&Načíst"
        '
        'lblNewFile
        '
        Me.lblNewFile.Location = New System.Drawing.Point(8, 54)
        Me.lblNewFile.Name = "lblNewFile"
        Me.lblNewFile.Size = New System.Drawing.Size(264, 16)
        Me.lblNewFile.TabIndex = 4
        Me.lblNewFile.Text = "Dílčí soubor:"
        '
        'txtNewFile
        '
        Me.txtNewFile.Location = New System.Drawing.Point(8, 72)
        Me.txtNewFile.Name = "txtNewFile"
        Me.txtNewFile.Size = New System.Drawing.Size(264, 20)
        Me.txtNewFile.TabIndex = 5
        '
        'btnFindNewFile
        '
        Me.btnFindNewFile.Location = New System.Drawing.Point(280, 70)
        Me.btnFindNewFile.Name = "btnFindNewFile"
        Me.btnFindNewFile.Size = New System.Drawing.Size(88, 24)
        Me.btnFindNewFile.TabIndex = 6
        Me.btnFindNewFile.Text = "Procházet..."
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(376, 70)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(88, 24)
        Me.btnAdd.TabIndex = 7
        Me.btnAdd.Text = "&Přidat"
        '
        'lblListFiles
        '
        Me.lblListFiles.Location = New System.Drawing.Point(8, 100)
        Me.lblListFiles.Name = "lblListFiles"
        Me.lblListFiles.Size = New System.Drawing.Size(264, 16)
        Me.lblListFiles.TabIndex = 8
        Me.lblListFiles.Text = "Dílčí soubory v pořadí sloučení:"
        '
        'lstFiles
        '
        Me.lstFiles.Location = New System.Drawing.Point(8, 118)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.Size = New System.Drawing.Size(360, 82)
        Me.lstFiles.TabIndex = 9
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(376, 118)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(88, 24)
        Me.btnUp.TabIndex = 10
        Me.btnUp.Text = "Na&horu"
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(376, 146)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(88, 24)
        Me.btnDown.TabIndex = 11
        Me.btnDown.Text = "&Dolů"
        '
        'btnRemove
        '
        Me.btnRemove.Enabled = False
        Me.btnRemove.Location = New System.Drawing.Point(376, 174)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(88, 24)
        Me.btnRemove.TabIndex = 12
        Me.btnRemove.Text = "&Odebrat"
        '
        'lblComposeFile
        '
        Me.lblComposeFile.Location = New System.Drawing.Point(8, 206)
        Me.lblComposeFile.Name = "lblComposeFile"
        Me.lblComposeFile.Size = New System.Drawing.Size(264, 16)
        Me.lblComposeFile.TabIndex = 13
        Me.lblComposeFile.Text = "Výsledný sloučený soubor:"
        '
        'txtComposeFile
        '
        Me.txtComposeFile.Location = New System.Drawing.Point(8, 224)
        Me.txtComposeFile.Name = "txtComposeFile"
        Me.txtComposeFile.Size = New System.Drawing.Size(360, 20)
        Me.txtComposeFile.TabIndex = 14
        '
        'btnFilePlace
        '
        Me.btnFilePlace.Location = New System.Drawing.Point(376, 222)
        Me.btnFilePlace.Name = "btnFilePlace"
        Me.btnFilePlace.Size = New System.Drawing.Size(88, 24)
        Me.btnFilePlace.TabIndex = 15
        Me.btnFilePlace.Text = "Procházet..."
        '
        'btnJoin
        '
        Me.btnJoin.Location = New System.Drawing.Point(8, 252)
        Me.btnJoin.Name = "btnJoin"
        Me.btnJoin.Size = New System.Drawing.Size(88, 28)
        Me.btnJoin.TabIndex = 16
        Me.btnJoin.Text = "&Sloučit"
        '
        'btnExitJoin
        '
        Me.btnExitJoin.Location = New System.Drawing.Point(376, 252)
        Me.btnExitJoin.Name = "btnExitJoin"
        Me.btnExitJoin.Size = New System.Drawing.Size(88, 28)
        Me.btnExitJoin.TabIndex = 17
        Me.btnExitJoin.Text = "&Konec"
        '
        'picLogo2
        '
        Me.picLogo2.Location = New System.Drawing.Point(216, 250)
        Me.picLogo2.Name = "picLogo2"
        Me.picLogo2.Size = New System.Drawing.Size(32, 32)
        Me.picLogo2.TabIndex = 18
        Me.picLogo2.TabStop = False
        '
        'pgbActual
        '
        Me.pgbActual.Location = New System.Drawing.Point(8, 326)
        Me.pgbActual.Name = "pgbActual"
        Me.pgbActual.Size = New System.Drawing.Size(480, 16)
        Me.pgbActual.TabIndex = 1
        '
        'hlpApplication
        '
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(496, 350)
        Me.Controls.Add(Me.tbcPanels)
        Me.Controls.Add(Me.pgbActual)
        Me.hlpApplication.SetShowHelp(Me, True)
        Me.Menu = Me.mmnMain
        Me.MinimumSize = New System.Drawing.Size(504, 400)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FileRS"
        Me.tbcPanels.ResumeLayout(False)
        Me.tbpDrop.ResumeLayout(False)
        CType(Me.nudSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogoDrop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpCombine.ResumeLayout(False)
        CType(Me.picLogo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents picLogoDrop As System.Windows.Forms.PictureBox
    Friend WithEvents hlpApplication As System.Windows.Forms.HelpProvider
    Friend WithEvents cboUnitSize As System.Windows.Forms.ComboBox
    Friend WithEvents nudSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents mmnMain As System.Windows.Forms.MainMenu
    Friend WithEvents mniDropFiles As System.Windows.Forms.MenuItem
    Friend WithEvents mniCombineFiles As System.Windows.Forms.MenuItem
    Friend WithEvents mniHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mniHelpContent As System.Windows.Forms.MenuItem
    Friend WithEvents mniHelpIndex As System.Windows.Forms.MenuItem
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents mniSeparator1 As System.Windows.Forms.MenuItem
    Friend WithEvents mniAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mniDrop1 As System.Windows.Forms.MenuItem
    Friend WithEvents btnExitJoin As System.Windows.Forms.Button
    Friend WithEvents mniDrop2 As System.Windows.Forms.MenuItem
    Friend WithEvents mniDrop3 As System.Windows.Forms.MenuItem
    Friend WithEvents mniDrop4 As System.Windows.Forms.MenuItem
    Friend WithEvents btnJoin As System.Windows.Forms.Button
    Friend WithEvents mniDrop5 As System.Windows.Forms.MenuItem
    Friend WithEvents mniCombine1 As System.Windows.Forms.MenuItem
    Friend WithEvents mniCombine2 As System.Windows.Forms.MenuItem
    Friend WithEvents mniCombine3 As System.Windows.Forms.MenuItem
    Friend WithEvents picLogo2 As System.Windows.Forms.PictureBox
    Friend WithEvents mniCombine4 As System.Windows.Forms.MenuItem
    Friend WithEvents mniCombine5 As System.Windows.Forms.MenuItem
    Friend WithEvents tbcPanels As System.Windows.Forms.TabControl
    Friend WithEvents btnFindNewFile As System.Windows.Forms.Button
    Friend WithEvents tbpDrop As System.Windows.Forms.TabPage
    Friend WithEvents tbpCombine As System.Windows.Forms.TabPage
    Friend WithEvents pgbActual As System.Windows.Forms.ProgressBar
    Friend WithEvents txtNewFile As System.Windows.Forms.TextBox
    Friend WithEvents lblFileToDrop As System.Windows.Forms.Label
    Friend WithEvents txtFileToDrop As System.Windows.Forms.TextBox
    Friend WithEvents btnFindFileToDrop As System.Windows.Forms.Button
    Friend WithEvents ofdFindFileToDrop As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblNewFile As System.Windows.Forms.Label
    Friend WithEvents lblDestinationFolder As System.Windows.Forms.Label
    Friend WithEvents txtDestinationFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnDestinationFolder As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents sfdFileDrop As System.Windows.Forms.SaveFileDialog
    Friend WithEvents chkSaveInfoFile As System.Windows.Forms.CheckBox
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents txtSaveInfoFile As System.Windows.Forms.TextBox
    Friend WithEvents btnDrop As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnExitDrop As System.Windows.Forms.Button
    Friend WithEvents lblInfoFile As System.Windows.Forms.Label
    Friend WithEvents txtInfoFile As System.Windows.Forms.TextBox
    Friend WithEvents lstFiles As System.Windows.Forms.ListBox
    Friend WithEvents btnFindInfoFile As System.Windows.Forms.Button
    Friend WithEvents btnReadInfoFile As System.Windows.Forms.Button
    Friend WithEvents lblComposeFile As System.Windows.Forms.Label
    Friend WithEvents lblListFiles As System.Windows.Forms.Label
    Friend WithEvents txtComposeFile As System.Windows.Forms.TextBox
    Friend WithEvents btnFilePlace As System.Windows.Forms.Button
End Class
