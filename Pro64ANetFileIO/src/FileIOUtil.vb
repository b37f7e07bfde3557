Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Shared state of the file IO library: the network manager interface it reads and writes, the
''' load-in-progress flag, and the flag set when a preset or scene file is saved. Log messages go
''' to the network manager's event log; nothing is logged before File_IO_DLL_Init.
''' </summary>
Public Module FileIOUtil
    Friend myNim As NetworkManagerInterface
    Friend FileIOPresetOrSceneSavedFlag As Boolean = False
    Private mLoadInProgress As Boolean = False

    Public Sub File_IO_DLL_Init(ByVal nmi As NetworkManagerInterface)
        myNim = nmi
    End Sub

    Public Sub FileIOUtilSetLoadInProgress(ByVal inProgress As Boolean)
        mLoadInProgress = inProgress
    End Sub

    Public Function FileIOUtilGetLoadInProgress() As Boolean
        Return mLoadInProgress
    End Function

    Friend Sub FileIOUtilLogDebug(ByVal msg As String)
        If myNim IsNot Nothing Then myNim.SystemEventLog.LogDebugEvent(msg)
    End Sub

    Friend Sub FileIOUtilLogWarning(ByVal msg As String)
        If myNim IsNot Nothing Then myNim.SystemEventLog.LogWarningEvent(msg)
    End Sub

    Friend Sub FileIOUtilLogError(ByVal msg As String)
        If myNim IsNot Nothing Then myNim.SystemEventLog.LogErrorEvent(msg)
    End Sub
End Module
