Imports Pro64ANetUtil
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Form position information
''' </summary>
''' <remarks></remarks>
Public Class NetworkManagerFormClass

    ''' <summary>
    ''' Saved placement of one form. Because it is a structure held in a field, the setters below
    ''' change its members in place; read through a property instead, each assignment would target a
    ''' returned copy, which VB rejects.
    ''' </summary>
    Friend Structure NetworkManagerFormStructure
        ''' <summary>
        ''' Fields start at their defaults: Booleans False, Integers 0, Strings Nothing, formPos (0,
        ''' 0), and state FormWindowState.Normal, whose value is 0.
        ''' </summary>
        Dim devDetailFormFlag As Boolean
        Dim devDetailNimIdx As Integer
        ''' <summary>
        ''' formName and formType are stored exactly as given; nothing here checks them or ties one
        ''' to the other.
        ''' </summary>
        Dim formName As String
        Dim formType As String
        ''' <summary>
        ''' The four normalized edges are plain Integers with no range check, and nothing here keeps
        ''' top below bottom or left below right.
        ''' </summary>
        Dim topNormalized As Integer
        Dim bottomNormalized As Integer
        Dim leftNormalized As Integer
        Dim rightNormalized As Integer
        ''' <summary>
        ''' formPos is a Point value, so the copy stored here does not follow later moves of any
        ''' form it was taken from.
        ''' </summary>
        Dim formPos As Point
        Dim state As FormWindowState
        ''' <summary>
        ''' valid is False on a new instance and changes only through validTag.
        ''' </summary>
        Dim valid As Boolean
    End Structure

    ''' <summary>
    ''' One placement per instance; each property reads or writes a single member of it.
    ''' </summary>
    Private mNetworkManagerForm As NetworkManagerFormStructure


#Region "Properties"

    ''' <summary>
    ''' Each getter copies the member into a local and returns that. The result is the same as
    ''' returning the member, and for the value types here the caller gets a copy.
    ''' </summary>
    Public Property devDetailFormFlagTag() As Boolean
        Get
            Dim devDetailFormFlagTagTmp = mNetworkManagerForm.devDetailFormFlag
            Return devDetailFormFlagTagTmp
        End Get
        Set(ByVal value As Boolean)
            mNetworkManagerForm.devDetailFormFlag = value
        End Set
    End Property

    ''' <summary>
    ''' The index is stored as given with no bounds check; a new instance reports 0.
    ''' </summary>
    Public Property devDetailNimIdxTag() As Integer
        Get
            Dim devDetailNimIdxTagTmp = mNetworkManagerForm.devDetailNimIdx
            Return devDetailNimIdxTagTmp
        End Get
        Set(ByVal value As Integer)
            mNetworkManagerForm.devDetailNimIdx = value
        End Set
    End Property
    ''' <summary>
    ''' Returns Nothing on a new instance until a value is assigned.
    ''' </summary>
    Public Property formTypeTag() As String
        Get
            Dim formTypeTagTmp = mNetworkManagerForm.formType
            Return formTypeTagTmp
        End Get
        Set(ByVal value As String)
            mNetworkManagerForm.formType = value
        End Set
    End Property

    ''' <summary>
    ''' The name is stored as given, with no trimming and no lookup against open forms.
    ''' </summary>
    Public Property formNameTag() As String
        Get
            Dim formNameTagTmp = mNetworkManagerForm.formName
            Return formNameTagTmp
        End Get
        Set(ByVal value As String)
            mNetworkManagerForm.formName = value
        End Set
    End Property

    ''' <summary>
    ''' The four edge properties below are independent; setting one never adjusts another.
    ''' </summary>
    Public Property topNormalizedTag() As Integer
        Get
            Dim topNormalizedTagTmp = mNetworkManagerForm.topNormalized
            Return topNormalizedTagTmp
        End Get
        Set(ByVal value As Integer)
            mNetworkManagerForm.topNormalized = value
        End Set
    End Property

    Public Property bottomNormalizedTag() As Integer
        Get
            Dim bottomNormalizedTagTmp = mNetworkManagerForm.bottomNormalized
            Return bottomNormalizedTagTmp
        End Get
        Set(ByVal value As Integer)
            mNetworkManagerForm.bottomNormalized = value
        End Set
    End Property

    Public Property leftNormalizedTag() As Integer
        Get
            Dim leftNormalizedTagTmp = mNetworkManagerForm.leftNormalized
            Return leftNormalizedTagTmp
        End Get
        Set(ByVal value As Integer)
            mNetworkManagerForm.leftNormalized = value
        End Set
    End Property

    Public Property rightNormalizedTag() As Integer
        Get
            Dim rightNormalizedTagTmp = mNetworkManagerForm.rightNormalized
            Return rightNormalizedTagTmp
        End Get
        Set(ByVal value As Integer)
            mNetworkManagerForm.rightNormalized = value
        End Set
    End Property

    ''' <summary>
    ''' Point is a structure, so changing X or Y on the returned value leaves the stored position
    ''' unchanged; assign a whole Point to update it.
    ''' </summary>
    Public Property formPosTag() As Point
        Get
            Dim formPosTagTmp = mNetworkManagerForm.formPos
            Return formPosTagTmp
        End Get
        Set(ByVal value As Point)
            mNetworkManagerForm.formPos = value
        End Set
    End Property

    ''' <summary>
    ''' Reports FormWindowState.Normal until set, since that member is the enum's zero value.
    ''' </summary>
    Public Property stateTag() As FormWindowState
        Get
            Dim stateTagTmp = mNetworkManagerForm.state
            Return stateTagTmp
        End Get
        Set(ByVal value As FormWindowState)
            mNetworkManagerForm.state = value
        End Set
    End Property

    ''' <summary>
    ''' False on a new instance; nothing in this class sets it, so it stays False until a caller
    ''' assigns it.
    ''' </summary>
    Public Property validTag() As Boolean
        Get
            Dim validTagTmp = mNetworkManagerForm.valid
            Return validTagTmp
        End Get
        Set(ByVal value As Boolean)
            mNetworkManagerForm.valid = value
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Independent on/off flags for the device overview. Every flag starts False, and no property reads
''' or changes another, so combinations such as 1to64 together with 1to16 are kept exactly as set.
''' </summary>
Public Class NetworkOverviewFilterStatusClass

