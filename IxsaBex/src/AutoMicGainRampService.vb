Imports System.Threading
Imports System.Windows.Threading
Imports Pro64AnetNim.DataInterface.NetworkManager

Public Class AutoMicGainRampService
#Region "Constant Members"
    ''' <summary>
    ''' Default ramp bounds and update period used until saved settings load; an update period equal
    ''' to DEFAULT_UPDATEFREQ_SETTING (2250) is the value that keeps the service inactive.
    ''' </summary>
    Const DEFAULT_GAINMAX_SETTING As Byte = 55
    Const DEFAULT_GAINMIN_SETTING As Byte = 0
    Const DEFAULT_UPDATEFREQ_SETTING As Integer = 2250
    Const DEFAULT_RAMPING_SLOT As Integer = 255
#End Region

#Region "Nested Classes, Enums"
    Public Delegate Sub GainRampingCallback()
    ''' <summary>
    ''' INITIALIZING sets the gain to the minimum once, then the worker alternates between RAMP_UP
    ''' and RAMP_DOWN; INACTIVE makes the worker idle without ending its thread.
    ''' </summary>
    Private Enum RampingServiceState
        ACTIVE_INITIALIZING
        ACTIVE_RAMP_DOWN
        ACTIVE_RAMP_UP
        INACTIVE
    End Enum

    ''' <summary>
    ''' Values are milliseconds between single gain steps; MS_OFF has the same value as the default
    ''' period, so selecting it disables ramping.
    ''' </summary>
    Friend Enum UpdateFreq
        MS_250 = 250
        MS_500 = 500
        MS_750 = 750
        MS_1000 = 1000
        MS_1250 = 1250
        MS_1500 = 1500
        MS_1750 = 1750
        MS_2000 = 2000
        MS_OFF = 2250
    End Enum
#End Region

#Region "Member Variables"
    ''' <summary>
    ''' Guards state and the active and pending values shared between StartRampingThread on the
    ''' caller's thread and the worker loop.
    ''' </summary>
    Dim myMutex As Mutex
    Dim dispatcher As Dispatcher
    Dim state As RampingServiceState

    Dim rampingThread As Thread

    ''' <summary>
    ''' Active values are what the worker ramps with; pending values only replace them when
    ''' StartRampingThread runs, and the worker copies them into its own locals at initialization.
    ''' </summary>
    Dim actRampingSlot As Integer
    Dim actGainMax As Byte
    Dim actGainMin As Byte
    Dim actUpdatePeriod As Integer

    Dim pendRampingSlot As Integer
    Dim pendGainMax As Byte
    Dim pendGainMin As Byte
    Dim pendUpdatePeriod As Integer

    '' NMI pointers
    Dim myNMI As NetworkManagerInterface
    Dim myAudioSlotList As NMIAudioSlotInfoList
#End Region

#Region "Properties"
    Public ReadOnly Property Available() As Boolean
        Get
            Return (state = RampingServiceState.INACTIVE)
        End Get
    End Property

    Public ReadOnly Property ActiveRampingSlot() As Integer
        Get
            Return Me.actRampingSlot
        End Get
    End Property

    Public ReadOnly Property ActiveGainMax() As Byte
        Get
            Return Me.actGainMax
        End Get
    End Property

    Public ReadOnly Property ActiveGainMin() As Byte
        Get
            Return Me.actGainMin
        End Get
    End Property

    Public ReadOnly Property ActiveUpdatePeriod() As Integer
        Get
            Return Me.actUpdatePeriod
        End Get
    End Property

    ''' <summary>
    ''' Pending setters only record a value; nothing changes on the ramping slot until
    ''' StartRampingThread is called.
    ''' </summary>
    Public WriteOnly Property PendingRampingSlot() As Integer
        Set(value As Integer)
            pendRampingSlot = value
        End Set
    End Property

    Public WriteOnly Property PendingGainMax() As Byte
        Set(value As Byte)
            pendGainMax = value
        End Set
    End Property

    Public WriteOnly Property PendingGainMin() As Byte
        Set(value As Byte)
            pendGainMin = value
        End Set
    End Property

    Public WriteOnly Property PendingUpdatePeriod() As Integer
        Set(value As Integer)
            ' Only 250 through 2000 ms are kept; anything else becomes 2250, which turns the
            ' service off on the next start.
            If value < 250 OrElse value > 2000 Then
                value = DEFAULT_UPDATEFREQ_SETTING
            End If
            pendUpdatePeriod = value
        End Set
    End Property
