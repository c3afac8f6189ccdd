Imports System.Text
Imports Final_Fantasy_XIII_2

''' <summary>
''' The main window's jobs, driven through its menus and buttons on saves held in "CON " packages
''' built here (SavePackages).
''' </summary>
Public Class MainTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets a fresh random folder that holds the packages built here.
    ''' </summary>
    Private ReadOnly _dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    ''' <summary>
    ''' Collects each message box as "title|text" across a test.
    ''' </summary>
    Private ReadOnly _texts As New List(Of String)
    ''' <summary>
    ''' Stays Nothing until a test first touches _main.
    ''' </summary>
    Private _shown As Main

    ''' <summary>The main window, shown on the thread that runs the test.</summary>
    Private ReadOnly Property _main As Main
        Get
            ' The window is fetched and shown on first use, so tests that never touch it don't
            ' create it.
            If _shown Is Nothing Then
                _shown = Global.Final_Fantasy_XIII_2.My.Forms.Main
                _shown.Show()
            End If
            Return _shown
        End Get
    End Property

    Public Sub New()
        ' The data files are installed before the window is first created, since it reads them.
        SavePackages.InstallDataFiles()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList comes first because disposing a form removes it from OpenForms mid-loop; the
        ' disposed default instances are created anew for the next test.
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        Directory.Delete(_dir, True)
        SavePackages.RemoveDataFiles()
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' A plain save: both characters' stats, one item (the slot after it holds an entry the count
    ''' leaves out), one slot in each equipment table, one monster.
    ''' </summary>
    Private Shared Function MakeSave(Optional ByVal hp As Integer = 5000, Optional ByVal cp As Integer = 700) As Byte()
        ' The array holds 400000 bytes; hp and cp let the clamping test write out-of-range values.
        Dim s(399999) As Byte
        ' First character: CP, two bytes of 200, HP, then two 2-byte stats. They read back as cap
        ' 200, strength 1500 and magic 1600.
        Put(s, 224401, BE(cp)) : s(224405) = 200 : s(224406) = 200 : Put(s, 224409, BE(hp))
        Put(s, 224425, BE(1500, 2)) : Put(s, 224437, BE(1600, 2))
        ' The second character uses the same layout 10656 bytes earlier.
        Put(s, 213745, BE(800)) : s(213749) = 100 : s(213750) = 100 : Put(s, 213753, BE(4000))
        Put(s, 213769, BE(900, 2)) : Put(s, 213781, BE(950, 2))
        ' The item count is 1, so the second entry, 18 bytes on at 303981, is left out of the
        ' list; each count sits after a 16-byte name.
        Put(s, 303959, BE(1)) : Put(s, 303963, Ascii("it7549_01")) : Put(s, 303979, BE(5, 2))
        Put(s, 303981, Ascii("it7549_02")) : Put(s, 303997, BE(3, 2))
        ' One accessory entry and one weapon entry, shown as Ring and Blade.
        Put(s, &H59541, Ascii("7613_7549b1")) : Put(s, &H5AAE9, Ascii("7583_7549a1"))
        ' A monster count of 1 followed by 18-byte names, the first being "m_goblin".
        Put(s, 322696, BE(1)) : Put(s, 322700, Ascii("m_goblin"))
        ' Goblin's record begins at 393984: HP at +650, stats at +654 and +658, and a byte at +665
        ' that the list shows divided by ten, so 25 shows as 2.5.
        Put(s, 393984 + 650, BE(500)) : Put(s, 393984 + 654, BE(60)) : Put(s, 393984 + 658, BE(70)) : s(393984 + 665) = 25
        Return s
    End Function

    ''' <summary>A package named name whose title tag is tag, holding save.</summary>
    Private Function MakePackage(ByVal tag As String, ByVal save As Byte(), Optional ByVal name As String = "SAVE0001") As String
        Dim file As String = Path.Combine(_dir, name)
        ' WritePackage wraps the save in a package with the given four-letter tag.
        WritePackage(file, tag, save)
        Return file
    End Function

    ''' <summary>Opens the file through File > Open > Local and its file dialog.</summary>
    Private Sub OpenLocal(ByVal file As String)
        ' The path is queued for the next file dialog before the menu item opens it.
        UiDriver.PickFile(file)
        _main.LocalToolStripMenuItem.PerformClick()
    End Sub

    Private Sub OpenAndWait(ByVal file As String)
        Dim boxes As New List(Of String)
        ' Boxes are dismissed and recorded during loading, and any box means the open failed.
        Dim stopBoxes = UiDriver.DismissMessageBoxes(boxes)
        OpenLocal(file)
        ' Loading runs in the background. It has finished when Save becomes enabled, and it has
        ' failed when a box appears.
        UiDriver.WaitFor(Function() _main.SaveToolStripMenuItem.Enabled OrElse boxes.Any())
        stopBoxes()
        Assert.Empty(boxes)
        Assert.True(_main.SaveToolStripMenuItem.Enabled)
    End Sub

    Private Function Save() As Byte()
        Dim stopBoxes = UiDriver.DismissMessageBoxes(_texts)
        _main.SaveToolStripMenuItem.PerformClick()
        ' Saving also runs on a background thread, so the test waits until Save is enabled again
        ' and SlaveThread has ended before reading the working copy.
        Assert.True(UiDriver.WaitFor(Function() _main.SaveToolStripMenuItem.Enabled AndAlso Not _main.SlaveThread.IsAlive))
        stopBoxes()
        Return IO.File.ReadAllBytes(_main.save)
    End Function

    Private Shared Function Text(ByVal data As Byte(), ByVal offset As Integer, ByVal length As Integer) As String
        ' Fixed-width text fields are padded with NULs, which are trimmed here.
        Return Encoding.ASCII.GetString(data, offset, length).TrimEnd(ControlChars.NullChar)
    End Function

    Private Shared Function Rows(ByVal list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
    End Function
#End Region

#Region "Jobs"
    <Fact>
    Public Sub OpenLocalFillsTheTabsFromTheSaveInThePackage()
        OpenAndWait(MakePackage("FFXX", MakeSave()))
        Assert.Equal({5000D, 700D, 200D, 1500D, 1600D}, {_main.HP.Value, _main.CP.Value, _main.cap.Value, _main.Strengt.Value, _main.Magic.Value})
        Assert.Equal({4000D, 800D, 100D, 900D, 950D}, {_main.HP2.Value, _main.CP2.Value, _main.cap2.Value, _main.Strengt2.Value, _main.Magic2.Value})
        ' There is only one row though the save holds two entries, because the count is 1.
        Assert.Equal({"Herb|5"}, Rows(_main.ListView1))
        Assert.Equal({"Herb", "Tonic"}, _main.com_item.Items.Cast(Of String)())
        Assert.Equal({"Ring|7620|7641", "Blade|7650"}, Rows(_main.ListView3))
        ' Goblin's stats, with its last column showing 25 divided by ten.
        Assert.Equal({"Goblin|500|60|70|2.5"}, Rows(_main.ListView2))
        Assert.Equal({"Goblin", "Flan", "Behemoth"}, _main.ComboBox2.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub MaxButtonsFillTheirBoxesOnceAFileIsOpen()
        ' With no file open, max-all does nothing and HP stays 0.
        _main.Mxx_all.PerformClick()
        Assert.Equal(0D, _main.HP.Value)
        ' Setting FilePath alone is enough for the max buttons to act.
        _main.FilePath = MakePackage("FFXX", MakeSave())
        For Each b In {_main.Button1, _main.Button2, _main.Button3, _main.Button4, _main.Button5, _main.Button6, _main.Button7, _main.Button8, _main.Button9, _main.Button11, _main.Button57}
            b.PerformClick()
        Next
        Assert.Equal({999999999D, 999999D, 999999D, 999999999D, 999999999D, 9999D, 9999D, 9999D, 9999D, 255D, 255D},
                     {_main.Gil.Value, _main.HP.Value, _main.HP2.Value, _main.CP.Value, _main.CP2.Value, _main.Strengt.Value, _main.Strengt2.Value, _main.Magic.Value, _main.Magic2.Value, _main.cap.Value, _main.cap2.Value})
        _main.HP.Value = 1
        _main.Mxx_all.PerformClick()
        ' Max-all also sets both ATB combos to index 5.
        Assert.Equal({999999D, 5, 5}, {_main.HP.Value, _main.ATB.SelectedIndex, _main.ATB2.SelectedIndex})
    End Sub

    <Fact>
    Public Sub AddedEditedAndResetItemsAreWrittenWhereTheyAreRead()
        OpenAndWait(MakePackage("FFXX", MakeSave()))
        _main.TabControl1.SelectedTab = _main.TabPage2
        ' Clicking add with no item chosen leaves the list unchanged.
        _main.Button12.PerformClick()
        Assert.Equal({"Herb|5"}, Rows(_main.ListView1))
        _main.ListView1.Items(0).Selected = True
        _main.com_item.SelectedItem = "Tonic"
        _main.itemvalue.Value = 9
        ' Button13 edits the selected row, so Herb 5 becomes Tonic 9.
        _main.Button13.PerformClick()
        _main.com_item.SelectedItem = "Herb"
        _main.itemvalue.Value = 7
        _main.Button12.PerformClick()
        Assert.Equal({"Tonic|9", "Herb|7"}, Rows(_main.ListView1))
        UiDriver.AnswerMessageBox(DialogResult.OK, _texts)
        ' Button16 writes the list into the working copy and shows one box.
        _main.Button16.PerformClick()
        Dim s = IO.File.ReadAllBytes(_main.save)
        ' The count rises to 2 and names go in list order. Each count takes the two bytes after
        ' its 16-byte name, so 9 and 7 are the low bytes at 303980 and 303998.
        Assert.Equal(BE(2), s.Skip(303959).Take(4))
        Assert.Equal({"it7549_02", "it7549_01"}, {Text(s, 303963, 16), Text(s, 303981, 16)})
        Assert.Equal(New Byte() {9, 7}, {s(303980), s(303998)})
        Assert.Equal({"SM3|SM12"}, _texts)
        _main.Button14.PerformClick()
        ' Button14 sets every row to Unlimited, which is written as Short.MaxValue (32767),
        ' big-endian.
        Assert.Equal({"Tonic|Unlimited", "Herb|Unlimited"}, Rows(_main.ListView1))
        UiDriver.AnswerMessageBox(DialogResult.OK)
        _main.Button16.PerformClick()
        Assert.Equal(BE(Short.MaxValue, 2), IO.File.ReadAllBytes(_main.save).Skip(303979).Take(2))
    End Sub

    <Fact>
    Public Sub MonstersAddEditRebuildAndSaveIntoThePackage()
        Dim file = MakePackage("FFXX", MakeSave())
        OpenAndWait(file)
        _main.TabControl1.SelectedTab = _main.TabPage3
        Dim stopBoxes = UiDriver.DismissMessageBoxes(_texts)
        _main.ComboBox2.SelectedItem = "Flan"
        _main.NumericUpDown1.Value = 1234
        ' Button17 adds Flan with HP 1234 as a second row.
        _main.Button17.PerformClick()
        _main.ListView2.Items(0).Selected = True
        _main.ComboBox2.SelectedItem = "Behemoth"
        ' Button18 replaces the selected row's monster, so Goblin's row becomes Behemoth but keeps
        ' 500, 60, 70 and 2.5.
        _main.Button18.PerformClick()
        _main.ListView2.Items(1).Selected = True
        _main.NumericUpDown1.Value = 4321
        ' Editing the second row sets its HP to 4321, and its other columns show 999, 999 and 1.
        _main.Button18.PerformClick()
        stopBoxes()
        Assert.Equal({"Behemoth|500|60|70|2.5", "Flan|4321|999|999|1"}, Rows(_main.ListView2))
        Save()
        Dim s = ReadPackage(file)
        ' Monster names go in 18-byte slots after the count. Each 678-byte record begins with the
        ' internal name, so Flan's HP lands at 393984 + 678 + 650.
        Assert.Equal(BE(2), s.Skip(322696).Take(4))
        Assert.Equal({"m_behm", "m_flan"}, {Text(s, 322700, 18), Text(s, 322718, 18)})
        Assert.Equal({"behm", "flan"}, {Text(s, 393984, 4), Text(s, 393984 + 678, 4)})
        Assert.Equal(BE(4321), s.Skip(393984 + 678 + 650).Take(4))
        ' After Button19 the list holds three rows.
        _main.Button19.PerformClick()
        Assert.Equal(3, _main.ListView2.Items.Count)
    End Sub

    ''' <summary>
    ''' Stats, a row whose count alone is edited, an added item and monster and the equipment come
    ''' back when the saved package is opened again; a second Save starts from the plain save.
    ''' </summary>
    <Fact>
    Public Sub SavedPackageOpensAgainWithItsEdits()
        Dim file = MakePackage("FFXX", MakeSave())
        OpenAndWait(file)
        _main.HP2.Value = 999999
        _main.Strengt.Value = 1234
        _main.cap2.Value = 42
        Dim stopBoxes = UiDriver.DismissMessageBoxes(_texts)
        _main.TabControl1.SelectedTab = _main.TabPage2
        _main.ListView1.Items(0).Selected = True
        _main.itemvalue.Value = 7
        _main.Button13.PerformClick()
        _main.com_item.SelectedItem = "Tonic"
        ' Tonic is added with the count of 7 still in itemvalue.
        _main.Button12.PerformClick()
        _main.TabControl1.SelectedTab = _main.TabPage3
        _main.ComboBox2.SelectedItem = "Flan"
        ' Flan is added with NumericUpDown1's untouched value, which reads back as 9999.
        _main.Button17.PerformClick()
        stopBoxes()
        Save()
        Save()
        OpenAndWait(file)
        Assert.Equal({999999D, 1234D, 42D}, {_main.HP2.Value, _main.Strengt.Value, _main.cap2.Value})
        Assert.Equal({"Herb|7", "Tonic|7"}, Rows(_main.ListView1))
        Assert.Equal({"Goblin|500|60|70|2.5", "Flan|9999|999|999|1"}, Rows(_main.ListView2))
        Assert.Equal({"Ring|7620|7641", "Blade|7650"}, Rows(_main.ListView3))
    End Sub

    <Fact>
    Public Sub EncryptAndDecryptAppDatTurnTheChosenFile()
        Dim file = Path.Combine(_dir, "APP.DAT.bin")
        ' New Byte(&H200) has an upper bound of &H200, so the file holds 513 zero bytes.
        IO.File.WriteAllBytes(file, New Byte(&H200) {})
        UiDriver.PickFile(file)
        UiDriver.AnswerMessageBox(DialogResult.OK, _texts)
        _main.EncryptAPPDATToolStripMenuItem.PerformClick()
        Dim encrypted = IO.File.ReadAllBytes(file)
        ' Encryption leaves "DATABASE01" at &H110.
        Assert.Equal("DATABASE01", Text(encrypted, &H110, 10))
        UiDriver.PickFile(file)
        UiDriver.AnswerMessageBox(DialogResult.OK, _texts)
        _main.DecryptAPPDATToolStripMenuItem.PerformClick()
        ' Decrypting restores the 513 zero bytes.
        Assert.Equal(New Byte(&H200) {}, IO.File.ReadAllBytes(file))
        Assert.Equal({"<success title>|<encrypt done>", "<success title>|<decrypt done>"}, _texts)
    End Sub

    <Fact>
    Public Sub AboutCloseAndExit()
        UiDriver.AnswerMessageBox(DialogResult.OK, _texts)
        _main.AboutToolStripMenuItem.PerformClick()
        Assert.StartsWith("Information|Max values for Gil", _texts(0))
        OpenAndWait(MakePackage("FFXX", MakeSave()))
        Dim save = _main.save
        _main.CloseToolStripMenuItem.PerformClick()
        ' Close deletes the working copy, resets the tabs and disables Save.
        Assert.False(IO.File.Exists(save))
        Assert.Equal({0, 0, 0}, {_main.HP.Value, _main.ListView1.Items.Count, _main.ListView2.Items.Count})
        Assert.False(_main.SaveToolStripMenuItem.Enabled)
        _main.ExitToolStripMenuItem.PerformClick()
        ' Exit may either dispose the window or only hide it; either way passes.
        Assert.True(_main.IsDisposed OrElse Not _main.Visible)
    End Sub
#End Region

#Region "Rules"
    <Fact>
    Public Sub ValidateStfsReadsFfxxSendsFfx2OnAndRefusesTheRest()
        OpenAndWait(MakePackage("FFXX", MakeSave(), "A"))
        ' An "FFXX" package opens in the main window, which then reports title id 1370.
        Assert.Equal("1370", _main.TitleId)

        Dim stopBoxes = UiDriver.DismissMessageBoxes(_texts)
        OpenLocal(MakePackage("FFX2", MakeSave(), "B"))
        ' An "FFX2" package is handed to ItemCountForm along with its path, and the main window's
        ' lists stay empty.
        Assert.True(UiDriver.WaitFor(Function() Application.OpenForms.OfType(Of ItemCountForm)().Any()))
        Assert.Equal(Path.Combine(_dir, "B"), Global.Final_Fantasy_XIII_2.My.Forms.ItemCountForm.filepath)
        Assert.Equal(0, _main.ListView1.Items.Count)
        stopBoxes()

        _texts.Clear()
        UiDriver.AnswerMessageBox(DialogResult.OK, _texts)
        ' An unknown tag is refused with a "not a" error, and FilePath stays Nothing.
        OpenLocal(MakePackage("ABCD", MakeSave(), "C"))
        Assert.Null(_main.FilePath)
        Dim notCon = Path.Combine(_dir, "D")
        ' A file of zeros is not a package and is refused as a debug file.
        IO.File.WriteAllBytes(notCon, New Byte(&HA010) {})
        UiDriver.AnswerMessageBox(DialogResult.OK, _texts)
        OpenLocal(notCon)
        Assert.Null(_main.FilePath)
        Assert.Equal(2, _texts.Count)
        Assert.Contains("|Error: This is not a ", _texts(0))
        Assert.EndsWith("|Error: This is a Debug File only", _texts(1))
    End Sub

    <Fact>
    Public Sub ValuesReadFromASaveAreClampedToTheirBoxes()
        OpenAndWait(MakePackage("FFXX", MakeSave(hp:=2000000, cp:=-5)))
        ' 2000000 is clamped to the box maximum of 999999, and -5 is clamped to 0.
        Assert.Equal({999999D, 0D}, {_main.HP.Value, _main.CP.Value})
    End Sub

    <Fact>
    Public Sub AnErrorWhileReadingShowsItsOwnMessage()
        Dim s = MakeSave()
        ' This overwrites the last character of the accessory code with byte 1, so the code no
        ' longer matches an item.
        s(&H59541 + 10) = 1
        UiDriver.AnswerMessageBox(DialogResult.OK, _texts)
        OpenLocal(MakePackage("FFXX", s))
        Assert.True(UiDriver.WaitFor(Function() _texts.Any()))
        ' The exception's own message reaches the box unchanged.
        Assert.EndsWith("|Value cannot be null.", _texts.Single())
    End Sub
#End Region

End Class
