' Declares the main window as a sealed Windows Forms Form, holding control fields and a few plain
' fields for paths, connection details, a worker thread and a drive object. The controls include a
' tab control, four TabPage fields, a menu strip, three context menus, a status strip, and many
' NumericUpDown, ComboBox, ListView, Label and Button fields. Every control field is Friend
' WithEvents, so any method of this class that names one in a Handles clause is wired to that
' control's events. Other code in the same assembly can also read or set these controls directly.
' The DesignerGenerated attribute lets the Windows Forms Designer edit these declarations, so
' renaming a control field also means updating every Handles clause and reference that uses the
' old name.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class Main
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Assigning a new object to any WithEvents field detaches its Handles-bound methods from the
    ''' old control and attaches them to the new one; assigning Nothing leaves the handlers bound to
    ''' nothing.
    ''' </summary>
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Mxx_all As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, so code that stores it in an Integer or Byte field needs
    ''' an explicit conversion. Setting Value outside the Minimum..Maximum range throws
    ''' ArgumentOutOfRangeException, so values read from elsewhere must be clamped before
    ''' assignment.
    ''' </summary>
    Friend WithEvents cap2 As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' A ComboBox reports SelectedIndex -1 and SelectedItem Nothing while no entry is chosen, so
    ''' handlers must check for that before indexing any list with it.
    ''' </summary>
    Friend WithEvents ATB2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents cap As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Magic2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ATB As System.Windows.Forms.ComboBox
    Friend WithEvents Strengt2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' CP and CP2, HP and HP2, Magic and Magic2, Strengt and Strengt2, and cap and cap2 are
    ''' declared as same-typed pairs; each field of a pair is a separate control with its own Value
    ''' and events.
    ''' </summary>
    Friend WithEvents CP As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents HP2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CP2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents HP As System.Windows.Forms.NumericUpDown
    Friend WithEvents Magic As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Strengt As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' A PictureBox only displays whatever Image is assigned to it; replacing that Image does not
    ''' dispose the previous one.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents textfiles As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents com_item As System.Windows.Forms.ComboBox
    Friend WithEvents itemvalue As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' ListView columns appear only in Details view, and each ListViewItem's SubItems fill them in
    ''' column order: SubItems(0) is the item's own text, SubItems(1) goes in the second column, and
    ''' so on.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' NumericUpDown1 through NumericUpDown3 are separate controls; by default each allows 0 to 100
    ''' with no decimal places, unless Minimum, Maximum or DecimalPlaces are set elsewhere.
    ''' </summary>
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Label's Text is a String, so counts shown in M_Totalcount and M_CurrentCount must be
    ''' converted to text before assignment, and parsed back if read as numbers.
    ''' </summary>
    Friend WithEvents M_Totalcount As System.Windows.Forms.Label
    Friend WithEvents M_CurrentCount As System.Windows.Forms.Label
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Gil As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' ToolStripMenuItem Click events fire only for items that have no open submenu interaction
    ''' consuming the click; parent items such as FileToolStripMenuItem usually just open their
    ''' drop-down list.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LocalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LocalPs3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ToolStripSeparator fields raise no events that matter for the program's behavior and only
    ''' divide groups of menu items.
    ''' </summary>
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UsbToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FTPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EncryptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EncryptAPPDATToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DecryptAPPDATToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeSaveIDsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripStatusLabel is a ToolStripItem rather than a Control, so it is updated through
    ''' its Text property like other strip items.
    ''' </summary>
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Scene As System.Windows.Forms.Label
    Friend WithEvents Timeplayed As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents Button55 As System.Windows.Forms.Button
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents COM_WEAP As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Button53 As System.Windows.Forms.Button
    Friend WithEvents Button56 As System.Windows.Forms.Button
    Friend WithEvents COM_ACC As System.Windows.Forms.ComboBox
    Friend WithEvents Button51 As System.Windows.Forms.Button
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Button50 As System.Windows.Forms.Button
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' A ContextMenuStrip appears on right-click only for controls whose ContextMenuStrip property
    ''' is set to it. Its menu items' Click handlers can find the menu that opened through the
    ''' item's Owner, and the control that opened the menu through the strip's SourceControl.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemoveItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UnRemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DontRemoveThemAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemoveItemToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveAllToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReloadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReloadToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' ToolStripMenuItem1 through ToolStripMenuItem6 differ only by number, so each one's Click
    ''' handler, if present, is identified by its Handles clause rather than by its name.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Public String fields start as Nothing, not an empty string, until code assigns them, so
    ''' String.IsNullOrEmpty is the check that covers both states.
    ''' </summary>
    Public FilePath As String
    Public monsterlist As String
    ''' <summary>
    ''' A Thread object can be started only once; each background run needs a new Thread assigned
    ''' here. Code running on that thread must use Invoke or BeginInvoke to touch any control above,
    ''' because Windows Forms controls belong to the thread that created them.
    ''' </summary>
    Public SlaveThread As System.Threading.Thread
    Public kv As String
    ''' <summary>
    ''' FTPadress, Username and Password are plain public strings; any part of the assembly can read
    ''' or overwrite them between uses.
    ''' </summary>
    Public FTPadress As String
    Public Username As String
    Public Password As String
    ''' <summary>
    ''' Storage, Profile and SaveName are independent public strings, and no shown code keeps them
    ''' consistent with FilePath or with each other.
    ''' </summary>
    Public Storage As String
    Public Profile As String
    Public SaveName As String
    ''' <summary>
    ''' Starts at 0 as an Integer field, so code that treats it as a list position sees the first
    ''' entry until it is assigned another value.
    ''' </summary>
    Private _currentIndex As Integer
    ''' <summary>
    ''' Holds a CLKsFATXLib.Drive object and stays Nothing until assigned; being Private, it can be
    ''' reached only by code inside this class.
    ''' </summary>
    Private _drive As CLKsFATXLib.Drive
End Class
