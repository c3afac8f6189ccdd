' Writes the equipment entries listed in ListView3 back into the save file at fixed offsets. It
' first writes four 16-bit values at the starts of four blocks, and does nothing more when the
' list is empty. Otherwise it builds a table of code strings and makes two passes over the list.
' Entries with one ID prefix go to the blocks at &H59540 and &H4B170, and entries with the other
' prefix go to &H5AAE8 and &H4A80C. Red entries are removed from the list, and written entries are
' coloured green.
Imports System.IO
Imports Singletons
Partial Public NotInheritable Class Main
    Inherits System.Windows.Forms.Form
#Region "Everything > save"
    Private Sub WriteSaveFile()
        ' The writer opens the existing file in little-endian order and stays open until the end,
        ' so every write below goes through this one handle.
        Dim ITEM2 As Integer, Alltimes As List(Of String), writer As New Writer(save, Endian.Little, 0L, FileMode.Open, FileAccess.Write, FileShare.ReadWrite), type As ItemHandler, ITEM As Integer
        ' With an empty list, only the four leading values are written and no record data is
        ' touched.
        If ListView3.Items.Count = 0 Then
            writer.Position = &H5AAE8
            writer.Write(CShort(&H6E4))
            writer.Position = &H59540
            writer.Write(CShort(&H1518))
            writer.Position = &H4A80C
            writer.Write(CShort(&H6E4))
            writer.Position = &H4B170
            writer.Write(CShort(&H1518))
        Else
            Alltimes = New List(Of String)
            ' Builds 31 × 16 = 496 strings, ordered by number and then by prefix, so entry k pairs
            ' prefix k Mod 16 with number k \ 16. For example, Alltimes(17) is the second prefix
            ' with number 1.
            For i1 As Integer = 0 To 30
                ' The number is zero-padded to three digits before the hex conversion, so 7
                ' becomes "007".
                Dim curr_num As String = FormatHex(ToHex(i1.ToString.PadLeft(3, "0"c)))
                Alltimes.Add(StringTable.GetString(13377) & curr_num)
                Alltimes.Add(StringTable.GetString(13422) & curr_num)
                Alltimes.Add(StringTable.GetString(13467) & curr_num)
                Alltimes.Add(StringTable.GetString(13512) & curr_num)
                Alltimes.Add(StringTable.GetString(13557) & curr_num)
                Alltimes.Add(StringTable.GetString(13602) & curr_num)
                Alltimes.Add(StringTable.GetString(13647) & curr_num)
                Alltimes.Add(StringTable.GetString(13692) & curr_num)
                Alltimes.Add(StringTable.GetString(13737) & curr_num)
                Alltimes.Add(StringTable.GetString(13782) & curr_num)
                Alltimes.Add(StringTable.GetString(13827) & curr_num)
                Alltimes.Add(StringTable.GetString(13872) & curr_num)
                Alltimes.Add(StringTable.GetString(13917) & curr_num)
                Alltimes.Add(StringTable.GetString(13962) & curr_num)
                Alltimes.Add(StringTable.GetString(14007) & curr_num)
                Alltimes.Add(StringTable.GetString(14052) & curr_num)
            Next
            Console.WriteLine(Alltimes(212))
            writer.Position = &H5AAE8
            writer.Write(CShort(&H6E4))
            writer.Position = &H59540
            writer.Write(CShort(&H1518))
            writer.Position = &H4A80C
            writer.Write(CShort(&H6E4))
            writer.Position = &H4B170
            writer.Write(CShort(&H1518))
            ' Each entry's ID is looked up from its list text through a handler loaded from a file
            ' under the application folder.
            type = New ItemHandler(Application.StartupPath & StringTable.GetString(14097))
            ITEM = 0
            For Each lvi As ListViewItem In ListView3.Items
                ' The progress text uses ITEM, the count of records written so far, not the count
                ' of entries scanned.
                StatusLabel.Text = FormatStatusText(FormatStatusText(ProgressText(ITEM, ListView3.Items.Count, 0) & StringTable.GetString(14156)))
                Dim id As String = type.GetItem(lvi.Text).ID
                ' Red entries are dropped rather than written, and the counter label chosen by the
                ' ID prefix goes down by one.
                If lvi.ForeColor = Color.Red Then
                    If id.ToLower.StartsWith(StringTable.GetString(7613)) Then
                        Label49.Text = CStr(CDbl(Label49.Text) - 1)
                    Else
                        Label48.Text = CStr(CDbl(Label48.Text) - 1)
                    End If
                    lvi.Remove()
                ElseIf id.ToLower.StartsWith(StringTable.GetString(7613)) Then
                    ' Each record is 18 bytes, and ITEM counts only the records actually written,
                    ' so skipped or removed entries leave no gaps. The third written record lands
                    ' at &H59540 + 2 * 18 = &H59564; its code follows the marker byte, as
                    ' LoadTextTable reads it.
                    writer.Position = &H59540 + ITEM * 18 + 1
                    writer.WriteString(id)
                    writer.WriteHex(StringTable.GetString(14201))
                    writer.Position = &H4B170 + ITEM * 18
                    ' The nth record written in this pass takes Alltimes(n), so more than 496
                    ' records would run past the table.
                    writer.WriteHex(Alltimes(ITEM))
                    writer.WriteHex(StringTable.GetString(14201))
                    lvi.ForeColor = Color.Green
                    ITEM += 1
                End If
            Next
            ' The second pass keeps its own counter, so its records start at the beginning of
            ' their own blocks whatever the first pass wrote.
            ITEM2 = 0
            For Each lvi As ListViewItem In ListView3.Items
                Dim code As String = type.GetItem(lvi.Text).ID
                StatusLabel.Text = FormatStatusText(FormatStatusText(ProgressText(ITEM2, ListView3.Items.Count, 0) & StringTable.GetString(14218)))
                If lvi.ForeColor = Color.Red Then
                    lvi.Remove()
                ElseIf code.ToLower.StartsWith(StringTable.GetString(7583)) Then
                    writer.Position = &H5AAE8 + ITEM2 * 18 + 1
                    writer.WriteString(code)
                    writer.WriteHex(StringTable.GetString(14201))
                    writer.Position = &H4A80C + ITEM2 * 18
                    ' This pass starts at Alltimes(212), so its record n uses entry 212 + n, and
                    ' past 284 records the index would leave the table.
                    writer.WriteHex(Alltimes(212 + ITEM2))
                    writer.WriteHex(StringTable.GetString(14201))
                    lvi.ForeColor = Color.Green
                    ITEM2 += 1
                End If
            Next
        End If
        ' Buffered writes are flushed before the close, and the final status text is set only once
        ' the file is closed.
        writer.Flush()
        writer.Close(True, True)
        StatusLabel.Text = FormatStatusText(FormatStatusText(StringTable.GetString(8024)))
    End Sub
#End Region
End Class
