Imports Pro64ANetUtil

''' <summary>
''' Holds one device's display and preset settings as plain fields behind get/set properties
''' with no checks. A new entry has empty preset and module lists, Guid.Empty, zero index and
''' app ID, and Nothing for both strings.
''' </summary>
Public Class UI_Device_Entry_Class
    Private mDevComments As String
    Private mUniqueID As Guid
    Private mUniqueIndex As Integer
    ''' <summary>
    ''' mDevType starts at whichever DeviceTypeId member has the value zero.
    ''' </summary>
    Private mDevType As DeviceTypeId
    Private mAppID As UInt16
    Private mPresetPath As String
    ''' <summary>
    ''' mPanelView starts at PANELVIEW_OVERVIEW because that member is zero.
    ''' </summary>
    Private mPanelView As PanelViewType
    ''' <summary>
    ''' Implicit values run from 0 to 3 for the four views, so ASIZONEVIEW_MAX is 4, one past
    ''' the last view.
    ''' </summary>
    Public Enum ASIZoneViewType
        ASIZONEVIEW_1
        ASIZONEVIEW_2
        ASIZONEVIEW_3
        ASIZONEVIEW_4
        ASIZONEVIEW_MAX
    End Enum
    ''' <summary>
    ''' PANELVIEW_OVERVIEW is fixed at 0 and the others count up from it. That makes
    ''' PANELVIEW_PORT_NAMES 7 and PANELVIEW_MAX 8, and reordering the members changes these
    ''' numbers.
    ''' </summary>
    Public Enum PanelViewType
        PANELVIEW_OVERVIEW = 0
        PANELVIEW_INS
        PANELVIEW_OUTS
        PANELVIEW_INS_AND_OUTS
        PANELVIEW_INS_AND_PRESETS
        PANELVIEW_OUTS_AND_PRESETS
        PANELVIEW_INS_OUTS_AND_PRESETS
        PANELVIEW_PORT_NAMES
        PANELVIEW_MAX
    End Enum
    ''' <summary>
    ''' Both zone-view fields start at ASIZONEVIEW_1 because it has the value 0.
    ''' </summary>
    Private mASIZoneView1Tag As ASIZoneViewType             'ASIZoneView1 tag
    Private mASIZoneView2Tag As ASIZoneViewType             'ASIZoneView2 tag
    ''' <summary>
    ''' The lists start empty, so callers can add to them without a null check unless a setter
    ''' has been given Nothing.
    ''' </summary>
    Private mPresetList As New List(Of PresetListClass)
    Private mModuleList As New List(Of ModuleListClass)


    Public Property DevComments() As String
        Get
            Return mDevComments
        End Get
        Set(ByVal Value As String)
            mDevComments = Value
        End Set
    End Property
    Public Property UniqueID() As Guid
        Get
            Return mUniqueID
        End Get
        Set(ByVal value As Guid)
            mUniqueID = value
        End Set
    End Property
    Public Property UniqueIndex() As Integer
        Get
            Return mUniqueIndex
        End Get
        Set(ByVal Value As Integer)
            mUniqueIndex = Value
        End Set
    End Property
    Public Property DevType() As DeviceTypeId
        Get
            Return mDevType
        End Get
        Set(ByVal Value As DeviceTypeId)
            mDevType = Value
        End Set
    End Property
    Public Property AppID() As UInt16
        Get
            Return mAppID
        End Get
        Set(ByVal Value As UInt16)
            mAppID = Value
        End Set
    End Property
    Public Property ASIZoneView1() As ASIZoneViewType
        Get
            Return mASIZoneView1Tag
        End Get
        Set(ByVal Value As ASIZoneViewType)
            mASIZoneView1Tag = Value
        End Set
    End Property
    Public Property ASIZoneView2() As ASIZoneViewType
        Get
            Return mASIZoneView2Tag
        End Get
        Set(ByVal Value As ASIZoneViewType)
            mASIZoneView2Tag = Value
        End Set
    End Property
    Public Property PresetPath() As String
        Get
            Return mPresetPath
        End Get
        Set(ByVal Value As String)
            mPresetPath = Value
        End Set
    End Property
    Public Property PanelView() As PanelViewType
        Get
            Return mPanelView
        End Get
        Set(ByVal Value As PanelViewType)
            mPanelView = Value
        End Set
    End Property
    Public Property PresetList() As List(Of PresetListClass)
        Get
            Return mPresetList
        End Get
        Set(ByVal Value As List(Of PresetListClass))
            ' The setter keeps the list it is passed rather than a copy, so changes made
            ' through the caller's reference also appear in this entry.
            mPresetList = Value
        End Set
    End Property
    Public Property ModuleList() As List(Of ModuleListClass)
        Get
            Return mModuleList
        End Get
        Set(ByVal Value As List(Of ModuleListClass))
            ' ModuleList shares the caller's list in the same way as PresetList.
            mModuleList = Value
        End Set
    End Property
End Class
