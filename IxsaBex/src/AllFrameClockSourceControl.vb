Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64ANetUtil

Public Class AllFrameClockSourceControl

#Region "Construction, Destruction, Loading"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    ''' <summary>
    ''' Handlers are wired here rather than in the constructor because ParentForm is only known once
    ''' the control sits on a form. Without a parent form, or when the form has no NimDevice,
    ''' nothing is attached and the combo box stays empty.
    ''' </summary>
    Protected Overloads Overrides Sub OnLoad(ByVal e As System.EventArgs)

        ' Catch the case where the control is not instantiated in a Parent Form
        If Me.ParentForm IsNot Nothing Then
            ' Save handle to Parent Control Form (if not Design time this Parent Form control is dervied from type "DevicePodChildForm"
            deviceForm = CType(Me.ParentForm, DevicePodChildForm)

            ' Every handler below dereferences deviceForm.NimDevice, so they are only attached
            ' when it exists; the dictionaries are then built once by
            ' UpdateClockCapabilitiesAndAppearance.
            If deviceForm.NimDevice IsNot Nothing Then
                ' Add Property Change Handlers to both the device and module slots
                AddHandler deviceForm.NimDevice.PropertyChanged, AddressOf nimDeviceData_PropertyChanged
                ' Module slot changes rebuild the list of sources, while device property changes
                ' only refresh the shown text.
                AddHandler deviceForm.NimDevice.AllFrameModuleSlots.ListChanged, AddressOf deviceModuleSlotListData_ListChanged

                ' Add Parent Form Closing Handler == When the Tab in which this control is instantiated is closed/Deleted
                ' We need to remove all property change handlers
                AddHandler deviceForm.FormClosing, AddressOf parentForm_FormClosing

                ' Add Control Events listeners
                AddHandler audioClockSourceComboBox.DropDownClosed, AddressOf audioClockSourceComboBox_SelectionChangeCommitted
                ' The arrow and Escape handling and the Leave handler keep the shown text in line
                ' with the device's desired clock source.
                AddHandler audioClockSourceComboBox.KeyDown, AddressOf comboBox_KeyDown
                AddHandler audioClockSourceComboBox.Leave, AddressOf comboBox_Leave

                ' Initialize Control
                Me.UpdateClockCapabilitiesAndAppearance()

            End If
        End If

        ' The base OnLoad runs after the handlers are attached and the list is first built.
        MyBase.OnLoad(e)

    End Sub

    ''' <summary>
    ''' Tears down everything OnLoad attached whenever the close goes ahead. A close already
    ''' cancelled elsewhere stays cancelled, and all handlers stay attached.
    ''' </summary>
    Private Sub parentForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        'Remove Property Change Handlers
        If Not e.Cancel Then
            ' These must match the AddHandler calls in OnLoad exactly, or the device keeps a
            ' reference to this control.
            RemoveHandler deviceForm.NimDevice.PropertyChanged, AddressOf nimDeviceData_PropertyChanged
            RemoveHandler deviceForm.NimDevice.AllFrameModuleSlots.ListChanged, AddressOf deviceModuleSlotListData_ListChanged
            RemoveHandler deviceForm.FormClosing, AddressOf parentForm_FormClosing

            ' Remove Control Events listeners
            RemoveHandler audioClockSourceComboBox.DropDownClosed, AddressOf audioClockSourceComboBox_SelectionChangeCommitted
            RemoveHandler audioClockSourceComboBox.KeyDown, AddressOf comboBox_KeyDown
            RemoveHandler audioClockSourceComboBox.Leave, AddressOf comboBox_Leave

            'Clear Dictionaries
            Me.clkSourceDictionary.Clear()
            ' The handlers were removed first, so no event reaches code that reads these
            ' dictionaries after they become Nothing.
            Me.clkSourceDictionary = Nothing
            Me.clkSourceCrossReference.Clear()
            Me.clkSourceCrossReference = Nothing
        Else
            ' A close already cancelled elsewhere stays cancelled.
            e.Cancel = True
        End If
    End Sub

