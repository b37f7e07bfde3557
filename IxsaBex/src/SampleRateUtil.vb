Option Explicit On

Imports IxsaBex.EventLogUtil

''' <summary>
''' SampleRateUtil_Init must run once before any lookup. Before it runs, every display lookup misses
''' and logs an error, and a second call throws ArgumentException because Dictionary.Add rejects
''' duplicate keys.
''' </summary>
Module SampleRateUtil

#Region "Module Types"

#Region "Constants"
    Const SAMPLERATE_STRING_SUFFIX As String = "kHz"
#End Region

#Region "Enumerations"
    ''' <summary>
    ''' Values run from 0 to 7 in declaration order. SAMPLE_RATE_MAX is registered with no display
    ''' text, so looking it up does not log an error.
    ''' </summary>
    Friend Enum SampleRateId As Integer
        SAMPLE_RATE_NONE
        SAMPLE_RATE_044_1
        SAMPLE_RATE_048_0
        SAMPLE_RATE_088_2
        SAMPLE_RATE_096_0
        SAMPLE_RATE_176_4
        SAMPLE_RATE_192_0
        SAMPLE_RATE_MAX
    End Enum

    ''' <summary>
    ''' Groups rates by multiple: 1X holds 44.1 and 48kHz, 2X holds 88.2 and 96kHz, and 4X holds
    ''' 176.4 and 192kHz.
    ''' </summary>
    Friend Enum SampleRateModeId As Integer
        SAMPLE_RATE_MODE_NONE
        SAMPLE_RATE_MODE_1X
        SAMPLE_RATE_MODE_2X
        SAMPLE_RATE_MODE_4X
        SAMPLE_RATE_MODE_UNDEFINED
    End Enum

#End Region

#End Region

#Region "Module Global Variables and Containers"

    Dim sampleRateDisplayDictionary As New Dictionary(Of SampleRateId, String)

#End Region

#Region "Module Global Operations"

    ''' <summary>
    ''' Fills the module-wide dictionary read by SampleRateUtil_GetSampleRateDisplayStringFromID.
    ''' Each entry is the rate text plus SAMPLERATE_STRING_SUFFIX, so for example "44.1" &amp; "kHz"
    ''' gives "44.1kHz".
    ''' </summary>
    Friend Sub SampleRateUtil_Init()
        sampleRateDisplayDictionary.Add(SampleRateId.SAMPLE_RATE_NONE, "None")
        sampleRateDisplayDictionary.Add(SampleRateId.SAMPLE_RATE_044_1, "44.1" & SAMPLERATE_STRING_SUFFIX)
        sampleRateDisplayDictionary.Add(SampleRateId.SAMPLE_RATE_048_0, "48" & SAMPLERATE_STRING_SUFFIX)
        sampleRateDisplayDictionary.Add(SampleRateId.SAMPLE_RATE_088_2, "88.2" & SAMPLERATE_STRING_SUFFIX)
        sampleRateDisplayDictionary.Add(SampleRateId.SAMPLE_RATE_096_0, "96" & SAMPLERATE_STRING_SUFFIX)
        sampleRateDisplayDictionary.Add(SampleRateId.SAMPLE_RATE_176_4, "176.4" & SAMPLERATE_STRING_SUFFIX)
        sampleRateDisplayDictionary.Add(SampleRateId.SAMPLE_RATE_192_0, "192" & SAMPLERATE_STRING_SUFFIX)
        sampleRateDisplayDictionary.Add(SampleRateId.SAMPLE_RATE_MAX, "")
    End Sub


    ''' <summary>
    ''' For example, SAMPLE_RATE_096_0 returns "96kHz". On a miss, TryGetValue sets its output to
    ''' Nothing, so the String.Empty set below is overwritten and the caller gets Nothing after the
    ''' error is logged.
    ''' </summary>
    Friend Function SampleRateUtil_GetSampleRateDisplayStringFromID(ByVal sampleRateID As SampleRateId) As String

        Dim sampleRateDisplayString As String = String.Empty

        ' Attempt to find Dictionary Entry
        If (sampleRateDisplayDictionary.TryGetValue(sampleRateID, sampleRateDisplayString)) Then

        Else

            ' Log lookup failure
            Dim eventLogEntry As String = "Sample Rate Invalid Dictionary Key: " & CUInt(sampleRateID).ToString()
            ' The message carries the numeric key, so a value of 9 logs "Sample Rate Invalid
            ' Dictionary Key: 9".
            EventLogUtil_WriteToLog(eventlogCategoryEnum.ERROR_TYPE, eventLogEntry)
        End If

        Return sampleRateDisplayString
    End Function

    Friend Function SampleRateUtil_GetSampleRateModeFromSampleRate(ByVal sampleRateID As SampleRateId) As SampleRateModeId
        ' Stays UNDEFINED when no Case matches, which covers SAMPLE_RATE_MAX and any value outside
        ' the enum.
        Dim sampleRateMode As SampleRateModeId = SampleRateModeId.SAMPLE_RATE_MODE_UNDEFINED

        Select Case sampleRateID

            Case SampleRateId.SAMPLE_RATE_NONE
                sampleRateMode = SampleRateModeId.SAMPLE_RATE_MODE_NONE

            Case SampleRateId.SAMPLE_RATE_044_1, SampleRateId.SAMPLE_RATE_048_0
                sampleRateMode = SampleRateModeId.SAMPLE_RATE_MODE_1X

            Case SampleRateId.SAMPLE_RATE_088_2, SampleRateId.SAMPLE_RATE_096_0
                sampleRateMode = SampleRateModeId.SAMPLE_RATE_MODE_2X

            Case SampleRateId.SAMPLE_RATE_176_4, SampleRateId.SAMPLE_RATE_192_0
                sampleRateMode = SampleRateModeId.SAMPLE_RATE_MODE_4X
        End Select

        Return sampleRateMode

    End Function

#End Region

End Module
