' Encrypts and decrypts byte arrays with AES through one provider object and the two transforms
' built from its current key, IV and mode. Each constructor and every setter of Key,
' InitializationVector, KeySize or CipherMode rebuilds both transforms, so later calls always use
' the newest settings. A caller feeds intermediate chunks to TransformBlock and ends each message
' with TransformFinalBlock, choosing the direction on each call through the Mode argument. Dispose
' releases the two transforms.
Imports System.Security
Imports System.Security.Cryptography
Namespace Encryption
''' <summary>
''' Wraps AesCryptoServiceProvider with one encryptor and one decryptor, built in the constructor and
''' again whenever Key, InitializationVector, KeySize or CipherMode is set.
''' </summary>
Public NotInheritable Class AES
    Private M_CSP As AesCryptoServiceProvider
    Private M_DecryptionTransform As ICryptoTransform
    Private M_EncryptionTransform As ICryptoTransform
    ''' <summary>
    ''' Each TransformBlock call assigns a new array here, so arrays returned by earlier calls are
    ''' not overwritten by later ones.
    ''' </summary>
    Private M_Buffer As Byte()
    ''' <summary>
    ''' The key and IV are random, so a caller must read Key and InitializationVector to decrypt the
    ''' data later.
    ''' </summary>
    Public Sub New()
        M_CSP = New AesCryptoServiceProvider
        M_CSP.GenerateKey()
        M_CSP.GenerateIV()
        ' The transforms capture the key, IV and mode as they are now; the setters below build
        ' them again.
        M_EncryptionTransform = M_CSP.CreateEncryptor(M_CSP.Key, M_CSP.IV)
        M_DecryptionTransform = M_CSP.CreateDecryptor(M_CSP.Key, M_CSP.IV)
    End Sub
    Public Sub New(ByVal Key As Byte(), ByVal IV As Byte())
        M_CSP = New AesCryptoServiceProvider
        ' The provider rejects a key that is not 16, 24 or 32 bytes, or an IV that is not 16
        ' bytes, with a CryptographicException before any transform exists.
        M_CSP.Key = Key
        M_CSP.IV = IV
        M_EncryptionTransform = M_CSP.CreateEncryptor(M_CSP.Key, M_CSP.IV)
        M_DecryptionTransform = M_CSP.CreateDecryptor(M_CSP.Key, M_CSP.IV)
    End Sub
    ''' <summary>
    ''' The size is in bits: 256 gives True and 100 gives False.
    ''' </summary>
    Public Function ValidKeySize(ByVal Size As Integer) As Boolean
        Return M_CSP.ValidKeySize(Size)
    End Function
    Public Property Key As Byte()
        Get
            Return M_CSP.Key
        End Get
        Set(value As Byte())
            M_CSP.Key = value
            ' CreateEncryptor without arguments reads the provider's current Key and IV, so both
            ' transforms follow the new value.
            M_EncryptionTransform = M_CSP.CreateEncryptor()
            M_DecryptionTransform = M_CSP.CreateDecryptor()
        End Set
    End Property
    Public Property InitializationVector As Byte()
        Get
            Return M_CSP.IV
        End Get
        Set(value As Byte())
            M_CSP.IV = value
            M_EncryptionTransform = M_CSP.CreateEncryptor()
            M_DecryptionTransform = M_CSP.CreateDecryptor()
        End Set
    End Property
    Public Property KeySize As Integer
        Get
            Return M_CSP.KeySize
        End Get
        Set(value As Integer)
            ' Setting KeySize on the provider discards the current key, so the transforms built
            ' next use a newly generated key of that size.
            M_CSP.KeySize = value
            M_EncryptionTransform = M_CSP.CreateEncryptor()
            M_DecryptionTransform = M_CSP.CreateDecryptor()
        End Set
    End Property
    Public ReadOnly Property LegalBlockSizes As KeySizes()
        Get
            Return M_CSP.LegalBlockSizes
        End Get
    End Property
    Public ReadOnly Property LegalKeySizes As KeySizes()
        Get
            Return M_CSP.LegalKeySizes
        End Get
    End Property
    Public Property CipherMode As CipherMode
        Get
            Return M_CSP.Mode
        End Get
        Set(value As CipherMode)
            M_CSP.Mode = value
            M_EncryptionTransform = M_CSP.CreateEncryptor()
            M_DecryptionTransform = M_CSP.CreateDecryptor()
        End Set
    End Property
    Public Function TransformBlock(ByVal Buffer As Byte(), ByVal Index As UInt32, ByVal Length As UInt32, ByVal Mode As Mode) As Byte()
        ' Length 32 allocates 32 bytes. Length should be a multiple of the 16-byte AES block. The
        ' decryptor may write fewer bytes than Length, so the result is cut to the bytes written.
        M_Buffer = New Byte(CInt(Length) - 1) {}
        Dim Written As Integer
        ' Only Mode.Decrypt selects the decryptor; any other value encrypts.
        If Mode = Mode.Decrypt Then
            Written = M_DecryptionTransform.TransformBlock(Buffer, CInt(Index), CInt(Length), M_Buffer, 0)
        Else
            Written = M_EncryptionTransform.TransformBlock(Buffer, CInt(Index), CInt(Length), M_Buffer, 0)
        End If
        Array.Resize(Of Byte)(M_Buffer, Written)
        Return M_Buffer
    End Function
    Public Function TransformBlock(ByVal Buffer As Byte(), ByVal Length As UInt32, ByVal Mode As Mode) As Byte()
        Return TransformBlock(Buffer, 0, Length, Mode)
    End Function
    Public Function TransformBlock(ByVal Buffer As Byte(), ByVal Mode As Mode) As Byte()
        Return TransformBlock(Buffer, 0, CType(Buffer.Length, UInt32), Mode)
    End Function
    ''' <summary>
    ''' Under the provider's default PKCS7 padding, encryption pads the last chunk up to a 16-byte
    ''' multiple and decryption strips that padding, so the result length can differ from Length.
    ''' </summary>
    Public Function TransformFinalBlock(ByVal Buffer As Byte(), ByVal Index As UInt32, ByVal Length As UInt32, ByVal Mode As Mode) As Byte()
        If Mode = Encryption.Mode.Decrypt Then
            Return M_DecryptionTransform.TransformFinalBlock(Buffer, CInt(Index), CInt(Length))
        Else
            Return M_EncryptionTransform.TransformFinalBlock(Buffer, CInt(Index), CInt(Length))
        End If
    End Function
    Public Function TransformFinalBlock(ByVal Buffer As Byte(), ByVal Length As UInt32, ByVal Mode As Mode) As Byte()
        Return TransformFinalBlock(Buffer, 0, Length, Mode)
    End Function
    Public Function TransformFinalBlock(ByVal Buffer As Byte(), ByVal Mode As Mode) As Byte()
        Return TransformFinalBlock(Buffer, 0, CType(Buffer.Length, UInt32), Mode)
    End Function
    Public Sub Dispose()
        M_EncryptionTransform.Dispose()
        M_DecryptionTransform.Dispose()
        'Dispose of decryption and encryption transforms.
        GC.SuppressFinalize(Me)
    End Sub
End Class
End Namespace
