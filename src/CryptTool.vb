''' <summary>Where decrypter writes the save-crypt tool and runs it from.</summary>
Public NotInheritable Class GamePath
    Public Shared ReadOnly decrypt As String = IO.Path.GetTempPath().TrimEnd(IO.Path.DirectorySeparatorChar)
End Class

''' <summary>The path separator and the tool's command switches, separator included.</summary>
Public NotInheritable Class Language
    Public Shared ReadOnly SLASH As String = IO.Path.DirectorySeparatorChar
    Public Const DECRYPT As String = "-d "
    Public Const ENCRYPT As String = "-e "
End Class

Public NotInheritable Class SaveKeys
    ''' <summary>The save-crypt tool's bytes.</summary>
    Public Shared Function Load() As Byte()
        Return Singletons.Resources2.Ff13Data
    End Function
End Class
