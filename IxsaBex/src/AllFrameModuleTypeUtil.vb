Imports System.Diagnostics
Imports System.Xml.Serialization
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports System.Collections

''' <summary>
''' Both dictionaries live at module level, so every caller shares one pair of tables, filled once
''' by AllFrameModuleTypeUtil_Init.
''' </summary>
Module AllFrameModuleTypeUtil

    ' *************************************************************************************
    '
    '                               PRIVATE TYPES
    '
    ' *************************************************************************************
    ''' <summary>
    ''' Slot Module Card Type Enum
    ''' </summary>
    ''' <remarks></remarks>
    Friend Enum ModuleTypeId As Integer
        ''' <summary>
        ''' The values are not in card order: analog input is 3 and digital I/O is 2. The overview
        ''' control uses this enum, while the count functions use Pro64ANetUtil.ModuleTypeId.
        ''' GetModuleTypeDisplayStringFromNimID converts between the two by numeric value.
        ''' </summary>
        MODULE_MIC_INPUT = 0
        MODULE_ANALOG_OUTPUT = 1
        MODULE_ANALOG_INPUT = 3
        MODULE_DIGITAL_INPUT_OUTPUT = 2
        MODULE_VIRTUAL_DATA_CABLE = 4
        MODULE_MAX_MODULE_TYPE = 5

        ''' <summary>
        ''' These three are slot states rather than card types. The overview control shows them in
        ''' italic, with empty slots also greyed.
        ''' </summary>
        MODULE_UNRESPONSIVE = 253
        MODULE_UNRECOGNIZED = 254
        MODULE_EMPTY_SLOT = 255

    End Enum


    ' *************************************************************************************
    '
    '                               PRIVATE DATA
    '
    ' *************************************************************************************
    Private moduleTypeStringDictionary As New Dictionary(Of ModuleTypeId, String)
    ''' <summary>
    ''' Both tables are keyed by ModuleTypeId. Several types map to an empty description.
    ''' </summary>
    Private moduleDescStringDictionary As New Dictionary(Of ModuleTypeId, String)

    ' *************************************************************************************
    '
    '                           PUBLIC METHODS
    '
    ' *************************************************************************************
    ''' <summary>
    ''' CONSTRUCTOR - setup set of data dictionaries that translate the external module ID
    ''' into a string that can be displayed on the form.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub AllFrameModuleTypeUtil_Init()

        ' Init must run before any lookup, and only once. Dictionary.Add throws ArgumentException
        ' on a repeated key, so a second call fails at this first Add.
        moduleTypeStringDictionary.Add(ModuleTypeId.MODULE_MIC_INPUT, "C4m")
        moduleDescStringDictionary.Add(ModuleTypeId.MODULE_MIC_INPUT, "4-channel Remote Mic Pre")

        moduleTypeStringDictionary.Add(ModuleTypeId.MODULE_ANALOG_OUTPUT, "C4o")
        moduleDescStringDictionary.Add(ModuleTypeId.MODULE_ANALOG_OUTPUT, "4-channel Analog Out")

        moduleTypeStringDictionary.Add(ModuleTypeId.MODULE_ANALOG_INPUT, "C4i")
        moduleDescStringDictionary.Add(ModuleTypeId.MODULE_ANALOG_INPUT, "4-channel Line In")

        moduleTypeStringDictionary.Add(ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT, "C4dio")
        moduleDescStringDictionary.Add(ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT, "4-channel Digital I/O")

        ' Virtual data cable and max module type map to empty strings. A slot of either type shows
        ' blank text instead of triggering the missing-key log.
        moduleTypeStringDictionary.Add(ModuleTypeId.MODULE_VIRTUAL_DATA_CABLE, "")
        moduleDescStringDictionary.Add(ModuleTypeId.MODULE_VIRTUAL_DATA_CABLE, "")

        moduleTypeStringDictionary.Add(ModuleTypeId.MODULE_MAX_MODULE_TYPE, "")
        moduleDescStringDictionary.Add(ModuleTypeId.MODULE_MAX_MODULE_TYPE, "")

        moduleTypeStringDictionary.Add(ModuleTypeId.MODULE_UNRESPONSIVE, "Error")
        moduleDescStringDictionary.Add(ModuleTypeId.MODULE_UNRESPONSIVE, "Non-Responsive Module Type")

        moduleTypeStringDictionary.Add(ModuleTypeId.MODULE_UNRECOGNIZED, "Unknown")
        moduleDescStringDictionary.Add(ModuleTypeId.MODULE_UNRECOGNIZED, "Non-Supported Module Type")

        moduleTypeStringDictionary.Add(ModuleTypeId.MODULE_EMPTY_SLOT, "empty")
        moduleDescStringDictionary.Add(ModuleTypeId.MODULE_EMPTY_SLOT, "")

    End Sub


    ''' <summary>
    ''' retrieve the text that describes a particular ALLFrame module type.
    ''' </summary>
    ''' <param name="moduleId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' 
    Friend Function GetModuleTypeDisplayStringFromID(ByVal moduleId As ModuleTypeId) As String

        Dim retStr As String
        retStr = String.Empty

        ' On a miss, TryGetValue overwrites retStr with Nothing, so the caller receives Nothing
        ' once the error is logged. The key is logged as its unsigned number.
        If moduleTypeStringDictionary.TryGetValue(moduleId, retStr) = False Then
            ' specified key is not in the collection
            Dim localMsg As String = "Module Type String Invalid Dictionary Key: " & CUInt(moduleId).ToString

            ' -----------------------------------------------------------------------------
            '    log the problem and some stack trace information, then see if we can
            '    recover.
            IxsaBex.EventLogUtil.EventLogUtil_WriteToLog( _
                                IxsaBex.EventLogUtil.eventlogCategoryEnum.ERROR_TYPE, _
                                localMsg)
        End If

        Return retStr

    End Function

    Friend Function GetModuleTypeDisplayStringFromNimID(ByVal moduleID As Pro64ANetUtil.ModuleTypeId) As String
        Dim retStr As String
        Dim modID As ModuleTypeId
        retStr = String.Empty

        ' The implicit enum conversion carries the number across unchanged. The result is right
        ' only where both enums give the same number to the same module.
        modID = moduleID
        retStr = GetModuleTypeDisplayStringFromID(modID)

        Return retStr
    End Function

    ''' <summary>
    ''' retrieve the text that describes a particular ALLFrame module type.
    ''' </summary>
    ''' <param name="moduleId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' 
    Friend Function GetModuleDescDisplayStringFromID(ByVal moduleId As ModuleTypeId) As String
        Dim retStr As String
        retStr = String.Empty

        ' Behaves like the type-string lookup: on a miss it logs the key and returns Nothing
        ' rather than the empty string.
        If moduleDescStringDictionary.TryGetValue(moduleId, retStr) = False Then
            ' specified key is not in the collection
            Dim localMsg As String = "Module Desc String Invalid Dictionary Key: " & CUInt(moduleId).ToString

            ' -----------------------------------------------------------------------------
            '    log the problem and some stack trace information, then see if we can
            '    recover.
            IxsaBex.EventLogUtil.EventLogUtil_WriteToLog( _
                        IxsaBex.EventLogUtil.eventlogCategoryEnum.ERROR_TYPE, _
                        localMsg)
        End If

        Return retStr

    End Function

    ''' <summary>
    ''' Determine the number of Input modules in the slots
    ''' of an AllFrame external audio device. This includes 
    ''' mic pre, analog, and digital in cards only. 
    ''' </summary>
    ''' <param name="device">
    ''' An NMI object of the DevicePod class. It represent
    ''' an external audio device in the Network and store 
    ''' values after retrieving/changing in the Network
    ''' </param>
    ''' <returns>
    ''' An Integer of the number of input modules in an 
    ''' AllFrame audio device
    ''' </returns>
    ''' <remarks></remarks>
    Public Function AllFrameModuleTypeUtil_GetAllFrameInputModuleCount(ByVal device As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice) As Integer

        ' Counts slots holding mic pre, analog input or digital I/O cards, but only for
        ' DEVICE_TYPE_VOYAGER_AF; any other device type returns 0. Digital I/O slots are counted
        ' here and in the output count too.
        Dim inputModuleCount As Integer = 0

        For s = 0 To (device.AllFrameModuleSlots.Count - 1)

            If ((device.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0) And _
                ((device.AllFrameModuleSlots(s).ModuleType = Pro64ANetUtil.ModuleTypeId.MODULE_MIC_INPUT) OrElse _
                (device.AllFrameModuleSlots(s).ModuleType = Pro64ANetUtil.ModuleTypeId.MODULE_ANALOG_INPUT) OrElse _
                (device.AllFrameModuleSlots(s).ModuleType = Pro64ANetUtil.ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT))) Then

                inputModuleCount = inputModuleCount + 1

            End If

        Next s

        Return inputModuleCount

    End Function

    ''' <summary>
    ''' Determine the number of Output modules in the slots
    ''' of an AllFrame external audio device. This includes 
    ''' analog and digital out cards only. 
    ''' </summary>
    ''' <param name="device">
    ''' An NMI object of the DevicePod class. It represent
    ''' an external audio device in the Network and store 
    ''' values after retrieving/changing in the Network
    ''' </param>
    ''' <returns>
    ''' An Integer of the number of output modules in an 
    ''' AllFrame audio device
    ''' </returns>
    ''' <remarks></remarks>
    Public Function AllFrameModuleTypeUtil_GetAllFrameOutputModuleCount(ByVal device As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice) As Integer

        ' Counts analog output and digital I/O slots under the same device type condition, so a
        ' frame with one digital I/O card adds 1 to both counts.
        Dim outputModuleCount As Integer = 0

        For s = 0 To (device.AllFrameModuleSlots.Count - 1)

            If ((device.TypeId = Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0) And _
                ((device.AllFrameModuleSlots(s).ModuleType = Pro64ANetUtil.ModuleTypeId.MODULE_ANALOG_OUTPUT) OrElse _
                (device.AllFrameModuleSlots(s).ModuleType = Pro64ANetUtil.ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT))) Then

                outputModuleCount = outputModuleCount + 1

            End If

        Next s

        Return outputModuleCount

    End Function

    Friend Function AllFrameModuleTypeUtil_ModSlotIdxToSlotStr(ByVal modidx As Integer) As String

        ' Maps a slot index to a letter: 0 gives Chr(65), which is "A", and 5 gives "F".
        Return Chr(modidx + 1 + 64)

    End Function

End Module
