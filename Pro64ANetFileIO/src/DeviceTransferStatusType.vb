''' <summary>
''' TRANSFER_ERROR is the zero member, so a status variable that has not been set reads as an error,
''' not as a success or an ongoing transfer.
''' </summary>
Public Enum DeviceTransferStatusType
    TRANSFER_ERROR = 0           'Error condition; should recover the network and attempt to bring online
    TRANSFER_ONGOING             'Transfer of device settings has started, but not completed
    TRANSFER_STUCK               'Transfer of device settings has been sent, but no response
    TRANSFER_SUCCESS             'Device transfered device settings successfully
End Enum
