' Writes the monster rows shown in a list view back into an open save file at fixed byte offsets,
' and resets the form's state when a file or drive is closed. WriteMonsterDataToSave looks up each
' row's data through MonsterHandler, reading the text file whose path extrMonsterlist stores in
' monsterlist. extrMonsterlist must therefore run before an export, and the export deletes that
' file when it finishes. closefile always calls ResetFileData, but closedrive calls it only when
' driveon is set; ResetFileData disposes saveinfo and zeroes the editor controls.
Imports CLKsFATXLib.Streams
Imports ISOLib

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Monster Export"
    ''' <summary>
    ''' Red rows are removed and skipped. Kept rows are packed by the running index I2, so a removed
    ''' row leaves no gap. Kept row k gets an 18-byte entry at 322700 + k*18 and a 678-byte record
    ''' at 393984 + k*678; for k = 2 these are 322736 and 395340.
    ''' </summary>
    Private Sub WriteMonsterDataToSave()

        Me.Refresh()
        Dim I2 As Integer
        Dim Monsters As Writer
        ' Little endian is the writer's default, and single writes below override it with big
        ' endian.
        Monsters = New Writer(save, Endian.Little, 0, IO.FileMode.Open, IO.FileAccess.Write, IO.FileShare.ReadWrite)
        Dim Mons As MonsterHandler
        Dim value1, value2, value3, value4, value5 As String
        ' With no rows, I2 keeps its default of 0, so the count written at the end is zero.
        If ListView02.Items.Count = 0 Then
            ' The header value is written whether or not any rows remain.
            Monsters.Position = 393984
            Monsters.WriteInt32(135600)
        Else
            Monsters.Position = 393984
            Monsters.WriteInt32(135600)
            I2 = 0
            Mons = New MonsterHandler(monsterlist)
            For Each i As ListViewItem In ListView02.Items
                ' DoEvents lets the status label repaint and keeps the form responsive during a
                ' long loop.
                Application.DoEvents()
                StatusLabel.Text = FormatStatusText(FormatStatusText(ProgressText(i.Index, ListView02.Items.Count, 0) & ""))
                If i.BackColor = Color.Red Then
                    i.Remove()
                    ' M_CurrentCount must hold numeric text here, or CDbl throws.
                    M_CurrentCount.Text = CStr(CDbl(M_CurrentCount.Text) - 1)
                Else
                    ' Each field is found by the id text in the row's first column.
                    value1 = Mons.FindEnemyBasedOnId(i.SubItems(0).Text).EntryCode
                    value2 = Mons.FindEnemyBasedOnId(i.SubItems(0).Text).InternalName
                    value3 = Mons.FindEnemyBasedOnId(i.SubItems(0).Text).BaseData
                    value4 = Mons.FindEnemyBasedOnId(i.SubItems(0).Text).SkillData
                    value5 = Mons.FindEnemyBasedOnId(i.SubItems(0).Text).ExtraData
                    Monsters.Position = 322700 + I2 * 18
                    Monsters.WriteHex(value1)
                    Monsters.Position = 393984 + I2 * 678
                    Monsters.WriteString(value2)
                    ' The base data starts 38 bytes past the point where the name write leaves the
                    ' writer.
                    Monsters.Position += 38
                    Monsters.WriteHex(value3)
                    Monsters.Position = 393984 + I2 * 678 + 490
                    Monsters.WriteHex(value4)
                    Monsters.Position = 393984 + I2 * 678 + 633
                    Monsters.WriteHex(value5)
                    ' These three big-endian integers follow straight after the extra data, taken
                    ' from columns 1 to 3.
                    Monsters.Write(CInt(i.SubItems(1).Text), Endian.Big)
                    Monsters.Write(CInt(i.SubItems(2).Text), Endian.Big)
                    Monsters.Write(CInt(i.SubItems(3).Text), Endian.Big)
                    Monsters.Position += 3
                    ' Column 4 is scaled by ten into one signed byte, so 1.5 is stored as 15.
                    ' Anything above 12.7 overflows CSByte and throws.
                    Monsters.Write(CSByte(CDbl(i.SubItems(4).Text) * 10))
                    Monsters.Write(255, Endian.Big)
                    ' Resetting the colour clears any marking on rows that were written.
                    i.BackColor = Color.White
                    I2 = I2 + 1
                End If
            Next
        End If
        ' The number of monsters kept goes where LoadMonsters reads it.
        Monsters.Position = 322696
        ' The count is big-endian and covers only the rows written, not the red ones removed.
        Monsters.Write(I2, Endian.Big)
        Monsters.Close()
        Monsters.Dispose(True, True)

        ' Deleting the list means extrMonsterlist has to run again before the next export.
        IO.File.Delete(monsterlist)

        StatusLabel.Text = FormatStatusText(FormatStatusText(""))

    End Sub

#End Region

    ''' <summary>
    ''' File.Create makes or truncates the file and is closed first so the FileStream can open it.
    ''' The Editor Files folder must already exist, or Create throws.
    ''' </summary>
    Public Sub extrMonsterlist()

        Dim LastModed As String = Singletons.Resources2.Monsters
        IO.File.Create(Application.StartupPath & "\Editor Files\monsterlist.txt").Close()
        monsterlist = Application.StartupPath & "\Editor Files\monsterlist.txt"
        Dim sw As New IO.StreamWriter(New IO.FileStream(monsterlist, IO.FileMode.Open, IO.FileAccess.Write))
        sw.WriteLine(LastModed)
        sw.Flush()
        sw.Close()

    End Sub

#Region "Enable"
    ''' <summary>
    ''' Only the Save menu item follows this flag.
    ''' </summary>
    Public WriteOnly Property enable() As Boolean
        Set(ByVal value As Boolean)
            SaveToolStripMenuItem.Enabled = value
        End Set
    End Property
