Imports Final_Fantasy_XIII_2

Public Class ReaderWriterTests
    Implements IDisposable

    ''' <summary>
    ''' Path.GetTempFileName creates an empty file, so each test class instance gets its own scratch
    ''' file, which Dispose deletes once that test ends.
    ''' </summary>
    Private ReadOnly _file As String = Path.GetTempFileName()

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(_file)
    End Sub

    Private Function Read(ByVal endian As Endian) As Reader
        ' Reader starts at offset 0 and uses FileShare.ReadWrite, so a Writer on the same file can
        ' still be opened while it is open.
        Return New Reader(_file, endian, 0L, FileAccess.Read, FileShare.ReadWrite)
    End Function

    <Fact>
    Public Sub StringReadsDropNulKeepSpacesAndAdvanceExactly()
        ' The 18 bytes are "CON " (4), "DATABASE01" (10), three NULs and "X"; ReadString(11) takes
        ' the ten letters plus one NUL, and ReadAscii(2) takes the last two NULs.
        File.WriteAllBytes(_file, Text.Encoding.ASCII.GetBytes("CON DATABASE01" & vbNullChar & vbNullChar & vbNullChar & "X"))
        Dim r = Read(Endian.Little)
        Assert.Equal("CON ", r.ReadString(4))
        Assert.Equal("DATABASE01", r.ReadString(11))
        Assert.Equal("", r.ReadAscii(2))
        ' 4 + 11 + 2 bytes consumed puts the position at 17, right before "X".
        Assert.Equal(17L, r.Position)
        Assert.Equal("X", r.ReadAsciiString(1))
        r.CloseIO()
    End Sub

    <Fact>
    Public Sub HexTextRoundTripsAndAnOddLengthTakesALeadingZero()
        File.WriteAllBytes(_file, New Byte(5) {})
        Dim w As New Writer(_file, Endian.Big, 0L, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
        w.WriteHexString("0aFf")
        ' An odd count of digits is padded in front, so "14201" is written as the three bytes 01
        ' 42 01.
        w.WriteHex("14201")
        w.Close()
        Dim r = Read(Endian.Big)
        Dim hex As String = r.ReadHexString(2)
        Assert.Equal("0AFF", hex)
        Assert.Equal("014201", r.ReadHexString(3))
        r.Close(True, True)
        w = New Writer(_file, Endian.Big, 0L, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
        w.WriteHexString(hex)
        w.Close()
        Assert.Equal(New Byte() {&HA, &HFF}, File.ReadAllBytes(_file).Take(2).ToArray())
    End Sub

    <Fact>
    Public Sub NumbersFollowTheEndianUnlessACallNamesAnother()
        File.WriteAllBytes(_file, New Byte(9) {})
        Dim w As New Writer(_file, Endian.Little, 0L, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
        w.Write(1)
        w.Write(2, Endian.Big)
        w.Write(CShort(3))
        w.Close()
        ' The little-endian 1 is 01 00 00 00, the big-endian 2 is 00 00 00 02, and the short 3 is
        ' 03 00.
        Assert.Equal(New Byte() {1, 0, 0, 0, 0, 0, 0, 2, 3, 0}, File.ReadAllBytes(_file))
        Dim r = Read(Endian.Big)
        Assert.Equal(1, r.ReadInt32(Endian.Little))
        Assert.Equal(2, r.ReadInt32())
        ' The same 03 00 read big-endian gives &H300, which is 768.
        Assert.Equal(CShort(&H300), r.ReadInt16())
        r.Dispose(True, True)
    End Sub

    <Fact>
    Public Sub WriterWritesInPlaceWithoutTruncating()
        File.WriteAllBytes(_file, New Byte() {9, 9, 9, 9, 9, 9})
        Dim w As New Writer(_file, Endian.Big, 2L, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
        w.WriteString("AB")
        w.Write(CSByte(-1))
        w.Close()
        ' Writing starts at offset 2 and FileMode.Open keeps the length, so only bytes 2 to 4
        ' change.
        Assert.Equal(New Byte() {9, 9, 65, 66, 255, 9}, File.ReadAllBytes(_file))
    End Sub

    <Fact>
    Public Sub CloseCallsMayComeInAnyOrderAndRepeat()
        File.WriteAllBytes(_file, New Byte(3) {})
        Dim w As New Writer(_file, Endian.Big, 0L, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
        w.WriteByte(7)
        w.Dispose()
        w.Close(True, True)
        w.Flush()
        w.Dispose(True, True)
        Dim r = Read(Endian.Big)
        r.SettingsReaders(True, True)
        r.CloseIO()
        r.Close(True, False)
        ' FileShare.None throws if any handle is still open, so this proves every close path
        ' released the file.
        Using File.Open(_file, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
        End Using
        Assert.Equal(7, File.ReadAllBytes(_file)(0))
    End Sub

End Class
