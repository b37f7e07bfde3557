Imports System
''' <summary>
''' Each instance holds the settings of one audio input channel in a single private structure, and
''' every property reads or writes exactly one member of it. A new instance therefore reports 0,
''' False or an empty label until values are assigned.
''' </summary>
Public Class AudioInClass
    ''The following information pertains to Audio In
    Friend Structure commonAudioInChannelFunctionalityStructure
        '' Common Audio In Channel Information
        Public audioInChannelIndex As Integer  '' Array Index
        ''' <summary>
        ''' The setter stores the label already trimmed. The member stays Nothing only until the
        ''' setter first runs, which is why the getter still checks for Nothing.
        ''' </summary>
        Public audioInChannelText As String
        Public audioInChannelActiveStatus As Boolean
        Public audioInChannelMuteStatus As Boolean
        ''' <summary>
        ''' Byte limits the slot number to 0 through 255, and nothing here checks it further or
        ''' against other channels.
        ''' </summary>
        Public audioInChannelSlotMapping As Byte
        Public audioInStereoLink As Boolean
        Public audioInChannelMicPreFlag As Boolean
        Public audioInChannelMic48VFlag As Boolean
        Public audioInChannelMicGain As Byte
        Public audioInChannelMicLowCutFlag As Boolean
        Public audioInChannelMicPadFlag As Boolean
        Public audioInChannelMicPhaseFlag As Boolean
        Public audioInChannelSRCFlag As Boolean
    End Structure

    ''' <summary>
    ''' This is declared as a field rather than a property, so the setters change its members in
    ''' place. A property of structure type would hand back a copy, and the assignment would not
    ''' reach the stored value.
    ''' </summary>
    Private mAudioInChan As commonAudioInChannelFunctionalityStructure

    ''' <summary>
    ''' The index is stored as given, with no check against a channel count or for duplicates across
    ''' instances.
    ''' </summary>
    Public Property audioInChannelIndexTag() As Integer
        Get
            Return mAudioInChan.audioInChannelIndex
        End Get
        Set(ByVal value As Integer)
            mAudioInChan.audioInChannelIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Both directions trim, so a label set as "  Mic 1 " is kept and returned as "Mic 1".
    ''' </summary>
    Public Property audioInChannelTextTag() As String
        Get
            If mAudioInChan.audioInChannelText IsNot Nothing Then
                Return mAudioInChan.audioInChannelText.Trim()
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal value As String)
            ' Nothing is stored as String.Empty, so once the setter has run the member is not
            ' Nothing.
            If value IsNot Nothing Then
                mAudioInChan.audioInChannelText = value.Trim()
            Else
                mAudioInChan.audioInChannelText = String.Empty
            End If
        End Set
    End Property
    Public Property audioInChannelActiveStatusTag() As Boolean
        Get
            Return mAudioInChan.audioInChannelActiveStatus
        End Get
        Set(ByVal value As Boolean)
            mAudioInChan.audioInChannelActiveStatus = value
        End Set
    End Property

    Public Property audioInChannelMuteStatusTag() As Boolean
        Get
            Return mAudioInChan.audioInChannelMuteStatus
        End Get
        Set(ByVal value As Boolean)
            mAudioInChan.audioInChannelMuteStatus = value
        End Set
    End Property

    Public Property audioInChannelSlotMappingTag() As Byte
        Get
            Return mAudioInChan.audioInChannelSlotMapping
        End Get
        Set(ByVal value As Byte)
            mAudioInChan.audioInChannelSlotMapping = value
        End Set
    End Property

    ''' <summary>
    ''' The link flag is stored on this channel alone; setting it does not change any other channel
    ''' object.
    ''' </summary>
    Public Property audioInChannelStereoLinkTag() As Boolean
        Get
            Return mAudioInChan.audioInStereoLink
        End Get
        Set(ByVal value As Boolean)
            mAudioInChan.audioInStereoLink = value
        End Set
    End Property

    Public Property audioInChannelMicPreFlagTag() As Boolean
        Get
            Return mAudioInChan.audioInChannelMicPreFlag
        End Get
        Set(ByVal value As Boolean)
            mAudioInChan.audioInChannelMicPreFlag = value
        End Set
    End Property
    Public Property audioInChannelMic48VFlagTag() As Boolean
        Get
            Return mAudioInChan.audioInChannelMic48VFlag
        End Get
        Set(ByVal value As Boolean)
            mAudioInChan.audioInChannelMic48VFlag = value
        End Set
    End Property
    ''' <summary>
    ''' Gain is a Byte from 0 to 255, stored exactly as given with no scaling or clamping.
    ''' </summary>
    Public Property audioInChannelMicGainTag() As Byte
        Get
            Return mAudioInChan.audioInChannelMicGain
        End Get
        Set(ByVal value As Byte)
            mAudioInChan.audioInChannelMicGain = value
        End Set
    End Property
    Public Property audioInChannelMicLowCutFlagTag() As Boolean
        Get
            Return mAudioInChan.audioInChannelMicLowCutFlag
        End Get
        Set(ByVal value As Boolean)
            mAudioInChan.audioInChannelMicLowCutFlag = value
        End Set
    End Property
    Public Property audioInChannelMicPadFlagTag() As Boolean
        Get
            Return mAudioInChan.audioInChannelMicPadFlag
        End Get
        Set(ByVal value As Boolean)
            mAudioInChan.audioInChannelMicPadFlag = value
        End Set
    End Property
    Public Property audioInChannelMicPhaseFlagTag() As Boolean
        Get
            Return mAudioInChan.audioInChannelMicPhaseFlag
        End Get
        Set(ByVal value As Boolean)
            mAudioInChan.audioInChannelMicPhaseFlag = value
        End Set
    End Property
    Public Property audioInChannelSRCFlagTag() As Boolean
        Get
            Return mAudioInChan.audioInChannelSRCFlag
        End Get
        Set(ByVal value As Boolean)
            mAudioInChan.audioInChannelSRCFlag = value
        End Set
    End Property
End Class
