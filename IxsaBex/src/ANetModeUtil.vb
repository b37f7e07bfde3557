Imports Pro64AnetNim.DataInterface.NetworkManager

''' <summary>
''' Holds the port and merger configuration codes and turns them, or a network manager's auto flag,
''' into display text; each function returns an empty string when it has no text for its input.
''' </summary>
Module ANetModeUtil

#Region " Internal Types "

    ''' <summary>
    ''' Values 0 to 3 are real configurations; PORT_CFG_MAX equals their count, PORT_CFG_INVALID
    ''' marks an unset value, and neither has display text.
    ''' </summary>
    Friend Enum TwoPortDevicePortCfgId
        PORT_CFG_AUTO = 0  'Auto Mode
        PORT_CFG_A = 1  'manual mode Port A
        PORT_CFG_B = 2  'manual mode Port B
        PORT_CFG_AB = 3  'manual mode Port A&B
        PORT_CFG_MAX = 4
        PORT_CFG_INVALID = 255
    End Enum

    ''' <summary>
    ''' As with the two-port codes, MERGE_MAX is the count of the three merge choices and
    ''' MERGE_INVALID has no text.
    ''' </summary>
    Friend Enum MergerPortCfgId
        A_MERGE_ALL = 0  'All ports merge to A
        B_MERGE_1_9 = 1  'Ports 1-9 merge to B
        C_MERGE_1_8 = 2  'Ports 1-8 merge to C
        MERGE_MAX = 3
        MERGE_INVALID = 255
    End Enum

#End Region

#Region " Internal Methods "

    ''' <summary>
    ''' Set the Auto mode display text for an ANet device
    ''' </summary>
    ''' <param name="NIMNetworkManagerInterfaceData">The Network Manager device Object to be used</param>
    ''' <returns>string description</returns>
    ''' <remarks></remarks>
    Friend Function ANetModeUtil_GetANetModeDisplayText(ByVal NIMNetworkManagerInterfaceData As NetworkManagerInterface) As String
        ' A Nothing interface leaves this empty string, so callers get "" rather than an
        ' exception.
        Dim anetModeStr As String = ""

        If NIMNetworkManagerInterfaceData IsNot Nothing Then
            ' Only AutoModeFlag is read, so every state that is not auto reads as Manual Mode.
            If NIMNetworkManagerInterfaceData.AutoModeFlag Then
                anetModeStr = "Auto Mode"
            Else
                anetModeStr = "Manual Mode"
            End If
        End If

        Return anetModeStr
    End Function

    ''' <summary>
    ''' Set the Manual Mode Display Text for the ethernet switch
    ''' </summary>
    ''' <param name="deviceConfig">The multiport device config flag</param>
    ''' <returns>string description</returns>
    ''' <remarks></remarks>
    Friend Function ANetModeUtil_GetTwoPortDeviceANetManualModeDisplayText(ByVal deviceConfig As TwoPortDevicePortCfgId) As String
        Dim btnstr As String = ""

        ' PORT_CFG_MAX, PORT_CFG_INVALID and any undefined number cast to the enum fall through to
        ' Case Else and return "".
        Select Case deviceConfig
            Case TwoPortDevicePortCfgId.PORT_CFG_AUTO
                btnstr = "Auto Mode"
            Case TwoPortDevicePortCfgId.PORT_CFG_A
                btnstr = "Manual Mode - PORT A"
            Case TwoPortDevicePortCfgId.PORT_CFG_B
                btnstr = "Manual Mode - PORT B"
            Case TwoPortDevicePortCfgId.PORT_CFG_AB
                btnstr = "Manual Mode - PORTS A&B"
            Case Else
        End Select

        Return btnstr
    End Function

    ''' <summary>
    ''' Set the Manual Display Text for the ANet Merger
    ''' </summary>
    ''' <param name="deviceConfig">The multiport device config flag</param>
    ''' <returns>String description</returns>
    ''' <remarks></remarks>
    Friend Function ANetModeUtil_GetMergerDeviceANetManualModeDisplayText(ByVal deviceConfig As MergerPortCfgId) As String
        Dim btnstr As String = ""

        ' No case yields "Auto Mode" here; value 0 is A_MERGE_ALL, so a zero code reads "Manual
        ' Mode A".
        Select Case deviceConfig
            Case MergerPortCfgId.A_MERGE_ALL
                btnstr = "Manual Mode A"
            Case MergerPortCfgId.B_MERGE_1_9
                btnstr = "Manual Mode B"
            Case MergerPortCfgId.C_MERGE_1_8
                btnstr = "Manual Mode C"

            ' MERGE_MAX, MERGE_INVALID and undefined values return the empty string.
            Case Else
        End Select

        Return btnstr
    End Function

#End Region

End Module
