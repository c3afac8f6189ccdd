' Enum values naming the two cipher directions, encrypt and decrypt.
Namespace Encryption
    Public Enum Mode
        [Encrypt]
        [Decrypt]
    End Enum
End Namespace
