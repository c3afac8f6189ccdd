Imports System.IO

Partial Public NotInheritable Class ItemCountForm
    Inherits Form

    Private Sub HandleLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ImportSaveFile()
    End Sub

    ''' <summary>
    ''' Takes the save out of the package at filepath into the temporary data file, decrypts it and
    ''' fills gil, the eight character blocks and the party from the offsets ExportSaveData writes.
    ''' </summary>
    Private Sub ImportSaveFile()
        StatusText.Text = "Reading Save Data"
        Application.DoEvents()

        If _dataFilePath Is Nothing Then _dataFilePath = Path.GetTempFileName()
        Dim package As New ISOLib.CONPackage.Initialize(filepath)
        package.ExtractFile(My.Forms.Main.SaveName, _dataFilePath)
        package.Close()

        ' The package holds the encrypted save; the editor reads and writes it decrypted.
        Dim decryptor As New decrypter(_dataFilePath, SaveKeys.Load(), "SAVE_KEY_PLACEHOLDER")
        decryptor.Decrypt(_dataFilePath, "SAVE_KEY_PLACEHOLDER")

        Dim readerSavegame As New Reader(_dataFilePath, Endian.Big, 0L, FileAccess.Read, FileShare.ReadWrite)
        readerSavegame.Position = 18364
        gilInput.Value = readerSavegame.ReadInt32()
        ReadCharacterBlock(readerSavegame, 156361, hopeAtbCombo, hopeCrInput, hopeHpInput, hopeStrInput, hopeMagicInput)
        ReadCharacterBlock(readerSavegame, 163273, lightAtbCombo, lightCrInput, lightHpInput, lightStrInput, lightMagicInput)
        ReadCharacterBlock(readerSavegame, 173641, snowAtbCombo, snowCrInput, snowHpInput, snowStrInput, snowMagicInput)
        ReadCharacterBlock(readerSavegame, 166729, saszAtbCombo, saszCrInput, saszHpInput, saszStrInput, saszMagicInput)
        ReadCharacterBlock(readerSavegame, 177097, vanilleAtbCombo, vanilleCrInput, vanilleHpInput, vanilleStrInput, vanilleMagicInput)
        ReadCharacterBlock(readerSavegame, 149449, fangAtbCombo, fangCrInput, fangHpInput, fangStrInput, fangMagicInput)
        ReadCharacterBlock(readerSavegame, 159817, lebreauAtbCombo, lebreauCrInput, lebreauHpInput, lebreauStrInput, lebreauMagicInput)
        ReadCharacterBlock(readerSavegame, 152905, gadotAtbCombo, gadotCrInput, gadotHpInput, gadotStrInput, gadotMagicInput)
        readerSavegame.Close(True, True)

        listparty()

        StatusText.Text = "Ready"
    End Sub

    ''' <summary>
    ''' One character block from its start P, as ExportSaveData writes it: Int32 Cr at P, Int32 Hp
    ''' at P+12, the Atb index times ten as one byte at P+23, Int16 Str at P+30, Int16 Magic at P+33.
    ''' </summary>
    Private Sub ReadCharacterBlock(ByVal readerSavegame As Reader, ByVal start As Long, ByVal atb As ComboBox, ByVal cr As NumericUpDown, ByVal hp As NumericUpDown, ByVal str As NumericUpDown, ByVal magic As NumericUpDown)
        readerSavegame.Position = start
        cr.Value = readerSavegame.ReadInt32()
        readerSavegame.Position = start + 12
        hp.Value = readerSavegame.ReadInt32()
        readerSavegame.Position = start + 23
        atb.SelectedIndex = readerSavegame.ReadByte() \ 10
        readerSavegame.Position = start + 30
        str.Value = readerSavegame.ReadInt16()
        readerSavegame.Position = start + 33
        magic.Value = readerSavegame.ReadInt16()
    End Sub
End Class
