' Wraps three .NET keyed-hash classes behind one shared shape: key checks on set, streaming
' hashing through TransformBlock then TransformFinalBlock, one-shot Compute, and a cached last
' result. Each class owns one framework object in csp and a hashBytes array. TransformFinalBlock
' and Compute both overwrite hashBytes, and GetHashBytes returns it until the next result or
' Clear. Streaming input must be fed by TransformBlock calls in order, ending with
' TransformFinalBlock, before the digest is read. Clear rebuilds csp with the current key, which
' drops pending input, and resets hashBytes to a zeroed array of digest length.
#Region "Algorithms Namespace"
Namespace Algorithms

    Public NotInheritable Class HMACSHA1

#Region "Declarations"
        Private csp As System.Security.Cryptography.HMACSHA1
        ''' <summary>
        ''' Starts as 20 zero bytes, the HMAC-SHA1 digest length, so GetHashBytes returns a zeroed
        ''' array before any hash is made.
        ''' </summary>
        Private hashBytes() As Byte
#End Region

#Region "Class Routine"
        Public Sub New()
            csp = New System.Security.Cryptography.HMACSHA1()
            ' Byte(19) sets the upper bound, giving 20 elements.
            hashBytes = New Byte(19) {}
        End Sub
#End Region

#Region "New() Routine"
        Public Sub New(ByVal Key() As Byte)
            ' The parameterless constructor must run first so csp exists before the Key setter
            ' writes to it.
            Me.New()
            Me.Key = Key
        End Sub
#End Region

#Region "Key Size Property"
        Public ReadOnly Property MinimumKeySize() As Integer
            Get
                Return 20
            End Get
        End Property
#End Region

#Region "Default Key Property"
        Public Property Key() As Byte()
            Get
                Return csp.Key
            End Get
            Set(ByVal value As Byte())

                ' A null or short key throws, and csp keeps its old key. For example, a 16-byte
                ' key is rejected, while 20- or 64-byte keys pass.
                If (value Is Nothing OrElse value.Length < Me.MinimumKeySize()) Then
                    Throw New ArgumentException("Data_InvalidKeySize")
                Else
                    csp.Key = value
                End If

            End Set
        End Property
#End Region

#Region "Hash Bytes Property"
        Public ReadOnly Property GetHashBytes() As Byte()
            Get
                Return hashBytes
            End Get
        End Property
#End Region

#Region "TransformBlock Routine"
        Public Sub TransformBlock(ByVal Buffer() As Byte, ByVal Index As UInteger, ByVal Length As UInteger)
            ' Passing Nothing as the output buffer means the bytes are only hashed, not copied
            ' out; the returned count in x is unused. Convert.ToInt32 throws OverflowException for
            ' values above Int32.MaxValue.
            Dim x As Integer = csp.TransformBlock(Buffer, Convert.ToInt32(Index), Convert.ToInt32(Length), Nothing, 0)
        End Sub

        Public Sub TransformBlock(ByVal Buffer() As Byte, ByVal Length As UInteger)
            Me.TransformBlock(Buffer, 0, Length)
        End Sub

        Public Sub TransformBlock(ByVal Buffer() As Byte)
            ' Buffer.Length widens to UInteger; a null Buffer fails here before csp is reached.
            Me.TransformBlock(Buffer, 0, Buffer.Length)
        End Sub
#End Region

#Region "TransformFinalBlock Routine"
        Public Function TransformFinalBlock(ByVal Buffer() As Byte, ByVal Index As UInteger, ByVal Length As UInteger) As Byte()
            ' The array returned by TransformFinalBlock is ignored; the digest is read from
            ' csp.Hash afterwards. A Length of 0 finishes the hash with no further data.
            csp.TransformFinalBlock(Buffer, Convert.ToInt32(Index), Convert.ToInt32(Length))
            hashBytes = csp.Hash
            Return hashBytes
        End Function

        Public Function TransformFinalBlock(ByVal Buffer() As Byte, ByVal Length As UInteger) As Byte()
            Return Me.TransformFinalBlock(Buffer, 0, Length)
        End Function

        Public Function TransformFinalBlock(ByVal Buffer() As Byte) As Byte()
            Return Me.TransformFinalBlock(Buffer, 0, Buffer.Length)
        End Function
#End Region

#Region "Compute Routine"
        Public Function Compute(ByVal Buffer() As Byte, ByVal Index As UInteger, ByVal Length As UInteger) As Byte()
            ' Replaces hashBytes with the digest of just this range, so GetHashBytes reflects the
            ' latest Compute or TransformFinalBlock, whichever ran last.
            hashBytes = csp.ComputeHash(Buffer, Convert.ToInt32(Index), Convert.ToInt32(Length))
            Return hashBytes
        End Function

        Public Function Compute(ByVal Buffer() As Byte, ByVal Length As UInteger) As Byte()
            Return Me.Compute(Buffer, 0, Length)
        End Function

        Public Function Compute(ByVal Buffer() As Byte) As Byte()
            ' Goes through the two-argument overload, which supplies Index 0.
            Return Me.Compute(Buffer, Buffer.Length)
        End Function
