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
