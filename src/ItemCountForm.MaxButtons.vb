Partial Public Class ItemCountForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Covers Light's Hp, Str, Magic and Cr boxes and Atb list. Light's single-box handlers are in
    ''' ItemCountForm.Party.vb.
    ''' </summary>
    Private Sub MaxAllLight(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        lightHpInput.Value = lightHpInput.Maximum
        lightStrInput.Value = lightStrInput.Maximum
        lightMagicInput.Value = lightMagicInput.Maximum
        ' The Atb list gets the fixed value 6 between the third box and the last box. Every group
        ' handler places its list call at this same point in the sequence.
        lightAtbCombo.SelectedIndex = 6
        lightCrInput.Value = lightCrInput.Maximum
    End Sub
    ''' <summary>
    ''' Each single-box handler sets one box to its maximum, as its group handler does for that
    ''' box.
    ''' </summary>
    Private Sub MaxSnowHp(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        snowHpInput.Value = snowHpInput.Maximum
    End Sub
    Private Sub MaxSnowStr(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        snowStrInput.Value = snowStrInput.Maximum
    End Sub
    Private Sub MaxSnowMagic(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        snowMagicInput.Value = snowMagicInput.Maximum
    End Sub
    Private Sub MaxSnowCr(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        snowCrInput.Value = snowCrInput.Maximum
    End Sub
    ''' <summary>
    ''' Repeats MaxSnowHp to MaxSnowCr in that order, with the Atb list set to 6
    ''' before the Cr box. A change to any of those single handlers has to be copied here too.
    ''' </summary>
    Private Sub MaxAllSnow(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        snowHpInput.Value = snowHpInput.Maximum
        snowStrInput.Value = snowStrInput.Maximum
        snowMagicInput.Value = snowMagicInput.Maximum
        snowAtbCombo.SelectedIndex = 6
        snowCrInput.Value = snowCrInput.Maximum
    End Sub
    Private Sub MaxSaszHp(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        saszHpInput.Value = saszHpInput.Maximum
    End Sub
    Private Sub MaxSaszStr(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        saszStrInput.Value = saszStrInput.Maximum
    End Sub
    Private Sub MaxSaszMagic(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        saszMagicInput.Value = saszMagicInput.Maximum
    End Sub
    Private Sub MaxSaszCr(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        saszCrInput.Value = saszCrInput.Maximum
    End Sub
    ''' <summary>
    ''' Same layout for the Hp, Str, Magic and Cr boxes of MaxSaszHp to
    ''' MaxSaszCr, with the Atb list set before the Cr box.
    ''' </summary>
    Private Sub MaxAllSasz(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        saszHpInput.Value = saszHpInput.Maximum
        saszStrInput.Value = saszStrInput.Maximum
        saszMagicInput.Value = saszMagicInput.Maximum
        saszAtbCombo.SelectedIndex = 6
        saszCrInput.Value = saszCrInput.Maximum
    End Sub
    Private Sub MaxVanilleHp(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        vanilleHpInput.Value = vanilleHpInput.Maximum
    End Sub
    Private Sub MaxVanilleStr(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        vanilleStrInput.Value = vanilleStrInput.Maximum
    End Sub
    Private Sub MaxVanilleMagic(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        vanilleMagicInput.Value = vanilleMagicInput.Maximum
    End Sub
    Private Sub MaxVanilleCr(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        vanilleCrInput.Value = vanilleCrInput.Maximum
    End Sub
    ''' <summary>
    ''' Mirrors MaxVanilleHp to MaxVanilleCr, with vanilleAtbCombo set
    ''' before vanilleCrInput.
    ''' </summary>
    Private Sub MaxAllVanille(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        vanilleHpInput.Value = vanilleHpInput.Maximum
        vanilleStrInput.Value = vanilleStrInput.Maximum
        vanilleMagicInput.Value = vanilleMagicInput.Maximum
        vanilleAtbCombo.SelectedIndex = 6
        vanilleCrInput.Value = vanilleCrInput.Maximum
    End Sub
    Private Sub MaxFangHp(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        fangHpInput.Value = fangHpInput.Maximum
    End Sub
    Private Sub MaxFangStr(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        fangStrInput.Value = fangStrInput.Maximum
    End Sub
    Private Sub MaxFangMagic(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        fangMagicInput.Value = fangMagicInput.Maximum
    End Sub
    Private Sub MaxFangCr(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        fangCrInput.Value = fangCrInput.Maximum
    End Sub
    ''' <summary>
    ''' Mirrors MaxFangHp to MaxFangCr, with fangAtbCombo
    ''' set before fangCrInput.
    ''' </summary>
    Private Sub MaxAllFang(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        fangHpInput.Value = fangHpInput.Maximum
        fangStrInput.Value = fangStrInput.Maximum
        fangMagicInput.Value = fangMagicInput.Maximum
        fangAtbCombo.SelectedIndex = 6
        fangCrInput.Value = fangCrInput.Maximum
    End Sub
    Private Sub MaxLebreauHp(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        lebreauHpInput.Value = lebreauHpInput.Maximum
    End Sub
    Private Sub MaxLebreauStr(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        lebreauStrInput.Value = lebreauStrInput.Maximum
    End Sub
    Private Sub MaxLebreauMagic(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        lebreauMagicInput.Value = lebreauMagicInput.Maximum
    End Sub
    Private Sub MaxLebreauCr(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        lebreauCrInput.Value = lebreauCrInput.Maximum
    End Sub
    ''' <summary>
    ''' Mirrors MaxLebreauHp to MaxLebreauCr, with lebreauAtbCombo
    ''' set before lebreauCrInput.
    ''' </summary>
    Private Sub MaxAllLebreau(ByVal e As System.Object, ByVal k As System.EventArgs)
        If filepath Is Nothing Then Exit Sub
        lebreauHpInput.Value = lebreauHpInput.Maximum
        lebreauStrInput.Value = lebreauStrInput.Maximum
        lebreauMagicInput.Value = lebreauMagicInput.Maximum
        lebreauAtbCombo.SelectedIndex = 6
        lebreauCrInput.Value = lebreauCrInput.Maximum
    End Sub
    ''' <summary>
    ''' Unlike the Max handlers, these picture handlers have no filepath check, so they run even
    ''' before a save file is open. Each pairs one list with one picture box; here party1Combo feeds
    ''' slot1Picture.
    ''' </summary>
    Private Sub LoadPictureOne(ByVal e As System.Object, ByVal k As System.EventArgs)
        ' GetImageByName looks up the image by the list's text. The other picture handlers do the
        ' same, each with its own list and picture box.
        slot1Picture.Image = Me.GetImageByName(CStr(party1Combo.SelectedItem))
    End Sub
    Private Sub LoadPictureTwo(ByVal e As System.Object, ByVal k As System.EventArgs)
        slot2Picture.Image = Me.GetImageByName(CStr(party2Combo.SelectedItem))
    End Sub
    Private Sub LoadPictureThree(ByVal e As System.Object, ByVal k As System.EventArgs)
        slot3Picture.Image = Me.GetImageByName(CStr(party3Combo.SelectedItem))
    End Sub
    Private Sub LoadPictureFour(ByVal e As System.Object, ByVal k As System.EventArgs)
        slot4Picture.Image = Me.GetImageByName(CStr(party4Combo.SelectedItem))
    End Sub
    Private Sub LoadPictureFive(ByVal e As System.Object, ByVal k As System.EventArgs)
        slot5Picture.Image = Me.GetImageByName(CStr(party5Combo.SelectedItem))
    End Sub
    Private Sub LoadPictureSix(ByVal e As System.Object, ByVal k As System.EventArgs)
        slot6Picture.Image = Me.GetImageByName(CStr(party6Combo.SelectedItem))
    End Sub
End Class