#End Region

#Region "Constructors"
    Public Sub New()
        Me.myMutex = New Mutex
        Me.dispatcher = Dispatcher.CurrentDispatcher
        Me.state = RampingServiceState.INACTIVE

        Me.actRampingSlot = -1
        Me.actGainMax = DEFAULT_GAINMAX_SETTING
        Me.actGainMin = DEFAULT_GAINMIN_SETTING
        Me.actUpdatePeriod = DEFAULT_UPDATEFREQ_SETTING
        Me.pendRampingSlot = -1
        Me.pendGainMax = DEFAULT_GAINMAX_SETTING
        Me.pendGainMin = DEFAULT_GAINMIN_SETTING
        Me.pendUpdatePeriod = DEFAULT_UPDATEFREQ_SETTING

        '' Get last used settings from MySettings class
        Try
            actRampingSlot = My.Settings.AutoMicGainRampSlot
            actGainMax = My.Settings.AutoMicGainRampMax
            actGainMin = My.Settings.AutoMicGainRampMin
            actUpdatePeriod = My.Settings.AutoMicGainRampUpdateFreq
        Catch ex As Exception
            ' Any failure reading settings replaces all four values with defaults, including ones
            ' that were already read.
            Me.actRampingSlot = DEFAULT_RAMPING_SLOT
            Me.actGainMax = DEFAULT_GAINMAX_SETTING
            Me.actGainMin = DEFAULT_GAINMIN_SETTING
            Me.actUpdatePeriod = DEFAULT_UPDATEFREQ_SETTING
        End Try

        Me.pendRampingSlot = Me.actRampingSlot
        Me.pendGainMax = Me.actGainMax
        Me.pendGainMin = Me.actGainMin
        Me.pendUpdatePeriod = Me.actUpdatePeriod

        Me.state = RampingServiceState.INACTIVE
    End Sub

    '' MUST BE CALLED ON MainThread
    Friend Sub AutoMicGainRampServiceInit()
        '' Create Interface to Audio Channels, ColorElements, and their SourceList
        myNMI = IxsaBexMDIParent.NMI
        ' Must run before StartRampingThread, because the worker reads myAudioSlotList on every
        ' loop.
        myAudioSlotList = myNMI.AudioSlotList
    End Sub

    ''' <summary>
    ''' Returns True whenever evaluation leaves the service active, even if no value changed. The
    ''' worker thread is created only once and never stopped; later calls only change state under
    ''' the mutex. Calling this while already active sets INITIALIZING again, so the ramp restarts
    ''' from the minimum.
    ''' </summary>
    Public Function StartRampingThread() As Boolean
        Dim paramsChanged As Boolean = False

        Me.myMutex.WaitOne()
        evaluateRampingThread()

        If Not state = RampingServiceState.INACTIVE Then
            paramsChanged = True

            If rampingThread Is Nothing Then
                Me.rampingThread = New Thread(New ThreadStart(AddressOf doRampingThread))
                Me.rampingThread.IsBackground = True
                Me.rampingThread.Start()
            End If
        End If
        Me.myMutex.ReleaseMutex()

        Return paramsChanged
    End Function

    Private Sub evaluateRampingThread()
        Dim paramsChanged As Boolean = False
        paramsChanged = Me.updateParameters()
        If paramsChanged = True Then
            ' Settings are saved only when at least one active value actually changed.
            My.Settings.Save()
        End If

        '' Check if the Ramping Service should be deactivated
        If Me.actRampingSlot = -1 OrElse Me.actUpdatePeriod = DEFAULT_UPDATEFREQ_SETTING Then
            Me.state = RampingServiceState.INACTIVE
        Else
            '' The Ramping Service needs to be activated.
            Me.state = RampingServiceState.ACTIVE_INITIALIZING
        End If
    End Sub

#End Region

