' Enum values naming the two compression directions, compress and decompress.
Namespace Compression
    Public Enum Mode
        [Compress]
        [Decompress]
    End Enum
End Namespace
