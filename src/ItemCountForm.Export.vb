' Writes the form's edited values back into the save data. Money, per-character stats and party
' slots go into the data file at fixed offsets, then an item list chosen by name is exported and
' WriteSaveFile runs. The data file is then encrypted in place, its bytes replace the save inside
' the package at filepath, and ImportSaveFile is called. Finally the package goes out over FTP or
' to a mounted drive, whichever Main reports, with FTP checked first; otherwise only the local
' package changes. Status text and DoEvents calls keep the window repainting through these
' synchronous steps.
Imports System.IO
Imports CLKsFATXLib
Imports CLKsFATXLib.Structs

Partial Public NotInheritable Class ItemCountForm
    Inherits Form

    Private Sub ExportSaveData()
        ' DoEvents before and after setting the status lets the label repaint, because all of this
        ' work runs on the UI thread.
        Application.DoEvents()
        StatusText.Text = "Writing Save Data"
        Application.DoEvents()

        Dim decryptor As decrypter
        Dim package As ISOLib.CONPackage.Initialize

        ' Opens the existing data file for writing only. Every number written through it is
        ' big-endian, and each Position set is an absolute byte offset.
        Dim writerSavegame As New Writer(_dataFilePath, Endian.Big, 0L, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)

        ' Gil is a 4-byte integer at offset 18364.
        writerSavegame.Position = 18364
        writerSavegame.Write(CInt(gilInput.Value))
        ' Each character block has the same layout from its base offset. With 156361: Int32 CR
        ' runs to 156365, then skip 8, Int32 HP at 156373, skip 7, signed ATB byte at 156384, skip
        ' 6, Int16 strength at 156391, constant byte 2 at 156393, and Int16 magic at 156394.
        writerSavegame.Position = 156361
        writerSavegame.Write(CInt(hopeCrInput.Value))

        Dim saveBytes As Byte()
        Dim saveFolder As Folder

        writerSavegame.Position += 8
        writerSavegame.Write(CInt(hopeHpInput.Value))
        writerSavegame.Position += 7
        ' ATB is stored as the combo index times ten, so index 3 writes 30. CSByte throws
        ' OverflowException for indices above 12, and no selection (-1) writes -10.
        writerSavegame.Write(CSByte(hopeAtbCombo.SelectedIndex * 10))
        writerSavegame.Position += 6
        writerSavegame.Write(CShort(hopeStrInput.Value))
        ' The byte 2 between strength and magic is written unchanged for every character.
        writerSavegame.Write(CByte(2))
        writerSavegame.Write(CShort(hopeMagicInput.Value))

        ' Blocks are not in offset order, but each one resets Position to its own base, so their
        ' sequence here does not affect the result.
        writerSavegame.Position = 163273
        writerSavegame.Write(CInt(lightCrInput.Value))
        writerSavegame.Position += 8
        writerSavegame.Write(CInt(lightHpInput.Value))
        writerSavegame.Position += 7
        writerSavegame.Write(CSByte(lightAtbCombo.SelectedIndex * 10))
        writerSavegame.Position += 6
        writerSavegame.Write(CShort(lightStrInput.Value))
        writerSavegame.Write(CByte(2))
        writerSavegame.Write(CShort(lightMagicInput.Value))

        writerSavegame.Position = 173641
        writerSavegame.Write(CInt(snowCrInput.Value))
        writerSavegame.Position += 8
        writerSavegame.Write(CInt(snowHpInput.Value))
        writerSavegame.Position += 7
        writerSavegame.Write(CSByte(snowAtbCombo.SelectedIndex * 10))
        writerSavegame.Position += 6
        writerSavegame.Write(CShort(snowStrInput.Value))
        writerSavegame.Write(CByte(2))
        writerSavegame.Write(CShort(snowMagicInput.Value))

        writerSavegame.Position = 166729
        writerSavegame.Write(CInt(saszCrInput.Value))
        writerSavegame.Position += 8
        writerSavegame.Write(CInt(saszHpInput.Value))
        writerSavegame.Position += 7
        writerSavegame.Write(CSByte(saszAtbCombo.SelectedIndex * 10))
        writerSavegame.Position += 6
        writerSavegame.Write(CShort(saszStrInput.Value))
        writerSavegame.Write(CByte(2))
        writerSavegame.Write(CShort(saszMagicInput.Value))

        writerSavegame.Position = 177097
        writerSavegame.Write(CInt(vanilleCrInput.Value))
        writerSavegame.Position += 8
        writerSavegame.Write(CInt(vanilleHpInput.Value))
        writerSavegame.Position += 7
        writerSavegame.Write(CSByte(vanilleAtbCombo.SelectedIndex * 10))
        writerSavegame.Position += 6
        writerSavegame.Write(CShort(vanilleStrInput.Value))
        writerSavegame.Write(CByte(2))
        writerSavegame.Write(CShort(vanilleMagicInput.Value))

        writerSavegame.Position = 149449
        writerSavegame.Write(CInt(fangCrInput.Value))
        writerSavegame.Position += 8
        writerSavegame.Write(CInt(fangHpInput.Value))
        writerSavegame.Position += 7
        writerSavegame.Write(CSByte(fangAtbCombo.SelectedIndex * 10))
        writerSavegame.Position += 6
        writerSavegame.Write(CShort(fangStrInput.Value))
        writerSavegame.Write(CByte(2))
        writerSavegame.Write(CShort(fangMagicInput.Value))

        writerSavegame.Position = 159817
        writerSavegame.Write(CInt(lebreauCrInput.Value))
        writerSavegame.Position += 8
        writerSavegame.Write(CInt(lebreauHpInput.Value))
        writerSavegame.Position += 7
        writerSavegame.Write(CSByte(lebreauAtbCombo.SelectedIndex * 10))
        writerSavegame.Position += 6
        writerSavegame.Write(CShort(lebreauStrInput.Value))
        writerSavegame.Write(CByte(2))
        writerSavegame.Write(CShort(lebreauMagicInput.Value))

        writerSavegame.Position = 152905
        writerSavegame.Write(CInt(gadotCrInput.Value))
        writerSavegame.Position += 8
        writerSavegame.Write(CInt(gadotHpInput.Value))
        writerSavegame.Position += 7
        writerSavegame.Write(CSByte(gadotAtbCombo.SelectedIndex * 10))
        writerSavegame.Position += 6
        writerSavegame.Write(CShort(gadotStrInput.Value))
        writerSavegame.Write(CByte(2))
        writerSavegame.Write(CShort(gadotMagicInput.Value))

        ' Party slot codes start at 114473, each followed by a 3-byte gap. The ten entries are
        ' slots 1 through 6, then slots 1 to 3 again, then slot 1.
        writerSavegame.Position = 114473
        writerSavegame.Write(CStr(GetPartyCode(party1Combo)))
        writerSavegame.Position += 3
        writerSavegame.Write(CStr(GetPartyCode(party2Combo)))
        writerSavegame.Position += 3
        writerSavegame.Write(CStr(GetPartyCode(party3Combo)))
        writerSavegame.Position += 3
        writerSavegame.Write(CStr(GetPartyCode(party4Combo)))
        writerSavegame.Position += 3
        writerSavegame.Write(CStr(GetPartyCode(party5Combo)))
        writerSavegame.Position += 3
        writerSavegame.Write(CStr(GetPartyCode(party6Combo)))
        writerSavegame.Position += 3
        writerSavegame.Write(CStr(GetPartyCode(party1Combo)))
        writerSavegame.Position += 3
        writerSavegame.Write(CStr(GetPartyCode(party2Combo)))
        writerSavegame.Position += 3
        writerSavegame.Write(CStr(GetPartyCode(party3Combo)))
        writerSavegame.Position += 3
        writerSavegame.Write(CStr(GetPartyCode(party1Combo)))

        ' The slot count goes into one byte as index plus one, so the first entry writes 1.
        writerSavegame.Position = 114516
        writerSavegame.Write(CSByte(slotCountCombo.SelectedIndex + 1))

        ' Flushing and closing here finishes the writes before encryption opens the same path.
        writerSavegame.Flush()
        writerSavegame.Close(True, True)

        Application.DoEvents()
        StatusText.Text = "Applying Profile Changes"
        Application.DoEvents()

        ' Only these three names export items, each at its own offset; any other selection skips
        ' item export entirely.
        Select Case textFilesCombo.SelectedItem
            Case "0004"
                ExportItemsToFile("0004", 239420L)
            Case "0007"
                ExportItemsToFile("0007", 244224L)
            Case "0009"
                ExportItemsToFile("0009", 226208L)
        End Select

        WriteSaveFile()

        Application.DoEvents()
        StatusText.Text = "Encrypting Savegame"
        Application.DoEvents()

        ' Encrypts the data file in place, so the bytes read next are the encrypted form.
        decryptor = New decrypter(_dataFilePath, SaveKeys.Load(), "SAVE_KEY_PLACEHOLDER")
        decryptor.Encrypt(_dataFilePath, "SAVE_KEY_PLACEHOLDER")
        saveBytes = My.Computer.FileSystem.ReadAllBytes(_dataFilePath)

        Application.DoEvents()
        StatusText.Text = "Adding Savegame Back To The STFS Savepackage"
        Application.DoEvents()

        ' Replaces the file named SaveName inside the package at filepath with those encrypted
        ' bytes, then saves and closes the package.
        package = New ISOLib.CONPackage.Initialize(filepath)
        Dim injected As Boolean = package.ReplaceFile(saveBytes, My.Forms.Main.SaveName)
        Dim saved As Boolean = package.Save()
        package.Close()
        saveBytes = Nothing

        ' ImportSaveFile runs only after the package has been saved and closed.
        ImportSaveFile()

        ' FTP is checked first and this branch returns early, so the drive branch runs only when
        ' FTPLoaded is False.
        If My.Forms.Main.FTPLoaded Then
            Application.DoEvents()
            StatusText.Text = "Injecting Saving to 360"
            Application.DoEvents()

            ' The remote folder is built as /Storage/Content/0000000000000000/Profile/TitleId/
            ' from Main's fields, and SaveName plus the login come from Main as well.
            Dim uploadStream As MemoryStream = My.Forms.Main.Upload(My.Forms.Main.FTPadress, "/" & My.Forms.Main.Storage & "/Content/0000000000000000/" & My.Forms.Main.Profile & "/" & My.Forms.Main.TitleId & "/", My.Forms.Main.SaveName, My.Forms.Main.Username, My.Forms.Main.Password)

            Application.DoEvents()
            StatusText.Text = "Injection Complete"
            MessageBox.Show("Savegame Injection is Complete", "Injection Complete", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            StatusText.Text = "Ready"
            Return
        End If

        If My.Forms.Main.driveon Then
            Application.DoEvents()

            saveFolder = My.Forms.Main.FolderFromPath("content\0000000000000000\" & My.Forms.Main.Profile & "\" & My.Forms.Main.TitleId & "\")

            Application.DoEvents()
            ' Deleting the old save first frees its name for the rename below.
            saveFolder.GetFile(My.Forms.Main.SaveName).Delete()
            Application.DoEvents()
            ' The package is added under its local file name, which GetFileName recovers from
            ' filepath, and is then renamed to SaveName.
            Dim writeResult As WriteResult = saveFolder.CreateNewFile(filepath)
            Application.DoEvents()
            saveFolder.GetFile(CStr(My.Forms.Main.GetFileName(filepath))).Rename(My.Forms.Main.SaveName)
            Application.DoEvents()

            StatusText.Text = "Injection Complete"
            MessageBox.Show("Savegame Injection is Complete", "Injection Complete", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            StatusText.Text = "Ready"
            Return
        End If

        ' With neither FTP nor drive, only the local package has changed, and the same completion
        ' message is shown.
        StatusText.Text = "Injection Complete"
        MessageBox.Show("Savegame Injection is Complete", "Injection Complete", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        StatusText.Text = "Ready"
    End Sub
End Class
