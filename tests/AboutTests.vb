Imports System.IO
Imports Xunit
Imports FileRS.FileRSLogic

Public Class AboutTests
    <Fact>
    Public Sub AboutShowsVersionAndBuiltInOrFileLicence()
        Dim aShown As String() = Nothing
        ' ShowMain clears stored settings first. The 50 ms timer keeps polling the open forms
        ' while mniAbout's click runs, so it can reach the About window that the click opens, read
        ' it and click OK to close it.
        Using oForm = ShowMain(), oTimer As New Timer With {.Interval = 50}
            AddHandler oTimer.Tick, Sub()
                                        Dim oAbout = Application.OpenForms.OfType(Of frmAbout)().FirstOrDefault()
                                        If oAbout IsNot Nothing Then
                                            aShown = {oAbout.lblVersion.Text, oAbout.txtLicence.Text}
                                            oAbout.btnOk.PerformClick()
                                        End If
                                    End Sub
            oTimer.Start()
            oForm.mniAbout.PerformClick()
        End Using
        ' aShown(0) is the version label: "Verze: " followed by the ProductVersion read from the
        ' file of the assembly holding frmAbout. aShown(1) is the licence text, built in while no
        ' licence.txt exists.
        Assert.Equal("Verze: " & FileVersionInfo.GetVersionInfo(GetType(frmAbout).Assembly.Location).ProductVersion, aShown(0))
        Assert.StartsWith("Licenční informace" & vbCrLf & "1. Program FileRS.exe", aShown(1))

        ' With licence.txt beside the program, a new frmAbout shows its text. The Finally deletes
        ' the file so later tests see the built-in licence again.
        Dim strLicence = Path.Combine(Application.StartupPath, "licence.txt")
        File.WriteAllText(strLicence, "Vlastní licence")
        Try
            Using oAbout As New frmAbout
                Assert.Equal("Vlastní licence", oAbout.txtLicence.Text)
            End Using
        Finally
            File.Delete(strLicence)
        End Try
    End Sub
End Class
