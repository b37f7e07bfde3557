Imports System
''' <summary>
''' Holds one audio output channel's settings in a private structure, one property per member, with
''' no validation or clamping on any setter.
''' </summary>
Public Class AudioOutClass

    Friend Structure commonAudioOutChannelFunctionalityStructure
        ''Audio Out Channel Info
        Public audioOutChannelIndex As Integer
        Public audioOutChannelActiveStatus As Boolean
        ''' <summary>
        ''' Unlike the input channel's label, these two strings are neither trimmed nor replaced
        ''' when Nothing. A source never assigned reads back as Nothing, so callers must allow for
        ''' it.
        ''' </summary>
        Public audioOutSrcDevString As String
        Public audioOutSrcChanNameString As String
        Public audioOutChannelSlotMapping As Byte
        Public audioOutStereoLink As Boolean
        ''' <summary>
        ''' Level and attenuation are separate Byte values from 0 to 255, and setting one leaves the
        ''' other unchanged.
        ''' </summary>
        Public audioOutLevel As Byte
        Public audioOutAttenuation As Byte

    End Structure

    ''' <summary>
    ''' This is a field rather than a property, so member assignments in the setters change the
    ''' stored structure itself.
    ''' </summary>
    Private mAudioOutChan As commonAudioOutChannelFunctionalityStructure

    Public Property audioOutChannelIndexTag() As Integer
        Get
            Return mAudioOutChan.audioOutChannelIndex
        End Get
        Set(ByVal value As Integer)
            mAudioOutChan.audioOutChannelIndex = value
        End Set
    End Property
    ''' <summary>
    ''' Whatever string is assigned, including Nothing or one with surrounding spaces, comes back
    ''' unchanged.
    ''' </summary>
    Public Property audioOutSrcDevStringTag() As String
        Get
            Return mAudioOutChan.audioOutSrcDevString
        End Get
        Set(ByVal value As String)
            mAudioOutChan.audioOutSrcDevString = value
        End Set
    End Property
    Public Property audioOutSrcChanNameStringTag() As String
        Get
            Return mAudioOutChan.audioOutSrcChanNameString
        End Get
        Set(ByVal value As String)
            mAudioOutChan.audioOutSrcChanNameString = value
        End Set
    End Property
    Public Property audioOutChannelActiveStatusTag() As Boolean
        Get
            Return mAudioOutChan.audioOutChannelActiveStatus
        End Get
        Set(ByVal value As Boolean)
            mAudioOutChan.audioOutChannelActiveStatus = value
        End Set
    End Property
    Public Property audioOutChannelSlotMappingTag() As Byte
        Get
            Return mAudioOutChan.audioOutChannelSlotMapping
        End Get
        Set(ByVal value As Byte)
            mAudioOutChan.audioOutChannelSlotMapping = value
        End Set
    End Property
    Public Property audioOutChannelStereoLinkTag() As Boolean
        Get
            Return mAudioOutChan.audioOutStereoLink
        End Get
        Set(ByVal value As Boolean)
            mAudioOutChan.audioOutStereoLink = value
        End Set
    End Property
    Public Property audioOutLevelTag() As Byte
        Get
            Return mAudioOutChan.audioOutLevel
        End Get
        Set(ByVal value As Byte)
            mAudioOutChan.audioOutLevel = value
        End Set
    End Property
    Public Property audioOutAttenuationTag() As Byte
        Get
            Return mAudioOutChan.audioOutAttenuation
        End Get
        Set(ByVal value As Byte)
            mAudioOutChan.audioOutAttenuation = value
        End Set
    End Property
End Class
