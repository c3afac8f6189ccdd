Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' The class is NotInheritable and has only Shared members, so it holds no instance state.
''' </summary>
Public NotInheritable Class Functions

#Region "Byte Array Functions"
    ''' <summary>
    ''' Returns a byte array with a specified amount of bytes removed from it at the specified index
    ''' </summary>
    ''' <param name="Bytes"></param>
    ''' <param name="Index"></param>
    Public Shared Function RemoveByteAt(ByVal Bytes As Byte(), ByVal Index As Integer) As Byte()
        Return DeleteBytes(Bytes.Clone(), Index, 1)
    End Function

    ''' <summary>
    ''' Returns a byte array with the specified byte removed from it
    ''' </summary>
    ''' <param name="Bytes"></param>
    ''' <param name="ByteToRemove"></param>
    Public Shared Function RemoveByte(ByVal Bytes As Byte(), ByVal ByteToRemove As Byte) As Byte()
        Return Array.FindAll(Bytes, Function(B) B <> ByteToRemove)
    End Function

    ''' <summary>
    ''' Fills the specified buffer with bytes matching the specified value. If Value is not specified then the default value of 0 will be used
    ''' </summary>
    ''' <param name="Buffer"></param>
    ''' <param name="FillWith"></param>
    Public Shared Sub FillBuffer(<[In](), Out()> ByRef Buffer As Byte(), Optional ByVal FillWith As Byte = &H0)
        FillBuffer(Buffer, 0, FillWith)
    End Sub

    ''' <summary>
    ''' Fills the specified buffer with bytes matching the specified value starting at the specified index. If the value is not specified then the default value of 0 will be used
    ''' </summary>
    ''' <param name="Buffer"></param>
    ''' <param name="Index"></param>
    ''' <param name="FillWith"></param>
    Public Shared Sub FillBuffer(<[In](), Out()> ByRef Buffer As Byte(), ByVal Index As ULong, Optional ByVal FillWith As Byte = &H0)
        FillBuffer(Buffer, Index, Buffer.Length, FillWith)
    End Sub

    ''' <summary>
    ''' Fills the specified buffer with bytes matching the specified value starting at the specified index for the specified length. If the value is not specified then the default value of 0 will be used
    ''' </summary>
    ''' <param name="Buffer"></param>
    ''' <param name="Index"></param>
    ''' <param name="Length"></param>
    ''' <param name="FillWith"></param>
    Public Shared Sub FillBuffer(<[In](), Out()> ByRef Buffer As Byte(), ByVal Index As ULong, ByVal Length As Long, Optional ByVal FillWith As Byte = &H0)
        Dim I As Long

        ' Length is the end position, not a count, so the loop fills Index up to Length - 1.
        ' Example: Index 4, Length 10 fills six bytes, 4 to 9. The shorter overloads pass
        ' Buffer.Length, which fills to the end.
        For I = Index To Length - 1
            Buffer(I) = FillWith
        Next
    End Sub

    ''' <summary>
    ''' Deletes the specified amount of bytes from the specified array from the specified index
    ''' </summary>
    ''' <param name="Buffer"></param>
    ''' <param name="Index"></param>
    ''' <param name="Length"></param>
    Public Shared Function DeleteBytes(ByVal Buffer As Byte(), ByVal Index As UInteger, ByVal Length As UInteger) As Byte()
        ' The tail after the removed range is shifted left inside the caller's array before
        ' Array.Resize allocates the shorter copy. The passed array is altered too, and only the
        ' returned array has the new length. Example: 10 bytes, Index 2, Length 3 moves bytes 5 to
        ' 9 down to 2 to 6 and returns 7 bytes.
        Array.Copy(Buffer, Index + Length, Buffer, Index, Buffer.Length - (Index + Length))
        Array.Resize(Of Byte)(Buffer, Buffer.Length - Length)
        Return Buffer
    End Function

    ''' <summary>
    ''' Inserts bytes from the SourceArray into the DestinationBuffer and moves all bytes in the DestinationBuffer in the direction from the insertion point till the end of the array by the length of the inserted bytes from the SourceArray
    ''' </summary>
    ''' <param name="Source"></param>
    ''' <param name="SourceIndex"></param>
    ''' <param name="Destination"></param>
    ''' <param name="DestinationIndex"></param>
    Public Shared Function InsertBytes(ByRef Source As Byte(), ByVal SourceIndex As UInteger, ByVal Destination As Byte(), ByVal DestinationIndex As UInteger, ByVal Length As UInteger) As Byte()
        ' The order matters. The array is grown first so the tail has room, the tail is moved
        ' right, and only then is the source copied in; a source copied earlier would be
        ' overwritten by the shift. Example: 6 bytes, DestinationIndex 2, Length 3 grows to 9,
        ' moves 4 bytes from 2 to 5, then fills 2 to 4 from Source. Array.Resize allocates a new
        ' array, so the caller's Destination is left as it was.
        Array.Resize(Of Byte)(Destination, Destination.Length + Length)
        Array.Copy(Destination, DestinationIndex, Destination, DestinationIndex + Length, Destination.Length - DestinationIndex - Length)
        Array.Copy(Source, SourceIndex, Destination, DestinationIndex, Length)
        Return Destination
    End Function

    ''' <summary>
    ''' Compares two arrays of bytes and returns a Boolean value depending on the result
    ''' </summary>
    ''' <param name="Arg0"></param>
    ''' <param name="Arg1"></param>
    Public Shared Function CompareBytes(ByRef Arg0 As Byte(), ByRef Arg1 As Byte()) As Boolean
        ' Nothing on either side, or arrays of different sizes, give False.
        If Arg0 Is Nothing OrElse Arg1 Is Nothing OrElse Arg0.Length <> Arg1.Length Then Return False
        Return CompareBytes(Arg0, Arg1, Arg0.Length)
    End Function

    ''' <summary>
    ''' Compares two arrays of bytes and returns a Boolean value depending on the result. Arg0 needs to be at least as large as the length specified in the method call.
    ''' </summary>
    ''' <param name="Arg0"></param>
    ''' <param name="Arg1"></param>
    Public Shared Function CompareBytes(ByRef Arg0 As Byte(), ByRef Arg1 As Byte(), ByVal Length As Integer) As Boolean
        If Arg0 Is Nothing OrElse Arg1 Is Nothing Then
            Return False
        ElseIf Arg0.Length < Length OrElse Arg1.Length < Length Then
            Return False
        End If

        For I As Integer = 0 To Length - 1
            If Not Arg0(I) = Arg1(I) Then Return False
        Next

        Return True
    End Function
