Imports System.IO
Imports System.Text

''' <summary>
''' Small helpers the editor calls by name: hex text, text checks, file shortcuts and the status
''' texts.
''' </summary>
Public Module Utils

    ''' <summary>Hex text (either case) as bytes; an odd-length text is read with a leading 0.</summary>
    Public Function HexToBytes(ByVal hex As String) As Byte()
        If hex.Length Mod 2 = 1 Then hex = "0" & hex
        Dim bytes(hex.Length \ 2 - 1) As Byte
        For i As Integer = 0 To bytes.Length - 1
            bytes(i) = Convert.ToByte(hex.Substring(i * 2, 2), 16)
        Next
        Return bytes
    End Function

    ''' <summary>The ASCII codes of the text as upper-case hex: "AB" gives "4142".</summary>
    Public Function ToHex(ByVal text As String) As String
        Return BitConverter.ToString(Encoding.ASCII.GetBytes(text)).Replace("-", "")
    End Function

    ''' <summary>Hex text without the spaces and dashes that WriteHex does not take.</summary>
    Public Function FormatHex(ByVal hex As String) As String
        Return hex.Replace(" ", "").Replace("-", "")
    End Function

    ''' <summary>True for a non-empty text of hex digits only.</summary>
    Public Function IsHex(ByVal text As String) As Boolean
        Return Not String.IsNullOrEmpty(text) AndAlso text.All(AddressOf Uri.IsHexDigit)
    End Function

    ''' <summary>True for a text, empty included, that holds no control characters.</summary>
    Public Function FString(ByVal text As String) As Boolean
        Return text IsNot Nothing AndAlso Not text.Any(AddressOf Char.IsControl)
    End Function

    Public Function DirExist(ByVal path As String) As Boolean
        Return Directory.Exists(path)
    End Function

    Public Function FileExist(ByVal path As String) As Boolean
        Return File.Exists(path)
    End Function

    Public Sub DeleteFile(ByVal path As String)
        File.Delete(path)
    End Sub

    Public Function MergePath(ByVal folder As String, ByVal name As String) As String
        Return Path.Combine(folder, name)
    End Function

    Public Sub StopWatch(ByVal milliseconds As Integer)
        Threading.Thread.Sleep(milliseconds)
    End Sub

    ''' <summary>current of total as a percentage; a zero total gives 0%.</summary>
    Public Function ProgressText(ByVal current As Long, ByVal total As Long, ByVal decimals As Byte) As String
        If total = 0 Then Return Functions.GetPercentage(0, 1, decimals)
        Return Functions.GetPercentage(current, total, decimals)
    End Function

    ''' <summary>The status-bar text, shown as given.</summary>
    Public Function FormatStatusText(ByVal text As String) As String
        Return text
    End Function

End Module

Public Module Crap
    ''' <summary>Lets the collector take the object at once.</summary>
    Public Sub DisposeObject(ByVal obj As Object)
        GC.SuppressFinalize(obj)
        GC.Collect(GC.GetGeneration(obj), GCCollectionMode.Default)
    End Sub
End Module

Public Module EMsg
    Public Const FileTooLarge As String = "The file is larger than the available memory."
End Module

Public NotInheritable Class StringTable
    ''' <summary>The program's own texts by number; this build holds none and returns the number.</summary>
    Public Shared Function GetString(ByVal id As Integer) As String
        Return CStr(id)
    End Function
End Class
