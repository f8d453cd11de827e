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

    Friend WithEvents hlpApplication As System.Windows.Forms.HelpProvider
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents picProgramLogo As System.Windows.Forms.PictureBox
    Friend WithEvents txtLicence As System.Windows.Forms.TextBox
    Friend WithEvents lnlCreator As System.Windows.Forms.LinkLabel
    Friend WithEvents lblProgramName As System.Windows.Forms.Label
    Friend WithEvents lblCopyRight As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
End Class
