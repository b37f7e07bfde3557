/*
 * Drives a device through a firmware update as three states of a state machine that share the
 * update record in DS.CodeUpdate. CUStateInitDevice waits until the device to update is seen again
 * and no longer functional, then hands over to CUStateUpdateDevice. CUStateUpdateDevice sends a
 * Begin Update message and then image data frames, waiting for an ACK after each batch. It then
 * waits briefly after the last frame before CUStateAwaitDeviceReturn watches the network for the
 * device to come back. Each state does its checks in OnProcessState, which runs on entry, on a
 * one-second tick and on message or network events. Any failure or timeout leads to
 * StateFindUpdateCandidate, and a cleared DoUpdatesFlag or a lost COM port leads to StateIdle.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Pro64ANetUtil;
using Pro64AnetNim;
using Pro64ANetCom.CodeUpdateMsg;
using Pro64ANetCom.CtrlBusMsg;


namespace Pro64AnetNim.NetworkMode
{

    #region State Pattern "States" implementations

/* ***********************************************************************************
 * 
 * StateInitDevice
 * 
 * Device init and reboot state that occurs before starting the code update process.
 *
 ************************************************************************************/
    public class CUStateInitDevice : CUState
    {
        //  Seconds to wait for a device to restart and resolve
        const int DEV_READY_TIMEOUT = 45;

        /// <summary>
        /// Seconds elapsed in this state, reset on entry; with DEV_READY_TIMEOUT of 45, the device
        /// is given up on at the 46th tick, because the test is strictly greater than.
        /// </summary>
        int devReadyTimer;

        /**************************************************************************
         * 
         * Public Methods
         * 
         **************************************************************************/

        #region CUStateInitDevice Public Methods

        public CUStateInitDevice(StateMachine stateMachine, RootDataStore dsRef)
          : base("StateInitDevice", stateMachine, false, dsRef)
        {
        }

        #endregion
        /**************************************************************************
         * 
         * Protected Methods
         * 
         **************************************************************************/

        #region CUStateInitDevice Protected Methods

        protected override void OnEnterState()
        {
            // Reset on every entry so that each device gets a full wait period.
            devReadyTimer = 0;

            // ** Set the Code Update Status **
            DS.CodeUpdate.Status.CurrentValue = CodeUpdateStateIdEnum.STATE_INIT_DEVICE;

            // ** Register handler for later device resolutions **
            DS.DeviceResolved += new EventHandler<DeviceEventArgs>(Network_DeviceResolved);

            // ** Process state immediately **
            ProcessState();
        }

        /// <summary>
        /// Checks are ordered. A stop request or a closed port wins first, then the timeout, and
        /// only then the device lookup; while no equivalent device is found, or the found one is
        /// still functional, the state simply waits for the next tick or resolution event.
        /// </summary>
        protected override void OnProcessState()
        {
            if (!DS.CodeUpdate.DoUpdatesFlag.CurrentValue || !DS.Local.ComPortOpenFlag.CurrentValue)
                Transition("StateIdle");
            else if (devReadyTimer > DEV_READY_TIMEOUT)
            {
                // On timeout the device is recorded as failed, and StateFindUpdateCandidate picks
                // the next device.
                DS.CodeUpdate.DevicesUpdateFailed.Add(DS.CodeUpdate.UpdatingDevice.CurrentValue);
                DS.Local.LogErrMsg.CurrentValue = "Firmware Update failed - could not prepare device.";
                Transition("StateFindUpdateCandidate");
            }
            else
            {
                // Matches by type, parent port and hops to control master rather than by identity,
                // so a device that rebooted and was re-enumerated can still be found.
                DeviceData foundDevice = DS.DeviceList.FindEquivalentDevice(DS.CodeUpdate.UpdatingDevice.CurrentValue);
                if (foundDevice != null)
                {
                    // The update only proceeds once the matching list entry reports the device as
                    // not functional; a functional match keeps the state waiting.
                    if (!foundDevice.Standard.DeviceFunctionalFlag.CurrentValue)
                    {
                        // ** Apply NetworkId given in the ARR message to the updating device **
                        DS.CodeUpdate.UpdatingDevice.CurrentValue.Standard.NetworkId.CurrentValue = foundDevice.Standard.NetworkId.CurrentValue;
                        // The copied NetworkId is what CUStateUpdateDevice uses as the destination
                        // of every update message.
                        Transition("StateUpdateDevice");
                    }
                }
            }
        }

        /// <summary>
        /// Removes the handler added in OnEnterState, so resolution events stop driving this state
        /// once it is left.
        /// </summary>
        protected override void OnExitState()
        {
            // A new delegate built from the same instance method compares equal to the one added,
            // so this removes the registration made on entry.
            DS.DeviceResolved -= new EventHandler<DeviceEventArgs>(Network_DeviceResolved);
        }

        /// <summary>
        /// The tick drives both the timeout count and a periodic recheck, in case no resolution
        /// event arrives.
        /// </summary>
        protected override void OnProcess1SecTick()
        {
            devReadyTimer++;
            // ** Process state **
            ProcessState();
        }


        #endregion
        /**************************************************************************
         * 
         * Private Methods
         * 
         **************************************************************************/

        #region CUStateInitDevice Private Methods
        #endregion
        /**************************************************************************
         * 
         * Event Handlers
         * 
         **************************************************************************/

        #region CUStateInitDevice Event Handlers

        /// <summary>
        /// Handler for Network DeviceResolved Event
        /// </summary>
        /// <param name="sender">The object where the event handler is attached.</param>
        /// <param name="e">The event data.</param>
        private void Network_DeviceResolved(object sender, DeviceEventArgs e)
        {
            // Each device resolution reruns the same checks as the tick, so a device that
            // reappears is acted on without waiting for the next second.
            ProcessState();
        }
        #endregion

    }

