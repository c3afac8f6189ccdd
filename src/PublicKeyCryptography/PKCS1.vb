' Wraps one RSACryptoServiceProvider key to sign and verify data or precomputed hashes. At
' construction the key is either generated by the provider or loaded from RSAParameters or a CSP
' blob, and it can be replaced later through Parameters or CspBlob. The formatter and deformatter
' are bound to the same provider object, so a key swap reaches them too. The constructor's hash
' algorithm is only a starting value, since GenerateSignature and ValidateSignature reset it on
' every call.
Imports System.Security.Cryptography
Namespace PublicKeyCryptography
Public NotInheritable Class PKCS1
	Private RSA As RSACryptoServiceProvider = New RSACryptoServiceProvider()
	Private SignatureFormatter As RSAPKCS1SignatureFormatter
	Private SignatureDeformatter As RSAPKCS1SignatureDeformatter
    Public Sub New(Optional Algorithm As String = "SHA1")
        SignatureFormatter = New RSAPKCS1SignatureFormatter(RSA)
        SignatureFormatter.SetHashAlgorithm(Algorithm)
        SignatureDeformatter = New RSAPKCS1SignatureDeformatter(RSA)
        SignatureDeformatter.SetHashAlgorithm(Algorithm)
    End Sub
    Public Sub New(ByVal Parameters As RSAParameters, Optional ByVal Algorithm As String = "SHA1")
        RSA.ImportParameters(Parameters)
        SignatureFormatter = New RSAPKCS1SignatureFormatter(RSA)
        SignatureFormatter.SetHashAlgorithm(Algorithm)
        SignatureDeformatter = New RSAPKCS1SignatureDeformatter(RSA)
        SignatureDeformatter.SetHashAlgorithm(Algorithm)
    End Sub
    Public Sub New(ByVal CspBlob As Byte(), Optional ByVal Algorithm As String = "SHA1")
        RSA.ImportCspBlob(CspBlob)
        SignatureFormatter = New RSAPKCS1SignatureFormatter(RSA)
        SignatureFormatter.SetHashAlgorithm(Algorithm)
        SignatureDeformatter = New RSAPKCS1SignatureDeformatter(RSA)
        SignatureDeformatter.SetHashAlgorithm(Algorithm)
    End Sub
    Public Property Parameters As RSAParameters
        Get
            ' Exporting with True includes the private parameters, which throws a
            ' CryptographicException when only a public key is loaded.
            Return RSA.ExportParameters(True)
        End Get
        Set(value As RSAParameters)
            RSA.ImportParameters(value)
        End Set
    End Property
    Public Property CspBlob As Byte()
        Get
            Return RSA.ExportCspBlob(True)
        End Get
        Set(value As Byte())
            RSA.ImportCspBlob(value)
        End Set
    End Property
    Public ReadOnly Property KeyExchangeAlgorithm As String
        Get
            Return RSA.KeyExchangeAlgorithm
        End Get
    End Property
    Public ReadOnly Property PublicKeyOnly As Boolean
        Get
            Return RSA.PublicOnly
        End Get
    End Property
    Public ReadOnly Property SignatureAlgorithm As String
        Get
            Return RSA.SignatureAlgorithm
        End Get
    End Property
    Public ReadOnly Property CspKeyContainerInfo As CspKeyContainerInfo
        Get
            Return RSA.CspKeyContainerInfo
        End Get
    End Property
    Public ReadOnly Property LegalKeySizes As KeySizes()
        Get
            Return RSA.LegalKeySizes
        End Get
    End Property
    ''' <summary>
    ''' Index and Length are unsigned here but converted with CInt, so values above Integer.MaxValue
    ''' throw an OverflowException.
    ''' </summary>
    Public Function SignData(ByVal Buffer As Byte(), ByVal Index As UInteger, ByVal Length As UInteger, Optional Algorithm As String = "SHA1") As Byte()
        Return RSA.SignData(Buffer, CInt(Index), CInt(Length), Algorithm)
    End Function
    Public Function SignData(ByVal Buffer As Byte(), ByVal Length As UInteger, Optional Algorithm As String = "SHA1") As Byte()
        Return SignData(Buffer, 0UI, Length, Algorithm)
    End Function
    Public Function SignData(ByVal Buffer As Byte(), Optional Algorithm As String = "SHA1") As Byte()
        Return SignData(Buffer, 0UI, CUInt(Buffer.Length), Algorithm)
    End Function
    Public Function VerifyData(ByVal Buffer As Byte(), ByVal Signature As Byte(), Optional Algorithm As String = "SHA1") As Boolean
        Return RSA.VerifyData(Buffer, Algorithm, Signature)
    End Function
    ''' <summary>
    ''' Hash is sliced with Skip and Take before signing, so Index and Length select the digest
    ''' inside a larger buffer; the Algorithm default here is an object identifier string rather
    ''' than a name like SHA1.
    ''' </summary>
    Public Function SignHash(ByVal Hash As Byte(), ByVal Index As UInteger, ByVal Length As UInteger, Optional Algorithm As String = "1.3.14.3.2.26") As Byte()
        Return RSA.SignHash(Hash.Skip(CInt(Index)).Take(CInt(Length)).ToArray(), Algorithm)
    End Function
    ''' <summary>
    ''' Unlike SignHash, the whole Hash array is verified, so a digest signed from a slice must be
    ''' passed here already cut out.
    ''' </summary>
    Public Function VerifyHash(ByVal Hash As Byte(), ByVal Signature As Byte(), Optional Algorithm As String = "1.3.14.3.2.26") As Boolean
        Return RSA.VerifyHash(Hash, Algorithm, Signature)
    End Function
    Public Function ValidateSignature(ByVal Hash As Byte(), ByVal Signature As Byte(), Optional Algorithm As String = "SHA1") As Boolean
        ' Each call resets the deformatter's hash algorithm, which also changes it for later
        ' calls.
        SignatureDeformatter.SetHashAlgorithm(Algorithm)
        Return SignatureDeformatter.VerifySignature(Hash, Signature)
    End Function
	''' <summary>
	''' Hash must already be the digest; like ValidateSignature, this resets the formatter's
	''' algorithm for every later call.
	''' </summary>
	Public Function GenerateSignature(ByVal Hash As Byte(), Optional Algorithm As String = "SHA1") As Byte()
		SignatureFormatter.SetHashAlgorithm(Algorithm)
		Return SignatureFormatter.CreateSignature(Hash)
	End Function
	''' <summary>
	''' Releases the provider that every key, sign and verify member here relies on, so the object
	''' should not be used afterwards.
	''' </summary>
	Public Sub Dispose()
		RSA.Dispose()
		GC.SuppressFinalize(Me)
	End Sub
End Class
End Namespace
