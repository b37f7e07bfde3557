/*
 * Reads a firmware update file whose header and images are stored as ASCII hex text. Setting Path
 * clears any loaded frames and parses the 16-character header. It then checks a 16-bit sum over
 * every character after the header against the header checksum and, for header version 1, walks
 * the per-image sub-headers to record each image's offset, size, version and CRC. LoadCodeImage or
 * LoadNeededCodeImages read the chosen images into per-image lists of decoded frames.
 * GetCodeImageFrame and GetPartialCodeImageFrame then drain those lists in the fixed order APP0,
 * CHIP0 to CHIP4, then reset.
 */
using System;
using System.IO;
using System.Collections.Generic;

namespace Pro64ANetUtil
{
    public class UpdFileInfo
    {
        public const Byte IMAGE_ID_CHIP0 = 0;
        public const Byte IMAGE_ID_CHIP1 = 1;
        public const Byte IMAGE_ID_CHIP2 = 2;
        public const Byte IMAGE_ID_CHIP3 = 3;
        public const Byte IMAGE_ID_CHIP4 = 4;
        public const Byte IMAGE_ID_APP0 = 5;
        public const Byte IMAGE_ID_RESET = 6;
        /// <summary>
        /// One past the highest image id, so the ids run from 0 through 6.
        /// </summary>
        public const Byte MAX_IMAGE_ID = IMAGE_ID_RESET + 1;
        /// <summary>
        /// The header is 16 ASCII hex characters, two per byte, which decode to the 8 bytes laid
        /// out by the offsets below.
        /// </summary>
        public const UInt16 UPD_FILE_ASCII_HEX_HEADER_LENGTH = 16;
        public const UInt16 UPD_FILE_HEADER_LENGTH = 8;
        /// <summary>
        /// Byte offsets into the decoded header: format version at 0, device type at 1, two version
        /// bytes at 2 and 3, two CRC bytes at 4 and 5, and the checksum at 6 and 7.
        /// </summary>
        public const UInt16 UPD_FILE_VERSION_OFFSET = 0;
        public const UInt16 UPD_FILE_DEVICE_TYPE_OFFSET = 1;
        public const UInt16 UPD_FILE_SW_VERSION_OFFSET = 2;
        public const UInt16 UPD_FILE_SW_CRC_OFFSET = 4;
        public const UInt16 UPD_FILE_CHECKSUM_OFFSET = 6;
        public const UInt16 UPD_FILE_SW_IMAGE_OFFSET = 8;

