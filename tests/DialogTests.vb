Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Text
Imports Final_Fantasy_XIII_2

''' <summary>
''' The drive browser, FTP dialog, package-ID editor and PS3 dialog, each opened from the main
''' window on a drive folder, an FTP server on 127.0.0.1 or a "CON " package built here.
''' </summary>
Public Class DialogTests
    Implements IDisposable

    Private ReadOnly _dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly _main As Main = Global.Final_Fantasy_XIII_2.My.Forms.Main
    Private ReadOnly _texts As New List(Of String)
    ''' <summary>
    ''' These are the environment values from before the test; Dispose restores them, because
    ''' FATX_DRIVES and XDG_DESKTOP_DIR are set for the whole process.
    ''' </summary>
    Private ReadOnly _drives As String = Environment.GetEnvironmentVariable("FATX_DRIVES")
    Private ReadOnly _desktop As String = Environment.GetEnvironmentVariable("XDG_DESKTOP_DIR")

    Public Sub New()
        ' Installed before the main window shows, and removed again in Dispose.
        SavePackages.InstallDataFiles()
        _main.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("FATX_DRIVES", _drives)
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", _desktop)
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        Directory.Delete(_dir, True)
        SavePackages.RemoveDataFiles()
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' A package with an icon and IDs in its header and an FFXX save inside under the name SAVE0001,
    ''' whose first character has 1234 HP.
    ''' </summary>
    Private Shared Function MakePackage(ByVal file As String, Optional ByVal profile As String = "E000000011112222") As String
        ' 400000 zero bytes with one value at offset 224409, the place the main window shows as
        ' HP, as the 1234 read back later proves.
        Dim save(399999) As Byte
        Put(save, 224409, BE(1234))
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        WritePackage(file, "FFXX", save,
                     Sub(header)
                         ' The header fields sit at the offsets the package reader uses: title id
                         ' at 0x360, a 5-byte console id at 876, the 8-byte profile id at 881 and
                         ' a 20-byte device id at 1021.
                         Put(header, &H360, Hex("4D530827"))
                         Put(header, 876, Hex("0102030405"))
                         Put(header, 881, Hex(profile))
                         Put(header, 1021, Hex("000102030405060708090A0B0C0D0E0F10111213"))
                         ' An 8 by 8 PNG, with its length at 5906 and its bytes from 5914; the
                         ' icon saved later must read back at that size.
                         Using icon As New Bitmap(8, 8), png As New MemoryStream()
                             icon.Save(png, Imaging.ImageFormat.Png)
                             Put(header, 5906, BE(CInt(png.Length)))
                             Put(header, 5914, png.ToArray())
                         End Using
                     End Sub, "SAVE0001")
        Return file
    End Function

    Private Shared Function Hex(ByVal text As String) As Byte()
        ' Converts pairs of hex digits to bytes, so "0102" gives {1, 2}; a lone last digit is
        ' dropped.
        Return Enumerable.Range(0, text.Length \ 2).Select(Function(i) Convert.ToByte(text.Substring(i * 2, 2), 16)).ToArray()
    End Function

    Private Sub WaitForRead()
        ' The Save menu item turning enabled marks the end of a read.
        Assert.True(UiDriver.WaitFor(Function() _main.SaveToolStripMenuItem.Enabled))
    End Sub

    ''' <summary>File > Save, waiting for the worker; the message boxes it shows go to _texts.</summary>
    Private Sub SaveAndWait()
        Dim stopBoxes = UiDriver.DismissMessageBoxes(_texts)
        _main.SaveToolStripMenuItem.PerformClick()
        ' Waits for both the enabled item and the end of SlaveThread, so the write is finished
        ' before any file is checked.
        Assert.True(UiDriver.WaitFor(Function() _main.SaveToolStripMenuItem.Enabled AndAlso Not _main.SlaveThread.IsAlive))
        stopBoxes()
    End Sub
#End Region

    <Fact>
    Public Sub UsbListsDrivesProfilesAndSavesAndMainOpensAndSavesTheChosenSave()
        Dim drive = Path.Combine(_dir, "drive")
        Dim empty = Directory.CreateDirectory(Path.Combine(_dir, "empty")).FullName
        ' Two copies of the package sit at different folder layouts; the write-back is checked
        ' only in the second.
        MakePackage(Path.Combine(drive, "Profile", "E0001", "TitleUpdate", _main.TitleId, "FFXIII-2", "SAVE0001"))
        Dim opened = MakePackage(Path.Combine(drive, "<drive path 1>E0001<drive path 2>" & _main.TitleId & "<drive path 3>", "SAVE0001"))
        ' The folders are joined with the platform's path separator; the empty one comes first,
        ' yet the first row in the browser must name the second drive.
        Environment.SetEnvironmentVariable("FATX_DRIVES", empty & Path.PathSeparator & drive)
        Dim seen As New List(Of String)
        ' The browser scans once while it loads; it is driven after that scan, as a user would.
        UiDriver.WhenShown(Function(f) TypeOf f Is Fatxplorer AndAlso CType(f, Fatxplorer).B_Scan.Enabled AndAlso CType(f, Fatxplorer).status.Text <> "",
            Sub(f)
                Dim d = CType(f, Fatxplorer)
                ' A second scan, run by hand after the one done on load.
                d.B_Scan.PerformClick()
                Dim item = d.listView1.Items(0)
                seen.Add(item.SubItems(2).Text)
                ' Focus and selection together, as a click would set them, fill the profile and
                ' save name boxes read next.
                item.Focused = True
                item.Selected = True
                seen.Add(d.ProfileID.Text & "|" & d.Save_name.Text)
                d.B_Load.PerformClick()
            End Sub)
        _main.UsbToolStripMenuItem.PerformClick()
        WaitForRead()
        Assert.Equal({drive, "E0001|SAVE0001"}, seen)
        ' Main keeps the chosen profile and save name, and FilePath points at its copy at Temp.
        Assert.Equal({"E0001", "SAVE0001", _main.Temp}, {_main.Profile, _main.SaveName, _main.FilePath})
        Assert.Equal(1234D, _main.HP.Value)
        _main.HP.Value = 4321
        SaveAndWait()
        Assert.Empty(_texts)
        Assert.Equal(BE(4321), ReadPackage(opened).Skip(224409).Take(4))

        ' Close Drive on the browser must reset the main window: HP back to 0, no save info and
        ' the drive flag off.
        Global.Final_Fantasy_XIII_2.My.Forms.Fatxplorer.CloseDriveToolStripMenuItem.PerformClick()
        Assert.Equal(0D, _main.HP.Value)
        Assert.Null(_main.saveinfo)
        Assert.False(_main.driveon)
    End Sub

    <Fact>
    Public Sub FtpListsStorageFoldersAndProfilesAndMainDownloadsAndUploadsTheChosenSave()
        Dim root = Directory.CreateDirectory(Path.Combine(_dir, "ftp")).FullName
        MakePackage(Path.Combine(root, "Hdd1", "Content", _main.TitleId, "SAVE0001"))
        Dim remote = MakePackage(Path.Combine(root, "<ftp path 1>Hdd1<ftp path 2>Content<ftp path 1>" & _main.TitleId & "<ftp path 3>SAVE0001"))
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        ' Binding to port 0 finds a free port, which is released again at once so the FTP server
        ' can take it.
        Dim port = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        ' pyftpdlib serves root on that port for user fuser with password fpass; -w grants write
        ' access, which the upload after saving needs.
        Using server = Process.Start(New ProcessStartInfo("/usr/bin/python3", String.Format("-m pyftpdlib -i 127.0.0.1 -p {0} -d ""{1}"" -u fuser -P fpass -w", port, root)) With {.UseShellExecute = False})
            Try
                ' Polls until the server accepts connections, before the dialog is driven.
                Assert.True(UiDriver.WaitFor(Function()
                                                 Try
                                                     Using client As New TcpClient("127.0.0.1", port)
                                                         Return True
                                                     End Using
                                                 Catch ex As SocketException
                                                     Return False
                                                 End Try
                                             End Function))
                Dim lists As New List(Of String)
                UiDriver.WhenShown(Of FTPDialog)(
                    Sub(d)
                        d.IP.Text = "127.0.0.1:" & port
                        d.UserName.Text = "fuser"
                        d.Pass.Text = "fpass"
                        ' Connecting with CheckBox1 cleared leaves the stored FTPPassword reading
                        ' as empty, the first list entry; with it set, the name and password are
                        ' kept, as asserted further down.
                        d.CheckBox1.Checked = False
                        d.Button1.PerformClick()
                        lists.Add(Global.Final_Fantasy_XIII_2.My.MySettings.Default.FTPPassword)
                        d.CheckBox1.Checked = True
                        d.Button1.PerformClick()
                        ' Choosing Hdd1 fills the other two boxes; the items are sorted ordinally
                        ' so the server's listing order does not matter.
                        d.ComboBox1.SelectedItem = "Hdd1"
                        For Each c In {d.ComboBox1, d.ComboBox2, d.ComboBox3}
                            lists.Add(String.Join(",", c.Items.Cast(Of String)().OrderBy(Function(x) x, StringComparer.Ordinal)))
                        Next
                        d.B_Load.PerformClick()
                    End Sub)
                Dim stopBoxes = UiDriver.DismissMessageBoxes(_texts)
                _main.FTPToolStripMenuItem.PerformClick()
                WaitForRead()
                stopBoxes()
                Assert.Equal({"", "3>SAVE0001,Hdd1", "Content", "SAVE0001"}, lists)
                Assert.Equal({"Hdd1", "Content", "SAVE0001", _main.Temp}, {_main.Storage, _main.Profile, _main.SaveName, _main.FilePath})
                Assert.Equal({"fuser", "fpass"}, {Global.Final_Fantasy_XIII_2.My.MySettings.Default.FTPUser, Global.Final_Fantasy_XIII_2.My.MySettings.Default.FTPPassword})
                Assert.Equal(1234D, _main.HP.Value)
                _main.HP.Value = 4321
                SaveAndWait()
                Assert.Empty(_texts)
                Dim uploaded = Path.Combine(_dir, "SAVE0001")
                IO.File.Copy(remote, uploaded)
                Assert.Equal(BE(4321), ReadPackage(uploaded).Skip(224409).Take(4))
            Finally
                ' Kill sits in Finally so the server ends even when an assertion fails.
                server.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ChangeSaveIdsEditsAndResignsThePackageSavesTheIconAndLoadsLocal()
        ' PickFile answers the next file dialog with this path, and Local then opens it.
        UiDriver.PickFile(MakePackage(Path.Combine(_dir, "SAVE0001")))
        _main.LocalToolStripMenuItem.PerformClick()
        WaitForRead()
        Dim other = MakePackage(Path.Combine(_dir, "other"), "E0000000AAAABBBB")
        Dim icon = Path.Combine(_dir, "icon.png")
        Dim seen As New List(Of String)
        UiDriver.WhenShown(Of STFS)(
            Sub(d)
                seen.Add(String.Join("|", d.TitleID.Text, d.ConsoleID.Text, d.ProfileID.Text, d.DeviceID.Text))
                ' Button2 swaps the box with the stored ProfileID setting: the box shows the
                ' setting as 0000000000000000 while the setting takes E000000011112222, and the
                ' second click swaps them back.
                d.Button2.PerformClick()
                seen.Add(d.ProfileID.Text & "|" & Global.Final_Fantasy_XIII_2.My.MySettings.Default.ProfileID)
                d.Button2.PerformClick()
                seen.Add(d.ProfileID.Text)
                ' Eighteen hex digits are typed, but only eight bytes land at 881,
                ' E0000000CCCCDDDD, with the following byte still 00, as the nine-byte check below
                ' shows.
                d.ProfileID.Text = "E0000000CCCCDDDDEE"
                d.B_Save.PerformClick()
                UiDriver.PickFile(icon)
                d.SaveToolStripMenuItem.PerformClick()
                ' Nothing answers the file dialog as cancelled: the form stays visible and the
                ' profile box keeps the typed value.
                UiDriver.PickFile(Nothing)
                d.Button3.PerformClick()
                seen.Add(d.Visible & "|" & d.ProfileID.Text)
                UiDriver.PickFile(other)
                d.Button3.PerformClick()
                seen.Add(d.ProfileID.Text)
                d.B_Close.PerformClick()
            End Sub)
        Dim stopBoxes = UiDriver.DismissMessageBoxes(_texts)
        _main.ChangeSaveIDsToolStripMenuItem.PerformClick()
        stopBoxes()
        SaveAndWait()
        Assert.Equal({"4D530827|0102030405|E000000011112222|000102030405060708090A0B0C0D0E0F10111213",
                      "0000000000000000|E000000011112222", "E000000011112222", "True|E0000000CCCCDDDDEE", "E0000000AAAABBBB"}, seen)
        Dim package = IO.File.ReadAllBytes(_main.FilePath)
        Assert.Equal(Hex("E0000000CCCCDDDD00"), package.Skip(881).Take(9))
        Using sha = SHA1.Create()
            ' The re-signed package must hold, at 0x32C, the SHA-1 of everything from 0x344 to the
            ' end.
            Assert.Equal(sha.ComputeHash(package, &H344, package.Length - &H344), package.Skip(&H32C).Take(20))
        End Using
        ' Exactly one message box appears, with caption Save File and text Info.
        Assert.Equal({"Save File|Info"}, _texts)
        Using png = Image.FromFile(icon)
            Assert.Equal(New Size(8, 8), png.Size)
        End Using
    End Sub

    <Fact>
    Public Sub Ps3StatButtonsToggleOkAppliesAndCancelCloses()
        Dim file = Path.Combine(_dir, "ps3")
        IO.File.WriteAllBytes(file, New Byte(229999) {})
        Dim colors As New List(Of Color)
        UiDriver.WhenShown(Of Ps3)(
            Sub(d)
                ' One click turns Hp1Button Blue, and two clicks on Cap2Button bring it back to
                ' CornflowerBlue, so each click toggles.
                d.Hp1Button.PerformClick()
                d.Cap2Button.PerformClick()
                d.Cap2Button.PerformClick()
                colors.AddRange({d.Hp1Button.BackColor, d.Cap2Button.BackColor})
                UiDriver.AnswerMessageBox(DialogResult.OK, _texts)
                d.OkButton.PerformClick()
                d.CancelButton.PerformClick()
            End Sub)
        UiDriver.PickFile(file)
        _main.LocalPs3ToolStripMenuItem.PerformClick()
        Assert.Equal(DialogResult.Cancel, Global.Final_Fantasy_XIII_2.My.Forms.Ps3.DialogResult)
        Assert.Equal({Color.Blue, Color.CornflowerBlue}, colors)
        Assert.Equal({"|Done!"}, _texts)
        ' The file must still hold its 230000 zero bytes after OK and Cancel.
        Assert.Equal(New Byte(229999) {}, IO.File.ReadAllBytes(file))
    End Sub

End Class
