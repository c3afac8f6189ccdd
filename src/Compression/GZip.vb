Option Explicit On
Option Strict On
Option Infer Off

Imports System.IO.Compression

Namespace Compression
 ''' <summary>
 ''' Compresses or decompresses byte arrays in the gzip format through a GZipStream, collecting
 ''' output in a MemoryStream that is copied to a new array.
 ''' </summary>
 Public NotInheritable Class GZip

#Region " Private Members "
  ''' <summary>
  ''' Holds the GZipStream of the latest call, which TransformBlock replaces each time and closes
  ''' before returning.
  ''' </summary>
  Private BufferStream As GZipStream
#End Region

#Region " Constructor "
  ''' <summary>
  ''' Create a new GZip object
  ''' </summary>
  Public Sub New()

  End Sub
#End Region

#Region " Methods "
  ''' <summary>
  ''' Compresses or decompresses Buffer
  ''' </summary>
  Public Function TransformBlock(ByVal Buffer() As Byte, ByVal Index As UInteger, ByVal Length As UInteger, ByVal Mode As Mode) As Byte()
   If (Buffer Is Nothing) Then Return Nothing
   Dim InStream As System.IO.MemoryStream = New System.IO.MemoryStream(Buffer)
   InStream.Position = Index
   Dim OutStream As System.IO.MemoryStream = New System.IO.MemoryStream()
   If (Mode = Compression.Mode.Compress) Then
    Me.BufferStream = New GZipStream(OutStream, CompressionMode.Compress, True)
   Else
    ' Decompression reads from InStream starting at Index, so Buffer must hold gzip data from that
    ' offset on.
    Me.BufferStream = New GZipStream(InStream, CompressionMode.Decompress, True)
   End If
   ' In compress mode each pass copies one byte into the gzip stream, while in decompress mode the
   ' loop only flushes OutStream.
   For I As UInteger = Index To Length - 1UI
    If (Mode = Compression.Mode.Compress) Then Me.BufferStream.WriteByte(CByte(InStream.ReadByte()))
    OutStream.Flush()
   Next
   ' Closing the compressing stream writes the gzip trailer, and leaveOpen True at construction
   ' keeps OutStream usable for the read below.
   If (Mode = Compression.Mode.Compress) Then Me.BufferStream.Close() Else Me.BufferStream.CopyTo(OutStream)
   InStream.Close()
   InStream.Dispose()
   OutStream.Position = 0L
   Buffer = New Byte(CInt(OutStream.Length - 1L)) {}
   OutStream.Read(Buffer, 0, Buffer.Length)
   OutStream.Close()
   Me.BufferStream.Close()
   Me.BufferStream.Dispose()
   Return Buffer
  End Function
  ''' <summary>
  ''' Compresses or decompresses Buffer
  ''' </summary>
  Public Function TransformBlock(ByVal Buffer() As Byte, ByVal Length As UInteger, ByVal Mode As Mode) As Byte()
   ' Starting at index 0 makes Length a plain byte count.
   Return Me.TransformBlock(Buffer, 0UI, Length, Mode)
  End Function
  ''' <summary>
  ''' Compresses or decompresses Buffer
  ''' </summary>
  Public Function TransformBlock(ByVal Buffer() As Byte, ByVal Mode As Mode) As Byte()
   Return Me.TransformBlock(Buffer, 0UI, CUInt(Buffer.Length), Mode)
  End Function

  ''' <summary>
  ''' Release the resources used by this instance
  ''' </summary>
  Public Sub Dispose()
   Crap.DisposeObject(Me)
  End Sub
#End Region

 End Class
End Namespace
