''' <summary>
''' How a file's format version ID compares with the format this library writes.
''' </summary>
Public Enum FileFormatVersionStatusType
    FILE_FORMAT_UNDEFINED = 0
    FILE_FORMAT_OLDER_THAN_DLL
    FILE_FORMAT_SAME_AS_DLL
    FILE_FORMAT_NEWER_THAN_DLL
End Enum

''' <summary>
''' The file format version ID written into every project, scene and preset file. Files older than
''' 3.0.0.8 are updated on load (XMLUtil), and files newer than this library are refused.
''' </summary>
Public Module FileFormatVersion
    Private ReadOnly CURRENT_FILE_FORMAT_VERSION As New Version(3, 0, 0, 8)

    Public Function GetCurrentDLLFileFormatVersionID() As Version
        Return CURRENT_FILE_FORMAT_VERSION
    End Function

    ''' <summary>
    ''' A missing or unreadable ID gives FILE_FORMAT_UNDEFINED.
    ''' </summary>
    Public Function CheckFileFormatIDVersion(ByVal fileFormatID As Object) As FileFormatVersionStatusType
        Dim fileVersion As Version = Nothing
        If fileFormatID Is Nothing OrElse Not Version.TryParse(fileFormatID.ToString, fileVersion) Then
            Return FileFormatVersionStatusType.FILE_FORMAT_UNDEFINED
        End If
        Select Case fileVersion.CompareTo(CURRENT_FILE_FORMAT_VERSION)
            Case Is < 0
                Return FileFormatVersionStatusType.FILE_FORMAT_OLDER_THAN_DLL
            Case Is > 0
                Return FileFormatVersionStatusType.FILE_FORMAT_NEWER_THAN_DLL
            Case Else
                Return FileFormatVersionStatusType.FILE_FORMAT_SAME_AS_DLL
        End Select
    End Function
End Module