        /// <summary>
        /// Checksum read from the header, compared against the sum computed over the file body.
        /// </summary>
        private UInt16 checksum = 0;
        /// <summary>
        /// True while GetPartialCodeImageFrame has left the rest of a frame at the front of its
        /// list; FrameComplete reports the opposite.
        /// </summary>
        private bool partialFrameRemaining = false;
        private bool isFileValid = false;
        /// <summary>
        /// Chooses the layout: 0 means one APP0 image fills the body, and 1 means a series of named
        /// sub-headers, each followed by its image data.
        /// </summary>
        private byte updFileHeaderVersion = 0;
        private bool app0ImagePresent = false;
        private bool app0ImageLoaded = false;
        /// <summary>
        /// Offsets are file positions of an image's ASCII hex data, and sizes count ASCII
        /// characters, which is twice the decoded byte count.
        /// </summary>
        private long app0ImageOffset = 0;
        private long app0ImageSize = 0;
        private string app0ImageVersion = "";
        private string app0ImageCrc = "";
        private bool chip0ImagePresent = false;
        private bool chip0ImageLoaded = false;
        private long chip0ImageOffset = 0;
        private long chip0ImageSize = 0;
        private string chip0ImageVersion = "";
        private bool chip1ImagePresent = false;
        private bool chip1ImageLoaded = false;
        private long chip1ImageOffset = 0;
        private long chip1ImageSize = 0;
        private string chip1ImageVersion = "";
        private bool chip2ImagePresent = false;
        private bool chip2ImageLoaded = false;
        private long chip2ImageOffset = 0;
        private long chip2ImageSize = 0;
        private string chip2ImageVersion = "";
        private bool chip3ImagePresent = false;
        private bool chip3ImageLoaded = false;
        private long chip3ImageOffset = 0;
        private long chip3ImageSize = 0;
        private string chip3ImageVersion = "";
        private bool chip4ImagePresent = false;
        private bool chip4ImageLoaded = false;
        private long chip4ImageOffset = 0;
        private long chip4ImageSize = 0;
        private string chip4ImageVersion = "";
        private bool resetImagePresent = false;
        private bool resetImageLoaded = false;
        private long resetImageOffset = 0;
        private long resetImageSize = 0;
        private string resetImageVersion = "";
        private string path = "";
        /// <summary>
        /// Taken directly from header byte 1 by a cast, and reset to DEVICE_TYPE_UNDEFINED when
        /// parsing fails.
        /// </summary>
        private DeviceTypeId swDeviceType = DeviceTypeId.DEVICE_TYPE_UNDEFINED;
        /// <summary>
        /// Each list holds decoded frames in file order, and the Get...Frame methods consume them
        /// from the front.
        /// </summary>
        private List<Byte[]> app0ImageFrameList = new List<Byte[]>();
        private List<Byte[]> chip0ImageFrameList = new List<Byte[]>();
        private List<Byte[]> chip1ImageFrameList = new List<Byte[]>();
        private List<Byte[]> chip2ImageFrameList = new List<Byte[]>();
        private List<Byte[]> chip3ImageFrameList = new List<Byte[]>();
        private List<Byte[]> chip4ImageFrameList = new List<Byte[]>();
        private List<Byte[]> resetImageFrameList = new List<Byte[]>();

        public UpdFileInfo()
        {
        }

        public bool IsFileValid
        {
            get
            {
                return isFileValid;
            }
        }

        /// <summary>
        /// Gets the path of the parsed file; setting it parses the file header.
        /// </summary>
        public string Path
        {
            get
            {
                return path;
            }

            set
            {
                // Parsing stores the new path only after a full header has been read, and a parse
                // that throws clears it.
                parseFileHeader(value);
            }
        }

        public bool FrameComplete
        {
            get
            {
                // Also true before any partial read has happened.
                return(partialFrameRemaining == false);
            }
        }

        /// <summary>
        /// Gets the software device type of the .upd image.
        /// </summary>
        public DeviceTypeId SwDeviceType
        {
            get
            {
                return this.swDeviceType;
            }
        }

        /// <summary>
        /// Gets the software version of the .upd image.
        /// </summary>
        public string SwVersion
        {
            get
            {
                // The APP0 version and CRC also serve as the file's overall software version and
                // CRC.
                return GetImageVersion(IMAGE_ID_APP0);
            }
        }

        /// <summary>
        /// Gets the software CRC of the .upd image.
        /// </summary>
        public string SwCrc
        {
            get
            {
                return GetImageCrc(IMAGE_ID_APP0);
            }
        }

        /// <summary>
        /// Gets the software version of the .upd image as a float.
        /// </summary>
        public float SwVersionFloat
        {
            get
            {
                return ByteArrayUtil.UnicodeToFloat(this.SwVersion);
            }
        }

        public bool IsImagePresent(Byte imageId)
        {
            // Only APP0 and CHIP0 to CHIP4 are checked, so IMAGE_ID_RESET and any unknown id give
            // false.
            bool returnVal = false;

            if (imageId == IMAGE_ID_APP0)
            {
                returnVal =  this.app0ImagePresent;
            }
            else if(imageId == IMAGE_ID_CHIP0)
            {
                returnVal = this.chip0ImagePresent;
            }
            else if(imageId == IMAGE_ID_CHIP1)
            {
                returnVal = this.chip1ImagePresent;
            }
            else if(imageId == IMAGE_ID_CHIP2)
            {
                returnVal = this.chip2ImagePresent;
            }
            else if(imageId == IMAGE_ID_CHIP3)
            {
                returnVal = this.chip3ImagePresent;
            }
            else if(imageId == IMAGE_ID_CHIP4)
            {
                returnVal = this.chip4ImagePresent;
            }

            return returnVal;
            
        }

