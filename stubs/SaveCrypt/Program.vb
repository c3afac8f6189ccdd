' Stand-in for the external save-crypt tool that decrypter.vb writes out and starts (the
' program's ff13/ff13_2 resources are this program's bytes). The real tool can't be had, so
' this one turns the file in place with a plain reversible transform. "-e <file>" adds &H5A to
' every byte and puts a header before them that carries "DATABASE01" at &H110, the mark the
' program's encrypt and decrypt checks look for; "-d <file>" takes the header off and the &H5A
' off again.
Module Program
    Const HeaderLength As Integer = &H120

    Function Main(ByVal args As String()) As Integer
        If args.Length < 2 OrElse (args(0) <> "-e" AndAlso args(0) <> "-d") Then
            Console.Error.WriteLine("usage: SaveCrypt -e|-d <file>")
            Return 1
        End If
        Dim path As String = String.Join(" ", args, 1, args.Length - 1)
        Dim data As Byte() = IO.File.ReadAllBytes(path)
        Dim encrypt As Boolean = args(0) = "-e"
        Dim output(If(encrypt, data.Length + HeaderLength, data.Length - HeaderLength) - 1) As Byte
        If encrypt Then Text.Encoding.ASCII.GetBytes("DATABASE01").CopyTo(output, &H110)
        For i As Integer = 0 To If(encrypt, data.Length, output.Length) - 1
            If encrypt Then
                output(HeaderLength + i) = CByte((data(i) + &H5A) And &HFF)
            Else
                output(i) = CByte((data(HeaderLength + i) + &H100 - &H5A) And &HFF)
            End If
        Next
        IO.File.WriteAllBytes(path, output)
        Return 0
    End Function
End Module
