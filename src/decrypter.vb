' Writes a supplied executable's bytes into the directory from GamePath.decrypt, runs that tool on
' one file to decrypt or encrypt it, and deletes the tool afterwards. decrypt and encrypt build
' the same command line: the file's folder is shortened, the file name is appended, and the mode
' prefix goes in front. Each run waits for the tool to exit before deleting it, so a later call on
' the same instance finds no tool.
Imports System.Text
Imports System.IO

Public NotInheritable Class decrypter
    Private Der As String
    Private Ex As Byte()

    ''' <summary>
    ''' OutPath is never used; the tool is saved under the name in extract, which callers must pass
    ''' again as exe.
    ''' </summary>
    Public Sub New(ByVal OutPath As String, ByVal exe As Byte(), ByVal extract As String)
        Der = String.Empty
        Der = GamePath.decrypt

        Ex = exe
        SaveFile(extract)
    End Sub
    Private Declare Auto Function GetShortPathName Lib "kernel32.dll" (ByVal lpszLongPath As String, ByVal lpszShortPath As System.Text.StringBuilder, ByVal cchBuffer As Integer) As Integer
    Public Sub decrypt(ByVal FileIn As String, ByVal exe As String)
        Dim psth As String = String.Empty
        Dim i As Integer = 0
        Dim Parts As String() = FileIn.Split("\"c)
        ' Every path segment but the last is rejoined with Language.SLASH, so "a\b\c.dat" gives
        ' "a", SLASH, "b", SLASH, and "c.dat" is appended after shortening.
        For i = 0 To Parts.Length - 2
            psth &= Parts(i) & Language.SLASH
        Next
        Dim Filename As String = ShortName(psth) & Parts(Parts.Length - 1)
        Dim A As New Process
        A.StartInfo.FileName = Der & Language.SLASH & exe
        A.StartInfo.CreateNoWindow = False
        A.StartInfo.UseShellExecute = True
        A.StartInfo.Arguments = String.Concat(Language.DECRYPT & Filename)
        A.StartInfo.WorkingDirectory = Der

        Dim has As Boolean = A.Start()
        ' The tool turns the file in place; it is closed and deleted once it has exited.
        A.WaitForExit()
        A.Close()
        Finalize(exe)
    End Sub
    Public Sub encrypt(ByVal FileIn As String, ByVal exe As String)
        Dim psth As String = String.Empty
        Dim i As Integer = 0
        Dim Parts As String() = FileIn.Split("\"c)
        For i = 0 To Parts.Length - 2
            psth &= Parts(i) & Language.SLASH
        Next
        Dim Filename As String = ShortName(psth) & Parts(Parts.Length - 1)
        Dim A As New Process
        A.StartInfo.FileName = Der & Language.SLASH & exe
        A.StartInfo.CreateNoWindow = False
        A.StartInfo.UseShellExecute = True
        A.StartInfo.Arguments = String.Concat(Language.ENCRYPT & Filename)
        A.StartInfo.WorkingDirectory = Der

        Dim hs As Boolean = A.Start()
        A.WaitForExit()
        A.Close()
        Finalize(exe)
    End Sub
    Private Sub SaveFile(ByVal e As String)
        ' Creating and closing the file first makes sure it exists for FileMode.Open below, which
        ' fails on a missing file.
        File.Create(Der & Language.SLASH & e).Close()
        Dim writer As BinaryWriter = New BinaryWriter(File.Open((Der & Language.SLASH & e), FileMode.Open, FileAccess.Write))
        writer.Write(Ex)
        writer.Close()
    End Sub
    ''' <summary>
    ''' Any error from the delete is caught and ignored, so a tool that is still locked stays on
    ''' disk.
    ''' </summary>
    Protected Overloads Sub Finalize(ByVal exe As String)
        Try
            If System.IO.File.Exists(Der & Language.SLASH & exe) Then
                System.IO.File.Delete(Der & Language.SLASH & exe)
            End If
        Catch ex As Exception
        Finally
            MyBase.Finalize()
        End Try
    End Sub
    Private Function ShortName(ByVal e As String) As String
        Dim shortBuff As System.Text.StringBuilder
        Dim shortPathLen As Integer = 0
        shortPathLen = 256 ' Reserve buffer space.
        shortBuff = New System.Text.StringBuilder(shortPathLen)
        ' The returned length is not checked, and the buffer holds 256 characters.
        shortPathLen = GetShortPathName(e, _
        shortBuff, shortPathLen)
        Return shortBuff.ToString()
    End Function
End Class
