Public Class SmokeTests
    <Fact>
    Public Sub Runs()
        Dim texts As New List(Of String)
        UiDriver.AnswerMessageBox(DialogResult.Yes, texts)
        Dim r = MessageBox.Show("hello", "cap", MessageBoxButtons.YesNo)
        Assert.Equal(DialogResult.Yes, r)
        Assert.Equal("cap|hello", texts(0))
        Dim f As New Form With {.Text = "dlg"}
        UiDriver.WhenShown(Of Form)(Sub(x) x.DialogResult = DialogResult.Cancel)
        Assert.Equal(DialogResult.Cancel, f.ShowDialog())
    End Sub
End Class
