Imports System.IO

Partial Public NotInheritable Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The package that holds the open save, from Read until the file is closed.
    ''' </summary>
    Public saveinfo As ISOLib.CONPackage.Initialize
    Public CleanOUT As Boolean

#Region "Files"
    Public Sub Work()
        ValidateSTFS()
    End Sub

    Public Function ExtractSaveName(ByVal e As String) As String
        Return GetFileName(e)
    End Function

    Public Function GetFileName(ByVal e As String) As String
        Return Path.GetFileName(e)
    End Function

    ''' <summary>
    ''' Drops the temporary copies of the last file and picks new paths for the next one. Nothing
    ''' is left to save until Read has run again.
    ''' </summary>
    Public Sub CleanTMP()
        If File.Exists(Temp) Then File.Delete(Temp)
        If save IsNot Nothing AndAlso File.Exists(save) Then File.Delete(save)
        Temp = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        save = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        enable = False
    End Sub

    Public Sub DisableControls()
        enable = False
        MainTabControl.Enabled = False
    End Sub
#End Region

#Region "Read"
    ''' <summary>
    ''' Runs on SlaveThread: takes the save out of the package into save, decrypts it and fills the
    ''' tabs. Each character's stats sit 10656 bytes below the first character's.
    ''' </summary>
    Private Sub Read()
        Try
            saveinfo = New ISOLib.CONPackage.Initialize(FilePath)
            saveinfo.ExtractFile(SaveName, save)
            Dim crypt As New decrypter(save, SaveKeys.Load(), "<key A>")
            crypt.decrypt(save, "<key A>")

            Dim stats As New Reader(save, Endian.Big, 0L, FileAccess.Read, FileShare.ReadWrite)
            Dim values(1, 4) As Integer
            For c As Integer = 0 To 1
                stats.Position = 224401 - c * 10656
                values(c, 0) = stats.ReadInt32()
                values(c, 1) = stats.ReadByte()
                stats.Position = 224409 - c * 10656
                values(c, 2) = stats.ReadInt32()
                stats.Position = 224425 - c * 10656
                values(c, 3) = stats.ReadInt16()
                stats.Position = 224437 - c * 10656
                values(c, 4) = stats.ReadInt16()
            Next
            stats.Close(True, True)

            Me.Invoke(New MethodInvoker(
                Sub()
                    SetClampedValue(CP, values(0, 0))
                    SetClampedValue(cap, values(0, 1))
                    SetClampedValue(HP, values(0, 2))
                    SetClampedValue(Strengt, values(0, 3))
                    SetClampedValue(Magic, values(0, 4))
                    SetClampedValue(CP2, values(1, 0))
                    SetClampedValue(cap2, values(1, 1))
                    SetClampedValue(HP2, values(1, 2))
                    SetClampedValue(Strengt2, values(1, 3))
                    SetClampedValue(Magic2, values(1, 4))
                    If textfiles.SelectedIndex < 0 Then textfiles.SelectedIndex = 0 Else LoadItemTable(textfiles, EventArgs.Empty)
                    LoadTextTable(StringTable.GetString(14097))
                    extrMonsterlist()
                    LoadMonsters()
                    enable = True
                End Sub))
        Catch ex As Exception
            Me.Invoke(New MethodInvoker(Sub() MsgBox(ex.GetBaseException().Message)))
        End Try
    End Sub
#End Region

#Region "Write"
    ''' <summary>
    ''' Runs on SlaveThread: writes the tabs back into save, puts an encrypted copy of it into the
    ''' package and sends the package back where it came from. save itself stays plain, so a second
    ''' Save starts from plain data.
    ''' </summary>
    Private Sub WriteSaveData()
        Try
            Me.Invoke(New MethodInvoker(
                Sub()
                    Dim stats As New Writer(save, Endian.Big, 0L, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
                    Dim boxes As NumericUpDown(,) = {{CP, cap, HP, Strengt, Magic}, {CP2, cap2, HP2, Strengt2, Magic2}}
                    For c As Integer = 0 To 1
                        stats.Position = 224401 - c * 10656
                        stats.Write(CInt(boxes(c, 0).Value))
                        stats.Write(CByte(boxes(c, 1).Value))
                        stats.Write(CByte(boxes(c, 1).Value))
                        stats.Position = 224409 - c * 10656
                        stats.Write(CInt(boxes(c, 2).Value))
                        stats.Position = 224425 - c * 10656
                        stats.Write(CShort(boxes(c, 3).Value))
                        stats.Position = 224437 - c * 10656
                        stats.Write(CShort(boxes(c, 4).Value))
                    Next
                    stats.Close(True, True)
                    WriteItemTable(Button16, EventArgs.Empty)
                    WriteSaveFile()
                    extrMonsterlist()
                    WriteMonsterDataToSave()
                End Sub))

            Dim sealed As String = save & ".sealed"
            File.Copy(save, sealed, True)
            Dim crypt As New decrypter(sealed, SaveKeys.Load(), "<key A>")
            crypt.encrypt(sealed, "<key A>")
            saveinfo.ReplaceFile(File.ReadAllBytes(sealed), SaveName)
            saveinfo.Save()
            File.Delete(sealed)

            If FTPLoaded Then
                Me.Upload(FTPadress, "<ftp path 1>" & Storage & "<ftp path 2>" & Profile & "<ftp path 1>" & TitleId & "<ftp path 3>", SaveName, Username, Password)
            ElseIf driveon Then
                Dim fol As CLKsFATXLib.Folder = Me.FolderFromPath("<drive path 1>" & Profile & "<drive path 2>" & TitleId & "<drive path 3>")
                fol.GetFile(SaveName).Delete()
                fol.CreateNewFile(FilePath)
                fol.GetFile(GetFileName(FilePath)).Rename(SaveName)
            End If
        Catch ex As Exception
            Me.Invoke(New MethodInvoker(Sub() MsgBox(ex.GetBaseException().Message)))
        End Try
        Me.Invoke(New MethodInvoker(
            Sub()
                MainTabControl.Enabled = True
                enable = True
            End Sub))
    End Sub
#End Region

End Class
