Partial Public NotInheritable Class ItemCountForm
    Inherits Form

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to whatever control these fields hold. Assigning a
    ''' different control detaches those handlers from the old one and attaches them to the new one.
    ''' </summary>
    Friend WithEvents FirstTabControl As TabControl
    Friend WithEvents SecondTabPage As TabPage
    Friend WithEvents EleventhLabel As Label
    Friend WithEvents TwelfthLabel As Label
    Friend WithEvents ThirteenthLabel As Label
    Friend WithEvents EleventhButton As Button
    Friend WithEvents TwelfthButton As Button
End Class
