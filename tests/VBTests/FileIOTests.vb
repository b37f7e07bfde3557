' Offline tests of the file IO library's project and scene jobs. They run against one local-mode
' network manager interface shared by every test. Each instance makes its own temporary folder and
' rebuilds the interface's device list as a single 6416i that is both control and clock master.
' Saved files are read back and sent to the interface through `RunTransfer`, which waits for the
' scene's transfer event. `Dispose` deletes the folder and gives the library back to the interface
' of any running program window.
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Pro64ANetUtil
Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64_A_Net_File_IO

''' <summary>
''' Project, scene and format-version jobs of the file IO library, run offline against the
''' network manager interface.
''' </summary>
Public Class FileIOTests
    Implements IDisposable

    ''' <summary>
    ''' Shared, so every test uses the same interface; the constructor clears and rebuilds its
    ''' device list each time.
    ''' </summary>
    Private Shared ReadOnly nmi As NetworkManagerInterface = StartNim()
    ''' <summary>
    ''' A GUID in "N" form (32 hex digits, no dashes) gives each test instance its own folder.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "FileIOTests" & Guid.NewGuid().ToString("N"))
    Private uiTable As UI_Device_Class

    Private Shared Function StartNim() As NetworkManagerInterface
        Dim n As New NetworkManagerInterface()
        n.ExecMode = ApiExecMode.API_EXEC_LOCAL_MODE
        Return n
    End Function

    Public Sub New()
        Directory.CreateDirectory(dir)
        ' The library is given this interface before each test, since `Dispose` may have handed it
        ' a program's interface.
        File_IO_DLL_Init(nmi)
        ' An offline network of one 6416i that is control and clock master. Read-only device flags
        ' are written in supervisor mode, as the program does when it builds devices offline.
        nmi.ClearDeviceList()
        nmi.ExecMode = ApiExecMode.API_EXEC_SUPERVISOR_MODE
        Dim dev As NMIDevice = nmi.CreateDeviceListItem(DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0, "6416i", Guid.NewGuid(), DateTime.Now)
        dev.CtrlMasterFlag = True
        dev.ClkMasterFlag = True
        nmi.ExecMode = ApiExecMode.API_EXEC_LOCAL_MODE
        ' Checks that both master flags took effect, so that the device is found as clock master
        ' and control master.
        Assert.True(MastersSet())
        uiTable = New UI_Device_Class()
        uiTable.Init()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
        ' A running program gets its own interface back in the library, as its start gave it.
        For Each f As Form In Application.OpenForms
            If TypeOf f Is IxsaBex.IxsaBexMDIParent Then File_IO_DLL_Init(CType(f, IxsaBex.IxsaBexMDIParent).NMI)
        Next
    End Sub

    ''' <summary>
    ''' Pumps the message loop (the scene transfer runs on a forms timer) until the condition holds.
    ''' </summary>
    Private Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim deadline As DateTime = DateTime.Now.AddSeconds(10)
        ' Pumps messages so that timer-driven transfers can progress; the wait gives up after 10
        ' seconds.
        While Not condition() AndAlso DateTime.Now < deadline
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        ' Returns the condition's final value, so a timeout turns into a failed assertion at the
        ' caller.
        Return condition()
    End Function

    Private Shared Function MastersSet() As Boolean
        ' `IndexOf` gives -1 for a master that is `Nothing` or not in the list, so this is true
        ' only when both masters are list members.
        Return nmi.DeviceList.IndexOf(nmi.ClockMasterDev) >= 0 AndAlso nmi.DeviceList.IndexOf(nmi.ControlMasterDev) >= 0
    End Function

    Private Shared Sub SetInputLabel(ByVal label As String)
        nmi.DeviceList(0).AudioInChans(0).Label = label
        Assert.True(WaitFor(Function() nmi.DeviceList(0).AudioInChans(0).Label = label))
    End Sub

    Private Shared Function RunTransfer(ByVal scene As Scene_XML_Class, ByVal start As Action) As DeviceTransferStatusType
        ' Starts as ongoing, so any status reported by the event ends the wait. If no event comes,
        ' `TRANSFER_ONGOING` is returned and the caller's assertion fails.
        Dim result As DeviceTransferStatusType = DeviceTransferStatusType.TRANSFER_ONGOING
        Dim handler As Scene_XML_Class.TransferSceneToNIMEventEventHandler = Sub(sts, errstr) result = sts
        AddHandler scene.TransferSceneToNIMEvent, handler
        start()
        WaitFor(Function() result <> DeviceTransferStatusType.TRANSFER_ONGOING)
        ' The handler is removed so that a later transfer on the same scene object cannot write
        ' into this test's result.
        RemoveHandler scene.TransferSceneToNIMEvent, handler
        Return result
    End Function

    <Fact>
    Public Sub ProjectSavedAndOpenedGivesSameDevicesAndSettings()
        Dim original As NMIDevice = nmi.DeviceList(0)
        Dim deviceId As Guid = original.UniqueId
        SetInputLabel("Kick")
        Dim proj As New Project_XML_Class()
        proj.TransferProjectFromNIM(Of Project_XML_Class)(New Form() {})
        Dim file As String = Path.Combine(dir, "Test.nmp")
        proj.SaveToXML(file)

        ' Open it offline as the program does: rebuild the network from the project, then send it.
        uiTable.RemoveAll()
        Dim opened As Project_XML_Class = proj.LoadFromXml(Of Project_XML_Class)(file)
        nmi.ExecMode = ApiExecMode.API_EXEC_SUPERVISOR_MODE
        ' Rebuilding the devices writes read-only flags, so it runs in supervisor mode, as the
        ' constructor does.
        opened.SceneZeroTag.CreateNimDeviceList()
        nmi.ExecMode = ApiExecMode.API_EXEC_LOCAL_MODE
        uiTable.Init().TransferFromFileIO(opened)
        Assert.Equal(DeviceTransferStatusType.TRANSFER_SUCCESS, RunTransfer(opened.SceneZeroTag, Sub() opened.TransferProjectToNIM()))

        Assert.Equal(1, nmi.DeviceList.Count)
        Assert.Equal(DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0, nmi.DeviceList(0).TypeId)
        Assert.Equal(deviceId, nmi.DeviceList(0).UniqueId)
        Assert.True(nmi.DeviceList(0).CtrlMasterFlag)
        Assert.Equal("Kick", nmi.DeviceList(0).AudioInChans(0).Label)
    End Sub

    <Fact>
    Public Sub SceneSavedFromNimAndRecalledRestoresChannelSettings()
        SetInputLabel("Vocal")
        Dim scene As New Scene_XML_Class()
        scene.TransferSceneFromNIM(Of Scene_XML_Class)(False)
        Dim file As String = Path.Combine(dir, "Scene01.nms")
        scene.SaveToXML(file)
        SetInputLabel("Changed")

        Dim recalled As Scene_XML_Class = scene.LoadFromXml(Of Scene_XML_Class)(file)
        ' Any status ranked below `VALIDATION_ERROR` (warnings included) is accepted before
        ' recall.
        Assert.True(recalled.ValidateScene(False) < ValidationStsType.VALIDATION_ERROR)
        Assert.Equal(DeviceTransferStatusType.TRANSFER_SUCCESS, RunTransfer(recalled, Sub() recalled.TransferSceneToNIM(False)))
        Assert.Equal("Vocal", nmi.DeviceList(0).AudioInChans(0).Label)
    End Sub

    <Fact>
    Public Sub FileOfNewerFormatIsRefused()
        Dim file As String = Path.Combine(dir, "Newer.nmp")
        Dim newer As Version = GetCurrentDLLFileFormatVersionID()
        ' Bumping the major version guarantees the file is newer than anything the library writes.
        newer = New Version(newer.Major + 1, 0, 0, 0)
        ' A minimal project file holding only the format tag, which the library checks before
        ' loading the rest.
        IO.File.WriteAllText(file, "<?xml version=""1.0""?><Project_XML_Class><FileFormatIDTag>" & newer.ToString() & "</FileFormatIDTag></Project_XML_Class>")
        Dim proj As New Project_XML_Class()
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() proj.LoadFromXml(Of Project_XML_Class)(file))
        Assert.Contains("newer version", ex.Message)
    End Sub
End Class
