' Holds the form's main page as fields: a menu, tray icon, status bar, tabs, groups, labels,
' picture and buttons, each declared WithEvents so that methods of this class can handle their
' events with Handles clauses.
Partial Public NotInheritable Class ItemCountForm
    Inherits Form

    Friend WithEvents MainMenu As MenuStrip
    Friend WithEvents OptionsMenuItem As ToolStripMenuItem
    Friend WithEvents SaveMenuItem As ToolStripMenuItem
    Friend WithEvents MenuSeparator As ToolStripSeparator
    Friend WithEvents ExitMenuItem As ToolStripMenuItem
    Friend WithEvents HelpMenuItem As ToolStripMenuItem
    Friend WithEvents AboutMenuItem As ToolStripMenuItem
    Friend WithEvents SettingsGroup As GroupBox
    Friend WithEvents ApplyButton As Button
    Friend WithEvents TitleLabel As Label
    Friend WithEvents DescriptionLabel As Label
    Friend WithEvents LogoPicture As PictureBox
    Friend WithEvents TrayIcon As NotifyIcon
    Friend WithEvents BottomStatusBar As StatusStrip
    Friend WithEvents StatusText As ToolStripStatusLabel
    Friend WithEvents MainTab As TabPage
    Friend WithEvents ChapterGroup As GroupBox
    Friend WithEvents ResetButton As Button
    Friend WithEvents PartyGroup As GroupBox
    Friend WithEvents InventoryGroup As GroupBox
    Friend WithEvents OptionsTab As TabPage
    Friend WithEvents ConfirmButton As Button
    ''' <summary>
    ''' Shadows hides the inherited Form.CancelButton property, so CancelButton on this class means
    ''' this Button field, and the base property is reached only through MyBase.
    ''' </summary>
    Friend Shadows WithEvents CancelButton As Button
End Class
