' Provides a dialog that connects to an FTP server, lets the user pick a storage path, a folder
' inside it and a profile, and hands those choices back to the Main form. Connecting stores the
' address and credentials on Main and lists the server root into ComboBox1. Picking an entry there
' lists its subfolders into ComboBox2, and picking one of those lists the TitleId folder beneath
' it into ComboBox3. Each step starts the next because setting SelectedIndex to 0 raises
' SelectedIndexChanged, so one click on Button1 fills all three boxes. Every listing reads names
' out of LIST output lines with ParseString.
Imports System.Net
Imports System.IO

Public NotInheritable Class FTPDialog
    ''' <summary>
    ''' Shared by all three listing methods. A listing started by a selection change inside another
    ''' listing replaces both fields before the outer method reaches its Close calls.
    ''' </summary>
    Private ftpRequest As System.Net.FtpWebRequest
    Private ftpResponse As FtpWebResponse
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Returns the text after the last space of a directory listing line, which is where the
    ''' Unix-style LIST format puts the entry name. The characters are reversed and copied one by
    ''' one until a space is met, then reversed back: for "drwxr-xr-x 2 u g 4096 Jan 1 10:00 Saves"
    ''' the walk collects "sevaS" and yields "Saves". A name with spaces yields only its final word,
    ''' and a line ending in a space yields an empty string.
    ''' </summary>
    Public Function ParseString(ByVal x As String) As String

        If x Is Nothing OrElse x.Length = 0 Then
            Return String.Empty
        End If

        ' When the input holds a line break, its final character is dropped before the remaining
        ' CR LF pairs are removed.
        If x.Contains(vbNewLine) Then
            x = x.Remove(x.Length - 1, 1)
        End If

        Dim WordArray() As Char = x.Replace(vbNewLine, "").ToCharArray()
        Array.Reverse(WordArray)
        ' Declared with upper bound -1, so it starts empty and grows by one element for each
        ' character copied.
        Dim NewDataArray(-1) As Char
        For i As Integer = 0 To WordArray.Length - 1
            Select Case WordArray(i)
                Case Is = " "c
                    Exit For
            End Select
            Array.Resize(NewDataArray, NewDataArray.Length + 1)
            Array.Copy(WordArray, i, NewDataArray, NewDataArray.Length - 1, 1)
        Next
        If NewDataArray Is Nothing OrElse NewDataArray.Length = 0 Then
            x = String.Empty
        Else
            Array.Reverse(NewDataArray)
            x = New String(NewDataArray)
        End If
        Erase WordArray
        Erase NewDataArray
        Return x
    End Function

    ''' <summary>
    ''' Lists the root of Main.FTPadress with the entered credentials and fills ComboBox1 with entry
    ''' names, leaving out common operating-system metadata files such as Thumbs.db and .DS_Store.
    ''' Any error is reported in a message box and leaves the status at "Not connected".
    ''' </summary>
    Private Sub FTP_List()
        'lists the files in the current FTPAddress
        ftpRequest = DirectCast(FtpWebRequest.Create(My.Forms.Main.FTPadress), FtpWebRequest)
        ftpRequest.Credentials = New NetworkCredential(UserName.Text, Pass.Text)
        ' Every listing in this dialog uses active mode and bypasses any proxy.
        ftpRequest.UsePassive = False
        ftpRequest.Method = System.Net.WebRequestMethods.Ftp.ListDirectoryDetails
        ftpRequest.Proxy = Nothing
        ' An address containing a line break gets a 10 second timeout and a non-persistent
        ' connection. Any other address gets 5 seconds.
        ftpRequest.Timeout = CInt(IIf(My.Forms.Main.FTPadress.Contains(vbNewLine), 10000, 5000))
        If My.Forms.Main.FTPadress.Contains(vbNewLine) Then
            ftpRequest.KeepAlive = False
        End If
        Try
            ' Pumps pending window messages so the status text repaints before the blocking
            ' GetResponse call.
            Application.DoEvents()
            ftpResponse = DirectCast(ftpRequest.GetResponse(), FtpWebResponse)
            Dim responseStream As IO.StreamReader = New IO.StreamReader(ftpResponse.GetResponseStream())
            Application.DoEvents()
            ' Only the LF of each CRLF pair is removed, so a bare CR separates entries in the split
            ' below.
            Dim dataString As String = responseStream.ReadToEnd().Replace(vbLf, "")
            Dim data() As String = dataString.Split(vbCr)
            Application.DoEvents()
            ' Drops the last element, which is the empty piece after the final CR: "a\r\nb\r\n"
            ' becomes "a\rb\r", splits to {"a","b",""} and ends as {"a","b"}. An empty reply
            ' splits into one empty string and becomes an empty array.
            Array.Resize(data, data.Length - 1)
            Application.DoEvents()

            'Add path items
            If ComboBox1.Items.Count > 0 Then
                ComboBox1.Items.Clear()
            End If

            For Each i As String In data
                Application.DoEvents()
                i = i.Trim()
                If i <> String.Empty Then
                    ' A line that is exactly "." is not offered.
                    If i = "." Then
                        Continue For
                    End If
                    ' The comparison against this list is exact and case-sensitive, which is why
                    ' both capitalisations of desktop.ini appear.
                    Dim SplitArray() As String = {"Thumb.db",
                                                  ".DS_Store",
                                                  "._.DS_Store",
                                                  ".picasa.ini",
                                                  "Thumbs.db",
                                                  "Thumbs",
                                                  "desktop.ini",
                                                  "Desktop.ini",
                                                  "ehthumbs.db",
                                                  "Icon",
                                                  "$RECYCLE.BIN",
                                                  "Icon\r",
                                                  ".AppleDouble",
                                                  ".LSOverride",
                                                  ".Trashes",
                                                  ".Spotlight-V100",
                                                  ".fseventsd",
                                                  "ehthumbs_vista.db",
                                                  ".TemporaryItems"}
                    Dim caseread As String = ParseString(i)
                    ' Slashes are trimmed so a directory reported with a trailing separator
                    ' matches the list and displays without it.
                    caseread = caseread.Trim("/"c, "\"c)
                    If Not SplitArray.Contains(caseread.ToString()) Then
                        ComboBox1.Items.Add(caseread)
                    End If
                End If
            Next
            'Applies to first
            If ComboBox1.Items.Count > 0 Then
                ' The list was just cleared, so the index moves from -1 and raises
                ' ComboBox1.SelectedIndexChanged. That lists this entry's folders and, through
                ' ComboBox2, its profiles, all before this method continues.
                ComboBox1.SelectedIndex = 0
            End If
            Status.Text = New String("Idle".ToArray)

            'Close up the tail
            ftpResponse.Close()
            responseStream.Close()
        Catch ex As Exception
            Status.Text = New String("Connection failed".ToArray)
            Dim UserInput As System.Windows.Forms.DialogResult = System.Windows.Forms.MessageBox.Show("An error has been occured in FTP_List: " + ex.ToString + " And need to be solved before you could upload.", "Critical Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Status.Text = New String("Not connected".ToArray)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the URL from the current selections of ComboBox1 and ComboBox2 plus Main.TitleId. On
    ''' any error, ComboBox3 is emptied and shows "No profiles found".
    ''' </summary>
    Private Sub FTP_List_Profiles()
        ' Lists the profiles available in the selected folder of the given FTP server
        If ComboBox2.Text = "" Then
            Exit Sub
        End If
        If ComboBox2.Items.Count < 0 Then
            Exit Sub
        End If

        ftpRequest = DirectCast(WebRequest.Create(My.Forms.Main.FTPadress & "/" & ComboBox1.SelectedItem & "/" & ComboBox2.SelectedItem & "/" & My.Forms.Main.TitleId & "/"), FtpWebRequest)
        ftpRequest.Credentials = New NetworkCredential(UserName.Text, Pass.Text)
        ftpRequest.UsePassive = False
        ftpRequest.Method = System.Net.WebRequestMethods.Ftp.ListDirectoryDetails
        ftpRequest.Proxy = Nothing
        ftpRequest.Timeout = 5000
        If My.Forms.Main.FTPadress.Contains(vbNewLine) Then
            ftpRequest.KeepAlive = False
        End If
        Try
            ftpResponse = DirectCast(ftpRequest.GetResponse(), FtpWebResponse)
            Dim responseStream As IO.StreamReader = New IO.StreamReader(ftpResponse.GetResponseStream())
            Application.DoEvents()
            Dim dataString As String = responseStream.ReadToEnd().Replace(vbLf, "")
            Dim data() As String = dataString.Split(vbCr)
            Array.Resize(data, data.Length - 1)

            'Add path items
            ComboBox3.Items.Clear()
            For Each i As String In data
                i = i.Trim()
                If i <> String.Empty Then
                    If i = "." Then
                        Continue For
                    End If
                    ComboBox3.Items.Add(ParseString(i))
                    ' Setting index 0 raises SelectedIndexChanged only the first time, when it
                    ' moves from -1, and that enables B_Load. Later iterations leave the index
                    ' unchanged.
                    If ComboBox3.Items.Count > 0 Then
                        ComboBox3.SelectedIndex = 0
                    End If
                    Status.Text = New String("Idle".ToArray)
                End If
            Next

            'Close up the tail
            ftpResponse.Close()
            responseStream.Close()
        Catch ex As Exception
            ComboBox3.Items.Clear()
            ComboBox3.Text = "No profiles found"
        End Try
    End Sub

    ''' <summary>
    ''' Lists the subfolders of the path selected in ComboBox1 into ComboBox2, skipping entries that
    ''' contain Victor__Venus.XEbin. On any error both ComboBox2 and ComboBox3 are emptied and
    ''' ComboBox2 shows "No folders found".
    ''' </summary>
    Private Sub FTP_List_Photos()
        If ComboBox1.Text = "" Then
            Exit Sub
        End If
        If ComboBox1.Items.Count < 0 Then
            Exit Sub
        End If

        ftpRequest = DirectCast(WebRequest.Create(My.Forms.Main.FTPadress & "/" & ComboBox1.SelectedItem & "/"), FtpWebRequest)
        ftpRequest.Credentials = New NetworkCredential(UserName.Text, Pass.Text)
        ftpRequest.UsePassive = False
        ftpRequest.Method = System.Net.WebRequestMethods.Ftp.ListDirectoryDetails
        ftpRequest.Proxy = Nothing
        ftpRequest.Timeout = 5000

        If My.Forms.Main.FTPadress.Contains(vbNewLine) Then
            ftpRequest.KeepAlive = False
        End If

        Try
            ftpResponse = DirectCast(ftpRequest.GetResponse(), FtpWebResponse)
            Dim responseStream As IO.StreamReader = New IO.StreamReader(ftpResponse.GetResponseStream())
            Application.DoEvents()
            Dim dataString As String = responseStream.ReadToEnd().Replace(vbLf, "")
            Dim data() As String = dataString.Split(vbCr)
            Array.Resize(data, data.Length - 1)

            'Add path items
            ComboBox2.Items.Clear()

            For Each i As String In data
                i = i.Trim()
                If i <> String.Empty Then
                    If i = "." Then
                        Continue For
                    End If
                    ' Slashes are trimmed from the whole line here, before ParseString. FTP_List
                    ' instead trims the parsed name.
                    i = i.Trim("/"c, "\"c)
                    If Not i.Contains("Victor__Venus.XEbin") Then
                        ComboBox2.Items.Add(ParseString(i))
                    End If

                    ' The first item added moves the index from -1 to 0, which runs
                    ' FTP_List_Profiles for that folder while the remaining entries are still
                    ' being added.
                    If ComboBox2.Items.Count > 0 Then
                        ComboBox2.SelectedIndex = 0
                    End If
                    Status.Text = New String("Idle".ToArray)
                End If
            Next

            'Close up the tail
            ftpResponse.Close()
            responseStream.Close()
        Catch ex As Exception
            ComboBox2.Items.Clear()
            ComboBox3.Items.Clear()
            ComboBox2.Text = "No folders found"
        End Try
    End Sub

    ''' <summary>
    ''' Restores the saved user name and password into the text boxes, keeping the current values
    ''' when a saved value is empty.
    ''' </summary>
    Private Sub LoadSettings()
        If My.Settings.FTPPassword.Length <> 0 Then
            Pass.Text = My.Settings.FTPPassword
        End If
        If My.Settings.FTPUser.Length <> 0 Then
            UserName.Text = My.Settings.FTPUser
        End If
    End Sub

    ''' <summary>
    ''' Validates the server text in IP, saves settings, publishes the address and credentials on
    ''' Main, and lists the server root. The button stays disabled while this runs so the DoEvents
    ''' calls cannot start a second connect.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Button1.Enabled = False
        ' The checkbox state is stored as the text True or False.
        My.Settings.SaveFTPPassword = CStr(CheckBox1.Checked)
        If IP.TextLength = 0 Then
            Dim UserAnswer As MsgBoxResult = MsgBox("You can´t save the data without providing a password", MsgBoxStyle.OkOnly)
            Button1.Enabled = True
            Exit Sub
        End If
        If IP.TextLength < 5 Then
            Dim UserAnswer As MsgBoxResult = MsgBox("You can´t save the data without a minimum of six symbols being used", MsgBoxStyle.OkOnly)
            Button1.Enabled = True
            Exit Sub
        End If
        If Not IP.Text.Contains(".") Then
            MsgBox("You can´t save the data without a minimum of six symbols being used", MsgBoxStyle.OkOnly)
            Button1.Enabled = True
            Exit Sub
        End If
        ' The password is kept in settings only when CheckBox1 is checked. Otherwise an empty one
        ' is stored.
        My.Settings.FTPPassword = If(CheckBox1.Checked, Pass.Text, "")
        My.Settings.FTPUser = UserName.Text
        My.Forms.Main.FTPadress = New String(CType("ftp://" & IP.Text & IIf(CheckBox1.Checked, "/", ""), Char()))
        My.Forms.Main.Username = New String(UserName.Text.ToArray)
        My.Forms.Main.Password = New String(Pass.Text.ToArray)
        Application.DoEvents()
        Status.Text = New String("Please wait...".ToArray)
        Application.DoEvents()
        FTP_List()
        Application.DoEvents()
        Status.Text = New String("Idle".ToArray)
        Button1.Enabled = True
    End Sub

    Private Sub FTPDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadSettings()
    End Sub

    ''' <summary>
    ''' Requires both a folder and a profile to be selected. It then copies the path and profile
    ''' name to Main, sets FTPLoaded to True and closes the dialog.
    ''' </summary>
    Private Sub FTPRefresh(sender As Object, e As EventArgs) Handles B_Load.Click
        If ComboBox2.SelectedIndex = -1 Then
            Exit Sub
        End If
        If ComboBox3.SelectedIndex = -1 Then
            Exit Sub
        End If
        Application.DoEvents()
        My.Forms.Main.Storage = CStr(ComboBox1.SelectedItem)
        My.Forms.Main.SaveName = New String(CType(ComboBox3.SelectedItem, Char()))
        My.Forms.Main.FTPLoaded = True
        Me.Close()
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The folders of the new path are listed before the path is recorded in Main.Storage, so
    ''' Storage is set only after the whole chain of listings has run.
    ''' </summary>
    Private Sub ComboPath_SelectedEventsIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Application.DoEvents()
        FTP_List_Photos()
        Application.DoEvents()
        My.Forms.Main.Storage = New String(CType(ComboBox1.SelectedItem, Char()))
    End Sub

    ''' <summary>
    ''' Reloads profiles for the chosen folder, then records its name in Main.Profile.
    ''' </summary>
    Private Sub ComboFolders_SelectedEventsIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Application.DoEvents()
        FTP_List_Profiles()
        Application.DoEvents()
        My.Forms.Main.Profile = New String(CType(ComboBox2.SelectedItem, Char()))
    End Sub

    ''' <summary>
    ''' B_Load is only enabled here. CheckBox1 is what disables it again.
    ''' </summary>
    Private Sub ComboBoxProfiles_SelectedEventsIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If ComboBox3.SelectedIndex > -1 Then
            B_Load.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Both states reset the three lists the same way, because Button1_Click builds a different
    ''' address depending on this box and the listed entries belong to the previous connection.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            ComboBox1.Items.Clear()
            ComboBox1.Text = ""
            ComboBox2.Items.Clear()
            ComboBox2.Text = ""
            ComboBox3.Items.Clear()
            ComboBox3.Text = ""
            B_Load.Enabled = False
        Else
            ComboBox1.Items.Clear()
            ComboBox1.Text = ""
            ComboBox2.Items.Clear()
            ComboBox2.Text = ""
            ComboBox3.Items.Clear()
            ComboBox3.Text = ""
            B_Load.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' TitleId is the last segment of the profile URL, so the two spellings, which differ only in
    ''' letter case, name different folders on a case-sensitive server. The profile list is reloaded
    ''' either way.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            My.Forms.Main.TitleId = "FacePacks"
            FTP_List_Profiles()
        Else
            My.Forms.Main.TitleId = "Facepacks"
            FTP_List_Profiles()
        End If
    End Sub

End Class
