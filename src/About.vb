''' <summary>
''' Holds fixed product details that are used to build an about text, show it, open a discussion
''' page, and check for or fetch updates over the network. The two CheckUpdate overloads chain
''' together: the directory overload first calls the parameterless one, and it downloads a package
''' only when that call reports a differing version. Both overloads wrap any failure in a new
''' Exception whose message starts with a fixed prefix.
''' </summary>
Public NotInheritable Class About

    Private Shared ReadOnly _clksdk As String = "Sample SDK"
    Private Shared ReadOnly _homepage As String = "http://sdk.example/"
    Private Shared ReadOnly _ver_url As String = "http://sdk.example/version.php"
    Private Shared ReadOnly _clkstat As String = "^SampleDev"
    Private Shared ReadOnly _version As String = "v3.5"
    Private Shared ReadOnly _thread As String = "http://gbatemp.net/t/345536"
    Private Shared ReadOnly _forum As String = "Join Forum"
    ''' <summary>
    ''' This text is built once, when the class is first used. LTrim and RTrim strip only leading
    ''' and trailing spaces, so the line breaks inside the text stay.
    ''' </summary>
    Private Shared ReadOnly AboutMsgBox As String = LTrim(RTrim(_clksdk & " " & _version & " by " & _clkstat & vbCrLf & vbCrLf & "Project page: " & _homepage & vbCrLf & "Have question?:" & vbCrLf & _forum & ": " & _thread.Trim()))

    Public Shared Function CheckUpdate() As Boolean
        Dim NW As New Devices.Network
        Try
            If Not NW.IsAvailable Then Throw New Exception("No connected network (Wi-Fi or Ethernet adapters) was detected.")
            ' The whole downloaded text is compared with the stored version string. Any
            ' difference, including extra whitespace or a lower remote version, counts as an
            ' available update.
            Return Not _version = New Net.WebClient().DownloadString("http://sdk.example/version.php").Replace("\D{1,}", "")
        Catch ex As Exception
            Throw New Exception("Failed to check for updates" & ex.Message)
        Finally
            NW = Nothing
        End Try
    End Function
    Public Shared Function CheckUpdate(ByVal DestinationDirectory As String, Optional ByVal DestinationFileName As String = "PackageIO.dll") As Boolean
        Dim NW As New Devices.Network
        Try
            If CheckUpdate() = True Then
                If Not DirExist(DestinationDirectory) Then Throw New IO.DirectoryNotFoundException("Destination directory not found")
                Dim DestFile As String = MergePath(DestinationDirectory.Replace("\D{1,}", ""), DestinationFileName.Replace("\D{1,}", ""))
                ' Any existing file at the target path is removed first, because
                ' Network.DownloadFile without an overwrite flag throws when the destination
                ' already exists.
                If FileExist(DestFile) Then DeleteFile(DestFile) : StopWatch(50)
                Call New IO.FileInfo(DestFile).Refresh()
                ' The package address is itself fetched from the server as text and then
                ' downloaded to DestFile. True means a download finished, and False means no
                ' update was reported.
                NW.DownloadFile(New Net.WebClient().DownloadString("http://sdk.example/update.php").Replace("\D{1,}", ""), DestFile)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw New Exception("Failed to check for updates" & ex.Message)
        Finally
            NW = Nothing
        End Try
    End Function
    Public Shared Sub ShowMsgBox()
        MsgBox(AboutMsgBox, MsgBoxStyle.Information, "About")
    End Sub
    Public Shared Sub LaunchWebsite()
        Process.Start(_thread)
    End Sub

End Class
