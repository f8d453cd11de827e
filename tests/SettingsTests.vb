Imports System.IO
Imports Microsoft.Win32
Imports Xunit

Public Class SettingsTests
    <Fact>
    Public Sub SettingsAreRestoredOnNextStart()
        ' The first form changes the tab, unit, size value and window bounds, then closes.
        ' ShowMain(False) keeps the registry, so whatever the second form shows was stored when
        ' the first one closed.
        Using oForm = ShowMain()
            oForm.tbcPanels.SelectedIndex = 1
            oForm.cboUnitSize.SelectedIndex = 1
            oForm.nudSize.Value = 5000
            oForm.Location = New Drawing.Point(40, 30)
            oForm.Size = New Drawing.Size(800, 500)
            oForm.Close()
        End Using
        Using oForm = ShowMain(False)
            Assert.Equal({"1", "1", "5000"}, {oForm.tbcPanels.SelectedIndex.ToString, oForm.cboUnitSize.SelectedIndex.ToString, oForm.nudSize.Value.ToString})
            ' Bounds must come back exactly, in the Normal window state.
            Assert.Equal(New Drawing.Rectangle(40, 30, 800, 500), oForm.Bounds)
            Assert.Equal(FormWindowState.Normal, oForm.WindowState)
        End Using
    End Sub

    <Fact>
    Public Sub RecentListsKeepFiveNewestFirstAndFillTheirTab()
        Dim strRoot = NewFolder()
        ' Each source is 11000 bytes, more than one 10 kB piece, so every split goes ahead.
        Dim aSources = {"a", "b", "c", "d", "e", "f"}.Select(Function(s) MakeFile(Path.Combine(strRoot, s & ".bin"), 11000)).ToArray()
        Dim strTarget = Path.Combine(strRoot, "joined.bin")
        Using oForm = ShowMain()
            Assert.False(oForm.mniDropFiles.Visible)
            Dim intSplit = 0
            ' Splits run a, b, c, a, d, e, f, each into a new out folder. Re-splitting a moves it
            ' to the front instead of adding it twice, and b, the oldest of six, falls off.
            For Each i In {0, 1, 2, 0, 3, 4, 5}
                intSplit += 1
                Split(oForm, aSources(i), Path.Combine(strRoot, "out" & intSplit))
            Next
            ' Menu texts shorten each path to its first 3 characters, "..." and its last 24,
            ' newest first: f, e, d, a, c.
            Dim aShort = {5, 4, 3, 0, 2}.Select(Function(i) aSources(i).Substring(0, 3) & "..." & aSources(i).Substring(aSources(i).Length - 24))
            Assert.Equal(aShort, {oForm.mniDrop1, oForm.mniDrop2, oForm.mniDrop3, oForm.mniDrop4, oForm.mniDrop5}.Select(Function(m) m.Text))
            Assert.True(oForm.mniDropFiles.Visible)

            ' One join of a's first two pieces makes the join recent menu appear, with a single
            ' entry.
            AddPieces(oForm, Path.Combine(strRoot, "out1", "a1.___"), Path.Combine(strRoot, "out1", "a2.___"))
            oForm.txtComposeFile.Text = strTarget
            Answering(DialogResult.Yes, AddressOf oForm.btnJoin.PerformClick)
            Assert.True(oForm.mniCombineFiles.Visible)
            Assert.False(oForm.mniCombine2.Visible)

            ' mniDrop3 holds d: clicking it fills the source box and switches to the split tab.
            ' mniCombine1 likewise fills the target and switches to the join tab.
            oForm.mniDrop3.PerformClick()
            Assert.Equal(aSources(3), oForm.txtFileToDrop.Text)
            Assert.Equal(0, oForm.tbcPanels.SelectedIndex)
            oForm.mniCombine1.PerformClick()
            Assert.Equal(strTarget, oForm.txtComposeFile.Text)
            Assert.Equal(1, oForm.tbcPanels.SelectedIndex)
            File.Delete(aSources(2))
            ' mniDrop5 holds c, deleted just before, so the click raises only a warning.
            Assert.Equal("Varování: Soubor určený k rozdělení nebyl nalezen!", Assert.Single(Answering(DialogResult.OK, AddressOf oForm.mniDrop5.PerformClick)))
            oForm.Close()
        End Using
        Using oForm = ShowMain(False)
            ' Substring(6) skips the 3-character start and the "..."; after a restart the newest
            ' entries still lead both lists.
            Assert.Equal(aSources(5).Substring(aSources(5).Length - 24), oForm.mniDrop1.Text.Substring(6))
            Assert.Equal(strTarget.Substring(strTarget.Length - 24), oForm.mniCombine1.Text.Substring(6))
        End Using
    End Sub

    <Theory>
    <InlineData("btnExitDrop", 0)>
    <InlineData("btnExitJoin", 1)>
    Public Sub ExitButtonsEndTheProgramAndSaveSettings(ByVal strButton As String, ByVal intTab As Integer)
        Registry.CurrentUser.DeleteSubKeyTree("Software\JALVAVIO-Soft\FileRS", False)
        Dim oStart As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FileRS.Tests.exe") & """ " & strButton & " " & intTab) With {.UseShellExecute = False}
        Using oChild = Process.Start(oStart)
            Assert.True(oChild.WaitForExit(60000))
            ' Exit code 0 within 60 s shows the button ended the program itself. ActivePanel
            ' holding the tab index as text shows the settings were saved on the way out.
            Assert.Equal(0, oChild.ExitCode)
        End Using
        Using oKey = Registry.CurrentUser.OpenSubKey("Software\JALVAVIO-Soft\FileRS\Options")
            Assert.Equal(intTab.ToString, oKey.GetValue("ActivePanel"))
        End Using
    End Sub
End Class

''' <summary>
''' Run by ExitButtonsEndTheProgramAndSaveSettings in a process of its own, since the exit buttons end
''' the process: shows frmMain on tab args(1) and clicks the button args(0). Exit code 3 means it
''' did not end the program.
''' </summary>
Friend Module ExitChild
    Sub Main(ByVal args() As String)
        Dim oForm As New FileRS.FileRSLogic.frmMain
        AddHandler oForm.Shown, Sub()
                                    oForm.tbcPanels.SelectedIndex = CInt(args(1))
                                    ' The tab is selected only once the form is shown.
                                    ' Controls.Find searches nested containers, so it reaches
                                    ' buttons that sit on tab pages.
                                    CType(oForm.Controls.Find(args(0), True)(0), Button).PerformClick()
                                End Sub
        Application.Run(oForm)
        Environment.Exit(3)
    End Sub
End Module