        /// <summary>
        /// Get the software version for a given image id.
        /// </summary>
        /// <param name="imageId">One of the defined IMAGE_ID_XXX ids defined in this class.</param>
        /// <returns>Software version as defined in .upd file.</returns>
        public string GetImageVersion(Byte imageId)
        {
            // The reset image and unknown ids give an empty string.
            string returnStr = "";

            if (imageId == IMAGE_ID_APP0)
            {
                returnStr = this.app0ImageVersion;
            }
            else if (imageId == IMAGE_ID_CHIP0)
            {
                returnStr = this.chip0ImageVersion;
            }
            else if (imageId == IMAGE_ID_CHIP1)
            {
                returnStr = this.chip1ImageVersion;
            }
            else if (imageId == IMAGE_ID_CHIP2)
            {
                returnStr = this.chip2ImageVersion;
            }
            else if (imageId == IMAGE_ID_CHIP3)
            {
                returnStr = this.chip3ImageVersion;
            }
            else if (imageId == IMAGE_ID_CHIP4)
            {
                returnStr = this.chip4ImageVersion;
            }

            return returnStr;
        }

        /// <summary>
        /// Get the software crc for a given image id.
        /// </summary>
        /// <param name="imageId">One of the defined IMAGE_ID_XXX ids defined in this class.</param>
        /// <returns>Software crc as defined in .upd file.</returns>
        public string GetImageCrc(Byte imageId)
        {
            string returnStr = "";

            // Only APP0 carries a CRC here; every other id gives an empty string.
            if (imageId == IMAGE_ID_APP0)
            {
                returnStr = this.app0ImageCrc;
            }

            return returnStr;
        }

        /// <summary>
        /// Get the total count of bytes in the loaded images to update.
        /// </summary>
        public Int64 SwImageByteCt
        {
            get
            {
                // Adds only images that loaded at least one frame, measured in ASCII characters
                // before halving: an APP0 of 2000 characters plus a reset image of 400 gives 2400
                // / 2 = 1200 bytes.
                Int64 returnLen = 0;

                if(app0ImageLoaded)
                {
                    returnLen += app0ImageSize;
                }
                if(chip0ImageLoaded)
                {
                    returnLen += chip0ImageSize;
                }
                if(chip1ImageLoaded)
                {
                    returnLen += chip1ImageSize;
                }
                if(chip2ImageLoaded)
                {
                    returnLen += chip2ImageSize;
                }
                if(chip3ImageLoaded)
                {
                    returnLen += chip3ImageSize;
                }
                if(chip4ImageLoaded)
                {
                    returnLen += chip4ImageSize;
                }
                if(resetImageLoaded)
                {
                    returnLen += resetImageSize;
                }

                // Individual byte count in frames are ascii encoded data that
                // take two ascii bytes to convert to one uint8_t
                returnLen /= 2;

                return returnLen;
            }
        }

        /// <summary>
        /// Determines if software loaded is out of date with respect to
        /// image located in .upd file.
        /// </summary>
        public bool IsSoftwareOutOfDate(string app0Rev, string app0Crc, string chip0Rev, string chip1Rev,
                                        string chip2Rev, string chip3Rev, string chip4Rev)
        {
            // An image counts only when the file contains it: APP0 is out of date if its version
            // or CRC string differs, the chips only if their version differs, and an image missing
            // from the file never counts.
            bool isApp0OutOfDate = app0ImagePresent && ((this.app0ImageVersion != app0Rev) || (this.app0ImageCrc != app0Crc));
            bool isChip0OutOfDate = chip0ImagePresent && (this.chip0ImageVersion != chip0Rev);
            bool isChip1OutOfDate = chip1ImagePresent && (this.chip1ImageVersion != chip1Rev);
            bool isChip2OutOfDate = chip2ImagePresent && (this.chip2ImageVersion != chip2Rev);
            bool isChip3OutOfDate = chip3ImagePresent && (this.chip3ImageVersion != chip3Rev);
            bool isChip4OutOfDate = chip4ImagePresent && (this.chip4ImageVersion != chip4Rev);

            return (isApp0OutOfDate || isChip0OutOfDate || isChip1OutOfDate
                || isChip2OutOfDate || isChip3OutOfDate || isChip4OutOfDate);
        }

