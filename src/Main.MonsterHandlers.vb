Partial Public Class Main
    Inherits Form
#Region "Events"
    Private Sub ApplyMaxHP2(ByVal sender As Object, ByVal e As System.EventArgs)
        If FilePath Is Nothing Then
            Return
        End If
        HP2.Value = 999999
    End Sub

    Private Sub ApplyMaxCP2(ByVal sender As Object, ByVal e As System.EventArgs)
        If FilePath Is Nothing Then
            Return
        End If
        CP2.Value = 999999999
    End Sub

    Private Sub ApplyMaxStrength2(ByVal sender As Object, ByVal e As System.EventArgs)
        If FilePath Is Nothing Then
            Return
        End If
        Strengt2.Value = 9999
    End Sub

    Private Sub ApplyMaxMagic2(ByVal sender As Object, ByVal e As System.EventArgs)
        If FilePath Is Nothing Then
            Return
        End If
        Magic2.Value = 9999
    End Sub

    ''' <summary>
    ''' Reads the first selected row into the editors. With no selection, SelectedItems(0) throws,
    ''' and the empty Catch swallows it. It also swallows text that CDec cannot convert, but
    ''' controls set before the failing line keep their new values.
    ''' </summary>
    Private Sub LoadSelectedMonster(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ComboBox04.Text = ListView02.SelectedItems(0).SubItems(0).Text
            NumericUpDown04.Value = CDec(ListView02.SelectedItems(0).SubItems(1).Text)
            NumericUpDown03.Value = CDec(ListView02.SelectedItems(0).SubItems(2).Text)
            NumericUpDown02.Value = CDec(ListView02.SelectedItems(0).SubItems(3).Text)
            ComboBox03.Text = ListView02.SelectedItems(0).SubItems(4).Text
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adding needs a loaded file and a chosen monster, and the new row's stats come from the
    ''' current editor values.
    ''' </summary>
    Private Sub AddMonster(ByVal sender As Object, ByVal e As System.EventArgs)
        If FilePath Is Nothing OrElse ComboBox04.SelectedItem Is Nothing Then
            Return
        End If
        Dim countText As String = M_CurrentCount.Text
        Dim maxText As String = M_Totalcount.Text
        Dim newItem, item As ListViewItem
        ' The comparison is on text: the total has any leading or trailing '/' characters trimmed,
        ' so a total of "/12" blocks adding once the count reads "12".
        If countText = maxText.Trim("/"c) Then
            MsgBox("")
            Return
        End If

        ' Names are matched against the first column, so each monster appears at most once in the
        ' list.
        For Each item In ListView02.Items
            If item.Text = CStr(ComboBox04.SelectedItem) Then
                MessageBox.Show("", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        Next

        newItem = New ListViewItem(ComboBox04.SelectedItem.ToString)
        ' A zero in an editor means a default: HP becomes 9999, and STR or MAG becomes 999. The
        ' same rule is used by the edit and add-all handlers.
        newItem.SubItems.Add(CStr(If(NumericUpDown04.Value = 0, 9999, NumericUpDown04.Value)))
        newItem.SubItems.Add(CStr(If(NumericUpDown03.Value = 0, 999, NumericUpDown03.Value)))
        newItem.SubItems.Add(CStr(If(NumericUpDown02.Value = 0, 999, NumericUpDown02.Value)))
        newItem.SubItems.Add(If(ComboBox03.SelectedItem = "", "", ComboBox03.SelectedItem))
        ListView02.Items.Add(newItem)
        ' M_CurrentCount follows the row count; the limit check above and WriteMonsterDataToSave's
        ' decrement for removed rows both read it as a number.
        M_CurrentCount.Text = CStr(ListView02.Items.Count)
    End Sub

    Private Sub EditSelectedMonster(ByVal sender As Object, ByVal e As System.EventArgs)
        If ListView02.Items.Count = 0 Then
            Return
        End If
        If ListView02.SelectedItems.Count = 0 OrElse ComboBox04.SelectedItem Is Nothing Then
            Return
        End If
        Dim item As ListViewItem
        For Each item In ListView02.Items
            ' The selected row is left out of the duplicate test, so a monster can be saved again
            ' under its own name.
            If Not item.Selected AndAlso item.Text = CStr(ComboBox04.SelectedItem) Then
                Dim result As DialogResult = MessageBox.Show("", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        Next

        ' Only the first selected row is updated.
        ListView02.SelectedItems(0).SubItems(0).Text = CStr(ComboBox04.SelectedItem)
        ListView02.SelectedItems(0).SubItems(1).Text = CStr(If(NumericUpDown04.Value = 0, 9999, NumericUpDown04.Value))
        ListView02.SelectedItems(0).SubItems(2).Text = CStr(If(NumericUpDown03.Value = 0, 999, NumericUpDown03.Value))
        ListView02.SelectedItems(0).SubItems(3).Text = CStr(If(NumericUpDown02.Value = 0, 999, NumericUpDown02.Value))
        ' Here an empty ATB cell is chosen by SelectedIndex -1 rather than by comparing
        ' SelectedItem with "".
        ListView02.SelectedItems(0).SubItems(4).Text = CStr(If(ComboBox03.SelectedIndex = -1, "", ComboBox03.SelectedItem))
    End Sub

    ''' <summary>
    ''' Replaces the whole list with one row for every name in ComboBox04, each carrying the same
    ''' editor values and defaults.
    ''' </summary>
    Private Sub AddAllMonsters(ByVal sender As Object, ByVal e As System.EventArgs)
        If FilePath Is Nothing Then
            Return
        End If
        If ListView02.Items.Count > 0 Then
            ListView02.Items.Clear()
        End If
        Dim newItem As ListViewItem
        For Each itemName As String In ComboBox04.Items
            newItem = New ListViewItem(itemName)
            newItem.SubItems.Add(CStr(If(NumericUpDown04.Value = 0, 9999, NumericUpDown04.Value)))
            newItem.SubItems.Add(CStr(If(NumericUpDown03.Value = 0, 999, NumericUpDown03.Value)))
            newItem.SubItems.Add(CStr(If(NumericUpDown02.Value = 0, 999, NumericUpDown02.Value)))
            newItem.SubItems.Add(If(ComboBox03.SelectedItem = "", "", ComboBox03.SelectedItem))
            ListView02.Items.Add(newItem)
            ' The count is refreshed on each pass, so it ends equal to the number of names added.
            M_CurrentCount.Text = CStr(ListView02.Items.Count)
        Next
    End Sub
#End Region
End Class
