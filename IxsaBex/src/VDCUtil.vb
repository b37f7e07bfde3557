''' <summary>
''' Gives each kind of virtual device connection a fixed numeric id and turns an id into the short
''' label the user sees. VDCUtil_Init fills a module-level dictionary from id to label, and
''' GetVDCTypeDisplayStringFromID only reads it. The init must therefore run once before any label
''' is requested, because until then every id yields an empty string. Ids are laid out in two
''' blocks, unidirectional first and then bidirectional, and each block ends in a MAX alias.
''' </summary>
Module VDCUtil
    'NOTE:  This enum IS NOT an exact match for the actual VDC Type ID values found in the API.
    'It is used by the Network Manager to identify unidirectional and bidirectional Virtual Device Connections for 
    '165, IP Option, and MADI expansion cards

    Friend Enum VDCTypeId
        ''' <summary>
        ''' The unidirectional block runs from 0 to 31. GPIO is 0 and MIDI is 1, the reserved
        ''' entries take 2 through 15 so their hex suffix equals their value, and the generic
        ''' entries take 16 through 31 so their suffix is the value minus 16.
        ''' </summary>
        VDC_TYPE_GPIO = 0
        VDC_TYPE_MIDI
        VDC_TYPE_UNIDRSVD_02
        VDC_TYPE_UNIDRSVD_03
        VDC_TYPE_UNIDRSVD_04
        VDC_TYPE_UNIDRSVD_05
        VDC_TYPE_UNIDRSVD_06
        VDC_TYPE_UNIDRSVD_07
        VDC_TYPE_UNIDRSVD_08
        VDC_TYPE_UNIDRSVD_09
        VDC_TYPE_UNIDRSVD_0A
        VDC_TYPE_UNIDRSVD_0B
        VDC_TYPE_UNIDRSVD_0C
        VDC_TYPE_UNIDRSVD_0D
        VDC_TYPE_UNIDRSVD_0E
        VDC_TYPE_UNIDRSVD_0F
        VDC_TYPE_UNIDGNRC_00
        VDC_TYPE_UNIDGNRC_01
        VDC_TYPE_UNIDGNRC_02
        VDC_TYPE_UNIDGNRC_03
        VDC_TYPE_UNIDGNRC_04
        VDC_TYPE_UNIDGNRC_05
        VDC_TYPE_UNIDGNRC_06
        VDC_TYPE_UNIDGNRC_07
        VDC_TYPE_UNIDGNRC_08
        VDC_TYPE_UNIDGNRC_09
        VDC_TYPE_UNIDGNRC_0A
        VDC_TYPE_UNIDGNRC_0B
        VDC_TYPE_UNIDGNRC_0C
        VDC_TYPE_UNIDGNRC_0D
        VDC_TYPE_UNIDGNRC_0E
        VDC_TYPE_UNIDGNRC_0F
        ''' <summary>
        ''' This alias has the same value, 31, as UNIDGNRC_0F and is not a separate id; members
        ''' without an explicit value count on from the previous one, so RSXXX below becomes 32.
        ''' </summary>
        VDC_TYPE_UNID_MAX = VDC_TYPE_UNIDGNRC_0F
        ''' <summary>
        ''' Starts the bidirectional block at 32. BIDRSVD_01 is 33, so reserved suffixes here equal
        ''' the value minus 32, and BIDGNRC_00 lands on 48.
        ''' </summary>
        VDC_TYPE_RSXXX
        VDC_TYPE_BIDRSVD_01
        VDC_TYPE_BIDRSVD_02
        VDC_TYPE_BIDRSVD_03
        VDC_TYPE_BIDRSVD_04
        VDC_TYPE_BIDRSVD_05
        VDC_TYPE_BIDRSVD_06
        VDC_TYPE_BIDRSVD_07
        VDC_TYPE_BIDRSVD_08
        VDC_TYPE_BIDRSVD_09
        VDC_TYPE_BIDRSVD_0A
        VDC_TYPE_BIDRSVD_0B
        VDC_TYPE_BIDRSVD_0C
        VDC_TYPE_BIDRSVD_0D
        VDC_TYPE_BIDRSVD_0E
        VDC_TYPE_BIDRSVD_0F
        VDC_TYPE_BIDGNRC_00
        VDC_TYPE_BIDGNRC_01
        VDC_TYPE_BIDGNRC_02
        VDC_TYPE_BIDGNRC_03
        VDC_TYPE_BIDGNRC_04
        VDC_TYPE_BIDGNRC_05
        VDC_TYPE_BIDGNRC_06
        VDC_TYPE_BIDGNRC_07
        VDC_TYPE_BIDGNRC_08
        VDC_TYPE_BIDGNRC_09
        VDC_TYPE_BIDGNRC_0A
        VDC_TYPE_BIDGNRC_0B
        VDC_TYPE_BIDGNRC_0C
        VDC_TYPE_BIDGNRC_0D
        VDC_TYPE_BIDGNRC_0E
        VDC_TYPE_BIDGNRC_0F
        ''' <summary>
        ''' This alias equals BIDGNRC_0F, which is 63, so VDC_TYPE_MAX is 64, one past the last real
        ''' id.
        ''' </summary>
        VDC_TYPE_BID_MAX = VDC_TYPE_BIDGNRC_0F
        VDC_TYPE_MAX
        ''' <summary>
        ''' Set explicitly, outside both blocks; neither this value nor VDC_TYPE_MAX gets a
        ''' dictionary entry, so both display as an empty string.
        ''' </summary>
        VDC_TYPE_UNDEFINED = 255
    End Enum


    ''' <summary>
    ''' Keyed by enum value, so an alias such as VDC_TYPE_UNID_MAX finds the same entry as the
    ''' member that shares its value; only VDCUtil_Init fills it.
    ''' </summary>
    Dim vdcTypeStringDictionary As New Dictionary(Of VDCTypeId, String)

    ''' <summary>
    ''' Adds one entry for each real id from 0 to 63. Dictionary.Add throws ArgumentException for a
    ''' key already present, so a second call fails on its first Add; call it once at startup.
    ''' </summary>
    Friend Sub VDCUtil_Init()
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_GPIO, "GPIO")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_MIDI, "MIDI")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDRSVD_02, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDRSVD_03, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDRSVD_04, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDRSVD_05, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDRSVD_06, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDRSVD_07, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDRSVD_08, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDRSVD_09, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDRSVD_0A, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDRSVD_0B, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDRSVD_0C, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDRSVD_0D, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDRSVD_0E, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDRSVD_0F, "RSVD")
        ' Generic slots get an empty label, so on screen they look the same as an unknown id.
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_00, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_01, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_02, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_03, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_04, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_05, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_06, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_07, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_08, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_09, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_0A, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_0B, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_0C, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_0D, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_0E, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_UNIDGNRC_0F, "")
        ' The only bidirectional kind with its own label; every other bidirectional id shows
        ' "RSVD" or nothing.
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_RSXXX, "RS-232/422")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDRSVD_01, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDRSVD_02, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDRSVD_03, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDRSVD_04, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDRSVD_05, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDRSVD_06, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDRSVD_07, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDRSVD_08, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDRSVD_09, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDRSVD_0A, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDRSVD_0B, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDRSVD_0C, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDRSVD_0D, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDRSVD_0E, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDRSVD_0F, "RSVD")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_00, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_01, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_02, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_03, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_04, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_05, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_06, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_07, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_08, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_09, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_0A, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_0B, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_0C, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_0D, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_0E, "")
        vdcTypeStringDictionary.Add(VDCTypeId.VDC_TYPE_BIDGNRC_0F, "")
    End Sub

    ''' <summary>
    ''' Accepts any value, including integers cast to the enum that match no member; unmatched
    ''' values give an empty string rather than an exception.
    ''' </summary>
    Friend Function GetVDCTypeDisplayStringFromID(ByVal vdcId As VDCTypeId) As String
        Dim retVal As String = ""

        ' TryGetValue sets retVal to Nothing when the key is missing, so the next line puts the
        ' empty string back; without it callers would get Nothing instead of "".
        If vdcTypeStringDictionary.TryGetValue(vdcId, retVal) = False Then
            retVal = ""
        End If

        Return retVal
    End Function


End Module