        /// <summary>
        /// Load the code images whose versions differ from the compared revs.
        /// </summary>
        public void LoadNeededCodeImages(string app0Rev, string app0Crc, string chip0Rev, string chip1Rev,
                                         string chip2Rev, string chip3Rev, string chip4Rev)
        {
            // Applies the same rules as IsSoftwareOutOfDate, so only stale images are loaded,
            // while the reset image is loaded whenever present.
            bool isApp0OutOfDate = app0ImagePresent && ((this.app0ImageVersion != app0Rev) || (this.app0ImageCrc != app0Crc));
            bool isChip0OutOfDate = chip0ImagePresent && (this.chip0ImageVersion != chip0Rev);
            bool isChip1OutOfDate = chip1ImagePresent && (this.chip1ImageVersion != chip1Rev);
            bool isChip2OutOfDate = chip2ImagePresent && (this.chip2ImageVersion != chip2Rev);
            bool isChip3OutOfDate = chip3ImagePresent && (this.chip3ImageVersion != chip3Rev);
            bool isChip4OutOfDate = chip4ImagePresent && (this.chip4ImageVersion != chip4Rev);

            LoadCodeImage(isApp0OutOfDate, isChip0OutOfDate, isChip1OutOfDate,
                          isChip2OutOfDate, isChip3OutOfDate, isChip4OutOfDate);
        }

        /// <summary>
        /// Load the code images into a local frame list for later use
        /// </summary>
        public void LoadCodeImage(bool app0, bool chip0,
                                      bool chip1, bool chip2,
                                      bool chip3, bool chip4)
        {
            // Frames are appended to whatever the list already holds, so loading an image again
            // without UnloadCodeImage or a new Path adds its frames a second time.
            if (app0ImagePresent)
            {
                if (app0 == true)
                {
                    load(app0ImageOffset, app0ImageSize, app0ImageFrameList);
                    // Marked loaded only when at least one frame was decoded; load empties the
                    // list on any failure, so a failed read leaves the flag false.
                    app0ImageLoaded = (this.app0ImageFrameList.Count > 0);
                }
            }

            if (chip0ImagePresent)
            {
                if (chip0 == true)
                {
                    load(chip0ImageOffset, chip0ImageSize, chip0ImageFrameList);
                    chip0ImageLoaded = (this.chip0ImageFrameList.Count > 0);
                }
            }

            if (chip1ImagePresent)
            {
                if (chip1 == true)
                {
                    load(chip1ImageOffset, chip1ImageSize, chip1ImageFrameList);
                    chip1ImageLoaded = (this.chip1ImageFrameList.Count > 0);
                }
            }

            if (chip2ImagePresent)
            {
                if (chip2 == true)
                {
                    load(chip2ImageOffset, chip2ImageSize, chip2ImageFrameList);
                    chip2ImageLoaded = (this.chip2ImageFrameList.Count > 0);
                }
            }

            if (chip3ImagePresent)
            {
                if (chip3 == true)
                {
                    load(chip3ImageOffset, chip3ImageSize, chip3ImageFrameList);
                    chip3ImageLoaded = (this.chip3ImageFrameList.Count > 0);
                }
            }

            if (chip4ImagePresent)
            {
                if (chip4 == true)
                {
                    load(chip4ImageOffset, chip4ImageSize, chip4ImageFrameList);
                    chip4ImageLoaded = (this.chip4ImageFrameList.Count > 0);
                }
            }

            // The reset image is always loaded when present.
            if (this.resetImagePresent)
            {
                load(resetImageOffset, resetImageSize, resetImageFrameList);
                resetImageLoaded = (this.resetImageFrameList.Count > 0);
            }
        }


