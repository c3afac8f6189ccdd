' Declares the controls and state of a Windows Forms window that cannot be subclassed. The window
' holds a menu bar and a status strip, two tab controls whose pages carry buttons, labels, picture
' boxes, combo boxes and numeric inputs, two list views, two context menus and a notification-area
' icon. Every control field is WithEvents, so a Handles clause in this class binds to the
' control's events through the field. Besides the controls, the class keeps a public path string,
' a private path string, a remembered integer and six cached images, all starting at Nothing or 0.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ItemCountForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a WithEvents field detaches Handles-bound handlers from the old control and
    ''' attaches them to the new one, so replacing a control through its field carries its handlers
    ''' along. Friend access lets any code in the same assembly reach these controls directly.
    ''' </summary>
    Friend WithEvents menuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents fileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents saveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents exitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents infoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents aboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' NumericUpDown keeps a Decimal Value within Minimum and Maximum, which default to 0 and 100.
    ''' Setting Value to 150 under those defaults throws ArgumentOutOfRangeException, so Maximum
    ''' must be raised before a larger value is assigned.
    ''' </summary>
    Friend WithEvents gilInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents chapterLabel As System.Windows.Forms.Label
    Friend WithEvents timePlayedLabel As System.Windows.Forms.Label
    Friend WithEvents pictureBox2 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A NotifyIcon appears in the notification area only while Visible is true and an Icon is set.
    ''' Its entry stays until it is hidden or the component is disposed.
    ''' </summary>
    Friend WithEvents notifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents statusStrip1 As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' A ToolStripStatusLabel is an item, not a standalone control, so it only shows once it is
    ''' placed in a strip's Items collection.
    ''' </summary>
    Friend WithEvents statusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents button47 As System.Windows.Forms.Button
    Friend WithEvents groupBox4 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Six party combo boxes numbered 1 to 6 are declared here. Six slot picture boxes with the
    ''' same numbering follow, and slotCountCombo sits among them as a separate, unnumbered combo.
    ''' </summary>
    Friend WithEvents party6Combo As System.Windows.Forms.ComboBox
    Friend WithEvents party5Combo As System.Windows.Forms.ComboBox
    Friend WithEvents party4Combo As System.Windows.Forms.ComboBox
    Friend WithEvents party3Combo As System.Windows.Forms.ComboBox
    Friend WithEvents party2Combo As System.Windows.Forms.ComboBox
    Friend WithEvents party1Combo As System.Windows.Forms.ComboBox
    Friend WithEvents slot3Picture As System.Windows.Forms.PictureBox
    Friend WithEvents groupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents slotCountCombo As System.Windows.Forms.ComboBox
    Friend WithEvents slot6Picture As System.Windows.Forms.PictureBox
    Friend WithEvents slot1Picture As System.Windows.Forms.PictureBox
    Friend WithEvents slot5Picture As System.Windows.Forms.PictureBox
    Friend WithEvents slot4Picture As System.Windows.Forms.PictureBox
    Friend WithEvents slot2Picture As System.Windows.Forms.PictureBox
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents button2 As System.Windows.Forms.Button
    Friend WithEvents button37 As System.Windows.Forms.Button
    Friend WithEvents button38 As System.Windows.Forms.Button
    Friend WithEvents button39 As System.Windows.Forms.Button
    Friend WithEvents button46 As System.Windows.Forms.Button
    Friend WithEvents groupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents textFilesCombo As System.Windows.Forms.ComboBox
    Friend WithEvents label41 As System.Windows.Forms.Label
    Friend WithEvents maxItemsLabel As System.Windows.Forms.Label
    Friend WithEvents currentLabel As System.Windows.Forms.Label
    Friend WithEvents label44 As System.Windows.Forms.Label
    Friend WithEvents comNameCombo As System.Windows.Forms.ComboBox
    Friend WithEvents label46 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its Value is Decimal, so storing it in an Integer needs a conversion. CInt throws
    ''' OverflowException above Int32.MaxValue, and the Minimum and Maximum bounds apply just as for
    ''' gilInput.
    ''' </summary>
    Friend WithEvents itemValueInput As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' The two column headers appear only after they are added to listView1's Columns and while
    ''' View is Details. An item's Text fills the first column and its first subitem fills the
    ''' second.
    ''' </summary>
    Friend WithEvents listView1 As System.Windows.Forms.ListView
    Friend WithEvents columnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents columnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A TabPage is shown only after it is added to a TabControl's TabPages, and it belongs to one
    ''' TabControl at a time.
    ''' </summary>
    Friend WithEvents tabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents tabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents button45 As System.Windows.Forms.Button
    Friend WithEvents button6 As System.Windows.Forms.Button
    Friend WithEvents button5 As System.Windows.Forms.Button
    Friend WithEvents button4 As System.Windows.Forms.Button
    Friend WithEvents button3 As System.Windows.Forms.Button
    ''' <summary>
    ''' From here, each character block follows one field layout: five buttons, one Atb combo box,
    ''' four numeric inputs ending in Cr, Magic, Str and Hp, five labels and one picture box. The
    ''' vanille, fang, lebreau and gadot blocks below repeat this layout name for name.
    ''' </summary>
    Friend WithEvents hopeAtbCombo As System.Windows.Forms.ComboBox
    Friend WithEvents hopeCrInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents hopeMagicInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents hopeStrInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents hopeHpInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents label5 As System.Windows.Forms.Label
    Friend WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents pictureBox1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Unlike the five blocks around it, this page's block has no combo box and no numeric inputs,
    ''' only three buttons, five labels and a picture box.
    ''' </summary>
    Friend WithEvents tabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents button44 As System.Windows.Forms.Button
    Friend WithEvents button7 As System.Windows.Forms.Button
    Friend WithEvents button8 As System.Windows.Forms.Button
    Friend WithEvents label16 As System.Windows.Forms.Label
    Friend WithEvents label17 As System.Windows.Forms.Label
    Friend WithEvents label18 As System.Windows.Forms.Label
    Friend WithEvents label19 As System.Windows.Forms.Label
    Friend WithEvents label20 As System.Windows.Forms.Label
    Friend WithEvents pictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents tabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents button41 As System.Windows.Forms.Button
    Friend WithEvents button19 As System.Windows.Forms.Button
    Friend WithEvents button20 As System.Windows.Forms.Button
    Friend WithEvents button21 As System.Windows.Forms.Button
    Friend WithEvents button22 As System.Windows.Forms.Button
    Friend WithEvents vanilleAtbCombo As System.Windows.Forms.ComboBox
    Friend WithEvents vanilleCrInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents vanilleMagicInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents vanilleStrInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents vanilleHpInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents label21 As System.Windows.Forms.Label
    Friend WithEvents label22 As System.Windows.Forms.Label
    Friend WithEvents label23 As System.Windows.Forms.Label
    Friend WithEvents label24 As System.Windows.Forms.Label
    Friend WithEvents label25 As System.Windows.Forms.Label
    Friend WithEvents pictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents tabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents button40 As System.Windows.Forms.Button
    Friend WithEvents button23 As System.Windows.Forms.Button
    Friend WithEvents button24 As System.Windows.Forms.Button
    Friend WithEvents button25 As System.Windows.Forms.Button
    Friend WithEvents button26 As System.Windows.Forms.Button
    Friend WithEvents fangAtbCombo As System.Windows.Forms.ComboBox
    Friend WithEvents fangCrInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents fangMagicInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents fangStrInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents fangHpInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents label26 As System.Windows.Forms.Label
    Friend WithEvents label27 As System.Windows.Forms.Label
    Friend WithEvents label28 As System.Windows.Forms.Label
    Friend WithEvents label29 As System.Windows.Forms.Label
    Friend WithEvents label30 As System.Windows.Forms.Label
    Friend WithEvents pictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents tabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents button36 As System.Windows.Forms.Button
    Friend WithEvents button27 As System.Windows.Forms.Button
    Friend WithEvents button28 As System.Windows.Forms.Button
    Friend WithEvents button29 As System.Windows.Forms.Button
    Friend WithEvents button30 As System.Windows.Forms.Button
    Friend WithEvents lebreauAtbCombo As System.Windows.Forms.ComboBox
    Friend WithEvents lebreauCrInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents lebreauMagicInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents lebreauStrInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents lebreauHpInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents label31 As System.Windows.Forms.Label
    Friend WithEvents label32 As System.Windows.Forms.Label
    Friend WithEvents label33 As System.Windows.Forms.Label
    Friend WithEvents label34 As System.Windows.Forms.Label
    Friend WithEvents label35 As System.Windows.Forms.Label
    Friend WithEvents pictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents tabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents button35 As System.Windows.Forms.Button
    Friend WithEvents button31 As System.Windows.Forms.Button
    Friend WithEvents button32 As System.Windows.Forms.Button
    Friend WithEvents button33 As System.Windows.Forms.Button
    Friend WithEvents button34 As System.Windows.Forms.Button
    Friend WithEvents gadotAtbCombo As System.Windows.Forms.ComboBox
    Friend WithEvents gadotCrInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents gadotMagicInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents gadotStrInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents gadotHpInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents label36 As System.Windows.Forms.Label
    Friend WithEvents label37 As System.Windows.Forms.Label
    Friend WithEvents label38 As System.Windows.Forms.Label
    Friend WithEvents label39 As System.Windows.Forms.Label
    Friend WithEvents label40 As System.Windows.Forms.Label
    Friend WithEvents pictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents tabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents label45 As System.Windows.Forms.Label
    Friend WithEvents label47 As System.Windows.Forms.Label
    Friend WithEvents label48 As System.Windows.Forms.Label
    Friend WithEvents button50 As System.Windows.Forms.Button
    Friend WithEvents button51 As System.Windows.Forms.Button
    ''' <summary>
    ''' SelectedIndex on a ComboBox is -1 when nothing is selected, and Text can hold typed text
    ''' that matches no item unless DropDownStyle is DropDownList. Reading SelectedItem in that
    ''' state gives Nothing.
    ''' </summary>
    Friend WithEvents weaponCombo As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' This list view gets three column headers rather than listView1's two. Subitems beyond the
    ''' column count are kept but not displayed.
    ''' </summary>
    Friend WithEvents listView2 As System.Windows.Forms.ListView
    Friend WithEvents columnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents columnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents columnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents accessoryCombo As System.Windows.Forms.ComboBox
    Friend WithEvents groupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents button55 As System.Windows.Forms.Button
    Friend WithEvents button49 As System.Windows.Forms.Button
    Friend WithEvents groupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents button56 As System.Windows.Forms.Button
    ''' <summary>
    ''' A ContextMenuStrip opens on right-click only for controls whose ContextMenuStrip property
    ''' refers to it. Its items here are five entries split by two separators into groups of two,
    ''' two and one.
    ''' </summary>
    Friend WithEvents contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents removeItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents removeAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents unRemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dontRemoveThemAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents clearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Its items have the same shape as contextMenuStrip1: two entries, a separator, two entries, a
    ''' separator and one entry. Here they carry numbered names instead of descriptive ones.
    ''' </summary>
    Friend WithEvents contextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents toolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents button52 As System.Windows.Forms.Button
    Friend WithEvents button53 As System.Windows.Forms.Button
    Friend WithEvents label42 As System.Windows.Forms.Label
    Friend WithEvents label43 As System.Windows.Forms.Label
    Friend WithEvents label49 As System.Windows.Forms.Label
    Friend WithEvents groupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents label50 As System.Windows.Forms.Label

    ''' <summary>
    ''' Public and starting as Nothing, so any code holding the form can read or replace it. Reads
    ''' before the first assignment must allow for Nothing.
    ''' </summary>
    Public filepath As String
    ''' <summary>
    ''' A class-level Dim is Private, so only this class sees this path. Like filepath, it starts as
    ''' Nothing.
    ''' </summary>
    Dim _dataFilePath As String
    ''' <summary>
    ''' It starts at 0, as every Integer field does. Since 0 is also the first index of any list,
    ''' the starting value cannot be told apart from a remembered first index.
    ''' </summary>
    Dim _previousIndex As Integer
#Region " var_Objects "
    ''' <summary>
    ''' The six cached images start as Nothing. Image implements IDisposable, so replacing one
    ''' without disposing the old image holds its GDI+ resources until finalization. Disposing an
    ''' image that a PictureBox still displays makes that box fail when it next paints.
    ''' </summary>
    Dim _cachedImage1 As System.Drawing.Image
    Dim _cachedImage2 As System.Drawing.Image
    Dim _cachedImage3 As System.Drawing.Image
    Dim _cachedImage4 As System.Drawing.Image
    Dim _cachedImage5 As System.Drawing.Image
    Dim _cachedImage6 As System.Drawing.Image
#End Region
End Class
