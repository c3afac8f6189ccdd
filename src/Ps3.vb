' Lets the user pick any of ten patches by toggling buttons, then writes each picked patch into
' the file at Main.FilePath. A button's BackColor is the only selection state: Blue means
' selected, and each of the ten toggle handlers flips its button between Blue and CornflowerBlue.
' OkButton_Click reads those colors once, opens a single Writer, seeks to a fixed offset for each
' selected button, writes, and closes the writer before reporting completion. The buttons come in
' pairs ending in 1 and 2, and the two offsets of each pair always differ by 10656 bytes.
Partial Public NotInheritable Class Ps3
    Inherits Form

    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The ten checks are independent, so any combination can be written, including none; with none
    ''' selected the file is still opened and closed and "Done!" is still shown.
    ''' </summary>
    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' With no file chosen, the handler returns quietly before the label changes or any file is
        ' opened.
        If Main.FilePath Is Nothing Then Exit Sub
        Label1.Text = "Injecting..."
        Label1.Visible = True
        ' FileMode.Open requires the file to exist already, so the writes go into it in place
        ' rather than replacing it.
        Dim writer As Writer = New Writer(Main.FilePath, Endian.Little, 0L, System.IO.FileMode.Open, System.IO.FileAccess.Write, System.IO.FileShare.ReadWrite)
        ' Each "1" offset lies 10656 past its "2" partner: for Hp, 224409 - 213753 = 10656, and
        ' the same holds for Cp, Attack, Magic and Cap.
        If Hp1Button.BackColor = Color.Blue Then
            writer.Seek(224409L)
            writer.Write("")
        End If
        If Hp2Button.BackColor = Color.Blue Then
            writer.Seek(213753L)
            writer.Write("")
        End If
        If Cp1Button.BackColor = Color.Blue Then
            writer.Seek(224401L)
            writer.Write("")
        End If
        If Cp2Button.BackColor = Color.Blue Then
            writer.Seek(213745L)
            writer.Write("")
        End If
        If Attack1Button.BackColor = Color.Blue Then
            writer.Seek(224425L)
            writer.Write("")
        End If
        If Attack2Button.BackColor = Color.Blue Then
            writer.Seek(213769L)
            writer.Write("")
        End If
        If Magic1Button.BackColor = Color.Blue Then
            writer.Seek(224437L)
            writer.Write("")
        End If
        If Magic2Button.BackColor = Color.Blue Then
            writer.Seek(213781L)
            writer.Write("")
        End If
        ' Unlike the other buttons, each Cap button issues two Write calls after a single Seek.
        If Cap1Button.BackColor = Color.Blue Then
            writer.Seek(224405L)
            writer.Write("")
            writer.Write("")
        End If
        If Cap2Button.BackColor = Color.Blue Then
            writer.Seek(213749L)
            writer.Write("")
            writer.Write("")
        End If
        ' Close runs after every selected write and before the message box, so "Done!" appears
        ' only once the writer has been closed.
        writer.Close()
        Label1.Text = ""
        MessageBox.Show("Done!", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Label1.Visible = False
    End Sub

    ''' <summary>
    ''' Cancel writes nothing itself; it only reports Cancel to a caller that shows this form as a
    ''' dialog.
    ''' </summary>
    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any color other than CornflowerBlue, including whatever color the button starts with, turns
    ''' the button CornflowerBlue, so such a button needs two clicks to become selected.
    ''' </summary>
    Private Sub Hp1Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Hp1Button.Click
        If Hp1Button.BackColor = Color.CornflowerBlue Then
            Hp1Button.BackColor = Color.Blue
        Else
            Hp1Button.BackColor = Color.CornflowerBlue
        End If
    End Sub

    Private Sub Cap1Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cap1Button.Click
        If Cap1Button.BackColor = Color.CornflowerBlue Then
            Cap1Button.BackColor = Color.Blue
        Else
            Cap1Button.BackColor = Color.CornflowerBlue
        End If
    End Sub

    Private Sub Attack1Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Attack1Button.Click
        If Attack1Button.BackColor = Color.CornflowerBlue Then
            Attack1Button.BackColor = Color.Blue
        Else
            Attack1Button.BackColor = Color.CornflowerBlue
        End If
    End Sub

    Private Sub Magic1Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Magic1Button.Click
        If Magic1Button.BackColor = Color.CornflowerBlue Then
            Magic1Button.BackColor = Color.Blue
        Else
            Magic1Button.BackColor = Color.CornflowerBlue
        End If
    End Sub

    Private Sub Cp1Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cp1Button.Click
        If Cp1Button.BackColor = Color.CornflowerBlue Then
            Cp1Button.BackColor = Color.Blue
        Else
            Cp1Button.BackColor = Color.CornflowerBlue
        End If
    End Sub

    ''' <summary>
    ''' The "2" toggles follow the same rule as the "1" toggles, and OkButton_Click reads only
    ''' whether the color is Blue.
    ''' </summary>
    Private Sub Hp2Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Hp2Button.Click
        If Hp2Button.BackColor = Color.CornflowerBlue Then
            Hp2Button.BackColor = Color.Blue
        Else
            Hp2Button.BackColor = Color.CornflowerBlue
        End If
    End Sub

    Private Sub Cap2Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cap2Button.Click
        If Cap2Button.BackColor = Color.CornflowerBlue Then
            Cap2Button.BackColor = Color.Blue
        Else
            Cap2Button.BackColor = Color.CornflowerBlue
        End If
    End Sub

    Private Sub Attack2Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Attack2Button.Click
        If Attack2Button.BackColor = Color.CornflowerBlue Then
            Attack2Button.BackColor = Color.Blue
        Else
            Attack2Button.BackColor = Color.CornflowerBlue
        End If
    End Sub

    Private Sub Magic2Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Magic2Button.Click
        If Magic2Button.BackColor = Color.CornflowerBlue Then
            Magic2Button.BackColor = Color.Blue
        Else
            Magic2Button.BackColor = Color.CornflowerBlue
        End If
    End Sub

    ''' <summary>
    ''' Cp2 is the last of the ten toggles; its Blue state selects the write at offset 213745.
    ''' </summary>
    Private Sub Cp2Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cp2Button.Click
        If Cp2Button.BackColor = Color.CornflowerBlue Then
            Cp2Button.BackColor = Color.Blue
        Else
            Cp2Button.BackColor = Color.CornflowerBlue
        End If
    End Sub

End Class
