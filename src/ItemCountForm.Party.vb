' Loads a party's six slots and slot count from fixed offsets in the data file into the form, and
' handles the buttons that max character stats. listparty fills the party combos, slot pictures
' and slotCountCombo. UpdateControlStates then keeps combos past the chosen count blank and
' disabled. The Max handlers only change on-screen inputs for Gadot, Hope and Light, and do
' nothing while filepath is Nothing.
Imports System.IO
Imports CLKsFATXLib.Streams

Partial Public NotInheritable Class ItemCountForm
    Inherits Form

    ''' <summary>
    ''' Turns the selected slot count (SelectedIndex + 1) into which party combos are usable. Combos
    ''' up to the count are enabled, and later ones are blanked and disabled. For example, index 2
    ''' gives count 3, which enables party2 and party3 and blanks party4 to party6. party1Combo is
    ''' never touched. An index of -1 gives 0, which matches no case and leaves every combo as it
    ''' was.
    ''' </summary>
    Private Sub UpdateControlStates(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Select Case Me.slotCountCombo.SelectedIndex + 1
            Case 1
                Me.party2Combo.Text = ""
                Me.party3Combo.Text = ""
                Me.party4Combo.Text = ""
                Me.party5Combo.Text = ""
                Me.party6Combo.Text = ""
                Me.party2Combo.Enabled = False
                Me.party3Combo.Enabled = False
                Me.party4Combo.Enabled = False
                Me.party5Combo.Enabled = False
                Me.party6Combo.Enabled = False
            Case 2
                Me.party2Combo.Enabled = True
                Me.party3Combo.Text = ""
                Me.party4Combo.Text = ""
                Me.party5Combo.Text = ""
                Me.party6Combo.Text = ""
                Me.party3Combo.Enabled = False
                Me.party4Combo.Enabled = False
                Me.party5Combo.Enabled = False
                Me.party6Combo.Enabled = False
            Case 3
                Me.party2Combo.Enabled = True
                Me.party3Combo.Enabled = True
                Me.party4Combo.Text = ""
                Me.party5Combo.Text = ""
                Me.party6Combo.Text = ""
                Me.party4Combo.Enabled = False
                Me.party5Combo.Enabled = False
                Me.party6Combo.Enabled = False
            Case 4
                Me.party2Combo.Enabled = True
                Me.party3Combo.Enabled = True
                Me.party4Combo.Enabled = True
                Me.party5Combo.Text = ""
                Me.party6Combo.Text = ""
                Me.party5Combo.Enabled = False
                Me.party6Combo.Enabled = False
            Case 5
                Me.party2Combo.Enabled = True
                Me.party3Combo.Enabled = True
                Me.party4Combo.Enabled = True
                Me.party5Combo.Enabled = True
                Me.party6Combo.Text = ""
                Me.party6Combo.Enabled = False
            Case 6
                Me.party2Combo.Enabled = True
                Me.party3Combo.Enabled = True
                Me.party4Combo.Enabled = True
                Me.party5Combo.Enabled = True
                Me.party6Combo.Enabled = True
        End Select
    End Sub

    Private Sub CloseEditor(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Reads the file at _dataFilePath read-only while letting others read and write it. Slots run
    ''' from offset 114473 with four bytes skipped after each one, and the count is read separately.
    ''' </summary>
    Public Sub listparty()
        'Take all of the equipped gear and settings, load to memory
        Dim br As New Reader(_dataFilePath, Endian.Big, 0, FileAccess.Read, FileShare.ReadWrite)

        br.Position = 114473

        ' Each slot makes two successive ReadHexString(1) calls. The first result, looked up with
        ' False, becomes the combo text, and the second, looked up with True, becomes the picture.
        Me.party1Combo.Text = CStr(Me.GetIconByName(br.ReadHexString(1), False))
        Me.slot1Picture.Image = CType(Me.GetIconByName(br.ReadHexString(1), True), Image)

        br.Position += 4

        Me.party2Combo.Text = CStr(GetIconByName(br.ReadHexString(1), False))
        Me.slot2Picture.Image = CType(GetIconByName(br.ReadHexString(1), True), Image)

        br.Position += 4

        Me.party3Combo.Text = CStr(Me.GetIconByName(br.ReadHexString(1), False))
        Me.slot3Picture.Image = CType(GetIconByName(br.ReadHexString(1), True), Image)

        br.Position += 4 ' Seprator

        Me.party4Combo.Text = CStr(Me.GetIconByName(br.ReadHexString(1), False))
        Me.slot4Picture.Image = CType(Me.GetIconByName(br.ReadHexString(1), True), Image)

        br.Position += 4 ' Seprator

        Me.party5Combo.Text = CStr(Me.GetIconByName(br.ReadHexString(1), False))
        Me.slot5Picture.Image = CType(Me.GetIconByName(br.ReadHexString(1), True), Image)

        br.Position += 4

        Me.party6Combo.Text = CStr(Me.GetIconByName(br.ReadHexString(1), False))
        Me.slot6Picture.Image = CType(Me.GetIconByName(br.ReadHexString(1), True), Image)

        ' Jumps to an absolute position rather than continuing, so the count is found here however
        ' far the slot reads advanced.
        br.Position = 114516

        ' _previousIndex keeps the raw stored count, which is one-based, and the combo index is
        ' that count minus one. A stored 3 selects index 2, and a 0 gives -1, which clears the
        ' selection. A count past the combo's items makes the assignment throw.
        _previousIndex = br.ReadByte
        slotCountCombo.SelectedIndex = _previousIndex - 1

        br.Close(True, True)

    End Sub


    ''' <summary>
    ''' Does nothing while filepath is Nothing, and otherwise sets the input to its own Maximum, so
    ''' the result follows whatever range the control was given. The single-stat handlers below work
    ''' the same way.
    ''' </summary>
    Private Sub MaxGadotHp(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        gadotHpInput.Value = gadotHpInput.Maximum
    End Sub

    Private Sub MaxGadotStr(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        gadotStrInput.Value = gadotStrInput.Maximum
    End Sub

    Private Sub MaxGadotMagic(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        gadotMagicInput.Value = gadotMagicInput.Maximum
    End Sub

    Private Sub MaxGadotCr(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        gadotCrInput.Value = gadotCrInput.Maximum
    End Sub

    ''' <summary>
    ''' The ATB combo has no Maximum, so it is set by index instead.
    ''' </summary>
    Private Sub MaxAllGadot(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        gadotHpInput.Value = gadotHpInput.Maximum
        gadotStrInput.Value = gadotStrInput.Maximum
        gadotMagicInput.Value = gadotMagicInput.Maximum
        ' Index 6 selects the seventh entry, so gadotAtbCombo needs at least seven items or this
        ' assignment throws ArgumentOutOfRangeException.
        gadotAtbCombo.SelectedIndex = 6
        gadotCrInput.Value = gadotCrInput.Maximum
    End Sub

    Private Sub MaxHopeHp(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        hopeHpInput.Value = hopeHpInput.Maximum
    End Sub

    Private Sub MaxHopeStr(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        hopeStrInput.Value = hopeStrInput.Maximum
    End Sub

    Private Sub MaxHopeMagic(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        hopeMagicInput.Value = hopeMagicInput.Maximum
    End Sub

    Private Sub MaxHopeCr(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        hopeCrInput.Value = hopeCrInput.Maximum
    End Sub

    Private Sub MaxAllHope(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        hopeHpInput.Value = hopeHpInput.Maximum
        hopeHpInput.Value = hopeHpInput.Maximum
        hopeStrInput.Value = hopeStrInput.Maximum
        hopeMagicInput.Value = hopeMagicInput.Maximum
        ' Needs at least seven items in hopeAtbCombo, for the same reason.
        hopeAtbCombo.SelectedIndex = 6
        hopeCrInput.Value = hopeCrInput.Maximum
    End Sub

    ''' <summary>
    ''' Light's handlers follow the same pattern: they exit while filepath is Nothing and otherwise
    ''' raise one input to its Maximum.
    ''' </summary>
    Private Sub MaxLightHp(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        lightHpInput.Value = lightHpInput.Maximum
    End Sub

    Private Sub MaxLightStr(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        lightStrInput.Value = lightStrInput.Maximum
    End Sub

    Private Sub MaxLightMagic(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        lightMagicInput.Value = lightMagicInput.Maximum
    End Sub

    ''' <summary>
    ''' Only the on-screen value changes here; nothing is read from or written to the file.
    ''' </summary>
    Private Sub MaxLightCr(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        lightCrInput.Value = lightCrInput.Maximum
    End Sub

End Class
