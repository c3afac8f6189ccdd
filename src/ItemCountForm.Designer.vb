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
End Class
