
''' <summary>
''' Enums naming numeric widths, stream kinds and string encodings.
''' </summary>
Public Enum IntegerType
    [Int8]
    [UInt8]
    [Int16]
    [UInt16]
    [Int24]
    [UInt24]
    [Int32]
    [UInt32]
    [Int40]
    [UInt40]
    [Int48]
    [UInt48]
    [Int56]
    [UInt56]
    [Int64]
    [UInt64]
    ''' <summary>
    ''' Single and Double are floating-point, unlike the integer widths above.
    ''' </summary>
    [Single]
    [Double]
End Enum

Public Enum StreamType
    [GenericStream]
    [FileStream]
    [MemoryStream]
End Enum

Public Enum StringType
    [ASCII]
    [Unicode]
    [BigEndianUnicode]
    ''' <summary>
    ''' Hexadecimal is a text form, not a character encoding.
    ''' </summary>
    [Hexadecimal]
End Enum
