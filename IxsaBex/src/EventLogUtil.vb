''' <summary>
''' Routes categorized messages to the NIM event log owned by the MDI parent. The non-empty message
''' constants that end in ": " are prefixes that callers join to a project, scene or device name.
''' </summary>
Module EventLogUtil
    '------------------------------------------------------------------------
    'Manifest Constants
    '------------------------------------------------------------------------
    Friend Const EVENT_LOG_ERROR_MSG_XYZ As String = ""
    Friend Const EVENT_LOG_ERROR_MSG_INVALID_DICTIONARY_KEY As String = " Invalid Dictionary Key: "
    Friend Const EVENT_LOG_WARNING_MSG_XYZ As String = ""
    Friend Const EVENT_LOG_INFO_MSG_XYZ As String = ""
    Friend Const EVENT_LOG_INFO_MSG_APP_LAUNCHED As String = "Application Launch"
    Friend Const EVENT_LOG_INFO_MSG_PROJECT_LOADED_FROM_DISK As String = "Project loaded from disk: "
    Friend Const EVENT_LOG_INFO_MSG_PROJECT_LOADED_TO_NETWORK As String = "Project loaded to network: "
    Friend Const EVENT_LOG_INFO_MSG_PROJECT_SAVED As String = "Project Saved: "
    Friend Const EVENT_LOG_INFO_MSG_PROJECT_CLOSED As String = "Project Closed: "
    Friend Const EVENT_LOG_INFO_MSG_SCENE_LOADED_FROM_DISK As String = "Scene loaded from disk: "
    Friend Const EVENT_LOG_INFO_MSG_SCENE_LOADED_TO_NETWORK As String = "Scene loaded to network: "
    Friend Const EVENT_LOG_DEBUG_MSG_XYZ As String = ""
    Friend Const EVENT_LOG_DEBUG_MSG_NETWORK_FOUND As String = "Network Found"
    Friend Const EVENT_LOG_DEBUG_MSG_NETWORK_NOTFOUND As String = "Network not Found"
    Friend Const EVENT_LOG_DEBUG_MSG_DEVICELIST_RESET As String = "Device List Reset"
    Friend Const EVENT_LOG_DEBUG_MSG_DEVICELIST_DEVICEADDED As String = "Device Added: "
    Friend Const EVENT_LOG_DEBUG_MSG_NIM_UNIQUEID_CHANGED_TO_ZERO As String = "NIM Unique ID = 0 on Project Save/Load"
    Friend Const EVENT_LOG_DEBUG_MSG_NIM_UNIQUEID_ZERO_PROJ As String = "NIM Unique ID = 0 on Project Save/Load"


    ''' <summary>
    ''' The members take the values 0 to 3 in declaration order. EventLogUtil_WriteToLog maps each
    ''' one to a separate log method of the NIM event log.
    ''' </summary>
    Friend Enum eventlogCategoryEnum
        ERROR_TYPE = 0
        WARNING_TYPE
        INFO_TYPE
        DEBUG_TYPE
    End Enum
    ''' <summary>
    ''' This stays Nothing until EventLogUtil_Initialize runs, so any write made before
    ''' initialization is dropped.
    ''' </summary>
    Private myNimEventLog As Pro64AnetNim.DataInterface.NetworkManager.NMIEventLog

    '-----------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------
    '   Private Functions
    '-----------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------
    Friend Sub EventLogUtil_Initialize()
        ' Copies the parent's log reference at the moment of the call. If the parent later
        ' replaces nimEventLog, this module keeps the old object until it is initialized again.
        myNimEventLog = IxsaBexMDIParent.nimEventLog
    End Sub
    '-----------------------------------------------------------------------------------------
    Friend Sub EventLogUtil_WriteToLog(ByVal logCatageory As eventlogCategoryEnum, ByVal logString As String)
        ' Writes made before initialization, or while the parent has no log, are discarded without
        ' raising an error.
        If myNimEventLog IsNot Nothing Then
            ' A value outside the four enum members matches no case, so nothing is logged for it.
            Select Case logCatageory
                Case eventlogCategoryEnum.ERROR_TYPE
                    myNimEventLog.LogErrorEvent(logString)
                Case eventlogCategoryEnum.WARNING_TYPE
                    myNimEventLog.LogWarningEvent(logString)
                Case eventlogCategoryEnum.INFO_TYPE
                    myNimEventLog.LogInfoEvent(logString)
                Case eventlogCategoryEnum.DEBUG_TYPE
                    myNimEventLog.LogDebugEvent(logString)
            End Select
        End If
    End Sub
    '-----------------------------------------------------------------------------------------

End Module
