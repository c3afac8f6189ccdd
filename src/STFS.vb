Imports CLKs
Imports CLKs.IO
Imports CLKs.Streams
Imports System.IO
Imports CLKs.Tools
Imports CLKs.Security.Cryptography
Imports CLKs.Windows.Forms
Imports ISOLib

''' <summary>
''' Shows header fields of a CON package read at fixed byte offsets and writes the editable IDs back
''' at the same offsets.
''' </summary>
Public Class STFS

    ''' <summary>
    ''' After a successful load exactly one of these flags is True; while both are False the Set
    ''' Local button does nothing.
    ''' </summary>
    Private profile As Boolean = False
    Private temp_profile As Boolean = False

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The icon length is a big-endian Int32 at 5906; 4 more bytes are skipped before that many
    ''' image bytes are read.
    ''' </summary>
    Public Function GetImage(ByVal File As String) As Image
        Dim m_out As Image
        Dim Size As Integer
        Dim ReadX As Reader = New Reader(File, Endian.Little, 1, FileAccess.ReadWrite, FileShare.ReadWrite)
        ReadX.Position = 5906
        Size = ReadX.ReadInt32(Endian.Big)
        ReadX.Position += 4
        m_out = Image.FromStream(ReadX.ReadToStream(Size))
        ReadX.Close(True, False)
        Return m_out
    End Function

    Private Sub LoadStfs(ByVal File As String)
        Try
            Dim ReadX As Reader = New Reader(File, Endian.Little, 0, FileAccess.Read, FileShare.ReadWrite)
            Dim magic As String = ReadX.ReadString(4)
            ' Only packages starting with "CON " with its trailing space are accepted.
            If (magic <> "CON ") Then
                ReadX.Close(True, False)
                Dim msg As DialogResult = MessageBox.Show("The file is not a valid STFS image.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            ' This opens the file a second time for read/write, which works only because the
            ' reader above shares write access.
            PictureBox1.Image = GetImage(File)
            ReadX.Position = 864
            TitleID.Text = ReadX.ReadHexString(4)
            ReadX.Position = 876
            ' The 5 console bytes end at 881, where the 8 profile bytes begin, so these fields sit
            ' back to back.
            ConsoleID.Text = ReadX.ReadHexString(5)
            ReadX.Position = 881
            ProfileID.Text = ReadX.ReadHexString(8)
            ReadX.Position = 1021
            DeviceID.Text = ReadX.ReadHexString(20)
            ' A reload resets the swap state, so any stored IDs are no longer restored from this
            ' dialog.
            Button2.Text = "Set Local"
            profile = True
            temp_profile = False
            ReadX.Close(True, False)

        Catch ex As Exception
            Dim cc As DialogResult = MessageBox.Show("An Exception was thrown" & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            System.GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' The header must be written and closed before CONPackage reopens the file, so that the
    ''' re-signing covers the new IDs.
    ''' </summary>
    Private Sub EditSTFS()
        Try
            Application.DoEvents()
            Me.Label1.Text = "Status"
            Application.DoEvents()
            Me.Label1.Visible = True
            Application.DoEvents()
            Dim STFS1 As ISOLib.CONPackage.Initialize
            Dim WriteX As Writer = New Writer(My.Forms.Main.FilePath, Endian.Little, 0, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
            WriteX.Position = 881
            ' Each field is cut to the hex width it was read with: 16, 40 and 10 digits for 8, 20
            ' and 5 bytes.
            WriteX.WriteHexString(Strings.Left(ProfileID.Text, 16))
            WriteX.Position = 1021
            WriteX.WriteHexString(Strings.Left(DeviceID.Text, 40))
            WriteX.Position = 876
            WriteX.WriteHexString(Strings.Left(ConsoleID.Text, 10))
            WriteX.Flush()
            WriteX.Close(True, False)
            Application.DoEvents()
            STFS1 = New ISOLib.CONPackage.Initialize(My.Forms.Main.FilePath)
            Dim saved As Boolean = STFS1.SaveSTFS()
            STFS1.Dispose()
            If Not saved Then
                Throw New IOException("The package could not be signed.")
            End If
            Application.DoEvents()
            If File.Exists(My.Forms.Main.kv) Then
                File.Delete(My.Forms.Main.kv)
            End If
            Application.DoEvents()
            Me.Label1.Text = "File Saved"
            Dim cc As DialogResult = MessageBox.Show("Info", "Save File", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Label1.Visible = False
        Catch ex As Exception
            Dim cc As DialogResult = MessageBox.Show("Error saving file " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            System.GC.Collect()
        End Try
    End Sub

    Private Sub Save_Handler(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        If PictureBox1.Image Is Nothing Then Return
        Dim m_Dialog As SaveFileDialog
        m_Dialog = New SaveFileDialog()
        m_Dialog.FileName = "Icon.png"
        If (m_Dialog.ShowDialog() = DialogResult.OK) Then
            PictureBox1.Image.Save(m_Dialog.FileName, System.Drawing.Imaging.ImageFormat.Png)
        End If
    End Sub

    Private Sub LoadFile_Handler(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadStfs(My.Forms.Main.FilePath)
    End Sub

    Private Sub Close_Handler(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Close.Click
        Me.Close()
    End Sub

    Private Sub Save_Button(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Save.Click
        Application.DoEvents()
        EditSTFS()
    End Sub

    ''' <summary>
    ''' The zero strings match those widths, so writing them overwrites no neighbouring field.
    ''' </summary>
    Private Sub EnableTemp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If profile Then
            My.Settings.ProfileID = ProfileID.Text
            My.Settings.DeviceID = DeviceID.Text
            My.Settings.ConsoleID = ConsoleID.Text
            ProfileID.Text = "0000000000000000"
            DeviceID.Text = "0000000000000000000000000000000000000000"
            ConsoleID.Text = "0000000000"
            temp_profile = True
            profile = False
            Button2.Text = "Unset Local"
        ElseIf temp_profile Then
            ProfileID.Text = My.Settings.ProfileID
            DeviceID.Text = My.Settings.DeviceID
            ConsoleID.Text = My.Settings.ConsoleID
            Button2.Text = "Set Local"
            profile = True
            temp_profile = False
        End If
    End Sub

    ''' <summary>
    ''' A file loaded here only fills the fields; saving still writes to MainForm.FilePath.
    ''' </summary>
    Private Sub LoadLocal(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim m_Dialog As OpenFileDialog
        m_Dialog = New OpenFileDialog()
        m_Dialog.FileName = "Savedata"
        m_Dialog.Filter = "All Files|*.*"
        If (m_Dialog.ShowDialog() = DialogResult.OK) Then
        Else
            Return
        End If
        If m_Dialog.FileName = Nothing Then
            Return
        End If
        LoadStfs(m_Dialog.FileName)
    End Sub

End Class
