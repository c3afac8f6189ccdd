Imports System.Security
Imports System.Security.Cryptography
Namespace Algorithms
''' <summary>
''' Wraps HMACSHA256 and rejects keys shorter than the 32-byte SHA-256 output, so a short or missing
''' key fails at once.
''' </summary>
Public NotInheritable Class HMACSHA2
    Private M_HMAC As HMACSHA256
    Private M_Hash As Byte()
    Public Sub New()
        M_HMAC = New HMACSHA256
        ' GetHashBytes returns these 32 zero bytes until a hash is computed.
        M_Hash = New Byte(31) {}
    End Sub
    Public Sub New(ByVal Key As Byte())
        ' Chaining to the parameterless constructor first ensures M_HMAC exists before the Key
        ' setter writes to it.
        Me.New()
        Me.Key = Key
    End Sub
    ''' <summary>
    ''' 32 bytes equals the SHA-256 output length; the Key setter enforces it.
    ''' </summary>
    Public ReadOnly Property MinimumKeySize As Integer
        Get
            Return 32
        End Get
    End Property
    Public Property Key As Byte()
        Get
            Return M_HMAC.Key
        End Get
        Set(value As Byte())
            ' Nothing and short keys both throw before M_HMAC is touched, so a failed set leaves
            ' the previous key in place.
            If value Is Nothing OrElse value.Length < MinimumKeySize Then
                Throw New CryptographicException("Invalid key size.")
            Else
                M_HMAC.Key = value
            End If
        End Set
    End Property
    Public ReadOnly Property GetHashBytes As Byte()
        Get
            Return M_Hash
        End Get
    End Property
    ''' <summary>
    ''' Adds one segment to the running HMAC; nothing is final until TransformFinalBlock. CInt
    ''' throws OverflowException for Index or Length above Integer.MaxValue.
    ''' </summary>
    Public Sub TransformBlock(ByVal Buffer As Byte(), ByVal Index As UInt32, ByVal Length As UInt32)
        Dim e As Integer = M_HMAC.TransformBlock(Buffer, CInt(Index), CInt(Length), Nothing, 0)
        'Transform the supplied buffer.
    End Sub
    Public Sub TransformBlock(ByVal Buffer As Byte(), ByVal Length As UInt32)
        TransformBlock(Buffer, 0, Length)
        'Transform the supplied buffer.
    End Sub
    Public Sub TransformBlock(ByVal Buffer As Byte())
        ' Buffer must not be Nothing, since its length is read before the call.
        TransformBlock(Buffer, 0, CType(Buffer.Length, UInt32))
        'Transform the supplied buffer.
    End Sub
    Public Function TransformFinalBlock(ByVal Buffer As Byte(), ByVal Index As UInt32, ByVal Length As UInt32) As Byte()
        ' Ends the running computation started by TransformBlock; the next TransformBlock starts a
        ' new one.
        M_HMAC.TransformFinalBlock(Buffer, CInt(Index), CInt(Length))
        M_Hash = M_HMAC.Hash
        Return M_Hash
        'Transform the final block in the supplied buffer and return the hash.
    End Function
    Public Function TransformFinalBlock(ByVal Buffer As Byte(), ByVal Length As UInt32) As Byte()
        Return TransformFinalBlock(Buffer, 0, Length)
        'Transform the final block in the supplied buffer and return the hash.
    End Function
    Public Function TransformFinalBlock(ByVal Buffer As Byte()) As Byte()
        Return TransformFinalBlock(Buffer, 0, CType(Buffer.Length, UInt32))
        'Transform the final block in the supplied buffer and return the hash.
    End Function
    Public Function Compute(ByVal Buffer As Byte(), ByVal Index As UInt32, ByVal Length As UInt32) As Byte()
        ' One-shot computation over Buffer(Index) to Buffer(Index + Length - 1); e.g. Index 4,
        ' Length 10 hashes bytes 4 to 13.
        M_Hash = M_HMAC.ComputeHash(Buffer, CInt(Index), CInt(Length))
        Return M_Hash
        'Compute the hash for the supplied buffer and return it.
    End Function
    Public Function Compute(ByVal Buffer As Byte(), ByVal Length As UInt32) As Byte()
        Return Compute(Buffer, 0, Length)
        'Compute the hash for the supplied buffer and return it.
    End Function
    Public Function Compute(ByVal Buffer As Byte()) As Byte()
        Return Compute(Buffer, CType(Buffer.Length, UInt32))
        'Compute the hash for the supplied buffer and return it.
    End Function
    ''' <summary>
    ''' Replaces M_HMAC with a fresh instance under the same key, dropping any partial
    ''' TransformBlock state while keeping the key.
    ''' </summary>
    Public Sub Clear()
        M_HMAC = New HMACSHA256(Key)
        M_Hash = New Byte(31) {}
    End Sub
    Public Sub Dispose()
        GC.SuppressFinalize(Me)
    End Sub
End Class
''' <summary>
''' Same wrapper over HMACSHA384; the minimum key and the buffer both use the 48-byte SHA-384 output
''' length.
''' </summary>
Public NotInheritable Class HMACSHA3
    Private M_HMAC As HMACSHA384
    Private M_Hash As Byte()
    Public Sub New()
        M_HMAC = New HMACSHA384
        ' GetHashBytes returns these 48 zero bytes until a hash is computed.
        M_Hash = New Byte(47) {}
    End Sub
    Public Sub New(ByVal Key As Byte())
        ' Runs first so M_HMAC exists before the Key setter writes to it.
        Me.New()
        Me.Key = Key
    End Sub
    Public ReadOnly Property MinimumKeySize As Integer
        Get
            Return 48
        End Get
    End Property
    Public Property Key As Byte()
        Get
            Return M_HMAC.Key
        End Get
        Set(value As Byte())
            ' Keys shorter than 48 bytes, or Nothing, throw and leave the current key unchanged.
            If value Is Nothing OrElse value.Length < MinimumKeySize Then
                Throw New CryptographicException("Invalid key size.")
            Else
                M_HMAC.Key = value
            End If
        End Set
    End Property
    Public ReadOnly Property GetHashBytes As Byte()
        Get
            Return M_Hash
        End Get
    End Property
    Public Sub TransformBlock(ByVal Buffer As Byte(), ByVal Index As UInt32, ByVal Length As UInt32)
        M_HMAC.TransformBlock(Buffer, CInt(Index), CInt(Length), Nothing, 0)
        'Transform the supplied buffer.
    End Sub
    Public Sub TransformBlock(ByVal Buffer As Byte(), ByVal Length As UInt32)
        TransformBlock(Buffer, 0, Length)
        'Transform the supplied buffer.
    End Sub
    Public Sub TransformBlock(ByVal Buffer As Byte())
        TransformBlock(Buffer, 0, CType(Buffer.Length, UInt32))
        'Transform the supplied buffer.
    End Sub
    Public Function TransformFinalBlock(ByVal Buffer As Byte(), ByVal Index As UInt32, ByVal Length As UInt32) As Byte()
        M_HMAC.TransformFinalBlock(Buffer, CInt(Index), CInt(Length))
        M_Hash = M_HMAC.Hash
        Return M_Hash
        'Transform the final block in the supplied buffer and return the hash.
    End Function
    Public Function TransformFinalBlock(ByVal Buffer As Byte(), ByVal Length As UInt32) As Byte()
        Return TransformFinalBlock(Buffer, 0, Length)
        'Transform the final block in the supplied buffer and return the hash.
    End Function
    Public Function TransformFinalBlock(ByVal Buffer As Byte()) As Byte()
        Return TransformFinalBlock(Buffer, 0, CType(Buffer.Length, UInt32))
        'Transform the final block in the supplied buffer and return the hash.
    End Function
    Public Function Compute(ByVal Buffer As Byte(), ByVal Index As UInt32, ByVal Length As UInt32) As Byte()
        M_Hash = M_HMAC.ComputeHash(Buffer, CInt(Index), CInt(Length))
        Return M_Hash
        'Compute the hash for the supplied buffer and return it.
    End Function
    Public Function Compute(ByVal Buffer As Byte(), ByVal Length As UInt32) As Byte()
        Return Compute(Buffer, 0, Length)
        'Compute the hash for the supplied buffer and return it.
    End Function
    Public Function Compute(ByVal Buffer As Byte()) As Byte()
        Return Compute(Buffer, CType(Buffer.Length, UInt32))
        'Compute the hash for the supplied buffer and return it.
    End Function
    ''' <summary>
    ''' A fresh HMACSHA384 with the same key drops any partial TransformBlock state.
    ''' </summary>
    Public Sub Clear()
        M_HMAC = New HMACSHA384(Key)
        M_Hash = New Byte(47) {}
    End Sub
    Public Sub Dispose()
        GC.SuppressFinalize(Me)
    End Sub
