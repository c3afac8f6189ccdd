' Checks the header of the save at FilePath and hands it to a background Read thread or to
' ItemCountForm. It also resolves backslash paths against the folders of SelectedDrive, copies the
' current save into a per-game folder beside the executable, and fetches a file over FTP. The
' shared state is FilePath, TitleId, SaveName, Temp and SelectedDrive. Download writes the fetched
' bytes to Temp and points FilePath at them, which ValidateSTFS then reads. Both path lookups need
' SelectedDrive to be set first.
Imports System.Net
Imports System.Threading
Imports System.IO
Partial Public Class Main
    Inherits System.Windows.Forms.Form
#Region "Declarations"
    Public Sub ValidateSTFS()
        If FilePath Is Nothing Then Exit Sub
        ' The file is opened read-only with ReadWrite sharing, so it can be checked while another
        ' handle still has it open.
        Dim STFSReader = New Reader(FilePath, Endian.Little, 0L, FileAccess.Read, FileShare.ReadWrite)
        Dim Magic As String = STFSReader.ReadString(4)
        ' A failed first check clears FilePath, so a later call exits at once until a new path is
        ' set.
        If Magic <> "CON " Then
            STFSReader.Dispose(True, True)
            MessageBox.Show("Error: This is a Debug File only")
            FilePath = Nothing
        Else
            ' After the 4-byte magic the position is 4, so this skip puts the second tag at offset
            ' &H364.
            STFSReader.Skip(&H360)
            Magic = STFSReader.ReadString(4)
            ' The reader is disposed before either branch starts more work, so no handle to the
            ' file is kept past this check.
            STFSReader.Dispose(True, True)
            If Magic = "FFXX" Then
                ' Only the "FFXX" tag is parsed on a worker thread, so the UI thread stays free
                ' while Read runs.
                SlaveThread = New Thread(AddressOf Read)
                SlaveThread.Priority = ThreadPriority.AboveNormal
                SlaveThread.Start()
            ElseIf Magic = "FFX2" Then
                ' For "FFX2", earlier file data is reset before ItemCountForm gets the path and is
                ' shown.
                ResetFileData()
                ItemCountForm.filepath = FilePath
                StatusLabel.Text = ""
                ItemCountForm.Show()
            Else
                Dim msg = MsgBox("Error: This is not a Final Fantasy XIII-2 Savefile.", MsgBoxStyle.OkOnly)
                FilePath = Nothing
            End If
        End If
    End Sub
#End Region
#Region "CLKsFATXLib Drive"
    Public Property SelectedDrive As CLKsFATXLib.Drive
        Get
            Return _drive
        End Get
        Protected Friend Set(ByVal value As CLKsFATXLib.Drive)
            _drive = value
        End Set
    End Property
