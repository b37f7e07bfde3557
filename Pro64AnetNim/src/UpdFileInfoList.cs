/*
 * Holds the known firmware update files and picks one file path for a device.
 * FindDefaultUpdFilePath first gathers candidate files. While updates are enabled, it takes the
 * file from the device's entry in an update list, or the currently updating device's file.
 * Otherwise it uses FindUpdFilesForDevice, which matches files by device type. It then returns the
 * path of the candidate with the highest software version, or an empty string when there are no
 * candidates.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Pro64ANetCom;
using Pro64ANetUtil;

namespace Pro64AnetNim
{
    public class UpdFileInfoList : CustomObservableCollection<UpdFileInfo>
    {
        /// <summary>
        /// there may be many files available but only one can be used for the update.
        /// we can have many blocks that contain the fw update for the same device, this will
        /// return highest sw version number of device type specified in dev
        /// </summary>
        /// <returns>the path to a valid update file or an empty string if none found</returns>
        public String FindDefaultUpdFilePath(DeviceData dev)
        {
            string updFilePath = "";

            UpdFileInfo updInfo = null;
            float verFloat = 0.0f;
            float updInfoVerFloat = 0.0f;

            RootDataStore root = (RootDataStore)dev.Root;

            //
            // Create list of possible files
            //
            List<UpdFileInfo> updFilesForDev = new List<UpdFileInfo>();

            // Locate the correct update file if device is being updated
            if (root.CodeUpdate.DoUpdatesFlag.CurrentValue == true)
            {
                // try to find device in only one of these lists
                DeviceData ud = root.CodeUpdate.DevicesToUpdate.FindEquivalentDevice(dev);
                // The update lists are searched in a fixed order: to update, then updated, then
                // failed. The first match wins.
                if (ud == null)
                    ud = root.CodeUpdate.DevicesUpdated.FindEquivalentDevice(dev);
                if (ud == null)
                    ud = root.CodeUpdate.DevicesUpdateFailed.FindEquivalentDevice(dev);

                //device found in one of the update lists
                if (ud != null)
                {
                    // get update file path for this device
                    if (ud.Standard.UpdateFirmwareFile.CurrentValue.IsFileValid == true)
                        updFilesForDev.Add(ud.Standard.UpdateFirmwareFile.CurrentValue);
                }
                else // device is not on any update list - may be device that is not updatable
                {
                    // if we are currently updating
                    if (root.CodeUpdate.UpdatingDevice.CurrentValue != null)
                    {
                        // foundDev is compared to dev by reference. On a match, the updating
                        // device's file is used without checking IsFileValid.
                        DeviceData foundDev = root.DeviceList.FindEquivalentDevice(root.CodeUpdate.UpdatingDevice.CurrentValue);
                        if (foundDev == dev)
                        {
                            // return the update file for this device
                            updFilesForDev.Add(root.CodeUpdate.UpdatingDevice.CurrentValue.Standard.UpdateFirmwareFile.CurrentValue);
                        }
                        else
                        {
                            // look thru collection to find file with highest version number
                            updFilesForDev = FindUpdFilesForDevice(dev);
                        }
                    }
                    else
                    {
                        // look thru collection to find file with highest version number
                       updFilesForDev = FindUpdFilesForDevice(dev);
                    }
                }
            }
            else
            {
                // Not updating anything. look thru collection to find file with highest version number
                updFilesForDev = FindUpdFilesForDevice(dev);
             
            }

            //
            // select from the possible files
            //
            if (updFilesForDev.Count > 1)
            {
                // find the an upd file with the highest version number
                updInfo = updFilesForDev[0];
                // Each SwVersion is converted to a float for comparison.
                verFloat = ByteArrayUtil.UnicodeToFloat(updFilesForDev[0].SwVersion);

                for (int i = 1; i < updFilesForDev.Count; i++ )
                {
                    updInfoVerFloat = ByteArrayUtil.UnicodeToFloat(updFilesForDev[i].SwVersion);
                    // Only a strictly higher version replaces the current pick, so on equal
                    // versions the earliest file in the list is kept.
                    if (updInfoVerFloat > verFloat)
                    {
                        updInfo = updFilesForDev[i];
                        verFloat = updInfoVerFloat;
                    }
                }

                updFilePath = updInfo.Path;
            }
            else if (updFilesForDev.Count == 1)
            {
                // no multiple files, return the available file
                updFilePath = updFilesForDev[0].Path;
            }

            // The result is empty when no candidate was found.
            return updFilePath;
        }

        public List<UpdFileInfo> FindUpdFilesForDevice(DeviceData dev)
        {
            //treat Anet 2 as Anet 1 for firmware purposes
            DeviceTypeId compDevType = dev.Standard.TypeId.CurrentValue;
            List<UpdFileInfo> updFilesForDev = new List<UpdFileInfo>();
            // DEVICE_TYPE_MERGER_1 devices are matched against DEVICE_TYPE_MERGER_0 update files.
            if (compDevType == DeviceTypeId.DEVICE_TYPE_MERGER_1)
                compDevType = DeviceTypeId.DEVICE_TYPE_MERGER_0;

            // find all the updates for the device type
            foreach (UpdFileInfo updInfo in this)
            {
                // Matches are returned in collection order, and every file of the matching type is
                // included, whatever its version.
                if (updInfo.SwDeviceType == compDevType)
                    updFilesForDev.Add(updInfo);
            }

            return updFilesForDev;
        }
    }
}
