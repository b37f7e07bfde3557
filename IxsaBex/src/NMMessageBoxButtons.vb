''' <summary>
''' Values are set explicitly from 0 to 7, and a new member needs the next free number. They do not
''' match System.Windows.Forms.MessageBoxButtons, where OK is 0 and AbortRetryIgnore is 2, so
''' converting between the two must map by name rather than cast the integer. An unassigned variable
''' of this type holds 0, which is Abort_Retry_Ignore, not OK.
''' </summary>
Public Enum NMMessageBoxButtons

    ''' <summary>
    ''' The message box contains Abort, Retry, and Ignore buttons.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    Abort_Retry_Ignore = 0

    ''' <summary>
    ''' The message box contains one button: OK.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    OK = 1

    ''' <summary>
    ''' The message box contains OK and Cancel buttons.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    OK_Cancel = 2

    ''' <summary>
    ''' The message box contains OK and Work Offline buttons.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    OK_Workoffline = 3

    ''' <summary>
    ''' The message box contains Retry and Cancel buttons.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    Retry_Cancel = 4

    ''' <summary>
    ''' The message box contains Yes and No buttons.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    YesNo = 5

    ''' <summary>
    ''' The message box contains Yes, No, and Cancel buttons.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    Yes_No_Cancel = 6

    ''' <summary>
    ''' The message box contains a Don't Update and a Update Firmware button.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    UpdateFirmware_WorkOffline = 7

End Enum