End Class
''' <summary>
''' Same wrapper over HMACSHA512; the minimum key and the buffer both use the 64-byte SHA-512 output
''' length.
''' </summary>
Public NotInheritable Class HMACSHA5
    Private M_HMAC As HMACSHA512
    Private M_Hash As Byte()
    Public Sub New()
        M_HMAC = New HMACSHA512
        ' GetHashBytes returns these 64 zero bytes until a hash is computed.
        M_Hash = New Byte(63) {}
    End Sub
    Public Sub New(ByVal Key As Byte())
        ' Runs first so M_HMAC exists before the Key setter writes to it.
        Me.New()
        Me.Key = Key
    End Sub
    Public ReadOnly Property MinimumKeySize As Integer
        Get
            Return 64
        End Get
    End Property
    Public Property Key As Byte()
        Get
            Return M_HMAC.Key
        End Get
        Set(value As Byte())
            ' Keys shorter than 64 bytes, or Nothing, throw and leave the current key unchanged.
            If value Is Nothing OrElse value.Length < MinimumKeySize Then
                Throw New CryptographicException("Invalid key size.")
            Else
                M_HMAC.Key = value
            End If
        End Set
    End Property
    Public ReadOnly Property GetHashBytes As Byte()
        Get
            Return M_Hash
        End Get
    End Property
    Public Sub TransformBlock(ByVal Buffer As Byte(), ByVal Index As UInt32, ByVal Length As UInt32)
        Dim e As Integer = M_HMAC.TransformBlock(Buffer, CInt(Index), CInt(Length), Nothing, 0)
        'Transform the supplied buffer.
    End Sub
    Public Sub TransformBlock(ByVal Buffer As Byte(), ByVal Length As UInt32)
        TransformBlock(Buffer, 0, Length)
        'Transform the supplied buffer.
    End Sub
    Public Sub TransformBlock(ByVal Buffer As Byte())
        TransformBlock(Buffer, 0, CType(Buffer.Length, UInt32))
        'Transform the supplied buffer.
    End Sub
    Public Function TransformFinalBlock(ByVal Buffer As Byte(), ByVal Index As UInt32, ByVal Length As UInt32) As Byte()
        M_HMAC.TransformFinalBlock(Buffer, CInt(Index), CInt(Length))
        M_Hash = M_HMAC.Hash
        Return M_Hash
        'Transform the final block in the supplied buffer and return the hash.
    End Function
    Public Function TransformFinalBlock(ByVal Buffer As Byte(), ByVal Length As UInt32) As Byte()
        Return TransformFinalBlock(Buffer, 0, Length)
        'Transform the final block in the supplied buffer and return the hash.
    End Function
    Public Function TransformFinalBlock(ByVal Buffer As Byte()) As Byte()
        Return TransformFinalBlock(Buffer, 0, CType(Buffer.Length, UInt32))
        'Transform the final block in the supplied buffer and return the hash.
    End Function
    Public Function Compute(ByVal Buffer As Byte(), ByVal Index As UInt32, ByVal Length As UInt32) As Byte()
        M_Hash = M_HMAC.ComputeHash(Buffer, CInt(Index), CInt(Length))
        Return M_Hash
        'Compute the hash for the supplied buffer and return it.
    End Function
    Public Function Compute(ByVal Buffer As Byte(), ByVal Length As UInt32) As Byte()
        Return Compute(Buffer, 0, Length)
        'Compute the hash for the supplied buffer and return it.
    End Function
    Public Function Compute(ByVal Buffer As Byte()) As Byte()
        Return Compute(Buffer, CType(Buffer.Length, UInt32))
        'Compute the hash for the supplied buffer and return it.
    End Function
    ''' <summary>
    ''' A fresh HMACSHA512 with the same key drops any partial TransformBlock state.
    ''' </summary>
    Public Sub Clear()
        M_HMAC = New HMACSHA512(Key)
        M_Hash = New Byte(63) {}
    End Sub
    Public Sub Dispose()
        GC.SuppressFinalize(Me)
    End Sub
End Class
''' <summary>
''' Same wrapper over the framework HMACRIPEMD160; the full name avoids resolving to this class. The
''' minimum key and the buffer both use the 20-byte RIPEMD-160 output length.
''' </summary>
Public NotInheritable Class HMACRIPEMD160
    Private M_HMAC As System.Security.Cryptography.HMACRIPEMD160
    Private M_Hash As Byte()
    Public Sub New()
        M_HMAC = New System.Security.Cryptography.HMACRIPEMD160
        ' GetHashBytes returns these 20 zero bytes until a hash is computed.
        M_Hash = New Byte(19) {}
    End Sub
    Public Sub New(ByVal Key As Byte())
        ' Runs first so M_HMAC exists before the Key setter writes to it.
        Me.New()
        Me.Key = Key
    End Sub
    Public ReadOnly Property MinimumKeySize As Integer
        Get
            Return 20
        End Get
    End Property
    Public Property Key As Byte()
        Get
            Return M_HMAC.Key
        End Get
        Set(value As Byte())
            ' Keys shorter than 20 bytes, or Nothing, throw and leave the current key unchanged.
            If value Is Nothing OrElse value.Length < MinimumKeySize Then
                Throw New CryptographicException("Invalid key size.")
            Else
                M_HMAC.Key = value
            End If
        End Set
    End Property
    Public ReadOnly Property GetHashBytes As Byte()
        Get
            Return M_Hash
        End Get
    End Property
    Public Sub TransformBlock(ByVal Buffer As Byte(), ByVal Index As UInt32, ByVal Length As UInt32)
        Dim e As Integer = M_HMAC.TransformBlock(Buffer, CInt(Index), CInt(Length), Nothing, 0)
        'Transform the supplied buffer.
    End Sub
    Public Sub TransformBlock(ByVal Buffer As Byte(), ByVal Length As UInt32)
        TransformBlock(Buffer, 0, Length)
        'Transform the supplied buffer.
    End Sub
    Public Sub TransformBlock(ByVal Buffer As Byte())
        TransformBlock(Buffer, 0, CType(Buffer.Length, UInt32))
        'Transform the supplied buffer.
    End Sub
    Public Function TransformFinalBlock(ByVal Buffer As Byte(), ByVal Index As UInt32, ByVal Length As UInt32) As Byte()
        M_HMAC.TransformFinalBlock(Buffer, CInt(Index), CInt(Length))
        M_Hash = M_HMAC.Hash
        Return M_Hash
        'Transform the final block in the supplied buffer and return the hash.
    End Function
    Public Function TransformFinalBlock(ByVal Buffer As Byte(), ByVal Length As UInt32) As Byte()
        Return TransformFinalBlock(Buffer, 0, Length)
        'Transform the final block in the supplied buffer and return the hash.
    End Function
    Public Function TransformFinalBlock(ByVal Buffer As Byte()) As Byte()
        Return TransformFinalBlock(Buffer, 0, CType(Buffer.Length, UInt32))
        'Transform the final block in the supplied buffer and return the hash.
    End Function
    Public Function Compute(ByVal Buffer As Byte(), ByVal Index As UInt32, ByVal Length As UInt32) As Byte()
        M_Hash = M_HMAC.ComputeHash(Buffer, CInt(Index), CInt(Length))
        Return M_Hash
        'Compute the hash for the supplied buffer and return it.
    End Function
    Public Function Compute(ByVal Buffer As Byte(), ByVal Length As UInt32) As Byte()
        Return Compute(Buffer, 0, Length)
        'Compute the hash for the supplied buffer and return it.
    End Function
    Public Function Compute(ByVal Buffer As Byte()) As Byte()
        Return Compute(Buffer, CType(Buffer.Length, UInt32))
        'Compute the hash for the supplied buffer and return it.
    End Function
    ''' <summary>
    ''' A fresh instance with the same key drops any partial TransformBlock state.
    ''' </summary>
    Public Sub Clear()
        M_HMAC = New System.Security.Cryptography.HMACRIPEMD160(Key)
        M_Hash = New Byte(19) {}
    End Sub
    Public Sub Dispose()
        GC.SuppressFinalize(Me)
    End Sub
End Class
End Namespace
