Imports Singletons

Partial Public Class ItemCountForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Covers the delay, step, end and start boxes and the mode list. No single-box handler in this
    ''' file touches these boxes.
    ''' </summary>
    Private Sub ApplyAllSettings(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        ' Both arguments name the same box. The inner call is evaluated before the outer one runs,
        ' so the value passed in is read from the box as it stood before this line.
        SingletonHolder0422.Invoke(GetDelayValueBox(), SingletonHolder048.Invoke(GetDelayValueBox()))
        SingletonHolder0422.Invoke(GetStepValueBox(), SingletonHolder048.Invoke(GetStepValueBox()))
        SingletonHolder0422.Invoke(GetEndValueBox(), SingletonHolder048.Invoke(GetEndValueBox()))
        ' The mode list gets the fixed value 6 between the third box and the last box. Every group
        ' handler places its list call at this same point in the sequence.
        InstanceHolder146.Invoke(GetModeComboBox(), 6)
        SingletonHolder0422.Invoke(GetStartValueBox(), SingletonHolder048.Invoke(GetStartValueBox()))
    End Sub
    ''' <summary>
    ''' Each single-box handler refreshes one box with the same read-then-write call its group
    ''' handler uses for that box.
    ''' </summary>
    Private Sub ApplySettingOne(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(GetOffsetYBox(), SingletonHolder048.Invoke(GetOffsetYBox()))
    End Sub
    Private Sub ApplySettingTwo(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(GetOffsetXBox(), SingletonHolder048.Invoke(GetOffsetXBox()))
    End Sub
    Private Sub ApplySettingThree(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(GetHeightBox(), SingletonHolder048.Invoke(GetHeightBox()))
    End Sub
    Private Sub ApplySettingFour(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(GetWidthBox(), SingletonHolder048.Invoke(GetWidthBox()))
    End Sub
    ''' <summary>
    ''' Repeats ApplySettingOne to ApplySettingFour in that order, with the format list set to 6
    ''' before the width box. A change to any of those single handlers has to be copied here too.
    ''' </summary>
    Private Sub ApplyGroupTwo(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(GetOffsetYBox(), SingletonHolder048.Invoke(GetOffsetYBox()))
        SingletonHolder0422.Invoke(GetOffsetXBox(), SingletonHolder048.Invoke(GetOffsetXBox()))
        SingletonHolder0422.Invoke(GetHeightBox(), SingletonHolder048.Invoke(GetHeightBox()))
        InstanceHolder146.Invoke(GetFormatComboBox(), 6)
        SingletonHolder0422.Invoke(GetWidthBox(), SingletonHolder048.Invoke(GetWidthBox()))
    End Sub
    Private Sub ApplySettingFive(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(GetLimitBox(), SingletonHolder048.Invoke(GetLimitBox()))
    End Sub
    Private Sub ApplySettingSix(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(GetThresholdBox(), SingletonHolder048.Invoke(GetThresholdBox()))
    End Sub
    Private Sub ApplySettingSeven(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(GetQualityBox(), SingletonHolder048.Invoke(GetQualityBox()))
    End Sub
    Private Sub ApplySettingEight(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(GetScaleBox(), SingletonHolder048.Invoke(GetScaleBox()))
    End Sub
    ''' <summary>
    ''' Same layout for the limit, threshold, quality and scale boxes of ApplySettingFive to
    ''' ApplySettingEight, with the language list set before the scale box.
    ''' </summary>
    Private Sub ApplyGroupThree(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(GetLimitBox(), SingletonHolder048.Invoke(GetLimitBox()))
        SingletonHolder0422.Invoke(GetThresholdBox(), SingletonHolder048.Invoke(GetThresholdBox()))
        SingletonHolder0422.Invoke(GetQualityBox(), SingletonHolder048.Invoke(GetQualityBox()))
        InstanceHolder146.Invoke(GetLanguageComboBox(), 6)
        SingletonHolder0422.Invoke(GetScaleBox(), SingletonHolder048.Invoke(GetScaleBox()))
    End Sub
    Private Sub ApplySettingNine(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(Numeric4(), SingletonHolder048.Invoke(Numeric4()))
    End Sub
    Private Sub ApplySettingTen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(Numeric3(), SingletonHolder048.Invoke(Numeric3()))
    End Sub
    Private Sub ApplySettingEleven(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(Numeric2(), SingletonHolder048.Invoke(Numeric2()))
    End Sub
    Private Sub ApplySettingTwelve(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(Numeric1(), SingletonHolder048.Invoke(Numeric1()))
    End Sub
    ''' <summary>
    ''' Mirrors ApplySettingNine to ApplySettingTwelve, Numeric4 down to Numeric1, with Combo1 set
    ''' before Numeric1.
    ''' </summary>
    Private Sub ApplyGroupFour(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(Numeric4(), SingletonHolder048.Invoke(Numeric4()))
        SingletonHolder0422.Invoke(Numeric3(), SingletonHolder048.Invoke(Numeric3()))
        SingletonHolder0422.Invoke(Numeric2(), SingletonHolder048.Invoke(Numeric2()))
        InstanceHolder146.Invoke(Combo1(), 6)
        SingletonHolder0422.Invoke(Numeric1(), SingletonHolder048.Invoke(Numeric1()))
    End Sub
    Private Sub ApplySettingThirteen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(Numeric8(), SingletonHolder048.Invoke(Numeric8()))
    End Sub
    Private Sub ApplySettingFourteen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(Numeric7(), SingletonHolder048.Invoke(Numeric7()))
    End Sub
    Private Sub ApplySettingFifteen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(Numeric6(), SingletonHolder048.Invoke(Numeric6()))
    End Sub
    Private Sub ApplySettingSixteen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(Numeric5(), SingletonHolder048.Invoke(Numeric5()))
    End Sub
    ''' <summary>
    ''' Mirrors ApplySettingThirteen to ApplySettingSixteen, Numeric8 down to Numeric5, with Combo2
    ''' set before Numeric5.
    ''' </summary>
    Private Sub ApplyGroupFive(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(Numeric8(), SingletonHolder048.Invoke(Numeric8()))
        SingletonHolder0422.Invoke(Numeric7(), SingletonHolder048.Invoke(Numeric7()))
        SingletonHolder0422.Invoke(Numeric6(), SingletonHolder048.Invoke(Numeric6()))
        InstanceHolder146.Invoke(Combo2(), 6)
        SingletonHolder0422.Invoke(Numeric5(), SingletonHolder048.Invoke(Numeric5()))
    End Sub
    Private Sub ApplySettingSeventeen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(FourthNumericUpDown(), SingletonHolder048.Invoke(FourthNumericUpDown()))
    End Sub
    Private Sub ApplySettingEighteen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(ThirdNumericUpDown(), SingletonHolder048.Invoke(ThirdNumericUpDown()))
    End Sub
    Private Sub ApplySettingNineteen(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(SecondNumericUpDown(), SingletonHolder048.Invoke(SecondNumericUpDown()))
    End Sub
    Private Sub ApplySettingTwenty(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(FirstNumericUpDown(), SingletonHolder048.Invoke(FirstNumericUpDown()))
    End Sub
    ''' <summary>
    ''' Mirrors ApplySettingSeventeen to ApplySettingTwenty, fourth box down to first, with the
    ''' first combo box set before the first box.
    ''' </summary>
    Private Sub ApplyGroupSix(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        SingletonHolder0422.Invoke(FourthNumericUpDown(), SingletonHolder048.Invoke(FourthNumericUpDown()))
        SingletonHolder0422.Invoke(ThirdNumericUpDown(), SingletonHolder048.Invoke(ThirdNumericUpDown()))
        SingletonHolder0422.Invoke(SecondNumericUpDown(), SingletonHolder048.Invoke(SecondNumericUpDown()))
        InstanceHolder146.Invoke(FirstComboBox(), 6)
        SingletonHolder0422.Invoke(FirstNumericUpDown(), SingletonHolder048.Invoke(FirstNumericUpDown()))
    End Sub
    ''' <summary>
    ''' Unlike the Apply handlers, these picture handlers have no filepath check, so they run even
    ''' before a save file is open. Each pairs one list with one picture box; here ModeCombo feeds
    ''' BannerPicture.
    ''' </summary>
    Private Sub LoadPictureOne(ByVal e As System.Object, ByVal k As System.EventArgs)
        ' The list's value passes through two calls before GetImageByName looks up the image by
        ' name. The other picture handlers use the same chain, each with its own list and picture
        ' box.
        ProtectedHandle024.Invoke(BannerPicture(), Me.GetImageByName(SingletonHolder018.Apply(StaticHolder057.Invoke(ModeCombo()))))
    End Sub
    Private Sub LoadPictureTwo(ByVal e As System.Object, ByVal k As System.EventArgs)
        ProtectedHandle024.Invoke(BackgroundPicture(), Me.GetImageByName(SingletonHolder018.Apply(StaticHolder057.Invoke(RoleCombo()))))
    End Sub
    Private Sub LoadPictureThree(ByVal e As System.Object, ByVal k As System.EventArgs)
        ProtectedHandle024.Invoke(PortraitPicture(), Me.GetImageByName(SingletonHolder018.Apply(StaticHolder057.Invoke(AccessoryCombo()))))
    End Sub
    Private Sub LoadPictureFour(ByVal e As System.Object, ByVal k As System.EventArgs)
        ProtectedHandle024.Invoke(FramePicture(), Me.GetImageByName(SingletonHolder018.Apply(StaticHolder057.Invoke(ArmorCombo()))))
    End Sub
    Private Sub LoadPictureFive(ByVal e As System.Object, ByVal k As System.EventArgs)
        ProtectedHandle024.Invoke(ThumbnailPicture(), Me.GetImageByName(SingletonHolder018.Apply(StaticHolder057.Invoke(WeaponCombo()))))
    End Sub
    Private Sub LoadPictureSix(ByVal e As System.Object, ByVal k As System.EventArgs)
        ProtectedHandle024.Invoke(IconPicture(), Me.GetImageByName(SingletonHolder018.Apply(StaticHolder057.Invoke(CharacterCombo()))))
    End Sub
End Class
