' Loads monster data from a save file into the monster list view, builds monster rows from
' MonsterInfo values, and writes the item list view back into the save. LoadMonsters first fills
' ComboBox04 from the monsterlist text file. It then reads a big-endian count and, for each slot,
' an 18-byte code that MonsterHandler resolves to a name, plus a 678-byte stats record.
' WriteItemsToSave writes a count at pos - 1 and then one entry per kept row. Both methods work on
' the file named by the save field.
Imports System.IO
Partial Public NotInheritable Class Main
    Inherits Form

    Private Sub LoadMonsters()
        Me.Refresh()
        ComboBox04.Items.Clear()
        Dim itemCount As Integer
        Dim monsterList_reader As New StreamReader(New FileStream(Me.monsterlist, FileMode.Open, FileAccess.Read, FileShare.None))
        ComboBox04.BeginUpdate()
        ' Only the text before the first '=' is shown, so "Name=rest" adds "Name"; a line without
        ' '=' is added whole.
        Do While monsterList_reader.Peek() <> -1
            Dim line As String = monsterList_reader.ReadLine()
            Dim monsterCode As String() = line.Split("="c)
            ComboBox04.Items.Add(monsterCode(0))
        Loop
        monsterList_reader.Close()
        monsterList_reader.Dispose()
        monsterList_reader = Nothing
        ComboBox04.EndUpdate()
        If ComboBox04.Items.Count > 0 Then
            ComboBox04.SelectedIndex = 0
        End If
        ' The Reader starts at offset 322696, where the Int32 slot count sits just ahead of the
        ' code table.
        Dim datLoc As New Reader(Me.save, Endian.Big, 322696, FileAccess.Read, FileShare.ReadWrite)
        Dim monsterDatInfoList As New List(Of MonsterInfo)
        If ListView02.Items.Count > 0 Then
            ListView02.Items.Clear()
        End If
        itemCount = datLoc.ReadInt32()
        M_Totalcount.Text = StringTable.GetString(7879) & CStr(itemCount)
        Dim monsDatHandler As MonsterHandler = MonsterHandler.ReadMonsters(monsterlist)
        ListView02.BeginUpdate()
        For i As Integer = 0 To itemCount - 1
            ' With a count of 0 the loop never runs and the list stays empty.
            StatusLabel.Text = ProgressText(i, itemCount - 1, 0) & StringTable.GetString(14255)
            Dim monster As New MonsterInfo
            ' Codes are packed 18 bytes apart after the 4-byte count, so slot 2 starts at 322700 +
            ' 36 = 322736.
            datLoc.Position = 322700 + (i * 18)
            monster.DataOffset = datLoc.Position
            Dim monsterHex As String = datLoc.ReadString(18, Endian.Little)
            ' A code that equals a fixed string-table text, once another text is stripped out,
            ' marks an empty slot, which gets no row.
            If monsterHex.Replace(StringTable.GetString(7320), "").Equals(StringTable.GetString(9938)) Then
                Continue For
            End If
            Dim theMonster As MonsterHandler.Monster = monsDatHandler.GetRawMonster(monsterHex)
            ' Skipped slots add no row, so M_CurrentCount can end below itemCount.
            If theMonster Is Nothing Then Continue For
            monster.Name = theMonster.Name
            monster.Hex = theMonster.Hex
            monster.HexBytes = theMonster.HexBytes
            Dim X As New ListViewItem(monster.Name)
            ' Stats records are 678 bytes each, so slot 2 starts at 393984 + 1356 = 395340.
            datLoc.Position = 393984 + (i * 678)
            monster.StatsOffset = datLoc.Position
            Dim bool As String = datLoc.ReadString(4)
            datLoc.Position += 38
            Dim struct1 As String = datLoc.ReadString(128, Endian.Little)
            datLoc.Position = monster.StatsOffset + 490
            ' These two reads move the position by 143 + 17 bytes, so HP starts at StatsOffset +
            ' 650, STR at +654, MAG at +658, and ATB is the byte at +665.
            Dim struct3 As String = datLoc.ReadString(143, Endian.Little)
            Dim struct2 As String = datLoc.ReadString(17, Endian.Little)
            monster.HP = datLoc.ReadInt32
            monster.STR = datLoc.ReadInt32
            monster.MAG = datLoc.ReadInt32
            datLoc.Position += 3
            monster.ATB = datLoc.ReadByte
            X.SubItems.Add(CStr(monster.HP))
            X.SubItems.Add(CStr(monster.STR))
            X.SubItems.Add(CStr(monster.MAG))
            ' ATB is shown as a tenth of the stored value, so a byte of 35 displays 3.5.
            X.SubItems.Add(CStr(monster.ATB / 10))
            Dim mdl As ListViewItem = ListView02.Items.Add(X)
            theMonster.Dispose()
            Application.DoEvents()
            M_CurrentCount.Text = CStr(ListView02.Items.Count)
        Next
        ListView02.EndUpdate()
        StatusLabel.Text = StringTable.GetString(876)
        datLoc.Close(True, True)
        ' The next LoadMonsters call opens monsterlist with FileMode.Open, so the file has to be
        ' created again before then.
        File.Delete(monsterlist)
    End Sub

    ''' <summary>
    ''' Clears the list first, so it ends up holding only these items, in array order.
    ''' </summary>
    Private Sub AddMonstersToList(ByRef items() As MonsterInfo, ByRef list As ListView)
        'Loads the specified Monsters into the specified Listview
        If items Is Nothing OrElse list Is Nothing OrElse items.Length = 0 Then Throw New ArgumentException()

        list.Items.Clear()

        For i As Integer = 0 To items.Length - 1
            list.Items.Add(CreateMonsterItem(items(i)))
        Next
    End Sub

    Private Function CreateMonsterItem(ByRef drug As MonsterInfo) As ListViewItem
        If Equals(drug, Nothing) Then Return Nothing
        Dim lvi As New ListViewItem(drug.Name)
        lvi.SubItems.Add(CStr(drug.HP))
        lvi.SubItems.Add(CStr(drug.STR))
        lvi.SubItems.Add(CStr(drug.MAG))
        lvi.SubItems.Add(CStr(drug.ATB / 10))
        Return lvi
    End Function

    ''' <summary>
    ''' itemListName names a file under the startup path; a missing or empty file throws before the
    ''' save is opened.
    ''' </summary>
    Private Sub WriteItemsToSave(ByVal itemListName As String, ByVal pos As Long)
        Dim loc As String = Application.StartupPath & StringTable.GetString(13060) & itemListName
        If loc Is Nothing OrElse Not File.Exists(loc) OrElse FileLen(loc) = 0 Then Throw New Exception(StringTable.GetString(7517))
        Dim items As ItemHandler = ItemHandler.ReadItems(loc)
        Dim datLoc As New Writer(save, Endian.Big, 0, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
        ' The entry count sits one byte before pos, where LoadEntries reads it.
        datLoc.Position = pos - 1
        ' The written count covers only rows not colored red, because those rows are the ones
        ' dropped below.
        datLoc.WriteInt32(ListView01.Items.Cast(Of ListViewItem)().Count(Function(i) i.ForeColor <> Color.Red))
        datLoc.Flush()
        For Each item As ListViewItem In ListView01.Items
            Application.DoEvents()
            StatusLabel.Text = ProgressText(item.Index, ListView01.Items.Count, 0) & StringTable.GetString(14294)
            Dim padding As Integer = 0
            ' A red row is removed from the view, and Label03 is lowered by one, so that label
            ' must hold a number.
            If item.ForeColor = Color.Red Then
                item.Remove()
                Label03.Text = CStr(CDbl(Label03.Text) - 1)
            Else
                Try
                    ' The item's Hex from ItemHandler is preferred, and the row text itself is
                    ' written if the lookup throws.
                    datLoc.WriteString(items.GetItem(item.Text).Hex)
                    padding = 16 - items.GetItem(item.Text).Hex.Length
                Catch ex As Exception
                    datLoc.WriteString(item.Text)
                    padding = 16 - item.Text.Length
                End Try
                ' Skips past the rest of a 16-character field, so a 10-character string skips 6.
                datLoc.Position += padding
                ' "Unlimited" is stored as 32767; any other text goes through CShort, which throws
                ' on non-numeric text or values beyond the Short range.
                datLoc.WriteInt16(If(item.SubItems(1).Text = "Unlimited", Short.MaxValue, CShort(item.SubItems(1).Text)))
                item.ForeColor = Color.Black
            End If
        Next
        StatusLabel.Text = StringTable.GetString(876)
        datLoc.Flush()
        datLoc.Close(True, True)
    End Sub
End Class
