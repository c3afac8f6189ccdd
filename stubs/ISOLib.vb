' Stand-in for ISOLib, the outside library that opens and re-signs Xbox 360 CON packages.
' It can't be had here, so a package is a plain file: the header keeps "CON " at 0 and the
' fields the program reads at their offsets (title id 0x360, title tag 0x364, console id 876,
' profile id 881, device id 1021, icon length 5906, icon from 5914); a SHA-1 of everything
' from 0x344 to the end sits at 0x32C; the inner files follow at 0xA000 as a big-endian Int32
' count and, for each file, Int32 name length, ASCII name, Int32 data length, data.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace ISOLib.CONPackage

    Public NotInheritable Class Initialize
        Implements IDisposable

        Public Const HashOffset As Integer = &H32C
        Public Const SignedFrom As Integer = &H344
        Public Const TableOffset As Integer = &HA000

        Private ReadOnly _path As String
        Private ReadOnly _files As New List(Of KeyValuePair(Of String, Byte()))

        Public Sub New(ByVal path As String)
            _path = path
            Dim data As Byte() = IO.File.ReadAllBytes(path)
            If data.Length < TableOffset + 4 OrElse Encoding.ASCII.GetString(data, 0, 4) <> "CON " Then Throw New InvalidDataException("Not a CON package")
            Dim pos As Integer = TableOffset
            Dim count As Integer = ReadInt32(data, pos)
            For i As Integer = 1 To count
                Dim nameLength As Integer = ReadInt32(data, pos)
                Dim name As String = Encoding.ASCII.GetString(data, pos, nameLength)
                pos += nameLength
                Dim length As Integer = ReadInt32(data, pos)
                _files.Add(New KeyValuePair(Of String, Byte())(name, data.Skip(pos).Take(length).ToArray()))
                pos += length
            Next
        End Sub

        ''' <summary>Writes the inner file of that name (any case) to destination.</summary>
        Public Function ExtractFile(ByVal name As String, ByVal destination As String) As Boolean
            Dim index As Integer = IndexOf(name)
            If index < 0 Then Return False
            IO.File.WriteAllBytes(destination, _files(index).Value)
            Return True
        End Function

        Public Function ReplaceFile(ByVal data As Byte(), ByVal name As String) As Boolean
            Dim index As Integer = IndexOf(name)
            If index < 0 Then Return False
            _files(index) = New KeyValuePair(Of String, Byte())(_files(index).Key, data)
            Return True
        End Function

        ''' <summary>
        ''' Rewrites the package with the header as the file holds it now and stores the SHA-1 of its
        ''' contents in the header.
        ''' </summary>
        Public Function Save() As Boolean
            Using buffer As New MemoryStream()
                buffer.Write(IO.File.ReadAllBytes(_path), 0, TableOffset)
                WriteInt32(buffer, _files.Count)
                For Each entry In _files
                    WriteInt32(buffer, entry.Key.Length)
                    buffer.Write(Encoding.ASCII.GetBytes(entry.Key), 0, entry.Key.Length)
                    WriteInt32(buffer, entry.Value.Length)
                    buffer.Write(entry.Value, 0, entry.Value.Length)
                Next
                Dim bytes As Byte() = buffer.ToArray()
                Using sha As SHA1 = SHA1.Create()
                    Array.Copy(sha.ComputeHash(bytes, SignedFrom, bytes.Length - SignedFrom), 0, bytes, HashOffset, 20)
                End Using
                IO.File.WriteAllBytes(_path, bytes)
            End Using
            Return True
        End Function

        Public Function SaveSTFS() As Boolean
            Return Save()
        End Function

        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Private Function IndexOf(ByVal name As String) As Integer
            Return _files.FindIndex(Function(f) String.Equals(f.Key, name, StringComparison.OrdinalIgnoreCase))
        End Function

        Private Shared Function ReadInt32(ByVal data As Byte(), ByRef pos As Integer) As Integer
            Dim value As Integer = (CInt(data(pos)) << 24) Or (CInt(data(pos + 1)) << 16) Or (CInt(data(pos + 2)) << 8) Or data(pos + 3)
            pos += 4
            Return value
        End Function

        Private Shared Sub WriteInt32(ByVal stream As Stream, ByVal value As Integer)
            stream.Write(New Byte() {CByte((value >> 24) And &HFF), CByte((value >> 16) And &HFF), CByte((value >> 8) And &HFF), CByte(value And &HFF)}, 0, 4)
        End Sub
    End Class

End Namespace
