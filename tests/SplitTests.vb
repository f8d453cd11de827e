Imports System.IO
Imports Xunit
Imports FileRS.FileRSLogic

Public Class SplitTests
    <Fact>
    Public Sub SplitWritesPiecesAndInfoFile()
        Dim strRoot = NewFolder()
        Dim strSource = MakeFile(Path.Combine(strRoot, "movie.avi"), 25000)
        Dim strOut = Path.Combine(strRoot, "out")
        ' Another program holds the source open for reading and lets others only read it.
        Using oForm = ShowMain(), oReader As New FileStream(strSource, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim lstBoxes = Split(oForm, strSource, strOut)
            Assert.Equal(2, lstBoxes.Count)
            ' A successful split raises two boxes, the second captioned Informace, and clears the
            ' source box.
            Assert.StartsWith("Informace:", lstBoxes(1))
            Assert.Equal("", oForm.txtFileToDrop.Text)
        End Using
        Dim aSource = File.ReadAllBytes(strSource)
        ' 25000 bytes in 10240-byte pieces gives two full pieces and 25000 − 20480 = 4520 left
        ' over.
        Dim aSizes = {10240, 10240, 4520}
        Dim oInfo As New clsInfoFile
        Assert.True(oInfo.Load(Path.Combine(strOut, "movie.xml")))
        ' The info file keeps only the source's file name, the total length, and the piece size
        ' with its unit.
        Assert.Equal({"movie.avi", "25000", "10", "kB"}, {oInfo.FileName, oInfo.Size.ToString, oInfo.ItemSize.ToString, oInfo.UnitSize})
        Assert.Equal(3, oInfo.ItemCount)
        For i = 0 To 2
            Dim strPiece = "movie" & (i + 1) & ".___"
            ' Piece i holds the source bytes from offset i × 10240. Its info entry has the
            ' matching name, size and one-based index.
            Assert.Equal(aSource.Skip(i * 10240).Take(aSizes(i)), File.ReadAllBytes(Path.Combine(strOut, strPiece)))
            Assert.Equal(strPiece, oInfo(i).FileName)
            Assert.Equal(aSizes(i), oInfo(i).FileSize)
            Assert.Equal(i + 1, oInfo(i).ItemIndex)
        Next
    End Sub

    <Fact>
    Public Sub SplitRefusesSmallOrMissingSourceAndAsksBeforeNonEmptyFolder()
        Dim strRoot = NewFolder()
        Dim strOut = Path.Combine(strRoot, "out")
        Using oForm = ShowMain()
            oForm.cboUnitSize.SelectedIndex = 1
            ' Exactly 10240 bytes fits in one 10 kB piece, so the split is refused and the output
            ' folder is never created.
            oForm.txtFileToDrop.Text = MakeFile(Path.Combine(strRoot, "small.bin"), 10240)
            oForm.txtDestinationFolder.Text = strOut
            Dim lstBoxes = Answering(DialogResult.Yes, AddressOf oForm.btnDrop.PerformClick)
            Assert.StartsWith("Chyba: Soubor je zbytečné rozdělovat", Assert.Single(lstBoxes))
            Assert.False(Directory.Exists(strOut))

            oForm.txtFileToDrop.Text = Path.Combine(strRoot, "missing.bin")
            lstBoxes = Answering(DialogResult.Yes, AddressOf oForm.btnDrop.PerformClick)
            Assert.Equal("Chyba: Soubor určený k rozdělení neexistuje!", Assert.Single(lstBoxes))

            ' strRoot already holds small.bin and other.txt. The non-empty-folder question is
            ' answered No, so no piece is written.
            MakeFile(Path.Combine(strRoot, "other.txt"), 1)
            oForm.txtFileToDrop.Text = MakeFile(Path.Combine(strRoot, "big.bin"), 30000)
            oForm.txtDestinationFolder.Text = strRoot
            lstBoxes = Answering(DialogResult.No, AddressOf oForm.btnDrop.PerformClick)
            Assert.StartsWith("Otázka: Cílový adresář " & strRoot & " pro uložení dílčích souborů není prázdný!", Assert.Single(lstBoxes))
            Assert.False(File.Exists(Path.Combine(strRoot, "big1.___")))

            ' 2048 MB typed into the spinner would not fit an Integer byte count.
            oForm.cboUnitSize.SelectedIndex = 0
            ' 2048 × 1048576 = 2147483648, one over Integer.MaxValue. The expected result is the
            ' same refusal as for a file too small to split.
            oForm.nudSize.Text = "2048"
            Assert.StartsWith("Chyba: Soubor je zbytečné rozdělovat", Assert.Single(Answering(DialogResult.Yes, AddressOf oForm.btnDrop.PerformClick)))
        End Using
    End Sub
End Class
