Option Explicit On
Option Strict On

Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64ANetUtil

''' <summary>
''' Keeps the main window's status bar in step with the network state and lets the user change the
''' network sample rate from it. Init must run first: it records the strip slot of the sample-rate
''' label and styles the combo box, and every later update relies on both. The update routines come
''' in two groups, control-master items and clock-master items. Each reads NMI on the parent form
''' and treats a device whose UniqueId is Guid.Empty as absent, hiding its label and separator. The
''' sample-rate slot holds either the read-only label or the module's single combo box, and the two
''' are swapped in the recorded slot as the clock master's capabilities and the execution mode
''' change.
''' </summary>
Module IxsaBexMDIParentStatusBarUtil

    ''' <summary>
    ''' One combo box is created for the life of the module and moved in and out of the strip, never
    ''' recreated. WithEvents is needed for the Handles clause on its SelectedIndexChanged handler
    ''' to bind.
    ''' </summary>
    Private WithEvents sampleRateToolStripComboBox As New ToolStripComboBox
    ''' <summary>
    ''' Strip position shared by the sample-rate label and the combo box, since only one of them
    ''' occupies it at a time. It is captured once at init, so items added or removed before it
    ''' afterwards would shift the real slot away from this index.
    ''' </summary>
    Private sampleRateLabelToolStripIndex As Integer

