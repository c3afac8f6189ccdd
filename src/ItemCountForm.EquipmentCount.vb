' Counts the list view's entries by the prefix of each item's inf file, and copies the selected
' entry's text into the weapon combo box.
Partial Public NotInheritable Class ItemCountForm
    Inherits Form

    Private Function CountMatchingItems(ByVal e As Boolean) As Object
        Dim firstCount As Integer = 0
        Dim secondCount As Integer = 0
        Dim handler As ItemHandler = New ItemHandler(Application.StartupPath & StringTable.GetString(8739))
        For Each lvi As ListViewItem In ItemListView.Items
            Dim itemText As String = lvi.Text
            Dim item As ItemHandler.Items = handler.GetItem(itemText)
            Dim itemName As String = item.inffile
            ' Names are trimmed before the prefix test, and an entry matching both prefixes is
            ' counted only in the first tally.
            If Trim(itemName).StartsWith(StringTable.GetString(7583)) Then
                firstCount += 1
            ElseIf Trim(itemName).StartsWith(StringTable.GetString(7613)) Then
                secondCount += 1
            End If
        Next
        ' False returns the first tally and True the second, boxed as Object.
        Return If(Not e, firstCount, secondCount)
    End Function

    Private Sub ShowSelectedEquipment(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' With nothing selected, SelectedItems(0) throws and the empty Catch leaves the combo
            ' text unchanged.
            weaponCombo.Text = ItemListView.SelectedItems(0).Text
        Catch ex As Exception
        End Try
    End Sub

End Class
