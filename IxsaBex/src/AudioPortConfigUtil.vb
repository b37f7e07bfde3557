Option Explicit On
Option Strict On

Imports System.Collections.Generic

''' <summary>
''' The dictionaries start empty, so audioPortConfigUtil_Init must run before any lookup; otherwise
''' every lookup falls back to UNDEFINED.
''' </summary>
Friend Module AudioPortConfigUtil
    'Constants related to state of audio port
    Friend Enum AudioTxId As Byte
        ''' <summary>
        ''' Real TX modes are 0 to 3. MAX (4) is one past the last mode, and UNDEFINED (255) is the
        ''' fallback. Neither has a dictionary entry.
        ''' </summary>
        AUTO_MODE = CByte(0)
        MANUAL_A
        MANUAL_B
        MANUAL_AB
        MAX
        UNDEFINED = &HFF
    End Enum

    ''' <summary>
    ''' RX has no A &amp; B mode, so MAX here is 3.
    ''' </summary>
    Friend Enum AudioRxId As Byte
        AUTO_MODE = CByte(0)
        MANUAL_A
        MANUAL_B
        MAX
        UNDEFINED = &HFF
    End Enum


    'Related to TX SFP Selection
    Private Const AUTO_MODE_STRING As String = "Auto Mode"
    ''' <summary>
    ''' TX and RX share these texts. The reverse dictionaries match them exactly, with
    ''' case-sensitive default comparison, so text passed back from the display must match character
    ''' for character.
    ''' </summary>
    Private Const MANUAL_MODE_A As String = "Manual Mode - Port A"
    Private Const MANUAL_MODE_B As String = "Manual Mode - Port B"
    Private Const MANUAL_MODE_AB As String = "Manual Mode - Port A & B"

    'Audio TX Config Type to String Dictionary and Audio TX Config String to Type Dictionary
    '   Defines Dictionary to Translate Audio TX Config Type to String and Audio TX Config String to Type 
    '   Note, Auto Config Mode has No Board, Frame, or Junction Specifier
    Friend audioTXConfigStringDictionary As New Dictionary(Of AudioTxId, String)
    ''' <summary>
    ''' This is the reverse of audioTXConfigStringDictionary. Init fills both, and every entry must
    ''' appear in both for round trips to hold.
    ''' </summary>
    Friend audioTXConfigTypeDictionary As New Dictionary(Of String, AudioTxId)

    'Audio RX Config Type to String Dictionary and Audio RX Config String to Type Dictionary
    '   Defines Dictionary to Translate Audio RX Config Type to String and Audio RX Config String to Type 
    '   Note, Auto Config Mode has No Board, Frame, or Junction Specifier
    Friend audioRXConfigStringDictionary As New Dictionary(Of AudioRxId, String)
    Friend audioRXConfigTypeDictionary As New Dictionary(Of String, AudioRxId)

    '--- Initialize Audio Port Config Dictionaries  ---------------------------------------------------------------------------
    Friend Sub audioPortConfigUtil_Init()
        'Audio TX Cfg 
        audioTXConfigStringDictionary.Clear()
        ' Clear runs before Add, so calling Init again does not throw on duplicate keys.
        audioTXConfigStringDictionary.Add(AudioTxId.AUTO_MODE, AUTO_MODE_STRING)
        audioTXConfigStringDictionary.Add(AudioTxId.MANUAL_A, MANUAL_MODE_A)
        audioTXConfigStringDictionary.Add(AudioTxId.MANUAL_B, MANUAL_MODE_B)
        audioTXConfigStringDictionary.Add(AudioTxId.MANUAL_AB, MANUAL_MODE_AB)

        'Audio TX Cfg - this dictionary is the reverse of audioTXConfigStringDictionary, translates from string to audio tx config type
        audioTXConfigTypeDictionary.Clear()
        audioTXConfigTypeDictionary.Add(AUTO_MODE_STRING, AudioTxId.AUTO_MODE)
        audioTXConfigTypeDictionary.Add(MANUAL_MODE_A, AudioTxId.MANUAL_A)
        audioTXConfigTypeDictionary.Add(MANUAL_MODE_B, AudioTxId.MANUAL_B)
        audioTXConfigTypeDictionary.Add(MANUAL_MODE_AB, AudioTxId.MANUAL_AB)

        'Audio RX Cfg 
        audioRXConfigStringDictionary.Clear()
        ' Only three RX entries exist. "Manual Mode - Port A & B" is not a valid RX string.
        audioRXConfigStringDictionary.Add(AudioRxId.AUTO_MODE, AUTO_MODE_STRING)
        audioRXConfigStringDictionary.Add(AudioRxId.MANUAL_A, MANUAL_MODE_A)
        audioRXConfigStringDictionary.Add(AudioRxId.MANUAL_B, MANUAL_MODE_B)

        'Audio RX Cfg - this dictionary is the reverse of audioRXConfigStringDictionary, translates from string to audio rx config type
        audioRXConfigTypeDictionary.Clear()
        audioRXConfigTypeDictionary.Add(AUTO_MODE_STRING, AudioRxId.AUTO_MODE)
        audioRXConfigTypeDictionary.Add(MANUAL_MODE_A, AudioRxId.MANUAL_A)
        audioRXConfigTypeDictionary.Add(MANUAL_MODE_B, AudioRxId.MANUAL_B)
    End Sub

    ''' <summary>
    ''' Looks up the display text for a TX mode. For example, MAX (4) is not a key, so the result is
    ''' the enum name "UNDEFINED", and "Audio TX Cfg Invalid Dictionary Key: 4" is logged.
    ''' </summary>
    Friend Function getAudioPortTXConfigStringFromType(ByVal audioTxConfig As AudioTxId) As String
        Dim audioTxConfigString As String = AudioTxId.UNDEFINED.ToString
        If Not audioTXConfigStringDictionary.TryGetValue(audioTxConfig, audioTxConfigString) Then
            ' A failed TryGetValue overwrites the output with Nothing, so the fallback is set
            ' again here.
            audioTxConfigString = AudioTxId.UNDEFINED.ToString
            EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.ERROR_TYPE, "Audio TX Cfg Invalid Dictionary Key: " & CUInt(audioTxConfig).ToString)
        End If
        Return audioTxConfigString
    End Function
    ''' <summary>
    ''' Item throws for an unknown string or for Nothing. The exception is posted and UNDEFINED is
    ''' returned. Text such as "UNDEFINED", returned by the forward lookup, takes this path.
    ''' </summary>
    Friend Function getAudioPortTXConfigTypeFromString(ByVal audioTxConfigString As String) As AudioTxId
        Dim audioTxConfigType As AudioTxId = AudioTxId.UNDEFINED
        Try
            audioTxConfigType = audioTXConfigTypeDictionary.Item(audioTxConfigString)
        Catch e As Exception
            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.INTENTIONALLY_BLANK, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, e)
        End Try
        Return audioTxConfigType
    End Function


    ''' <summary>
    ''' Works like the TX lookup. For example, MAX (3) and UNDEFINED (255) both yield "UNDEFINED"
    ''' and write an error to the log.
    ''' </summary>
    Friend Function getAudioPortRXConfigStringFromType(ByVal audioRxConfig As AudioRxId) As String
        Dim audioRxConfigString As String = AudioRxId.UNDEFINED.ToString
        If Not audioRXConfigStringDictionary.TryGetValue(audioRxConfig, audioRxConfigString) Then
            audioRxConfigString = AudioRxId.UNDEFINED.ToString
            EventLogUtil.EventLogUtil_WriteToLog(EventLogUtil.eventlogCategoryEnum.ERROR_TYPE, "Audio RX Cfg Invalid Dictionary Key: " & CUInt(audioRxConfig).ToString)
        End If
        Return audioRxConfigString
    End Function
    ''' <summary>
    ''' Works like the TX reverse lookup. For example, "Manual Mode - Port A &amp; B" is only a TX
    ''' key, so here it returns UNDEFINED after posting the exception.
    ''' </summary>
    Friend Function getAudioPortRXConfigTypeFromString(ByVal audioRxConfigString As String) As AudioRxId
        Dim audioRxConfigType As AudioRxId = AudioRxId.UNDEFINED
        Try
            audioRxConfigType = audioRXConfigTypeDictionary.Item(audioRxConfigString)
        Catch e As Exception
            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.INTENTIONALLY_BLANK, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, e)
        End Try
        Return audioRxConfigType
    End Function

End Module
