' Fills the form's lists from two sources: the open save data, read through a Reader at fixed
' offsets, and a colon-separated text file in a folder under the application's startup path.
' LoadEntries reads a counted run of 16-byte names, each followed by a two-byte quantity, and then
' fills ComboBox02 from the text file. LoadTextTable fills COM_WEAP and COM_ACC from the text file
' and then scans a fixed table of 18-byte save records into ListView3. Both translate raw names
' through an ItemHandler built from the same text file, and both call DoEvents inside their loops
' so the form keeps repainting.
Option Strict Off
Option Explicit On

Imports CLKsFATXLib
Imports ISOLib
Imports System.IO

Partial Public NotInheritable Class Main
    Inherits Form

    ''' <summary>
    ''' e names the text file inside the data folder. k is a one-based offset into the save, so the
    ''' count is read at k - 1 as a big-endian 32-bit integer and kept in _currentIndex.
    ''' </summary>
    Private Sub LoadEntries(ByVal e As String, ByVal k As Long)
        If ListView01.Items.Count > 0 Then ListView01.Items.Clear()

        Dim FullItemList As ItemHandler, ListItem As ListViewItem
        Dim Bin As Reader, ItemTxt As StreamReader, ListItemCount As UShort

        Dim filePath As String = Path.Combine(Application.StartupPath, StringTable.GetString(13060), e)
        ' A missing or zero-length file stops loading before the save is opened, with a message
        ' taken from the string table.
        If filePath Is Nothing OrElse Not IO.File.Exists(filePath) OrElse FileLen(filePath) = 0 Then Throw New Exception(StringTable.GetString(7517))

        FullItemList = New ItemHandler(filePath)

        Bin = New Reader(save, Endian.Big, 0L, FileAccess.Read, FileShare.ReadWrite)
        Bin.Position = k - 1
        _currentIndex = Bin.ReadInt32()

        Label02.Text = StringTable.GetString(7544) & _currentIndex

        Dim StringInfo As String, LineInfo As String, Splitting As String()

        For ItemNum As Integer = 0 To _currentIndex - 1
            Application.DoEvents()
            StatusLabel.Text = FormatStatusText(ProgressText(ItemNum, _currentIndex, 0) & StringTable.GetString(13266))
            StringInfo = Bin.ReadString(16)
            ' When a name holds the marker string, the record is skipped without reading its
            ' two-byte count, so the next pass resumes right after those 16 name bytes.
            If StringInfo Is Nothing OrElse StringInfo.Contains(StringTable.GetString(9511)) Then Continue For

            Try
                StringInfo = FullItemList.ReplaceHexigit(StringInfo).Trim()
            Catch ' If an exception is thrown, just continue with the information the program assigned.
            End Try

            ListItem = New ListViewItem(StringInfo)
            ListItemCount = Bin.ReadUInt16()
            ListItem.SubItems.Add(CStr(ListItemCount))
            ' Rows whose count is zero stay out of the list, so Label03 counts only entries with a
            ' nonzero quantity.
            If Not ListItemCount = 0 Or ListItemCount >= 99 Then ListView01.Items.Add(ListItem)
        Next

        StatusLabel.Text = FormatStatusText(StringTable.GetString(876))
        Label03.Text = CStr(ListView01.Items.Count)

        Bin.SettingsReaders(True, True)

        Bin.CloseIO()

        ComboBox02.Items.Clear()

        ItemTxt = New StreamReader(New FileStream(filePath, FileMode.Open, FileAccess.Read, FileShare.None))

        ComboBox02.BeginUpdate()

        Do While ItemTxt.Peek() <> -1
            LineInfo = ItemTxt.ReadLine()
            ' A line is used only if it keeps some text once string 7320 is removed and it holds
            ' the 7549 marker. The text between its first and second colon becomes the entry, and
            ' anything after a second colon is dropped.
            If LineInfo.Replace(StringTable.GetString(7320), "") <> "" Then
                If LineInfo.Contains(StringTable.GetString(7549)) Then
                    Splitting = LineInfo.Split(":"c)
                    ComboBox02.Items.Add(Splitting(1))
                End If
            End If
        Loop

        ItemTxt.Close()
        ItemTxt.Dispose()
        ItemTxt = Nothing

        ComboBox02.EndUpdate()
    End Sub

    Private Sub LoadTextTable(ByVal e As String)
        If ListView3.Items.Count > 0 Then ListView3.Items.Clear()

        Dim Bin As Reader, ListItem As ListViewItem, _
            StringInfo As String, Splitting As String()

        Dim filePath As String = Path.Combine(Application.StartupPath, StringTable.GetString(13060), e)
        If filePath Is Nothing OrElse Not IO.File.Exists(filePath) OrElse FileLen(filePath) = 0 Then Throw New Exception(StringTable.GetString(7552))

        Dim ItemTxt As StreamReader = New StreamReader(New FileStream(filePath, FileMode.Open, FileAccess.Read, FileShare.None))

        COM_WEAP.Items.Clear()
        COM_ACC.Items.Clear()

        COM_WEAP.BeginUpdate()

        Do While ItemTxt.Peek() <> -1
            StringInfo = ItemTxt.ReadLine()
            If StringInfo.Replace(StringTable.GetString(7320), "") <> "" Then
                If StringInfo.Contains(StringTable.GetString(7549)) Then
                    Splitting = StringInfo.Split(":"c)
                    ' A line whose first field contains string 7583 goes to COM_WEAP; every other
                    ' marked line goes to COM_ACC.
                    If Splitting(0).Contains(StringTable.GetString(7583)) Then COM_WEAP.Items.Add(Splitting(1)) Else COM_ACC.Items.Add(Splitting(1))
                End If
            End If
        Loop

        ItemTxt.Close()
        ItemTxt.Dispose()
        ItemTxt = Nothing

        COM_WEAP.EndUpdate()

        ' Setting index 0 raises an exception if the text file gave either combo box no entries.
        COM_WEAP.SelectedIndex = 0
        COM_ACC.SelectedIndex = 0

        Dim FullItemList As ItemHandler, ItemCount As UInteger

        FullItemList = New ItemHandler(filePath)

        Label47.Text = StringTable.GetString(13299)
        Label43.Text = StringTable.GetString(7599)

        Dim CLO1Count As Integer = 0, CLO2Count As Integer = 0

        Bin = New Reader(save, Endian.Little, 0L, FileAccess.Read, FileShare.ReadWrite)

        ' The table has 398 fixed slots of 18 bytes starting at offset 365888; slot 2, for
        ' example, starts at 365888 + 2 * 18 = 365924. Position is set absolutely on each pass, so
        ' the reads inside the loop never drift.
        For ItemCount = 0 To 397
            Application.DoEvents()
            StatusLabel.Text = FormatStatusText(ProgressText(1, 397, 0) & StringTable.GetString(13306))
            Bin.Position = 365888 + ItemCount * 18
            StringInfo = Bin.ReadHexString(1)
            ' The first byte of each slot is read as hex, and a slot whose byte contains string
            ' 7608 is skipped.
            If StringInfo.Contains(StringTable.GetString(7608)) Then Continue For
            StringInfo = Bin.ReadString(11)
            Bin.Position += 7
            If StringInfo IsNot Nothing AndAlso StringInfo <> "" Then
                ListItem = New ListViewItem(FullItemList.ReplaceHexigit(StringInfo).Trim())
                ' The raw name is split on underscores, not the translated one. A first part
                ' containing string 7613 adds to CLO2Count. Otherwise the lowercase second part
                ' picks the second column: one match adds to CLO1Count, and a name matching
                ' neither string gets a single column.
                Splitting = StringInfo.Split("_"c)
                If Splitting(0).Contains(StringTable.GetString(7613)) Then
                    ListItem.SubItems.Add(StringTable.GetString(7620))
                    ListItem.SubItems.Add(StringTable.GetString(7641))
                    CLO2Count += 1
                Else
                    ListItem.SubItems.Add(StringTable.GetString(7650))
                    If Splitting(1).ToLower().Contains(StringTable.GetString(13343)) Then
                        ListItem.SubItems.Add(StringTable.GetString(13350))
                    ElseIf Splitting(1).ToLower().Contains(StringTable.GetString(13361)) Then
                        ListItem.SubItems.Add(StringTable.GetString(13368))
                        CLO1Count += 1
                    End If
                End If
                ListView3.Items.Add(ListItem)

                Application.DoEvents()

                Label49.Text = CStr(CLO2Count)
                Label48.Text = CStr(CLO1Count)
            End If
        Next

        StatusLabel.Text = FormatStatusText(StringTable.GetString(876))

        Bin.SettingsReaders(True, True)
    End Sub

End Class
