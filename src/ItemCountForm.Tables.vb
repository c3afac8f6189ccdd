' Fills the form's lists and combo boxes from two sources: a binary data file at _dataFilePath,
' and a text database file found under the startup folder. LoadItemTable reads big-endian records
' from a caller-given offset until it reaches a zero id. LoadEntryTable scans a fixed block of
' 28-byte little-endian slots. Both methods read colon-separated lines of the text file to fill
' combos, and both pass record names through an ItemHandler built on that same file. GetIconByName
' and GetImageByName share one set of nine images, and each text GetIconByName returns is a key
' GetImageByName maps back to the same image.
Imports System.IO
Imports Singletons

Partial Public NotInheritable Class ItemCountForm
    Inherits Form

    ''' <summary>
    ''' Each record is an 18-character name followed by a UInt16 id, read in sequence from
    ''' trpOffset. For example, records A/3, B/7 and C/0 list two rows, and currentLabel shows 2
    ''' because the zero-id record ends the loop without being added.
    ''' </summary>
    Private Sub LoadItemTable(ByVal fileName As String, ByVal trpOffset As Long)
        If ItemList.Items.Count > 0 Then ItemList.Items.Clear()
        Dim tropLItem As ListViewItem
        Dim tName As String
        Dim dataReader As Reader
        Dim reader2 As StreamReader
        ' The path is the startup folder plus a fixed string plus fileName. A missing or
        ' zero-length file raises FileNotFoundException before either file is read.
        Dim dbFile As String = Application.StartupPath & StringTable.GetString(7354) & fileName
        If dbFile Is Nothing OrElse Not File.Exists(dbFile) OrElse FileLen(dbFile) = 0 Then
            Throw New FileNotFoundException(StringTable.GetString(7517))
        End If
        Dim id As UShort
        Dim iHandle As ItemHandler = New ItemHandler(dbFile)
        dataReader = New Reader(_dataFilePath, Endian.Big, 0L, FileAccess.Read, FileShare.ReadWrite)
        dataReader.Position = trpOffset
        Do
            tName = dataReader.ReadString(18)
            ' When ItemHandler throws for a name, the raw 18-character name is listed instead.
            Try
                tropLItem = New ListViewItem(iHandle.GetItem(tName).ToString())
            Catch ae As Exception
                tropLItem = New ListViewItem(tName)
            End Try
            id = dataReader.ReadUInt16
            tropLItem.SubItems.Add(id)
            If id Then ItemList.Items.Add(tropLItem)
        Loop Until id = Nothing
        currentLabel.Text = CStr(ItemList.Items.Count)
        ' The byte just before trpOffset is read as a Boolean, and its text is appended to the
        ' max-items label.
        dataReader.Position = trpOffset - 1
        maxItemsLabel.Text = StringTable.GetString(7544) & dataReader.ReadBoolean
        dataReader.Close(True, True)
        comNameCombo.Items.Clear()
        ' FileShare.None keeps other openers off the text file while it is read here.
        reader2 = New StreamReader(New FileStream(dbFile, FileMode.Open, FileAccess.Read, FileShare.None))
        comNameCombo.BeginUpdate()
        Do While reader2.Peek() <> -1
            Dim strLine As String = reader2.ReadLine()
            ' Lines that become empty once a fixed string is removed are skipped. A line
            ' containing the marker string is split on ':', and field 1 becomes a combo entry, so
            ' such a line must hold a colon.
            If strLine.Replace(StringTable.GetString(7320), "") <> "" Then
                If strLine.Contains(StringTable.GetString(7549)) Then
                    Dim strSplit As String() = strLine.Split(":")
                    ' This runs once per matching line, and each run sets the same text.
                    button2.Text = StringTable.GetString(2644) & textFilesCombo.SelectedItem
                    comNameCombo.Items.Add(strSplit(1))
                End If
            End If
        Loop
        reader2.Close()
        reader2.Dispose()
        reader2 = Nothing
        comNameCombo.EndUpdate()
        ' Setting index 0 needs at least one combo entry, or ArgumentOutOfRangeException is
        ' raised.
        comNameCombo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Fills weaponCombo and accessoryCombo from the text file, then lists named slots from the
    ''' data file and counts them into two groups shown by ThirdLabel and ThirteenthLabel.
    ''' </summary>
    Private Sub LoadEntryTable(ByVal fileName As String)
        If ItemListView.Items.Count > 0 Then ItemListView.Items.Clear()
        Dim cItem As Integer
        Dim trpItem As Integer
        Dim iHandle As ItemHandler
        Dim dataReader As Reader
        Dim reader2 As StreamReader
        Dim dbFile As String = Application.StartupPath & StringTable.GetString(7354) & fileName
        If dbFile Is Nothing OrElse Not File.Exists(dbFile) OrElse FileLen(dbFile) = 0 Then
            Throw New FileNotFoundException(StringTable.GetString(7552))
        End If
        reader2 = New StreamReader(New FileStream(dbFile, FileMode.Open, FileAccess.Read, FileShare.None))
        weaponCombo.BeginUpdate()
        weaponCombo.Items.Clear()
        accessoryCombo.Items.Clear()
        Dim strLine As String
        Dim strSplit As String()
        Dim tName As String
        Dim lvItem As ListViewItem
        Dim lb As String()
        Do While reader2.Peek() <> -1
            strLine = reader2.ReadLine()
            If strLine.Replace(StringTable.GetString(7320), "") <> "" Then
                If strLine.Contains(StringTable.GetString(7549)) Then
                    strSplit = strLine.Split(":")
                    ' Field 0 decides the combo: if it contains the given string, field 1 goes to
                    ' weaponCombo, and otherwise to accessoryCombo.
                    If strSplit(0).Contains(StringTable.GetString(7583)) Then
                        weaponCombo.Items.Add(strSplit(1))
                    Else
                        accessoryCombo.Items.Add(strSplit(1))
                    End If
                End If
            End If
        Loop
        reader2.Close()
        reader2.Dispose()
        reader2 = Nothing
        weaponCombo.EndUpdate()
        ' Both combos need at least one entry for index 0 to be valid.
        weaponCombo.SelectedIndex = 0
        accessoryCombo.SelectedIndex = 0
        iHandle = New ItemHandler(dbFile)
        TwelfthLabel.Text = StringTable.GetString(7590)
        SecondLabel.Text = StringTable.GetString(7599)
        trpItem = 0
        cItem = 0
        ' This file is read little-endian, unlike the big-endian read in LoadItemTable.
        dataReader = New Reader(_dataFilePath, Endian.Little, 0L, FileAccess.Read, FileShare.ReadWrite)
        ' Scans 501 slots (0 through 500), each 28 bytes long, starting at byte 283792. For
        ' example, slot 2 starts at 283792 + 56 = 283848.
        For i As UInteger = 0 To 500 Step 1
            dataReader.Position = 283792 + (i * 28)
            ' A slot whose single leading ASCII character contains the given string is skipped.
            tName = dataReader.ReadAsciiString(1)
            If tName.Contains(StringTable.GetString(7608)) Then
                Continue For
            End If
            tName = dataReader.ReadString(11)
            ' The next iteration sets Position absolutely, so this advance does not affect where
            ' the next slot is read.
            dataReader.Position += 17
            If tName Is Nothing OrElse tName = "" Then Continue For
            lvItem = New ListViewItem(iHandle.GetItem(tName).ToString())
            ' The name is split on '_'. If the first part contains the given string, the row gets
            ' two fixed columns and counts toward trpItem. Otherwise the second part goes to
            ' ResolveLocaleText and the row counts toward cItem, so those names need a '_'.
            lb = tName.Split("_")
            If lb(0).Contains(StringTable.GetString(7613)) Then
                lvItem.SubItems.Add(StringTable.GetString(7620))
                lvItem.SubItems.Add(StringTable.GetString(7641))
                trpItem += 1
            Else
                lvItem.SubItems.Add(StringTable.GetString(7650))
                lvItem.SubItems.Add(ResolveLocaleText(lb(1)))
                cItem += 1
            End If
            ItemListView.Items.Add(lvItem)
            ' Pumping messages here lets the list and counter labels repaint during the 501-slot
            ' scan, though other UI events can also run mid-load.
            Application.DoEvents()
            ThirdLabel.Text = CStr(trpItem)
            ThirteenthLabel.Text = CStr(cItem)
        Next
        dataReader.Close(True, True)
    End Sub

    ''' <summary>
    ''' Maps one of nine names to an image and a display text. TextOrImage True returns the image
    ''' and False returns the text, and any unlisted name yields Nothing for both.
    ''' </summary>
    Private Function GetIconByName(ByVal Value As String, ByVal TextOrImage As Boolean) As Object
        Dim iconText As String
        Dim iconImage As Image
        Select Case Value
            Case StringTable.GetString(7663)
                iconImage = Resources2.Image0E
                iconText = StringTable.GetString(2285)
                Exit Select
            Case StringTable.GetString(7668)
                iconImage = Resources2.Image0B
                iconText = StringTable.GetString(2252)
                Exit Select
            Case StringTable.GetString(7673)
                iconImage = Resources2.Image0D
                iconText = StringTable.GetString(2270)
                Exit Select
            Case StringTable.GetString(7678)
                iconImage = Resources2.Image11
                iconText = StringTable.GetString(2309)
                Exit Select
            Case StringTable.GetString(7683)
                iconImage = Resources2.Image09
                iconText = StringTable.GetString(2226)
                Exit Select
            Case StringTable.GetString(7688)
                iconImage = Resources2.Image10
                iconText = StringTable.GetString(2294)
                Exit Select
            Case StringTable.GetString(7693)
                iconImage = Resources2.Image0A
                iconText = StringTable.GetString(2235)
                Exit Select
            Case StringTable.GetString(7698)
                iconImage = Resources2.Image0C
                iconText = StringTable.GetString(2261)
                Exit Select
            Case StringTable.GetString(7703)
                iconImage = Resources2.No_person
                iconText = StringTable.GetString(2320)
                Exit Select
            Case Else
                iconImage = Nothing
                iconText = Nothing
                Exit Select
        End Select
        If TextOrImage Then
            Return iconImage
        Else
            Return iconText
        End If
    End Function

    ''' <summary>
    ''' Reverse lookup keyed on the display texts GetIconByName produces, so
    ''' GetImageByName(GetIconByName(x, False)) returns GetIconByName(x, True), and unknown text
    ''' yields Nothing.
    ''' </summary>
    Private Function GetImageByName(ByVal Value As String) As Object
        Dim iconImage As Image
        Select Case Value
            Case StringTable.GetString(2226)
                iconImage = Resources2.Image09
                Exit Select
            Case StringTable.GetString(2235)
                iconImage = Resources2.Image0A
                Exit Select
            Case StringTable.GetString(2252)
                iconImage = Resources2.Image0B
                Exit Select
            Case StringTable.GetString(2261)
                iconImage = Resources2.Image0C
                Exit Select
            Case StringTable.GetString(2270)
                iconImage = Resources2.Image0D
                Exit Select
            Case StringTable.GetString(2285)
                iconImage = Resources2.Image0E
                Exit Select
            Case StringTable.GetString(2294)
                iconImage = Resources2.Image10
                Exit Select
            Case StringTable.GetString(2309)
                iconImage = Resources2.Image11
                Exit Select
            Case StringTable.GetString(2320)
                iconImage = Resources2.No_person
                Exit Select
            Case Else
                iconImage = Nothing
                Exit Select
        End Select
        Return iconImage
    End Function
End Class
