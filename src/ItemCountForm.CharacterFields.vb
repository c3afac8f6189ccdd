Partial Public NotInheritable Class ItemCountForm
    Inherits Form

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to whatever control these fields hold. Assigning a
    ''' different control detaches those handlers from the old one and attaches them to the new one.
    ''' </summary>
    Friend WithEvents FirstButton As Button
    Friend WithEvents SecondButton As Button
    Friend WithEvents ThirdButton As Button
    Friend WithEvents FirstComboBox As ComboBox
    Friend WithEvents FirstNumericUpDown As NumericUpDown
    Friend WithEvents SecondNumericUpDown As NumericUpDown
    Friend WithEvents ThirdNumericUpDown As NumericUpDown
    Friend WithEvents FourthNumericUpDown As NumericUpDown
    Friend WithEvents FifthLabel As Label
    Friend WithEvents FirstPictureBox As PictureBox
    Friend WithEvents FirstTabPage As TabPage
    ''' <summary>
    ''' This block repeats the control set declared from FirstButton through FirstPictureBox: five
    ''' buttons, one combo box, four numeric inputs, five labels and one picture box.
    ''' </summary>
    Friend WithEvents SixthButton As Button
    Friend WithEvents SeventhButton As Button
    Friend WithEvents EighthButton As Button
    Friend WithEvents NinthButton As Button
    Friend WithEvents TenthButton As Button
    Friend WithEvents SecondComboBox As ComboBox
    Friend WithEvents FifthNumericUpDown As NumericUpDown
    Friend WithEvents SixthNumericUpDown As NumericUpDown
    Friend WithEvents SeventhNumericUpDown As NumericUpDown
    Friend WithEvents EighthNumericUpDown As NumericUpDown
    Friend WithEvents SixthLabel As Label
    Friend WithEvents SeventhLabel As Label
    Friend WithEvents EighthLabel As Label
    Friend WithEvents NinthLabel As Label
    Friend WithEvents TenthLabel As Label
    Friend WithEvents SecondPictureBox As PictureBox
    Friend WithEvents FirstTabControl As TabControl
    Friend WithEvents SecondTabPage As TabPage
    Friend WithEvents EleventhLabel As Label
    Friend WithEvents TwelfthLabel As Label
    Friend WithEvents ThirteenthLabel As Label
    Friend WithEvents EleventhButton As Button
    Friend WithEvents TwelfthButton As Button
    Friend WithEvents ThirdComboBox As ComboBox
End Class
