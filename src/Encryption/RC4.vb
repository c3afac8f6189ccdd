' Applies the RC4 stream cipher to a byte array with a key of 1 to 256 bytes. Every Encrypt and
' Decrypt overload reaches Process, which rebuilds the key schedule from Key on each call, so each
' call restarts the keystream. The XOR result is written into the caller's buffer, which is also
' the array returned, and a second pass with the same key restores the input.
Namespace Encryption
Public NotInheritable Class RC4
	Private MKey As Byte() = Nothing
	Sub New(Key As Byte())
		Me.Key = Key
	End Sub
	Public Property Key As Byte()
		Get
			Return MKey
		End Get
		Set(value As Byte())
			If value Is Nothing OrElse value.Length = 0 Then
				Throw New ArgumentException("The key cannot be a null or empty byte array.")
			End If
			If value.Length < 1 OrElse value.Length > 256 Then
				Throw New ArgumentException("The key length must be between 1 and 256 (inclusive).")
			End If
			MKey = value
		End Set
	End Property
	Private Function Process(ByVal e As Byte(), ByVal k As Integer, ByVal l As Integer) As Byte()
		If Key Is Nothing OrElse Key.Length = 0 Then
			Throw New ArgumentException("The key cannot be a null or empty byte array.")
		End If
		If e Is Nothing OrElse e.Length = 0 Then
			Throw New ArgumentException("The input buffer cannot be a null or empty byte array.")

		End If
		Dim i As Byte
		Dim state As Byte() = New Byte(255) {}
		Dim mykey As Byte() = New Byte(255) {}
		Dim index1 As Byte
		Dim index2 As Byte
		Dim tmp As Integer
		Dim tmp2 As Integer
		Dim Index As Integer = 0
		' Starts state as the identity permutation and repeats the key out to 256 bytes; with a
		' 5-byte key, mykey(7) is MKey(7 Mod 5) = MKey(2).
		Do
			state(Index) = CByte(Index)
			mykey(Index) = MKey(Index Mod MKey.Length)
			Index += 1
		Loop Until Index > 255
		tmp2 = 0
		Index = 0
		Do
			' The running sum of state and key bytes, wrapped to 0..255, picks the entry to swap
			' with, so state stays a permutation of 0..255.
			tmp2 = CInt(tmp2 + state(Index) + mykey(Index)) Mod 256
			i = state(Index)
			state(Index) = state(tmp2)
			state(tmp2) = i
			Index += 1
		Loop Until Index > 255
		' Keystream indices start again from 0 after the key schedule, and the keystream is
		' applied to the l bytes from index k.
		tmp = 0
		tmp2 = 0
		For Index = k To k + l - 1
			tmp = (tmp + 1) Mod 256
			tmp2 = CInt(tmp2 + state(tmp)) Mod 256
			i = state(tmp)
			state(tmp) = state(tmp2)
			state(tmp2) = i
			' The two just-swapped entries are summed mod 256 to pick the keystream byte; entries
			' 200 and 100 give index 44.
			index1 = CByte((CInt(state(tmp)) + state(tmp2)) Mod 256)
			index2 = state(index1)
			e(Index) = CByte(e(Index) Xor index2)
		Next
		Return e
	End Function
	''' <summary>
	''' Encrypt and Decrypt share Process because XOR with the same keystream undoes itself.
	''' </summary>
	Public Function Encrypt(ByVal Buffer As Byte(), ByVal Index As Integer, ByVal Length As Integer) As Byte()
		Return Process(Buffer, Index, Length)
	End Function
	Public Function Encrypt(ByVal Buffer As Byte(), ByVal Length As Integer) As Byte()
		Return Encrypt(Buffer, 0, Length)
	End Function
	Public Function Encrypt(ByVal Buffer As Byte()) As Byte()
		Return Encrypt(Buffer, Buffer.Length)
	End Function
	Public Function Decrypt(ByVal Buffer As Byte(), ByVal Index As Integer, ByVal Length As Integer) As Byte()
		Return Process(Buffer, Index, Length)
	End Function
	Public Function Decrypt(ByVal Buffer As Byte(), ByVal Length As Integer) As Byte()
		Return Decrypt(Buffer, 0, Length)
	End Function
	Public Function Decrypt(ByVal Buffer As Byte()) As Byte()
		Return Decrypt(Buffer, Buffer.Length)
	End Function
	Public Sub Dispose()
		GC.SuppressFinalize(Me)
	End Sub
End Class
End Namespace
