' Keeps the name/value rows of ItemList and the accessory rows of ItemListView in step with the
' form's inputs, and exports the table chosen in textFilesCombo. Handlers that add rows or set
' values do nothing while filepath is Nothing. currentLabel and ThirdLabel hold row counts as
' text, and the add handlers check them against a limit before adding. textFilesCombo's selection
' decides both the value written into ItemList rows and which export call runs.
Partial Public NotInheritable Class ItemCountForm
    Inherits Form

    Private Sub AddFileEntry(ByVal sender As Object, ByVal e As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        ' The limit is the first two characters of maxItemsLabel, compared as text with the
        ' count label, so both must be formatted alike for the cap to apply.
        If currentLabel.Text = maxItemsLabel.Text.Substring(0, 2) Then
            MessageBox.Show(StringTable.GetString(8211), StringTable.GetString(8238), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim hardwat As ListViewItem
        ' Names are matched with String.Equals, so the match is exact and case-sensitive.
        For Each wat As ListViewItem In ItemList.Items
            If wat.Text.Equals(CStr(comNameCombo.SelectedItem)) Then
                MessageBox.Show(StringTable.GetString(8247), StringTable.GetString(8314), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next
        hardwat = New ListViewItem(comNameCombo.SelectedItem.ToString())
        ' A zero input is stored as 1: 0 gives "1", and 5 gives "5".
        hardwat.SubItems.Add(IIf(itemValueInput.Value = 0, 1, itemValueInput.Value))
        hardwat.BackColor = Color.LightGreen
        ItemList.Items.Add(hardwat)
        ' The count is written back as text because the limit check above compares it as text.
        currentLabel.Text = CStr(ItemList.Items.Count)
    End Sub

    Private Sub UpdateSelectedEntry(ByVal sender As Object, ByVal e As System.EventArgs)
        If ItemList.Items.Count = 0 Then Exit Sub
        Try
            ' If no row is selected, SelectedItems(0) throws and the empty Catch swallows it, so
            ' nothing changes. The name comes from comNameCombo.Text and is not checked for
            ' duplicates.
            ItemList.SelectedItems(0).SubItems(0).Text = comNameCombo.Text
            ItemList.SelectedItems(0).SubItems(1).Text = CStr(IIf(itemValueInput.Value = 0, 1, itemValueInput.Value))
            ItemList.SelectedItems(0).BackColor = Color.LightGreen
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PopulateEntries(ByVal sender As Object, ByVal e As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        If ItemList.Items.Count > 0 Then
            ItemList.Items.Clear()
        End If
        ' num counts from 1, so ProgressText gets the current row number and the total.
        Dim num As Integer = 0
        For Each wat As String In comNameCombo.Items
            num = num + 1
            StatusText.Text = LTrim(RTrim(ProgressText(num, comNameCombo.Items.Count, 0) & StringTable.GetString(8647)))
            Dim hardwat As ListViewItem = New ListViewItem(wat)
            ' The value column is string 2460 when the selection equals string 7419. Otherwise it
            ' is string 8678 for a zero input, or else the input value.
            hardwat.SubItems.Add(If(textFilesCombo.SelectedItem = StringTable.GetString(7419), StringTable.GetString(2460), If(itemValueInput.Value = 0, StringTable.GetString(8678), itemValueInput.Value)))
            hardwat.BackColor = Color.LightGreen
            ' Pending messages are processed so the status and count labels repaint while the loop
            ' runs.
            Application.DoEvents()
            ItemList.Items.Add(hardwat)
            Application.DoEvents()
            currentLabel.Text = CStr(ItemList.Items.Count)
        Next
        StatusText.Text = StringTable.GetString(876)
    End Sub

    Private Sub RefreshEntryStatus(ByVal sender As Object, ByVal e As System.EventArgs)
        If ItemList.Items.Count = 0 Then Exit Sub
        For Each wat As ListViewItem In ItemList.Items
            ' Every row's value is overwritten with one of two strings, which discards values set
            ' per row.
            wat.SubItems(1).Text = If(textFilesCombo.SelectedItem = StringTable.GetString(7419), StringTable.GetString(2460), StringTable.GetString(8678))
        Next
    End Sub

    Private Sub WriteItemTable(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim parts As String()
        ' A selection that matches none of the three cases exports nothing, but the status and
        ' message still show.
        Select Case textFilesCombo.SelectedItem
            Case StringTable.GetString(7390)
                ExportItemsToFile(StringTable.GetString(7390), 239420L)
            Case StringTable.GetString(7444)
                ExportItemsToFile(StringTable.GetString(7444), 226208L)
            Case StringTable.GetString(7419)
                ExportItemsToFile(StringTable.GetString(7419), 244224L)
        End Select
        StatusText.Text = StringTable.GetString(876)
        ' The message uses the text before the first dot, so "items.txt" gives "items".
        parts = textFilesCombo.SelectedItem.ToString().Split("."c)
        MessageBox.Show(parts(0) & StringTable.GetString(8687), StringTable.GetString(8728), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Private Sub MaxGil(ByVal sender As Object, ByVal e As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        gilInput.Value = gilInput.Maximum
    End Sub

    Private Sub InsertEntry(ByVal sender As Object, ByVal e As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        ' The limit is the first character of SecondLabel, compared as text. With "8..." as that
        ' label, inserts stop once ThirdLabel reads "8".
        If ThirdLabel.Text = SecondLabel.Text.Substring(0, 1) Then
            MessageBox.Show(StringTable.GetString(8211), StringTable.GetString(8238), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim hardwat As ListViewItem = New ListViewItem(accessoryCombo.SelectedItem.ToString())
        hardwat.SubItems.Add(StringTable.GetString(7620))
        hardwat.SubItems.Add(StringTable.GetString(7641))
        hardwat.BackColor = Color.LightGreen
        ItemListView.Items.Add(hardwat)
        ' The count is incremented from its own text rather than from the list, so ThirdLabel must
        ' always hold a number.
        ThirdLabel.Text = CStr(CDbl(ThirdLabel.Text) + 1)
    End Sub
End Class
