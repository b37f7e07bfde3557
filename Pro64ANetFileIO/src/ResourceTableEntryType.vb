Imports Pro64ANetUtil

''' <summary>
''' This is a value type, so reading an entry out of a list gives a copy, and setting contentionFlag
''' on that copy leaves the stored entry unchanged.
''' </summary>
Public Structure ResourceTableEntryType
    Dim sceneDev As Integer                     'Stored as dev index
    Dim nimDev As Integer                       'Pointer into the NIM.  Only set at scene validate
    Dim nimDevType As DeviceTypeId
    Dim nimGuid As Guid
    Dim contentionFlag As Boolean
    Dim targetNetID As UInt16                   'The target network id for the contending device.
End Structure
