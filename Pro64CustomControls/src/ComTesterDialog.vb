Imports System.ComponentModel
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64ANetUtil
''' <summary>
''' Shows the live statistics of a network communication test and lets the user start or stop it.
''' The manager given to the constructor is subscribed to in OnLoad, and it is unsubscribed and
''' dropped in OnFormClosing. In between, any property change whose name contains "ComTest" calls
''' updateValues, which copies the duration, the counters and the button caption into the labels. A
''' click never writes the labels itself: it only flips ComTestActive, and the display follows when
''' the manager raises the resulting change.
''' </summary>
Public Class ComTesterDialog
    Private _nim As NetworkManagerInterface
    ''' <summary>
    ''' Becomes true only after the first updateValues in OnLoad, so clicks arriving before then are
    ''' ignored.
    ''' </summary>
    Private _initialized As Boolean = False

#Region "Constructors"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Sub New(ByVal nimRef As NetworkManagerInterface)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _nim = nimRef
    End Sub
#End Region

#Region "Events"

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        If _nim IsNot Nothing Then
            AddHandler _nim.PropertyChanged, AddressOf Me.nimValueChanged
        End If
        updateValues()
        _initialized = True
    End Sub

    ''' <summary>
    ''' Unhooking here stops the manager's event from calling into a closed form, and clearing _nim
    ''' turns later clicks and updateValues calls into no-ops.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If _nim IsNot Nothing Then
            RemoveHandler _nim.PropertyChanged, AddressOf Me.nimValueChanged
            _nim = Nothing
        End If
        MyBase.OnFormClosing(e)
    End Sub

    Private Sub StartStopButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartStopButton.Click
        If _initialized = True AndAlso _nim IsNot Nothing Then
            ' In any other execution mode the click does nothing.
            If _nim.ExecMode = ApiExecMode.API_EXEC_LIVE_MODE Then
                _nim.ComTestActive = Not _nim.ComTestActive
            End If
        End If
    End Sub

#End Region

#Region "Methods"
    Public Sub nimValueChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs)
        ' Any name containing ComTest, such as ComTestPacketsSent or ComTestActive, triggers a
        ' full refresh of every value.
        If e.PropertyName.Contains("ComTest") Then
            updateValues()
        End If
    End Sub

    Public Sub updateValues()
        If _nim IsNot Nothing Then
            Dim duration As TimeSpan = _nim.ComTestDuration

            'Set the 'Start/Stop' Button text
            If _nim.ComTestActive = True Then
                StartStopButton.Text = "Stop Test"
            Else
                StartStopButton.Text = "Start Test"
            End If

            ' Gives four two-digit fields, days:hours:minutes:seconds, so 1 day 2 h 3 min 4 s
            ' shows "01:02:03:04", unlike the three-field designer default.
            DurationValLabel.Text = duration.Days.ToString("D2") & ":" & duration.Hours.ToString("D2") & ":" & duration.Minutes.ToString("D2") & ":" & duration.Seconds.ToString("D2")

            FramesSentValLabel.Text = _nim.ComTestPacketsSent.ToString
            FramesReceivedValLabel.Text = _nim.ComTestPacketsReceived.ToString
            FarEndErrorsValLabel.Text = _nim.ComTestFarEndRxError.ToString
            NearEndErrorsValLabel.Text = _nim.ComTestNearEndRxError.ToString

        End If
    End Sub

#End Region
End Class
