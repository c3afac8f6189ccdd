Imports System.IO.Compression
Imports Final_Fantasy_XIII_2

Public Class CompressionTests

    ''' <summary>
    ''' Forty copies of a 21-byte phrase make 840 bytes; the repetition is what lets both formats
    ''' come out shorter than the input.
    ''' </summary>
    Private ReadOnly _plain As Byte() = Text.Encoding.ASCII.GetBytes(String.Concat(Enumerable.Repeat("item 7583_A count 99;", 40)))

    <Fact>
    Public Sub GZipRoundTripsAndWritesARealGZipStream()
        Dim packed As Byte() = New Compression.GZip().TransformBlock(_plain, Compression.Mode.Compress)
        Assert.True(packed.Length < _plain.Length)
        Dim framework As New MemoryStream()
        ' Decoding with the framework's own stream shows the output is standard GZip, not just
        ' readable by the same class.
        Using unzip As New GZipStream(New MemoryStream(packed), CompressionMode.Decompress)
            unzip.CopyTo(framework)
        End Using
        Assert.Equal(_plain, framework.ToArray())
        Assert.Equal(_plain, New Compression.GZip().TransformBlock(packed, Compression.Mode.Decompress))
        ' From 5UI and 10UI the test expects bytes 5 to 9 back, five bytes in all, so the second
        ' number marks an end position, not a length.
        Assert.Equal(_plain.Skip(5).Take(5), New Compression.GZip().TransformBlock(New Compression.GZip().TransformBlock(_plain, 5UI, 10UI, Compression.Mode.Compress), Compression.Mode.Decompress))
    End Sub

    <Fact>
    Public Sub DeflateRoundTripsAndWritesARealDeflateStream()
        Dim packed As Byte() = New Compression.Deflate().TransformBlock(_plain, Compression.Mode.Compress)
        Assert.True(packed.Length < _plain.Length)
        Dim framework As New MemoryStream()
        ' The same check, this time with the framework's DeflateStream.
        Using inflate As New DeflateStream(New MemoryStream(packed), CompressionMode.Decompress)
            inflate.CopyTo(framework)
        End Using
        Assert.Equal(_plain, framework.ToArray())
        Assert.Equal(_plain, New Compression.Deflate().TransformBlock(packed, Compression.Mode.Decompress))
        Assert.Equal(_plain.Skip(5).Take(5), New Compression.Deflate().TransformBlock(New Compression.Deflate().TransformBlock(_plain, 5UI, 10UI, Compression.Mode.Compress), Compression.Mode.Decompress))
    End Sub

End Class
