''' <summary>
''' Records one fan's index and speed. The speed is a Byte, so values run from 0 to 255 and are
''' stored without scaling or checks.
''' </summary>
Public Class FanClass
    Friend Structure FanStructure
        Public FanIdx As Integer
        Public FanSpeed As Byte
    End Structure

    Private mFan As FanStructure

    Public Property FanIdxTag() As Integer
        Get
            Return mFan.FanIdx
        End Get
        Set(ByVal value As Integer)
            mFan.FanIdx = value
        End Set
    End Property

    Public Property FanSpeedTag() As Byte
        Get
            Return mFan.FanSpeed
        End Get
        Set(ByVal value As Byte)
            mFan.FanSpeed = value
        End Set
    End Property
End Class
