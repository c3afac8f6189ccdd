Imports Singletons

Partial Public NotInheritable Class ItemCountForm
    Inherits Form

    Private Function CountMatchingItems(ByVal e As Boolean) As Object
        Dim firstCount As Integer = 0
        Dim secondCount As Integer = 0
        Dim handler As ItemHandler = SingletonHolder072.Execute(InternalHolder026.Execute(SingletonHolder093.Execute(), StringTable.GetString(8739)))
        For Each lvi As ListViewItem In ProtectedHandle011.Invoke(ItemListView())
            Dim itemText As String = StaticHolder119.Invoke(lvi)
            Dim item As ItemHandler.Items = InstanceHolder015.Invoke(handler, itemText)
            InstanceHolder078.Invoke(lvi, itemText)
            Dim itemName As String = SlotHolder066.Invoke(item)
            ' The second test sits in ElseIf, so an item that matches both categories counts only
            ' toward the first.
            If ProtectedHandle037.Invoke(InstanceHolder16.Invoke(itemName), StringTable.GetString(7583)) Then
                firstCount += 1
            ElseIf ProtectedHandle037.Invoke(InstanceHolder16.Invoke(itemName), StringTable.GetString(7613)) Then
                secondCount += 1
            End If
        Next
        ' A False flag returns the first category's count and True the second. With no listed
        ' items, both are 0.
        Return If(Not e, firstCount, secondCount)
    End Function

    Private Sub ShowCountOnRequest(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Any exception is caught and discarded, so a failure here shows nothing to the user.
            ProtectedHandle018.Invoke(ThirdComboBox(), StaticHolder119.Invoke(InstanceHolder19.Invoke(ProtectedHolder015.Invoke(ItemListView()), 0)))
        Catch ex As Exception
        End Try
    End Sub

End Class
