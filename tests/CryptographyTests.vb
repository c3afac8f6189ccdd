Imports System.Security.Cryptography
Imports Final_Fantasy_XIII_2
Imports Final_Fantasy_XIII_2.Encryption

Public Class KeyedHashTests

    ''' <summary>
    ''' Deterministic keys, with byte i equal to (i * 37 + 11) Mod 256, giving 11, 48, 85 and so on;
    ''' both sides of a case get the same bytes.
    ''' </summary>
    Private Shared Function Key(ByVal length As Integer) As Byte()
        Dim bytes(length - 1) As Byte
        For i As Integer = 0 To length - 1
            bytes(i) = CByte((i * 37 + 11) Mod 256)
        Next
        Return bytes
    End Function

    <Fact>
    Public Sub EachKeyedHashMatchesTheFrameworkInOneGoAndBlockByBlock()
        ' Eight copies of a 19-byte block make 152 bytes, which are split at 70 below.
        Dim data As Byte() = Text.Encoding.ASCII.GetBytes(String.Concat(Enumerable.Repeat("SAVEDATA-BLOCK-0001", 8)))
        ' Item1 is typed Object because the library classes share no type here, so the calls made
        ' on it below are late-bound.
        Dim cases As New List(Of Tuple(Of Object, KeyedHashAlgorithm)) From {
            Tuple.Create(Of Object, KeyedHashAlgorithm)(New Algorithms.HMACSHA1(Key(20)), New HMACSHA1(Key(20))),
            Tuple.Create(Of Object, KeyedHashAlgorithm)(New Algorithms.HMACMD5(Key(16)), New HMACMD5(Key(16))),
            Tuple.Create(Of Object, KeyedHashAlgorithm)(New Algorithms.HMACSHA2(Key(32)), New HMACSHA256(Key(32))),
            Tuple.Create(Of Object, KeyedHashAlgorithm)(New Algorithms.HMACSHA3(Key(48)), New HMACSHA384(Key(48))),
            Tuple.Create(Of Object, KeyedHashAlgorithm)(New Algorithms.HMACSHA5(Key(64)), New HMACSHA512(Key(64))),
            Tuple.Create(Of Object, KeyedHashAlgorithm)(New Algorithms.HMACRIPEMD160(Key(20)), New HMACRIPEMD160(Key(20))),
            Tuple.Create(Of Object, KeyedHashAlgorithm)(New Algorithms.MACTripleDES(Key(24)), New MACTripleDES(Key(24)))}
        For Each c In cases
            Dim expected As Byte() = c.Item2.ComputeHash(data)
            ' Hashes bytes 0 to 69; the final call adds offset 70 with 152 - 70 = 82 bytes, and
            ' the result must equal the framework's one-shot hash.
            c.Item1.TransformBlock(data, 70UI)
            Assert.Equal(expected, c.Item1.TransformFinalBlock(data, 70UI, CUInt(data.Length - 70)))
            Assert.Equal(expected, c.Item1.GetHashBytes)
            ' Compute on the whole input, run after the block-wise pass, must still give the same
            ' hash.
            Assert.Equal(expected, c.Item1.Compute(data))
        Next
        ' A 31-byte key for HMACSHA2 and a 20-byte key for MACTripleDES must be refused, while the
        ' 32-byte and 24-byte keys above work.
        Assert.ThrowsAny(Of Exception)(Function() New Algorithms.HMACSHA2(Key(31)))
        Assert.ThrowsAny(Of Exception)(Function() New Algorithms.MACTripleDES(Key(20)))
    End Sub

End Class