#End Region

#Region "String Functions"
    ''' <summary>
    ''' Compares two strings and returns a Boolean value depending on the result
    ''' </summary>
    ''' <param name="Str0"></param>
    ''' <param name="Str1"></param>
    ''' <param name="ComparisonType"></param>
    Public Shared Function CompareStrings(ByRef Str0 As String, ByRef Str1 As String, Optional ByVal ComparisonType As StringComparison = StringComparison.Ordinal) As Boolean
        ' String.Compare treats two Nothing values as equal, so two Nothing strings return True.
        If String.Compare(Str0, Str1, ComparisonType) = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Determines whether the passed string is valid to fit in a fixed length node in an Xbox savegame
    ''' </summary>
    ''' <param name="Value"></param>
    Public Shared Function IsValidXboxString(ByVal Value As String) As Boolean
        If Value Is Nothing OrElse Value.Length = 0 Then Return False ' No null values or empty strings allowed

        ' Spaces are removed before the check, so they are allowed anywhere. A string of only
        ' spaces returns True because no characters are left to test. Contains is case-sensitive,
        ' so only uppercase A to Z pass.
        Value = Value.Replace(" ", "")

        Dim ValidCharacters As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"

        For Each C As Char In Value
            For I As Integer = 0 To ValidCharacters.Length - 1
                ' Is the current character one of the valid characters?
                ' If No -> the string is invalid
                If Not ValidCharacters.Contains(CStr(C)) Then Return False
            Next
        Next

        ' Each character in the string is valid in the fixed length node so return True
        Return True
    End Function
#End Region