        /// <summary>
        /// Initialize a frame list to have the rest of the update data from the .upd file
        /// at a known offset.
        /// </summary>
        /// <param name="offset">Offset in file to start reading.</param>
        /// <param name="length">Byte length of the image to update.</param>
        /// <param name="frameList">An already valid frame list to insert frames into.</param>
        private void load(long offset, long length, List<Byte[]> frameList)
        {
            // Each frame starts with a 4-character hex length prefix, and the whole frame, prefix
            // included, is decoded and stored as one entry.
            FileStream fs = null;
            UInt16 dataFrameWordLen = 0;
            byte[] frameLenArray = new byte[4];
            Byte[] updFrame = null;

            try
            {
                Int64 checkLength = 0;
                fs = System.IO.File.OpenRead(path);
                fs.Seek(offset, SeekOrigin.Begin);
                while (checkLength < length)
                {
                    fs.Read(frameLenArray, 0, 4);
                    // The length value n comes from the prefix decoded to two bytes and passed
                    // through GetSwapped2ByteInt.
                    dataFrameWordLen = ByteArrayUtil.GetSwapped2ByteInt(ByteArrayUtil.AsciiHexToByteArray(frameLenArray), 0);
                    // Stepping back keeps the prefix inside the frame read next, so every decoded
                    // frame begins with its own length.
                    fs.Seek(-4, SeekOrigin.Current);

                    // The buffer holds the 4 prefix characters plus 2n data characters: n = 16
                    // gives 36 characters, which decode to 18 bytes, the first two being the
                    // length.
                    updFrame = new Byte[(dataFrameWordLen * 2) + 4];
                    // checkLength counts the characters actually read, and the loop stops once it
                    // reaches the image size in characters.
                    checkLength += fs.Read(updFrame, 0, updFrame.Length);

                    frameList.Add(ByteArrayUtil.AsciiHexToByteArray(updFrame));
                }
                fs.Close();
            }
            catch
            {
                if (fs != null)
                {
                    fs.Close();
                }
                // Any failure discards every frame in the list, including frames from an earlier
                // load into the same list.
                frameList.Clear();
            }
        }

        /// <summary>
        /// Clears the frames and loaded flags but keeps the parsed header information, so images
        /// can be loaded again from the same file.
        /// </summary>
        public void UnloadCodeImage()
        {
            this.app0ImageFrameList.Clear();
            this.app0ImageLoaded = false;
            this.chip0ImageFrameList.Clear();
            this.chip0ImageLoaded = false;
            this.chip1ImageFrameList.Clear();
            this.chip1ImageLoaded = false;
            this.chip2ImageFrameList.Clear();
            this.chip2ImageLoaded = false;
            this.chip3ImageFrameList.Clear();
            this.chip3ImageLoaded = false;
            this.chip4ImageFrameList.Clear();
            this.chip4ImageLoaded = false;
            this.resetImageFrameList.Clear();
            this.resetImageLoaded = false;
        }

        /// <summary>
        /// Moves the next frame of the first image that still has frames
        /// into the given list.
        /// </summary>
        public void GetCodeImageFrame(List<Byte> updateFrame)
        {
            List<Byte[]> currentFrameList = null;
            // Emptied first, so the list stays empty when no image has frames left.
            updateFrame.Clear();

            // Fixed priority order: the first present image that still has frames is drained
            // completely before the next image is touched.
            if (app0ImagePresent && (this.app0ImageFrameList.Count != 0))
            {
                currentFrameList = this.app0ImageFrameList;
            }
            else if (chip0ImagePresent && (this.chip0ImageFrameList.Count != 0))
            {
                currentFrameList = this.chip0ImageFrameList;
            }
            else if (chip1ImagePresent && (this.chip1ImageFrameList.Count != 0))
            {
                currentFrameList = this.chip1ImageFrameList;
            }
            else if (chip2ImagePresent && (this.chip2ImageFrameList.Count != 0))
            {
                currentFrameList = this.chip2ImageFrameList;
            }
            else if (chip3ImagePresent && (this.chip3ImageFrameList.Count != 0))
            {
                currentFrameList = this.chip3ImageFrameList;
            }
            else if (chip4ImagePresent && (this.chip4ImageFrameList.Count != 0))
            {
                currentFrameList = this.chip4ImageFrameList;
            }
            else if (resetImagePresent && (this.resetImageFrameList.Count != 0))
            {
                currentFrameList = this.resetImageFrameList;
            }

            if (currentFrameList != null)
            {
                updateFrame.AddRange(currentFrameList[0]);
                // Removed after copying, so each frame is handed out only once.
                currentFrameList.RemoveAt(0);
            }
        }

