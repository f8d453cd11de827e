Partial Class frmAbout

    'Form overrides dispose to clean up the component list.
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
        Me.picProgramLogo = New System.Windows.Forms.PictureBox
        Me.lblProgramName = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblCopyRight = New System.Windows.Forms.Label
        Me.lnlCreator = New System.Windows.Forms.LinkLabel
        Me.txtLicence = New System.Windows.Forms.TextBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.hlpApplication = New System.Windows.Forms.HelpProvider
        CType(Me.picProgramLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picProgramLogo
        '
        Me.picProgramLogo.Location = New System.Drawing.Point(8, 8)
        Me.picProgramLogo.Name = "picProgramLogo"
        Me.picProgramLogo.Size = New System.Drawing.Size(64, 64)
        Me.picProgramLogo.TabIndex = 0
        Me.picProgramLogo.TabStop = False
        '
        'lblProgramName
        '
        Me.lblProgramName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblProgramName.Location = New System.Drawing.Point(80, 8)
        Me.lblProgramName.Name = "lblProgramName"
        Me.lblProgramName.Size = New System.Drawing.Size(304, 22)
        Me.lblProgramName.TabIndex = 1
        Me.lblProgramName.Text = "FileRS - rozdělení a sloučení souborů"
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(80, 34)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(304, 16)
        Me.lblVersion.TabIndex = 2
        Me.lblVersion.Text = "Verze:"
        '
        'lblCopyRight
        '
        Me.lblCopyRight.Location = New System.Drawing.Point(80, 52)
        Me.lblCopyRight.Name = "lblCopyRight"
        Me.lblCopyRight.Size = New System.Drawing.Size(304, 16)
        Me.lblCopyRight.TabIndex = 3
        Me.lblCopyRight.Text = "Copyright © ExampleTools"
        '
        'lnlCreator
        '
        Me.lnlCreator.Location = New System.Drawing.Point(80, 70)
        Me.lnlCreator.Name = "lnlCreator"
        Me.lnlCreator.Size = New System.Drawing.Size(304, 16)
        Me.lnlCreator.TabIndex = 4
        Me.lnlCreator.Text = "www.exampletools.example"
        '
        'txtLicence
        '
        Me.txtLicence.Location = New System.Drawing.Point(8, 94)
        Me.txtLicence.Multiline = True
        Me.txtLicence.Name = "txtLicence"
        Me.txtLicence.ReadOnly = True
        Me.txtLicence.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLicence.Size = New System.Drawing.Size(376, 150)
        Me.txtLicence.TabIndex = 5
        '
        'btnOk
        '
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Location = New System.Drawing.Point(296, 252)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(88, 28)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "OK"
        '
        'frmAbout
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnOk
        Me.ClientSize = New System.Drawing.Size(392, 288)
        Me.Controls.Add(Me.picProgramLogo)
        Me.Controls.Add(Me.lblProgramName)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblCopyRight)
        Me.Controls.Add(Me.lnlCreator)
        Me.Controls.Add(Me.txtLicence)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.hlpApplication.SetShowHelp(Me, True)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "O programu FileRS"
        CType(Me.picProgramLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub


    Friend WithEvents hlpApplication As System.Windows.Forms.HelpProvider
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents picProgramLogo As System.Windows.Forms.PictureBox
    Friend WithEvents txtLicence As System.Windows.Forms.TextBox
    Friend WithEvents lnlCreator As System.Windows.Forms.LinkLabel
    Friend WithEvents lblProgramName As System.Windows.Forms.Label
    Friend WithEvents lblCopyRight As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
End Class
