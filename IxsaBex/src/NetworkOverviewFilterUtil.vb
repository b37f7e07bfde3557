''' <summary>
''' Holds the Network Overview filter settings in one status object, shows them in the filter
''' settings dialog, pushes them into the NIM device list and reports on the status bar whether any
''' filter is active. In every field of that object True means the matching device type or slot
''' range is excluded, which is why the dialog's checked list boxes show each value negated: a
''' checked entry is a shown one. A typical path is to fill the dialog from the object, read the
''' boxes back into it when OK is clicked, write the settings into the NIM's exclusion lists, read
''' those lists back to work out the active flag, and then refresh the label. Project loads and
''' saves swap the whole object with the project's XML object, and the active flag is recomputed
''' only when the filters are applied.
''' </summary>
Module NetworkOverviewFilterUtil

    Private Const FILTER_NAME_PREFIX_TYPE_STRING As String = "DEVTYPE_"
    Private Const FILTER_NAME_PREFIX_INPUTSLOTRANGE_STRING As String = "INSLOTRANGE_"
    Private Const FILTER_NAME_PREFIX_OUTPUTSLOTRANGE_STRING As String = "OUTSLOTRANGE_"
    ''' <summary>
    ''' Every field here is a filter status where True means excluded; the dialog, the NIM lists and
    ''' project files all go through this one object.
    ''' </summary>
    Private UI_Filter_List As New Pro64_A_Net_File_IO.NetworkOverviewFilterStatusClass
    ''' <summary>
    ''' Starts False and is recomputed only by the NIM apply routine, so after a project load it
    ''' keeps its old value until ApplyFiltersAndUpdateStatusText runs.
    ''' </summary>
    Private filteringActiveFlag As Boolean = False

    '*******************************************************************************
    '* NetworkOverviewFilterUtil_LoadFiltersFromProjectFile
    '*
    '* Description: Restores the filters to the values in the NMP file
    '*
    '* Parameter:
    '*      projectObject - (In) The project's full object tree
    '*
    '*******************************************************************************
    Friend Sub NetworkOverviewFilterUtil_LoadFiltersFromProjectFile(ByVal projectObject As Pro64_A_Net_File_IO.Project_XML_Class)

        ' The module's status object is replaced by whatever the project returns. Nothing is
        ' pushed to the NIM or to the status label here, so loaded filters take effect only after
        ' ApplyFiltersAndUpdateStatusText is called.
        UI_Filter_List = projectObject.TransferFiltersFromFileIO

    End Sub

    '*******************************************************************************
    '* NetworkOverviewFilterUtil_SaveFiltersToProjectFile
    '*
    '* Description: Saves current filter settings to the file object
    '*
    '* Parameter:
    '*      projectObject - (In) The project's full object tree
    '*
    '*******************************************************************************
    Friend Sub NetworkOverviewFilterUtil_SaveFiltersToProjectFile(ByVal projectObject As Pro64_A_Net_File_IO.Project_XML_Class)

        ' Hands the current settings to the project object; the settings held here and the NIM
        ' filters are left unchanged.
        projectObject.TransferFiltersToFileIO(UI_Filter_List)

    End Sub

    '*******************************************************************************
    '* NetworkOverviewFilterUtil_InitializeFilterSettingsDialog
    '*
    '* Description: Initializes the filter settings dialog to the list of devices
    '*      and settings to be used.  Also sets the checked status of each of the
    '*      checklist box entries based on the stored filter settings in the form.
    '*      The checklist box is set up to display & provide access to the entries
    '*      in a preferred order and for easy user reading/reference.
    '*
    '*******************************************************************************
    Friend Sub NetworkOverviewFilterUtil_InitializeFilterSettingsDialog()

        ' filterSettingsDialogForm must already exist when this runs; the routine only fills its
        ' three lists and neither shows nor closes it.
        With filterSettingsDialogForm
            '
            'Initialize the list of device types in the display order
            'The checked status is negated since the item is checked when it
            'is NOT filtered. 
            '
            With .filterSettingsDeviceTypeCheckedListBox.Items

                ' Each list is cleared before it is filled, so opening the dialog again does not
                ' add a second copy of every entry. The Add overload that takes a Boolean sets the
                ' check state; for example, FilterStatus6416i = True (excluded) makes the analog
                ' input entry appear unchecked.
                .Clear()
                .Add(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0), Not UI_Filter_List.FilterStatus6416dio)
                .Add(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0), Not UI_Filter_List.FilterStatus6416i)
                .Add(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MIC_IN_0), Not UI_Filter_List.FilterStatus6416m)
                .Add(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0), Not UI_Filter_List.FilterStatus6416o)
                .Add(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0), Not UI_Filter_List.FilterStatus6416Y2)
                .Add(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0), Not UI_Filter_List.FilterStatusAllFrame)
                .Add(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ASI_0), Not UI_Filter_List.FilterStatusASI)
                .Add(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MERGER_0), Not UI_Filter_List.FilterStatusMH10)
                .Add(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MERGER_1), Not UI_Filter_List.FilterStatusMH10f)
                .Add(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0), Not UI_Filter_List.FilterStatusRCI)

            End With
            '
            'Initialize the list of input slot range text and status. The
            'ordering is a preferred method for presentation to the user
            'The checked status is negated since the item is checked when it
            'is NOT filtered. 
            '
            With .filterSettingsInputSlotRangeCheckedListBox.Items
                .Clear()
                ' These texts are also the keys that the OK handler passes to Items.IndexOf, so
                ' changing one here means changing it there too.
                .Add("1-16", Not UI_Filter_List.FilterStatusInSlots_1to16)
                .Add("17-32", Not UI_Filter_List.FilterStatusInSlots_17to32)
                .Add("33-48", Not UI_Filter_List.FilterStatusInSlots_33to48)
                .Add("49-64", Not UI_Filter_List.FilterStatusInSlots_49to64)
                ' "Matrixed" is listed last and maps to its own status field, separate from the
                ' four numbered ranges.
                .Add("Matrixed", Not UI_Filter_List.FilterStatusInSlots_Matrix)

            End With
            '
            'Initialize the list of output slot range text and status. The
            'ordering is a preferred method for presentation to the user
            'The checked status is negated since the item is checked when it
            'is NOT filtered. 
            '
            With .filterSettingsOutputSlotRangeCheckedListBox.Items
                .Clear()
                ' These are the same texts as in the input list; the OK handler looks them up in
                ' this box separately.
                .Add("1-16", Not UI_Filter_List.FilterStatusOutSlots_1to16)
                .Add("17-32", Not UI_Filter_List.FilterStatusOutSlots_17to32)
                .Add("33-48", Not UI_Filter_List.FilterStatusOutSlots_33to48)
                .Add("49-64", Not UI_Filter_List.FilterStatusOutSlots_49to64)
                .Add("Matrixed", Not UI_Filter_List.FilterStatusOutSlots_Matrix)

            End With

        End With

    End Sub

    '*******************************************************************************
    '* NetworkOverviewFilterUtil_HandleFilterSettingsDialogOKClick
    '*
    '* Description: Transfers changed settings to the filter list and then forces
    '*      a filter refresh
    '*
    '*******************************************************************************
    Friend Sub NetworkOverviewFilterUtil_HandleFilterSettingsDialogOKClick()

        Dim checkedItemIndex As Integer
        Dim checkItemStatusFlag As Boolean

        With filterSettingsDialogForm
            '
            'Initialize the device type filter settings. The ordering
            'is to be the preferred method for presentation
            '
            With .filterSettingsDeviceTypeCheckedListBox
                '
                'if the Item exists in the checked listbox, transfer the information into 
                'the filtered list for Device Types. Note that the actual checkbox status 
                'is the reversed filter status
                '
                checkedItemIndex = .Items.IndexOf(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0))
                ' Entries are found by their display text rather than by position, so the order of
                ' the Add calls in the initialize routine can change freely. The dialog must have
                ' been filled by that routine first, because a text that is not in the list gives
                ' an index of -1.
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                ' This reverses the check state back into a filter status: an unchecked entry
                ' becomes True, which means that device type is excluded.
                UI_Filter_List.FilterStatus6416dio = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0))
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatus6416i = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MIC_IN_0))
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatus6416m = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0))
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatus6416o = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0))
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatus6416Y2 = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0))
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatusAllFrame = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_ASI_0))
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatusASI = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MERGER_0))
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatusMH10 = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_MERGER_1))
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatusMH10f = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf(DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0))
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatusRCI = checkItemStatusFlag

            End With
            '
            'Initialize the slot range filter settings. The ordering
            'is to be the preferred method for presentation
            '
            With .filterSettingsInputSlotRangeCheckedListBox
                '
                'if the Item exists in the checked listbox, transfer the information into 
                'the filtered list for slot ranges. Note that the actual checkbox status
                'is the reversed filter status
                '
                checkedItemIndex = .Items.IndexOf("1-16")
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatusInSlots_1to16 = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf("17-32")
                ' For example, if the user unchecks "17-32" and leaves the rest checked,
                ' FilterStatusInSlots_17to32 is the only input slot setting that becomes True.
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatusInSlots_17to32 = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf("33-48")
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatusInSlots_33to48 = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf("49-64")
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatusInSlots_49to64 = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf("Matrixed")
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatusInSlots_Matrix = checkItemStatusFlag

            End With
            '
            'Initialize the slot range filter settings. The ordering
            'is to be the preferred method for presentation
            '
            With .filterSettingsOutputSlotRangeCheckedListBox
                '
                'if the Item exists in the checked listbox, transfer the information into 
                'the filtered list for slot ranges. Note that the actual checkbox status
                'is the reversed filter status
                '
                checkedItemIndex = .Items.IndexOf("1-16")
                ' The output list holds the same texts as the input list, but every lookup here
                ' runs against the output box, so the two sets of settings stay independent.
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatusOutSlots_1to16 = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf("17-32")
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatusOutSlots_17to32 = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf("33-48")
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatusOutSlots_33to48 = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf("49-64")
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatusOutSlots_49to64 = checkItemStatusFlag

                checkedItemIndex = .Items.IndexOf("Matrixed")
                checkItemStatusFlag = Not .GetItemChecked(checkedItemIndex)
                UI_Filter_List.FilterStatusOutSlots_Matrix = checkItemStatusFlag

            End With

            ' The filters are applied at once, so closing the dialog with OK updates the NIM
            ' device list and the status label without any further call.
            NetworkOverviewFilterUtil_ApplyFiltersAndUpdateStatusText()

        End With

    End Sub

    '*******************************************************************************
    '* NetworkOverviewFilterUtil_ApplyNIMFilters
    '*
    '* Description: Applies the filter values to the NIM via the NMI
    '*
    '*******************************************************************************
    Private Sub NetworkOverviewFilterUtil_ApplyNIMFilters()

        Dim checkFlag As Boolean

        With My.Forms.NetworkOverview1ChildForm.myNIMDeviceListData
            '
            'Update the Network Overview filter settings in the NIM. The
            'order of the filters are based on the NIM's device list view
            'thereby providing a fast operation as the NMI filter works
            'down the list.
            '
            With .ExcludedDeviceTypesFilter

                ' The index that each setting goes to is fixed by the NIM's list and does not
                ' follow the dialog's order. FilterStatus6416Y2 is written to two entries, 9 and
                ' 12, so the one console card checkbox controls both.
                .Item(5) = UI_Filter_List.FilterStatus6416dio
                .Item(0) = UI_Filter_List.FilterStatus6416i
                .Item(4) = UI_Filter_List.FilterStatus6416m
                .Item(1) = UI_Filter_List.FilterStatus6416o
                .Item(9) = UI_Filter_List.FilterStatus6416Y2

                .Item(12) = UI_Filter_List.FilterStatus6416Y2
                .Item(13) = UI_Filter_List.FilterStatusAllFrame

                .Item(8) = UI_Filter_List.FilterStatusASI
                .Item(2) = UI_Filter_List.FilterStatusMH10
                .Item(10) = UI_Filter_List.FilterStatusMH10f
                .Item(11) = UI_Filter_List.FilterStatusRCI

            End With
            '
            'Update the slot ranges -- depending upon this being an input
            'or output device
            '
            With .ExcludedInputBaseSlotRangesFilter

                ' The four numbered ranges go to entries 2 through 5 and Matrixed goes to entry 0.
                ' Entry 1 is never written here, so it keeps whatever value the NIM already holds.
                .Item(2) = UI_Filter_List.FilterStatusInSlots_1to16
                .Item(3) = UI_Filter_List.FilterStatusInSlots_17to32
                .Item(4) = UI_Filter_List.FilterStatusInSlots_33to48
                .Item(5) = UI_Filter_List.FilterStatusInSlots_49to64
                .Item(0) = UI_Filter_List.FilterStatusInSlots_Matrix

            End With

            ' The output list uses the same index layout as the input list.
            With .ExcludedOutputBaseSlotRangesFilter

                .Item(2) = UI_Filter_List.FilterStatusOutSlots_1to16
                .Item(3) = UI_Filter_List.FilterStatusOutSlots_17to32
                .Item(4) = UI_Filter_List.FilterStatusOutSlots_33to48
                .Item(5) = UI_Filter_List.FilterStatusOutSlots_49to64
                .Item(0) = UI_Filter_List.FilterStatusOutSlots_Matrix

            End With

            ' This is called once, after all three lists hold their new values.
            .ApplyFilter()

        End With

        ' The active state is derived from the NIM's lists rather than from the UI object, reading
        ' back exactly the entries written above.
        checkFlag = False
        '
        'Update the NetworkOverview filtering status based upon the NIM
        'filtered list
        '
        With My.Forms.NetworkOverview1ChildForm.myNIMDeviceListData

            'Device Type Filters
            With .ExcludedDeviceTypesFilter
                ' This checks exactly the eleven device type entries written above, including both
                ' console card entries 9 and 12, so any excluded device type sets the flag.
                If .Item(5) OrElse
                        .Item(0) OrElse
                        .Item(4) OrElse
                        .Item(1) OrElse
                        .Item(9) OrElse
                        .Item(12) OrElse
                        .Item(13) OrElse
                        .Item(8) OrElse
                        .Item(2) OrElse
                        .Item(10) OrElse
                        .Item(11) Then

                    checkFlag = True

                End If
            End With

            ' Each later group is checked only while nothing has been found yet, because one set
            ' entry is enough to mark filtering as active.
            If Not checkFlag Then

                'Input Slot Filters
                With .ExcludedInputBaseSlotRangesFilter
                    ' These are the same five entries that the apply step wrote for input slots;
                    ' entry 1 is not part of the check.
                    If .Item(2) OrElse .Item(3) OrElse .Item(4) OrElse .Item(5) OrElse .Item(0) Then
                        checkFlag = True
                    End If
                End With

            End If

            If Not checkFlag Then

                'Output Slot Filters
                With .ExcludedOutputBaseSlotRangesFilter
                    ' For example, with only output range 49-64 excluded, every device type and
                    ' input entry is False, this check finds Item(5) True, and the status label
                    ' then reads "Filtering: ON".
                    If .Item(2) OrElse .Item(3) OrElse .Item(4) OrElse .Item(5) OrElse .Item(0) Then
                        checkFlag = True
                    End If
                End With

            End If

        End With

        ' If all entries are False the flag becomes False, which the status label shows as OFF.
        NetworkOverviewFilterUtil_UpdateFilteringActiveStatus(checkFlag)

    End Sub

    '*******************************************************************************
    '* NetworkOverviewFilterUtil_IsFilteringActive
    '*
    '* Description: Returns the filtering active status for the Network Overview
    '*
    '*******************************************************************************
    Friend Function NetworkOverviewFilterUtil_IsFilteringActive() As Boolean

        ' Reflects the last apply run, not the current contents of the status object.
        Return filteringActiveFlag

    End Function

    '*******************************************************************************
    '* NetworkOverviewFilterUtil_UpdatefilteringActiveStatus
    '*
    '* Description: Updates the filtering active status to the passed value
    '*
    '*******************************************************************************
    Private Sub NetworkOverviewFilterUtil_UpdateFilteringActiveStatus(ByVal newStatusFlag As Boolean)

        ' The flag is written only when it changes; either way it ends up equal to newStatusFlag.
        If newStatusFlag <> filteringActiveFlag Then
            filteringActiveFlag = newStatusFlag
        End If

    End Sub

    '*******************************************************************************
    '* NetworkOverviewFilterUtil_RefreshFilteringToolStripStatusLabel_Text
    '*
    '* Description: Updates the status label to indicate the filter status
    '*
    '*******************************************************************************
    Private Sub NetworkOverviewFilterUtil_RefreshFilteringToolStripStatusLabel_Text()

        With My.Forms.NetworkOverview1ChildForm
            ' The text is rebuilt from scratch each time, prefix first and then ON or OFF, so
            ' repeated refreshes do not append to it.
            .filteringToolStripStatusLabel.Text = "Filtering: "
            If NetworkOverviewFilterUtil_IsFilteringActive() Then
                .filteringToolStripStatusLabel.Text &= "ON"
            Else
                .filteringToolStripStatusLabel.Text &= "OFF"
            End If
        End With


    End Sub

    '*******************************************************************************
    '* NetworkOverviewFilterUtil_ApplyFiltersAndUpdateStatusText
    '*
    '* Description: Applies the filters and updates the status bar text
    '*
    '*******************************************************************************
    Friend Sub NetworkOverviewFilterUtil_ApplyFiltersAndUpdateStatusText()

        ' Apply must run first because the label reads the active flag that the apply step
        ' recomputes; swapping the two calls would show the previous state.
        NetworkOverviewFilterUtil_ApplyNIMFilters()
        NetworkOverviewFilterUtil_RefreshFilteringToolStripStatusLabel_Text()

    End Sub

    '*******************************************************************************
    '* NetworkOverviewFilterUtil_GetFilterSettings
    '*
    '* Description: Returns the current filtering settings for the Network Overview
    '*
    '*******************************************************************************
    Friend Function NetworkOverviewFilterUtil_GetFilterSettings() As Pro64_A_Net_File_IO.NetworkOverviewFilterStatusClass

        ' Returns the settings held by the module, as last set by a project load or a dialog OK
        ' click.
        Return UI_Filter_List

    End Function

End Module