/* ***********************************************************************************
 * 
 * StateUpdateDevice
 * 
 * Sends code image frames to the device to be updated.
 *
 ************************************************************************************/
    public class CUStateUpdateDevice : CUState
    {
        //  Seconds to wait for ACK
        const int ACK_TIMEOUT = 7;

        // Seconds to wait after sending last image frame 
        // before transitioning to StateAwaitDeviceReturn
        const int UPDATE_COMPLETE_TIMEOUT = 2;
        
        /// <summary>
        /// Counts seconds only while awaitAck is set, and is cleared when an ACK arrives; with
        /// ACK_TIMEOUT of 7, the update fails on the 8th second without an ACK.
        /// </summary>
        int ackTimer;
        /// <summary>
        /// Set after frames are sent and cleared by an ACK; while it is set, no further frames go
        /// out.
        /// </summary>
        bool awaitAck;

        /// <summary>
        /// Counts seconds only once the image is exhausted; with UPDATE_COMPLETE_TIMEOUT of 2, the
        /// move to StateAwaitDeviceReturn happens on the 3rd tick.
        /// </summary>
        int updateCompleteTimer;
        /// <summary>
        /// Set when the image yields an empty frame, meaning all code has been sent; it also keeps
        /// a disconnect from ending the state.
        /// </summary>
        bool awaitUpdateComplete;

        /// <summary>
        /// Reused buffer that the update file fills on each call; its contents are copied into
        /// every message with ToArray.
        /// </summary>
        List<byte> updateFrame = new List<byte>(512);
        


/**************************************************************************
 * 
 * Public Methods
 * 
 **************************************************************************/

        #region CUStateUpdateDevice Public Methods

        public CUStateUpdateDevice(StateMachine stateMachine, RootDataStore dsRef)
          : base("StateUpdateDevice", stateMachine, false, dsRef)
        {
        }

        #endregion
        /**************************************************************************
         * 
         * Protected Methods
         * 
         **************************************************************************/

        #region CUStateUpdateDevice Protected Methods

        protected override void OnEnterState()
        {
            // The device under update is set by the preceding states and stays the same for the
            // whole of this state.
            DeviceData updatingDevice = DS.CodeUpdate.UpdatingDevice.CurrentValue;
            
            // ** Reset vars **
            ackTimer = 0;
            // All four flow variables are reset on every entry, so an earlier attempt's timers do
            // not carry over.
            awaitAck = false;
            // updateCompleteTimer is cleared together with the ACK state.
            updateCompleteTimer = 0;
            // awaitUpdateComplete is cleared so frame sending starts fresh.
            awaitUpdateComplete = false;

            // ** Set the Code Update Status **
            DS.CodeUpdate.Status.CurrentValue = CodeUpdateStateIdEnum.STATE_UPDATE_DEVICE;

            // ** Log message **
            DS.Local.LogInfoMsg.CurrentValue = StringTable.GetString(StringId.STRING_CODE_UPDATE_BEGIN)
                + DS.CodeUpdate.UpdatingDevice.CurrentValue.Standard.DeviceLabel.CurrentValue;

            // ** Change the application process priority to high to try to keep RS232 communications open **
            System.Diagnostics.Process.GetCurrentProcess().PriorityClass = System.Diagnostics.ProcessPriorityClass.High;
            // The priority is read back after setting it, so the log shows the value actually in
            // effect.
            DS.Local.LogDebugMsg.CurrentValue = "Setting Process Priority to High. Value = " 
                + System.Diagnostics.Process.GetCurrentProcess().PriorityClass.ToString();

            // Logs the thread priority for reference only; it is not changed.
            DS.Local.LogDebugMsg.CurrentValue = "Thread Priority:  Value = " + System.Threading.Thread.CurrentThread.Priority.ToString();

            // ** Turn off CRC checking during code update **
            DS.Local.ComPortCrcEnableFlag.CurrentValue = false;

            // ** Load the device's update image frame **
            UpdFileInfo updFile = updatingDevice.Standard.UpdateFirmwareFile.CurrentValue;
            // With UpdateAllDevices, the device's reported firmware revisions are passed in so the
            // file can load only the images it needs. Otherwise every image is loaded.
            if (DS.CodeUpdate.UpdateAllDevices.CurrentValue)
                updFile.LoadNeededCodeImages(updatingDevice.Standard.FirmwareRevList[(int)FirmwareRevId.APP_FIRMWARE_REV],
                                   updatingDevice.Standard.FirmwareRevList[(int)FirmwareRevId.APP_FIRMWARE_CRC],
                                   updatingDevice.Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_0_REV],
                                   updatingDevice.Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_1_REV],
                                   updatingDevice.Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_2_REV],
                                   updatingDevice.Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_3_REV],
                                   updatingDevice.Standard.FirmwareRevList[(int)FirmwareRevId.ANET_CHIP_4_REV]);
            else
                updFile.LoadCodeImage(true, true, true, true, true, true);

            // ** Check that the image holds code **
            if (updatingDevice.Standard.UpdateFirmwareFile.CurrentValue.SwImageByteCt <= 0)
            {
                // An image with no code bytes cannot be sent. The device is skipped without being
                // added to DevicesUpdateFailed, and no Begin Update message goes out.
                DS.Local.LogInfoMsg.CurrentValue = StringTable.GetString(StringId.STRING_CODE_UPDATE_FILE_INVALID) 
                    + DS.CodeUpdate.UpdatingDevice.CurrentValue.Standard.UpdateFirmwarePath.CurrentValue;
                // ProcessState below still runs after this transition request.
                Transition("StateFindUpdateCandidate");
            }
            else
            {
                // ** Send the Begin Update message **
                BeginUpdateCodeUpdateMsg beginUpdateMsg = new BeginUpdateCodeUpdateMsg();
                // The NetworkId was copied onto UpdatingDevice by CUStateInitDevice; it addresses
                // the Begin Update message.
                beginUpdateMsg.SrcDestId = (ushort)DS.CodeUpdate.UpdatingDevice.CurrentValue.Standard.NetworkId.CurrentValue;
                // Assigning TxCodeUpdateMsg is what sends the message.
                DS.Local.TxCodeUpdateMsg.CurrentValue = beginUpdateMsg;

                // ** Reset tracking variables **
                DS.CodeUpdate.BytesSent.CurrentValue = 0;
                // Progress tracking is reset only when there is an image to send.
                DS.CodeUpdate.Duration.CurrentValue = new TimeSpan(0);
                // StartTime is taken when Begin Update is sent, so Duration is measured from that
                // point.
                DS.CodeUpdate.StartTime.CurrentValue = DateTime.Now;
            }

            // Processing immediately sends the first frames without waiting for a tick.
            ProcessState();
        }

        /// <summary>
        /// Decides, in priority order, whether to stop, fail, finish or send more data. Frames are
        /// only sent when neither an ACK nor the end-of-update wait is pending, so at most one
        /// batch is ever awaiting an ACK.
        /// </summary>
        protected override void OnProcessState()
        {
            // A disconnect ends the update only while data is still being sent; once all frames
            // are out, awaitUpdateComplete lets the device drop off the link without aborting.
            if (!DS.CodeUpdate.DoUpdatesFlag.CurrentValue || (DS.Local.ComPortConnectionType.CurrentValue == ConnectionType.INVALID_CONNECTION && !awaitUpdateComplete))
                Transition("StateIdle");

            // ** Check for ACK timeout **
            else if (ackTimer > ACK_TIMEOUT)
            {
                // Recorded as failed; OnExitState still unloads the image and restores priority
                // and CRC.
                DS.CodeUpdate.DevicesUpdateFailed.Add(DS.CodeUpdate.UpdatingDevice.CurrentValue);
                DS.Local.LogErrMsg.CurrentValue = "Firmware Update failed - communication timeout occurred.";
                // ACK timeout moves on to StateFindUpdateCandidate.
                Transition("StateFindUpdateCandidate");
            }

            // ** Check for timeout after sending entire code image **
            else if (updateCompleteTimer > UPDATE_COMPLETE_TIMEOUT)
            {
                // Reached only after the whole image was sent and the short settling delay has
                // passed.
                Transition("StateAwaitDeviceReturn");
            }

            // ** Send more image frame if still awaiting more code image data **
            else if (!awaitAck && !awaitUpdateComplete)
            {
                // Holds the most recent message built in the loop below.
                ImageDataCodeUpdateMsg imageDataMsg = null;
                // Captured once so the loop works on a single device.
                DeviceData updatingDevice = DS.CodeUpdate.UpdatingDevice.CurrentValue;

                // Keeps pulling pieces from the file until it reports FrameComplete, so several
                // messages can be sent before the one ACK wait begins. With the host device in its
                // bootloader, GetPartialCodeImageFrame is called with the fixed argument 138
                // instead of taking whole frames.
                do
                {
                    // ** Load next sw image frame with DLE-escaped control sequences **
                    if (DS.Local.ComPortConnectionType.CurrentValue != ConnectionType.LOCAL_UPDATE_DEVICE_CONNECTED)
                        updatingDevice.Standard.UpdateFirmwareFile.CurrentValue.GetCodeImageFrame(updateFrame);
                    else
                        updatingDevice.Standard.UpdateFirmwareFile.CurrentValue.GetPartialCodeImageFrame(updateFrame, 138);

                    // An empty frame means the image is used up. The state then switches from
                    // waiting on ACKs to the end-of-update wait.
                    if (updateFrame.Count > 0)
                    {
                        // ** Build and send Image Data Msg **
                        imageDataMsg = new ImageDataCodeUpdateMsg(updateFrame.ToArray(), (ushort)updatingDevice.Standard.NetworkId.CurrentValue);
                        // Assigning the message transmits it; the ACK timer starts counting on the
                        // next tick.
                        DS.Local.TxCodeUpdateMsg.CurrentValue = imageDataMsg;

                        // ** Update tracking vars **
                        DS.CodeUpdate.BytesSent.CurrentValue += updateFrame.Count;

                        // ** Set timeout to wait for the ACK **
                        awaitAck = true;
                    }
                    else
                    {
                        // No ACK is expected after the last, empty read; only updateCompleteTimer
                        // runs from here.
                        awaitUpdateComplete = true;
                    }

                // ** Send frame until complete **
                } while (!updatingDevice.Standard.UpdateFirmwareFile.CurrentValue.FrameComplete);
            }      
        }

        /// <summary>
        /// Runs on every way out of the state, success or failure, so cleanup is done here and not
        /// in each branch.
        /// </summary>
        protected override void OnExitState()
        {
            // ** Close update file and release memory **
            DS.CodeUpdate.UpdatingDevice.CurrentValue.Standard.UpdateFirmwareFile.CurrentValue.UnloadCodeImage();

            // ** Log message **
            DS.Local.LogInfoMsg.CurrentValue = StringTable.GetString(StringId.STRING_CODE_UPDATE_END) 
                + DS.CodeUpdate.UpdatingDevice.CurrentValue.Standard.DeviceLabel.CurrentValue;

            //  Restore the process priority to Normal
            System.Diagnostics.Process.GetCurrentProcess().PriorityClass = System.Diagnostics.ProcessPriorityClass.Normal;
            // Reads back the priority to log the value actually restored.
            DS.Local.LogDebugMsg.CurrentValue = "Returning Process Priority to Normal. Value = " 
                + System.Diagnostics.Process.GetCurrentProcess().PriorityClass.ToString();


            // ** Restore CRC checking turned off at start of code update **
            // ** Currently we assume that the master will have the same CRC checking as the updating device **
           DeviceData hostDevice = DS.DeviceList.FindDeviceByEnumId(DS.Network.HostDeviceNetworkId.CurrentValue);
           // CRC is turned back on only if the host device is found and its app firmware revision
           // is at least 5.06. For example, 5.05 leaves CRC off and 5.06 turns it on; if no host
           // device is found, the flag keeps the false set on entry.
           if (hostDevice != null)
                DS.Local.ComPortCrcEnableFlag.CurrentValue = (hostDevice.Standard.GetFirmwareRev(FirmwareRevId.APP_FIRMWARE_REV) >= 5.06f);

        }

        /// <summary>
        /// Only the counter for the current wait is advanced. Between batches neither flag is set,
        /// so the tick does nothing.
        /// </summary>
        protected override void OnProcess1SecTick()
        {
            // While awaitAck is set, the tick advances the ACK timer and checks for the timeout.
            if (awaitAck)
            {
                // Counts toward the ACK_TIMEOUT failure in OnProcessState.
                ackTimer++;
                // ** Process state **
                ProcessState();
            }
            else if (awaitUpdateComplete)
            {
                // Counts toward the move to StateAwaitDeviceReturn.
                updateCompleteTimer++;
                // ** Process state **
                ProcessState();
            }
        }

        /// <summary>
        /// Any other message, or an ACK arriving when none is awaited, is ignored. The cast assumes
        /// every received item is a CodeUpdateMsgBase.
        /// </summary>
        public override void RxCodeUpdateMsg_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // e.CurrentValue is the newly received code update message.
            CodeUpdateMsgBase cuMsg = (CodeUpdateMsgBase)(e.CurrentValue);
            // ** Look for ACK message **
            if (awaitAck && cuMsg.MsgId == CodeUpdateMsgId.ERROR_OK)
            {
                // Clearing both the flag and the timer lets the next ProcessState send the
                // following batch straight away, so the ACK paces the transfer.
                awaitAck = false;
                // Reset so each batch gets a full ACK_TIMEOUT.
                ackTimer = 0;
                // Sends the next batch without waiting for a tick.
                ProcessState();
            }

        }
        #endregion
        /**************************************************************************
         * 
         * Private Methods
         * 
         **************************************************************************/

        #region CUStateUpdateDevice Private Methods
        #endregion
        /**************************************************************************
         * 
         * Event Handlers
         * 
         **************************************************************************/

        #region CUStateUpdateDevice Event Handlers
        #endregion

    }