#Region "Properties"

    ''' <summary>
    ''' Device-type filter flags; each is set and read only through its own property.
    ''' </summary>
    Private mFilterStatus6416i As Boolean
    Private mFilterStatus6416o As Boolean
    Private mFilterStatusMH10 As Boolean
    Private mFilterStatus6416m As Boolean
    Private mFilterStatus6416dio As Boolean
    Private mFilterStatusAllFrame As Boolean
    Private mFilterStatusASI As Boolean
    Private mFilterStatus6416Y2 As Boolean
    Private mFilterStatusMH10f As Boolean
    Private mFilterStatusRCI As Boolean

    ''' <summary>
    ''' Plain get and set with no side effects; the same pattern holds for every property in this
    ''' class.
    ''' </summary>
    Public Property FilterStatus6416i() As Boolean
        Get
            Return Me.mFilterStatus6416i
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatus6416i = value
        End Set
    End Property

    Public Property FilterStatus6416o() As Boolean
        Get
            Return Me.mFilterStatus6416o
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatus6416o = value
        End Set
    End Property

    Public Property FilterStatusMH10() As Boolean
        Get
            Return Me.mFilterStatusMH10
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusMH10 = value
        End Set
    End Property
    Public Property FilterStatus6416m() As Boolean
        Get
            Return Me.mFilterStatus6416m
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatus6416m = value
        End Set
    End Property


    Public Property FilterStatus6416dio() As Boolean
        Get
            Return Me.mFilterStatus6416dio
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatus6416dio = value
        End Set
    End Property

    ''' <summary>
    ''' AllFrame is stored on its own, so a caller that wants it to agree with the per-type flags
    ''' has to set them itself.
    ''' </summary>
    Public Property FilterStatusAllFrame() As Boolean
        Get
            Return Me.mFilterStatusAllFrame
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusAllFrame = value
        End Set
    End Property

    Public Property FilterStatusASI() As Boolean
        Get
            Return Me.mFilterStatusASI
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusASI = value
        End Set
    End Property

    Public Property FilterStatus6416Y2() As Boolean
        Get
            Return Me.mFilterStatus6416Y2
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatus6416Y2 = value
        End Set
    End Property

    Public Property FilterStatusMH10f() As Boolean
        Get
            Return Me.mFilterStatusMH10f
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusMH10f = value
        End Set
    End Property

    Public Property FilterStatusRCI() As Boolean
        Get
            Return Me.mFilterStatusRCI
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusRCI = value
        End Set
    End Property

    ''' <summary>
    ''' Input slot-range flags at three widths: 1to64, four 16-slot ranges and eight 8-slot ranges,
    ''' plus Matrix. Slot 20 falls in 1to64, 17to32 and 17to24, but the flags are not linked, so
    ''' setting one leaves the others as they were.
    ''' </summary>
    Private mFilterStatusInSlots_1to64 As Boolean
    Private mFilterStatusInSlots_1to16 As Boolean
    Private mFilterStatusInSlots_17to32 As Boolean
    Private mFilterStatusInSlots_33to48 As Boolean
    Private mFilterStatusInSlots_49to64 As Boolean
    Private mFilterStatusInSlots_1to8 As Boolean
    Private mFilterStatusInSlots_9to16 As Boolean
    Private mFilterStatusInSlots_17to24 As Boolean
    Private mFilterStatusInSlots_25to32 As Boolean
    Private mFilterStatusInSlots_33to40 As Boolean
    Private mFilterStatusInSlots_41to48 As Boolean
    Private mFilterStatusInSlots_49to56 As Boolean
    Private mFilterStatusInSlots_57to64 As Boolean
    Private mFilterStatusInSlots_Matrix As Boolean

    ''' <summary>
    ''' The widest input range; like the rest, it is a stored Boolean and not derived from the
    ''' narrower flags.
    ''' </summary>
    Public Property FilterStatusInSlots_1to64() As Boolean
        Get
            Return Me.mFilterStatusInSlots_1to64
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusInSlots_1to64 = value
        End Set
    End Property
    ''' <summary>
    ''' The 16-slot input ranges run 1to16, 17to32, 33to48 and 49to64, covering 1 to 64 without gaps
    ''' or overlap.
    ''' </summary>
    Public Property FilterStatusInSlots_1to16() As Boolean
        Get
            Return Me.mFilterStatusInSlots_1to16
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusInSlots_1to16 = value
        End Set
    End Property
    Public Property FilterStatusInSlots_17to32() As Boolean
        Get
            Return Me.mFilterStatusInSlots_17to32
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusInSlots_17to32 = value
        End Set
    End Property
    Public Property FilterStatusInSlots_33to48() As Boolean
        Get
            Return Me.mFilterStatusInSlots_33to48
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusInSlots_33to48 = value
        End Set
    End Property
    Public Property FilterStatusInSlots_49to64() As Boolean
        Get
            Return Me.mFilterStatusInSlots_49to64
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusInSlots_49to64 = value
        End Set
    End Property
    ''' <summary>
    ''' The 8-slot input ranges split each 16-slot range in two; for example, 1to8 and 9to16
    ''' together span 1to16.
    ''' </summary>
    Public Property FilterStatusInSlots_1to8() As Boolean
        Get
            Return Me.mFilterStatusInSlots_1to8
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusInSlots_1to8 = value
        End Set
    End Property
    Public Property FilterStatusInSlots_9to16() As Boolean
        Get
            Return Me.mFilterStatusInSlots_9to16
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusInSlots_9to16 = value
        End Set
    End Property
    Public Property FilterStatusInSlots_17to24() As Boolean
        Get
            Return Me.mFilterStatusInSlots_17to24
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusInSlots_17to24 = value
        End Set
    End Property
    Public Property FilterStatusInSlots_25to32() As Boolean
        Get
            Return Me.mFilterStatusInSlots_25to32
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusInSlots_25to32 = value
        End Set
    End Property
    Public Property FilterStatusInSlots_33to40() As Boolean
        Get
            Return Me.mFilterStatusInSlots_33to40
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusInSlots_33to40 = value
        End Set
    End Property
    Public Property FilterStatusInSlots_41to48() As Boolean
        Get
            Return Me.mFilterStatusInSlots_41to48
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusInSlots_41to48 = value
        End Set
    End Property
    Public Property FilterStatusInSlots_49to56() As Boolean
        Get
            Return Me.mFilterStatusInSlots_49to56
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusInSlots_49to56 = value
        End Set
    End Property
    Public Property FilterStatusInSlots_57to64() As Boolean
        Get
            Return Me.mFilterStatusInSlots_57to64
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusInSlots_57to64 = value
        End Set
    End Property
    ''' <summary>
    ''' Matrix is a stored flag with no range in its name, and nothing here relates it to the
    ''' numbered ranges.
    ''' </summary>
    Public Property FilterStatusInSlots_Matrix() As Boolean
        Get
            Return Me.mFilterStatusInSlots_Matrix
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusInSlots_Matrix = value
        End Set
    End Property

    ''' <summary>
    ''' Output slot-range flags use the same layout as the input ones above and are fully
    ''' independent of them: setting an input flag never changes the output flag for the same range.
    ''' </summary>
    Private mFilterStatusOutSlots_1to64 As Boolean
    Private mFilterStatusOutSlots_1to16 As Boolean
    Private mFilterStatusOutSlots_17to32 As Boolean
    Private mFilterStatusOutSlots_33to48 As Boolean
    Private mFilterStatusOutSlots_49to64 As Boolean
    Private mFilterStatusOutSlots_1to8 As Boolean
    Private mFilterStatusOutSlots_9to16 As Boolean
    Private mFilterStatusOutSlots_17to24 As Boolean
    Private mFilterStatusOutSlots_25to32 As Boolean
    Private mFilterStatusOutSlots_33to40 As Boolean
    Private mFilterStatusOutSlots_41to48 As Boolean
    Private mFilterStatusOutSlots_49to56 As Boolean
    Private mFilterStatusOutSlots_57to64 As Boolean
    Private mFilterStatusOutSlots_Matrix As Boolean

    ''' <summary>
    ''' Stored, not derived, just like the input 1to64 flag.
    ''' </summary>
    Public Property FilterStatusOutSlots_1to64() As Boolean
        Get
            Return Me.mFilterStatusOutSlots_1to64
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusOutSlots_1to64 = value
        End Set
    End Property
    ''' <summary>
    ''' Output 16-slot ranges use the same boundaries as the input ones.
    ''' </summary>
    Public Property FilterStatusOutSlots_1to16() As Boolean
        Get
            Return Me.mFilterStatusOutSlots_1to16
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusOutSlots_1to16 = value
        End Set
    End Property
    Public Property FilterStatusOutSlots_17to32() As Boolean
        Get
            Return Me.mFilterStatusOutSlots_17to32
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusOutSlots_17to32 = value
        End Set
    End Property
    Public Property FilterStatusOutSlots_33to48() As Boolean
        Get
            Return Me.mFilterStatusOutSlots_33to48
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusOutSlots_33to48 = value
        End Set
    End Property
    Public Property FilterStatusOutSlots_49to64() As Boolean
        Get
            Return Me.mFilterStatusOutSlots_49to64
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusOutSlots_49to64 = value
        End Set
    End Property
    ''' <summary>
    ''' Output 8-slot ranges, two per 16-slot range; for example, 33to40 and 41to48 span 33to48.
    ''' </summary>
    Public Property FilterStatusOutSlots_1to8() As Boolean
        Get
            Return Me.mFilterStatusOutSlots_1to8
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusOutSlots_1to8 = value
        End Set
    End Property
    Public Property FilterStatusOutSlots_9to16() As Boolean
        Get
            Return Me.mFilterStatusOutSlots_9to16
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusOutSlots_9to16 = value
        End Set
    End Property
    Public Property FilterStatusOutSlots_17to24() As Boolean
        Get
            Return Me.mFilterStatusOutSlots_17to24
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusOutSlots_17to24 = value
        End Set
    End Property
    Public Property FilterStatusOutSlots_25to32() As Boolean
        Get
            Return Me.mFilterStatusOutSlots_25to32
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusOutSlots_25to32 = value
        End Set
    End Property
    Public Property FilterStatusOutSlots_33to40() As Boolean
        Get
            Return Me.mFilterStatusOutSlots_33to40
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusOutSlots_33to40 = value
        End Set
    End Property
    Public Property FilterStatusOutSlots_41to48() As Boolean
        Get
            Return Me.mFilterStatusOutSlots_41to48
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusOutSlots_41to48 = value
        End Set
    End Property
    Public Property FilterStatusOutSlots_49to56() As Boolean
        Get
            Return Me.mFilterStatusOutSlots_49to56
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusOutSlots_49to56 = value
        End Set
    End Property
    Public Property FilterStatusOutSlots_57to64() As Boolean
        Get
            Return Me.mFilterStatusOutSlots_57to64
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusOutSlots_57to64 = value
        End Set
    End Property
    ''' <summary>
    ''' Output Matrix flag, kept separately from the input Matrix flag.
    ''' </summary>
    Public Property FilterStatusOutSlots_Matrix() As Boolean
        Get
            Return Me.mFilterStatusOutSlots_Matrix
        End Get
        Set(ByVal value As Boolean)
            Me.mFilterStatusOutSlots_Matrix = value
        End Set
    End Property

