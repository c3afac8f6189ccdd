Partial NotInheritable Class Main
    Inherits System.Windows.Forms.Form

    Private _components As System.ComponentModel.IContainer
    Public save As String = Nothing
    Public Temp As String = My.Application.Info.DirectoryPath()
    Public driveon As Boolean = False
    Public FTPLoaded As Boolean = False
    Public TitleId As String = "1370"
    Public Sub New()
        InitializeComponent()
        CleanTMP()
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
  
    Friend WithEvents Button57 As System.Windows.Forms.Button
    Friend WithEvents Drives As System.Windows.Forms.ToolStripMenuItem

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LocalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LocalPs3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.UsbToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FTPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EncryptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EncryptAPPDATToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DecryptAPPDATToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeSaveIDsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.HP = New System.Windows.Forms.NumericUpDown()
        Me.HP2 = New System.Windows.Forms.NumericUpDown()
        Me.CP = New System.Windows.Forms.NumericUpDown()
        Me.CP2 = New System.Windows.Forms.NumericUpDown()
        Me.Strengt = New System.Windows.Forms.NumericUpDown()
        Me.Strengt2 = New System.Windows.Forms.NumericUpDown()
        Me.Magic = New System.Windows.Forms.NumericUpDown()
        Me.Magic2 = New System.Windows.Forms.NumericUpDown()
        Me.cap = New System.Windows.Forms.NumericUpDown()
        Me.cap2 = New System.Windows.Forms.NumericUpDown()
        Me.ATB = New System.Windows.Forms.ComboBox()
        Me.ATB2 = New System.Windows.Forms.ComboBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button57 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Mxx_all = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Gil = New System.Windows.Forms.NumericUpDown()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Scene = New System.Windows.Forms.Label()
        Me.Timeplayed = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.textfiles = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.com_item = New System.Windows.Forms.ComboBox()
        Me.itemvalue = New System.Windows.Forms.NumericUpDown()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.M_CurrentCount = New System.Windows.Forms.Label()
        Me.M_Totalcount = New System.Windows.Forms.Label()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.COM_WEAP = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.COM_ACC = New System.Windows.Forms.ComboBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.ListView3 = New System.Windows.Forms.ListView()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        '
        'Fields that name the same controls
        '
        Me.MenuStripMain = Me.MenuStrip1
        Me.MenuItemOne = Me.FileToolStripMenuItem
        Me.MenuItemTwo = Me.OpenToolStripMenuItem
        Me.MenuItemThree = Me.LocalToolStripMenuItem
        Me.MenuItemFour = Me.LocalPs3ToolStripMenuItem
        Me.SeparatorOne = Me.ToolStripSeparator2
        Me.MenuItemFive = Me.UsbToolStripMenuItem
        Me.Drives = Me.UsbToolStripMenuItem
        Me.MenuItemSix = Me.FTPToolStripMenuItem
        Me.MenuItemEight = Me.CloseToolStripMenuItem
        Me.SeparatorTwo = Me.ToolStripSeparator1
        Me.MenuItemNine = Me.ExitToolStripMenuItem
        Me.MenuItemTen = Me.ToolsToolStripMenuItem
        Me.MenuItemEleven = Me.EncryptionToolStripMenuItem
        Me.MenuItemTwelve = Me.EncryptAPPDATToolStripMenuItem
        Me.MenuItemThirteen = Me.DecryptAPPDATToolStripMenuItem
        Me.MenuItemFourteen = Me.ChangeSaveIDsToolStripMenuItem
        Me.MenuItemFifteen = Me.HelpToolStripMenuItem
        Me.MenuItemSixteen = Me.AboutToolStripMenuItem
        Me.StatusStripMain = Me.StatusStrip1
        Me.StatusLabel = Me.status
        Me.MainTabControl = Me.TabControl1
        Me.PrimaryTab = Me.TabPage1
        Me.SecondaryTab = Me.TabPage2
        Me.TabPage01 = Me.TabPage3
        Me.TabPageMain = Me.TabPage4
        Me.ValueLabel = Me.Label2
        Me.PathLabel = Me.Label3
        Me.DetailLabel = Me.Label4
        Me.SizeLabel = Me.Label5
        Me.HintLabel = Me.Label6
        Me.BuildLabel = Me.Label7
        Me.VersionLabel = Me.Label8
        Me.OpenButton = Me.Button4
        Me.ExportButton = Me.Button5
        Me.BrowseButton = Me.Button6
        Me.ImportButton = Me.Button3
        Me.DeleteButton = Me.Button7
        Me.LoadButton = Me.Button8
        Me.SaveButton = Me.Button9
        Me.CancelButton = Me.Button11
        Me.GroupBoxOne = Me.GroupBox4
        Me.ButtonOne = Me.Button1
        Me.GroupBox01 = Me.GroupBox5
        Me.Label01 = Me.Label18
        Me.Label02 = Me.Label17
        Me.Label03 = Me.Label16
        Me.Label04 = Me.Label14
        Me.ComboBox02 = Me.com_item
        Me.NumericUpDown01 = Me.itemvalue
        Me.Button05 = Me.Button12
        Me.Button04 = Me.Button13
        Me.Button02 = Me.Button14
        Me.ListView01 = Me.ListView1
        Me.ColumnHeader01 = Me.ColumnHeader1
        Me.ColumnHeader02 = Me.ColumnHeader2
        Me.Label13 = Me.Label23
        Me.ComboBox04 = Me.ComboBox2
        Me.Label09 = Me.Label25
        Me.Label08 = Me.Label26
        Me.Label07 = Me.Label27
        Me.Label06 = Me.Label28
        Me.NumericUpDown04 = Me.NumericUpDown1
        Me.NumericUpDown03 = Me.NumericUpDown2
        Me.NumericUpDown02 = Me.NumericUpDown3
        Me.ComboBox03 = Me.ComboBox1
        Me.Button06 = Me.Button17
        Me.Button07 = Me.Button18
        Me.Button08 = Me.Button19
        Me.Label10 = Me.Label20
        Me.ListView02 = Me.ListView2
        Me.ColumnHeader03 = Me.ColumnHeader3
        Me.ColumnHeaderOne = Me.ColumnHeader4
        Me.ColumnHeaderTwo = Me.ColumnHeader5
        Me.ColumnHeaderThree = Me.ColumnHeader6
        Me.ColumnHeaderFour = Me.ColumnHeader7
        Me.GroupBoxTwo = Me.GroupBox7
        Me.OptionsGroupBox = Me.GroupBox6
        Me.NameColumnHeader = Me.ColumnHeader8
        Me.ValueColumnHeader = Me.ColumnHeader9
        Me.DescriptionColumnHeader = Me.ColumnHeader10
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.FileToolStripMenuItem.Text = "File"
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.CloseToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.OpenToolStripMenuItem.Text = "Open"
        Me.OpenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LocalToolStripMenuItem, Me.LocalPs3ToolStripMenuItem, Me.ToolStripSeparator2, Me.UsbToolStripMenuItem, Me.FTPToolStripMenuItem})
        Me.LocalToolStripMenuItem.Text = "Local"
        Me.LocalPs3ToolStripMenuItem.Text = "Local PS3"
        Me.UsbToolStripMenuItem.Text = "USB"
        Me.FTPToolStripMenuItem.Text = "FTP"
        Me.SaveToolStripMenuItem.Text = "Save"
        Me.SaveToolStripMenuItem.Enabled = False
        Me.CloseToolStripMenuItem.Text = "Close"
        Me.ExitToolStripMenuItem.Text = "Exit"
        Me.ToolsToolStripMenuItem.Text = "Tools"
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EncryptionToolStripMenuItem, Me.ChangeSaveIDsToolStripMenuItem})
        Me.EncryptionToolStripMenuItem.Text = "Encryption"
        Me.EncryptionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EncryptAPPDATToolStripMenuItem, Me.DecryptAPPDATToolStripMenuItem})
        Me.EncryptAPPDATToolStripMenuItem.Text = "Encrypt APP.DAT"
        Me.DecryptAPPDATToolStripMenuItem.Text = "Decrypt APP.DAT"
        Me.ChangeSaveIDsToolStripMenuItem.Text = "Change Save IDs"
        Me.HelpToolStripMenuItem.Text = "Help"
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status})
        '
        'TabControl1
        '
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage2, Me.TabPage3, Me.TabPage4})
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPage1.Text = "Characters"
        Me.TabPage2.Text = "Items"
        Me.TabPage3.Text = "Monsters"
        Me.TabPage4.Text = "Weapons"
        '
        'TabPage1: one row per stat, the first character's box and max button, then the second's
        '
        Me.Label7.Text = "1"
        Me.Label7.SetBounds(100, 10, 120, 20)
        Me.Label8.Text = "2"
        Me.Label8.SetBounds(300, 10, 120, 20)
        Dim rowLabels As System.Windows.Forms.Label() = {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6}
        Dim rowTexts As String() = {"HP", "CP", "Strength", "Magic", "Cap", "ATB"}
        Dim firstBoxes As System.Windows.Forms.Control() = {Me.HP, Me.CP, Me.Strengt, Me.Magic, Me.cap, Me.ATB}
        Dim secondBoxes As System.Windows.Forms.Control() = {Me.HP2, Me.CP2, Me.Strengt2, Me.Magic2, Me.cap2, Me.ATB2}
        Dim firstButtons As System.Windows.Forms.Button() = {Me.Button4, Me.Button6, Me.Button2, Me.Button57, Me.Button9}
        Dim secondButtons As System.Windows.Forms.Button() = {Me.Button5, Me.Button3, Me.Button7, Me.Button8, Me.Button11}
        For row As Integer = 0 To 5
            rowLabels(row).Text = rowTexts(row)
            rowLabels(row).SetBounds(10, 40 + row * 30, 80, 20)
            firstBoxes(row).SetBounds(100, 38 + row * 30, 120, 20)
            secondBoxes(row).SetBounds(300, 38 + row * 30, 120, 20)
            Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {rowLabels(row), firstBoxes(row), secondBoxes(row)})
            If row < 5 Then
                firstButtons(row).Text = "Max"
                firstButtons(row).SetBounds(225, 37 + row * 30, 50, 23)
                secondButtons(row).Text = "Max"
                secondButtons(row).SetBounds(425, 37 + row * 30, 50, 23)
                Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {firstButtons(row), secondButtons(row)})
            End If
        Next
        Me.HP.Maximum = New Decimal(999999)
        Me.HP2.Maximum = New Decimal(999999)
        Me.CP.Maximum = New Decimal(999999999)
        Me.CP2.Maximum = New Decimal(999999999)
        Me.Strengt.Maximum = New Decimal(9999)
        Me.Strengt2.Maximum = New Decimal(9999)
        Me.Magic.Maximum = New Decimal(9999)
        Me.Magic2.Maximum = New Decimal(9999)
        Me.cap.Maximum = New Decimal(255)
        Me.cap2.Maximum = New Decimal(255)
        Me.ATB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ATB.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.ATB2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ATB2.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6"})
        Me.Mxx_all.Text = "Max all"
        Me.Mxx_all.SetBounds(10, 225, 100, 23)
        Me.GroupBox4.Text = "Gil"
        Me.GroupBox4.SetBounds(500, 30, 200, 80)
        Me.Gil.Maximum = New Decimal(999999999)
        Me.Gil.SetBounds(10, 25, 120, 20)
        Me.Button1.Text = "Max"
        Me.Button1.SetBounds(135, 24, 50, 23)
        Me.GroupBox4.Controls.AddRange(New System.Windows.Forms.Control() {Me.Gil, Me.Button1})
        Me.Scene.SetBounds(500, 130, 200, 20)
        Me.Timeplayed.SetBounds(500, 155, 200, 20)
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label7, Me.Label8, Me.Mxx_all, Me.GroupBox4, Me.Scene, Me.Timeplayed})
        '
        'TabPage2: item tables
        '
        Me.GroupBox5.Text = "Table"
        Me.GroupBox5.SetBounds(10, 5, 690, 55)
        Me.Label18.Text = "File"
        Me.Label18.SetBounds(10, 23, 40, 20)
        Me.textfiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.textfiles.Items.AddRange(New Object() {"SM36", "SM37", "SM71", "SM72"})
        Me.textfiles.SetBounds(55, 20, 120, 21)
        Me.Label17.SetBounds(200, 23, 150, 20)
        Me.Label16.SetBounds(360, 23, 100, 20)
        Me.GroupBox5.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label18, Me.textfiles, Me.Label17, Me.Label16})
        Me.Label14.Text = "Item"
        Me.Label14.SetBounds(10, 73, 40, 20)
        Me.com_item.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.com_item.SetBounds(55, 70, 180, 21)
        Me.itemvalue.Maximum = New Decimal(32767)
        Me.itemvalue.SetBounds(245, 70, 80, 20)
        Me.Button12.Text = "Add"
        Me.Button12.SetBounds(335, 69, 70, 23)
        Me.Button13.Text = "Edit"
        Me.Button13.SetBounds(410, 69, 70, 23)
        Me.Button14.Text = "Reset"
        Me.Button14.SetBounds(485, 69, 70, 23)
        Me.Button16.Text = "Write"
        Me.Button16.SetBounds(560, 69, 70, 23)
        Me.ColumnHeader1.Text = "Item"
        Me.ColumnHeader1.Width = 300
        Me.ColumnHeader2.Text = "Count"
        Me.ColumnHeader2.Width = 100
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.FullRowSelect = True
        Me.ListView1.MultiSelect = False
        Me.ListView1.HideSelection = False
        Me.ListView1.SetBounds(10, 100, 690, 270)
        Me.TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox5, Me.Label14, Me.com_item, Me.itemvalue, Me.Button12, Me.Button13, Me.Button14, Me.Button16, Me.ListView1})
        '
        'TabPage3: monsters
        '
        Me.Label23.Text = "Monster"
        Me.Label23.SetBounds(10, 10, 100, 20)
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.SetBounds(10, 30, 160, 21)
        Me.Label25.Text = "HP"
        Me.Label25.SetBounds(180, 10, 100, 20)
        Me.NumericUpDown1.Maximum = New Decimal(Integer.MaxValue)
        Me.NumericUpDown1.SetBounds(180, 30, 100, 20)
        Me.Label26.Text = "STR"
        Me.Label26.SetBounds(290, 10, 100, 20)
        Me.NumericUpDown2.Maximum = New Decimal(Integer.MaxValue)
        Me.NumericUpDown2.SetBounds(290, 30, 100, 20)
        Me.Label27.Text = "MAG"
        Me.Label27.SetBounds(400, 10, 100, 20)
        Me.NumericUpDown3.Maximum = New Decimal(Integer.MaxValue)
        Me.NumericUpDown3.SetBounds(400, 30, 100, 20)
        Me.Label28.Text = "ATB"
        Me.Label28.SetBounds(510, 10, 60, 20)
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Items.AddRange(New Object() {"1", "1.5", "2", "2.5", "3", "3.5", "4", "4.5", "5", "5.5", "6"})
        Me.ComboBox1.SelectedIndex = 0
        Me.ComboBox1.SetBounds(510, 30, 60, 21)
        Me.Button17.Text = "Add"
        Me.Button17.SetBounds(10, 60, 70, 23)
        Me.Button18.Text = "Edit"
        Me.Button18.SetBounds(85, 60, 70, 23)
        Me.Button19.Text = "Rebuild"
        Me.Button19.SetBounds(160, 60, 70, 23)
        Me.Label20.Text = "Count"
        Me.Label20.SetBounds(300, 64, 50, 20)
        Me.M_CurrentCount.SetBounds(355, 64, 50, 20)
        Me.M_Totalcount.SetBounds(410, 64, 150, 20)
        Me.ColumnHeader3.Text = "Name"
        Me.ColumnHeader3.Width = 200
        Me.ColumnHeader4.Text = "HP"
        Me.ColumnHeader4.Width = 100
        Me.ColumnHeader5.Text = "STR"
        Me.ColumnHeader5.Width = 100
        Me.ColumnHeader6.Text = "MAG"
        Me.ColumnHeader6.Width = 100
        Me.ColumnHeader7.Text = "ATB"
        Me.ColumnHeader7.Width = 80
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.ListView2.View = System.Windows.Forms.View.Details
        Me.ListView2.FullRowSelect = True
        Me.ListView2.MultiSelect = False
        Me.ListView2.HideSelection = False
        Me.ListView2.SetBounds(10, 90, 690, 280)
        Me.TabPage3.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label23, Me.ComboBox2, Me.Label25, Me.NumericUpDown1, Me.Label26, Me.NumericUpDown2, Me.Label27, Me.NumericUpDown3, Me.Label28, Me.ComboBox1, Me.Button17, Me.Button18, Me.Button19, Me.Label20, Me.M_CurrentCount, Me.M_Totalcount, Me.ListView2})
        '
        'TabPage4: weapons and accessories
        '
        Me.GroupBox7.Text = "Weapons"
        Me.GroupBox7.SetBounds(10, 5, 340, 75)
        Me.COM_WEAP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COM_WEAP.SetBounds(10, 20, 200, 21)
        Me.Label43.SetBounds(10, 48, 150, 20)
        Me.Label49.SetBounds(170, 48, 100, 20)
        Me.GroupBox7.Controls.AddRange(New System.Windows.Forms.Control() {Me.COM_WEAP, Me.Label43, Me.Label49})
        Me.GroupBox6.Text = "Accessories"
        Me.GroupBox6.SetBounds(360, 5, 340, 75)
        Me.COM_ACC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.COM_ACC.SetBounds(10, 20, 200, 21)
        Me.Label47.SetBounds(10, 48, 150, 20)
        Me.Label48.SetBounds(170, 48, 100, 20)
        Me.GroupBox6.Controls.AddRange(New System.Windows.Forms.Control() {Me.COM_ACC, Me.Label47, Me.Label48})
        Me.ColumnHeader8.Text = "Name"
        Me.ColumnHeader8.Width = 300
        Me.ColumnHeader9.Text = "Kind"
        Me.ColumnHeader9.Width = 150
        Me.ColumnHeader10.Text = "Type"
        Me.ColumnHeader10.Width = 150
        Me.ListView3.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.ListView3.View = System.Windows.Forms.View.Details
        Me.ListView3.FullRowSelect = True
        Me.ListView3.SetBounds(10, 90, 690, 280)
        Me.TabPage4.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox7, Me.GroupBox6, Me.ListView3})
        '
        'Main
        '
        Me.ClientSize = New System.Drawing.Size(720, 460)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Text = "Save Editor"
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
        '
        'Handlers
        '
        AddHandler Me.FormClosed, AddressOf OnFormClosedCleanup
        AddHandler Me.LocalToolStripMenuItem.Click, AddressOf OnOpenSaveClick
        AddHandler Me.LocalPs3ToolStripMenuItem.Click, AddressOf OnOpenPs3Click
        AddHandler Me.UsbToolStripMenuItem.Click, AddressOf OnOpenUsbClick
        AddHandler Me.FTPToolStripMenuItem.Click, AddressOf OnOpenFtpClick
        AddHandler Me.SaveToolStripMenuItem.Click, AddressOf OnSaveClick
        AddHandler Me.CloseToolStripMenuItem.Click, AddressOf OnCloseFileClick
        AddHandler Me.ExitToolStripMenuItem.Click, AddressOf OnExitClick
        AddHandler Me.EncryptAPPDATToolStripMenuItem.Click, AddressOf OnEncryptFileClick
        AddHandler Me.DecryptAPPDATToolStripMenuItem.Click, AddressOf OnDecryptFileClick
        AddHandler Me.ChangeSaveIDsToolStripMenuItem.Click, AddressOf OnChangeSaveIdsClick
        AddHandler Me.AboutToolStripMenuItem.Click, AddressOf ShowAboutMessage
        AddHandler Me.Mxx_all.Click, AddressOf ApplyAllMaxValues
        AddHandler Me.Button1.Click, AddressOf ApplyMaxCurrency
        AddHandler Me.Button4.Click, AddressOf ApplyMaxHP
        AddHandler Me.Button5.Click, AddressOf ApplyMaxHP2
        AddHandler Me.Button6.Click, AddressOf ApplyMaxCP
        AddHandler Me.Button3.Click, AddressOf ApplyMaxCP2
        AddHandler Me.Button2.Click, AddressOf ApplyMaxStrength
        AddHandler Me.Button7.Click, AddressOf ApplyMaxStrength2
        AddHandler Me.Button57.Click, AddressOf ApplyMaxMagic
        AddHandler Me.Button8.Click, AddressOf ApplyMaxMagic2
        AddHandler Me.Button9.Click, AddressOf ApplyMaxCap
        AddHandler Me.Button11.Click, AddressOf ApplyMaxCap2
        AddHandler Me.textfiles.SelectedIndexChanged, AddressOf LoadItemTable
        AddHandler Me.ListView1.SelectedIndexChanged, AddressOf LoadSelectedItemValue
        AddHandler Me.ListView1.ColumnClick, AddressOf OnColumnClickSort
        AddHandler Me.Button12.Click, AddressOf AddNewListItem
        AddHandler Me.Button13.Click, AddressOf EditSelectedItem
        AddHandler Me.Button14.Click, AddressOf ResetSelectedItemValues
        AddHandler Me.Button16.Click, AddressOf WriteItemTable
        AddHandler Me.ListView2.SelectedIndexChanged, AddressOf LoadSelectedMonster
        AddHandler Me.Button17.Click, AddressOf AddMonster
        AddHandler Me.Button18.Click, AddressOf EditSelectedMonster
        AddHandler Me.Button19.Click, AddressOf AddAllMonsters
    End Sub
End Class