        public void GetPartialCodeImageFrame(List<Byte> updateFrame, int maxReturnBytes)
        {
            List<Byte[]> currentFrameList = null;
            updateFrame.Clear();

            if (app0ImagePresent && (this.app0ImageFrameList.Count != 0))
            {
                currentFrameList = this.app0ImageFrameList;
            }
            else if (chip0ImagePresent && (this.chip0ImageFrameList.Count != 0))
            {
                currentFrameList = this.chip0ImageFrameList;
            }
            else if (chip1ImagePresent && (this.chip1ImageFrameList.Count != 0))
            {
                currentFrameList = this.chip1ImageFrameList;
            }
            else if (chip2ImagePresent && (this.chip2ImageFrameList.Count != 0))
            {
                currentFrameList = this.chip2ImageFrameList;
            }
            else if (chip3ImagePresent && (this.chip3ImageFrameList.Count != 0))
            {
                currentFrameList = this.chip3ImageFrameList;
            }
            else if (chip4ImagePresent && (this.chip4ImageFrameList.Count != 0))
            {
                currentFrameList = this.chip4ImageFrameList;
            }
            else if (resetImagePresent && (this.resetImageFrameList.Count != 0))
            {
                currentFrameList = this.resetImageFrameList;
            }

            if (currentFrameList != null)
            {
                // Example: a 50-byte frame with maxReturnBytes 20 returns bytes 0 to 19 and leaves
                // 30 bytes; the next call returns 20 more, and the last 10 fit, which clears
                // partialFrameRemaining.
                if (currentFrameList[0].Length <= maxReturnBytes)
                {
                    updateFrame.AddRange(currentFrameList[0]);
                    currentFrameList.RemoveAt(0);
                    partialFrameRemaining = false;
                }
                else
                {
                    for (int i = 0; i < (int)maxReturnBytes; i++)
                    {
                        updateFrame.Add(currentFrameList[0][i]);
                    }
                    //move unread bytes back to list
                    Byte[] temp = new Byte[currentFrameList[0].Length - (int)maxReturnBytes];
                    // The remainder replaces the frame in place, so the next call continues where
                    // this one stopped.
                    Array.Copy(currentFrameList[0], maxReturnBytes, temp, 0, temp.Length);
                    currentFrameList[0] = temp;
                    partialFrameRemaining = true;
                }
            }
        }