#Region "Array Functions"
    ''' <summary>
    ''' Combines/joins one Array(s) to another
    ''' </summary>
    ''' <param name="TargetArray"></param>
    ''' <param name="SourceArray"></param>
    Public Shared Sub CombineArrays(ByRef TargetArray As Array, ByRef SourceArray As Array)
        CombineArrays(TargetArray, {SourceArray})
    End Sub

    ''' <summary>
    ''' Combines/joins one Array(s) to another
    ''' </summary>
    ''' <param name="TargetArray"></param>
    ''' <param name="SourceArrays"></param>
    Public Shared Sub CombineArrays(ByRef TargetArray As Array, ByVal ParamArray SourceArrays As Array())
        If SourceArrays Is Nothing OrElse SourceArrays.Length = 0 Then
            Exit Sub
        ElseIf TargetArray Is Nothing Then
            ' A Nothing target becomes an empty Object array so the sources can be appended to it.
            TargetArray = New Object() {}
        End If

        For I As Integer = 0 To SourceArrays.Length - 1
            ' Nothing or empty sources are skipped rather than failing.
            If SourceArrays(I) Is Nothing OrElse SourceArrays(I).Length = 0 Then
                Continue For
            Else
                Dim Grown As Array = Array.CreateInstance(TargetArray.GetType().GetElementType(), TargetArray.Length + SourceArrays(I).Length)
                Array.Copy(TargetArray, Grown, TargetArray.Length)
                TargetArray = Grown
                ' The copy starts at the old end of the target, which is the new length minus the
                ' source length. Example: target {1, 2} with sources {3} and {4, 5} becomes {1, 2,
                ' 3, 4, 5}.
                Array.Copy(SourceArrays(I), 0, TargetArray, TargetArray.Length - SourceArrays(I).Length, SourceArrays(I).Length)
            End If
        Next
    End Sub
#End Region

#Region "Swap Functions"
    ''' <summary>
    ''' Reverses the notation of the bytes contained within the specified buffer (Big Endian <-> Little Endian)
    ''' </summary>
    ''' <param name="Buffer"></param>
    Public Shared Function SwapSex(ByRef Buffer As Byte()) As Byte()
        ' The whole buffer is reversed, so byte order is swapped only when the buffer holds
        ' exactly one value. Example: {&H12, &H34, &H56, &H78} becomes {&H78, &H56, &H34, &H12}.
        Return ReverseArray(Buffer)
    End Function

    ''' <summary>
    ''' Reverses the specified array
    ''' </summary>
    ''' <param name="Buffer"></param>
    Public Shared Function ReverseArray(ByRef Buffer As Array) As Array
        ' Array.Reverse works in place, so the passed array is changed and the same reference is
        ' returned.
        Array.Reverse(Buffer)

        Return Buffer
    End Function