#End Region

#Region "Clear Routine"
        Public Sub Clear()
            ' Me.Key is read from the old csp before it is replaced, so the same key carries over.
            ' After the parameterless constructor, that is the random key the framework generated.
            csp = New System.Security.Cryptography.HMACSHA1(Me.Key)
            hashBytes = New Byte(19) {}
        End Sub
#End Region

#Region "Dispose Routine"
        Public Sub Dispose()
            ' Only tells the garbage collector not to finalize this wrapper; csp is not disposed
            ' here.
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Same pattern for the Triple DES MAC, with an 8-byte digest and a key that must be 8, 16 or
    ''' 24 bytes long.
    ''' </summary>
    Public NotInheritable Class MACTripleDES

#Region "Declarations"
        Private csp As System.Security.Cryptography.MACTripleDES
        Private hashBytes() As Byte
#End Region

#Region "Class Routine"
        Public Sub New()
            csp = New System.Security.Cryptography.MACTripleDES()
            ' Byte(7) gives 8 elements, the MAC length.
            hashBytes = New Byte(7) {}
        End Sub
#End Region

#Region "New() Routine"
        Public Sub New(ByVal Key() As Byte)
            Me.New()
            Me.Key = Key
        End Sub
#End Region

#Region "CheckKeySize Function"
        ''' <summary>
        ''' Returns True only for a non-null key of exactly 8, 16 or 24 bytes. For example, 12 bytes
        ''' gives False and 24 gives True.
        ''' </summary>
        Private Function CheckKeySize(ByVal Key() As Byte) As Boolean

            If (Key Is Nothing) Then Return False

            Dim length As UInteger = Key.Length
            If (length <> 8 AndAlso length <> 16 AndAlso length <> 24) Then Return False

            Return True
        End Function
#End Region

#Region "Default Key Property"
        Public Property Key() As Byte()
            Get
                Return csp.Key
            End Get
            Set(ByVal value As Byte())

                ' Unlike the HMAC classes, this checks an exact set of lengths rather than a
                ' minimum.
                If Not Me.CheckKeySize(value) Then
                    Throw New ArgumentException("Data_InvalidKeySize")
                Else
                    csp.Key = value
                End If

            End Set
        End Property
#End Region

#Region "Hash Bytes Property"
        Public ReadOnly Property GetHashBytes() As Byte()
            Get
                Return hashBytes
            End Get
        End Property
#End Region

#Region "TransformBlock Routine"
        Public Sub TransformBlock(ByVal Buffer() As Byte, ByVal Index As UInteger, ByVal Length As UInteger)
            ' Index and Length are passed as UInteger straight into Integer parameters, relying on
            ' VB implicit narrowing instead of Convert.ToInt32.
            csp.TransformBlock(Buffer, Index, Length, Nothing, 0)
        End Sub

        Public Sub TransformBlock(ByVal Buffer() As Byte, ByVal Length As UInteger)
            Me.TransformBlock(Buffer, 0, Length)
        End Sub

        Public Sub TransformBlock(ByVal Buffer() As Byte)
            Me.TransformBlock(Buffer, 0, Buffer.Length)
        End Sub
#End Region

#Region "TransformFinalBlock Routine"
        Public Function TransformFinalBlock(ByVal Buffer() As Byte, ByVal Index As UInteger, ByVal Length As UInteger) As Byte()
            ' Reads the digest from csp.Hash after finishing; csp is not reset until Clear or a
            ' later Compute.
            csp.TransformFinalBlock(Buffer, Convert.ToInt32(Index), Convert.ToInt32(Length))
            hashBytes = csp.Hash
            Return hashBytes
        End Function

        Public Function TransformFinalBlock(ByVal Buffer() As Byte, ByVal Length As UInteger) As Byte()
            Return Me.TransformFinalBlock(Buffer, 0, Length)
        End Function

        Public Function TransformFinalBlock(ByVal Buffer() As Byte) As Byte()
            Return Me.TransformFinalBlock(Buffer, 0, Buffer.Length)
        End Function
#End Region

#Region "Compute Routine"
        Public Function Compute(ByVal Buffer() As Byte, ByVal Index As UInteger, ByVal Length As UInteger) As Byte()
            hashBytes = csp.ComputeHash(Buffer, Convert.ToInt32(Index), Convert.ToInt32(Length))
            Return hashBytes
        End Function

        Public Function Compute(ByVal Buffer() As Byte, ByVal Length As UInteger) As Byte()
            Return Me.Compute(Buffer, 0, Length)
        End Function

        Public Function Compute(ByVal Buffer() As Byte) As Byte()
            ' Calls the three-argument overload directly with Index 0, while the sibling classes
            ' route through the two-argument one.
            Return Me.Compute(Buffer, 0, Buffer.Length)
        End Function