/* ***********************************************************************************
 * 
 * StateAwaitDeviceReturn
 * 
 * Wait for device update completion and disappear
 *
 ************************************************************************************/
    public class CUStateAwaitDeviceReturn : CUState
    {
        //  Seconds to wait for device to disappear and then reappear on network
        const int DEVICE_FIND_TIMEOUT = 30;

        //  Seconds to wait for network to be fully determined before reverting to StateFindUpdateCandidate;
        const int NETWORK_READY_TIMEOUT = 10;


        /// <summary>
        /// Seconds since entry, or since the last connection or topology change; more than
        /// DEVICE_FIND_TIMEOUT (30) ends the wait.
        /// </summary>
        int deviceFindSeconds;
        /// <summary>
        /// Seconds for which the network has been present without interruption. It must exceed 3
        /// before the device is searched for, and exceeding NETWORK_READY_TIMEOUT (10) ends the
        /// wait.
        /// </summary>
        int networkReadySeconds;



/**************************************************************************
 * 
 * Public Methods
 * 
 **************************************************************************/

        #region CUStateAwaitDeviceReturn Public Methods

        public CUStateAwaitDeviceReturn(StateMachine stateMachine, RootDataStore dsRef)
          : base("StateAwaitDeviceReturn", stateMachine, false, dsRef)
        {
        }

        #endregion
        /**************************************************************************
         * 
         * Protected Methods
         * 
         **************************************************************************/

        #region CUStateAwaitDeviceReturn Protected Methods

        protected override void OnEnterState()
        {
            // ** Reset vars **
            deviceFindSeconds = 0;
            // Both counters start from zero on each entry.
            networkReadySeconds = 0;

            // ** Set the Code Update Status **
            DS.CodeUpdate.Status.CurrentValue = CodeUpdateStateIdEnum.STATE_AWAIT_DEVICE_RETURN;

            // Runs the checks at once; the network-ready rule means a match cannot be found before
            // the 4th tick.
            ProcessState();
        }

        /// <summary>
        /// Leaves when stopped, on either timeout, or once a functional device with the same
        /// immutable attributes is back. Both timeouts and success lead to the same next state.
        /// </summary>
        protected override void OnProcessState()
        {
            // A stop request or a closed COM port ends the update run.
            if (!DS.CodeUpdate.DoUpdatesFlag.CurrentValue || !DS.Local.ComPortOpenFlag.CurrentValue)
            {
                // StateIdle is entered in place of StateFindUpdateCandidate.
                Transition("StateIdle");
            }
            else if (deviceFindSeconds > DEVICE_FIND_TIMEOUT)
            {
                // Reached if the network keeps the device unseen for more than 30 quiet seconds.
                Transition("StateFindUpdateCandidate");
            }
            else if (networkReadySeconds > NETWORK_READY_TIMEOUT)
            {
                // Checked before the search, so after more than 10 continuous seconds of network
                // presence the state leaves even without a match.
                Transition("StateFindUpdateCandidate");
            }
            // ** Check to see if network is present and determined (not changing) **
            else if (DS.Local.NetworkPresent.CurrentValue == NetworkPresentId.NETWORK_INFO_READY && networkReadySeconds > 3)
            {
                // ** Try to find the updating device on the network **
                List<DeviceData> deviceList = DS.DeviceList.FindDevicesByImmutableAttribs(
                                                 DS.CodeUpdate.UpdatingDevice.CurrentValue.Standard.TypeId.CurrentValue,
                                                 DS.CodeUpdate.UpdatingDevice.CurrentValue.Standard.ParentPort.CurrentValue,
                                                 DS.CodeUpdate.UpdatingDevice.CurrentValue.Standard.HopsToCtrlMaster.CurrentValue);
                // ** If any match is found, return to StateFindUpdateCandidate where we can deal with duplicates **
                if (deviceList.Count > 0)
                {
                    // A match must also be functional, because the device list may still hold the
                    // pre-update entry with its flag cleared.
                    bool devicePresent = false;
                    // ** Check if at least one match in on the network **
                    foreach (DeviceData d in deviceList)
                    {
                        // Every candidate is checked, and one functional match is enough.
                        if (d.Standard.DeviceFunctionalFlag.CurrentValue == true)
                        {
                            // Records that at least one matching device is functional.
                            devicePresent = true;
                        }
                    }
                    // Duplicates are left for StateFindUpdateCandidate to sort out.
                    if (devicePresent)
                    {
                        // ** Move to StateFindUpdateCandidate **
                        Transition("StateFindUpdateCandidate");
                    }
                }
            }
        }


        /// <summary>
        /// Runs on every exit, including timeouts and the move to StateIdle. In each case the
        /// device is added to DevicesUpdated and UpdatingDevice is cleared.
        /// </summary>
        protected override void OnExitState()
        {
            // ** Move device from updating list to Complete List and reset state vars **
            DS.CodeUpdate.DevicesUpdated.Add(DS.CodeUpdate.UpdatingDevice.CurrentValue);
            // PercentComplete is set to 100 for the finished device.
            DS.CodeUpdate.PercentComplete.CurrentValue = 100;
            // Clearing UpdatingDevice ends this device's update record; later states read it
            // afresh.
            DS.CodeUpdate.UpdatingDevice.CurrentValue = null;
        }

        /// <summary>
        /// deviceFindSeconds always advances, but networkReadySeconds only advances while the
        /// network is present.
        /// </summary>
        protected override void OnProcess1SecTick()
        {
            // Counts toward the DEVICE_FIND_TIMEOUT check.
            deviceFindSeconds++;
            // networkReadySeconds grows only while the network is present.
            if (DS.Local.NetworkPresent.CurrentValue == NetworkPresentId.NETWORK_INFO_READY)
                networkReadySeconds++;
            // Rechecks all exit conditions each second.
            ProcessState();
        }

        /// <summary>
        /// A connection or topology change restarts the 30-second device search, so a network that
        /// keeps changing extends the wait.
        /// </summary>
        public override void DataChangedFlags_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // e.CurrentValue carries the change flags as a CustomBitArray.
            CustomBitArray dataChangedFlags = (CustomBitArray)(e.CurrentValue);
            // Only connection and topology changes restart the device search timer.
            if (dataChangedFlags[(int)NetworkDataChangedFlagId.NETWORK_DATA_FLAG_DEVICE_ENTRY] || dataChangedFlags[(int)NetworkDataChangedFlagId.NETWORK_DATA_FLAG_DEVICE_EXIT])
                deviceFindSeconds = 0;
        }

        /// <summary>
        /// Any value other than YES restarts the network-ready count, so the device is only
        /// searched for on a network that has been stable for more than 3 seconds.
        /// </summary>
        public override void NetworkPresent_CurrentChanged(IDataItem di, IDataItemChangeEventArgs e)
        {
            // e.CurrentValue carries the new presence value.
            NetworkPresentId present = (NetworkPresentId)(e.CurrentValue);
            // Only a change away from YES resets the counter.
            if (present != NetworkPresentId.NETWORK_INFO_READY) 
                networkReadySeconds = 0;
        }


        #endregion
        /**************************************************************************
         * 
         * Private Methods
         * 
         **************************************************************************/

        #region CUStateAwaitDeviceReturn Private Methods
        #endregion
        /**************************************************************************
         * 
         * Event Handlers
         * 
         **************************************************************************/

        #region CUStateAwaitDeviceReturn Event Handlers
        #endregion

    }

    #endregion

}
