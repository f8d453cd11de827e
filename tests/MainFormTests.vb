Imports Xunit

Public Class MainFormTests
    <Fact>
    Public Sub StartShowsBothTabsWithMBAndSplitDisabled()
        Using oForm = ShowMain()
            Assert.True(oForm.Visible)
            ' Tab pages are compared by Name in order: the split tab at index 0 and the join tab
            ' at index 1, the indexes the other tests select.
            Assert.Equal({"tbpDrop", "tbpCombine"}, oForm.tbcPanels.TabPages.Cast(Of TabPage).Select(Function(p) p.Name))
            Assert.Equal("MB", oForm.cboUnitSize.SelectedItem)
            Assert.False(oForm.btnDrop.Enabled)
            Assert.NotNull(oForm.pgbActual)
        End Using
    End Sub
End Class