        private void parseFileHeader(string fileLoc)
        {
            FileStream fs = null;

            try
            {
                int readLen = 0;
                UInt16 checkSum = 0;
                Int64 checkLen = 0;
                byte[] header = new byte[UpdFileInfo.UPD_FILE_ASCII_HEX_HEADER_LENGTH];

                // Loaded frames belong to the previous file, so they are dropped before parsing
                // starts.
                UnloadCodeImage();

                fs = System.IO.File.OpenRead(fileLoc);
                readLen = fs.Read(header, 0, UpdFileInfo.UPD_FILE_ASCII_HEX_HEADER_LENGTH);
                // If the file is shorter than the header, nothing is assigned and the earlier
                // parse results stay as they were.
                if (readLen == UpdFileInfo.UPD_FILE_ASCII_HEX_HEADER_LENGTH)
                {
                    this.path = fileLoc;
                    this.app0ImagePresent = this.chip0ImagePresent = this.chip1ImagePresent = this.chip2ImagePresent = this.chip3ImagePresent = this.chip4ImagePresent = this.resetImagePresent = false;
                    Byte[] aHeader = ByteArrayUtil.AsciiHexToByteArray(header);
                    this.updFileHeaderVersion = aHeader[UpdFileInfo.UPD_FILE_VERSION_OFFSET];
                    this.swDeviceType = (DeviceTypeId)aHeader[UpdFileInfo.UPD_FILE_DEVICE_TYPE_OFFSET];
                    this.app0ImageVersion = "";
                    // Two zero version bytes leave the string empty; otherwise it is the major
                    // number, a dot and a two-digit minor, so bytes 2 and 5 give "2.05".
                    if ((aHeader[UpdFileInfo.UPD_FILE_SW_VERSION_OFFSET] != 0) ||
                        (aHeader[UpdFileInfo.UPD_FILE_SW_VERSION_OFFSET + 1] != 0))
                    {
                        this.app0ImageVersion = aHeader[UpdFileInfo.UPD_FILE_SW_VERSION_OFFSET].ToString();
                        this.app0ImageVersion += '.';
                        this.app0ImageVersion += aHeader[UpdFileInfo.UPD_FILE_SW_VERSION_OFFSET + 1].ToString("D2");
                    }
                    // The CRC text is the two bytes in uppercase hex, so 0x1A and 0x03 give
                    // "1A03".
                    this.app0ImageCrc = aHeader[UpdFileInfo.UPD_FILE_SW_CRC_OFFSET].ToString("X2") +
                                        aHeader[UpdFileInfo.UPD_FILE_SW_CRC_OFFSET + 1].ToString("X2");

                    byte[] tempFr = new byte[1024];
                    this.checksum = ByteArrayUtil.GetSwapped2ByteInt(aHeader, UpdFileInfo.UPD_FILE_CHECKSUM_OFFSET);

                    // Body length in characters, which becomes the APP0 size for header version 0.
                    checkLen = fs.Length - UpdFileInfo.UPD_FILE_ASCII_HEX_HEADER_LENGTH;
                    // Reads in 1024-character blocks starting right after the header, so the sum
                    // covers every character that follows it.
                    readLen = fs.Read(tempFr, 0, 1024);
                    while (readLen > 0)
                    {
                        // Sums the raw ASCII characters, not decoded bytes, into a UInt16 that
                        // wraps modulo 65536, and the result must equal the header checksum.
                        for (Int64 i = 0; i < readLen; i++)
                        {
                            checkSum += tempFr[i];
                        }
                        readLen = fs.Read(tempFr, 0, 1024);
                    }

                    isFileValid = ((this.checksum == checkSum) ? true : false);

                    if (this.isFileValid == false)
                    {
                        // Throwing sends control to the catch below, so a corrupt file ends with
                        // IsFileValid false and an empty Path.
                        throw new System.Exception("Upd file is corrupt.");
                    }

                    if (updFileHeaderVersion == 0)
                    {
                        this.app0ImagePresent = true;
                        // A version 0 file holds one APP0 image that starts right after the
                        // 16-character header and runs to the end of the file.
                        app0ImageOffset = UpdFileInfo.UPD_FILE_ASCII_HEX_HEADER_LENGTH;
                        app0ImageSize = checkLen;
                    }
                    else if(updFileHeaderVersion == 1)
                    {
                        // Each sub-header is 26 characters that decode to 13 bytes: the name from
                        // bytes 0 to 3, the size from byte 5, the version from bytes 9 and 10, and
                        // the CRC from bytes 11 and 12.
                        Byte[] tempHeader = new Byte[26];
                        Byte[] aTempHeader;
                        Int64 imageSize = 0;
                        string tempName;
                        string tempVersion;
                        string tempCrc;
                        bool headerInFile = false;

                        fs.Seek(UpdFileInfo.UPD_FILE_ASCII_HEX_HEADER_LENGTH, SeekOrigin.Begin);
                        while(headerInFile == false)
                        {
                            fs.Read(tempHeader, 0, 26);
                            aTempHeader = ByteArrayUtil.AsciiHexToByteArray(tempHeader, 0, 26);
                            tempName = ByteArrayUtil.ByteArrayToUnicode(aTempHeader, 0, 4);
                            // The sub-header gives the size in decoded bytes; doubling converts it
                            // to ASCII characters to match the file layout.
                            imageSize = ByteArrayUtil.GetSwapped4ByteInt(aTempHeader, 5) * 2u;
                            tempVersion = aTempHeader[9].ToString() + '.' + aTempHeader[10].ToString("D2");
                            tempCrc = aTempHeader[11].ToString("X2") + aTempHeader[12].ToString("X2");
                            // fs.Position now sits just past the sub-header, so it is recorded as
                            // the start of the image data.
                            populateHeaderInfo(tempName, fs.Position, imageSize, tempVersion, tempCrc);
                            // Skips the image data to reach the next sub-header; when that would
                            // reach or pass the end of the file, this image is the last one and
                            // the walk stops.
                            if((fs.Position + imageSize) < fs.Length)
                            {
                                fs.Seek(imageSize, SeekOrigin.Current);
                            }
                            else
                            {
                                headerInFile = true;
                            }
                        }
                    }

                    fs.Close();
                }
            }
            catch
            {
                // Clears the validity flag, path, device type, checksum and the APP0 and CHIP0 to
                // CHIP4 header fields after any failure during parsing.
                if (fs != null)
                {
                    fs.Close();
                }
                this.isFileValid = false;
                this.swDeviceType = DeviceTypeId.DEVICE_TYPE_UNDEFINED;
                this.path = "";
                this.checksum = 0;
                this.app0ImagePresent = false;
                this.app0ImageOffset = 0;
                this.app0ImageSize = 0;
                this.app0ImageVersion = "";
                this.app0ImageCrc = "";
                this.chip0ImagePresent = false;
                this.chip0ImageOffset = 0;
                this.chip0ImageSize = 0;
                this.chip0ImageVersion = "";
                this.chip1ImagePresent = false;
                this.chip1ImageOffset = 0;
                this.chip1ImageSize = 0;
                this.chip1ImageVersion = "";
                this.chip2ImagePresent = false;
                this.chip2ImageOffset = 0;
                this.chip2ImageSize = 0;
                this.chip2ImageVersion = "";
                this.chip3ImagePresent = false;
                this.chip3ImageOffset = 0;
                this.chip3ImageSize = 0;
                this.chip3ImageVersion = "";
                this.chip4ImagePresent = false;
                this.chip4ImageOffset = 0;
                this.chip4ImageSize = 0;
                this.chip4ImageVersion = "";
            }
        }