#End Region

#Region "Clear Routine"
        Public Sub Clear()
            ' Rebuilds csp with the current key, dropping any partial TransformBlock input.
            csp = New System.Security.Cryptography.MACTripleDES(Me.Key)
            hashBytes = New Byte(7) {}
        End Sub
#End Region

#Region "Dispose Routine"
        Public Sub Dispose()
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Same pattern for HMAC-MD5, with a 16-byte digest and a 16-byte minimum key.
    ''' </summary>
    Public NotInheritable Class HMACMD5

#Region "Declarations"
        Private csp As System.Security.Cryptography.HMACMD5
        Private hashBytes() As Byte
#End Region

#Region "Class Routine"
        Public Sub New()
            csp = New System.Security.Cryptography.HMACMD5()
            ' Byte(15) gives 16 elements, the MD5 HMAC length.
            hashBytes = New Byte(15) {}
        End Sub
#End Region

#Region "New() Routine"
        Public Sub New(ByVal Key() As Byte)
            Me.New()
            ' Goes through the Key setter, so a null or short key makes the constructor throw.
            Me.Key = Key
        End Sub
#End Region

#Region "Key Size Property"
        Public ReadOnly Property MinimumKeySize() As Integer
            Get
                Return 16
            End Get
        End Property
#End Region

#Region "Default Key Property"
        Public Property Key() As Byte()
            Get
                Return csp.Key
            End Get
            Set(ByVal value As Byte())

                ' A key of 15 bytes or fewer, or Nothing, throws ArgumentException; 16 bytes or
                ' more goes to csp.
                If (value Is Nothing OrElse value.Length < Me.MinimumKeySize()) Then
                    Throw New ArgumentException("Data_InvalidKeySize")
                Else
                    csp.Key = value
                End If

            End Set
        End Property
#End Region

#Region "Hash Bytes Property"
        Public ReadOnly Property GetHashBytes() As Byte()
            Get
                Return hashBytes
            End Get
        End Property
#End Region

#Region "TransformBlock Routine"
        Public Sub TransformBlock(ByVal Buffer() As Byte, ByVal Index As UInteger, ByVal Length As UInteger)
            ' Both UInteger arguments go through Convert.ToInt32, which throws OverflowException
            ' above Int32.MaxValue.
            Dim x As Integer = csp.TransformBlock(Buffer, Convert.ToInt32(Index), Convert.ToInt32(Length), Nothing, 0)
        End Sub

        Public Sub TransformBlock(ByVal Buffer() As Byte, ByVal Length As UInteger)
            Me.TransformBlock(Buffer, 0, Length)
        End Sub

        Public Sub TransformBlock(ByVal Buffer() As Byte)
            Me.TransformBlock(Buffer, 0, Buffer.Length)
        End Sub
#End Region

#Region "TransformFinalBlock Routine"
        Public Function TransformFinalBlock(ByVal Buffer() As Byte, ByVal Index As UInteger, ByVal Length As UInteger) As Byte()
            csp.TransformFinalBlock(Buffer, Convert.ToInt32(Index), Convert.ToInt32(Length))
            ' hashBytes holds the array from csp.Hash, so later GetHashBytes calls return this
            ' digest.
            hashBytes = csp.Hash
            Return hashBytes
        End Function

        Public Function TransformFinalBlock(ByVal Buffer() As Byte, ByVal Length As UInteger) As Byte()
            Return Me.TransformFinalBlock(Buffer, 0, Length)
        End Function

        Public Function TransformFinalBlock(ByVal Buffer() As Byte) As Byte()
            Return Me.TransformFinalBlock(Buffer, 0, Buffer.Length)
        End Function
#End Region

#Region "Compute Routine"
        Public Function Compute(ByVal Buffer() As Byte, ByVal Index As UInteger, ByVal Length As UInteger) As Byte()
            ' One-shot hash of the given range; its result replaces any earlier cached digest.
            hashBytes = csp.ComputeHash(Buffer, Convert.ToInt32(Index), Convert.ToInt32(Length))
            Return hashBytes
        End Function

        Public Function Compute(ByVal Buffer() As Byte, ByVal Length As UInteger) As Byte()
            Return Me.Compute(Buffer, 0, Length)
        End Function

        Public Function Compute(ByVal Buffer() As Byte) As Byte()
            Return Me.Compute(Buffer, Buffer.Length)
        End Function
#End Region

#Region "Clear Routine"
        Public Sub Clear()
            ' The new instance gets the same key read from the old one, and hashBytes returns to
            ' 16 zero bytes.
            csp = New System.Security.Cryptography.HMACMD5(Me.Key)
            hashBytes = New Byte(15) {}
        End Sub
#End Region

#Region "Dispose Routine"
        Public Sub Dispose()
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

End Namespace
#End Region
