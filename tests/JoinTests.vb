Imports System.IO
Imports Xunit
Imports FileRS.FileRSLogic

Public Class JoinTests
    <Fact>
    Public Sub InfoFileJoinGivesBackTheOriginal()
        Dim strRoot = NewFolder()
        ' 25000 bytes in 10 kB pieces gives movie1 to movie3, of 10240, 10240 and 4520 bytes.
        Dim strSource = MakeFile(Path.Combine(strRoot, "movie.avi"), 25000)
        Dim strOut = Path.Combine(strRoot, "out")
        Dim strTarget = Path.Combine(strRoot, "joined.avi")
        Using oForm = ShowMain()
            Split(oForm, strSource, strOut)
            oForm.tbcPanels.SelectedIndex = 1
            oForm.txtInfoFile.Text = Path.Combine(strOut, "movie.xml")
            ' With every piece present at its recorded size, reading the info file raises no box.
            ' It sets the target to the original name in the output folder and lists the pieces in
            ' order.
            Assert.Empty(Answering(DialogResult.Yes, AddressOf oForm.btnReadInfoFile.PerformClick))
            Assert.Equal(strOut & "\movie.avi", oForm.txtComposeFile.Text)
            Assert.Equal({strOut & "\movie1.___", strOut & "\movie2.___", strOut & "\movie3.___"}, oForm.lstFiles.Items.Cast(Of String))
            oForm.txtComposeFile.Text = strTarget
            ' Another program holds a piece open for reading and lets others only read it.
            Using oReader As New FileStream(Path.Combine(strOut, "movie1.___"), FileMode.Open, FileAccess.Read, FileShare.Read)
                ' The join still ends with a single Informace box while movie1 is open with
                ' FileShare.Read, so the pieces must be opened for reading only, with other
                ' readers allowed.
                Assert.StartsWith("Informace:", Assert.Single(Answering(DialogResult.Yes, AddressOf oForm.btnJoin.PerformClick)))
            End Using
        End Using
        Assert.Equal(File.ReadAllBytes(strSource), File.ReadAllBytes(strTarget))
    End Sub

    <Fact>
    Public Sub FileOver2GBSplitsAndJoinsBack()
        Dim strRoot = NewFolder()
        Dim strSource = Path.Combine(strRoot, "big.bin")
        Dim strOut = Path.Combine(strRoot, "out")
        Dim strTarget = Path.Combine(strRoot, "joined.bin")
        ' The file is 2 GiB plus 100 bytes. With nudSize 1024 and the default MB unit each piece
        ' is 1073741824 bytes, so the pieces are 1 GiB, 1 GiB and 100 bytes, and offsets go past
        ' Integer range.
        Dim lngLength As Long = 2147483648L + 100
        ' The marks are the first byte, the last byte of piece one, the first byte of piece two
        ' and the last byte of the file. Each gets 1 + mark Mod 250, never 0: for example,
        ' 1073741823 gets 74 and 1073741824 gets 75.
        Dim aMarks = {0L, 1073741823L, 1073741824L, lngLength - 1}
        Using oSource = File.Create(strSource)
            oSource.SetLength(lngLength)
            For Each lngMark In aMarks
                oSource.Position = lngMark
                oSource.WriteByte(CByte(1 + lngMark Mod 250))
            Next
        End Using
        Try
            Using oForm = ShowMain()
                oForm.txtFileToDrop.Text = strSource
                oForm.txtDestinationFolder.Text = strOut
                oForm.nudSize.Value = 1024
                oForm.chkSaveInfoFile.Checked = True
                ' Index 1 is the second box raised during the split.
                Assert.StartsWith("Informace:", Answering(DialogResult.Yes, AddressOf oForm.btnDrop.PerformClick)(1))
                Assert.Equal({1073741824L, 1073741824L, 100L}, {1, 2, 3}.Select(Function(i) New FileInfo(Path.Combine(strOut, "big" & i & ".___")).Length))
                oForm.tbcPanels.SelectedIndex = 1
                oForm.txtInfoFile.Text = Path.Combine(strOut, "big.xml")
                Assert.Empty(Answering(DialogResult.Yes, AddressOf oForm.btnReadInfoFile.PerformClick))
                oForm.txtComposeFile.Text = strTarget
                Assert.StartsWith("Informace:", Assert.Single(Answering(DialogResult.Yes, AddressOf oForm.btnJoin.PerformClick)))
            End Using
            Using oTarget = File.OpenRead(strTarget)
                Assert.Equal(lngLength, oTarget.Length)
                For Each lngMark In aMarks
                    oTarget.Position = lngMark
                    Assert.Equal(1 + lngMark Mod 250, oTarget.ReadByte())
                Next
            End Using
        Finally
            ' The Finally removes the root folder, so several GB of source, pieces and joined file
            ' don't stay in the temp path even when an assert fails.
            Directory.Delete(strRoot, True)
        End Try
    End Sub

    <Fact>
    Public Sub HandMadeListJoinsInListOrder()
        Dim strRoot = NewFolder()
        ' Pieces a, b and c are 100, 101 and 102 bytes, so a wrong order changes the joined bytes.
        Dim aPieces = {"a", "b", "c"}.Select(Function(s, i) MakeFile(Path.Combine(strRoot, s & ".___"), 100 + i)).ToArray()
        Dim strTarget = Path.Combine(strRoot, "new", "joined.bin")
        Using oForm = ShowMain()
            AddPieces(oForm, aPieces)
            ' After the third add the last item is selected: it can move up but not down.
            Assert.Equal({True, False, True}, {oForm.btnUp.Enabled, oForm.btnDown.Enabled, oForm.btnRemove.Enabled})
            ' Moving c up gives the order a, c, b. With c in the middle, both directions are
            ' enabled.
            oForm.btnUp.PerformClick()
            Assert.Equal({True, True}, {oForm.btnUp.Enabled, oForm.btnDown.Enabled})
            ' Join stays disabled while the target box is empty.
            Assert.False(oForm.btnJoin.Enabled)
            oForm.txtComposeFile.Text = strTarget
            Dim lstBoxes = Answering(DialogResult.Yes, AddressOf oForm.btnJoin.PerformClick)
            ' The target's folder "new" doesn't exist yet, so the first box is a question about
            ' the folder, answered Yes.
            Assert.StartsWith("Otázka: Adresář", lstBoxes(0))
            Assert.Equal({aPieces(0), aPieces(2), aPieces(1)}.SelectMany(AddressOf File.ReadAllBytes), File.ReadAllBytes(strTarget))

            ' A single entry after one removal shows that the earlier join left the list empty and
            ' that the removal took b, the last one added.
            AddPieces(oForm, aPieces(0), aPieces(1))
            oForm.txtComposeFile.Text = strTarget
            Assert.True(oForm.btnJoin.Enabled)
            oForm.btnRemove.PerformClick()
            Assert.Equal(aPieces(0), Assert.Single(oForm.lstFiles.Items))
            ' One piece is not enough to join.
            Assert.False(oForm.btnJoin.Enabled)
            oForm.btnRemove.PerformClick()
            Assert.False(oForm.btnRemove.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub JoinStopsOnMissingPieceWrongSizeOrBadInfoFile()
        Dim strRoot = NewFolder()
        Dim strPiece = MakeFile(Path.Combine(strRoot, "a.___"), 100)
        Dim strTarget = Path.Combine(strRoot, "joined.bin")
        Using oForm = ShowMain()
            AddPieces(oForm, strPiece, Path.Combine(strRoot, "gone.___"))
            oForm.txtComposeFile.Text = strTarget
            ' The missing second piece stops the join with one error naming its path, and the
            ' target is never created.
            Assert.StartsWith("Chyba: Program nenašel soubor " & Path.Combine(strRoot, "gone.___") & " !", Assert.Single(Answering(DialogResult.Yes, AddressOf oForm.btnJoin.PerformClick)))
            Assert.False(File.Exists(strTarget))

            ' Remove drops gone.___; adding a.___ again gives two entries, counted later.
            oForm.btnRemove.PerformClick()
            AddPieces(oForm, strPiece)
            MakeFile(strTarget, 5)
            ' With the target already present, the join asks first; answering No keeps the 5-byte
            ' file.
            Assert.StartsWith("Otázka: Velký soubor", Assert.Single(Answering(DialogResult.No, AddressOf oForm.btnJoin.PerformClick)))
            Assert.Equal(5, New FileInfo(strTarget).Length)

            Dim oInfo As New clsInfoFile
            oInfo.Create(Path.Combine(strRoot, "a.xml"), "a.bin", 200, 10, "kB")
            oInfo.AddItem("a.___", 99, 1)
            oInfo.Save()
            oForm.txtInfoFile.Text = Path.Combine(strRoot, "a.xml")
            ' The info file records 99 bytes for a.___, which has 100. The size report is the only
            ' box, and the list keeps its two entries.
            Assert.Contains("Dílčí soubor a.___ má jinou než očekávanou velikost!", Assert.Single(Answering(DialogResult.No, AddressOf oForm.btnReadInfoFile.PerformClick)))
            Assert.Equal(2, oForm.lstFiles.Items.Count)

            oForm.txtInfoFile.Text = MakeFile(Path.Combine(strRoot, "bad.xml"), 50)
            ' A 50-byte file of raw test bytes can't be read as an info file, so reading stops
            ' with one error and the list again stays at two.
            Assert.StartsWith("Chyba: Nepodařilo se načíst údaje", Assert.Single(Answering(DialogResult.Yes, AddressOf oForm.btnReadInfoFile.PerformClick)))
            Assert.Equal(2, oForm.lstFiles.Items.Count)
        End Using
    End Sub
End Class
