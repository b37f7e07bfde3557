Imports System
Imports System.String
Imports System.Collections.Generic
Imports System.Linq

'Namespace is IxsaBex
''' <summary>DeviceLocationUtil module</summary>
''' <remarks>
''' Defines all available device locations the network manager supports.
''' Each available device location as a string representation provided by 
''' the networkcm library
''' </remarks>
Module DeviceLocationUtil

    'Enumeration used to define the available device locations
    Friend Enum DeviceLocationId As Byte
        ''' <summary>
        ''' The first member is pinned to 0 and every later member takes the next consecutive value,
        ''' so BACKSTAGE is 1, BROADCAST_1 is 2 and so on. Inserting, removing or reordering a
        ''' member renumbers every member after it, including MAX_DEVICE_LOCATION, so the order here
        ''' is the numbering.
        ''' </summary>
        DEVICE_LOCATION_AUDIENCE = 0
        DEVICE_LOCATION_BACKSTAGE
        DEVICE_LOCATION_BROADCAST_1
        DEVICE_LOCATION_BROADCAST_2
        DEVICE_LOCATION_BROADCAST_3
        DEVICE_LOCATION_CONSOLE
        DEVICE_LOCATION_CONTROL_RM_1
        DEVICE_LOCATION_CONTROL_RM_2
        DEVICE_LOCATION_CONTROL_RM_3
        DEVICE_LOCATION_FLOOR_1
        DEVICE_LOCATION_FLOOR_2
        DEVICE_LOCATION_FLOOR_3
        DEVICE_LOCATION_FOH
        DEVICE_LOCATION_HALL
        DEVICE_LOCATION_ISO_BOOTH_1
        DEVICE_LOCATION_ISO_BOOTH_2
        DEVICE_LOCATION_ISO_BOOTH_3
        DEVICE_LOCATION_MACHINE_ROOM
        DEVICE_LOCATION_MONITORS
        DEVICE_LOCATION_ORCH_PIT_1
        DEVICE_LOCATION_ORCH_PIT_2
        DEVICE_LOCATION_ORCH_PIT_3
        DEVICE_LOCATION_RECORDING
        ''' <summary>
        ''' RECORDING (22) and RECORDING_1 (23) are separate ids, each with its own display string
        ''' and colour; the unnumbered entry is not an alias of the first numbered one.
        ''' </summary>
        DEVICE_LOCATION_RECORDING_1
        DEVICE_LOCATION_RECORDING_2
        DEVICE_LOCATION_RECORDING_3
        DEVICE_LOCATION_REMOTE_TRUCK
        DEVICE_LOCATION_SPLIT_1
        DEVICE_LOCATION_SPLIT_2
        DEVICE_LOCATION_SPLIT_3
        DEVICE_LOCATION_SPLIT_4
        ''' <summary>
        ''' STAGE (31) is separate from STAGE_CENTER, STAGE_LEFT and STAGE_RIGHT (32 to 34). The
        ''' same holds for VIDEO and VIDEO_1 to VIDEO_3.
        ''' </summary>
        DEVICE_LOCATION_STAGE
        DEVICE_LOCATION_STAGE_CENTER
        DEVICE_LOCATION_STAGE_LEFT
        DEVICE_LOCATION_STAGE_RIGHT
        DEVICE_LOCATION_STUDIO_1
        DEVICE_LOCATION_STUDIO_2
        DEVICE_LOCATION_STUDIO_3
        DEVICE_LOCATION_TV_STUDIO
        DEVICE_LOCATION_VIDEO
        DEVICE_LOCATION_VIDEO_1
        DEVICE_LOCATION_VIDEO_2
        ''' <summary>
        ''' VIDEO_3 is the last real location, with value 42. MAX_DEVICE_LOCATION therefore comes
        ''' out as 43, which equals the number of real locations. DEVICE_LOCATION_UNDEFINED is
        ''' forced to 255, the top of the Byte range, so it stays clear of the consecutive block.
        ''' </summary>
        DEVICE_LOCATION_VIDEO_3
        'Used as a boundary value
        MAX_DEVICE_LOCATION
        'used as a default value
        DEVICE_LOCATION_UNDEFINED = 255
    End Enum

    'Declarations
    'Defined local dictionaries used to 
    '1) Define the device location as understood by the networkCM library as the key; the 
    '   device location as a string as the value
    '2) Define the string location as the key; color to be assigned for the  locations used
    '   in the video matrix
    Private deviceLocationDisplayDictionary_1 As Dictionary(Of DeviceLocationId, String) =
            New Dictionary(Of DeviceLocationId, String)()
    ''' <summary>
    ''' The colour map is keyed by the display string, not by the id. To get a colour for an id,
    ''' first call GetDeviceLocationDisplayStringFromID, then pass its result to
    ''' GetDeviceLocationColorFromString. Keys use the default string comparer, so matching is exact
    ''' and case-sensitive.
    ''' </summary>
    Private deviceLocationColorDictionary As Dictionary(Of String, Color) =
            New Dictionary(Of String, Color)()

    'Public/Friend Interface
    ''' <summary>
    ''' This initialization method populates the to strings returned from the 
    ''' networkCM library
    ''' Dictionary with the device location as the key
    ''' 2) It also defines the color to be assigned to the different Buttons used
    ''' in the video matrix
    ''' </summary>
    '''<remarks>
    ''' This initialization method defines the device locations indirectly supported 
    ''' by the network manager
    ''' </remarks>
    Friend Sub deviceLocationUtil_Init()
        'Clear the deviceLocationDisplayDictionary
        deviceLocationDisplayDictionary_1.Clear()
        ' Both maps are emptied before refilling. Dictionary.Add throws ArgumentException on a
        ' duplicate key, so without this a second call to the init routine would fail on its first
        ' Add. Until the init routine has run, both maps are empty and every lookup falls back to
        ' its default value.
        deviceLocationColorDictionary.Clear()

        'set DeviceLocationId.DEVICE_LOCATION_AUDIENCE to an index and add the corresponding
        'string
        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_AUDIENCE, "Audience")
        'Add a color to the corresponding index in the deviceLocationColorDictionary
        deviceLocationColorDictionary.Add("Audience", Color.AliceBlue)

        ' Each location takes two Adds that must use the identical string. If the display text is
        ' changed in one Add but not the other, the colour lookup for that location silently
        ' returns Transparent.
        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_BACKSTAGE, "Backstage")
        deviceLocationColorDictionary.Add("Backstage", Color.AntiqueWhite)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_BROADCAST_1, "Broadcast 1")
        deviceLocationColorDictionary.Add("Broadcast 1", Color.Aqua)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_BROADCAST_2, "Broadcast 2")
        deviceLocationColorDictionary.Add("Broadcast 2", Color.Aquamarine)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_BROADCAST_3, "Broadcast 3")
        deviceLocationColorDictionary.Add("Broadcast 3", Color.Azure)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_CONSOLE, "Console")
        deviceLocationColorDictionary.Add("Console", Color.Beige)

        ' The display strings abbreviate some names ("Control Rm", "Orch.Pit", "FOH"). Whatever is
        ' passed to the colour lookup must match these exact spellings, including the period and
        ' the spacing.
        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_CONTROL_RM_1, "Control Rm 1")
        deviceLocationColorDictionary.Add("Control Rm 1", Color.Bisque)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_CONTROL_RM_2, "Control Rm 2")
        deviceLocationColorDictionary.Add("Control Rm 2", Color.BlanchedAlmond)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_CONTROL_RM_3, "Control Rm 3")
        deviceLocationColorDictionary.Add("Control Rm 3", Color.Blue)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_FLOOR_1, "Floor 1")
        deviceLocationColorDictionary.Add("Floor 1", Color.BlueViolet)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_FLOOR_2, "Floor 2")
        deviceLocationColorDictionary.Add("Floor 2", Color.Brown)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_FLOOR_3, "Floor 3")
        deviceLocationColorDictionary.Add("Floor 3", Color.BurlyWood)

        ' Besides named colours, some entries use FromArgb with alpha 255, so these custom colours
        ' are fully opaque just like the named ones.
        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_FOH, "FOH")
        deviceLocationColorDictionary.Add("FOH", Color.FromArgb(255, 38, 156, 135))

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_HALL, "Hall")
        deviceLocationColorDictionary.Add("Hall", Color.Chartreuse)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_ISO_BOOTH_1, "Iso Booth 1")
        deviceLocationColorDictionary.Add("Iso Booth 1", Color.Chocolate)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_ISO_BOOTH_2, "Iso Booth 2")
        deviceLocationColorDictionary.Add("Iso Booth 2", Color.Coral)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_ISO_BOOTH_3, "Iso Booth 3")
        deviceLocationColorDictionary.Add("Iso Booth 3", Color.CornflowerBlue)

        ' The maps do not check that colours are distinct. Only the keys must be unique; two
        ' locations may be given the same colour without any error.
        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_MACHINE_ROOM, "Machine Room")
        deviceLocationColorDictionary.Add("Machine Room", Color.Cornsilk)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_MONITORS, "Monitors")
        deviceLocationColorDictionary.Add("Monitors", Color.FromArgb(255, 139, 0, 139))

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_ORCH_PIT_1, "Orch.Pit 1")
        deviceLocationColorDictionary.Add("Orch.Pit 1", Color.Cyan)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_ORCH_PIT_2, "Orch.Pit 2")
        deviceLocationColorDictionary.Add("Orch.Pit 2", Color.DarkBlue)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_ORCH_PIT_3, "Orch.Pit 3")
        deviceLocationColorDictionary.Add("Orch.Pit 3", Color.DarkCyan)

        ' The "Recording" entry uses a custom FromArgb colour, while its numbered siblings use
        ' named colours.
        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_RECORDING, "Recording")
        deviceLocationColorDictionary.Add("Recording", Color.FromArgb(255, 214, 83, 39))

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_RECORDING_1, "Recording 1")
        deviceLocationColorDictionary.Add("Recording 1", Color.DarkGoldenrod)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_RECORDING_2, "Recording 2")
        deviceLocationColorDictionary.Add("Recording 2", Color.DarkGray)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_RECORDING_3, "Recording 3")
        deviceLocationColorDictionary.Add("Recording 3", Color.DarkGreen)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_REMOTE_TRUCK, "Remote Truck")
        deviceLocationColorDictionary.Add("Remote Truck", Color.DarkKhaki)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_SPLIT_1, "Split 1")
        deviceLocationColorDictionary.Add("Split 1", Color.DarkMagenta)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_SPLIT_2, "Split 2")
        deviceLocationColorDictionary.Add("Split 2", Color.DarkOliveGreen)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_SPLIT_3, "Split 3")
        deviceLocationColorDictionary.Add("Split 3", Color.DarkOrange)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_SPLIT_4, "Split 4")
        deviceLocationColorDictionary.Add("Split 4", Color.DarkOrchid)

        ' "Stage" and "Stage Center" are distinct keys. The lookup is an exact match, never a
        ' prefix match, so "Stage" does not match "Stage Center".
        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_STAGE, "Stage")
        deviceLocationColorDictionary.Add("Stage", Color.DarkRed)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_STAGE_CENTER, "Stage Center")
        deviceLocationColorDictionary.Add("Stage Center", Color.DarkSalmon)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_STAGE_LEFT, "Stage Left")
        deviceLocationColorDictionary.Add("Stage Left", Color.FromArgb(255, 192, 192, 192))

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_STAGE_RIGHT, "Stage Right")
        deviceLocationColorDictionary.Add("Stage Right", Color.FromArgb(255, 186, 32, 37))

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_STUDIO_1, "Studio 1")
        deviceLocationColorDictionary.Add("Studio 1", Color.DarkSlateGray)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_STUDIO_2, "Studio 2")
        deviceLocationColorDictionary.Add("Studio 2", Color.DarkTurquoise)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_STUDIO_3, "Studio 3")
        deviceLocationColorDictionary.Add("Studio 3", Color.DarkViolet)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_TV_STUDIO, "TV Studio")
        deviceLocationColorDictionary.Add("TV Studio", Color.DeepPink)

        ' "Video" uses a custom opaque colour, while "Video 1" to "Video 3" use named colours.
        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_VIDEO, "Video")
        deviceLocationColorDictionary.Add("Video", Color.FromArgb(255, 169, 116, 82))

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_VIDEO_1, "Video 1")
        deviceLocationColorDictionary.Add("Video 1", Color.DeepSkyBlue)

        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_VIDEO_2, "Video 2")
        deviceLocationColorDictionary.Add("Video 2", Color.DimGray)

        ' The last pair added. MAX_DEVICE_LOCATION and DEVICE_LOCATION_UNDEFINED get no entry in
        ' either map, so looking them up takes the exception path in the lookup functions.
        deviceLocationDisplayDictionary_1.Add(DeviceLocationId.DEVICE_LOCATION_VIDEO_3, "Video 3")
        deviceLocationColorDictionary.Add("Video 3", Color.DodgerBlue)

    End Sub

    'Utility Methods
    Friend Function GetDeviceLocationDisplayStringFromID(ByVal locationId As DeviceLocationId) As String
        ' The empty string is assigned first so that the function still has a defined return value
        ' if the lookup throws. For example, passing DEVICE_LOCATION_UNDEFINED (255), or any Byte
        ' cast to the enum with no entry such as 100, raises an exception in the Try block, which
        ' is logged and leaves "" as the result.
        GetDeviceLocationDisplayStringFromID = ""
        ' The Try/Catch turns a missing key into a verbose log entry plus a fallback value.
        ' Callers never see an exception and must check for "" themselves to tell a failed lookup
        ' apart.
        Try
            ' Item throws KeyNotFoundException for an absent key rather than returning a default.
            ' This is why the fallback above is set before the call.
            GetDeviceLocationDisplayStringFromID = deviceLocationDisplayDictionary_1.Item(locationId)
        Catch ex As Exception
            'exception caught ... post the exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION,
                                                                EventLogBrevityId.VERBOSE,
                                                                ex)
        End Try

    End Function

    ''' <summary>
    ''' This function takes the display string produced by the id lookup, not an id. The two calls
    ''' are meant to be chained. If the id lookup failed and returned "", that key is not in the
    ''' colour map either, so the chain ends at Transparent.
    ''' </summary>
    Friend Function GetDeviceLocationColorFromString(ByVal deviceLocationString As String) As Color
        ' Transparent is the fallback when no key matches. For example, "stage" in lowercase
        ' misses "Stage" and yields Transparent. A Nothing argument makes Item throw
        ' ArgumentNullException, which is caught and logged the same way, also leaving
        ' Transparent.
        GetDeviceLocationColorFromString = Color.Transparent
        Try
            ' The match is exact and ordinal, so leading or trailing spaces or a different letter
            ' case cause a miss. Every miss goes through the catch handler and writes a verbose
            ' log entry.
            GetDeviceLocationColorFromString = deviceLocationColorDictionary.Item(deviceLocationString)
        Catch ex As Exception
            'exception caught ... post the exception
            NetworkManagerCatchHandlerUtil_PostExceptionMessage(CatchHandlerTypeId.UNHANDLED_EXCEPTION,
                                                                EventLogBrevityId.VERBOSE,
                                                                ex)
        End Try

    End Function

End Module
