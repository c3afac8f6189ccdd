Imports Final_Fantasy_XIII_2

''' <summary>The item tables (ItemHandler) and the monster list (MonsterHandler).</summary>
Public Class HandlerTests
    Implements IDisposable

    ''' <summary>
    ''' GetTempFileName creates the empty file; every test overwrites it, and Dispose removes it.
    ''' </summary>
    Private ReadOnly _file As String = Path.GetTempFileName()

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(_file)
    End Sub

    <Fact>
    Public Sub LooksItemsUpByNameOrByCode()
        ' Each line is an item code and a display name separated by one colon, and lines are split
        ' on line feeds.
        File.WriteAllText(_file, "7583_A:Iron Blade" & vbLf & "7613_B:Silver Ring")
        Dim items As New ItemHandler(_file)
        Assert.Equal(2, items.Count)
        ' Names and codes are both matched without regard to case.
        Assert.Equal("7613_B", items.GetItem("silver ring").ID)
        Assert.Equal("Iron Blade", items.GetItem("7583_a").ToString())
        ' ReplaceHexigit swaps a known code for its name and returns anything unknown unchanged.
        Assert.Equal("Silver Ring", items.ReplaceHexigit("7613_B"))
        Assert.Equal("unknown", items.ReplaceHexigit("unknown"))
        Assert.Null(items.GetItem("unknown"))
    End Sub

    <Fact>
    Public Sub ListsHeldOpenForReadingElsewhereStillLoad()
        File.WriteAllText(_file, "7583_A:Iron Blade")
        ' Another reader holds the file with read sharing, and both handlers must still load it.
        Using held As New FileStream(_file, FileMode.Open, FileAccess.Read, FileShare.Read)
            Assert.Equal(1, New ItemHandler(_file).Count)
        End Using
        File.WriteAllText(_file, "Goblin=6D5F676F626C696E:gobl:0102:0304:05")
        Using held As New FileStream(_file, FileMode.Open, FileAccess.Read, FileShare.Read)
            Assert.Equal(1, New MonsterHandler(_file).Count)
        End Using
    End Sub

    <Fact>
    Public Sub RejectsMissingFilesAndLinesWithoutExactlyOneColon()
        Assert.ThrowsAny(Of Exception)(Function() New ItemHandler(_file & ".missing"))
        ' The blank line between the entries has no colon, which makes the load fail.
        File.WriteAllText(_file, "7583_A:Iron Blade" & vbLf & vbLf & "7613_B:Ring")
        Assert.Throws(Of InvalidOperationException)(Function() New ItemHandler(_file))
        File.WriteAllText(_file, "7583_A:Iron:Blade")
        Assert.Throws(Of InvalidOperationException)(Function() New ItemHandler(_file))
    End Sub

    <Fact>
    Public Sub FindsMonstersByNameAndByTheEntryCodeReadFromASlot()
        ' Each monster line is a name, '=', then five colon-separated fields: entry code, internal
        ' name, base, skill and extra data.
        File.WriteAllText(_file, "Goblin=6D5F676F626C696E:gobl:0102:0304:05" & vbLf & "Flan=6D5F666C616E:flan:00:00:00")
        Dim monsters As New MonsterHandler(_file)
        Dim goblin = monsters.FindEnemyBasedOnId("GOBLIN")
        Assert.Equal({"6D5F676F626C696E", "gobl", "0102", "0304", "05"}, {goblin.EntryCode, goblin.InternalName, goblin.BaseData, goblin.SkillData, goblin.ExtraData})
        ' GetRawMonster takes the text read from a save slot and returns the very record that
        ' GetByName returns; with no match it gives Nothing.
        Assert.Same(monsters.GetByName("Flan"), monsters.GetRawMonster("m_flan"))
        Assert.Null(monsters.GetRawMonster("m_none"))
    End Sub

    <Fact>
    Public Sub RejectsLinesThatBreakTheListFormat()
        ' In order: four fields instead of five, two '=' signs, and an entry code that isn't hex.
        For Each line In {"Goblin=6D5F:gobl:00:00", "Goblin=6D=5F:gobl:00:00:00", "Goblin=XYZ:gobl:00:00:00"}
            File.WriteAllText(_file, line)
            Assert.ThrowsAny(Of Exception)(Function() New MonsterHandler(_file))
        Next
    End Sub

End Class
