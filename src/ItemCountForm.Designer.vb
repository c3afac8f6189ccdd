Partial Public Class ItemCountForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents button9 As Button
    Friend WithEvents button10 As Button
    Friend WithEvents lightAtbCombo As ComboBox
    Friend WithEvents lightCrInput As NumericUpDown
    Friend WithEvents lightMagicInput As NumericUpDown
    Friend WithEvents lightStrInput As NumericUpDown
    Friend WithEvents lightHpInput As NumericUpDown
    Friend WithEvents label6 As Label
    Friend WithEvents label7 As Label
    Friend WithEvents label8 As Label
    Friend WithEvents label9 As Label
    Friend WithEvents label10 As Label
    Friend WithEvents pictureBox3 As PictureBox
    Friend WithEvents tabPage5 As TabPage
    Friend WithEvents button43 As Button
    Friend WithEvents button11 As Button
    Friend WithEvents button12 As Button
    Friend WithEvents button13 As Button
    Friend WithEvents button14 As Button
    Friend WithEvents snowAtbCombo As ComboBox
    Friend WithEvents snowCrInput As NumericUpDown
    Friend WithEvents snowMagicInput As NumericUpDown
    Friend WithEvents snowStrInput As NumericUpDown
    Friend WithEvents snowHpInput As NumericUpDown
    Friend WithEvents label11 As Label
    Friend WithEvents label12 As Label
    Friend WithEvents label13 As Label
    Friend WithEvents label14 As Label
    Friend WithEvents label15 As Label
    Friend WithEvents pictureBox4 As PictureBox
    Friend WithEvents tabPage6 As TabPage
    Friend WithEvents button42 As Button
    Friend WithEvents button15 As Button
    Friend WithEvents button16 As Button
    Friend WithEvents button17 As Button
    Friend WithEvents button18 As Button
    Friend WithEvents saszAtbCombo As ComboBox
    Friend WithEvents saszCrInput As NumericUpDown
    Friend WithEvents saszMagicInput As NumericUpDown
    Friend WithEvents saszStrInput As NumericUpDown
    Friend WithEvents saszHpInput As NumericUpDown
    Friend WithEvents ItemList As ListView

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Each control is created once; every field that names it is given the same object.
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()

        'Menu: File (Save, Exit), Info (About)
        Me.menuStrip = New MenuStrip()
        Me.fileToolStripMenuItem = New ToolStripMenuItem("File")
        Me.saveToolStripMenuItem = New ToolStripMenuItem("Save")
        Me.toolStripSeparator1 = New ToolStripSeparator()
        Me.exitToolStripMenuItem = New ToolStripMenuItem("Exit")
        Me.infoToolStripMenuItem = New ToolStripMenuItem("Info")
        Me.aboutToolStripMenuItem = New ToolStripMenuItem("About")
        Me.fileToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Me.saveToolStripMenuItem, Me.toolStripSeparator1, Me.exitToolStripMenuItem})
        Me.infoToolStripMenuItem.DropDownItems.Add(Me.aboutToolStripMenuItem)
        Me.menuStrip.Items.AddRange(New ToolStripItem() {Me.fileToolStripMenuItem, Me.infoToolStripMenuItem})
        Me.MainMenu = Me.menuStrip
        Me.OptionsMenuItem = Me.fileToolStripMenuItem
        Me.SaveMenuItem = Me.saveToolStripMenuItem
        Me.MenuSeparator = Me.toolStripSeparator1
        Me.ExitMenuItem = Me.exitToolStripMenuItem
        Me.HelpMenuItem = Me.infoToolStripMenuItem
        Me.AboutMenuItem = Me.aboutToolStripMenuItem

        'Status strip and tray icon
        Me.statusStrip1 = New StatusStrip()
        Me.statusLabel = New ToolStripStatusLabel("Ready")
        Me.statusStrip1.Items.Add(Me.statusLabel)
        Me.notifyIcon1 = New NotifyIcon(Me._components)
        Me.BottomStatusBar = Me.statusStrip1
        Me.StatusText = Me.statusLabel
        Me.TrayIcon = Me.notifyIcon1

        Me.tabControl1 = New TabControl() With {.Dock = DockStyle.Fill}
        Me.FirstTabControl = Me.tabControl1

        'Main page: gil, reload, party slots and their count
        Me.tabPage11 = New TabPage("Main")
        Me.MainTab = Me.tabPage11
        Me.groupBox1 = New GroupBox() With {.Text = "Gil", .Location = New Point(8, 8), .Size = New Size(280, 56)}
        Me.SettingsGroup = Me.groupBox1
        Me.gilInput = NewInput(999999999D, 10, 22)
        Me.button1 = NewButton("Max", 180, 20)
        Me.ApplyButton = Me.button1
        Me.groupBox1.Controls.AddRange(New Control() {Me.gilInput, Me.button1})
        Me.chapterLabel = New Label()
        Me.TitleLabel = Me.chapterLabel
        Me.timePlayedLabel = New Label()
        Me.DescriptionLabel = Me.timePlayedLabel
        Me.pictureBox2 = New PictureBox()
        Me.LogoPicture = Me.pictureBox2
        Me.groupBox2 = New GroupBox() With {.Text = "Save", .Location = New Point(296, 8), .Size = New Size(280, 56)}
        Me.ChapterGroup = Me.groupBox2
        Me.button47 = NewButton("Reload", 10, 20)
        Me.ResetButton = Me.button47
        Me.groupBox2.Controls.Add(Me.button47)
        Me.groupBox4 = New GroupBox() With {.Text = "Party", .Location = New Point(8, 72), .Size = New Size(300, 290)}
        Me.PartyGroup = Me.groupBox4
        Me.party1Combo = NewPartyCombo()
        Me.party2Combo = NewPartyCombo()
        Me.party3Combo = NewPartyCombo()
        Me.party4Combo = NewPartyCombo()
        Me.party5Combo = NewPartyCombo()
        Me.party6Combo = NewPartyCombo()
        Me.slot1Picture = New PictureBox()
        Me.slot2Picture = New PictureBox()
        Me.slot3Picture = New PictureBox()
        Me.slot4Picture = New PictureBox()
        Me.slot5Picture = New PictureBox()
        Me.slot6Picture = New PictureBox()
        Dim partyCombos As ComboBox() = {Me.party1Combo, Me.party2Combo, Me.party3Combo, Me.party4Combo, Me.party5Combo, Me.party6Combo}
        Dim slotPictures As PictureBox() = {Me.slot1Picture, Me.slot2Picture, Me.slot3Picture, Me.slot4Picture, Me.slot5Picture, Me.slot6Picture}
        For i As Integer = 0 To 5
            partyCombos(i).SetBounds(10, 30 + i * 42, 220, 21)
            slotPictures(i).SetBounds(240, 20 + i * 42, 40, 40)
            slotPictures(i).SizeMode = PictureBoxSizeMode.Zoom
            Me.groupBox4.Controls.AddRange(New Control() {partyCombos(i), slotPictures(i)})
        Next
        Me.groupBox3 = New GroupBox() With {.Text = "Party Slots", .Location = New Point(316, 72), .Size = New Size(140, 56)}
        Me.InventoryGroup = Me.groupBox3
        Me.slotCountCombo = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(10, 22), .Width = 120}
        Me.slotCountCombo.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.groupBox3.Controls.Add(Me.slotCountCombo)
        Me.tabPage11.Controls.AddRange(New Control() {Me.groupBox1, Me.groupBox2, Me.groupBox4, Me.groupBox3})

        'Item page: category, name, count, the list and five buttons
        Me.tabPage2 = New TabPage("Items")
        Me.OptionsTab = Me.tabPage2
        Me.groupBox5 = New GroupBox() With {.Text = "Item Table", .Location = New Point(8, 8), .Size = New Size(568, 80)}
        Me.label41 = NewCaption("Table", 10, 24)
        Me.textFilesCombo = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(60, 20), .Width = 150}
        Me.textFilesCombo.Items.AddRange(New Object() {"pick up", "consumables", "valuables", "weapons"})
        Me.label44 = NewCaption("Item", 222, 24)
        Me.comNameCombo = New ComboBox() With {.Location = New Point(262, 20), .Width = 200}
        Me.label46 = NewCaption("Count", 10, 54)
        Me.itemValueInput = NewInput(255D, 60, 50)
        Me.currentLabel = NewCaption("0", 222, 54)
        Me.maxItemsLabel = NewCaption("N/A", 262, 54)
        Me.groupBox5.Controls.AddRange(New Control() {Me.label41, Me.textFilesCombo, Me.label44, Me.comNameCombo, Me.label46, Me.itemValueInput, Me.currentLabel, Me.maxItemsLabel})
        Me.listView1 = New ListView() With {.View = View.Details, .FullRowSelect = True, .Location = New Point(8, 96), .Size = New Size(456, 300)}
        Me.columnHeader1 = Me.listView1.Columns.Add("Item", 300)
        Me.columnHeader2 = Me.listView1.Columns.Add("Count", 100)
        Me.ItemList = Me.listView1
        Me.button37 = NewButton("Add", 472, 96) : Me.ConfirmButton = Me.button37
        Me.button38 = NewButton("Update", 472, 126) : Me.CancelButton = Me.button38
        Me.button39 = NewButton("Add All", 472, 156)
        Me.button46 = NewButton("Set All", 472, 186)
        Me.button2 = NewButton("Write", 472, 216)
        Me.tabPage2.Controls.AddRange(New Control() {Me.groupBox5, Me.listView1, Me.button37, Me.button38, Me.button39, Me.button46, Me.button2})

        'Character pages: Cr, Hp, Str and Magic inputs, the Atb list, four single max buttons and one for all
        Me.tabPage1 = New TabPage("Characters")
        Me.tabControl2 = New TabControl() With {.Dock = DockStyle.Fill}
        Me.tabPage1.Controls.Add(Me.tabControl2)

        Me.tabPage3 = NewCharacterPage("Hope", Me.hopeAtbCombo, Me.hopeCrInput, Me.hopeHpInput, Me.hopeStrInput, Me.hopeMagicInput, Me.button3, Me.button4, Me.button5, Me.button6, Me.button45, Me.label5, Me.label4, Me.label3, Me.label2, Me.label1, Me.pictureBox1)
        Me.tabPage4 = NewCharacterPage("Light", Me.lightAtbCombo, Me.lightCrInput, Me.lightHpInput, Me.lightStrInput, Me.lightMagicInput, Me.button7, Me.button8, Me.button9, Me.button10, Me.button44, Me.label10, Me.label9, Me.label8, Me.label7, Me.label6, Me.pictureBox3)
        Me.tabPage5 = NewCharacterPage("Snow", Me.snowAtbCombo, Me.snowCrInput, Me.snowHpInput, Me.snowStrInput, Me.snowMagicInput, Me.button11, Me.button12, Me.button13, Me.button14, Me.button43, Me.label15, Me.label14, Me.label13, Me.label12, Me.label11, Me.pictureBox4)
        Me.tabPage6 = NewCharacterPage("Sasz", Me.saszAtbCombo, Me.saszCrInput, Me.saszHpInput, Me.saszStrInput, Me.saszMagicInput, Me.button15, Me.button16, Me.button17, Me.button18, Me.button42, Me.label20, Me.label19, Me.label18, Me.label17, Me.label16, Me.pictureBox5)
        Me.tabPage7 = NewCharacterPage("Vanille", Me.vanilleAtbCombo, Me.vanilleCrInput, Me.vanilleHpInput, Me.vanilleStrInput, Me.vanilleMagicInput, Me.button19, Me.button20, Me.button21, Me.button22, Me.button41, Me.label25, Me.label24, Me.label23, Me.label22, Me.label21, Me.pictureBox6)
        Me.tabPage8 = NewCharacterPage("Fang", Me.fangAtbCombo, Me.fangCrInput, Me.fangHpInput, Me.fangStrInput, Me.fangMagicInput, Me.button23, Me.button24, Me.button25, Me.button26, Me.button40, Me.label30, Me.label29, Me.label28, Me.label27, Me.label26, Me.pictureBox7)
        Me.tabPage9 = NewCharacterPage("Lebreau", Me.lebreauAtbCombo, Me.lebreauCrInput, Me.lebreauHpInput, Me.lebreauStrInput, Me.lebreauMagicInput, Me.button27, Me.button28, Me.button29, Me.button30, Me.button36, Me.label35, Me.label34, Me.label33, Me.label32, Me.label31, Me.pictureBox8)
        Me.tabPage10 = NewCharacterPage("Gadot", Me.gadotAtbCombo, Me.gadotCrInput, Me.gadotHpInput, Me.gadotStrInput, Me.gadotMagicInput, Me.button31, Me.button32, Me.button33, Me.button34, Me.button35, Me.label40, Me.label39, Me.label38, Me.label37, Me.label36, Me.pictureBox9)
        Me.tabControl2.TabPages.AddRange(New TabPage() {Me.tabPage3, Me.tabPage4, Me.tabPage5, Me.tabPage6, Me.tabPage7, Me.tabPage8, Me.tabPage9, Me.tabPage10})

        'Weapons and accessories page
        Me.tabPage12 = New TabPage("Equipment")
        Me.SecondTabPage = Me.tabPage12
        Me.groupBox7 = New GroupBox() With {.Text = "Weapons", .Location = New Point(8, 8), .Size = New Size(280, 86)}
        Me.FirstGroupBox = Me.groupBox7
        Me.weaponCombo = New ComboBox() With {.Location = New Point(10, 22), .Width = 260}
        Me.button55 = NewButton("Add", 10, 52) : Me.PrimaryButton = Me.button55
        Me.button49 = NewButton("Replace", 95, 52) : Me.SecondaryButton = Me.button49
        Me.button52 = NewButton("Clear", 180, 52) : Me.FourthButton = Me.button52
        Me.groupBox7.Controls.AddRange(New Control() {Me.weaponCombo, Me.button55, Me.button49, Me.button52})
        Me.groupBox6 = New GroupBox() With {.Text = "Accessories", .Location = New Point(296, 8), .Size = New Size(280, 86)}
        Me.SecondGroupBox = Me.groupBox6
        Me.accessoryCombo = New ComboBox() With {.Location = New Point(10, 22), .Width = 260}
        Me.button56 = NewButton("Add", 10, 52) : Me.TertiaryButton = Me.button56
        Me.groupBox6.Controls.AddRange(New Control() {Me.accessoryCombo, Me.button56})
        Me.groupBox8 = New GroupBox() With {.Text = "Count", .Location = New Point(8, 100), .Size = New Size(568, 44)}
        Me.ThirdGroupBox = Me.groupBox8
        Me.label45 = NewCaption("Weapons", 10, 18) : Me.EleventhLabel = Me.label45
        Me.label48 = NewCaption("0", 90, 18) : Me.ThirteenthLabel = Me.label48
        Me.label47 = NewCaption("", 130, 18) : Me.TwelfthLabel = Me.label47
        Me.label42 = NewCaption("Accessories", 296, 18) : Me.FirstLabel = Me.label42
        Me.label49 = NewCaption("0", 386, 18) : Me.ThirdLabel = Me.label49
        Me.label43 = NewCaption("", 426, 18) : Me.SecondLabel = Me.label43
        Me.groupBox8.Controls.AddRange(New Control() {Me.label45, Me.label48, Me.label47, Me.label42, Me.label49, Me.label43})
        Me.label50 = NewCaption("Equipment in the save", 8, 150) : Me.FourthLabel = Me.label50
        Me.listView2 = New ListView() With {.View = View.Details, .FullRowSelect = True, .Location = New Point(8, 168), .Size = New Size(568, 228)}
        Me.columnHeader3 = Me.listView2.Columns.Add("Name", 250)
        Me.columnHeader4 = Me.listView2.Columns.Add("Type", 150)
        Me.columnHeader5 = Me.listView2.Columns.Add("Kind", 150)
        Me.ItemListView = Me.listView2
        Me.FirstColumnHeader = Me.columnHeader3 : Me.SecondColumnHeader = Me.columnHeader4 : Me.ThirdColumnHeader = Me.columnHeader5
        Me.tabPage12.Controls.AddRange(New Control() {Me.groupBox7, Me.groupBox6, Me.groupBox8, Me.label50, Me.listView2})
        Me.button50 = New Button() : Me.EleventhButton = Me.button50
        Me.button51 = New Button() : Me.TwelfthButton = Me.button51
        Me.button53 = New Button() : Me.FifthButton = Me.button53

        'Context menus
        Me.contextMenuStrip1 = New ContextMenuStrip(Me._components)
        Me.removeItemToolStripMenuItem = New ToolStripMenuItem("Remove Item")
        Me.removeAllToolStripMenuItem = New ToolStripMenuItem("Remove All")
        Me.toolStripSeparator2 = New ToolStripSeparator()
        Me.unRemoveToolStripMenuItem = New ToolStripMenuItem("Undo Remove")
        Me.dontRemoveThemAllToolStripMenuItem = New ToolStripMenuItem("Undo Remove All")
        Me.toolStripSeparator3 = New ToolStripSeparator()
        Me.clearToolStripMenuItem = New ToolStripMenuItem("Clear")
        Me.contextMenuStrip1.Items.AddRange(New ToolStripItem() {Me.removeItemToolStripMenuItem, Me.removeAllToolStripMenuItem, Me.toolStripSeparator2, Me.unRemoveToolStripMenuItem, Me.dontRemoveThemAllToolStripMenuItem, Me.toolStripSeparator3, Me.clearToolStripMenuItem})
        Me.MainContextMenu = Me.contextMenuStrip1
        Me.FirstMenuItem = Me.removeItemToolStripMenuItem : Me.SecondMenuItem = Me.removeAllToolStripMenuItem : Me.FirstSeparator = Me.toolStripSeparator2
        Me.ThirdMenuItem = Me.unRemoveToolStripMenuItem : Me.FourthMenuItem = Me.dontRemoveThemAllToolStripMenuItem : Me.SecondSeparator = Me.toolStripSeparator3 : Me.FifthMenuItem = Me.clearToolStripMenuItem
        Me.contextMenuStrip2 = New ContextMenuStrip(Me._components)
        Me.toolStripMenuItem1 = New ToolStripMenuItem("Remove Item")
        Me.toolStripMenuItem2 = New ToolStripMenuItem("Remove All")
        Me.toolStripSeparator4 = New ToolStripSeparator()
        Me.toolStripMenuItem3 = New ToolStripMenuItem("Undo Remove")
        Me.toolStripMenuItem4 = New ToolStripMenuItem("Undo Remove All")
        Me.toolStripSeparator5 = New ToolStripSeparator()
        Me.toolStripMenuItem5 = New ToolStripMenuItem("Clear")
        Me.contextMenuStrip2.Items.AddRange(New ToolStripItem() {Me.toolStripMenuItem1, Me.toolStripMenuItem2, Me.toolStripSeparator4, Me.toolStripMenuItem3, Me.toolStripMenuItem4, Me.toolStripSeparator5, Me.toolStripMenuItem5})
        Me.SecondaryContextMenu = Me.contextMenuStrip2
        Me.SixthMenuItem = Me.toolStripMenuItem1 : Me.SeventhMenuItem = Me.toolStripMenuItem2 : Me.ThirdSeparator = Me.toolStripSeparator4
        Me.EighthMenuItem = Me.toolStripMenuItem3 : Me.NinthMenuItem = Me.toolStripMenuItem4 : Me.FourthSeparator = Me.toolStripSeparator5 : Me.TenthMenuItem = Me.toolStripMenuItem5

        Me.tabControl1.TabPages.AddRange(New TabPage() {Me.tabPage11, Me.tabPage2, Me.tabPage1, Me.tabPage12})

        'ItemCountForm
        Me.ClientSize = New Size(600, 470)
        Me.Controls.Add(Me.tabControl1)
        Me.Controls.Add(Me.statusStrip1)
        Me.Controls.Add(Me.menuStrip)
        Me.MainMenuStrip = Me.menuStrip
        Me.Name = "ItemCountForm"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Save Editor - FFX2"

        'Handlers
        AddHandler Me.Load, AddressOf HandleLoad
        AddHandler Me.FormClosing, AddressOf HandleFormClosing
        AddHandler Me.saveToolStripMenuItem.Click, AddressOf HandleSaveRequest
        AddHandler Me.exitToolStripMenuItem.Click, AddressOf HandleExitClick
        AddHandler Me.exitToolStripMenuItem.Click, AddressOf CloseEditor
        AddHandler Me.aboutToolStripMenuItem.Click, AddressOf HandleAboutClick
        AddHandler Me.button1.Click, AddressOf MaxGil
        AddHandler Me.button47.Click, AddressOf HandleRefresh
        AddHandler Me.party1Combo.SelectedIndexChanged, AddressOf LoadPictureOne
        AddHandler Me.party2Combo.SelectedIndexChanged, AddressOf LoadPictureTwo
        AddHandler Me.party3Combo.SelectedIndexChanged, AddressOf LoadPictureThree
        AddHandler Me.party4Combo.SelectedIndexChanged, AddressOf LoadPictureFour
        AddHandler Me.party5Combo.SelectedIndexChanged, AddressOf LoadPictureFive
        AddHandler Me.party6Combo.SelectedIndexChanged, AddressOf LoadPictureSix
        AddHandler Me.slotCountCombo.SelectedIndexChanged, AddressOf UpdateControlStates
        AddHandler Me.textFilesCombo.SelectedIndexChanged, AddressOf HandleTableChanged
        AddHandler Me.listView1.SelectedIndexChanged, AddressOf HandleItemSelected
        AddHandler Me.listView1.ColumnClick, AddressOf SortByColumnCycle
        AddHandler Me.button37.Click, AddressOf AddFileEntry
        AddHandler Me.button38.Click, AddressOf UpdateSelectedEntry
        AddHandler Me.button39.Click, AddressOf PopulateEntries
        AddHandler Me.button46.Click, AddressOf RefreshEntryStatus
        AddHandler Me.button2.Click, AddressOf WriteItemTable
        AddHandler Me.button3.Click, AddressOf MaxHopeCr
        AddHandler Me.button4.Click, AddressOf MaxHopeHp
        AddHandler Me.button5.Click, AddressOf MaxHopeStr
        AddHandler Me.button6.Click, AddressOf MaxHopeMagic
        AddHandler Me.button45.Click, AddressOf MaxAllHope
        AddHandler Me.button7.Click, AddressOf MaxLightCr
        AddHandler Me.button8.Click, AddressOf MaxLightHp
        AddHandler Me.button9.Click, AddressOf MaxLightStr
        AddHandler Me.button10.Click, AddressOf MaxLightMagic
        AddHandler Me.button44.Click, AddressOf MaxAllLight
        AddHandler Me.button11.Click, AddressOf MaxSnowCr
        AddHandler Me.button12.Click, AddressOf MaxSnowHp
        AddHandler Me.button13.Click, AddressOf MaxSnowStr
        AddHandler Me.button14.Click, AddressOf MaxSnowMagic
        AddHandler Me.button43.Click, AddressOf MaxAllSnow
        AddHandler Me.button15.Click, AddressOf MaxSaszCr
        AddHandler Me.button16.Click, AddressOf MaxSaszHp
        AddHandler Me.button17.Click, AddressOf MaxSaszStr
        AddHandler Me.button18.Click, AddressOf MaxSaszMagic
        AddHandler Me.button42.Click, AddressOf MaxAllSasz
        AddHandler Me.button19.Click, AddressOf MaxVanilleCr
        AddHandler Me.button20.Click, AddressOf MaxVanilleHp
        AddHandler Me.button21.Click, AddressOf MaxVanilleStr
        AddHandler Me.button22.Click, AddressOf MaxVanilleMagic
        AddHandler Me.button41.Click, AddressOf MaxAllVanille
        AddHandler Me.button23.Click, AddressOf MaxFangCr
        AddHandler Me.button24.Click, AddressOf MaxFangHp
        AddHandler Me.button25.Click, AddressOf MaxFangStr
        AddHandler Me.button26.Click, AddressOf MaxFangMagic
        AddHandler Me.button40.Click, AddressOf MaxAllFang
        AddHandler Me.button27.Click, AddressOf MaxLebreauCr
        AddHandler Me.button28.Click, AddressOf MaxLebreauHp
        AddHandler Me.button29.Click, AddressOf MaxLebreauStr
        AddHandler Me.button30.Click, AddressOf MaxLebreauMagic
        AddHandler Me.button36.Click, AddressOf MaxAllLebreau
        AddHandler Me.button31.Click, AddressOf MaxGadotCr
        AddHandler Me.button32.Click, AddressOf MaxGadotHp
        AddHandler Me.button33.Click, AddressOf MaxGadotStr
        AddHandler Me.button34.Click, AddressOf MaxGadotMagic
        AddHandler Me.button35.Click, AddressOf MaxAllGadot
        AddHandler Me.button56.Click, AddressOf InsertEntry
        AddHandler Me.button55.Click, AddressOf AddSelectedItem
        AddHandler Me.button49.Click, AddressOf ApplyEditedValue
        AddHandler Me.button52.Click, AddressOf ClearEditedValue
        AddHandler Me.listView2.ColumnClick, AddressOf SortByColumn
        AddHandler Me.listView2.SelectedIndexChanged, AddressOf ShowSelectedEquipment
    End Sub

    Private Shared Function NewInput(ByVal maximum As Decimal, ByVal x As Integer, ByVal y As Integer) As NumericUpDown
        Return New NumericUpDown() With {.Maximum = maximum, .Location = New Point(x, y), .Width = 140}
    End Function

    Private Shared Function NewButton(ByVal text As String, ByVal x As Integer, ByVal y As Integer) As Button
        Return New Button() With {.Text = text, .Location = New Point(x, y), .Width = 80}
    End Function

    Private Shared Function NewCaption(ByVal text As String, ByVal x As Integer, ByVal y As Integer) As Label
        Return New Label() With {.Text = text, .Location = New Point(x, y), .AutoSize = True}
    End Function

    'The party lists hold the captions GetImageByName knows.
    Private Shared Function NewPartyCombo() As ComboBox
        Dim combo As New ComboBox()
        For Each id As Integer In New Integer() {2226, 2235, 2252, 2261, 2270, 2285, 2294, 2309, 2320}
            combo.Items.Add(StringTable.GetString(id))
        Next
        Return combo
    End Function

    'One character page: rows Cr, Hp, Str, Magic (each with its max button), then Atb and the max-all button.
    'Fields passed ByRef receive the controls made here.
    Private Shared Function NewCharacterPage(ByVal text As String, ByRef atb As ComboBox, ByRef cr As NumericUpDown, ByRef hp As NumericUpDown, ByRef str As NumericUpDown, ByRef magic As NumericUpDown, ByRef crMax As Button, ByRef hpMax As Button, ByRef strMax As Button, ByRef magicMax As Button, ByRef allMax As Button, ByRef crCaption As Label, ByRef hpCaption As Label, ByRef strCaption As Label, ByRef magicCaption As Label, ByRef atbCaption As Label, ByRef picture As PictureBox) As TabPage
        Dim page As New TabPage(text)
        cr = NewInput(999999999D, 70, 16)
        hp = NewInput(999999D, 70, 50)
        str = NewInput(9999D, 70, 84)
        magic = NewInput(9999D, 70, 118)
        atb = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(70, 152), .Width = 140}
        atb.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7"})
        crMax = NewButton("Max", 220, 15)
        hpMax = NewButton("Max", 220, 49)
        strMax = NewButton("Max", 220, 83)
        magicMax = NewButton("Max", 220, 117)
        allMax = NewButton("Max All", 220, 151)
        crCaption = NewCaption("Cr", 12, 19)
        hpCaption = NewCaption("Hp", 12, 53)
        strCaption = NewCaption("Str", 12, 87)
        magicCaption = NewCaption("Magic", 12, 121)
        atbCaption = NewCaption("Atb", 12, 155)
        picture = New PictureBox() With {.Location = New Point(330, 16), .Size = New Size(120, 120), .SizeMode = PictureBoxSizeMode.Zoom}
        page.Controls.AddRange(New Control() {crCaption, cr, crMax, hpCaption, hp, hpMax, strCaption, str, strMax, magicCaption, magic, magicMax, atbCaption, atb, allMax, picture})
        Return page
    End Function
End Class
