' Event handlers on the main form that edit two characters' stats and an item list. The character
' handlers set numeric controls to fixed ceilings and do nothing until FilePath is set. The item
' handlers work on ListView01: clicking a header sorts it, and selecting a row copies its name and
' count into ComboBox02 and NumericUpDown01. The edit and add handlers write those two controls
' back to the list after a duplicate-name check. LoadItemTable and WriteItemTable turn the
' textfiles selection into a name and number pair, then pass it to LoadEntries or WriteItemsToSave
' to move the list's contents in or out.
Partial Public NotInheritable Class Main
    Inherits System.Windows.Forms.Form

#Region "Characters"

    ''' <summary>
    ''' Raises both characters' fields (cap/cap2, HP/HP2 and so on) to the same ceilings that the
    ''' single-field handlers at the end use.
    ''' </summary>
    Private Sub ApplyAllMaxValues(sender As Object, e As EventArgs)

        If FilePath Is Nothing Then
            Return
        End If

        cap.Value = 255
        cap2.Value = 255
        Gil.Value = 999999999
        HP.Value = 999999
        HP2.Value = 999999
        CP.Value = 999999999
        CP2.Value = 999999999
        Strengt.Value = 9999
        Magic.Value = 9999
        Strengt2.Value = 9999
        Magic2.Value = 9999
        ' This picks a list position rather than a value, so ATB and ATB2 must each hold at least
        ' six entries, or setting SelectedIndex throws ArgumentOutOfRangeException.
        ATB.SelectedIndex = 5
        ATB2.SelectedIndex = 5

    End Sub
    ''' <summary>
    ''' Raises only Gil, under the same FilePath guard.
    ''' </summary>
    Private Sub ApplyMaxCurrency(sender As Object, e As EventArgs)

        If FilePath Is Nothing Then
            Return
        End If

        Gil.Value = 999999999

    End Sub
    Private Sub OnUnusedEvent(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Shows fixed text and reads or changes no state.
    ''' </summary>
    Private Sub ShowAboutMessage(sender As Object, e As EventArgs)

        MessageBox.Show("Max values for Gil is 999,999,999, Crystals is 999,999, GysahlGreens, UltimateMedals is 255, for AP/BP is 999,999,999, DamageRating, AccuracyRating, CriticalRating, AutoAbilitySlots is 9999.

ATTENTION you do legendary items the player must be isn't in 120+ level limit, or by game will be deleted.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

#End Region

#Region "Items"

    ''' <summary>
    ''' Reuses the sorter already on ListView01 and creates one on the first click. Clicking the
    ''' same column flips the order, and a new column always starts ascending. For example, clicking
    ''' column 1 twice gives ascending, then descending.
    ''' </summary>
    Private Sub OnColumnClickSort(sender As Object, e As ColumnClickEventArgs)

        Dim Sorter As ListViewColumnSorter = TryCast(ListView01.ListViewItemSorter, ListViewColumnSorter)

        If Sorter Is Nothing Then
            Sorter = New ListViewColumnSorter()
        End If

        ' The sorter must be attached before Sort() so that Sort() uses it.
        ListView01.ListViewItemSorter = Sorter

        If e.Column = Sorter.SortColumn Then

            If Sorter.Order = SortOrder.Ascending Then

                Sorter.Order = SortOrder.Descending

            ElseIf Sorter.Order = SortOrder.Descending Then

                Sorter.Order = SortOrder.Ascending

            Else

                Sorter.Order = SortOrder.Ascending

            End If

        Else

            Sorter.SortColumn = e.Column
            Sorter.Order = SortOrder.Ascending

        End If

        ListView01.Sort()

    End Sub
    ''' <summary>
    ''' Both lines read the first selected row. With no selection, SelectedItems(0) throws and the
    ''' Catch leaves both controls unchanged. If the count text is "Unlimited", set by
    ''' ResetSelectedItemValues, CDec fails after ComboBox02 has already changed, so NumericUpDown01
    ''' keeps its old value.
    ''' </summary>
    Private Sub LoadSelectedItemValue(sender As Object, e As EventArgs)

        Try

            ComboBox02.Text = ListView01.SelectedItems(0).Text
            NumericUpDown01.Value = CDec(ListView01.SelectedItems(0).SubItems(1).Text)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub EditSelectedItem(sender As Object, e As EventArgs)

        ' An empty list returns before any rename is attempted.
        If ListView01.Items.Count = 0 Then
            Return
        End If

        Try

            For Each Item As ListViewItem In ListView01.Items

                ' The selected row itself may keep its name.
                If Not Item.Selected AndAlso Item.Text.Equals(CStr(ComboBox02.SelectedItem)) Then

                    Dim result As DialogResult = MessageBox.Show("SM65", "WTF3", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    Return

                End If

            Next

            ' With no row selected, this throws and the Catch exits with nothing changed.
            ListView01.SelectedItems(0).SubItems(0).Text = ComboBox02.Text
            ' A count of 0 is stored as 1; edited rows turn green.
            ListView01.SelectedItems(0).SubItems(1).Text = CStr(IIf(NumericUpDown01.Value = 0, 1, NumericUpDown01.Value))
            ListView01.SelectedItems(0).ForeColor = Color.Green

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Appends a row only when a file path is set and ComboBox02 has a selection.
    ''' </summary>
    Private Sub AddNewListItem(sender As Object, e As EventArgs)

        If FilePath Is Nothing OrElse ComboBox02.SelectedItem Is Nothing Then
            Return
        End If

        ' Label03 holds the row count as text, set below. Adding is refused while that text equals
        ' the first two characters of Label02.
        If Label03.Text = Label02.Text.Substring(0, 2) Then

            MessageBox.Show("", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Return

        End If

        ' Here every row counts as a duplicate, including the selected one, so each name can
        ' appear in the list only once.
        For Each Item As ListViewItem In ListView01.Items

            If Item.Text.Equals(CStr(ComboBox02.SelectedItem)) Then

                Dim result As DialogResult = MessageBox.Show("SM65", "WTF3", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Return

            End If

        Next

        Dim NewItem As ListViewItem = New ListViewItem(ComboBox02.SelectedItem.ToString())
        ' Uses the same zero-to-one rule as the edit handler.
        NewItem.SubItems.Add(IIf(NumericUpDown01.Value = 0, 1, NumericUpDown01.Value))
        NewItem.ForeColor = Color.Green
        ListView01.Items.Add(NewItem)
        ' Keeps Label03 in step with the row count that the check above compares.
        Label03.Text = CStr(ListView01.Items.Count)

    End Sub
    ''' <summary>
    ''' Each region name maps to a save offset. These pairs must stay identical to those in
    ''' LoadItemTable, or entries are written somewhere other than where they were
    ''' read. The confirmation shows even when no name matches.
    ''' </summary>
    Private Sub WriteItemTable(sender As Object, e As EventArgs)

        ' An empty list writes nothing and shows no confirmation.
        If ListView01.Items.Count = 0 Then
            Return
        End If

        ' The selection is an Object, so the comparisons below are late-bound. A selection that
        ' matches none of the four names runs no branch.
        Dim CountryString As Object = textfiles.SelectedItem

        If CountryString = "SM36" Then

            WriteItemsToSave("SM36", 303960L)

        ElseIf CountryString = "SM37" Then

            WriteItemsToSave("SM37", 337108L)

        ElseIf CountryString = "SM71" Then

            WriteItemsToSave("SM71", 337880L)

        ElseIf CountryString = "SM72" Then

            WriteItemsToSave("SM72", 314772L)

        End If

        Dim result2 As DialogResult = MessageBox.Show("SM12", "SM3", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    ''' <summary>
    ''' Clearing first stops rows from piling up across loads. If the selection matches none of the
    ''' names, the list stays empty.
    ''' </summary>
    Private Sub LoadItemTable(sender As Object, e As EventArgs)

        If ListView01.Items.Count > 0 Then

            ListView01.Items.Clear()

        End If

        Dim CountryString As Object = textfiles.SelectedItem

        If CountryString = "SM36" Then

            LoadEntries("SM36", 303960L)
            Button16.Text = ""

        ElseIf CountryString = "SM37" Then

            LoadEntries("SM37", 337108L)
            Button16.Text = ""

        ElseIf CountryString = "SM71" Then

            LoadEntries("SM71", 337880L)
            Button16.Text = ""

        ElseIf CountryString = "SM72" Then

            LoadEntries("SM72", 314772L)
            Button16.Text = ""

        End If

    End Sub
    ''' <summary>
    ''' Marks every row, not just the selected one, so its count reads "Unlimited" in red.
    ''' </summary>
    Private Sub ResetSelectedItemValues(sender As Object, e As EventArgs)

        If ListView01.Items.Count = 0 Then
            Return
        End If

        For Each item As ListViewItem In ListView01.Items
            item.SubItems(1).Text = "Unlimited"
            item.SubItems(1).ForeColor = Color.Red
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Single-field handlers follow, each raising one control to the same ceiling as
    ''' ApplyAllMaxValues under the FilePath guard.
    ''' </summary>
    Private Sub ApplyMaxCap(sender As Object, e As EventArgs)

        If FilePath Is Nothing Then
            Return
        End If

        cap.Value = 255

    End Sub
    Private Sub ApplyMaxHP(sender As Object, e As EventArgs)

        If FilePath Is Nothing Then
            Return
        End If

        HP.Value = 999999

    End Sub
    Private Sub ApplyMaxCP(sender As Object, e As EventArgs)

        If FilePath Is Nothing Then
            Return
        End If

        CP.Value = 999999999

    End Sub
    Private Sub ApplyMaxStrength(sender As Object, e As EventArgs)

        If FilePath Is Nothing Then
            Return
        End If

        Strengt.Value = 9999

    End Sub
    Private Sub ApplyMaxMagic(sender As Object, e As EventArgs)

        If FilePath Is Nothing Then
            Return
        End If

        Magic.Value = 9999

    End Sub
    Private Sub ApplyMaxCap2(sender As Object, e As EventArgs)

        If FilePath Is Nothing Then
            Return
        End If

        cap2.Value = 255

    End Sub

End Class