#End Region

    ''' <summary>
    ''' Reads the specified stream and copies its entire contents into the specified buffer
    ''' </summary>
    ''' <param name="Stream"></param>
    ''' <param name="OutBuffer"></param>
    Public Shared Sub StreamToBuffer(ByRef Stream As Stream, ByRef OutBuffer As Byte())
        ' A Nothing, empty or unreadable stream returns without touching OutBuffer.
        If Stream Is Nothing OrElse Stream.Length = 0 OrElse Not Stream.CanRead Then Exit Sub

        ' The limit is free physical plus virtual memory, not physical memory alone.
        If AvailableMemory() <= Stream.Length Then
            Throw New ArgumentOutOfRangeException(EMsg.FileTooLarge)
        End If

        ' CInt limits the buffer to the Integer range, so a stream longer than Integer.MaxValue
        ' throws OverflowException here.
        Array.Resize(Of Byte)(OutBuffer, CInt(Stream.Length))

        Dim BR As BinaryReader = New BinaryReader(Stream)
        ' The caller's position is saved here and restored after the read. The read always starts
        ' at 0, so the whole stream is copied whatever its current position.
        Dim StreamPos As Long = Stream.Position
        BR.BaseStream.Position = 0

        For I As Long = 0 To BR.BaseStream.Length - 1
            OutBuffer(I) = BR.ReadByte()
        Next

        ' The reader is dropped rather than disposed, since disposing a BinaryReader also closes
        ' the stream the caller still owns.
        BR = Nothing
        Stream.Position = StreamPos
    End Sub

    ''' <summary>
    ''' Returns a thumbnail image for a specified image
    ''' </summary>
    ''' <param name="Picture"></param>
    ''' <param name="Width"></param>
    ''' <param name="Height"></param>
    Public Shared Function GetImageThumbnail(ByVal Picture As Image, ByVal Width As Integer, ByVal Height As Integer) As Image
        ' Delegate.Combine with no arguments returns Nothing, so no abort callback is passed.
        Return Picture.GetThumbnailImage(Width, Height, [Delegate].Combine(), IntPtr.Zero)
    End Function

    ''' <summary>
    ''' Returns the length in bytes of the specified string
    ''' </summary>
    ''' <param name="ObjStr"></param>
    Public Shared Function LenB(ByVal ObjStr As String) As Integer
        ' Len returns 0 for Nothing, so a Nothing string gives 0 without reaching GetByteCount.
        If Len(ObjStr) = 0 Then Return 0

        ' UnicodeEncoding is UTF-16, two bytes per character, so "AB" gives 4.
        Return New UnicodeEncoding().GetByteCount(ObjStr)
    End Function

    ''' <summary>
    ''' Returns an instance of FileInfo for the specified file path
    ''' </summary>
    ''' <param name="FilePath"></param>
    Public Shared Function FileInfo(ByVal FilePath As String) As FileInfo
        Return New FileInfo(FilePath)
    End Function

    ''' <summary>
    ''' Returns length of the specified file
    ''' </summary>
    ''' <param name="FilePath"></param>
    Public Shared Function FileLen(ByVal FilePath As String) As Integer
        ' FileSystem.FileLen returns a Long. Narrowing it to Integer throws OverflowException for
        ' files larger than Integer.MaxValue bytes.
        Return FileSystem.FileLen(FilePath)
    End Function

    ''' <summary>
    ''' Determines whether the passed string is a valid hex value
    ''' </summary>
    ''' <param name="Hex"></param>
    Public Shared Function IsValidHex(ByVal Hex As String) As Boolean
        Return Not New Regex("[^a-f0-9]", RegexOptions.IgnoreCase).IsMatch(Hex)
    End Function

    ''' <summary>
    ''' Determines whether the passed string is a valid unicode value
    ''' </summary>
    ''' <param name="Unicode"></param>
    Public Shared Function IsValidUnicode(ByVal Unicode As String) As Boolean
        Return Not New Regex("[^0-9A-F]", RegexOptions.IgnoreCase).IsMatch(Unicode)
    End Function

    ''' <summary>
    ''' Determines whether the passed numeric is a valid number
    ''' </summary>
    ''' <param name="Numeric"></param>
    Public Shared Function IsValidNumeric(ByVal Numeric As Long) As Boolean
        Return Not New Regex("[^0-9]", RegexOptions.IgnoreCase).IsMatch(Numeric.ToString())
    End Function

    ''' <summary>
    ''' Determines whether the passed string has only ASCII characters
    ''' </summary>
    ''' <param name="String"></param>
    Public Shared Function IsValidASCII(ByVal [String] As String) As Boolean
        Return Not New Regex("[^ -~]", RegexOptions.IgnoreCase).IsMatch([String])
    End Function

    ''' <summary>
    ''' Determines whether the passed string only has valid bits
    ''' </summary>
    ''' <param name="BitString"></param>
    Public Shared Function IsValidBitString(ByVal BitString As String) As Boolean
        Return Not New Regex("[^0-1]").IsMatch(BitString)
    End Function

#Region "Rounding Data Functions"
    ''' <summary>
    ''' Round bytes to its next lowest size
    ''' </summary>
    ''' <param name="ByteCount"></param>
    Public Shared Function RoundBytes(ByVal ByteCount As Double) As String
        Return RoundBytes(ByteCount, 2)
    End Function

    ''' <summary>
    ''' Round bytes to its next lowest size
    ''' </summary>
    ''' <param name="ByteCount"></param>
    ''' <param name="DecimalPlaces"></param>
    Public Shared Function RoundBytes(ByVal ByteCount As Double, ByVal DecimalPlaces As Integer) As String
        ' Values below 1024, including negatives, are returned unscaled in bytes.
        If ByteCount < 1024.0 Then Return CStr(ByteCount) & "B"
        ' Each step divides by 1024 and rounds to DecimalPlaces before the next comparison.
        ' Example: 1536 gives "1.5KB". 1048575 gives 1023.999 KB, which rounds to 1024.00 and so
        ' moves on to "1MB".
        ByteCount = Math.Round(New Decimal(ByteCount / 1024.0), DecimalPlaces) : If ByteCount < 1024.0 Then Return CStr(ByteCount) & "KB"
        ByteCount = Math.Round(New Decimal(ByteCount / 1024.0), DecimalPlaces) : If ByteCount < 1024.0 Then Return CStr(ByteCount) & "MB"
        ByteCount = Math.Round(New Decimal(ByteCount / 1024.0), DecimalPlaces) : If ByteCount < 1024.0 Then Return CStr(ByteCount) & "GB"
        ByteCount = Math.Round(New Decimal(ByteCount / 1024.0), DecimalPlaces) : If ByteCount < 1024.0 Then Return CStr(ByteCount) & "TB"
        ByteCount = Math.Round(New Decimal(ByteCount / 1024.0), DecimalPlaces) : If ByteCount < 1024.0 Then Return CStr(ByteCount) & "PB"
        ByteCount = Math.Round(New Decimal(ByteCount / 1024.0), DecimalPlaces) : If ByteCount < 1024.0 Then Return CStr(ByteCount) & "EB"
        ByteCount = Math.Round(New Decimal(ByteCount / 1024.0), DecimalPlaces) : If ByteCount < 1024.0 Then Return CStr(ByteCount) & "ZB"
        ByteCount = Math.Round(New Decimal(ByteCount / 1024.0), DecimalPlaces) : If ByteCount < 1024.0 Then Return CStr(ByteCount) & "YB"

        ' This is reached only for values of 1024 YB or more.
        Throw New ArgumentOutOfRangeException("ByteCount")
    End Function

    ''' <summary>
    ''' Gets the ratio (Numerator : Denominator) of the specified values.
    ''' </summary>
    ''' <param name="Arg0"></param>
    ''' <param name="Arg1"></param>
    Public Shared Function GetRatio(ByVal Arg0 As Long, ByVal Arg1 As Long) As String
        ' / on two Longs divides as Double, so 3 and 2 give "1.5:1", and a zero Arg1 yields
        ' Infinity or NaN instead of an exception.
        Return CDbl(Arg0 / Arg1).ToString & ":1"
    End Function

    ''' <summary>
    ''' Gets the percentage (%) of two specified values.
    ''' </summary>
    ''' <param name="SmallerNumber"></param>
    ''' <param name="LargerNumber"></param>
    ''' <param name="DecimalPlaces"></param>
    Public Shared Function GetPercentage(ByVal SmallerNumber As Long, ByVal LargerNumber As Long, Optional ByVal DecimalPlaces As Byte = &H0) As String
        ' / on two Longs yields a Double. A LargerNumber of 0 gives Infinity or NaN, which New
        ' Decimal rejects with OverflowException. Example: 1 and 3 with 2 places give "33.33%".
        Return Math.Round(New Decimal((SmallerNumber / LargerNumber) * 100), DecimalPlaces) & "%"
    End Function

    ''' <summary>
    ''' Returns the smallest number between two specified values.
    ''' </summary>
    ''' <param name="Arg0"></param>
    ''' <param name="Arg1"></param>
    Public Shared Function GetSmallerNumber(ByVal Arg0 As Long, ByVal Arg1 As Long) As Long
        If Arg0 > Arg1 Then
            Return Arg1
        Else
            Return Arg0
        End If
    End Function

    ''' <summary>
    ''' Returns the largest number between two specified values.
    ''' </summary>
    ''' <param name="Arg0"></param>
    ''' <param name="Arg1"></param>
    Public Shared Function GetLargerNumber(ByVal Arg0 As Long, ByVal Arg1 As Long) As Long
        If Arg0 > Arg1 Then
            Return Arg0
        Else
            Return Arg1
        End If
    End Function
#End Region

#Region "Image Functions"
    ''' <summary>
    ''' Converts the image format of a specified image
    ''' </summary>
    ''' <param name="Image"></param>
    ''' <param name="Format"></param>
    Public Shared Function ConvertImageFormat(ByVal Image As Image, ByVal Format As ImageFormat) As Image
        Dim MS As New MemoryStream

        ' Saving to memory and decoding again gives an image whose RawFormat is the requested
        ' format. The Image passed in is left as it was and is not disposed. The new image reads
        ' from MS for as long as it is used, so MS stays open.
        Image.Save(MS, Format)
        Image = Image.FromStream(MS)

        Return Image
    End Function
