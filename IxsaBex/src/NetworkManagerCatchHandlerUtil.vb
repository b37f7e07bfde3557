''' <summary>
''' Common end point of the program's catch blocks. An exception handed to it is written to the
''' NIM event log through EventLogUtil; nothing is thrown from here, so the catching code carries on
''' with its own fallback.
''' </summary>
Module NetworkManagerCatchHandlerUtil

    ''' <summary>
    ''' How the catching code regards the exception. UNHANDLED_EXCEPTION is a failure the code did
    ''' not plan for and is logged as an error. INTENTIONALLY_BLANK marks a catch that is part of the
    ''' normal flow, such as a dictionary miss answered with a default, and is logged as a debug
    ''' entry.
    ''' </summary>
    Friend Enum CatchHandlerTypeId
        UNHANDLED_EXCEPTION = 0
        INTENTIONALLY_BLANK
    End Enum

    ''' <summary>
    ''' Amount of detail written. VERBOSE writes the exception type, its message, the method that
    ''' threw and the stack trace.
    ''' </summary>
    Friend Enum EventLogBrevityId
        VERBOSE = 0
    End Enum

    ''' <summary>
    ''' False until NetworkManagerCatchHandlerUtil_Initialize runs. Exceptions posted before that,
    ''' while the event log is not yet set up, go to the debug output instead.
    ''' </summary>
    Private catchHandlerInitialized As Boolean = False

    '-----------------------------------------------------------------------------------------
    Friend Sub NetworkManagerCatchHandlerUtil_Initialize()
        catchHandlerInitialized = True
    End Sub
    '-----------------------------------------------------------------------------------------
    Friend Sub NetworkManagerCatchHandlerUtil_PostExceptionMessage(ByVal catchType As CatchHandlerTypeId, _
                                                                   ByVal brevity As EventLogBrevityId, _
                                                                   ByVal ex As Exception)
        Try
            Dim msgStr As String

            If ex Is Nothing Then
                msgStr = "Exception caught: (no exception object)"
            Else
                msgStr = "Exception caught: " & ex.GetType().Name & ": " & ex.Message
                If brevity = EventLogBrevityId.VERBOSE Then
                    If ex.TargetSite IsNot Nothing Then
                        msgStr &= " in " & ex.TargetSite.ToString()
                    End If
                    If ex.StackTrace IsNot Nothing Then
                        msgStr &= Environment.NewLine & ex.StackTrace
                    End If
                End If
            End If

            If catchHandlerInitialized Then
                If catchType = CatchHandlerTypeId.INTENTIONALLY_BLANK Then
                    EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.DEBUG_TYPE, msgStr)
                Else
                    EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.ERROR_TYPE, msgStr)
                End If
            Else
                Debug.WriteLine(msgStr)
            End If
        Catch
            ' Posting an exception must never raise another one in the catching code.
        End Try
    End Sub
    '-----------------------------------------------------------------------------------------

End Module
