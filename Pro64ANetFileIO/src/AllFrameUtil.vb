''' <summary>
''' AllFrame helpers for log messages. The main program holds the same slot lettering as
''' AllFrameModuleTypeUtil_ModSlotIdxToSlotStr; this library cannot reference the program.
''' </summary>
Friend Module AllFrameUtil
    ''' <summary>
    ''' Module slot index to slot letter: 0 gives "A", 5 gives "F".
    ''' </summary>
    Friend Function AllFrameUtil_modIdxToSlotStr(ByVal modIdx As Integer) As String
        Return Chr(modIdx + 65)
    End Function
End Module
