' Handles the form's menu actions: opening a save from disk, USB or FTP, saving, closing, and
' encrypting or decrypting a chosen save file in place. Most open paths set the shared FilePath,
' and sometimes SaveName, and then call Work, so FilePath must be set before Work runs. Upload and
' the FTP open path share FTPadress, FTPLoaded and the credential fields. Long steps call
' Application.DoEvents so the status label repaints, while saving runs WriteSaveData on its own
' thread.
#Region "Imports"

Imports System.IO
Imports System.Net
Imports System.Threading

#End Region

Partial Public NotInheritable Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces a remote file with two requests to the same URL, built by plain concatenation of
    ''' server, location and name: a DeleteFile, then an UploadFile. The bytes sent come from the
    ''' FilePath field, not from any parameter. It always returns Nothing, and success shows only as
    ''' FTPLoaded becoming True.
    ''' </summary>
    Public Function Upload(ByVal strServer As String, ByVal strFileLocation As String, ByVal strFilename As String, ByVal strUsername As String, ByVal strPassword As String) As MemoryStream
        Try
            Dim ftpRequest As FtpWebRequest = DirectCast(FtpWebRequest.Create(strServer & strFileLocation & strFilename), FtpWebRequest)
            ftpRequest.Credentials = New NetworkCredential(strUsername, strPassword)
            ftpRequest.KeepAlive = False
            ftpRequest.UseBinary = True
            ' If the delete throws, for example because the remote file does not exist, control
            ' jumps to the catch and no upload is attempted.
            ftpRequest.Method = WebRequestMethods.Ftp.DeleteFile

            ' Active mode is chosen from the FTPadress field rather than strServer, so both must
            ' describe the same host.
            If FTPadress.StartsWith("<address prefix>") Then

                ftpRequest.UsePassive = False
            End If

            Dim ftpResponse As FtpWebResponse = DirectCast(ftpRequest.GetResponse, FtpWebResponse)
            ftpResponse.Close()


            ' An FtpWebRequest serves one operation, so a fresh request is built for the upload.
            ftpRequest = DirectCast(FtpWebRequest.Create(strServer & strFileLocation & strFilename), FtpWebRequest)
            ftpRequest.Credentials = New NetworkCredential(strUsername, strPassword)
            ftpRequest.KeepAlive = False
            ftpRequest.UseBinary = True
            ftpRequest.Method = WebRequestMethods.Ftp.UploadFile
            If FTPadress.StartsWith("<address prefix>") Then

                ftpRequest.UsePassive = False
            End If

            Application.DoEvents()
            Dim rawData As Byte() = My.Computer.FileSystem.ReadAllBytes(FilePath)
            ' The whole file is read into memory, and ContentLength is set from that buffer before
            ' the request stream is opened.
            ftpRequest.ContentLength = rawData.Length
            Dim ftpStream As Stream = ftpRequest.GetRequestStream
            ftpStream.Write(rawData, 0, rawData.Length)
            ftpStream.Close()
            Dim results As FtpWebResponse = DirectCast(ftpRequest.GetResponse, FtpWebResponse)
            Application.DoEvents()

            ' Set only after the server's upload response arrives; any earlier failure leaves the
            ' flag as it was.
            FTPLoaded = True

            results.Close()

        Catch exception1 As Exception
            Dim exception As Exception = exception1
            MsgBox(exception.Message)
            Return Nothing
        End Try

        Return Nothing
    End Function


    ''' <summary>
    ''' Directory.Delete without the recursive flag requires each folder to be empty when the form
    ''' closes.
    ''' </summary>
    Private Sub OnFormClosedCleanup(sender As Object, e As System.EventArgs)
        If Directory.Exists(Temp) Then
            Directory.Delete(Temp)
        End If
        If Directory.Exists(save) Then
            Directory.Delete(save)
        End If
    End Sub

    Private Sub OnResetClick(sender As Object, e As System.EventArgs)

        Me.CleanOUT = False

    End Sub
    Private Sub OnOpenSaveClick(sender As System.Object, e As System.EventArgs)

        Dim ofd2 As New OpenFileDialog
        ofd2.Title = "<open title>"
        ofd2.Filter = "<open filter>|*.*"
        If ofd2.ShowDialog = DialogResult.OK Then
            Me.CleanTMP()
            FilePath = ofd2.FileName
            SaveName = New String(Me.ExtractSaveName(FilePath))
            ' The = Nothing comparison is also true for an empty string, unlike Is Nothing.
            If FilePath = Nothing Then
                Me.CleanOUT = False
                Exit Sub
            End If
            Me.Work()
        End If
    End Sub

    Private Sub OnSaveClick(sender As System.Object, e As System.EventArgs)
        If FilePath Is Nothing Then
            Exit Sub
        End If

        Me.DisableControls()
        ' Controls are disabled before the save starts off the UI thread, so no other action can
        ' start while WriteSaveData uses the shared file state.
        SlaveThread = New Thread(AddressOf WriteSaveData)
        SlaveThread.Priority = ThreadPriority.AboveNormal
        SlaveThread.Start()

    End Sub

    Private Sub OnCloseFileClick(sender As System.Object, e As System.EventArgs)
        Me.CleanTMP()
        ResetFileData()
    End Sub

    Private Sub OnExitClick(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub OnOpenUsbClick(sender As Object, e As System.EventArgs)

        Application.DoEvents()
        StatusLabel.Text = New String("<status busy>")
        Application.DoEvents()
        My.Forms.Fatxplorer.ShowDialog()
        ' driveon is read only after the modal drive dialog closes. The file named SaveName is
        ' extracted into Temp from the folder built from Profile and TitleId, and FilePath then
        ' points at Temp for Work.
        If driveon Then
            Dim fol As CLKsFATXLib.Folder = Me.FolderFromPath("<drive path 1>" & Profile & "<drive path 2>" & TitleId & "<drive path 3>")
            Application.DoEvents()
            fol.File(SaveName).Extract(Temp)
            Application.DoEvents()
            FilePath = Temp
            Application.DoEvents()
            Me.Work()
        End If
        StatusLabel.Text = New String("<status ready>")

    End Sub


#Region "Open from FTP"
    Private Sub OnOpenFtpClick(sender As Object, e As System.EventArgs)

        Application.DoEvents()
        StatusLabel.Text = New String("<status busy>")
        Application.DoEvents()
        My.Forms.FTPDialog.ShowDialog()
        If FTPLoaded Then
            Application.DoEvents()
            StatusLabel.Text = New String("<status uploading>")
            Application.DoEvents()
            ' The remote folder is assembled from Storage, Profile and TitleId, and the file name
            ' is SaveName, so these fields must already hold values when FTPLoaded is true.
            Me.Download(FTPadress, "<ftp path 1>" & Storage & "<ftp path 2>" & Profile & "<ftp path 1>" & TitleId & "<ftp path 3>", SaveName, Username, Password)
            Application.DoEvents()
            ' Download catches its own exceptions, so Work runs whether or not the transfer
            ' succeeded.
            Me.Work()
        End If
        Application.DoEvents()
        StatusLabel.Text = New String("<status ready>")

    End Sub
#End Region

    ''' <summary>
    ''' Decrypts a chosen save in place after two checks. The four ASCII bytes at offset 0 must not
    ''' be CHUN, and the 11-character read at offset 0x110 must equal DATABASE01. Any read or
    ''' decryption error is shown in a message box.
    ''' </summary>
    Private Sub OnDecryptFileClick(sender As Object, e As System.EventArgs)
        Dim savefile As String = Dialogs.OpenDialog("<save dialog title>", "SaveData File (*.bin*)|*.bin*", "")
        If savefile Is Nothing Then
            Exit Sub
        End If

        Try
            Dim r As Reader = Reader.Create(savefile, Endian.Little, 0L, FileAccess.Read, FileShare.ReadWrite)

            r.Jump(&H110)

            Dim ch_header As String = r.ReadString(11)

            r.Jump(&H0)

            Dim ch_chunk As String = r.ReadAscii(4)

            If ch_chunk = "CHUN" Then

                MessageBox.Show("<chunk message>", "<warning title>", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                r.Close(True, False)
                Exit Sub
            End If

            ' The reader is closed before the decrypter is built, so its handle on the same file
            ' is released first.
            r.Close(True, False)

            If ch_header <> "DATABASE01" Then
                MessageBox.Show("<header message>", "<warning title>", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            Dim crypt As decrypter = New decrypter(savefile, SaveKeys.Load(), "<key A>")
            crypt.Decrypt(savefile, "<key A>")
            MessageBox.Show("<decrypt done>", "<success title>", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "<error title>", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Same checks as the decrypt handler, but with the header test reversed: encryption runs only
    ''' when the text at 0x110 is not DATABASE01. As a result, the two handlers accept disjoint sets
    ''' of files.
    ''' </summary>
    Private Sub OnEncryptFileClick(sender As Object, e As System.EventArgs)
        Dim savefile As String = Dialogs.OpenDialog("<save dialog title>", "SaveData File (*.bin*)|*.bin*", "")
        If savefile Is Nothing Then
            Exit Sub
        End If

        Try
            Dim r As Reader = Reader.Create(savefile, Endian.Little, 0L, FileAccess.Read, FileShare.ReadWrite)

            r.Jump(&H110)

            Dim ch_header As String = r.ReadString(11)

            r.Jump(&H0)

            Dim ch_chunk As String = r.ReadAscii(4)

            If ch_chunk = "CHUN" Then

                MessageBox.Show("<chunk message>", "<warning title>", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                r.Close(True, False)
                Exit Sub
            End If

            r.Close(True, False)

            If ch_header = "DATABASE01" Then
                MessageBox.Show("<header message alt>", "<warning title>", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            Dim crypt As decrypter = New decrypter(savefile, SaveKeys.Load(), "<key A>")
            crypt.Encrypt(savefile, "<key A>")
            MessageBox.Show("<encrypt done>", "<success title>", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "<error title>", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub OnChangeSaveIdsClick(sender As Object, e As System.EventArgs)
        ' Uses the same empty-string rule as the open handler, because the id dialog needs a
        ' loaded file.
        If FilePath = Nothing Then
            Exit Sub
        End If
        My.Forms.STFS.ShowDialog()
    End Sub

    ''' <summary>
    ''' Clears temp data from any loaded file before browsing. FilePath is overwritten with the
    ''' dialog result, so a Nothing result leaves no file loaded and exits. A cancelled Ps3 dialog
    ''' cleans temp data again.
    ''' </summary>
    Private Sub OnOpenPs3Click(sender As Object, e As System.EventArgs)
        If FilePath IsNot Nothing Then
            Me.CleanTMP()
        End If
        FilePath = Dialogs.OpenDialog("<browse title>", "<browse filter>|*.*", "")
        If FilePath Is Nothing Then
            Exit Sub
        End If
        My.Forms.Ps3.ShowDialog()
        If My.Forms.Ps3.DialogResult = DialogResult.Cancel Then
            Me.CleanTMP()
        End If
    End Sub

End Class
