Imports System.Security.Cryptography

Namespace Encryption
Public NotInheritable Class TripleDES

    Private TripleDES As New TripleDESCryptoServiceProvider()
    Private Encryptor, Decryptor As ICryptoTransform
    Private BufferReturnValue As Byte()

    Public Sub New()
        TripleDES.GenerateKey()
        TripleDES.GenerateIV()
        ' Encryptor and Decryptor take the key, IV and mode as they are now. Setting Key,
        ' InitializationVector, KeySize or CipherMode builds them again.
        Encryptor = TripleDES.CreateEncryptor(Key, InitializationVector)
        Decryptor = TripleDES.CreateDecryptor(Key, InitializationVector)
    End Sub
    Public Sub New(Key As Byte(), IV As Byte())
        ' The provider throws a CryptographicException unless Key is 16 or 24 bytes and IV is 8
        ' bytes, the 64-bit block size.
        TripleDES.Key = Key
        TripleDES.IV = IV
        Encryptor = TripleDES.CreateEncryptor(Key, InitializationVector)
        Decryptor = TripleDES.CreateDecryptor(Key, InitializationVector)
    End Sub

    ''' <summary>
    ''' Gets a Boolean value that indicates whether the specified key size is valid for the current algorithm.
    ''' </summary>
    ''' <param name="Size">The key size in bits.</param>
    ''' <returns>True if the specified key size is valid for the current algorithm; otherwise, False.</returns>
    Public Function ValidKeySize(Size As Integer) As Boolean
        Return TripleDES.ValidKeySize(Size)
    End Function

    ''' <summary>
    ''' Gets or sets the secret key for the TripleDES algorithm
    ''' </summary>
    Public Property Key As Byte()
        Get
            Return TripleDES.Key
        End Get
        Set(Value As Byte())
            TripleDES.Key = Value
            Encryptor = TripleDES.CreateEncryptor()
            Decryptor = TripleDES.CreateDecryptor()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the initialization vector (IV) for the TripleDES algorithm.
    ''' </summary>
    Public Property InitializationVector As Byte()
        Get
            Return TripleDES.IV
        End Get
        Set(Value As Byte())
            TripleDES.IV = Value
            Encryptor = TripleDES.CreateEncryptor()
            Decryptor = TripleDES.CreateDecryptor()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the size, in bits, of the secret key used for the TripleDES algorithm
    ''' </summary>
    Public Property KeySize As Integer
        Get
            Return TripleDES.KeySize
        End Get
        Set(Value As Integer)
            ' Setting a different size drops the current key, so a newly generated one is used.
            TripleDES.KeySize = Value
            Encryptor = TripleDES.CreateEncryptor()
            Decryptor = TripleDES.CreateDecryptor()
        End Set
    End Property

    ''' <summary>
    ''' Gets the block sizes, in bits, that are supported by the symmetric TripleDES algorithm
    ''' </summary>
    Public ReadOnly Property LegalBlockSizes As KeySizes()
        Get
            Return TripleDES.LegalBlockSizes
        End Get
    End Property
    ''' <summary>
    ''' Gets the key sizes, in bits, that are supported by the symmetric TripleDES algorithm.
    ''' </summary>
    Public ReadOnly Property LegalKeySizes As KeySizes()
        Get
            Return TripleDES.LegalKeySizes
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the mode for operation of the secret key used for the TripleDES algorithm
    ''' </summary>
    Public Property CipherMode As CipherMode
        Get
            Return TripleDES.Mode
        End Get
        Set(Value As CipherMode)
            TripleDES.Mode = Value
            Encryptor = TripleDES.CreateEncryptor()
            Decryptor = TripleDES.CreateDecryptor()
        End Set
    End Property

    ''' <summary>
    ''' Transform the input bytesand return the result.
    ''' </summary>
    ''' <param name="Buffer">The input for which to compute the transform.</param>
    ''' <param name="Index">The offset into the Buffer at which to begin using data.</param>
    ''' <param name="Length">The number of bytes in the Buffer to use as data.</param>
    ''' <param name="Mode">The mode for operation of the TripleDES key.</param>
    ''' <returns>The buffer with the data converted.</returns>
    Public Function TransformBlock(Buffer As Byte(), Index As UInteger, Length As UInteger, Mode As Final_Fantasy_XIII_2.Encryption.Mode) As Byte()
        ' The result holds the bytes the transform wrote, at most Length. The decryptor may keep
        ' back the last block it was given until the next call.
        BufferReturnValue = New Byte(CInt(Length) - 1) {}
        Dim Written As Integer
        If Mode = Final_Fantasy_XIII_2.Encryption.Mode.Decrypt Then
            ' TransformBlock adds or removes no padding, so Length should be a multiple of the
            ' 8-byte block. In chaining modes the transform carries state from one call to the
            ' next.
            Written = Decryptor.TransformBlock(Buffer, CInt(Index), CInt(Length), BufferReturnValue, 0)
        Else
            Written = Encryptor.TransformBlock(Buffer, CInt(Index), CInt(Length), BufferReturnValue, 0)
        End If
        Array.Resize(Of Byte)(BufferReturnValue, Written)
        Return BufferReturnValue
    End Function
    ''' <summary>
    ''' Transform the input bytesand return the result.
    ''' </summary>
    ''' <param name="Buffer">The input for which to compute the transform.</param>
    ''' <param name="Length">The number of bytes in the Buffer to use as data.</param>
    ''' <param name="Mode">The mode for operation of the TripleDES key.</param>
    ''' <returns>The buffer with the data converted.</returns>
    Public Function TransformBlock(Buffer As Byte(), Length As UInteger, Mode As Final_Fantasy_XIII_2.Encryption.Mode) As Byte()
        Return TransformBlock(Buffer, 0UI, Length, Mode)
    End Function
    ''' <summary>
    ''' Transform the input bytesand return the result.
    ''' </summary>
    ''' <param name="Buffer">The input for which to compute the transform.</param>
    ''' <param name="Mode">The mode for operation of the TripleDES key.</param>
    ''' <returns>The buffer with the data converted.</returns>
    Public Function TransformBlock(Buffer As Byte(), Mode As Final_Fantasy_XIII_2.Encryption.Mode) As Byte()
        ' A Nothing buffer throws here before any transform runs.
        Return TransformBlock(Buffer, 0UI, CUInt(Buffer.Length), Mode)
    End Function

    ''' <summary>
    ''' Transform the input bytes in one batch, and reset the state of the transform
    ''' </summary>
    ''' <param name="Buffer">The input for which to compute the transform.</param>
    ''' <param name="Index">The offset into the byte array at which to begin using data.</param>
    ''' <param name="Length">The number of bytes in the Buffer to use as data.</param>
    ''' <param name="Mode">The mode for operation of the TripleDES key.</param>
    ''' <returns>The buffer with the data converted.</returns>
    Public Function TransformFinalBlock(Buffer As Byte(), Index As UInteger, Length As UInteger, Mode As Final_Fantasy_XIII_2.Encryption.Mode) As Byte()
        ' This applies the padding (PKCS7 by default) and resets the transform, so the next call
        ' starts again from the IV. Under PKCS7, encrypting 20 bytes gives 24, and 16 bytes also
        ' gives 24. Decrypting with the wrong key or IV usually fails the padding check with a
        ' CryptographicException.
        If Mode = Final_Fantasy_XIII_2.Encryption.Mode.Decrypt Then Return Decryptor.TransformFinalBlock(Buffer, CInt(Index), CInt(Length))
        Return Encryptor.TransformFinalBlock(Buffer, CInt(Index), CInt(Length))
    End Function
    ''' <summary>
    ''' Transform the input bytes in one batch, and reset the state of the transform
    ''' </summary>
    ''' <param name="Buffer">The input for which to compute the transform.</param>
    ''' <param name="Length">The number of bytes in the Buffer to use as data.</param>
    ''' <param name="Mode">The mode for operation of the TripleDES key.</param>
    ''' <returns>The buffer with the data converted.</returns>
    Public Function TransformFinalBlock(Buffer As Byte(), Length As UInteger, Mode As Final_Fantasy_XIII_2.Encryption.Mode) As Byte()
        Return TransformFinalBlock(Buffer, 0UI, Length, Mode)
    End Function
    ''' <summary>
    ''' Transform the input bytes in one batch, and reset the state of the transform
    ''' </summary>
    ''' <param name="Buffer">The input for which to compute the transform.</param>
    ''' <param name="Mode">The mode for operation of the TripleDES key.</param>
    ''' <returns>The buffer with the data converted.</returns>
    Public Function TransformFinalBlock(Buffer As Byte(), Mode As Final_Fantasy_XIII_2.Encryption.Mode) As Byte()
        Return TransformFinalBlock(Buffer, 0UI, CUInt(Buffer.Length), Mode)
    End Function

    ''' <summary>
    ''' Disposes of the TripleDES object
    ''' </summary>
    Public Sub Dispose()
        Encryptor.Dispose()
        Decryptor.Dispose()
        TripleDES.Dispose()
        Finalize()
    End Sub

End Class
End Namespace
