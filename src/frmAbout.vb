Imports System.IO

''' <summary>
''' Formulář obsahující základní informace o programu a autorovi.
''' </summary>
Public Class frmAbout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The licence file is optional; without it a built-in text is shown, so the dialog never opens
    ''' with an empty licence box.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        'Přiřazení nápovědy
        hlpApplication.HelpNamespace = Application.StartupPath & "\" & cstrHelpFile
        'Načtení licenčního textu
        If File.Exists(Application.StartupPath & "\" & cstrLicenceFile) = True Then
            'Soubor existuje - načtení obsahu do textboxu pro licenci.
            Dim oReader As New StreamReader(Application.StartupPath & "\" & cstrLicenceFile)
            oReader.BaseStream.Seek(0, SeekOrigin.Begin)
            txtLicence.Text = oReader.ReadToEnd
            oReader.Close()
            oReader = Nothing
        Else
            'Soubor neexistuje - licence zůstane defaultní
            txtLicence.Text = "Licenční informace" & Chr(13) & Chr(10)
            ' Lines are joined with CR LF (Chr(13) & Chr(10)) so a multiline text box shows each
            ' point on its own line.
            txtLicence.Text &= "1. Program FileRS.exe je jako freeware určen pro volné použití a šíření jeho uživateli výhradně pro jejich interní potřebu." & Chr(13) & Chr(10)
            txtLicence.Text &= "2. Program není možné prodávat, pronajímat nebo jeho prostřednictvím poskytovat komerční služby přímo zákazníkům." & Chr(13) & Chr(10)
            txtLicence.Text &= "3. Program je možné distribuovat výhradně jako celek včetně nápovědy jako dílo jeho autora - ExampleTools. Není možné jej vydávat za dílo jiné fyzické nebo právnické osoby." & Chr(13) & Chr(10)
            txtLicence.Text &= "4. Autor programu není odpovědný za případné škody způsobené použitím programu."
        End If
        lblVersion.Text = "Verze: " & Application.ProductVersion
        'Prolikvi radek s linkem na tvurce
        lnlCreator.Links.Add(0, lnlCreator.Text.Length, "www.exampletools.example")
    End Sub

    ''' <summary>
    ''' Both names are resolved against Application.StartupPath, so the help and licence files must
    ''' sit next to the executable.
    ''' </summary>
    Const cstrHelpFile As String = "FileRS.chm"
    Const cstrLicenceFile As String = "licence.txt"

    Private Sub lnlCreator_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnlCreator.LinkClicked
        ' LinkData holds the address set in the constructor; Process.Start hands it to the shell,
        ' which opens the default handler.
        System.Diagnostics.Process.Start(e.Link.LinkData)
    End Sub
End Class
