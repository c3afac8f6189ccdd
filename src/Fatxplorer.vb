' Shows a picker that scans for FATX drives, lists them, and lets the user pick a drive, a profile
' and a save file to hand back to the Main form. refreshDrives builds driveList from the library's
' drive scan plus any existing image files saved in settings, and puts one list row per drive,
' tagged with its Drive. Choosing a row sets Main.SelectedDrive and fills ProfileID from the
' subfolders of "Profile". Choosing a profile fills Save_name from that profile's folder under
' "TitleUpdate". B_Load copies the chosen names into Main and closes the form.
Imports CLKsFATXLib

Partial Public NotInheritable Class Fatxplorer

    ''' <summary>
    ''' Holds the drives from the latest scan. It stays Nothing until refreshDrives first runs, and
    ''' refreshDrives closes its entries before replacing it.
    ''' </summary>
    Public driveList As List(Of Drive) = Nothing

    ''' <summary>
    ''' Large and small icons each get their own ImageList from makeImageList. The close-drive menu
    ''' item has no Handles clause, so its handler is attached here.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        Me.listView1.LargeImageList = makeImageList()
        Me.listView1.SmallImageList = makeImageList()

        AddHandler Me.CloseDriveToolStripMenuItem.Click, AddressOf CloseDriveToolStripMenuItem_Click

    End Sub

    Private Sub refreshDrives()
        ' Load is disabled because the profile and save lists are cleared below and no drive row
        ' is selected yet.
        Me.B_Load.Enabled = False

        If Not (driveList Is Nothing) Then

            ' Each Drive from the previous scan is closed before driveList is reassigned by the
            ' scan below.
            For i As Integer = 0 To Me.driveList.Count - 1
                Me.driveList.Item(i).Close()

            Next


        End If

        ' DoEvents lets the disabled buttons and the status text repaint before the scan blocks
        ' the UI thread.
        Application.DoEvents()
        Me.B_Scan.Enabled = False
        Application.DoEvents()


        If Me.listView1.Items.Count > 0 Then

            ' Mono's hot tracking keeps the row under the pointer after Clear and reads it on the next move.
            Me.listView1.HotTracking = False
            Me.listView1.Items.Clear()

        End If

        Me.ProfileID.Items.Clear()
        Me.Save_name.Items.Clear()
        Me.ProfileID.Text = ""
        Me.Save_name.Text = ""

        Application.DoEvents()
        Me.status.Text = "Scanning for US mounted drives"
        Application.DoEvents()

        ' The scan result is copied into a List so image-file drives from settings can be appended
        ' to it.
        driveList = System.Linq.Enumerable.ToList(StartHere.GetFATXDrives())

        If Not (My.Settings.DriveImages Is Nothing) Then

            For Each drivePath As String In My.Settings.DriveImages

                ' A saved path whose file no longer exists is skipped without any message. An
                ' opened file that is not FATX is closed and not added.
                If System.IO.File.Exists(drivePath) Then

                    Try

                        Dim d = New Drive(drivePath)

                        If d.IsFATXDrive() Then

                            driveList.Add(d)

                        Else

                            d.Close()

                        End If

                    Catch ex As Exception

                        ' The "Drive not formatted!" message is skipped silently. Any other
                        ' exception is shown in a message box, and the loop goes on to the next
                        ' path.
                        If ex.Message <> "Drive not formatted!" Then

                            Dim result As DialogResult = MessageBox.Show("Error: " & ex.Message & vbCrLf & "Okay to Ignore, Cancel to Abort " & ex.StackTrace)
                        Else

                            Continue For

                        End If

                    End Try

                End If

            Next

        End If


        ' Rows are collected first and added with a single AddRange rather than one at a time.
        Dim Drives As New List(Of ListViewItem)()
        For i As Integer = 0 To Me.driveList.Count - 1
            Try

                Dim item As New ListViewItem(Me.driveList.Item(i).VolumeLabel)

                ' The second column depends on the drive type: the device index for a hard disk,
                ' the root of the first USB path for USB, otherwise the image's file name. Icon
                ' indexes 0 and 1 follow the image order in makeImageList.
                If Me.driveList.Item(i).Vdrive = DriveType.HardDisk Then

                    item.ImageIndex = 0
                    item.SubItems.Add(Me.driveList.Item(i).DeviceIndex.ToString())

                ElseIf Me.driveList.Item(i).Vdrive = DriveType.USB Then

                    item.ImageIndex = 1
                    Dim subItem As ListViewItem.ListViewSubItem = item.SubItems.Add(System.IO.Path.GetPathRoot(Me.driveList.Item(i).USBPaths(0)))

                Else

                    item.ImageIndex = 2
                    Dim subItem As ListViewItem.ListViewSubItem = item.SubItems.Add(System.IO.Path.GetFileName(Me.driveList.Item(i).FilePath))

                End If

                item.SubItems.Add(Me.driveList.Item(i).MountPoint)
                ' The Drive is kept in Tag so the selection handler can read it back from the
                ' focused row.
                item.Tag = Me.driveList.Item(i)
                Drives.Add(item)

            Catch ex As Exception

                ' A drive that throws here gets no row but stays in driveList, so it is still
                ' closed on the next refresh.
                If ex.Message <> "Drive not formatted!" Then

                    Dim result As DialogResult = MessageBox.Show("Error: " & ex.Message & vbCrLf & "Okay to Ignore, Cancel to Abort " & ex.StackTrace)
                Else

                    Continue For

                End If

            End Try

        Next
        Me.listView1.Items.AddRange(Drives.ToArray())
        If Drives.Count = 0 Then
            Me.status.Text = "No drives found!"
        Else

            ' One drive gives "1 drive Found"; three give "3 drives Found".
            Me.status.Text = Drives.Count.ToString() & _
                   If(Drives.Count > 1, " drives Found", " drive Found")

        End If

        Me.B_Scan.Enabled = True

    End Sub

    ''' <summary>
    ''' Builds a 64x64, 32-bit list in which index 0 is the hard-disk image and index 1 is the USB
    ''' image.
    ''' </summary>
    Private Function makeImageList() As ImageList

        Dim imageList As New ImageList

        imageList.ImageSize = New Size(64, 64)
        imageList.ColorDepth = ColorDepth.Depth32Bit

        imageList.Images.Add(Singletons.Resources2.HddImage)
        imageList.Images.Add(Singletons.Resources2.USB)

        Return imageList

    End Function

    Private Sub listView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listView1.SelectedIndexChanged
        If Me.listView1.SelectedItems.Count > 0 Then

            ' ProfileID is emptied before it is refilled, so profiles from the previously chosen
            ' drive do not remain.
            If Me.listView1.Items.Count < 1 Then
                Exit Sub
            End If

            If Me.ProfileID.Items.Count > 0 Then
                Me.ProfileID.Items.Clear()

            End If

            ' Together with the check after the profile list is filled, this enables Load whenever
            ' a save is already selected.
            If Me.Save_name.SelectedIndex = 0 Then
                Me.B_Load.Enabled = True
            End If

            Application.DoEvents()
            ' The drive comes from FocusedItem, not from SelectedItems. Main.SelectedDrive is set
            ' before Main is asked for the "Profile" folder.
            My.Forms.Main.SelectedDrive = DirectCast(Me.listView1.FocusedItem.Tag, Drive)
            Dim profileFolder As Folder = My.Forms.Main.FolderFromPath("Profile")

            For Each subFolder As Folder In profileFolder.Folders()
                Dim dtpos As Integer = Me.ProfileID.Items.Add(subFolder.Name)
            Next

            If Me.ProfileID.Items.Count > 0 Then
                ' Setting SelectedIndex raises ProfileID_SelectedIndexChanged, which fills
                ' Save_name for this profile.
                Me.ProfileID.SelectedIndex = 0
            End If

            If Me.Save_name.SelectedIndex > 0 Then
                Me.B_Load.Enabled = True
            End If

        End If

    End Sub


    Private Sub CloseDriveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        My.Forms.Main.closedrive()

    End Sub

    Private Sub B_Scan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles B_Scan.Click

        Application.DoEvents()
        Me.refreshDrives()

    End Sub

    ''' <summary>
    ''' Nothing is handed to Main unless there are drives and both a profile and a save are
    ''' selected. After that, the driveon flag and both names are set on Main and the form closes.
    ''' </summary>
    Private Sub B_Load_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles B_Load.Click

        If Me.listView1.Items.Count < 1 Then
            Exit Sub
        End If

        If Me.ProfileID.SelectedIndex < 0 Then
            Exit Sub
        End If

        If Me.Save_name.SelectedIndex < 0 Then
            Exit Sub
        End If

        My.Forms.Main.driveon = True

        ' Builds a new string from the characters of the combo box text.
        My.Forms.Main.Profile = New String(CType(Me.ProfileID.Text, Char()))

        My.Forms.Main.SaveName = New String(CType(Me.Save_name.Text, Char()))

        Me.Close()

    End Sub

    Private Sub Save_name_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Save_name.SelectedIndexChanged

        ' Any selection enables Load; a value of -1 does not disable it here.
        If Me.Save_name.SelectedIndex > -1 Then
            Me.B_Load.Enabled = True
        End If

    End Sub

    Private Sub ProfileID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProfileID.SelectedIndexChanged

        If Me.ProfileID.SelectedIndex > -1 Then

            If Me.Save_name.Items.Count > 0 Then
                Me.Save_name.Items.Clear()
            End If

            ' The folder path is Profile, then the profile name, then TitleUpdate, then
            ' Main.TitleId, then the fixed last segment, joined with the platform separator and
            ' trimmed of surrounding whitespace. For example, profile P with TitleId T gives
            ' Profile/P/TitleUpdate/T/ followed by that segment.
            Dim saveFolder As Folder = My.Forms.Main.FolderFromPath(Trim(System.IO.Path.Combine(System.IO.Path.Combine(System.IO.Path.Combine(System.IO.Path.Combine("Profile", Me.ProfileID.Text), "TitleUpdate"), My.Forms.Main.TitleId), "FFXIII-2")))

            For Each saveFile As File In saveFolder.Files()
                Dim dtpos As Integer = Me.Save_name.Items.Add(saveFile.Name)
            Next

            ' Selecting the first file raises Save_name_SelectedIndexChanged, which enables Load.
            ' If there are no files, the text is blanked and Load is disabled so a stale name
            ' cannot be used.
            If Me.Save_name.Items.Count > 0 Then
                Me.Save_name.SelectedIndex = 0
            ElseIf Me.Save_name.Items.Count < 1 Then
                Me.Save_name.Items.Clear()
                Me.Save_name.Text = ""
                Me.B_Load.Enabled = False
            End If

        Else

            ' With no profile selected, there is no save path to build, so Load stays off.
            Me.B_Load.Enabled = False

        End If

    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

        ' With no rows in the list, the menu is disabled, so close-drive cannot run without a
        ' drive.
        If Me.listView1.Items.Count = 0 Then
            Me.ContextMenuStrip1.Enabled = False
        Else
            Me.ContextMenuStrip1.Enabled = True
        End If

    End Sub

    Private Sub Fatxplorer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Application.DoEvents()
        ' The first scan runs when the form loads; B_Scan repeats it on demand.
        Me.refreshDrives()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Closes without setting driveon, Profile or SaveName on Main.
        Me.Close()

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

        ' In both states Main.TitleId is reset to empty and the save list is rebuilt from the same
        ' path that ProfileID_SelectedIndexChanged uses.
        If Me.CheckBox1.Checked Then

            My.Forms.Main.TitleId = ""

            If Me.ProfileID.SelectedIndex > -1 Then

                If Me.Save_name.Items.Count > 0 Then
                    Me.Save_name.Items.Clear()
                End If

                ' Because TitleId was just cleared, the path is built with an empty TitleId
                ' segment.
                Dim saveFolder As Folder = My.Forms.Main.FolderFromPath(Trim(System.IO.Path.Combine(System.IO.Path.Combine(System.IO.Path.Combine(System.IO.Path.Combine("Profile", Me.ProfileID.Text), "TitleUpdate"), My.Forms.Main.TitleId), "FFXIII-2")))

                For Each saveFile As File In saveFolder.Files()
                    Dim dtpos As Integer = Me.Save_name.Items.Add(saveFile.Name)
                Next

                If Me.Save_name.Items.Count > 0 Then
                    Me.Save_name.SelectedIndex = 0
                ElseIf Me.Save_name.Items.Count < 1 Then
                    Me.Save_name.Items.Clear()
                    Me.Save_name.Text = ""
                    Me.B_Load.Enabled = False
                End If

            Else

                Me.B_Load.Enabled = False

            End If

        Else

            My.Forms.Main.TitleId = ""

            If Me.ProfileID.SelectedIndex > -1 Then

                If Me.Save_name.Items.Count > 0 Then
                    Me.Save_name.Items.Clear()
                End If

                Dim saveFolder As Folder = My.Forms.Main.FolderFromPath(Trim(System.IO.Path.Combine(System.IO.Path.Combine(System.IO.Path.Combine(System.IO.Path.Combine("Profile", Me.ProfileID.Text), "TitleUpdate"), My.Forms.Main.TitleId), "FFXIII-2")))

                ' Same rebuild as the checked branch: list the files, select the first, or clear
                ' the text and disable Load when there are none.
                For Each saveFile As File In saveFolder.Files()
                    Me.Save_name.Items.Add(saveFile.Name)
                Next

                If Me.Save_name.Items.Count > 0 Then
                    Me.Save_name.SelectedIndex = 0
                ElseIf Me.Save_name.Items.Count < 1 Then
                    Me.Save_name.Items.Clear()
                    Me.Save_name.Text = ""
                    Me.B_Load.Enabled = False
                End If

            Else

                Me.B_Load.Enabled = False

            End If

        End If


    End Sub

End Class
