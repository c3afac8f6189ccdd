Imports Final_Fantasy_XIII_2

''' <summary>
''' What the tests build saves with: "CON " packages in the ISOLib stand-in's layout holding one
''' save, encrypted and decrypted through the program's own decrypter, and the program's data files
''' put where its code looks for them.
''' </summary>
Public Module SavePackages

    Public Function BE(ByVal value As Integer, Optional ByVal size As Integer = 4) As Byte()
        Return BitConverter.GetBytes(value).Take(size).Reverse().ToArray()
    End Function

    Public Function Ascii(ByVal text As String) As Byte()
        Return System.Text.Encoding.ASCII.GetBytes(text)
    End Function

    Public Sub Put(ByVal data As Byte(), ByVal offset As Integer, ByVal bytes As Byte())
        bytes.CopyTo(data, offset)
    End Sub

    ''' <summary>
    ''' Writes a package at path with the title tag, holding plain, encrypted, as its inner file
    ''' named like the package file (the name the program's ReplaceFile uses) unless one is given.
    ''' </summary>
    Public Sub WritePackage(ByVal path As String, ByVal tag As String, ByVal plain As Byte(), Optional ByVal header As Action(Of Byte()) = Nothing, Optional ByVal name As String = Nothing)
        Dim inner As String = path & ".inner"
        File.WriteAllBytes(inner, plain)
        Call New decrypter(inner, SaveKeys.Load(), "crypt").Encrypt(inner, "crypt")
        Dim data As Byte() = File.ReadAllBytes(inner)
        File.Delete(inner)
        Dim head(&HA000 - 1) As Byte
        Put(head, 0, Ascii("CON "))
        Put(head, &H364, Ascii(tag))
        If header IsNot Nothing Then header(head)
        If name Is Nothing Then name = IO.Path.GetFileName(path)
        File.WriteAllBytes(path, head.Concat(BE(1)).Concat(BE(name.Length)).Concat(Ascii(name)).Concat(BE(data.Length)).Concat(data).ToArray())
    End Sub

    ''' <summary>The inner save of the package at path, decrypted.</summary>
    Public Function ReadPackage(ByVal path As String) As Byte()
        Dim inner As String = path & ".inner"
        Call New ISOLib.CONPackage.Initialize(path).ExtractFile(IO.Path.GetFileName(path), inner)
        Call New decrypter(inner, SaveKeys.Load(), "crypt").Decrypt(inner, "crypt")
        Dim data As Byte() = File.ReadAllBytes(inner)
        File.Delete(inner)
        Return data
    End Function

    Private ReadOnly _copies As New List(Of String)
    Private ReadOnly DataFolders As String() = {"13060", "Editor Files"}

    ''' <summary>
    ''' The program opens its data files at paths built from Application.StartupPath: in folders
    ''' below it, and as "StartupPath &amp; name" beside it. Under the test host StartupPath is not
    ''' the output folder, so a test puts the build's copies there and removes them when it ends.
    ''' </summary>
    Public Sub InstallDataFiles()
        Dim output As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar)
        If Application.StartupPath = output Then Return
        For Each source In Directory.GetFiles(IO.Path.GetDirectoryName(output), IO.Path.GetFileName(output) & "?*").
                Concat(DataFolders.SelectMany(Function(f) Directory.GetFiles(IO.Path.Combine(output, f))))
            Dim target As String = Application.StartupPath & source.Substring(output.Length)
            Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
            File.Copy(source, target, True)
            _copies.Add(target)
        Next
    End Sub

    Public Sub RemoveDataFiles()
        _copies.ForEach(AddressOf File.Delete)
        _copies.Clear()
        For Each folder In DataFolders.Select(Function(f) IO.Path.Combine(Application.StartupPath, f)).Where(AddressOf Directory.Exists)
            Directory.Delete(folder, True)
        Next
    End Sub

End Module