#End Region
#Region "Basic Functions"
    ''' <summary>
    ''' For Minimum 0 and Maximum 99, k=150 gives 99 and k=-5 gives 0. NumericUpDown is never handed
    ''' an out-of-range value.
    ''' </summary>
    Friend Sub SetClampedValue(ByVal e As NumericUpDown, ByVal k As Integer)
        e.Value = If(k > e.Maximum, e.Maximum, If(k < e.Minimum, e.Minimum, k))
    End Sub
    ''' <summary>
    ''' This grows a prefix of Path one character at a time until it ends in "\", then drops that
    ''' slash. "Hdd1\Content\x" gives "Hdd1". With no slash, it stops at full length and drops the
    ''' last character, so "abc" gives "ab".
    ''' </summary>
    Function FunctionGetFileName(ByVal Path As String)
        Dim Pos As Integer
        Dim Letter As String = Nothing
        While Not Strings.Right(Letter, 1) = "\"
            Pos = Pos + 1
            Letter = Strings.Left(Path, Pos)
            If Pos = Len(Path) Then Exit While
        End While
        Return Strings.Left(Letter, Len(Letter) - 1)
    End Function
    ''' <summary>
    ''' The first segment is matched against the drive's root folders, the middle segments against
    ''' subfolders, and the last segment against file names. Every match ignores case. A missing
    ''' folder throws, but a missing file returns Nothing.
    ''' </summary>
    Function FileFromPath(ByVal Path As String) As CLKsFATXLib.File
        Dim sPath As String = ""
        ' Only "\" separates segments here, unlike FolderFromPath, which also accepts "/".
        Dim sSplit() = Path.Split("\"c)
        Dim fCurrentFolder As CLKsFATXLib.Folder = Nothing
        For Each fFolder In Me.SelectedDrive.Folders
            If fFolder.Name.ToLower = sSplit(0).ToLower Then
                fCurrentFolder = fFolder
                sPath = sPath & fFolder.Name
                Exit For
            End If
        Next
        If fCurrentFolder Is Nothing Then
            Throw (New Exception("Couldn't find root folder '" & sSplit(0)))
        Else
            ' The loop stops before the last segment, because that segment is the file name and
            ' not a folder.
            For i As Integer = 1 To sSplit.Length - 2
                Dim bFound As Boolean = False
                For Each fFolder In fCurrentFolder.Folders
                    If fFolder.Name.ToLower = sSplit(i).ToLower Then
                        bFound = True
                        fCurrentFolder = fFolder
                        sPath = sPath & fFolder.Name
                        Exit For
                    End If
                Next
                If bFound = False Then
                    Throw (New Exception("Couldn't find folder '" & sPath & sSplit(i)))
                End If
            Next
        End If
        For Each fFile In fCurrentFolder.Files
            If fFile.Name.ToLower = sSplit(sSplit.Length - 1).ToLower Then
                Return fFile
            End If
        Next
        Return Nothing
    End Function
    Function FolderFromPath(ByVal Path As String) As CLKsFATXLib.Folder
        Dim sPath As String = ""
        ' Both separators are accepted, so "Content/0000" and "Content\0000" resolve the same way.
        Dim sSplit() = Path.Split("\"c, "/"c)
        Dim fCurrentFolder As CLKsFATXLib.Folder = Nothing
        For Each fFolder In Me.SelectedDrive.Folders
            If fFolder.Name.ToLower = sSplit(0).ToLower Then
                fCurrentFolder = fFolder
                sPath = sPath & fFolder.Name
                Exit For
            End If
        Next
        If fCurrentFolder Is Nothing Then
            Throw (New Exception("Couldn't find root folder '" & sSplit(0)))
        Else
            ' A path such as "Content\" splits into {"Content", ""} and returns the root folder
            ' directly.
            If sSplit.Length = 2 Then
                If sSplit(1) = "" Then
                    Return fCurrentFolder
                End If
            End If
            ' An unmatched segment does not throw here. The walk keeps the last matched folder, so
            ' the result may be a parent of the folder asked for.
            For i As Integer = 1 To sSplit.Length - 1
                Dim bFound As Boolean = False
                For Each fFolder In fCurrentFolder.Folders
                    If fFolder.Name.ToLower = sSplit(i).ToLower Then
                        bFound = True
                        fCurrentFolder = fFolder
                        sPath = sPath & fFolder.Name
                        Exit For
                    End If
                Next
            Next
        End If
        Return fCurrentFolder
    End Function
    ''' <summary>
    ''' The game folder name comes from TitleId, and any unrecognised ID uses "Unknown". The
    ''' function always returns Nothing.
    ''' </summary>
    Function backupfunction() As String
        Dim gamename As String
        If TitleId = "FFXX" Then
            gamename = "Final Fantasy XIII"
        ElseIf TitleId = "FFX2" Then
            gamename = "Final Fantasy XIII-2"
        Else
            gamename = "Unknown"
        End If
        If Not Directory.Exists(Application.StartupPath & "\" & gamename.TrimEnd("\"c)) Then
            My.Computer.FileSystem.CreateDirectory(Application.StartupPath & "\" & gamename.TrimEnd("\"c))
        End If
        ' The first backup copies directly. An existing copy is deleted and copied again only if
        ' the user answers Yes.
        If Not System.IO.File.Exists(Application.StartupPath & "\" & gamename & "\" & SaveName) Then
            System.IO.File.Copy(FilePath, Application.StartupPath & "\" & gamename & "\" & SaveName)
            Dim b As DialogResult = MessageBox.Show("Savegame 'data' has been Backed up to (CPU)\SavegamesBackups\", "")
        ElseIf MessageBox.Show("There is already a Backup of 'data', do you want to Override it?.", "Unknown", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            System.IO.File.Delete(Application.StartupPath & "\" & gamename & "\" & SaveName)
            System.IO.File.Copy(FilePath, Application.StartupPath & "\" & gamename & "\" & SaveName)
        End If
        Return Nothing
    End Function
#End Region
#Region "Functions"
    ''' <summary>
    ''' The file is read into memory in 2048-byte chunks, then written to Temp, and FilePath is set
    ''' to its full path. The function always returns Nothing, and any exception is shown in a
    ''' message box.
    ''' </summary>
    Function Download(ByVal strServer As String, ByVal strFileLocation As String, ByVal strFilename As String, ByVal strUsername As String, ByVal strPassword As String) As MemoryStream
        Try
            Dim data As Byte()
            Dim request As FtpWebRequest = DirectCast(WebRequest.Create(strServer & strFileLocation & strFilename), FtpWebRequest)
            request.Credentials = New NetworkCredential(strUsername, strPassword)
            request.KeepAlive = False
            request.UseBinary = True
            ' FtpWebRequest timeouts are in milliseconds, so &H2710 is 10,000 ms.
            request.Timeout = &H2710
            request.Method = "RETR"
            ' Active mode is used only when FTPadress contains that host. Every other host keeps
            ' the default passive mode.
            If FTPadress.Contains("ftpserver.example") Then
                request.UsePassive = False
            End If
            Dim StreamOut As MemoryStream
            Dim Reader As Reader
            Using response As FtpWebResponse = DirectCast(request.GetResponse(), FtpWebResponse)
                Using stream = response.GetResponseStream
                    Using memstream = New MemoryStream
                        Dim buffer As Byte() = New Byte(&H800 - 1) {}
                        Dim length As Integer = 0
                        Do
                            length = stream.Read(buffer, 0, buffer.Length)
                            memstream.Write(buffer, 0, length)
                        Loop While Not length = 0
                        stream.Close()
                        StreamOut = New MemoryStream
                        StreamOut.Write(memstream.ToArray(), 0, memstream.Length)
                        memstream.Dispose()
                        memstream.Close()
                    End Using
                    stream.Close()
                End Using
                response.Close()
            End Using
            If StreamOut.Length < 0 Then
                Return Nothing
            End If
            Reader = New Reader(StreamOut, Endian.Little, 0L)
            data = Reader.ReadBytes
            Reader.Dispose(True, True)
            My.Computer.FileSystem.WriteAllBytes(Temp, data, False)
            data = Nothing
            StreamOut.Dispose()
            StreamOut.Close()
            StreamOut.Flush()
            FilePath = IO.Path.GetFullPath(Temp)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try
        Return Nothing
    End Function
#End Region
End Class
