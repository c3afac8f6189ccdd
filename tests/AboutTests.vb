Imports System.Net
Imports System.Net.Sockets
Imports Final_Fantasy_XIII_2

''' <summary>
''' A small HTTP server on 127.0.0.1 that every web request reaches as its proxy: it answers each
''' path from a table and keeps the addresses asked for.
''' </summary>
Friend Class LocalWebServer
    Implements IDisposable

    ''' <summary>
    ''' Keyed by path alone, such as "/version.php", since Serve drops scheme and host before
    ''' looking up; a path with no entry gets a 404 with no body.
    ''' </summary>
    Public ReadOnly Answers As New Dictionary(Of String, Byte())
    Public ReadOnly Asked As New List(Of String)
    Private ReadOnly _listener As New TcpListener(IPAddress.Loopback, 0)
    ''' <summary>
    ''' The process-wide proxy from before construction, which Dispose puts back for later tests.
    ''' </summary>
    Private ReadOnly _proxy As IWebProxy = WebRequest.DefaultWebProxy

    Public Sub New()
        _listener.Start()
        ' DefaultWebProxy is shared by the whole process, so every request without its own proxy
        ' comes here and sdk.example never has to resolve; LocalEndpoint only carries the chosen
        ' port after Start.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & CType(_listener.LocalEndpoint, IPEndPoint).Port)
        Dim worker As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        worker.Start()
    End Sub

    Private Sub Serve()
        Try
            Do
                ' Connections are handled one at a time: each reply says Connection: close and the
                ' client is closed here, so every request arrives on a new connection.
                Using client As TcpClient = _listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                    Dim reader As New StreamReader(stream)
                    Dim address As String = reader.ReadLine().Split(" "c)(1)
                    ' Skips the headers up to the blank line; VB string comparison treats Nothing
                    ' as "", so a stream that ends early also stops the loop.
                    While reader.ReadLine() <> ""
                    End While
                    SyncLock Asked
                        Asked.Add(address)
                    End SyncLock
                    Dim body As Byte() = Nothing
                    Dim found As Boolean = Answers.TryGetValue(New Uri(address).AbsolutePath, body)
                    Dim head As String = If(found, "200 OK", "404 Not Found") & vbCrLf & "Content-Length: " & If(found, body.Length, 0) & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
                    Dim headBytes As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & head)
                    stream.Write(headBytes, 0, headBytes.Length)
                    If found Then stream.Write(body, 0, body.Length)
                End Using
            Loop
        Catch ex As SocketException
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    ''' <summary>
    ''' Closes the listener but leaves the proxy pointing at its port, so later requests fail to
    ''' connect; tests use it to force a failed update check.
    ''' </summary>
    Public Sub [Stop]()
        _listener.Stop()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _listener.Stop()
        WebRequest.DefaultWebProxy = _proxy
    End Sub

End Class

''' <summary>
''' xUnit builds a new instance for each test and disposes it afterwards, so each test gets its own
''' server and temporary folder.
''' </summary>
Public Class AboutTests
    Implements IDisposable

    Private ReadOnly _server As New LocalWebServer()
    Private ReadOnly _dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Public Sub Dispose() Implements IDisposable.Dispose
        _server.Dispose()
        Directory.Delete(_dir, True)
    End Sub

    Private Sub Answer(ByVal address As String, ByVal body As String)
        _server.Answers(address) = Text.Encoding.ASCII.GetBytes(body)
    End Sub

    <Fact>
    Public Sub UpdateCheckComparesTheServersVersionWithItsOwn()
        ' The about box names v3.5, so a served "v3.6" counts as an update and "v3.5" does not.
        Answer("/version.php", "v3.6")
        Assert.True(About.CheckUpdate())
        Assert.Equal({"http://sdk.example/version.php"}, _server.Asked)
        Answer("/version.php", "v3.5")
        Assert.False(About.CheckUpdate())
        _server.Stop()
        Assert.StartsWith("Failed to check for updates", Assert.ThrowsAny(Of Exception)(Function() About.CheckUpdate()).Message)
    End Sub

    <Fact>
    Public Sub UpdateDownloadsTheNamedPackageOverTheOldOne()
        Dim package As String = Path.Combine(_dir, "PackageIO.dll")
        File.WriteAllText(package, "old")
        Answer("/version.php", "v3.5")
        Assert.False(About.CheckUpdate(_dir))
        Assert.Equal("old", File.ReadAllText(package))
        Answer("/version.php", "v3.6")
        ' update.php answers with the address to download, and that file's content must replace
        ' the old package file.
        Answer("/update.php", "http://sdk.example/files/PackageIO.dll")
        Answer("/files/PackageIO.dll", "new package")
        Assert.True(About.CheckUpdate(_dir))
        Assert.Equal("new package", File.ReadAllText(package))
        Assert.Contains("Destination directory not found", Assert.ThrowsAny(Of Exception)(Function() About.CheckUpdate(Path.Combine(_dir, "missing"))).Message)
    End Sub

    <Fact>
    Public Sub AboutBoxNamesTheVersionAuthorAndPages()
        Dim texts As New List(Of String)
        UiDriver.AnswerMessageBox(DialogResult.OK, texts)
        About.ShowMsgBox()
        Assert.Equal({"About|Sample SDK v3.5 by ^SampleDev" & vbCrLf & vbCrLf & "Project page: http://sdk.example/" & vbCrLf & "Have question?:" & vbCrLf & "Join Forum: http://gbatemp.net/t/345536"}, texts)
    End Sub

End Class

Public Class DialogsTests
    Implements IDisposable

    Private ReadOnly _dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_dir, True)
    End Sub

    ''' <summary>Types the name into the dialog's file name box and presses its Open or Save button.</summary>
    Private Shared Sub Choose(ByVal title As String, ByVal name As String)
        ' Registered before each Dialogs call below, since the test thread stays inside that call
        ' until the dialog closes; the handler fills in whichever form has the matching title.
        UiDriver.WhenShown(Function(f) f.Text = title,
                           Sub(f)
                               ' The exact-type check and the DropDown style pick the file name
                               ' box out of the dialog's other combo boxes.
                               f.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = name
                               CType(f.AcceptButton, Button).PerformClick()
                           End Sub)
    End Sub

    <Fact>
    Public Sub OpenDialogsReturnTheChosenFilesOrNothingOnCancel()
        Dim first As String = Path.Combine(_dir, "a.bin"), second As String = Path.Combine(_dir, "b.bin")
        File.WriteAllText(first, "a")
        File.WriteAllText(second, "b")
        Choose("Open save", "a.bin")
        Assert.Equal(first, Dialogs.OpenDialog("Open save", "Saves (*.bin)|*.bin", _dir))
        ' Quoted names separated by a space choose two files at once, and they must come back in
        ' the order typed.
        Choose("Open saves", """a.bin"" ""b.bin""")
        Assert.Equal({first, second}, Dialogs.OpenMultiDialog("Open saves", "Saves (*.bin)|*.bin", _dir))
        UiDriver.WhenShown(Function(f) f.Text = "Open save", Sub(f) CType(f.CancelButton, Button).PerformClick())
        Assert.Null(Dialogs.OpenDialog("Open save", "Saves (*.bin)|*.bin", _dir))
    End Sub

    <Fact>
    Public Sub SaveDialogAddsTheExtensionToANewName()
        Choose("Keep save", "copy")
        ' "copy" has no extension, so with adding turned on and "bin" as the default the result is
        ' copy.bin in the starting folder.
        Assert.Equal(Path.Combine(_dir, "copy.bin"), Dialogs.SaveDialog("Keep save", "Saves (*.bin)|*.bin", _dir, True, "bin"))
    End Sub

    <Fact>
    Public Sub BrowseDialogReturnsTheChosenFolder()
        UiDriver.WhenShown(Function(f) f.Text = "Browse For Folder",
                           Sub(f)
                               Dim tree As TreeView = f.Controls.OfType(Of TreeView)().First()
                               tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Personal")
                               CType(f.AcceptButton, Button).PerformClick()
                           End Sub)
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), Dialogs.BrowseDialog("Pick a folder"))
    End Sub

End Class
