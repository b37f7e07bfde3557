Imports System
Imports Pro64ANetUtil
''' <summary>
''' Describes one data port: its identity, label, type, receive and transmit slots with their active
''' flags, and serial line settings. Each is held in one private structure member and set without
''' checks.
''' </summary>
Public Class VDCPortClass
    Friend Structure VDCPortStructure
        Public Id As VDCPortId
        Public Label As String
        Public PortType As VDCDataType
        ''' <summary>
        ''' Each direction has its own active flag and slot, so a port can be enabled for receive
        ''' only, transmit only or both. The slot values are kept even while their flag is False.
        ''' </summary>
        Public RxActiveFlag As Boolean
        Public RxSlot As Byte
        Public TxActiveFlag As Boolean
        Public TxSlot As Byte
        ''' <summary>
        ''' Baud and parity are enum values. Data bits and stop bits are plain Bytes, stored as
        ''' given anywhere from 0 to 255, so any limit on those counts must be applied by the
        ''' caller.
        ''' </summary>
        Public UartBaud As UartBaudRateId
        Public UartDataBits As Byte
        Public UartParity As UartParityId
        Public UartStopBits As Byte
    End Structure

    ''' <summary>
    ''' This is a field rather than a property, so the setters modify the stored structure in place
    ''' instead of a copy.
    ''' </summary>
    Private mVdcPorts As VDCPortStructure

    Public Property IdTag() As VDCPortId
        Get
            Return mVdcPorts.Id
        End Get
        Set(ByVal value As VDCPortId)
            mVdcPorts.Id = value
        End Set
    End Property

    ''' <summary>
    ''' The label is trimmed when set and again when read, and a Nothing label becomes String.Empty
    ''' in both directions.
    ''' </summary>
    Public Property LabelTag() As String
        Get
            If mVdcPorts.Label IsNot Nothing Then
                Return mVdcPorts.Label.Trim()
            Else
                Return String.Empty
            End If
        End Get
        Set(ByVal value As String)
            If value IsNot Nothing Then
                mVdcPorts.Label = value.Trim()
            Else
                mVdcPorts.Label = String.Empty
            End If
        End Set
    End Property

    Public Property PortTypeTag() As VDCDataType
        Get
            Return mVdcPorts.PortType
        End Get
        Set(ByVal value As VDCDataType)
            mVdcPorts.PortType = value
        End Set
    End Property

    Public Property RxActiveFlagTag() As Boolean
        Get
            Return mVdcPorts.RxActiveFlag
        End Get
        Set(ByVal value As Boolean)
            mVdcPorts.RxActiveFlag = value
        End Set
    End Property

    Public Property RxSlotTag() As Byte
        Get
            Return mVdcPorts.RxSlot
        End Get
        Set(ByVal value As Byte)
            mVdcPorts.RxSlot = value
        End Set
    End Property

    Public Property TxActiveFlagTag() As Boolean
        Get
            Return mVdcPorts.TxActiveFlag
        End Get
        Set(ByVal value As Boolean)
            mVdcPorts.TxActiveFlag = value
        End Set
    End Property

    Public Property TxSlotTag() As Byte
        Get
            Return mVdcPorts.TxSlot
        End Get
        Set(ByVal value As Byte)
            mVdcPorts.TxSlot = value
        End Set
    End Property

    Public Property UartBaudTag() As UartBaudRateId
        Get
            Return mVdcPorts.UartBaud
        End Get
        Set(ByVal value As UartBaudRateId)
            mVdcPorts.UartBaud = value
        End Set
    End Property

    Public Property UartDataBitsTag() As Byte
        Get
            Return mVdcPorts.UartDataBits
        End Get
        Set(ByVal value As Byte)
            mVdcPorts.UartDataBits = value
        End Set
    End Property

    Public Property UartParityTag() As UartParityId
        Get
            Return mVdcPorts.UartParity
        End Get
        Set(ByVal value As UartParityId)
            mVdcPorts.UartParity = value
        End Set
    End Property

    Public Property UartStopBitsTag() As Byte
        Get
            Return mVdcPorts.UartStopBits
        End Get
        Set(ByVal value As Byte)
            mVdcPorts.UartStopBits = value
        End Set
    End Property
End Class
