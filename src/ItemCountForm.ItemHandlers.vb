' Event handlers for a form that edits a list of named items and their values and writes them into
' a working data file. Items are loaded from tables chosen in a combo box, then edited through a
' name combo and a numeric input, where a value of 0 is always stored as 1. Export resolves each
' name through an ItemHandler built from a config file and writes a padded name field and one
' value byte per row, starting at a given byte offset. Closing the form shows the main form and
' deletes the working file, so anything not exported by then is lost.
Imports System.IO

Partial Public NotInheritable Class ItemCountForm
    Inherits System.Windows.Forms.Form

    Private Sub HandleFormClosing( _
    ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        My.Forms.Main.Show()
        If File.Exists(_dataFilePath) Then _
            File.Delete(_dataFilePath)
    End Sub

    ''' <summary>
    ''' Maps an icon identifier to the category text shown for it; any identifier not listed returns
    ''' Nothing.
    ''' </summary>
    Private Function ResolveLocaleText(icon As String) As String
        Select Case icon
            Case "icon_item_glory" : Return "Augment"
            Case "icon_item_weapon" : Return "Weapon"
            Case "icon_item_armor" : Return "Accessory"
            Case "icon_item_consumable" : Return "Consumable"
            Case "icon_item_treasure" : Return "Collectible"
            Case "icon_item_valuable" : Return "Treasure"
            Case Else : Return Nothing
        End Select
    End Function

    Private Sub HandleRefresh(ByVal sender As System.Object, _
    ByVal e As System.EventArgs)
        ImportSaveFile()
    End Sub

    Private Sub HandleTableChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs)
        ' Each table choice passes its own fixed number to LoadItemTable; any selection other than
        ' these four does nothing.
        Select Case textFilesCombo.SelectedItem
            Case "pick up" : LoadItemTable("pick up", 239420)
            Case "consumables" : LoadItemTable("consumables", 244224)
            Case "valuables" : LoadItemTable("valuables", 226208)
            Case "weapons" : LoadEntryTable("weapons")
        End Select
    End Sub

    Private Sub HandleItemSelected(ByVal sender As System.Object, _
    ByVal e As System.EventArgs)
        ' With no row selected, SelectedItems(0) throws and the empty Catch leaves both controls
        ' unchanged; a value column holding "N/A" sets the name but fails in CDec, so the numeric
        ' input keeps its old value.
        Try
            comNameCombo.Text = ItemList.SelectedItems(0).Text
            itemValueInput.Value = CDec(ItemList.SelectedItems(0) _
                      .SubItems(1).Text)
        Catch
        End Try
    End Sub

    Private Sub HandleAddItemClick(ByVal sender As System.Object, _
    ByVal e As System.EventArgs)
        If maxItemsLabel.Text.StartsWith( _
            "N/A") Then : Return : End If
        ' The first two characters of the max label act as the limit: with a max label of "40 max"
        ' and a current label of "40", adding is blocked.
        If currentLabel.Text = maxItemsLabel.Text.Substring(0, 2) Then
            MessageBox.Show("Cannot modify the rank of this equipment due " _
            & "to a prebuilt binary replacement algorithm in place needed " _
            & "for ID Swapping.", "Modification Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' Names must be unique in the list, so a matching name stops the add before anything
        ' changes.
        For Each item As ListViewItem In ItemList.Items
            If item.Text.Equals(CStr(comNameCombo.SelectedItem)) Then
                MessageBox.Show("You can only add one instance " _
                & "of this item to your item database.", _
                "Redundancy Error", MessageBoxButtons.OK, _
                MessageBoxIcon.Warning)
                Exit Sub : End If : Next
        Dim nItem As ListViewItem = New ListViewItem(comNameCombo. _
                                        SelectedItem.ToString())
        ' A zero input is stored as 1, so entering 0 adds "1" and entering 7 adds "7".
        nItem.SubItems.Add(IIf(itemValueInput. _
        Value = 0, 1, itemValueInput.Value))
        ItemList.Items.Add(nItem)
        ' The current label holds the row count that the limit check above compares against.
        currentLabel.Text = CStr(ItemList.Items.Count)
    End Sub

    Private Sub HandleUpdateItemsClick(ByVal sender As System.Object, _
     ByVal e As System.EventArgs)
        Try
            ItemList.SelectedItems(0).SubItems(0).Text = comNameCombo.Text
            ItemList.SelectedItems(0).SubItems(1).Text = CStr(IIf(itemValueInput. _
                Value = 0, 1, itemValueInput.Value))
        Catch
        End Try
    End Sub

    Private Sub UpdateItemStatusText(ByVal sender As System.Object, _
     ByVal e As System.EventArgs)
        ' Every row's value column is cleared for the consumables table and set to "N/A" for any
        ' other table.
        For Each item As ListViewItem In ItemList.Items
            item.SubItems(1).Text = If(textFilesCombo.SelectedItem = _
                "consumables", "", "N/A")
        Next
    End Sub

    Private Sub ExportItemsToFile(ByVal xmlfile As String, _
    ByVal BytePosition As Long)

        ' An empty list exports nothing and leaves the working file untouched.
        If ItemList.Items.Count = 0 Then : Return : End If

        Dim fIO _
        As String = Path.Combine(Application.StartupPath, _
        "configs", xmlfile)

        If fIO Is Nothing OrElse Not File.Exists(fIO) OrElse _
        FileLen(fIO) = 0 Then
            Throw New FileNotFoundException _
            ("Could not detect 'name.bin'!")
        End If

        Dim Iteminventory _
            As ItemHandler = New ItemHandler(fIO)
        Dim bw As Writer

        bw = New Writer(_dataFilePath, Endian.Big, 0, _
            FileMode.Open, FileAccess.Write, FileShare.ReadWrite)

        ' Records are written one after another from this offset, each as a name field and then a
        ' value byte.
        bw.Position = BytePosition

        Dim num As Integer = 0

        For Each item As ListViewItem In ItemList.Items

            num += 1

            StatusText.Text = _
                String.Concat(num, "/", _
                weaponCombo.Items.Count, ": ", _
                xmlfile.Trim("."c), "...")

            ' Red rows are removed from the list rather than written.
            If item.ForeColor = Color.Red Then

                bw.Seek(18)
                item.Remove()

            Else

                Dim ip = Iteminventory.GetItem(item.Text)

                Dim fileid As String = ip.Text

                bw.Write(fileid, _
                fileid.Length)

                ' This pads the name field to 18 bytes, so a five-character name moves the
                ' position 13 bytes further; a name longer than 18 characters makes the step
                ' negative.
                bw.Position += 18 - fileid.Length

                ' CByte fails on "N/A", on empty text and on any value above 255, which stops the
                ' export at that row.
                bw.WriteByte(CByte(item.SubItems(1).Text))

                ' Black marks a row that has been written.
                item.ForeColor = Color.Black

            End If

        Next

        bw.Dispose()

        bw.Close(True, True)

        StatusText.Text = "Complete"

    End Sub

    Private Sub HandleExitClick(ByVal sender As System.Object, _
    ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub HandleSaveRequest(ByVal sender As System.Object, _
    ByVal e As System.EventArgs)
        ' Saving does nothing until a file path has been set.
        If filepath Is Nothing Then : Return : End If
        ExportSaveData()
    End Sub

    Private Sub HandleAboutClick(ByVal sender As System.Object, _
    ByVal e As System.EventArgs)
        MessageBox.Show("", "", MessageBoxButtons.OK, _
            MessageBoxIcon.Asterisk)
    End Sub

End Class