#Region "Implementation"
    Private Sub doRampingThread()
        Dim rampMax As Byte
        Dim rampMin As Byte
        Dim ticksMax As Integer = -1
        Dim slot As Integer
        Dim period As Integer
        Dim iMicGain As Byte

        ' Each pass sleeps 50 ms, so ticksMax counts 50 ms ticks. With a 500 ms period ticksMax is
        ' 10, reaches 0 after ten passes, and one gain step is applied roughly every 500 ms.
        Do
            If ticksMax > 0 Then
                ticksMax -= 1
            End If

            myMutex.WaitOne()
            ' While the slot list is empty nothing runs, so an INITIALIZING state waits here until
            ' slots exist.
            If myAudioSlotList.Count > 0 Then
                Select Case state
                    Case RampingServiceState.ACTIVE_INITIALIZING
                        rampMax = ActiveGainMax
                        rampMin = ActiveGainMin
                        period = ActiveUpdatePeriod
                        ' The first step waits a full period after the gain is forced to the
                        ' minimum.
                        ticksMax = period \ 50
                        slot = ActiveRampingSlot

                        ' slot is used directly as an index into the slot list, so the active slot
                        ' must be a valid index there.
                        If Not myAudioSlotList(slot).SourceChannel Is Nothing Then
                            myAudioSlotList(slot).SourceChannel.MicGain = rampMin
                        End If

                        state = RampingServiceState.ACTIVE_RAMP_UP

                    Case RampingServiceState.ACTIVE_RAMP_DOWN, RampingServiceState.ACTIVE_RAMP_UP
                        ' When the channel is missing, ticksMax stays at 0 and the step is retried
                        ' on every 50 ms pass until a channel appears.
                        If ticksMax = 0 AndAlso Not myAudioSlotList(slot).SourceChannel Is Nothing Then
                            iMicGain = myAudioSlotList(slot).SourceChannel.MicGain

                            If state = RampingServiceState.ACTIVE_RAMP_UP Then
                                ' Reverses on reaching one below the maximum. With max 55: gain 53
                                ' becomes 54, then 54 fails the test, jumps to 55 and switches to
                                ' ramping down. The comparison also keeps the Byte increment from
                                ' passing rampMax.
                                If iMicGain < (rampMax - 1) Then
                                    iMicGain += 1
                                Else
                                    iMicGain = rampMax
                                    state = RampingServiceState.ACTIVE_RAMP_DOWN
                                End If
                            Else
                                ' Mirror of the up case. With min 0: gain 2 becomes 1, then 1 is
                                ' set to 0 and the direction flips up.
                                If iMicGain > (rampMin + 1) Then
                                    iMicGain -= 1
                                Else
                                    iMicGain = rampMin
                                    state = RampingServiceState.ACTIVE_RAMP_UP
                                End If
                            End If

                            ' The channel is checked again because it is read from the list once
                            ' more before writing the new gain.
                            If Not myAudioSlotList(slot).SourceChannel Is Nothing Then
                                myAudioSlotList(slot).SourceChannel.MicGain = iMicGain
                            End If

                            ticksMax = period \ 50
                        End If

                    Case Else

                End Select
            End If
            myMutex.ReleaseMutex()

            Thread.Sleep(50)

            ' Resetting to -1 stops the countdown while inactive, so reactivation starts from
            ' INITIALIZING's fresh tick count.
            If state = RampingServiceState.INACTIVE Then
                ticksMax = -1
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Copies each pending value into its active counterpart and its user setting only when they
    ''' differ, returning True if any did; the caller must hold the mutex, since the worker reads
    ''' the active values.
    ''' </summary>
    Private Function updateParameters() As Boolean
        Dim paramsChanged As Boolean = False

        '' Changes to parameters are actualized at a different time than
        '' when these parameters are changed, so in order to keep track of
        '' what is in effect, the internal parameters are only updated 
        '' at plateau opportunities.
        '' This is different from Pending/Active values, because since we are
        '' using a endlessly looping thread (vs. kicked off timer events) we
        '' don't know exactly when the values will be realized.
        '' So until then, we keep everything on hold (pending).
        If Not Me.pendRampingSlot = Me.actRampingSlot Then
            Me.actRampingSlot = Me.pendRampingSlot
            My.Settings.AutoMicGainRampSlot = Me.actRampingSlot
            paramsChanged = True
        End If

        If Not Me.pendGainMax = Me.actGainMax Then
            Me.actGainMax = Me.pendGainMax
            My.Settings.AutoMicGainRampMax = Me.actGainMax
            paramsChanged = True
        End If

        If Not Me.pendGainMin = Me.actGainMin Then
            Me.actGainMin = Me.pendGainMin
            My.Settings.AutoMicGainRampMin = Me.actGainMin
            paramsChanged = True
        End If

        If Not Me.pendUpdatePeriod = Me.actUpdatePeriod Then
            Me.actUpdatePeriod = Me.pendUpdatePeriod
            My.Settings.AutoMicGainRampUpdateFreq = Me.actUpdatePeriod
            paramsChanged = True
        End If

        Return paramsChanged
    End Function
#End Region
End Class
