' Stand-in for the external save-crypt tool that decrypter.vb writes out and starts (the
' program's ff13/ff13_2 resources are this program's bytes). The real tool can't be had, so
' this one turns the file in place with a plain reversible transform: "-e <file>" adds &H5A to
' every byte, "-d <file>" takes it off again.
Module Program
    Function Main(ByVal args As String()) As Integer
        If args.Length < 2 OrElse (args(0) <> "-e" AndAlso args(0) <> "-d") Then
            Console.Error.WriteLine("usage: SaveCrypt -e|-d <file>")
            Return 1
        End If
        Dim path As String = String.Join(" ", args, 1, args.Length - 1)
        Dim shift As Integer = If(args(0) = "-e", &H5A, &H100 - &H5A)
        Dim data As Byte() = IO.File.ReadAllBytes(path)
        For i As Integer = 0 To data.Length - 1
            data(i) = CByte((data(i) + shift) And &HFF)
        Next
        IO.File.WriteAllBytes(path, data)
        Return 0
    End Function
End Module
