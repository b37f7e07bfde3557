''' <summary>
''' Stored as a Byte, with IDENTICAL as the zero default.
''' </summary>
Public Enum FileIOCompareSts As Byte
    IDENTICAL = 0
    DIFFERENT = 1
End Enum
