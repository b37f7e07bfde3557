Imports Pro64AnetNim.DataInterface

''' <summary>
''' Listens to the network manager interface for property errors, channel item errors and device
''' list changes, and turns them into user messages parented to the MDI form. The constructor builds
''' a hidden input channel allocation failure dialog owned by that form and subscribes all four
''' handlers, so the handlers run from the moment the object is created. COM port errors switch an
''' online session to offline mode. Input channel activation failures in auto mode are added to the
''' dialog when the slot is below 64, and other channel or device errors each raise one specific
''' message box. The property gives the rest of the program access to the failure dialog.
''' </summary>
Public Class NIMErrorHandler

    Private _nim As NetworkManager.NetworkManagerInterface
    Private _mdiParent As IxsaBexMDIParent
    Private _mdiForm As Form
    ''' <summary>
    ''' Created once in the constructor and reused for every report that the input channel handler
    ''' adds.
    ''' </summary>
    Private _audioInputActivationFailureDlg As Pro64CustomControls.AudioInChanAllocationFailureDialog


    Public Sub New(ByVal nim As NetworkManager.NetworkManagerInterface,
                   ByVal mdiParent As IxsaBexMDIParent)

        _audioInputActivationFailureDlg = New Pro64CustomControls.AudioInChanAllocationFailureDialog

        'Save class references
        _nim = nim
        _mdiParent = mdiParent
        ' _mdiForm is the owner of the failure dialog and the parent passed to every message box
        ' in this class.
        _mdiForm = _mdiParent.FindForm

        'Set up the input channel activation failure dialog
        With _audioInputActivationFailureDlg

            ' The dialog is owned by the MDI form and starts hidden; no code in this class makes
            ' it visible.
            .Owner = _mdiForm
            .Visible = False

        End With

        ' The references above must be stored before subscribing, because the handlers read _nim
        ' and _mdiForm as soon as an event fires.
        AddHandler _nim.PropertyErrored, AddressOf handleNMIPropertyError

        AddHandler _nim.AudioInputChannelList.ItemErrored, AddressOf handleAudioInChansItemErrored
        AddHandler _nim.AudioOutputChannelList.ItemErrored, AddressOf handleAudioOutChansItemErrored

        AddHandler _nim.DeviceList.ListChanged, AddressOf handleDeviceListChanged

    End Sub

    '*******************************************************************************
    '* handleNMIPropertyError
    '*
    '* Description: Switches to offline mode when the COM port property errors
    '*              and informs the user of an interrupted connection
    '*
    '*******************************************************************************
    Public Sub handleNMIPropertyError(ByVal sender As Object, ByVal e As NetworkManager.NMIPropertyChangedEventArgs)

        Dim propName As String = e.PropertyName

        Select Case propName

            Case "ComPortOpenFlag"
                ' The switch happens for every error on this property, but only when the session
                ' is online, so a second error while already offline does not switch again.
                If _nim.ExecMode = Pro64ANetUtil.ApiExecMode.API_EXEC_LIVE_MODE Then
                    OfflineOnlineTransitionUtil.SwitchToOfflineMode()
                End If

                ' Only a write failure gets a message; other error ids on the COM port property
                ' switch modes without telling the user.
                Select Case e.ErrorId
                    Case Pro64ANetUtil.ApiErrorId.API_ERROR_COM_PORT_CONNECTION_INTERRUPTED
                        ComPortConnectionInterruptedMessageBox.PromptUserAsync(_mdiForm)
                End Select

        End Select

    End Sub

    '*******************************************************************************
    '* handleAudioInChansItemErrored
    '*
    '* Description: Reports errors raised by audio input channel items
    '*
    '*******************************************************************************
    Private Sub handleAudioInChansItemErrored(ByVal sender As Object, ByVal e As NetworkManager.ListItemEventArgs(Of NetworkManager.NMIAudioInputChan))

        Dim inChanRef As NetworkManager.NMIAudioInputChan
        Dim anetSlotIndex As Byte
        Dim propName As String
        '
        'Initialize the slot/chan number to a no-value
        'The slot/chan number that is verified originates from the
        'property error event argument OR if an item PendingValue
        'is not available, the chan object slot/chan number
        '
        anetSlotIndex = 0
        ' ItemRef is cast to the input channel type so that its AnetSlot and AssociatedDevice can
        ' be read; anetSlotIndex stays 0 unless the AnetSlot branch sets it.
        inChanRef = DirectCast(e.ItemRef, NetworkManager.NMIAudioInputChan)

        propName = e.PropertyName
        Select Case propName

            Case "ActiveFlag"

                Select Case e.Error

                    Case Pro64ANetUtil.ApiErrorId.API_ERROR_CHANGE_DENIED

                        ' Reports are made only in auto mode; in any other mode this error is
                        ' dropped. A current slot below 64 adds an entry to the failure dialog,
                        ' while a slot such as 70 shows the slot-not-initialized message instead.
                        If _nim.AutoModeFlag Then
                            If inChanRef.AnetSlot < 64 Then
                                _audioInputActivationFailureDlg.AddChanActivationFailureReport(inChanRef, _nim.AudioSlotList)
                            Else
                                AudioSlotNotInitializedMessageBox.PromptUserAsync(_mdiForm)
                            End If
                        End If

                    Case Pro64ANetUtil.ApiErrorId.API_ERROR_INVALID_SLOT
                        AudioSlotNotAvailableInSampleRateMessageBox.PromptUserAsync(_mdiForm, _nim.SampleRate)

                    Case Pro64ANetUtil.ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE
                        DeviceNotSampleRateCapableMessageBox.PromptUserAsync(_mdiForm, e.ItemRef.AssociatedDevice, _nim.SampleRate)

                    Case Pro64ANetUtil.ApiErrorId.API_ERROR_SLOT_NOT_INITIALIZED
                        AudioSlotNotInitializedMessageBox.PromptUserAsync(_mdiForm)

                    Case Pro64ANetUtil.ApiErrorId.API_ERROR_NOT_IMPLEMENTED
                        ' The message appears only when the device prohibits user changes;
                        ' otherwise the error passes without any message.
                        If inChanRef.AssociatedDevice.ProhibitUserChanges Then
                            DeviceNotControllableMessageBox.PromptUserAsync(_mdiForm, e.ItemRef.AssociatedDevice)
                        End If

                    Case Pro64ANetUtil.ApiErrorId.API_ERROR_CHANGE_REQUEST_TIMEOUT
                        'Not handled here as it is necessary
                        'to know if this was an OFF to ON or 
                        'an ON to OFF request


                End Select

            Case "AnetSlot"

                Select Case e.Error

                    Case Pro64ANetUtil.ApiErrorId.API_ERROR_CHANGE_DENIED
                        ' The slot comes from PendingValue, the value the change was trying to
                        ' set, rather than from the channel's current AnetSlot, and the report
                        ' overload used here passes that slot on. CByte requires the pending value
                        ' to fit in 0 to 255.
                        anetSlotIndex = CByte(e.PendingValue)
                        If _nim.AutoModeFlag Then
                            If anetSlotIndex < 64 Then
                                _audioInputActivationFailureDlg.AddChanActivationFailureReport(inChanRef, anetSlotIndex, _nim.AudioSlotList)
                            Else
                                AudioSlotNotInitializedMessageBox.PromptUserAsync(_mdiForm)
                            End If
                        End If

                    Case Pro64ANetUtil.ApiErrorId.API_ERROR_INVALID_SLOT
                        AudioSlotNotAvailableInSampleRateMessageBox.PromptUserAsync(_mdiForm, _nim.SampleRate)

                End Select

            Case "SampleRateConverterFlag"

                Select Case e.Error

                    Case Pro64ANetUtil.ApiErrorId.API_ERROR_AES_SRC_SELECTION_INVALID
                        ' The channel's IdText names the channel in the message.
                        SampleRateConverterDisallowedMessageBox.PromptUserAsync(_mdiForm, e.ItemRef.IdText)

                End Select

        End Select

    End Sub

    '*******************************************************************************
    '* handleAudioOutChansItemErrored
    '*
    '* Description: Reports errors raised by audio output channel items
    '*
    '*******************************************************************************
    Private Sub handleAudioOutChansItemErrored(ByVal sender As Object, ByVal e As NetworkManager.ListItemEventArgs(Of NetworkManager.NMIAudioOutputChan))

        Dim outChanRef As NetworkManager.NMIAudioOutputChan

        outChanRef = DirectCast(e.ItemRef, NetworkManager.NMIAudioOutputChan)

        Dim propName As String = e.PropertyName
        ' Only the error id and the item's device and type description are used in the cases
        ' below; errors on any property other than ActiveFlag are ignored.
        Select Case propName

            Case "ActiveFlag"

                Select Case e.Error
                    Case Pro64ANetUtil.ApiErrorId.API_ERROR_INVALID_SLOT
                        AudioSlotNotAvailableInSampleRateMessageBox.PromptUserAsync(_mdiForm, _nim.SampleRate)

                    Case Pro64ANetUtil.ApiErrorId.API_ERROR_VALUE_IS_READ_ONLY
                        OutputActivationStatusReadOnlyMessageBox.PromptUserAsync(_mdiForm, e.ItemRef.AssociatedDevice.TypeDescription)

                    Case Pro64ANetUtil.ApiErrorId.API_ERROR_DEVICE_NOT_CAPABLE
                        DeviceNotSampleRateCapableMessageBox.PromptUserAsync(_mdiForm, e.ItemRef.AssociatedDevice, _nim.SampleRate)

                    Case Pro64ANetUtil.ApiErrorId.API_ERROR_SLOT_NOT_INITIALIZED
                        AudioSlotNotInitializedMessageBox.PromptUserAsync(_mdiForm)

                End Select

        End Select

    End Sub

    '*******************************************************************************
    '* handleDeviceListChanged
    '*
    '* Description: Informs the user when an added or changed device reports
    '*              a communication error
    '*
    '*******************************************************************************
    Public Sub handleDeviceListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)

        ' NewIndex is -1 for changes that do not refer to a single item, so those are skipped
        ' before the list is indexed.
        If e.NewIndex > -1 Then
            Select Case e.ListChangedType

                Case System.ComponentModel.ListChangedType.ItemChanged

                    If Not e.PropertyDescriptor Is Nothing Then

                        Select Case e.PropertyDescriptor.Name

                            Case "CommunicationErrFlag"

                                ' Only a change to CommunicationErrFlag that leaves it True raises
                                ' the message; when the flag is cleared, the same event shows
                                ' nothing.
                                If _nim.DeviceList.Item(e.NewIndex).CommunicationErrFlag Then
                                    DeviceCommunicationErrorMessageBox.PromptUserAsync(_mdiForm, _nim.DeviceList.Item(e.NewIndex))
                                End If

                        End Select

                    End If

                Case System.ComponentModel.ListChangedType.ItemAdded

                    ' A device that arrives with the flag already set is reported at once; other
                    ' change types, such as deletions, are ignored.
                    If _nim.DeviceList.Item(e.NewIndex).CommunicationErrFlag Then
                        DeviceCommunicationErrorMessageBox.PromptUserAsync(_mdiForm, _nim.DeviceList.Item(e.NewIndex))
                    End If

            End Select
        End If

    End Sub

    Friend ReadOnly Property AudioInChanAllocationFailureDialog As Pro64CustomControls.AudioInChanAllocationFailureDialog
        Get
            ' Returns the same dialog instance that the input channel handler adds failure reports
            ' to.
            Return _audioInputActivationFailureDlg
        End Get
    End Property

End Class
