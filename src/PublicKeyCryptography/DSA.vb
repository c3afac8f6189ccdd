Option Explicit On
Option Strict On
Option Infer Off

Imports System.Security.Cryptography

Namespace PublicKeyCryptography
 Public NotInheritable Class DSA

#Region " Private Members "
  Private HashController As DSACryptoServiceProvider
  Private HashSigner As DSASignatureFormatter
  Private HashDeOperator As DSASignatureDeformatter
#End Region

#Region " Constructor "
  ''' <summary>
  ''' Create a new DSA object
  ''' </summary>
  Public Sub New(Optional ByVal Algorithm As String = "SHA1")
   Me.HashController = New DSACryptoServiceProvider()
   Me.HashSigner = New DSASignatureFormatter(Me.HashController)
   Me.HashSigner.SetHashAlgorithm(Algorithm)
   Me.HashDeOperator = New DSASignatureDeformatter(Me.HashController)
   Me.HashDeOperator.SetHashAlgorithm(Algorithm)
  End Sub
  ''' <summary>
  ''' Create a new DSA object
  ''' </summary>
  Public Sub New(ByVal Parameters As DSAParameters, Optional ByVal Algorithm As String = "SHA1")
   Me.HashController = New DSACryptoServiceProvider()
   Me.HashController.ImportParameters(Parameters)
   Me.HashSigner = New DSASignatureFormatter(Me.HashController)
   Me.HashSigner.SetHashAlgorithm(Algorithm)
   Me.HashDeOperator = New DSASignatureDeformatter(Me.HashController)
   Me.HashDeOperator.SetHashAlgorithm(Algorithm)
  End Sub
  ''' <summary>
  ''' Create a new DSA object
  ''' </summary>
  Public Sub New(ByVal CspBlob() As Byte, Optional ByVal Algorithm As String = "SHA1")
   Me.HashController = New DSACryptoServiceProvider()
   Me.HashController.ImportCspBlob(CspBlob)
   Me.HashSigner = New DSASignatureFormatter(Me.HashController)
   Me.HashSigner.SetHashAlgorithm(Algorithm)
   Me.HashDeOperator = New DSASignatureDeformatter(Me.HashController)
   Me.HashDeOperator.SetHashAlgorithm(Algorithm)
  End Sub
#End Region

#Region " Properties "
  ''' <summary>
  ''' Gets or sets the DSAParameters
  ''' </summary>
  Public Property Parameters() As DSAParameters
   Get
    Return Me.HashController.ExportParameters(True)
   End Get
   Set(ByVal Value As DSAParameters)
    Me.HashController.ImportParameters(Value)
   End Set
  End Property
  ''' <summary>
  ''' Gets or sets the CspBlob
  ''' </summary>
  Public Property CspBlob() As Byte()
   Get
    Return Me.HashController.ExportCspBlob(True)
   End Get
   Set(ByVal Value() As Byte)
    Me.HashController.ImportCspBlob(Value)
   End Set
  End Property
  ''' <summary>
  ''' Gets the KeyExchangeAlgorithm
  ''' </summary>
  Public ReadOnly Property KeyExchangeAlgorithm() As String
   Get
    Return Me.HashController.KeyExchangeAlgorithm
   End Get
  End Property
  ''' <summary>
  ''' Gets the PublicKeyOnly
  ''' </summary>
  Public ReadOnly Property PublicKeyOnly() As Boolean
   Get
    Return Me.HashController.PublicOnly
   End Get
  End Property
  ''' <summary>
  ''' Gets the SignatureAlgorithm
  ''' </summary>
  Public ReadOnly Property SignatureAlgorithm() As String
   Get
    Return Me.HashController.SignatureAlgorithm
   End Get
  End Property
  ''' <summary>
  ''' Gets the CspKeyContainerInfo
  ''' </summary>
  Public ReadOnly Property CspKeyContainerInfo() As CspKeyContainerInfo
   Get
    Return Me.HashController.CspKeyContainerInfo
   End Get
  End Property
  ''' <summary>
  ''' Gets the LegalKeySizes
  ''' </summary>
  Public ReadOnly Property LegalKeySizes() As KeySizes()
   Get
    Return Me.HashController.LegalKeySizes
   End Get
  End Property
#End Region

#Region " Methods "
  ''' <summary>
  ''' Compute the hash of data and sign it with DSA
  ''' </summary>
  Public Function SignData(ByVal Buffer() As Byte, ByVal Index As UInteger, ByVal Length As UInteger) As Byte()
   Return Me.HashController.SignData(Buffer, CInt(Index), CInt(Length))
  End Function
  ''' <summary>
  ''' Compute the hash of data and sign it with DSA
  ''' </summary>
  Public Function SignData(ByVal Buffer() As Byte, ByVal Length As UInteger) As Byte()
   Return Me.SignData(Buffer, 0UI, Length)
  End Function
  ''' <summary>
  ''' Compute the hash of data and sign it with DSA
  ''' </summary>
  Public Function SignData(ByVal Buffer() As Byte) As Byte()
   Return Me.SignData(Buffer, 0UI, CUInt(Buffer.Length))
  End Function
  ''' <summary>
  ''' Verify DSA signature
  ''' </summary>
  Public Function VerifyData(ByVal Buffer() As Byte, ByVal Signature() As Byte) As Boolean
   Return Me.HashController.VerifyData(Buffer, Signature)
  End Function
  ''' <summary>
  ''' Sign a hash with DSA
  ''' </summary>
  Public Function SignHash(ByVal Hash() As Byte, ByVal Index As UInteger, ByVal Length As UInteger, _
ByVal Optional Algorithm As String = "SHA1") As Byte()
   Return Me.HashController.SignHash(Hash.Skip(CInt(Index)).Take(CInt(Length)).ToArray(), Algorithm)
  End Function
  ''' <summary>
  ''' Verify DSA signature
  ''' </summary>
  Public Function VerifyHash(ByVal Hash() As Byte, ByVal Signature() As Byte, _
ByVal Optional Algorithm As String = "SHA1") As Boolean
   Return Me.HashController.VerifyHash(Hash, Algorithm, Signature)
  End Function
  ''' <summary>
  ''' Verify DSA signature
  ''' </summary>
  Public Function ValidateSignature(ByVal Hash() As Byte, ByVal Signature() As Byte, _
ByVal Optional Algorithm As String = "SHA1") As Boolean
   Me.HashDeOperator.SetHashAlgorithm(Algorithm)
   Return Me.HashDeOperator.VerifySignature(Hash, Signature)
  End Function
  ''' <summary>
  ''' Sign a hash with DSA
  ''' </summary>
  Public Function GenerateSignature(ByVal Hash() As Byte, ByVal Optional Algorithm As String = "SHA1") As Byte()
   Me.HashSigner.SetHashAlgorithm(Algorithm)
   Return Me.HashSigner.CreateSignature(Hash)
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