#End Region

#Region "Comboboxes - Handle UI Selection Events: Clock Source change"


    ''' <summary>
    ''' Wired to DropDownClosed, so it runs whenever the list closes, even without a new pick. If
    ''' the chosen source equals DesiredClkSource, nothing happens. An AES pick must pass the
    ''' sample-rate converter check. Then the user must confirm with Yes before DesiredClkSource is
    ''' written; a refusal restores the shown text.
    ''' </summary>
    Private Sub audioClockSourceComboBox_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim userResponse As DialogResult = DialogResult.None

        ' Do Nothing if in Design Mode
        If deviceForm.NimDevice Is Nothing Then
            Return
        End If

        ' SelectedIndex works as a dictionary key because item i of the combo box was added from
        ' key i. This needs an item to be selected, since -1 is never a key.
        If Me.audioClockSourceComboBox.SelectedIndex < 0 Then
            Return
        End If
        Dim selectedDeviceClkValue As DeviceClkSource = Me.clkSourceDictionary.Item(Me.audioClockSourceComboBox.SelectedIndex).deviceClkSrcValue
        Dim currentClkSourceValue As DeviceClkSource = deviceForm.NimDevice.DesiredClkSource

        ' If Requested Clock change to an AES range source is invlaid - set flag to disallow the transition (missing SRC in selected device audio stream)
        Dim validClockSelection As Boolean = True

        ' Picking the source already requested means no check, no prompt and no write.
        If selectedDeviceClkValue <> currentClkSourceValue Then
            ' Only sources between the SlotA and SlotF AES values get the converter check; Network
            ' and word clock sources skip it.
            If selectedDeviceClkValue >= DeviceClkSource.CLK_SRC_AES3_CH_01_02 And selectedDeviceClkValue <= DeviceClkSource.CLK_SRC_AES3_CH_21_22 Then
                ' Check if you are trying to Sync Master Clock to an AES range ClkSrc that without an SRC on the associated Audio Stream - Disallow without SRC 
                Dim moduleSlotNumber As Byte
                ' Turns the AES source back into the first of the two AudioInChans indices the device
                ' maps it to. For A to C the index is the offset from SlotA times 4. For D to F it is
                ' the offset from SlotD times 4 plus 12. A source one above SlotA gives 4, so channels
                ' 4 and 5 are checked; SlotD itself gives 12, so channels 12 and 13 are checked.
                If selectedDeviceClkValue <= DeviceClkSource.CLK_SRC_AES3_CH_09_10 Then
                    moduleSlotNumber = selectedDeviceClkValue - DeviceClkSource.CLK_SRC_AES3_CH_01_02
                    moduleSlotNumber *= 4
                Else
                    moduleSlotNumber = selectedDeviceClkValue - DeviceClkSource.CLK_SRC_AES3_CH_13_14
                    moduleSlotNumber *= 4
                    moduleSlotNumber += 12
                End If
                ' If either channel of the pair has SampleRateConverterFlag set, the pick is
                ' refused. The shown text goes back to the current source, and the user is warned
                ' without the clock being changed.
                If deviceForm.NimDevice.AudioInChans.Item(moduleSlotNumber).SampleRateConverterFlag OrElse deviceForm.NimDevice.AudioInChans.Item(moduleSlotNumber + 1).SampleRateConverterFlag Then
                    ' Do Nothing (No SRC) - prevents change in Clk Source attempt
                    validClockSelection = False
                    ' Reset the SelecteIndex back to the Original value before making this invalid selection -condition the current value to the Combo box text
                    Me.refreshComboBoxText()
                    ' Select All Text in the combo box
                    Me.audioClockSourceComboBox.Focus()
                    ' Focusing and selecting the text leaves the control highlighted after the
                    ' refusal.
                    Me.audioClockSourceComboBox.SelectAll()
                    ' Warn User
                    AESClkSrcDisallowedMessageBox.PromptUserAsync(deviceForm, deviceForm.NimDevice)
                End If
            End If

            'Only request a change if the clock source is different and valid
            If validClockSelection = True Then
                ' Procedure: Prompt the user -Yes or -No Continue
                Dim promptString As String = ""
                ' The prompt names the source by the same text the combo box shows for that index.
                promptString = Me.clkSourceDictionary.Item(Me.audioClockSourceComboBox.SelectedIndex).deviceClkSrcDescString

                ' Initialize Return result
                userResponse = DialogResult.None

                ' Ask User with Default of Continue request
                Dim caption As String = "Clock Source Change"
                Dim message As String = ""
                ' The double space and trailing newline are part of the dialog text.
                message = "Are you sure you want to change the  "
                message &= Environment.NewLine
                message &= "Clock Source to " & promptString & "?"
                message &= Environment.NewLine

                ' Ask user if they want to Change the Clock Source to promptString
                userResponse = NetworkManagerMessageBox.ShowMB(Me.ParentForm, message, caption, NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button2)



                'Act on user's response
                If userResponse <> DialogResult.None Then
                    ' Button2, No, is the default, so only an explicit Yes writes
                    ' DesiredClkSource. Any other response restores the text from the device.
                    If userResponse = DialogResult.Yes Then
                        ' Try to Execute the Request to change the Clk Source to the selected selectedDeviceClkValue (Monitored so that if the HW rejects the request I can revert back to the original value soon thereafter)
                        deviceForm.NimDevice.DesiredClkSource = selectedDeviceClkValue
                    Else    ' == Change Selection back to original value (Clk Source on Hardware)
                        ' Reset the SelecteIndex back to the Original value before making this invalid selection -condition the current value to the Combo box text
                        Me.refreshComboBoxText()
                        ' Select All Text in the combo box
                        Me.audioClockSourceComboBox.Focus()
                        Me.audioClockSourceComboBox.SelectAll()
                    End If
                End If
            End If
        End If

    End Sub