#End Region

#Region "Close File"

    ''' <summary>
    ''' Clears the path and the drive and FTP flags before resetting the fields, so nothing still
    ''' points at the closed file.
    ''' </summary>
    Public Sub closefile()

        Me.enable = False
        driveon = False
        FTPLoaded = False
        FilePath = Nothing
        ResetFileData()

    End Sub

#End Region

#Region "Close Drive"

    Public Sub closedrive()

        Drives.Enabled = False

        ' A drive that was in use resets the editor fields; otherwise only the Fatxplorer form's
        ' lists and saveinfo are cleared.
        If driveon Then
            ResetFileData()
            Me.Update()
            driveon = False
            StatusLabel.Text = ""

        Else
            ' Mono's hot tracking keeps the row under the pointer after Clear and reads it on the next move.
            My.Forms.Fatxplorer.listView1.HotTracking = False
            My.Forms.Fatxplorer.listView1.Items.Clear()
            My.Forms.Fatxplorer.ProfileID.Items.Clear()
            My.Forms.Fatxplorer.ProfileID.Text = ""
            My.Forms.Fatxplorer.Save_name.Items.Clear()
            My.Forms.Fatxplorer.Save_name.Text = ""

            If saveinfo IsNot Nothing Then
                saveinfo.Dispose()
            End If
            saveinfo = Nothing
            driveon = False
            StatusLabel.Text = ""

        End If
        Media.SystemSounds.Asterisk.Play()

    End Sub

#End Region

#Region "File Handler"

    ''' <summary>
    ''' Labels are emptied only when their list view held rows, so labels beside an already empty
    ''' list keep their text.
    ''' </summary>
    Private Sub ResetFileData()

        If saveinfo IsNot Nothing Then
            saveinfo.Dispose()
        End If
        saveinfo = Nothing

        Strengt.Value = 0
        Magic.Value = 0
        Strengt2.Value = 0
        Magic2.Value = 0
        ATB.SelectedIndex = -1
        ATB2.SelectedIndex = -1
        cap.Value = 0
        cap2.Value = 0
        HP.Value = 0
        CP.Value = 0
        HP2.Value = 0
        CP2.Value = 0
        Gil.Value = 0
        Timeplayed.Text = ""
        Scene.Text = ""
        COM_ACC.Items.Clear()
        ComboBox02.Items.Clear()
        COM_WEAP.Items.Clear()
        ComboBox04.Items.Clear()
        NumericUpDown04.Value = 0
        NumericUpDown03.Value = 0
        NumericUpDown02.Value = 0
        NumericUpDown01.Value = 0

        If ListView01.Items.Count > 0 Then
            ListView01.Items.Clear()
            Label03.Text = ""
        End If
        If ListView02.Items.Count > 0 Then
            ListView02.Items.Clear()
            Label48.Text = ""
            Label49.Text = ""
        End If
        If ListView3.Items.Count > 0 Then
            ListView3.Items.Clear()
            M_CurrentCount.Text = ""
        End If

    End Sub

#End Region

End Class
