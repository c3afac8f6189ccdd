' Declares the controls of the Main form as fields, so every part of this partial class can reach
' them by name. Each field is WithEvents, so a method marked with a Handles clause stays bound to
' whatever control the field holds, and the binding moves when the field is reassigned. All fields
' start as Nothing and do nothing until assigned. NotInheritable blocks any subclass of the form.
Partial Public NotInheritable Class Main
    Inherits System.Windows.Forms.Form

#Region "Fields"
    ''' <summary>
    ''' Friend access lets any code in the same assembly read or replace these controls. A
    ''' ColumnHeader shows only once added to a ListView's Columns collection.
    ''' </summary>
    Friend WithEvents ColumnHeaderOne As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderTwo As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderThree As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderFour As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBoxOne As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonOne As System.Windows.Forms.Button
    ''' <summary>
    ''' A ToolStripMenuItem appears only after it is added to the strip's Items or to another item's
    ''' DropDownItems.
    ''' </summary>
    Friend WithEvents MenuStripMain As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuItemOne As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemTwo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemThree As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemFour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemFive As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSix As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemEight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeparatorTwo As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemNine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemTen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemEleven As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemTwelve As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemThirteen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemFourteen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemFifteen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSixteen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStripMain As System.Windows.Forms.StatusStrip
    Friend WithEvents PictureBoxMain As System.Windows.Forms.PictureBox
    Friend WithEvents TabPageMain As System.Windows.Forms.TabPage
    Friend WithEvents LabelThree As System.Windows.Forms.Label
    Friend WithEvents GroupBoxTwo As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonTwo As System.Windows.Forms.Button
    Friend WithEvents ButtonThree As System.Windows.Forms.Button
#End Region

End Class
