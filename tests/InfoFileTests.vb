Imports System.IO
Imports Xunit
Imports FileRS.FileRSLogic

Public Class InfoFileTests
    <Fact>
    Public Sub InfoFileRoundTripsAndRefusesBadInput()
        Dim strRoot = NewFolder()
        Dim strXml = Path.Combine(strRoot, "x.xml")
        Dim oInfo As New clsInfoFile
        ' Save before Create has nothing to write and returns False.
        Assert.False(oInfo.Save())
        Assert.True(oInfo.Create(strXml, Path.Combine(strRoot, "x.bin"), 30, 1, "MB"))
        oInfo.AddItem("x1.___", 20, 1)
        oInfo.AddItem("x2.___", 10, 2)
        Assert.True(oInfo.Save())

        Dim oRead As New clsInfoFile
        Assert.True(oRead.Load(strXml))
        ' Load brings back every header value Create stored, and ItemCount counts the two AddItem
        ' calls.
        Assert.Equal({"x.bin", "30", "1", "MB", "2"}, {oRead.FileName, oRead.Size.ToString, oRead.ItemSize.ToString, oRead.UnitSize, oRead.ItemCount.ToString})
        ' The indexer is zero-based: oRead(1) is the second item added, with size 10 and ItemIndex
        ' 2.
        Assert.Equal({"x2.___", "10", "2"}, {oRead(1).FileName, oRead(1).FileSize.ToString, oRead(1).ItemIndex.ToString})
        Dim oList As New ListBox
        oList.Items.Add("old")
        Assert.True(oRead.GetListItem(oList.Items))
        ' GetListItem leaves only the item names, in item order; the earlier "old" entry is gone.
        Assert.Equal({"x1.___", "x2.___"}, oList.Items.Cast(Of String))

        MakeFile(Path.Combine(strRoot, "x1.___"), 20)
        MakeFile(Path.Combine(strRoot, "x2.___"), 9)
        ' x1 matches its recorded 20 bytes, so only x2 (9 bytes against 10) yields a line, ending
        ' in vbCrLf.
        Assert.Equal("Dílčí soubor x2.___ má jinou než očekávanou velikost!" & vbCrLf, oRead.FileInfoCheck(strRoot))
        File.Delete(Path.Combine(strRoot, "x1.___"))
        Assert.StartsWith("Ve specifikovaném adresáři  chybí dílčí soubor x1.___ !", oRead.FileInfoCheck(strRoot))
        Assert.StartsWith("Specifikovaný adresář", oRead.FileInfoCheck(Path.Combine(strRoot, "none")))

        Dim strBody = File.ReadAllText(strXml)
        ' A DOCTYPE before the data, or a file with items but no header (the next write), each
        ' makes Load return False.
        File.WriteAllText(strXml, "<!DOCTYPE NewDataSet []>" & strBody.Substring(strBody.IndexOf("<NewDataSet")))
        Assert.False(oRead.Load(strXml))
        File.WriteAllText(strXml, "<NewDataSet><ItemsInfo><ItemName>x1.___</ItemName></ItemsInfo></NewDataSet>")
        Assert.False(oRead.Load(strXml))

        oRead.Dispose()
        ' After Dispose the data behind ItemCount is gone, so reading it throws
        ' NullReferenceException.
        Assert.Throws(Of NullReferenceException)(Function() oRead.ItemCount)
    End Sub
End Class
