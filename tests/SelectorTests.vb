Public Class SelectorTests
    <Fact>
    Public Sub DabEntrySetAndClearedFreesItsId()
        Dim dab As New SelectorModule.DabSelector
        dab.Initialize()
        Dim entry = dab.get_entry(12)
        entry.set_dest("GL:3 - Hall")
        dab.set_entry(entry)
        Assert.DoesNotContain(12, dab.get_valid_id())
        Assert.Equal("GL:3", dab.get_entry(12).get_addr())
        entry.clear_dest()
        dab.set_entry(entry)
        Assert.Contains(12, dab.get_valid_id())
    End Sub
End Class