#Region "Init/Network Status Bar Updaters"

    ''' <summary>
    ''' Set initial status bar configuration at startup.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub IxsaBexMDIParentStatusBarUtil_Init()

        With IxsaBexMDIParent
            ' This must run before any sample-rate update, because UpdateSampleRateItem and the
            ' text refresh index the strip with this value.
            sampleRateLabelToolStripIndex = .ParentSystemToolStrip.Items.IndexOf(.sampleRateToolStripLabel)
        End With

        ' Initialize the sample rate combo box.
        IxsaBexMDIParentStatusBarUtil_SampleRateComboBoxInit()

        ' Set all other status items.
        IxsaBexMDIParentStatusBarUtil_UpdateOnlineOfflineLabelItem("Offline")
        ' The combo box is already initialised here, because the clock group ends with
        ' UpdateSampleRateItem, which may insert it into the strip.
        IxsaBexMDIParentStatusBarUtil_UpdateAllControlMasterItems()
        IxsaBexMDIParentStatusBarUtil_UpdateAllClockMasterItems()

    End Sub

    ''' <summary>
    ''' Only the exact, case-sensitive string "Online" gets the online styling: it becomes "ONLINE"
    ''' in bold with the green icon, and firmware update is enabled. Any other value, including an
    ''' empty string, is shown unchanged in regular weight with the yellow icon, and firmware update
    ''' is disabled.
    ''' </summary>
    Friend Sub IxsaBexMDIParentStatusBarUtil_UpdateOnlineOfflineLabelItem(ByVal OnlineOfflineString As String)

        With IxsaBexMDIParent

            Dim labelFont As Font
            If OnlineOfflineString = "Online" Then
                .onlineModeToolStripLabel.Image = My.Resources.Green_icon
                ' A new Font is built from the label's current font with only the style changed,
                ' so the family and size carry over.
                labelFont = New Font(.onlineModeToolStripLabel.Font, FontStyle.Bold)
                OnlineOfflineString = OnlineOfflineString.ToUpper()
                .firmwareUpdateToolStripMenuItem.Enabled = True
            Else
                .onlineModeToolStripLabel.Image = My.Resources.Yellow_icon
                labelFont = New Font(.onlineModeToolStripLabel.Font, FontStyle.Regular)
                .firmwareUpdateToolStripMenuItem.Enabled = False
            End If
            .onlineModeToolStripLabel.Font = labelFont
            .onlineModeToolStripLabel.Text = OnlineOfflineString
        End With ' IxsaBexMDIParent

    End Sub

    ''' <summary>
    ''' Refreshes every control-master-dependent item. All three read NMI.ControlMasterDev on their
    ''' own, so each can also be called alone.
    ''' </summary>
    Friend Sub IxsaBexMDIParentStatusBarUtil_UpdateAllControlMasterItems()

        IxsaBexMDIParentStatusBarUtil_UpdateControlMasterLabelItem()
        IxsaBexMDIParentStatusBarUtil_UpdateANetModeLabelItem()
        IxsaBexMDIParentStatusBarUtil_UpdateNetworkMuteStatusItem()

    End Sub

    ''' <summary>
    ''' The label and its separator are shown or hidden together, so the strip never shows a stray
    ''' separator.
    ''' </summary>
    Friend Sub IxsaBexMDIParentStatusBarUtil_UpdateControlMasterLabelItem()

        With IxsaBexMDIParent
            Dim controlMaster As NMIDevice = .NMI.ControlMasterDev

            If controlMaster.UniqueId <> Guid.Empty Then
                .controlMasterToolStripLabel.Text = "Control Master: " & controlMaster.DeviceLabel
                .controlMasterToolStripLabel.Visible = True
                .ToolStripSeparator10.Visible = True
            Else
                .controlMasterToolStripLabel.Text = String.Empty
                .controlMasterToolStripLabel.Visible = False
                .ToolStripSeparator10.Visible = False
            End If

        End With ' IxsaBexMDIParent

    End Sub

    ''' <summary>
    ''' Unlike the control-master label, this label is not hidden when there is no control master;
    ''' only its text is cleared and its separator hidden. Whenever a control master exists the text
    ''' is always "Auto Mode".
    ''' </summary>
    Friend Sub IxsaBexMDIParentStatusBarUtil_UpdateANetModeLabelItem()

        With IxsaBexMDIParent
            Dim controlMaster As NMIDevice = .NMI.ControlMasterDev

            If controlMaster.UniqueId <> Guid.Empty Then
                .autoManualModeToolStripLabel.Text = "Auto Mode"
                .ToolStripSeparator9.Visible = True
            Else
                .autoManualModeToolStripLabel.Text = String.Empty
                .ToolStripSeparator9.Visible = False
            End If
        End With ' IxsaBexMDIParent

    End Sub

    ''' <summary>
    ''' The mute indicator stays hidden unless a control master exists and NMI.MuteAllFlag is set.
    ''' With no control master the flag is not read at all.
    ''' </summary>
    Friend Sub IxsaBexMDIParentStatusBarUtil_UpdateNetworkMuteStatusItem()
        Dim mutestatus As Boolean = False

        With IxsaBexMDIParent
            Dim con As NMIDevice = .NMI.ControlMasterDev
            If con.UniqueId <> Guid.Empty Then
                mutestatus = .NMI.MuteAllFlag
            End If
            .networkMuteStatusToolStripLabel.Visible = mutestatus
            .ToolStripSeparator18.Visible = mutestatus

        End With ' IxsaBexMDIParent

    End Sub

    ''' <summary>
    ''' The sample-rate item is updated last. It can swap strip items and trigger scene validation,
    ''' and it needs NMI.ClockMasterDev current like the two labels before it.
    ''' </summary>
    Friend Sub IxsaBexMDIParentStatusBarUtil_UpdateAllClockMasterItems()

        IxsaBexMDIParentStatusBarUtil_UpdateClockMasterLabelItem()
        IxsaBexMDIParentStatusBarUtil_UpdateClockSourceLabelItem()
        IxsaBexMDIParentStatusBarUtil_UpdateSampleRateItem()

    End Sub

    Friend Sub IxsaBexMDIParentStatusBarUtil_UpdateClockMasterLabelItem()

        With IxsaBexMDIParent
            Dim clockMaster As NMIDevice = .NMI.ClockMasterDev

            If clockMaster.UniqueId <> Guid.Empty Then
                .clockMasterToolStripLabel.Text = "Clock Master: " & clockMaster.DeviceLabel
                .clockMasterToolStripLabel.Visible = True
                .ToolStripSeparator16.Visible = True
            Else
                .clockMasterToolStripLabel.Text = String.Empty
                .clockMasterToolStripLabel.Visible = False
                .ToolStripSeparator16.Visible = False
            End If

        End With ' IxsaBexMDIParent

    End Sub

    ''' <summary>
    ''' Shows "Network Clock" or "External Clock", in red with an alert icon and a hover tooltip
    ''' when in error. The error case arises only when the actual source is network and differs from
    ''' the desired source; any non-network actual source is labelled "External" with no error.
    ''' </summary>
    Friend Sub IxsaBexMDIParentStatusBarUtil_UpdateClockSourceLabelItem()

        With IxsaBexMDIParent
            Dim clockMaster As NMIDevice = .NMI.ClockMasterDev

            If clockMaster.UniqueId <> Guid.Empty Then
                Dim errorFlag As Boolean = False
                Dim clkSourceStr As String = String.Empty

                If .NMI.ClockMasterDev.ActualClkSource = DeviceClkSource.CLK_SRC_PRO64 Then
                    clkSourceStr = "Network"

                    With .NMI.ClockMasterDev
                        ' If the Clock Master is using the network as its clock source but
                        ' a different clock source was desired, set the error flag to true.
                        If .ActualClkSource <> .DesiredClkSource Then errorFlag = True
                    End With ' .NMI.ClockMasterDev
                Else
                    clkSourceStr = "External"
                End If

                clkSourceStr &= " Clock"
                If errorFlag Then
                    .clockToolStripLabel.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
                    .clockToolStripLabel.Image = My.Resources.Alert_icon
                    .clockToolStripLabel.ForeColor = Color.Red
                    ' The leading space separates the text from the alert icon in ImageAndText
                    ' style.
                    clkSourceStr = " " & clkSourceStr
                    AddHandler IxsaBexMDIParent.clockToolStripLabel.MouseEnter, AddressOf IxsaBexMDIParentStatusBarUtil_clockToolStripLabelMouseEnter
                    AddHandler IxsaBexMDIParent.clockToolStripLabel.MouseLeave, AddressOf IxsaBexMDIParentStatusBarUtil_clockToolStripLabelMouseLeave
                Else
                    ' Handlers are detached whenever there is no error. Removing a handler that is
                    ' not attached does nothing, so this is harmless on repeated calls.
                    RemoveHandler IxsaBexMDIParent.clockToolStripLabel.MouseEnter, AddressOf IxsaBexMDIParentStatusBarUtil_clockToolStripLabelMouseEnter
                    RemoveHandler IxsaBexMDIParent.clockToolStripLabel.MouseLeave, AddressOf IxsaBexMDIParentStatusBarUtil_clockToolStripLabelMouseLeave
                    .clockToolStripLabel.DisplayStyle = ToolStripItemDisplayStyle.Text
                    .clockToolStripLabel.Image = Nothing
                    .clockToolStripLabel.ToolTipText = ""
                    .clockToolStripLabel.ForeColor = Color.Black
                End If

                .clockToolStripLabel.Text = clkSourceStr
                .clockToolStripLabel.Visible = True
                .ToolStripSeparator13.Visible = True
            Else
                ' With no clock master the label is fully reset to its plain, hidden state,
                ' matching the no-error styling above, so a later error starts from a known look.
                RemoveHandler IxsaBexMDIParent.clockToolStripLabel.MouseEnter, AddressOf IxsaBexMDIParentStatusBarUtil_clockToolStripLabelMouseEnter
                RemoveHandler IxsaBexMDIParent.clockToolStripLabel.MouseLeave, AddressOf IxsaBexMDIParentStatusBarUtil_clockToolStripLabelMouseLeave
                .clockToolStripLabel.DisplayStyle = ToolStripItemDisplayStyle.Text
                .clockToolStripLabel.Image = Nothing
                .clockToolStripLabel.ToolTipText = ""
                .clockToolStripLabel.ForeColor = Color.Black
                .clockToolStripLabel.Text = ""
                .clockToolStripLabel.Visible = False
                .ToolStripSeparator13.Visible = False
            End If

        End With ' IxsaBexMDIParent

    End Sub

    ''' <summary>
    ''' The tooltip appears only while the label is red, which the clock source update uses solely
    ''' for the error state. It is placed 25 pixels above the cursor and shown for 1750
    ''' milliseconds.
    ''' </summary>
    Friend Sub IxsaBexMDIParentStatusBarUtil_clockToolStripLabelMouseEnter(ByVal sender As Object, ByVal e As EventArgs)
        With IxsaBexMDIParent
            Dim p As New Point(Cursor.Position.X, Cursor.Position.Y - 25)
            If .clockToolStripLabel.ForeColor = Color.Red Then
                .ToolTip.Show("Clock error; External clock source is unavailable", IxsaBexMDIParent, p, 1750)
            End If
        End With ' IxsaBexMDIParent
    End Sub
    ''' <summary>
    ''' Hides the tooltip that the mouse-enter handler showed on the parent form when the pointer
    ''' leaves the label.
    ''' </summary>
    Friend Sub IxsaBexMDIParentStatusBarUtil_clockToolStripLabelMouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        With IxsaBexMDIParent
            IxsaBexMDIParent.ToolTip.Hide(IxsaBexMDIParent)
        End With ' IxsaBexMDIParent
    End Sub

#End Region ' Init/Network Status Bar Updaters

#Region "Sample Rate Functions"

    ''' <summary>
    ''' Determine if the Clock Master has any capabilities to run at a specified sample rate.
    ''' </summary>
    ''' <returns>True or False</returns>
    ''' <remarks></remarks>
    Private Function IxsaBexMDIParentStatusBarUtil_DoesClockMasterHaveAnySampleRateCapabilities() As Boolean
        ' Stays False unless a set flag is found, so a clock master with no set flags in the
        ' scanned range reports no capability.
        Dim hasCapabilities As Boolean = False

        ' Search for any sample rate flag set to "True";
        ' a single match means that the Clock Master has capabilities to run at the specified sample rate.
        With IxsaBexMDIParent
            Dim sampleRateFlag As SampleRateCapableFlagID = SampleRateCapableFlagID.SAMPLE_RATE_044_1K_CAPABLE
            Do
                ' Flags are indexed by the enum's byte value in nimClockMasterDeviceData. The scan
                ' starts at the first flag (byte value 0) and stops after the flag whose byte value is 5.
                If .nimClockMasterDeviceData.SampleRateCapableFlags(CByte(sampleRateFlag)) = True Then
                    hasCapabilities = True
                    Exit Do
                End If
                sampleRateFlag = CType(CByte(sampleRateFlag) + 1, SampleRateCapableFlagID)
            Loop Until CByte(sampleRateFlag) > 5
        End With ' IxsaBexMDIParent

        Return hasCapabilities

    End Function

    ''' <summary>
    ''' Puts the combo box in the recorded slot when the rate is controllable and the label there
    ''' otherwise. The Is checks make repeated calls idempotent: a swap happens only when the slot
    ''' holds the other item, so nothing is inserted twice.
    ''' </summary>
    Friend Sub IxsaBexMDIParentStatusBarUtil_UpdateSampleRateItem()

        With IxsaBexMDIParent
            If IxsaBexMDIParentStatusBarUtil_IsSampleRateControlable() Then
                ' The list is rebuilt on every controllable update, so it tracks the current clock
                ' master's flags even when no swap is needed.
                IxsaBexMDIParentStatusBarUtil_PopulateSampleRateComboBoxSelections()
                If .ParentSystemToolStrip.Items(sampleRateLabelToolStripIndex) Is .sampleRateToolStripLabel Then
                    .ParentSystemToolStrip.Items.Remove(.sampleRateToolStripLabel)
                    .ParentSystemToolStrip.Items.Insert(sampleRateLabelToolStripIndex, sampleRateToolStripComboBox)
                End If
            Else
                If .ParentSystemToolStrip.Items(sampleRateLabelToolStripIndex) Is sampleRateToolStripComboBox Then
                    .ParentSystemToolStrip.Items.Remove(sampleRateToolStripComboBox)
                    .ParentSystemToolStrip.Items.Insert(sampleRateLabelToolStripIndex, .sampleRateToolStripLabel)
                End If
            End If

            ' This runs after any swap, so whichever item now sits in the slot shows the current
            ' network rate.
            IxsaBexMDIParentStatusBarUtil_SampleRateToolStripItemRefreshText()
            ' Scenes are revalidated only when a project is open, because a rate change affects
            ' their validity.
            If .CurrentProjectPath <> String.Empty Then
                SceneManagerChildForm.SceneManagerRefreshSceneValidation()
            End If
        End With ' IxsaBexMDIParent

    End Sub

    Private Sub IxsaBexMDIParentStatusBarUtil_SampleRateToolStripItemRefreshText()

        With IxsaBexMDIParent
            Dim sampleRateText As String = String.Empty
            ' The display string comes from NMI.SampleRate, not from the combo box selection. The
            ' same string therefore also resets the combo box after a declined change.
            sampleRateText = SampleRateUtil.SampleRateUtil_GetSampleRateDisplayStringFromID(CType(.NMI.SampleRate, SampleRateId))
            If .ParentSystemToolStrip.Items(sampleRateLabelToolStripIndex) Is .sampleRateToolStripLabel Then
                .sampleRateToolStripLabel.Text = sampleRateText
            ElseIf .ParentSystemToolStrip.Items(sampleRateLabelToolStripIndex) Is sampleRateToolStripComboBox Then
                sampleRateToolStripComboBox.Text = sampleRateText
            End If
        End With ' IxsaBexMDIParent

    End Sub

    ''' <summary>
    ''' Returns True only when a clock master exists and has at least one capability flag. In that
    ''' case, developmental or tablet mode is always controllable. Standard mode is controllable
    ''' only when the actual clock source is internal and the device type is neither console card
    ''' type. Any other execution mode gives False.
    ''' </summary>
    Private Function IxsaBexMDIParentStatusBarUtil_IsSampleRateControlable() As Boolean
        Dim controllable As Boolean = False

        With IxsaBexMDIParent
            Dim clockMasterDev As NMIDevice = .NMI.ClockMasterDev
            Dim sampleRateId As SampleRateId = CType(.NMI.SampleRate, SampleRateId)

            ' If a Clock Master has been set and its sample rate is controllable...
            If clockMasterDev.UniqueId <> Guid.Empty AndAlso IxsaBexMDIParentStatusBarUtil_DoesClockMasterHaveAnySampleRateCapabilities() Then
                ' ...and IxsaBex is running in Developmental Mode...
                If .NMI.ExecMode = ApiExecMode.API_EXEC_LOCAL_MODE OrElse .NMI.ExecMode = ApiExecMode.API_EXEC_SUPERVISOR_MODE Then
                    ' ...and the network sample rate is flexible...
                    controllable = True
                ElseIf .NMI.ExecMode = ApiExecMode.API_EXEC_LIVE_MODE Then
                    ' ...and the Clock Master is using its internal clock source, then do NOT allow changes to the sample rate...
                    If clockMasterDev.ActualClkSource = DeviceClkSource.CLK_SRC_PRO64 Then
                        ' If the clock master is actually a 9988 console, return that the sample rate is not controllable.
                        Select Case CInt(clockMasterDev.TypeId)
                            ' This empty case leaves controllable False for both console card
                            ' types.
                            Case DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0, DeviceTypeUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1
                        Case Else
                            controllable = True
                        End Select
                    End If
                End If
            End If

        End With ' IxsaBexMDIParent

        Return controllable

    End Function

    ''' <summary>
    ''' The combo box copies the label's colour, font, margin and width, so swapping the two does
    ''' not reflow the strip. DropDownList lets the user pick only listed rates, never type one.
    ''' </summary>
    Friend Sub IxsaBexMDIParentStatusBarUtil_SampleRateComboBoxInit()
        With IxsaBexMDIParent
            sampleRateToolStripComboBox.DropDownStyle = ComboBoxStyle.DropDownList
            sampleRateToolStripComboBox.BackColor = .sampleRateToolStripLabel.BackColor
            sampleRateToolStripComboBox.Font = .sampleRateToolStripLabel.Font
            sampleRateToolStripComboBox.Margin = .sampleRateToolStripLabel.Margin
            sampleRateToolStripComboBox.Width = .sampleRateToolStripLabel.Width
            sampleRateToolStripComboBox.Alignment = ToolStripItemAlignment.Right
            sampleRateToolStripComboBox.Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Items are cleared first, so repeated updates never duplicate entries. Entries are added in
    ''' flag order, which sets the order of the list.
    ''' </summary>
    Private Sub IxsaBexMDIParentStatusBarUtil_PopulateSampleRateComboBoxSelections()

        With IxsaBexMDIParent
            sampleRateToolStripComboBox.Items.Clear()

            ' Then order the sample rates in ascending order and only add the sample rates the clock master
            ' is capable of running at onto the drop-down list.
            Dim sampleRateFlag As SampleRateCapableFlagID = SampleRateCapableFlagID.SAMPLE_RATE_044_1K_CAPABLE
            Dim sampleRateId As SampleRateId
            Do
                If (.nimClockMasterDeviceData.SampleRateCapableFlags(CByte(sampleRateFlag)) = True) Then
                    ' A flag with byte value n maps to SampleRateId n + 1. For example, flag byte
                    ' 2 adds the display string for SampleRateId 3.
                    sampleRateId = CType(CByte(sampleRateFlag) + 1, SampleRateId)
                    sampleRateToolStripComboBox.Items.Add(SampleRateUtil.SampleRateUtil_GetSampleRateDisplayStringFromID(sampleRateId))
                End If
                sampleRateFlag = CType(CByte(sampleRateFlag) + 1, SampleRateCapableFlagID)
            Loop Until CByte(sampleRateFlag) > 5
        End With ' IxsaBexMDIParent

    End Sub

    Friend Sub sampleRateToolStripComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles sampleRateToolStripComboBox.SelectedIndexChanged
        Try
            With IxsaBexMDIParent
                If .NMI IsNot Nothing Then
                    Dim messageBoxDiagResult As DialogResult = Windows.Forms.DialogResult.None
                    ' List position i is taken as SampleRateId i + 1, so index 0 means id 1. A
                    ' selection that already equals the network rate, such as one set by the text
                    ' refresh, raises no prompt.
                    If (CByte(.NMI.SampleRate) <> sampleRateToolStripComboBox.SelectedIndex + 1) Then
                        If (.CurrentProjectPath = String.Empty) Then
                            Dim messageText As String = "Do you want to change the network sample rate?"
                            ' With no project open the prompt is a plain question, and Yes is the
                            ' default button.
                            messageBoxDiagResult = NetworkManagerMessageBox.ShowMB(sampleRateToolStripComboBox.Control.FindForm, _
                             messageText, "Network Sample Rate", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        Else
                            Dim messageText As String = _
                             "Changing the sample rate will affect the validity of Scenes in this project." & ControlChars.NewLine & _
                             "Do you want to change the network sample rate?"
                            ' With a project open the prompt warns about scene validity, and No
                            ' (Button2) is the default, so pressing Enter keeps the current rate.
                            messageBoxDiagResult = NetworkManagerMessageBox.ShowMB(sampleRateToolStripComboBox.Control.FindForm, _
                             messageText, "Network Sample Rate", NMMessageBoxButtons.YesNo, NMMessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                        End If

                        ' Set the network sample rate if the user wants to switch it, otherwise reset everything back to the default value.
                        ' This is needed in the event that the user clicks the 'Cancel' button in the message box.
                        If messageBoxDiagResult = Windows.Forms.DialogResult.Yes Then
                            ' The network rate changes only on an explicit Yes. Any other result,
                            ' including a dismissed dialog, falls to the reset branch.
                            .NMI.SampleRate = CType(CByte(sampleRateToolStripComboBox.SelectedIndex + 1), Pro64ANetUtil.SampleRateId)
                        Else
                            ' Reset the highlighted item and re-select it, once the selection change has
                            ' finished, so that the change cannot raise this question a second time.
                            .BeginInvoke(New MethodInvoker(Sub()
                                                               IxsaBexMDIParentStatusBarUtil_SampleRateToolStripItemRefreshText()
                                                               ' Focus and SelectAll return the user to the combo box after its text
                                                               ' has been reset to the network rate.
                                                               sampleRateToolStripComboBox.Focus()
                                                               sampleRateToolStripComboBox.SelectAll()
                                                           End Sub))
                        End If
                    End If
                End If
            End With ' IxsaBexMDIParent
        Catch exc As Exception
            ' Any exception in the handler is logged verbosely through the catch handler utility
            ' instead of leaving the event handler.
            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, _
             NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, exc)
        End Try
    End Sub

#End Region ' Sample Rate Functions

End Module