#End Region


End Class

''' <summary>
''' Holds one device type with two counts side by side. It does no comparison itself, so whatever
''' check uses it reads NimDevQty and ProjDevQty and decides. It is Friend, so only code in this
''' assembly can create it.
''' </summary>
Friend Class DevCheckClass
    ''' <summary>
    ''' Defaults to the DeviceTypeId value 0 until set.
    ''' </summary>
    Private mDevType As DeviceTypeId
    ''' <summary>
    ''' Both counts start at 0 and accept any Integer, negatives included.
    ''' </summary>
    Private mNimDevQty As Integer
    Private mProjDevQty As Integer


#Region "Properties"


    Public Property DevType() As DeviceTypeId
        Get
            Return mDevType
        End Get
        Set(ByVal value As DeviceTypeId)
            mDevType = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; nothing here ties it to the number of devices of DevType anywhere else.
    ''' </summary>
    Public Property NimDevQty() As Integer
        Get
            Return mNimDevQty
        End Get
        Set(ByVal value As Integer)
            mNimDevQty = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of NimDevQty; equal values are not enforced.
    ''' </summary>
    Public Property ProjDevQty() As Integer
        Get
            Return mProjDevQty
        End Get
        Set(ByVal value As Integer)
            mProjDevQty = value
        End Set
    End Property


#End Region

End Class

''' <summary>
''' scene list name property and name property (no project XML)
''' </summary>
''' <remarks></remarks>
Public Class Scene_List_Entry_Class

    ''' <summary>
    ''' Both the in-memory list and Project_XML_Class.Project_Scene_List hold these entries. The
    ''' transfer methods and Compare copy or check all four properties one by one, so a new property
    ''' must be added to each of them.
    ''' </summary>
    Private mSceneName As String
    Private mSceneLockStatus As Boolean
    Private mSceneValidStatus As Boolean
    ''' <summary>
    ''' A new entry has the name and notes set to Nothing and both flags False; Scene_List_Class
    ''' sets all four explicitly whenever it creates one.
    ''' </summary>
    Private mSceneNotes As String

