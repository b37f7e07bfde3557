Imports System
Imports Pro64ANetUtil
''' <summary>
''' Holds the identity of the device that the peripherals belong to. It uses plain private fields
''' rather than a structure, and each property stores and returns its value unchanged.
''' </summary>
Public Class Parent_Device_Class
    Private mPGuid As Guid
    Private mPDevType As DeviceTypeId
    ''' <summary>
    ''' UShort keeps the application value within 0 to 65535, and the Byte port field keeps the port
    ''' within 0 to 255.
    ''' </summary>
    Private mPAppID As UShort
    Private mPPort As Byte
    ''' <summary>
    ''' The location is not trimmed or replaced, so it reads as Nothing until it is assigned.
    ''' </summary>
    Private mPLocation As String

    Public Property PGuid() As System.Guid
        Get
            Return Me.mPGuid
        End Get
        Set(ByVal value As System.Guid)
            Me.mPGuid = value
        End Set
    End Property

    Public Property PDevType() As Pro64ANetUtil.DeviceTypeId
        Get
            Return Me.mPDevType
        End Get
        Set(ByVal value As Pro64ANetUtil.DeviceTypeId)
            Me.mPDevType = value
        End Set
    End Property

    Public Property PAppID() As UShort
        Get
            Return Me.mPAppID
        End Get
        Set(ByVal value As UShort)
            Me.mPAppID = value
        End Set
    End Property

    Public Property PPort() As Byte
        Get
            Return Me.mPPort
        End Get
        Set(ByVal value As Byte)
            Me.mPPort = value
        End Set
    End Property

    Public Property PLocation() As String
        Get
            Return Me.mPLocation
        End Get
        Set(ByVal value As String)
            Me.mPLocation = value
        End Set
    End Property
End Class