#End Region

    ''' <summary>
    ''' Returns the files (and optionally the sub directories) found in the specified directory
    ''' </summary>
    ''' <param name="Directory"></param>
    ''' <param name="ReturnSubDirectoriesAlso"></param>
    Public Shared Function GetFileListing(ByVal Directory As String, Optional ByVal ReturnSubDirectoriesAlso As Boolean = True) As String()
        Dim Listing As New List(Of String)

        ' Directories come before files in the result, and only the top level of Directory is
        ' listed.
        If ReturnSubDirectoriesAlso Then
            For Each SubDirectory As String In IO.Directory.GetDirectories(Directory)
                Listing.Add(SubDirectory)
            Next
        End If

        For Each File As String In IO.Directory.GetFiles(Directory)
            Listing.Add(File)
        Next

        Return Listing.ToArray()
    End Function

    ''' <summary>
    ''' Returns the directories found in the specified path
    ''' </summary>
    ''' <param name="Path"></param>
    ''' <param name="SearchOption"></param>
    Public Shared Function GetDirectoryListing(ByVal Path As String, Optional ByVal SearchOption As SearchOption = IO.SearchOption.AllDirectories) As String()
        Dim Listing As New List(Of String)

        For Each SubDirectory As String In IO.Directory.GetDirectories(Path, "*", SearchOption)
            Listing.Add(SubDirectory)
        Next

        Return Listing.ToArray()
    End Function

    ''' <summary>
    ''' Returns the amount of available physical and virtual memory in bytes
    ''' </summary>
    Public Shared Function AvailableMemory() As ULong
        ' Each figure is read from its own ComputerInfo instance, and the result is their sum in
        ' bytes.
        Return New Microsoft.VisualBasic.Devices.ComputerInfo().AvailablePhysicalMemory + New Microsoft.VisualBasic.Devices.ComputerInfo().AvailableVirtualMemory
    End Function

    ''' <summary>
    ''' Returns the smallest value that a number with the specified amount of bits can hold
    ''' </summary>
    ''' <param name="Bits"></param>
    ''' <param name="Signed"></param>
    Public Shared Function PowMin(ByVal Bits As Integer, Optional ByVal Signed As Boolean = True) As Object
        ' The unsigned minimum is always 0, returned as a boxed Integer.
        If Not Signed Then Return 0

        ' In VB ^ binds tighter than unary minus, so this is -(2 ^ (Bits - 1)). Example: Bits 8
        ' gives -128 and Bits 16 gives -32768.
        Return CLng(Math.Round(-2 ^ (Bits - 1), 1))
    End Function

    ''' <summary>
    ''' Returns the largest value that a number with the specified amount of bits can hold
    ''' </summary>
    ''' <param name="Bits"></param>
    ''' <param name="Signed"></param>
    Public Shared Function PowMax(ByVal Bits As Integer, Optional ByVal Signed As Boolean = True) As Object
        ' Signed values keep one bit for the sign. Example: Bits 8 gives 127 signed and 255
        ' unsigned. Signed results come back as Long, unsigned ones as ULong.
        Dim Value As ULong = If(Signed, CULng(Long.MaxValue), ULong.MaxValue) >> (64 - Bits)

        If Signed Then
            Return CLng(Value)
        End If

        Return CULng(Value)
    End Function
End Class
