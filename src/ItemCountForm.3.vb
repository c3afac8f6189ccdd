Partial Public NotInheritable Class ItemCountForm
    Inherits Form

End Class
