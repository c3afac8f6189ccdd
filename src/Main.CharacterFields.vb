' Declares the control fields shared by the other partial parts of Main: a tab control with two
' pages, labels, buttons and two picture boxes, each WithEvents so methods with Handles clauses
' can receive their events.
Option Explicit On
Option Strict On

Imports CLKsFATXLib
Imports ISOLib

Partial Public NotInheritable Class Main
    Inherits Form

    Friend WithEvents MainTabControl As TabControl
    Friend WithEvents PrimaryTab As TabPage
    Friend WithEvents StatusLabel2 As Label
    ''' <summary>
    ''' Shadows is required because Form already has a CancelButton property; inside Main this name
    ''' now refers to the Button field, not the form's cancel-button setting.
    ''' </summary>
    Friend Shadows WithEvents CancelButton As Button
    Friend WithEvents ValueLabel As Label
    Friend WithEvents SaveButton As Button
    Friend WithEvents LoadButton As Button
    Friend WithEvents HintLabel As Label
    Friend WithEvents DeleteButton As Button
    Friend WithEvents DetailLabel As Label
    Friend WithEvents PathLabel As Label
    Friend WithEvents BrowseButton As Button
    Friend WithEvents SizeLabel As Label
    Friend WithEvents NameLabel As Label
    Friend WithEvents ErrorLabel As Label
    Friend WithEvents FooterLabel As Label
    Friend WithEvents ExportButton As Button
    Friend WithEvents ImportButton As Button
    Friend WithEvents OpenButton As Button
    Friend WithEvents VersionLabel As Label
    Friend WithEvents BuildLabel As Label
    Friend WithEvents PreviewImage As PictureBox
    Friend WithEvents IconImage As PictureBox
    Friend WithEvents SecondaryTab As TabPage

End Class
