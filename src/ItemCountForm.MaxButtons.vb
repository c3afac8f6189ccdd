Partial Public Class ItemCountForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Covers the delay, step, end and start boxes and the mode list. No single-box handler in this
    ''' file touches these boxes.
    ''' </summary>
    Private Sub ApplyAllSettings(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        GetDelayValueBox.Value = GetDelayValueBox.Maximum
        GetStepValueBox.Value = GetStepValueBox.Maximum
        GetEndValueBox.Value = GetEndValueBox.Maximum
        ' The mode list gets the fixed value 6 between the third box and the last box. Every group
        ' handler places its list call at this same point in the sequence.
        GetModeComboBox.SelectedIndex = 6
        GetStartValueBox.Value = GetStartValueBox.Maximum
    End Sub
    ''' <summary>
    ''' Each single-box handler sets one box to its maximum, as its group handler does for that
    ''' box.
    ''' </summary>
    Private Sub ApplySettingOne(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        GetOffsetYBox.Value = GetOffsetYBox.Maximum
    End Sub
    Private Sub ApplySettingTwo(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        GetOffsetXBox.Value = GetOffsetXBox.Maximum
    End Sub
    Private Sub ApplySettingThree(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        GetHeightBox.Value = GetHeightBox.Maximum
    End Sub
    Private Sub ApplySettingFour(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        GetWidthBox.Value = GetWidthBox.Maximum
    End Sub
    ''' <summary>
    ''' Repeats ApplySettingOne to ApplySettingFour in that order, with the format list set to 6
    ''' before the width box. A change to any of those single handlers has to be copied here too.
    ''' </summary>
    Private Sub ApplyGroupTwo(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        GetOffsetYBox.Value = GetOffsetYBox.Maximum
        GetOffsetXBox.Value = GetOffsetXBox.Maximum
        GetHeightBox.Value = GetHeightBox.Maximum
        GetFormatComboBox.SelectedIndex = 6
        GetWidthBox.Value = GetWidthBox.Maximum
    End Sub
    Private Sub ApplySettingFive(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        GetLimitBox.Value = GetLimitBox.Maximum
    End Sub
    Private Sub ApplySettingSix(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        GetThresholdBox.Value = GetThresholdBox.Maximum
    End Sub
    Private Sub ApplySettingSeven(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        GetQualityBox.Value = GetQualityBox.Maximum
    End Sub
    Private Sub ApplySettingEight(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        GetScaleBox.Value = GetScaleBox.Maximum
    End Sub
    ''' <summary>
    ''' Same layout for the limit, threshold, quality and scale boxes of ApplySettingFive to
    ''' ApplySettingEight, with the language list set before the scale box.
    ''' </summary>
    Private Sub ApplyGroupThree(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        GetLimitBox.Value = GetLimitBox.Maximum
        GetThresholdBox.Value = GetThresholdBox.Maximum
        GetQualityBox.Value = GetQualityBox.Maximum
        GetLanguageComboBox.SelectedIndex = 6
        GetScaleBox.Value = GetScaleBox.Maximum
    End Sub
    Private Sub ApplySettingNine(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        Numeric4.Value = Numeric4.Maximum
    End Sub
    Private Sub ApplySettingTen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        Numeric3.Value = Numeric3.Maximum
    End Sub
    Private Sub ApplySettingEleven(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        Numeric2.Value = Numeric2.Maximum
    End Sub
    Private Sub ApplySettingTwelve(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        Numeric1.Value = Numeric1.Maximum
    End Sub
    ''' <summary>
    ''' Mirrors ApplySettingNine to ApplySettingTwelve, Numeric4 down to Numeric1, with Combo1 set
    ''' before Numeric1.
    ''' </summary>
    Private Sub ApplyGroupFour(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        Numeric4.Value = Numeric4.Maximum
        Numeric3.Value = Numeric3.Maximum
        Numeric2.Value = Numeric2.Maximum
        Combo1.SelectedIndex = 6
        Numeric1.Value = Numeric1.Maximum
    End Sub
    Private Sub ApplySettingThirteen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        Numeric8.Value = Numeric8.Maximum
    End Sub
    Private Sub ApplySettingFourteen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        Numeric7.Value = Numeric7.Maximum
    End Sub
    Private Sub ApplySettingFifteen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        Numeric6.Value = Numeric6.Maximum
    End Sub
    Private Sub ApplySettingSixteen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        Numeric5.Value = Numeric5.Maximum
    End Sub
    ''' <summary>
    ''' Mirrors ApplySettingThirteen to ApplySettingSixteen, Numeric8 down to Numeric5, with Combo2
    ''' set before Numeric5.
    ''' </summary>
    Private Sub ApplyGroupFive(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        Numeric8.Value = Numeric8.Maximum
        Numeric7.Value = Numeric7.Maximum
        Numeric6.Value = Numeric6.Maximum
        Combo2.SelectedIndex = 6
        Numeric5.Value = Numeric5.Maximum
    End Sub
    Private Sub ApplySettingSeventeen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        FourthNumericUpDown.Value = FourthNumericUpDown.Maximum
    End Sub
    Private Sub ApplySettingEighteen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        ThirdNumericUpDown.Value = ThirdNumericUpDown.Maximum
    End Sub
    Private Sub ApplySettingNineteen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SecondNumericUpDown.Value = SecondNumericUpDown.Maximum
    End Sub
    Private Sub ApplySettingTwenty(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        FirstNumericUpDown.Value = FirstNumericUpDown.Maximum
    End Sub
    ''' <summary>
    ''' Mirrors ApplySettingSeventeen to ApplySettingTwenty, fourth box down to first, with the
    ''' first combo box set before the first box.
    ''' </summary>
    Private Sub ApplyGroupSix(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        FourthNumericUpDown.Value = FourthNumericUpDown.Maximum
        ThirdNumericUpDown.Value = ThirdNumericUpDown.Maximum
        SecondNumericUpDown.Value = SecondNumericUpDown.Maximum
        FirstComboBox.SelectedIndex = 6
        FirstNumericUpDown.Value = FirstNumericUpDown.Maximum
    End Sub
    ''' <summary>
    ''' Unlike the Apply handlers, these picture handlers have no filepath check, so they run even
    ''' before a save file is open. Each pairs one list with one picture box; here ModeCombo feeds
    ''' BannerPicture.
    ''' </summary>
    Private Sub LoadPictureOne(ByVal e As System.Object, ByVal k As System.EventArgs)
        ' GetImageByName looks up the image by the list's text. The other picture handlers do the
        ' same, each with its own list and picture box.
        BannerPicture.Image = Me.GetImageByName(CStr(ModeCombo.SelectedItem))
    End Sub
    Private Sub LoadPictureTwo(ByVal e As System.Object, ByVal k As System.EventArgs)
        BackgroundPicture.Image = Me.GetImageByName(CStr(RoleCombo.SelectedItem))
    End Sub
    Private Sub LoadPictureThree(ByVal e As System.Object, ByVal k As System.EventArgs)
        PortraitPicture.Image = Me.GetImageByName(CStr(AccessoryCombo.SelectedItem))
    End Sub
    Private Sub LoadPictureFour(ByVal e As System.Object, ByVal k As System.EventArgs)
        FramePicture.Image = Me.GetImageByName(CStr(ArmorCombo.SelectedItem))
    End Sub
    Private Sub LoadPictureFive(ByVal e As System.Object, ByVal k As System.EventArgs)
        ThumbnailPicture.Image = Me.GetImageByName(CStr(WeaponCombo.SelectedItem))
    End Sub
    Private Sub LoadPictureSix(ByVal e As System.Object, ByVal k As System.EventArgs)
        IconPicture.Image = Me.GetImageByName(CStr(CharacterCombo.SelectedItem))
    End Sub
End Class
