''' <summary>
''' Names the two byte orders as Integer values, Big zero and Little one.
''' </summary>
Public Enum Endian As Integer
    Big = 0
    Little = 1
End Enum
