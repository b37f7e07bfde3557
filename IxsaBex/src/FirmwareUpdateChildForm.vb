Imports Pro64AnetNim
Imports Pro64AnetNim.DataInterface
Imports System.IO
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FirmwareUpdateChildForm
    Inherits System.Windows.Forms.Form
    Implements IPrintDocEventHandler

    ''' <summary>
    ''' Declares the controls and working state of a window that lists network audio devices for
    ''' firmware updating. This part of the partial class holds only declarations; it also commits
    ''' the class to IPrintDocEventHandler. The controls include a tool strip with file and
    ''' update-option drop-downs, action buttons, file, folder and print dialogs, a PrintForm and a
    ''' device grid with two binding sources. Private fields keep the network manager interface, its
    ''' device list, the auto-updater test state and a table of major firmware revisions that have
    ''' update files. Two Friend integers carry print paging counts that other code in the assembly
    ''' can reach.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Y2DB9CtrlFlagDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents Y2Ctrl01To16FlagDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents Y2Ctrl17To32FlagDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents Y2Ctrl33To48FlagDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents Y2Ctrl49To64FlagDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents Y2PadDefeatFlagDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents Y2SwitchPositionsDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Revisions appear as text, float and CRC columns for both the application and the boot
    ''' firmware. A change to how revisions are stored touches six columns, not one.
    ''' </summary>
    Friend WithEvents AppFirmwareRevDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents AppFirmwareRevFloatDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents AppFirmwareCRCDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents BootFirmwareRevDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents BootFirmwareRevFloatDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents BootFirmwareCRCDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ContainsMinRequiredSoftwareRevDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents ContainsMinCompatibleSoftwareRevDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents AudioInBaseSlotDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents AudioInBaseSlotCapableFlagDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents AudioInBaseSlotRangeDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents AudioInChannelCtDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents AudioInManualAnetTxCfgDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents AudioOutBaseSlotDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents AudioOutBaseSlotCapableFlagDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents AudioOutBaseSlotRangeDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents AudioOutChannelCtDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents AudioOutManualAnetRxCfgDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ClkMasterAllowedFlagDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents ClkMasterFlagDataGridViewCheckBoxColumn As DataGridViewCheckBoxColumn
    Friend WithEvents ClkSourceCapableFlagsDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents SampleRateCapableFlagsDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents ActualClkSourceDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents DesiredClkSourceDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents VdcFunctionalPortFlagsDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents MergerPortCfgDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents LocationDeviceLabelDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents CustomSortKeyDataGridViewTextBoxColumn As DataGridViewTextBoxColumn
    Friend WithEvents EHIdDataGridViewTextBoxColumn As DataGridViewTextBoxColumn

    ''' <summary>
    ''' The interface and device list are kept as fields, so every handler in the class works
    ''' against the same instance until the field is reassigned. Both start as Nothing.
    ''' </summary>
    Private nimNmi As NetworkManager.NetworkManagerInterface
    Private nimDevList As NetworkManager.NMIDeviceList

    ''' <summary>
    ''' The dialog field is Nothing until an instance is assigned to it. Reusing one instance keeps
    ''' any device selection it holds between uses.
    ''' </summary>
    Private updatingDevicesDlg As FirmwareUpdatingDevicesDialog ' Dialog box for selecting and deselecting devices to be updated


    ' Firmware update auto-updater variables:
    ''' <summary>
    ''' The % suffix is the Visual Basic Integer type character, so this is the Integer 5, not five
    ''' percent. Per the countdown field above, that means 5 seconds.
    ''' </summary>
    Private Const AUTO_UPDATER_RESTART_DELAY_SEC As Integer = 5%

    ' Store the min and max major rev (i.e. the 'x' value in the minor rev of form x_yy_...
    '     Minimum will be currently installed major rev.
    '     Maximum will be highest major rev in which there is an update file
    Private Const MAX_MAJOR_REV As Integer = 5%

    ''' <summary>
    ''' A Date field starts at Date.MinValue, midnight on 1 January of year 1. On the first
    ''' comparison, the time elapsed since this value is huge.
    ''' </summary>
    Private lastWaitingMsgPostedToLog As Date
    ''' <summary>
    ''' This field holds Nothing whenever no combo box is recorded as being under edit. Check for
    ''' Nothing before using it.
    ''' </summary>
    Private combBoxUnderEdit As ComboBox

End Class