Public Class CipherTests

    ''' <summary>
    ''' The text is 33 bytes: AES pads it to three 16-byte blocks, 48 bytes, and TripleDES to five
    ''' 8-byte blocks, 40 bytes, which are the lengths asserted below.
    ''' </summary>
    Private ReadOnly _plain As Byte() = Text.Encoding.ASCII.GetBytes("Gil 999999, chapter 5, time 12:34")

    <Fact>
    Public Sub AesRoundTripsAndASecondInstanceWithTheSameKeyDecrypts()
        Dim first As New Encryption.AES()
        Dim sealed As Byte() = first.TransformFinalBlock(_plain, Mode.Encrypt)
        Assert.Equal(48, sealed.Length)
        Assert.Equal(_plain, first.TransformFinalBlock(sealed, Mode.Decrypt))
        ' A new instance built from the first one's Key and InitializationVector must decrypt the
        ' same way.
        Assert.Equal(_plain, New Encryption.AES(first.Key, first.InitializationVector).TransformFinalBlock(sealed, Mode.Decrypt))
        Dim pieces As New Encryption.AES(first.Key, first.InitializationVector)
        ' Decrypts bytes 0 to 15 and 16 to 31 through TransformBlock and 32 to 47 through the
        ' final call; the joined pieces must equal the plain text, so one instance carries its
        ' state across the calls.
        Assert.Equal(_plain, pieces.TransformBlock(sealed, 0UI, 16UI, Mode.Decrypt).Concat(pieces.TransformBlock(sealed, 16UI, 16UI, Mode.Decrypt)).Concat(pieces.TransformFinalBlock(sealed, 32UI, 16UI, Mode.Decrypt)))
        Dim rekeyed As New Encryption.AES()
        rekeyed.Key = first.Key
        rekeyed.InitializationVector = first.InitializationVector
        ' The same key and IV, set through the properties, must reproduce the ciphertext byte for
        ' byte.
        Assert.Equal(sealed, rekeyed.TransformFinalBlock(_plain, Mode.Encrypt))
    End Sub

    <Fact>
    Public Sub TripleDesRoundTripsAndASecondInstanceWithTheSameKeyDecrypts()
        Dim first As New Encryption.TripleDES()
        Dim sealed As Byte() = first.TransformFinalBlock(_plain, Mode.Encrypt)
        Assert.Equal(40, sealed.Length)
        Assert.Equal(_plain, first.TransformFinalBlock(sealed, Mode.Decrypt))
        Assert.Equal(_plain, New Encryption.TripleDES(first.Key, first.InitializationVector).TransformFinalBlock(sealed, Mode.Decrypt))
        Dim rekeyed As New Encryption.TripleDES()
        rekeyed.Key = first.Key
        rekeyed.InitializationVector = first.InitializationVector
        Assert.Equal(sealed, rekeyed.TransformFinalBlock(_plain, Mode.Encrypt))
    End Sub

    <Fact>
    Public Sub Rc4RoundTripsWithTheSameKey()
        Dim key As Byte() = {1, 2, 3, 4, 5}
        ' Encrypt gets a clone, so _plain keeps its bytes for the comparisons whatever Encrypt
        ' does to its argument.
        Dim sealed As Byte() = New RC4(key).Encrypt(CType(_plain.Clone(), Byte()))
        Assert.NotEqual(_plain, sealed)
        Assert.Equal(_plain, New RC4(key).Decrypt(sealed))
        ' New Byte(256) {} has 257 bytes, one more than the RC4 key limit of 256.
        Assert.ThrowsAny(Of Exception)(Function() New RC4(New Byte(256) {}))
        ' The published RC4 vector for key "Key" and text "Plaintext", between bytes left as they are.
        Assert.Equal("3C3CBBF316E8D940AF0AD33E3E", BitConverter.ToString(New RC4(Text.Encoding.ASCII.GetBytes("Key")).Encrypt(Text.Encoding.ASCII.GetBytes("<<Plaintext>>"), 2, 9)).Replace("-", ""))
    End Sub

End Class

Public Class SignerTests

    Private ReadOnly _data As Byte() = Text.Encoding.ASCII.GetBytes("profile 0123456789ABCDEF")
    Private ReadOnly _hash As Byte() = SHA1.Create().ComputeHash(_data)
    ''' <summary>
    ''' The 20-byte SHA-1 framed by a byte 7 on each side makes 22 bytes; SignHash with offset 1 and
    ''' length 20 picks out exactly the hash.
    ''' </summary>
    Private ReadOnly _framedHash As Byte() = New Byte() {7}.Concat(_hash).Concat(New Byte() {7}).ToArray()

    <Fact>
    Public Sub Pkcs1SignsWithANewKeyAndThePublicKeyAloneVerifies()
        Dim signer As New PublicKeyCryptography.PKCS1()
        Dim key As RSAParameters = signer.Parameters
        ' Only the modulus and exponent are passed, so the verifier holds the public key and no
        ' private part.
        Dim verifier As New PublicKeyCryptography.PKCS1(New RSAParameters With {.Modulus = key.Modulus, .Exponent = key.Exponent})
        Assert.True(verifier.PublicKeyOnly)
        Assert.True(verifier.VerifyData(_data, signer.SignData(_data)))
        ' The last digit, changed from F to E, must fail verification.
        Assert.False(verifier.VerifyData(Text.Encoding.ASCII.GetBytes("profile 0123456789ABCDEE"), signer.SignData(_data)))
        Assert.True(verifier.VerifyHash(_hash, signer.SignHash(_framedHash, 1UI, 20UI)))
        Assert.True(verifier.ValidateSignature(_hash, signer.GenerateSignature(_hash)))
    End Sub

    <Fact>
    Public Sub DsaSignsWithANewKeyAndThePublicKeyAloneVerifies()
        Dim signer As New PublicKeyCryptography.DSA()
        Dim key As DSAParameters = signer.Parameters
        ' Clearing X, the private value, leaves only the public DSA key.
        key.X = Nothing
        Dim verifier As New PublicKeyCryptography.DSA(key)
        Assert.True(verifier.PublicKeyOnly)
        Assert.True(verifier.VerifyData(_data, signer.SignData(_data)))
        Assert.False(verifier.VerifyData(Text.Encoding.ASCII.GetBytes("profile 0123456789ABCDEE"), signer.SignData(_data)))
        Assert.True(verifier.VerifyHash(_hash, signer.SignHash(_framedHash, 1UI, 20UI)))
        Assert.True(verifier.ValidateSignature(_hash, signer.GenerateSignature(_hash)))
    End Sub

End Class