#Region "Properties"


    ''' <summary>
    ''' Stored as given; an entry counts as empty only when this exactly equals
    ''' Scene_List_Class.EMPTY_SCENE_NAME_STR.
    ''' </summary>
    Public Property SceneName() As String
        Get
            Return mSceneName
        End Get
        Set(ByVal value As String)
            mSceneName = value
        End Set
    End Property

    ''' <summary>
    ''' Scene_List_Class resets this to False whenever it renames or clears the entry.
    ''' </summary>
    Public Property SceneLockStatus() As Boolean
        Get
            Return Me.mSceneLockStatus
        End Get
        Set(ByVal value As Boolean)
            Me.mSceneLockStatus = value
        End Set
    End Property


    ''' <summary>
    ''' Set from the scene file's validation by VerifyAllProjectScenes and cleared by
    ''' InvalidateAllScenes.
    ''' </summary>
    Public Property SceneValidStatus() As Boolean
        Get
            Return Me.mSceneValidStatus
        End Get
        Set(ByVal value As Boolean)
            Me.mSceneValidStatus = value
        End Set
    End Property

    ''' <summary>
    ''' Kept when a scene is renamed on disk, but cleared when its file disappears.
    ''' </summary>
    Public Property SceneNotes() As String
        Get
            Return mSceneNotes
        End Get
        Set(ByVal value As String)
            mSceneNotes = value
        End Set
    End Property

#End Region

End Class