        private void populateHeaderInfo(string headerName, long offset, long size, string version, string crc)
        {
            // Names other than the seven listed are ignored, and a name that appears again
            // overwrites the earlier entry.
            switch(headerName)
            {
                case "APP0":
                    this.app0ImageCrc = crc;
                    this.app0ImageOffset = offset;
                    this.app0ImagePresent = true;
                    this.app0ImageSize = size;
                    this.app0ImageVersion = version;
                break;
                case "CHP0":
                    this.chip0ImageOffset = offset;
                    this.chip0ImagePresent = true;
                    this.chip0ImageSize = size;
                    this.chip0ImageVersion = version;
                break;
                case "CHP1":
                    this.chip1ImageOffset = offset;
                    this.chip1ImagePresent = true;
                    this.chip1ImageSize = size;
                    this.chip1ImageVersion = version;
                break;
                case "CHP2":
                    this.chip2ImageOffset = offset;
                    this.chip2ImagePresent = true;
                    this.chip2ImageSize = size;
                    this.chip2ImageVersion = version;
                break;
                case "CHP3":
                    this.chip3ImageOffset = offset;
                    this.chip3ImagePresent = true;
                    this.chip3ImageSize = size;
                    this.chip3ImageVersion = version;
                break;
                case "CHP4":
                    this.chip4ImageOffset = offset;
                    this.chip4ImagePresent = true;
                    this.chip4ImageSize = size;
                    this.chip4ImageVersion = version;
                break;
                case "RSET":
                    this.resetImageOffset = offset;
                    this.resetImagePresent = true;
                    this.resetImageSize = size;
                    this.resetImageVersion = version;
                break;
                default:
                break;
            }
        }

        public override string ToString()
        {
            // Prints the device type name followed by text such as " v2.05-1A03", using the APP0
            // version and CRC.
            return (SwDeviceType + " v" + SwVersion + "-" + SwCrc);
        }
    }
}