#End Region

#Region "Module Slot and Device Property Change Handlers - Capabilities and Appearance changes"

    '  NMI Device Property Change Event Handler
    Private Sub nimDeviceData_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        ' Both names lead to the same refresh, which always shows DesiredClkSource, never
        ' ActualClkSource.
        Select Case e.PropertyName
            Case "ActualClkSource", "DesiredClkSource"
                'NMI Device reported a change to the Actual Clock Source
                refreshComboBoxText()
        End Select
    End Sub

    ' NMI Device Module Slot List Change Event Handler
    Private Sub deviceModuleSlotListData_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        ' Only ItemChanged triggers a rebuild; added, removed or reset notifications leave the
        ' list as it was.
        If e.ListChangedType = System.ComponentModel.ListChangedType.ItemChanged Then
            UpdateClockCapabilitiesAndAppearance()
        End If
    End Sub

#End Region

#Region "Clock Source Dictionary Support"

    ''' <summary>
    ''' Keys run 0 to Count-1 in insertion order, which is also the item order in the combo box.
    ''' </summary>
    Private clkSourceDictionary As New Dictionary(Of Integer, ClkDictionaryEntryType)   ' Entry key as array index, container entry is a ClkDictionaryEntryType object
    ''' <summary>
    ''' Maps a source value back to its display text for refreshComboBoxText. Each source value may
    ''' appear only once.
    ''' </summary>
    Private clkSourceCrossReference As New Dictionary(Of DeviceClkSource, String)       ' Entry key as a DeviceClkSource value

    ''' <summary>
    ''' Set only in OnLoad when a parent form exists; handlers that use it are attached only in that
    ''' case.
    ''' </summary>
    Private deviceForm As DevicePodChildForm

    'Sub UpdateClockCapabilitiesAndAppearance
    Private Sub UpdateClockCapabilitiesAndAppearance()
        ' == Capabilities (Clock Source)
        Me.clkSourceDictionary.Clear()
        ' Both maps are cleared together so their entries stay paired. Network is then always
        ' added first, at key 0.
        Me.clkSourceCrossReference.Clear()
        ' Add Add the Base Clock Source to the Dict
        Me.AddNetworkClkSourceToDictionary()
        ' Query each installed Module for Clock Source options to add to the Dictionary
        Dim slotIndex As Integer = 0
        ' Each slot passes its own index, which sets the source values and the letter in the
        ' labels.
        For slotIndex = 0 To deviceForm.NimDevice.AllFrameModuleSlots.Count - 1
            Me.AddModuleClkSourcesToDictionary(slotIndex, deviceForm.NimDevice.AllFrameModuleSlots.Item(slotIndex).ModuleType)
        Next

        ' Rebuilding the items in key order keeps combo index i equal to dictionary key i.
        Me.audioClockSourceComboBox.Items.Clear()
        ' Populate the ComboBoxes with the list of supported Clock Sources
        For slotIndex = 0 To Me.clkSourceDictionary.Count - 1
            Me.audioClockSourceComboBox.Items.Add(Me.clkSourceDictionary.Item(slotIndex).deviceClkSrcDescString)
        Next
        ' After a rebuild the selection is gone, so the text is set again from DesiredClkSource.
        Me.refreshComboBoxText()
    End Sub

    'Structure to hold a single Dictionary entry: deviceClkSrcValue, deviceClkSrcDescString
    Private Structure ClkDictionaryEntryType
        ''' <summary>
        ''' The device value written to DesiredClkSource when this entry is picked.
        ''' </summary>
        Dim deviceClkSrcValue As DeviceClkSource
        ''' <summary>
        ''' The text shown in the combo box and used in the confirmation prompt.
        ''' </summary>
        Dim deviceClkSrcDescString As String
    End Structure

    'Add Network Clk Dictionary Entry
    Private Sub AddNetworkClkSourceToDictionary()
        Dim ClkDictionaryEntry As ClkDictionaryEntryType
        ' Clock Source
        ClkDictionaryEntry.deviceClkSrcValue = DeviceClkSource.CLK_SRC_PRO64
        ClkDictionaryEntry.deviceClkSrcDescString = "Network"
        ' Network needs no module, so every device offers at least this source.
        AddNewEntryToDictionary(ClkDictionaryEntry)
    End Sub

    ''' <summary>
    ''' Only Io32 modules contribute sources, two each: AES and word clock. Empty slots and any
    ''' other module type add nothing.
    ''' </summary>
    Private Sub AddModuleClkSourcesToDictionary(ByVal moduleIndex As Integer, ByVal moduleType As ModuleTypeId)
        ' Create a temporary container for Clock Source Data
        Dim ClkDictionaryEntry As ClkDictionaryEntryType

        Select Case moduleType
            Case ModuleTypeId.MODULE_EMPTY_SLOT

            Case ModuleTypeId.MODULE_DIGITAL_INPUT_OUTPUT
                'DeviceClkSource.Io32BnchClkSlotABit0AndBit1_AesDigClk through DeviceClkSource.Io32BnchClkSlotFBit0AndBit1_AesDigClk
                Dim baseIndex As Byte = DeviceClkSource.CLK_SRC_AES3_CH_01_02 '32
                ' The AES source for a slot is the SlotA value plus the slot index; slot 2 gives
                ' SlotA plus 2 and the label "AES :C".
                Dim clkSrcValue As Byte = baseIndex + CByte(moduleIndex)
                ClkDictionaryEntry.deviceClkSrcValue = CType(clkSrcValue, DeviceClkSource)
                ' Chr(65 + n) yields "A" for slot 0, "B" for slot 1, and so on.
                ClkDictionaryEntry.deviceClkSrcDescString = "AES :" & Chr(65 + CByte(moduleIndex))
                AddNewEntryToDictionary(ClkDictionaryEntry)

                '-32 Module
                baseIndex = DeviceClkSource.CLK_SRC_WCLK_MODULE_00
                ' The word clock source follows the same pattern from the SlotA word clock value,
                ' giving labels "WORD :A" onward.
                clkSrcValue = baseIndex + CByte(moduleIndex)
                ClkDictionaryEntry.deviceClkSrcValue = CType(clkSrcValue, DeviceClkSource)
                ClkDictionaryEntry.deviceClkSrcDescString = "WORD :" & Chr(65 + CByte(moduleIndex))
                AddNewEntryToDictionary(ClkDictionaryEntry)

        End Select
    End Sub


    'Add a Dictionary entry, and it's cross-reference partner to the dictionary and cross-reference
    Private Sub AddNewEntryToDictionary(ByVal ClkDictionaryEntry As ClkDictionaryEntryType)
        ' Using Count as the key, read before the add, keeps the keys contiguous from 0.
        Me.clkSourceDictionary.Add(Me.clkSourceDictionary.Count, ClkDictionaryEntry)
        ' Dictionary.Add throws ArgumentException if the same source value is added twice.
        Me.clkSourceCrossReference.Add(ClkDictionaryEntry.deviceClkSrcValue, ClkDictionaryEntry.deviceClkSrcDescString)
    End Sub

    'Sub refreshComboBoxText
    Private Sub refreshComboBoxText()
        'Throw out if cross ref tables were not built (not initialzed)
        If Me.clkSourceCrossReference.Count = 0 Then
            ' An empty cross-reference means the list has not been built, so the text and Enabled
            ' state are left alone.
            Return
        End If

        'Apply the correct ClockSource text to the combobox - using the cross reference dictionary
        Dim clkSourceText As String = ""
        ' If DesiredClkSource has no entry, for example after its module slot changed, the text
        ' and Enabled state keep their previous values.
        If Me.clkSourceCrossReference.TryGetValue(deviceForm.NimDevice.DesiredClkSource, clkSourceText) Then
            Me.audioClockSourceComboBox.Text = clkSourceText
            ' enable the combobox (if more than one selection is available) so that the user can change the source
            If Me.audioClockSourceComboBox.Items.Count > 1 Then
                Me.audioClockSourceComboBox.Enabled = True
            Else
                Me.audioClockSourceComboBox.Enabled = False
            End If
        End If
    End Sub

#End Region

#Region "Combobox Events - UI cleanup and cursor idle-out"

    ''' <summary>
    ''' Leaving the control discards any unconfirmed text and shows the device's desired source
    ''' again.
    ''' </summary>
    Private Sub comboBox_Leave(ByVal sender As Object, ByVal e As EventArgs)
        Dim comboBox = DirectCast(sender, ComboBox)
        ' update the Combobox Text
        refreshComboBoxText()
    End Sub

    ''' <summary>
    ''' While the list is closed, an arrow key opens it, so a choice is then made in the open list
    ''' and committed through DropDownClosed. Escape on an open list closes it and restores the
    ''' device's text.
    ''' </summary>
    Private Sub comboBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Dim comboBox = DirectCast(sender, ComboBox)

        With Me
            Select Case e.KeyCode
                Case Keys.Left, Keys.Up, Keys.Right, Keys.Down
                    If comboBox.DroppedDown = False Then
                        comboBox.DroppedDown = True
                        e.Handled = True
                    End If
                Case Keys.Escape
                    If comboBox.DroppedDown = True Then
                        refreshComboBoxText()
                        comboBox.DroppedDown = False
                        e.Handled = True
                    End If
            End Select
        End With
    End Sub

#End Region

End Class
