Imports System.Text
Imports Final_Fantasy_XIII_2

Public Class ItemCountFormTests
    Implements IDisposable

    ''' <summary>
    ''' This is the package's file name, and the drive test writes its target under the same name.
    ''' </summary>
    Private Const SaveName As String = "SAVEDATA"
    Private ReadOnly _dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly _package As String = Path.Combine(_dir, SaveName)

    Public Sub New()
        ' The constructor builds an "FFX2" package around NewSave and installs the data files the
        ' editor reads, before any test opens it.
        Directory.CreateDirectory(_dir)
        WritePackage(_package, "FFX2", NewSave())
        SavePackages.InstallDataFiles()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies the forms first, because closing a form removes it from OpenForms while
        ' the loop is walking it.
        For Each editor In Application.OpenForms.OfType(Of ItemCountForm)().ToList()
            editor.Close()
        Next
        ' driveon lives on the main window's default instance; one test sets it, so it is turned
        ' back off for the next test.
        MainWindow.driveon = False
        MainWindow.Hide()
        Directory.Delete(_dir, True)
        SavePackages.RemoveDataFiles()
    End Sub

    Private Shared ReadOnly Property MainWindow As Main
        Get
            ' This is the default instance of Main, the same object the editor reaches through
            ' My.Forms.
            Return Final_Fantasy_XIII_2.My.MyProject.Forms.Main
        End Get
    End Property

    ''' <summary>A plain save: gil, Hope's block, party size 4, one consumable, two equipment slots.</summary>
    Private Shared Function NewSave() As Byte()
        ' The array holds 300000 bytes (upper bound 299999), and the working-copy test picks out
        ' the copy by this length.
        Dim save(299999) As Byte
        Put(save, 18364, BE(12345))
        ' Four stat inputs (1000, 2000, 50 and 60) with a byte of 30 among them; multi-byte values
        ' are big-endian.
        Put(save, 156361, BE(1000)) : Put(save, 156373, BE(2000)) : save(156384) = 30 : Put(save, 156391, BE(50, 2)) : Put(save, 156394, BE(60, 2))
        ' The party size is 4, and the combo is zero-based, so it shows index 3.
        save(114516) = 4
        ' One consumable, with a count of 5 held in two bytes, big-endian.
        Put(save, 244224, Ascii("cons_7549_1")) : Put(save, 244242, BE(5, 2))
        ' Two equipment entries sit 28 bytes apart; they appear as "Weapon 2" and "Accessory 1".
        Put(save, 283793, Ascii("7583_7549_2"))
        Put(save, 283821, Ascii("7613_7549_1"))
        Return save
    End Function

    ''' <summary>Opens the package as the main window does: ValidateSTFS hands "FFX2" saves to the editor.</summary>
    Private Function OpenEditor() As ItemCountForm
        ' FilePath and SaveName must be set before ValidateSTFS, which reads the package and opens
        ' the editor for the "FFX2" tag.
        MainWindow.FilePath = _package
        MainWindow.SaveName = MainWindow.ExtractSaveName(_package)
        MainWindow.ValidateSTFS()
        ' Returns the default instance, which is the form ValidateSTFS showed.
        Return Final_Fantasy_XIII_2.My.MyProject.Forms.ItemCountForm
    End Function

    Private Shared Function Rows(ByVal list As ListView) As String()
        ' Each row becomes its column texts joined with '|', e.g. "Consumable 1|5".
        Return list.Items.Cast(Of ListViewItem)().Select(Function(r) String.Join("|", r.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
    End Function

    Private Shared Function Values(ByVal page As TabPage) As Decimal()
        ' The values come in the page's control-collection order.
        Return page.Controls.OfType(Of NumericUpDown)().Select(Function(b) b.Value).ToArray()
    End Function

    Private Shared Sub SaveThroughTheMenu(ByVal editor As ItemCountForm)
        Dim texts As New List(Of String)
        ' The next message box is answered OK, and its title and text are recorded as
        ' "title|text".
        UiDriver.AnswerMessageBox(DialogResult.OK, texts)
        editor.saveToolStripMenuItem.PerformClick()
        ' Exactly one box, the completion message, shows that the save went through.
        Assert.Equal({"Injection Complete|Savegame Injection is Complete"}, texts)
    End Sub

    <Fact>
    Public Sub OpeningAnFFX2PackageShowsItsSaveInTheEditorAndReloadReadsItAgain()
        Dim editor = OpenEditor()
        Assert.True(editor.Visible)
        Assert.Equal(12345D, editor.gilInput.Value)
        Assert.Equal({1000D, 2000D, 50D, 60D}, Values(editor.tabPage3))
        Assert.Equal(3, editor.hopeAtbCombo.SelectedIndex)
        Assert.Equal(3, editor.slotCountCombo.SelectedIndex)
        editor.gilInput.Value = 1
        ' button47 rereads the save, so the edit to 1 is dropped and 12345 returns.
        editor.button47.PerformClick()
        Assert.Equal(12345D, editor.gilInput.Value)
    End Sub

    <Fact>
    Public Sub MaxButtonsFillGilAndTheirOwnCharacterInputs()
        Dim editor = OpenEditor()
        editor.button1.PerformClick()
        Assert.Equal(editor.gilInput.Maximum, editor.gilInput.Value)
        editor.tabControl1.SelectedTab = editor.tabPage1
        For Each page As TabPage In editor.tabControl2.TabPages
            editor.tabControl2.SelectedTab = page
            Dim buttons = page.Controls.OfType(Of Button)().ToList()
            Dim inputs = page.Controls.OfType(Of NumericUpDown)().ToList()
            For i As Integer = 0 To 4
                ' The inputs are zeroed before each click so only that button's effect shows.
                ' Buttons 0 to 3 max their own input, and button 4 maxes all four.
                inputs.ForEach(Sub(b) b.Value = 0)
                buttons(i).PerformClick()
                Dim row As Integer = i
                Assert.Equal(inputs.Select(Function(b, j) If(row = 4 OrElse j = row, b.Maximum, 0D)), Values(page))
            Next
            ' After the max buttons have been clicked, each page's combo stands at index 6.
            Assert.Equal(6, page.Controls.OfType(Of ComboBox)().Single().SelectedIndex)
        Next
    End Sub

    <Fact>
    Public Sub ItemTabListsACategoryAndAddsUpdatesAndFillsItems()
        Dim editor = OpenEditor()
        editor.tabControl1.SelectedTab = editor.tabPage2
        ' Picking the category fills listView1 from the save with the one consumable and its count
        ' of 5.
        editor.textFilesCombo.SelectedItem = "consumables"
        Assert.Equal({"Consumable 1|5"}, Rows(editor.listView1))
        editor.comNameCombo.SelectedIndex = 1
        editor.itemValueInput.Value = 7
        ' button37 adds the chosen name as a new row, with the input's count.
        editor.button37.PerformClick()
        ' Selecting a row copies its count back into the input.
        editor.listView1.Items(1).Selected = True
        Assert.Equal(7D, editor.itemValueInput.Value)
        editor.itemValueInput.Value = 9
        ' button38 writes the input into the selected row only.
        editor.button38.PerformClick()
        Assert.Equal({"Consumable 1|5", "Consumable 2|9"}, Rows(editor.listView1))
        ' button39 leaves three rows, each at the input's value, and currentLabel then matches the
        ' row count.
        editor.button39.PerformClick()
        Assert.Equal({"Consumable 1|9", "Consumable 2|9", "Consumable 3|9"}, Rows(editor.listView1))
        Assert.Equal("3", editor.currentLabel.Text)
    End Sub

    <Fact>
    Public Sub EquipmentTabListsTheSlotsAndAddsReplacesClearsAndSorts()
        Dim editor = OpenEditor()
        editor.tabControl1.SelectedTab = editor.tabPage2
        editor.textFilesCombo.SelectedItem = "weapons"
        editor.tabControl1.SelectedTab = editor.tabPage12
        ' Each row shows a name and then two code columns; the weapon's third column is empty.
        Assert.Equal({"Weapon 2|7650|", "Accessory 1|7620|7641"}, Rows(editor.listView2))
        editor.accessoryCombo.SelectedIndex = 1
        ' button56 adds the chosen accessory; label48 and label49 then read 1 and 2, matching one
        ' weapon and two accessories.
        editor.button56.PerformClick()
        Assert.Equal({"1", "2"}, {editor.label48.Text, editor.label49.Text})
        ' Selecting a row puts its name into weaponCombo.
        editor.listView2.Items(0).Selected = True
        Assert.Equal("Weapon 2", editor.weaponCombo.Text)
        editor.weaponCombo.SelectedIndex = 0
        ' button49 replaces the selected row's weapon and keeps its middle column.
        editor.button49.PerformClick()
        Assert.Equal("Weapon 1|7650|", Rows(editor.listView2)(0))
        ' button52 sets the selected row's middle column to 7620.
        editor.button52.PerformClick()
        Assert.Equal("Weapon 1|7620|", Rows(editor.listView2)(0))
        ' ListView has no public way to raise ColumnClick, so the protected OnColumnClick is
        ' invoked through reflection for column 0.
        Dim clickColumn = Sub() GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(editor.listView2, {New ColumnClickEventArgs(0)})
        clickColumn()
        ' The first click sorts ascending by name, and the second click sorts descending.
        Assert.Equal({"Accessory 1", "Accessory 2", "Weapon 1"}, Rows(editor.listView2).Select(Function(r) r.Split("|"c)(0)))
        clickColumn()
        Assert.Equal({"Weapon 1", "Accessory 2", "Accessory 1"}, Rows(editor.listView2).Select(Function(r) r.Split("|"c)(0)))
    End Sub

    <Fact>
    Public Sub ChoosingAPartyMemberShowsThePictureInItsOwnSlot()
        Dim editor = OpenEditor()
        ' Index 5 means six slots, so all six combos are enabled.
        editor.slotCountCombo.SelectedIndex = 5
        Dim combos = {editor.party1Combo, editor.party2Combo, editor.party3Combo, editor.party4Combo, editor.party5Combo, editor.party6Combo}
        Dim pictures = {editor.slot1Picture, editor.slot2Picture, editor.slot3Picture, editor.slot4Picture, editor.slot5Picture, editor.slot6Picture}
        For i As Integer = 0 To 5
            ' Each picture starts empty and gets an image only when its own combo is chosen.
            Assert.Null(pictures(i).Image)
            combos(i).SelectedIndex = 0
            Assert.NotNull(pictures(i).Image)
        Next
    End Sub

    <Fact>
    Public Sub SaveWritesTheEditsEncryptedBackIntoThePackage()
        Dim editor = OpenEditor()
        ' 777 is &H309, so the gil bytes become 0, 0, 3 and 9.
        editor.gilInput.Value = 777
        editor.textFilesCombo.SelectedItem = "weapons"
        SaveThroughTheMenu(editor)
        ' ReadPackage gives back the save taken out of the package.
        Dim save = ReadPackage(_package)
        Assert.Equal({0, 0, 3, 9}, save.Skip(18364).Take(4).Select(Function(b) CInt(b)))
        ' With "weapons" chosen, the saved bytes at 227412 hold string 8997 followed by seven '0'
        ' characters.
        Assert.Equal(StringTable.GetString(8997) & "0000000", Encoding.ASCII.GetString(save, 227412, 11))
        Dim package As Byte() = File.ReadAllBytes(_package)
        ' The package's tail, the same length as the save, differs from the plain save, so the
        ' save is not stored as is.
        Assert.NotEqual(save, package.Skip(package.Length - save.Length).ToArray())
    End Sub

    <Fact>
    Public Sub SaveFromADriveReplacesTheSaveInTheDriveFolder()
        ' The drive folder runs through Content, the 0000000000000000 folder, the profile and the
        ' title id, and matches the Profile set below.
        Dim folder = Path.Combine(_dir, "drive", "Content", "0000000000000000", "E000", MainWindow.TitleId)
        Directory.CreateDirectory(folder)
        ' A short file that the save must overwrite.
        File.WriteAllText(Path.Combine(folder, SaveName), "old")
        MainWindow.SelectedDrive = New CLKsFATXLib.Drive(Path.Combine(_dir, "drive"))
        ' With driveon set, saving also copies the package into the profile's folder on the drive.
        MainWindow.driveon = True
        MainWindow.Profile = "E000"
        SaveThroughTheMenu(OpenEditor())
        ' The drive copy is byte for byte the package just written.
        Assert.Equal(File.ReadAllBytes(_package), File.ReadAllBytes(Path.Combine(folder, SaveName)))
    End Sub

    <Fact>
    Public Sub ClosingDeletesTheWorkingCopyAndShowsTheMainWindow()
        ' The temp files are listed before opening, so the editor's working copy can be found as
        ' the one new 300000-byte file.
        Dim before = Directory.GetFiles(Path.GetTempPath())
        Dim editor = OpenEditor()
        Dim workingCopy = Directory.GetFiles(Path.GetTempPath()).Except(before).Single(Function(f) New FileInfo(f).Length = 300000)
        ' Exit deletes the working copy, disposes the editor and shows the main window again.
        editor.exitToolStripMenuItem.PerformClick()
        Assert.False(File.Exists(workingCopy))
        Assert.True(editor.IsDisposed)
        Assert.True(MainWindow.Visible)
    End Sub

    <Fact>
    Public Sub EachCharacterBlockReadsBackWhatSaveWrote()
        Dim editor = OpenEditor()
        Dim pages = editor.tabControl2.TabPages.Cast(Of TabPage)().ToList()
        For p As Integer = 0 To 7
            Dim inputs = pages(p).Controls.OfType(Of NumericUpDown)().ToList()
            For i As Integer = 0 To 3
                ' Each input on each page gets its own value, e.g. page 2, input 3 gets 4002, so a
                ' block read from the wrong offset would show.
                inputs(i).Value = 1000 * (i + 1) + p
            Next
            ' p Mod 7 keeps the index within 0 to 6, so page 7 wraps to 0.
            pages(p).Controls.OfType(Of ComboBox)().Single().SelectedIndex = p Mod 7
        Next
        Dim written = pages.Select(Function(page) Values(page)).ToList()
        SaveThroughTheMenu(editor)
        ' Closing disposes the default instance, so the next OpenEditor gets a new form that reads
        ' the package afresh.
        editor.Close()
        Dim reopened = OpenEditor()
        Assert.NotSame(editor, reopened)
        pages = reopened.tabControl2.TabPages.Cast(Of TabPage)().ToList()
        Assert.Equal(written, pages.Select(Function(page) Values(page)))
        Assert.Equal(Enumerable.Range(0, 8).Select(Function(p) p Mod 7), pages.Select(Function(page) page.Controls.OfType(Of ComboBox)().Single().SelectedIndex))
    End Sub

    <Fact>
    Public Sub PartySizeEnablesThatManySlotsAndClearsTheRest()
        Dim editor = OpenEditor()
        Dim combos = {editor.party1Combo, editor.party2Combo, editor.party3Combo, editor.party4Combo, editor.party5Combo, editor.party6Combo}
        For size As Integer = 6 To 1 Step -1
            For Each combo In combos
                ' All six combos are filled first, so the clearing can be seen.
                combo.SelectedIndex = 0
            Next
            ' The combo is zero-based, so size 3 is index 2.
            editor.slotCountCombo.SelectedIndex = size - 1
            ' n copies the loop variable for the lambdas below.
            Dim n As Integer = size
            ' Slots below the party size stay enabled and keep their text; the rest are disabled
            ' and emptied.
            Assert.Equal(combos.Select(Function(c, i) i < n), combos.Select(Function(c) c.Enabled))
            Assert.Equal(combos.Select(Function(c, i) i < n), combos.Select(Function(c) c.Text <> ""))
        Next
    End Sub

End Class
