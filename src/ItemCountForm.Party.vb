Imports System.IO
Imports CLKsFATXLib.Streams

Partial Public NotInheritable Class ItemCountForm
    Inherits Form

    'Storage

    Private Sub UpdateControlStates(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The stored level is one-based, so the zero-based index is shifted up one. Each level
        ' enables one more combo in the fixed order Role, Accessory, Armor, Weapon, Character, and
        ' clears and disables the rest. With no selection (-1) the value is 0, no case matches,
        ' and nothing changes.
        Select Case Me.LanguageCombo.SelectedIndex + 1
            Case 1
                Me.RoleCombo.Text = ""
                Me.AccessoryCombo.Text = ""
                Me.ArmorCombo.Text = ""
                Me.WeaponCombo.Text = ""
                Me.CharacterCombo.Text = ""
                Me.RoleCombo.Enabled = False
                Me.AccessoryCombo.Enabled = False
                Me.ArmorCombo.Enabled = False
                Me.WeaponCombo.Enabled = False
                Me.CharacterCombo.Enabled = False
            Case 2
                Me.RoleCombo.Enabled = True
                Me.AccessoryCombo.Text = ""
                Me.ArmorCombo.Text = ""
                Me.WeaponCombo.Text = ""
                Me.CharacterCombo.Text = ""
                Me.AccessoryCombo.Enabled = False
                Me.ArmorCombo.Enabled = False
                Me.WeaponCombo.Enabled = False
                Me.CharacterCombo.Enabled = False
            Case 3
                Me.RoleCombo.Enabled = True
                Me.AccessoryCombo.Enabled = True
                Me.ArmorCombo.Text = ""
                Me.WeaponCombo.Text = ""
                Me.CharacterCombo.Text = ""
                Me.ArmorCombo.Enabled = False
                Me.WeaponCombo.Enabled = False
                Me.CharacterCombo.Enabled = False
            Case 4
                Me.RoleCombo.Enabled = True
                Me.AccessoryCombo.Enabled = True
                Me.ArmorCombo.Enabled = True
                Me.WeaponCombo.Text = ""
                Me.CharacterCombo.Text = ""
                Me.WeaponCombo.Enabled = False
                Me.CharacterCombo.Enabled = False
            Case 5
                Me.RoleCombo.Enabled = True
                Me.AccessoryCombo.Enabled = True
                Me.ArmorCombo.Enabled = True
                Me.WeaponCombo.Enabled = True
                Me.CharacterCombo.Text = ""
                Me.CharacterCombo.Enabled = False
            Case 6
                Me.RoleCombo.Enabled = True
                Me.AccessoryCombo.Enabled = True
                Me.ArmorCombo.Enabled = True
                Me.WeaponCombo.Enabled = True
                Me.CharacterCombo.Enabled = True
        End Select
    End Sub

    Private Sub ShowAboutBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub


    Public Sub listparty()
        'Take all of the equipped gear and settings, load to memory
        Dim br As New Reader(_dataFilePath, Endian.Big, 0, FileAccess.Read, FileShare.ReadWrite)

        ' The six entries start at this absolute offset and are six bytes apart: a name byte, a
        ' picture byte, then four skipped bytes. The sixth starts at 114473 + 5 * 6 = 114503.
        br.Position = 114473

        ' Each ReadHexString(1) moves the reader forward one byte, so the text read must come
        ' before the picture read. Swapping them would pair each name with the wrong byte.
        Me.ModeCombo.Text = CStr(Me.GetIconByName(br.ReadHexString(1), False))
        Me.BannerPicture.Image = CType(Me.GetIconByName(br.ReadHexString(1), True), Image)

        br.Position += 4

        Me.RoleCombo.Text = CStr(GetIconByName(br.ReadHexString(1), False))
        Me.BackgroundPicture.Image = CType(GetIconByName(br.ReadHexString(1), True), Image)

        br.Position += 4

        Me.AccessoryCombo.Text = CStr(Me.GetIconByName(br.ReadHexString(1), False))
        Me.PortraitPicture.Image = CType(GetIconByName(br.ReadHexString(1), True), Image)

        br.Position += 4 ' Seprator

        Me.ArmorCombo.Text = CStr(Me.GetIconByName(br.ReadHexString(1), False))
        Me.FramePicture.Image = CType(Me.GetIconByName(br.ReadHexString(1), True), Image)

        br.Position += 4 ' Seprator

        Me.WeaponCombo.Text = CStr(Me.GetIconByName(br.ReadHexString(1), False))
        Me.ThumbnailPicture.Image = CType(Me.GetIconByName(br.ReadHexString(1), True), Image)

        br.Position += 4

        Me.CharacterCombo.Text = CStr(Me.GetIconByName(br.ReadHexString(1), False))
        Me.IconPicture.Image = CType(Me.GetIconByName(br.ReadHexString(1), True), Image)

        ' This is an absolute jump, so the level byte is read from here whatever the entry reads
        ' above consumed.
        br.Position = 114516

        _previousIndex = br.ReadByte
        ' The byte is one-based. A value of 0 gives -1, which clears the selection. A value above
        ' the item count makes the ComboBox throw.
        LanguageCombo.SelectedIndex = _previousIndex - 1

        br.Close(True, True)

    End Sub


    Private Sub WriteFieldOne(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Does nothing until a file has been chosen.
        If filepath Is Nothing = True Then Exit Sub
        EighthNumericUpDown.Value = EighthNumericUpDown.Maximum
    End Sub

    Private Sub WriteFieldTwo(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        SeventhNumericUpDown.Value = SeventhNumericUpDown.Maximum
    End Sub

    Private Sub WriteFieldThree(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        SixthNumericUpDown.Value = SixthNumericUpDown.Maximum
    End Sub

    Private Sub WriteFieldFour(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        FifthNumericUpDown.Value = FifthNumericUpDown.Maximum
    End Sub

    Private Sub WriteFirstFieldSet(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        EighthNumericUpDown.Value = EighthNumericUpDown.Maximum
        SeventhNumericUpDown.Value = SeventhNumericUpDown.Maximum
        SixthNumericUpDown.Value = SixthNumericUpDown.Maximum
        ' Index 6 is the seventh item, so the list must hold at least seven entries or the
        ' ComboBox throws.
        SecondComboBox.SelectedIndex = 6
        FifthNumericUpDown.Value = FifthNumericUpDown.Maximum
    End Sub

    Private Sub WriteFieldFive(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        PageCounter.Value = PageCounter.Maximum
    End Sub

    Private Sub WriteFieldSix(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        StepCounter.Value = StepCounter.Maximum
    End Sub

    Private Sub WriteFieldSeven(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        MaximumCounter.Value = MaximumCounter.Maximum
    End Sub

    Private Sub WriteFieldEight(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        MinimumCounter.Value = MinimumCounter.Maximum
    End Sub

    Private Sub WriteSecondFieldSet(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        PageCounter.Value = PageCounter.Maximum
        PageCounter.Value = PageCounter.Maximum
        StepCounter.Value = StepCounter.Maximum
        MaximumCounter.Value = MaximumCounter.Maximum
        ' Needs at least seven items in FilterSelector, for the same reason.
        FilterSelector.SelectedIndex = 6
        MinimumCounter.Value = MinimumCounter.Maximum
    End Sub

    Private Sub WriteFieldNine(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        GetDelayValueBox.Value = GetDelayValueBox.Maximum
    End Sub

    Private Sub WriteFieldTen(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        GetStepValueBox.Value = GetStepValueBox.Maximum
    End Sub

    Private Sub WriteFieldEleven(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        GetEndValueBox.Value = GetEndValueBox.Maximum
    End Sub

    Private Sub WriteFieldTwelve(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filepath Is Nothing = True Then Exit Sub
        GetStartValueBox.Value = GetStartValueBox.Maximum
    End Sub

End Class
