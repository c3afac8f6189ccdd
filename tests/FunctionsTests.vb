Imports System.Drawing.Imaging
Imports Final_Fantasy_XIII_2

Public Class FunctionsTests
    Implements IDisposable

    Private ReadOnly _dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Deletes the folder recursively, so the subfolders and the file made by the listing test
        ' go with it.
        Directory.Delete(_dir, True)
    End Sub

    <Fact>
    Public Sub ByteArraysLoseInsertFillAndCompareBytes()
        Dim bytes As Byte() = {0, 1, 2, 3, 4, 5}
        ' RemoveByteAt returns a new array without index 2; the next assert shows the input array
        ' is left as it was.
        Assert.Equal(New Byte() {0, 1, 3, 4, 5}, Functions.RemoveByteAt(bytes, 2))
        Assert.Equal(New Byte() {0, 1, 2, 3, 4, 5}, bytes)
        ' RemoveByte drops every occurrence of the value, not just the first, so both 5s go.
        Assert.Equal(New Byte() {1, 1}, Functions.RemoveByte(New Byte() {5, 1, 5, 1}, 5))
        ' DeleteBytes takes a start and a count: from index 1, three bytes (1, 2, 3) are removed.
        ' A clone is passed so bytes stays intact for the later steps.
        Assert.Equal(New Byte() {0, 4, 5}, Functions.DeleteBytes(CType(bytes.Clone(), Byte()), 1UI, 3UI))
        ' InsertBytes copies 2 bytes from the source starting at its index 1 (8 and 9) into bytes
        ' at index 2. The old bytes 2 to 5 shift right, giving eight bytes.
        Assert.Equal(New Byte() {0, 1, 8, 9, 2, 3, 4, 5}, Functions.InsertBytes(New Byte() {7, 8, 9}, 1UI, bytes, 2UI, 2UI))
        Dim buffer As Byte() = CType(bytes.Clone(), Byte())
        ' The range runs from 2 up to but not including 4, so only indices 2 and 3 change.
        Functions.FillBuffer(buffer, 2UL, 4L, CByte(&HFF))
        Assert.Equal(New Byte() {0, 1, &HFF, &HFF, 4, 5}, buffer)
        ' With no end given, the fill runs from the start index to the end of the buffer.
        Functions.FillBuffer(buffer, 4UL, CByte(&HEE))
        Assert.Equal(New Byte() {0, 1, &HFF, &HFF, &HEE, &HEE}, buffer)
        ' With no range and no value, the whole buffer is zeroed.
        Functions.FillBuffer(buffer)
        Assert.Equal(New Byte(5) {}, buffer)
        Assert.True(Functions.CompareBytes(New Byte() {1, 2}, New Byte() {1, 2}))
        Assert.False(Functions.CompareBytes(New Byte() {1, 2}, New Byte() {1, 3}))
        ' Arrays of different length compare unequal when no count is given.
        Assert.False(Functions.CompareBytes(New Byte() {1, 2}, New Byte() {1, 2, 3}))
        ' With a count, only the first 2 bytes are compared, so the extra byte is ignored.
        Assert.True(Functions.CompareBytes(New Byte() {1, 2, 3}, New Byte() {1, 2}, 2))
    End Sub

    <Fact>
    Public Sub StringsAreComparedCheckedAndMeasured()
        Assert.True(Functions.CompareStrings("Save", "SAVE", StringComparison.OrdinalIgnoreCase))
        ' The comparison is case-sensitive unless a StringComparison is passed.
        Assert.False(Functions.CompareStrings("Save", "SAVE"))
        ' Upper-case letters and spaces pass; lower case and the empty string fail.
        Assert.True(Functions.IsValidXboxString("NEW GAME"))
        Assert.False(Functions.IsValidXboxString("New Game"))
        Assert.False(Functions.IsValidXboxString(""))
        ' LenB counts two bytes per character, so 4 characters give 8.
        Assert.Equal(8, Functions.LenB("SAVE"))
        ' The IsValid checks answer True when every character of the text is in their set.
        Assert.Equal({True, False}, {Functions.IsValidHex("0aF9"), Functions.IsValidHex("0aG9")})
        Assert.Equal({True, False}, {Functions.IsValidUnicode("00E9"), Functions.IsValidUnicode("00 E9")})
        ' Negative numbers fail the numeric check.
        Assert.Equal({True, False}, {Functions.IsValidNumeric(120), Functions.IsValidNumeric(-120)})
        ' Printable ASCII, including the space and the tilde, passes; a tab fails.
        Assert.Equal({True, False}, {Functions.IsValidASCII("Gil ~ 99"), Functions.IsValidASCII("Gil" & vbTab)})
        Assert.Equal({True, False}, {Functions.IsValidBitString("0110"), Functions.IsValidBitString("0120")})
    End Sub

    <Fact>
    Public Sub ArraysAreJoinedAndReversed()
        Dim target As Array = New Byte() {1, 2}
        ' target is passed by reference and replaced with a longer array. The Nothing source is
        ' skipped, so 2 + 1 + 2 bytes give five.
        Functions.CombineArrays(target, New Byte() {3}, Nothing, New Byte() {4, 5})
        Assert.Equal(New Byte() {1, 2, 3, 4, 5}, DirectCast(target, Byte()))
        Dim source As Array = New Byte() {6}
        ' A second call appends again, growing five bytes to six.
        Functions.CombineArrays(target, source)
        Assert.Equal(6, target.Length)
        Dim value As Byte() = {&H12, &H34, &H56, &H78}
        ' SwapSex reverses the byte order, so &H12345678 read big-endian becomes &H78563412.
        Assert.Equal(New Byte() {&H78, &H56, &H34, &H12}, Functions.SwapSex(value))
    End Sub

    <Fact>
    Public Sub StreamIsCopiedWholeAndKeepsItsPosition()
        Dim stream As New MemoryStream(New Byte() {9, 8, 7, 6, 5})
        ' The position is moved off zero to show that the copy still starts at the beginning and
        ' that the position is put back afterwards.
        stream.Position = 3
        Dim copy As Byte() = Nothing
        Functions.StreamToBuffer(stream, copy)
        Assert.Equal(New Byte() {9, 8, 7, 6, 5}, copy)
        Assert.Equal(3L, stream.Position)
        ' This checks only that a positive figure comes back.
        Assert.True(Functions.AvailableMemory() > 0UL)
    End Sub

    <Fact>
    Public Sub SizesRatiosPercentagesAndBitRangesAreWorkedOut()
        ' 1536 is 1.5 × 1024, so it shows as 1.5KB. 1048575 is one byte short of 1024², yet it
        ' still shows as 1MB.
        Assert.Equal({"512B", "1.5KB", "1MB", "2.25GB"}, {Functions.RoundBytes(512), Functions.RoundBytes(1536), Functions.RoundBytes(1048575), Functions.RoundBytes(2.25 * 1024 ^ 3)})
        ' 3 to 2 is reduced to a ratio against 1.
        Assert.Equal("1.5:1", Functions.GetRatio(3, 2))
        ' The third argument sets the decimal places, so 1/3 gives 33.33%.
        Assert.Equal("33.33%", Functions.GetPercentage(1, 3, 2))
        Assert.Equal({2L, 5L}, {Functions.GetSmallerNumber(5, 2), Functions.GetLargerNumber(2, 5)})
        ' PowMin and PowMax give the range of an n-bit integer. Signed 8-bit is -128 to 127,
        ' unsigned 8-bit is 0 to 255, and signed 64-bit tops out at Long.MaxValue.
        Assert.Equal({-128L, 127L, 255UL, 0, Long.MaxValue}, {Functions.PowMin(8), Functions.PowMax(8), Functions.PowMax(8, False), Functions.PowMin(8, False), Functions.PowMax(64)})
    End Sub

    <Fact>
    Public Sub ImagesAreShrunkAndReencoded()
        Using picture As New Bitmap(16, 8)
            ' The thumbnail takes exactly the requested width and height.
            Assert.Equal(New Size(4, 2), Functions.GetImageThumbnail(picture, 4, 2).Size)
            Dim png As Image = Functions.ConvertImageFormat(picture, ImageFormat.Png)
            ' ConvertImageFormat keeps the size, but the result reports PNG as its raw format.
            Assert.Equal(ImageFormat.Png.Guid, png.RawFormat.Guid)
            Assert.Equal(picture.Size, png.Size)
        End Using
    End Sub

    <Fact>
    Public Sub FoldersAreListedAndFilesMeasured()
        Directory.CreateDirectory(Path.Combine(_dir, "a", "b"))
        Dim save As String = Path.Combine(_dir, "save.bin")
        File.WriteAllBytes(save, New Byte(2) {})
        ' The listing holds top-level folders as well as files: "a" is in it, but "a\b" is not.
        Assert.Equal({Path.Combine(_dir, "a"), save}, Functions.GetFileListing(_dir))
        ' Passing False leaves folders out.
        Assert.Equal({save}, Functions.GetFileListing(_dir, False))
        ' The default search goes into subfolders. The result is sorted because the enumeration
        ' order isn't fixed.
        Assert.Equal({Path.Combine(_dir, "a"), Path.Combine(_dir, "a", "b")}, Functions.GetDirectoryListing(_dir).OrderBy(Function(p) p))
        Assert.Equal({Path.Combine(_dir, "a")}, Functions.GetDirectoryListing(_dir, SearchOption.TopDirectoryOnly))
        ' FileLen reports the three bytes written.
        Assert.Equal(3, Functions.FileLen(save))
    End Sub

End Class
