' Adds items chosen in weaponCombo to ItemListView, edits or clears the selected row, sorts two
' list views by column, and writes the list into the file at _dataFilePath. Adding and editing
' both look an item up through an ItemHandler built from the startup path. They split its inffile
' on underscores and show the resolved text of the second field. ThirteenthLabel holds a running
' count that adding increments. WriteSaveFile blanks a 28-byte record table, then fills it in two
' passes whose name entries share one sequence number, ju.
Option Explicit On
Imports CLKsFATXLib.Streams

Partial Public NotInheritable Class ItemCountForm
    Inherits System.Windows.Forms.Form

#Region "Key Item code"

    Private Sub AddSelectedItem(ByVal e As Object, ByVal k As EventArgs)
        If filepath Is Nothing Then Exit Sub
        ' Adding is refused when the count label, prefixed with a table string, matches
        ' TwelfthLabel's text exactly.
        If (StringTable.GetString(7879) & ThirteenthLabel.Text) = TwelfthLabel.Text Then
            MessageBox.Show(StringTable.GetString(8211), StringTable.GetString(8238), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim itm As New ListViewItem(weaponCombo.SelectedItem.ToString)
            Dim exp As ListViewItem.ListViewSubItem = itm.SubItems(StringTable.GetString(7650))
            Dim hndl As New ItemHandler(Application.StartupPath & StringTable.GetString(8739))
            Dim dwnheap = hndl.GetItem(weaponCombo.SelectedItem)
            Dim oldstr = dwnheap.inffile
            ' infstring(1) needs at least one underscore in inffile; for "a_b_c" it is "b".
            Dim infstring() = oldstr.Split(CChar("_"))
            ' Late-binds the member named by the table entry on the sub-item collection, passing
            ' the resolved text as its argument.
            CallByName(itm.SubItems, StringTable.GetString(6529), CallType.Method, ResolveLocaleText(infstring(1)))
            itm.BackColor = Color.LightGreen
            ItemListView.Items.Add(itm)
            ' The count round-trips through Double, so "4" becomes "5".
            ThirteenthLabel.Text = CStr(CDbl(ThirteenthLabel.Text) + 1)
        End If
    End Sub

    ''' <summary>
    ''' Unlike AddSelectedItem, this does not check the count limit, because it replaces a row
    ''' rather than adding one.
    ''' </summary>
    Private Sub ApplyEditedValue(ByVal e As Object, ByVal k As EventArgs)
        If filepath Is Nothing Then Exit Sub
        If ItemListView.Items.Count = 0 Then Exit Sub
        Try
            ' With no row selected, Item(0) throws and the empty Catch leaves the list as it was.
            ItemListView.SelectedItems.Item(0).Text = weaponCombo.SelectedItem.ToString
            ItemListView.SelectedItems.Item(0).SubItems(1).Text = StringTable.GetString(7650)
            ItemListView.SelectedItems.Item(0).BackColor = Color.LightGreen
            Dim hndl As New ItemHandler(Application.StartupPath & StringTable.GetString(8739))
            Dim dwnheap = hndl.GetItem(weaponCombo.SelectedItem)
            Dim oldstr = dwnheap.inffile
            Dim infstring() = oldstr.Split(CChar("_"))
            ItemListView.SelectedItems.Item(0).SubItems(2).Text = CStr(ResolveLocaleText(infstring(1)))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' There is no filepath guard here, unlike the two methods above.
    ''' </summary>
    Private Sub ClearEditedValue(ByVal e As Object, ByVal k As EventArgs)
        Try
            ItemListView.SelectedItems.Item(0).Text = weaponCombo.SelectedItem.ToString
            ItemListView.SelectedItems.Item(0).SubItems(1).Text = StringTable.GetString(7620)
            ItemListView.SelectedItems.Item(0).SubItems(2).Text = ""
            ItemListView.SelectedItems.Item(0).BackColor = Color.LightGreen
        Catch ex As Exception
        End Try

    End Sub

    Private Sub SortByColumn(ByVal e As Object, ByVal k As ColumnClickEventArgs)
        ' Reuses the attached sorter so the last column and order persist between clicks;
        ' assigning it back attaches a newly created one.
        Dim thyColumnClickee As ListViewColumnSorter = If(TryCast(ItemListView.ListViewItemSorter, ListViewColumnSorter), New ListViewColumnSorter)
        ItemListView.ListViewItemSorter = thyColumnClickee
        If k.Column = thyColumnClickee.SortColumn Then
            ' Reverse the current sort direction for this column.
            If thyColumnClickee.Order = SortOrder.Ascending Then
                thyColumnClickee.Order = SortOrder.Descending
            Else
                thyColumnClickee.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            thyColumnClickee.SortColumn = k.Column
            thyColumnClickee.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        ItemListView.Sort()
    End Sub

    Private Sub SortByColumnCycle(ByVal e As Object, ByVal k As ColumnClickEventArgs)
        Dim thyColumnClickee As ListViewColumnSorter = If(TryCast(ItemList.ListViewItemSorter, ListViewColumnSorter), New ListViewColumnSorter)
        ItemList.ListViewItemSorter = thyColumnClickee
        If k.Column = thyColumnClickee.SortColumn Then
            ' Reverse the current sort direction for this column.
            If thyColumnClickee.Order = SortOrder.Ascending Then
                thyColumnClickee.Order = SortOrder.Descending
            ElseIf thyColumnClickee.Order = SortOrder.Descending Then
                thyColumnClickee.Order = SortOrder.Ascending
            Else
                thyColumnClickee.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            thyColumnClickee.SortColumn = k.Column
            thyColumnClickee.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        ItemList.Sort()
    End Sub

    Private Sub WriteSaveFile()
        Dim itemcount As Integer
        Dim c As Long
        Dim ju As Integer
        ' Opens the existing file for writing only, little-endian, starting at offset 0.
        Dim w As New Writer(_dataFilePath, Endian.Little, 0L, IO.FileMode.Open, IO.FileAccess.Write, IO.FileShare.ReadWrite)
        Dim hndl As ItemHandler
        Dim keycount As Integer

        ' 0 To 493 is 494 slots, the last at 283792 + 493*28 = 297596.
        For KeyItmsLstlistcount As UInteger = 0 To 493
            w.Seek(283792 + (KeyItmsLstlistcount * 28L))
            w.WriteHexString(StringTable.GetString(8794))
        Next

        ' These two offsets are also the bases of the two 20-byte tables written below.
        w.Seek(227412)
        w.Write(3880)
        w.Seek(232216)
        w.Write(6000)
        hndl = New ItemHandler(Application.StartupPath & StringTable.GetString(8739))
        itemcount = 0
        ju = 0

        For Each itm As ListViewItem In ItemListView.Items

            Dim dwnheap = hndl.GetItem(itm.Text)
            Dim oldstr = dwnheap.inffile

            StatusText.Text = LTrim(RTrim(ProgressText(itemcount, ItemListView.Items.Count, 0) & StringTable.GetString(8907)))
            If itm.BackColor = Color.Red Then
                itm.Remove()
                Continue For
            End If
            ' itemcount grows only on a match, so records are packed with no gaps; the third match
            ' lands at 283792 + 2*28 = 283848, its name at 227412 + 40.
            If Trim(oldstr).StartsWith(StringTable.GetString(7583)) Then
                w.Seek(283792 + (itemcount * 28))
                w.Write(oldstr)
                w.WriteHexString(StringTable.GetString(8928))
                w.Seek(227412 + (itemcount * 20))
                ' Str adds a leading space that Trim removes, so 12 becomes "0000012".
                Dim c1 = Trim(Str(ju)).PadLeft(7, CChar("0"))
                w.Write(StringTable.GetString(8997) & Trim(c1))
                w.WriteHexString(StringTable.GetString(9014))
                ju += 1
                itemcount += 1
            End If
            ' Recomputed every pass, so after the loop c points just past the last first-pass
            ' record; with no matches it stays 283792.
            c = 283792 + (itemcount * 28)

        Next

        keycount = 0
        For Each itm As ListViewItem In ItemListView.Items

            Dim dwnheap = hndl.GetItem(itm.Text)
            Dim oldstr = dwnheap.inffile
            If itm.BackColor = Color.Red Then
                itm.Remove()
                Continue For
            End If
            ' Second-pass records continue the 28-byte table from c. Their names start at index 0
            ' of the table at 232216. ju carries on from the first pass.
            If Trim(oldstr).StartsWith(StringTable.GetString(7613)) Then
                w.Seek(c + (keycount * 28))
                w.Write(oldstr)
                w.WriteHexString(StringTable.GetString(8928))
                w.Seek(232216 + (keycount * 20))
                Dim c1 = Trim(Str(ju)).PadLeft(7, CChar("0"))
                w.Write(StringTable.GetString(8997) & Trim(c1))
                w.WriteHexString(StringTable.GetString(9014))
                ' Only second-pass rows are reset to white here.
                itm.BackColor = Color.White
                ju += 1
                keycount += 1
            End If
        Next

        w.Dispose()
        w.Close(True, True)
        ' Status shows the completion text once the writer has been released.
        StatusText.Text = LTrim(RTrim(StringTable.GetString(8024)))
    End Sub
#End Region
End Class
