Imports Pro64AnetNim.DataInterface.NetworkManager
Imports Pro64_A_Net_File_IO
Imports IxsaBex.IxsaBexMDIParent

''' <summary>
''' Opens, restores, refreshes and closes windows inside the main window. Every window is found
''' again by its Name, so each path that creates a form sets Name before Show.
''' </summary>
Module IxsaBexMDIChildFormsUtil
    ''' <summary>
    ''' Computed once, from the main window's size at the moment the module is first used.
    ''' </summary>
    Private newDeviceFormXLocation As Integer = CInt(IxsaBexMDIParent.Width * 0.25)
    Private newDeviceFormYLocation As Integer = CInt(IxsaBexMDIParent.Height * 0.25)
    Private newApplicationFormXLocation As Integer = 0
    Private newApplicationFormYLocation As Integer = 0

    ''' <summary>
    ''' Only visible child windows are closed; hidden ones stay in MdiChildren untouched.
    ''' </summary>
    Friend Sub IxsaBexMDIChildFormsUtil_CloseAllChildForms()
        For Each childItem As Form In IxsaBexMDIParent.MdiChildren
            If (childItem.Visible) Then
                childItem.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Recomputed from the main window's current width on every call, so each new device window
    ''' opens a quarter of the way across. With a width of 1200, Left becomes 300.
    ''' </summary>
    Private Function getNewDeviceFormXLocation() As Integer
        getNewDeviceFormXLocation = CInt(IxsaBexMDIParent.Width * 0.25)
    End Function

    Private Sub incrementNewDeviceFormXLocation()
    End Sub

    ''' <summary>
    ''' The height counterpart: a main window 800 high gives Top 200.
    ''' </summary>
    Private Function getNewDeviceFormYLocation() As Integer
        getNewDeviceFormYLocation = CInt(IxsaBexMDIParent.Height * 0.25)
    End Function
    Private Sub incrementNewDeviceFormYLocation()
    End Sub

    ''' <summary>
    ''' Returns the first child window whose Name equals the given string, or Nothing when none
    ''' does. The open methods below treat Nothing as the signal to create a new window, so this
    ''' lookup is what keeps one window per device or view.
    ''' </summary>
    Private Function IxsaBexMDIChildFormsUtil_GetLoadedFormReference(ByVal childFormNameString As String) As Form
        'Form that was populated via file loader.
        Dim loadedChildForm As Form = Nothing

        For Each mdiChildItem As Form In IxsaBexMDIParent.MdiChildren
            If (mdiChildItem.Name = childFormNameString) Then
                loadedChildForm = mdiChildItem
                Exit For
            End If
        Next
        Return loadedChildForm
    End Function
    ''' <summary>
    ''' Function used to acquire the new MDI child form to be opened by the DeviceDetailsChildwindow. This 
    ''' function has knowledge for each MDI Device Details child window that exists.
    ''' </summary>
    ''' <remarks>
    '''  Risk: NMIDeviceTypeIdEnum not in sync with our child form set.
    ''' </remarks>
    Private Function IxsaBexMDIChildFormsUtil_GetNewDeviceDetailsForm _
        (ByVal deviceDataSource As NMIDevice) As Form

        ' Stays Nothing for a null device, for a type with no matching window, and after the
        ' not-supported message; callers then show nothing.
        Dim newDeviceDetailsForm As Form = Nothing

        If Not deviceDataSource Is Nothing Then
            ' Select Case takes the first Case that matches, so each type id reaches exactly one
            ' branch.
            Select Case deviceDataSource.TypeId
                Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_IN_0
                    newDeviceDetailsForm = New InputDevicePodChildForm(deviceDataSource)
                Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ANALOG_OUT_0
                    newDeviceDetailsForm = New OutputDevicePodChildForm(deviceDataSource)
                Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_DIGITAL_IN_OUT_0

                    ' CQI-395, Bug Fix: PHANTOM DIO Device Window In Network Mode Opens Up in a Clear State (Should Only be Used for Infrastructure)
                    ' Note the name DIO-AES SCENE LOADER TX device is not being used since the DIO-1RU 2ASI 4CHD AES TX hardware can do everthing the scene loader can do.
                    newDeviceDetailsForm = New DIODevicePodChildForm(deviceDataSource)
                Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_MERGER_0, Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_MERGER_1
                    '  MH-10(USB) & VDC devices have been combined as part of release 2.0; effective 18Jul2010
                    '  - Network Manager (MH-10USB) device window cannot communicate with Digital Routers that are
                    '    populated by VDC blocks; although they are part of the A-Net network once they have a firmware
                    '    upgrade.
                    newDeviceDetailsForm = New MH10DevicePodChildForm(deviceDataSource)
                Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ASI_0
                    ' Change from single Audinate audio card MH-2ASI to the MERGING Hapi AVB audio card MH-2ASI.
                    newDeviceDetailsForm = New ASIDevicePodChildForm(deviceDataSource)
                Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_MIC_IN_0
                    newDeviceDetailsForm = New MicPreDevicePodChildForm(deviceDataSource)
                Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_REMOTE_CONTROL_INTERFACE_0
                    newDeviceDetailsForm = New RCIDeviceChildForm(deviceDataSource)
                Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_0, Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CONSOLE_CARD_1
                    ' Y2MY8 and RMMH8 share this branch; the window class is chosen from the
                    ' device's mode flag at the moment the window is created.
                    If deviceDataSource.Y2My16ModeFlag = True Then
                        newDeviceDetailsForm = New Y2MY16DevicePodChildForm(deviceDataSource)
                    Else
                        newDeviceDetailsForm = New Y2MY08DevicePodChildForm(deviceDataSource)
                    End If
                ' Remote control utility for All Frame chassis (I/O device not instantiated in this device window form).
                Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_ALLFRAME_0
                    newDeviceDetailsForm = New AllFrameDevicePodChildForm(deviceDataSource)
                Case Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_UNDEFINED, _
                     Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_CHIPSET_0, _
                     Pro64ANetUtil.DeviceTypeId.DEVICE_TYPE_MIXER_0
                    ' The first form in Application.OpenForms owns the message box, and the
                    ' function then returns Nothing.
                    Dim window As Form = System.Windows.Forms.Application.OpenForms(0)
                    NetworkManagerMessageBox.ShowMB(window,
                        DeviceTypeUtil.GetDeviceTypeDisplayStringFromID(deviceDataSource.TypeId) & " not supported.", "Device Type Not Supported", NMMessageBoxButtons.OK, NMMessageBoxIcon.Information)
            End Select
        End If

        Return newDeviceDetailsForm
    End Function
    ''' <summary>
    ''' Opens a device window at the default position in Normal state, or brings an existing one
    ''' forward. It works on the device returned by nmi.GetPersistentDevReference, not on givenDev
    ''' itself, and does nothing when that call returns Nothing.
    ''' </summary>
    Friend Sub IxsaBexMDIChildFormsUtil_OpenDeviceDetailsChildWindow(ByVal nmi As NetworkManagerInterface, ByVal givenDev As NMIDevice)

        Dim loadedChildForm As Form = Nothing
        Dim deviceDetailsFormName As String = ""

        ' This call sits outside the Try, so an exception from it reaches the caller instead of
        ' the catch handler below.
        Dim persitentDev As Pro64AnetNim.DataInterface.NetworkManager.NMIDevice = nmi.GetPersistentDevReference(givenDev)
        Try
            If (Not persitentDev Is Nothing) Then
                '  Get device details window name from device instance from the UTIL. Do not extract form name/title information from interface methods. 
                deviceDetailsFormName = DeviceDetailsUtil.DeviceDetailsUtil_GetDeviceWindowFormName(persitentDev)

                ' The window name is derived from the device, so a second request for the same
                ' device finds the first window instead of opening another.
                loadedChildForm = IxsaBexMDIChildFormsUtil_GetLoadedFormReference(deviceDetailsFormName)
                If (Not loadedChildForm Is Nothing) Then
                    '  After boot up condition, call form restore function that accounts for specific state data... 
                    loadedChildForm.Visible = True
                    loadedChildForm.Activate()
                    ' An existing window is always put back to Normal, even if it was minimised or
                    ' maximised.
                    loadedChildForm.WindowState = FormWindowState.Normal
                Else
                    ' A new window is named before it is shown, so later lookups by name can find
                    ' it.
                    loadedChildForm = IxsaBexMDIChildFormsUtil_GetNewDeviceDetailsForm(persitentDev)
                    If Not loadedChildForm Is Nothing Then
                        loadedChildForm.Name = deviceDetailsFormName
                        ' Setting MdiParent before Show keeps the window inside the main window.
                        loadedChildForm.MdiParent = IxsaBexMDIParent
                        loadedChildForm.Left = getNewDeviceFormXLocation()
                        loadedChildForm.Top = getNewDeviceFormYLocation()
                        incrementNewDeviceFormXLocation()
                        incrementNewDeviceFormYLocation()
                        loadedChildForm.Show()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception while opening or showing is posted through the catch handler as
            ' unhandled and verbose, and the sub then returns normally; a window created before
            ' the failure may remain open.
            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Handles Device Details Window form instantiation w/form navigation parameter settings.
    ''' </summary>
    Friend Sub IxsaBexMDIChildFormsUtil_OpenDeviceDetailsChildWindow(ByVal deviceDataSource As NMIDevice, ByVal formNormalLocation As Point, _
                                                                                 ByVal formNormalSize As Size, ByVal formActualLocation As Point, _
                                                                                 ByVal formWindowState As FormWindowState)

        ' Uses the same find-or-create flow as the overload above, but window state and position
        ' come from saved values instead of defaults.
        Dim loadedChildForm As Form = Nothing
        Dim deviceDetailsFormName As String = ""

        Try
            If Not deviceDataSource Is Nothing Then
                '  Get device details window name from device instance from the UTIL. Do not extract form name/title information from interface methods. 
                deviceDetailsFormName = DeviceDetailsUtil.DeviceDetailsUtil_GetDeviceWindowFormName(deviceDataSource)

                loadedChildForm = IxsaBexMDIChildFormsUtil_GetLoadedFormReference(deviceDetailsFormName)
                If Not loadedChildForm Is Nothing Then
                    '  After boot up condition, call form restore function that accounts for specific state data... 
                    loadedChildForm.Visible = True
                    loadedChildForm.Focus()
                    ' For a window that is already open, the saved state is applied first, then
                    ' formActualLocation.
                    loadedChildForm.WindowState = formWindowState

                    loadedChildForm.Location = formActualLocation

                Else
                    loadedChildForm = IxsaBexMDIChildFormsUtil_GetNewDeviceDetailsForm(deviceDataSource)
                    If Not loadedChildForm Is Nothing Then
                        loadedChildForm.Name = deviceDetailsFormName
                        loadedChildForm.MdiParent = IxsaBexMDIParent
                        ' A newly created window takes formNormalLocation rather than
                        ' formActualLocation, then the saved state, and only then Show.
                        loadedChildForm.Location = formNormalLocation
                        loadedChildForm.WindowState = formWindowState

                        loadedChildForm.Show()
                    End If
                End If
            End If
        Catch ex As Exception
            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Function used to acquire the new MDI child form to be opened.  
    ''' This function has knowledge for each MDI child window that exists.
    ''' </summary>
    Private Function IxsaBexMDIChildFormsUtil_GetNewApplicationSpecificForm(ByVal formNameString As String) As Form
        Dim newApplicationSpecificForm As Form = Nothing

        ' VB treats Nothing as equal to "", so a null name also lands here; in both cases the
        ' message is shown and Nothing is returned.
        If formNameString = "" Then
            NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent,
            "Form name cannot be empty (" & Chr(34) & ") string", "Application Form Not Supported", NMMessageBoxButtons.OK, NMMessageBoxIcon.Information)
        Else
            ' Matching ignores case, because ToUpper is applied to both sides. Each Case reads
            ' Name from a VB default form instance, which is created on first access, so a match
            ' returns that default instance rather than a new object.
            Select Case formNameString.ToUpper
                Case EventLogChildForm.Name.ToUpper
                    newApplicationSpecificForm = EventLogChildForm
                Case NetworkOverview1ChildForm.Name.ToUpper
                    newApplicationSpecificForm = NetworkOverview1ChildForm
                Case SceneManagerChildForm.Name.ToUpper
                    newApplicationSpecificForm = SceneManagerChildForm
                Case VDCPodChildForm.Name.ToUpper
                    newApplicationSpecificForm = VDCPodChildForm
                Case AudioSlotManagerPodChildForm.Name.ToUpper
                    newApplicationSpecificForm = AudioSlotManagerPodChildForm
                Case Else
                    NetworkManagerMessageBox.ShowMB(IxsaBexMDIParent,
                       formNameString & " not supported.", "Application Form Not Supported", NMMessageBoxButtons.OK, NMMessageBoxIcon.Information)
            End Select
        End If

        Return newApplicationSpecificForm
    End Function

    ''' <summary>
    ''' Handles application specific window form instantiation.
    ''' </summary>
    Friend Sub IxsaBexMDIChildFormsUtil_ApplicationSpecificChildWindow _
        (ByVal formNameString As String)
        ' Opens a view window in Normal state or brings an existing one forward; unlike device
        ' windows, it is looked up directly by the caller's string.
        Dim loadedChildForm As Form = Nothing
        Dim applicationSpecificFormName As String = ""

        Try
            ' Get form name from string object
            applicationSpecificFormName = formNameString
            loadedChildForm = IxsaBexMDIChildFormsUtil_GetLoadedFormReference(applicationSpecificFormName)
            If Not loadedChildForm Is Nothing Then
                '  After boot up condition, call form restore function that accounts for specific state data... 
                loadedChildForm.Visible = True
                loadedChildForm.Focus()
                loadedChildForm.WindowState = FormWindowState.Normal
            Else
                loadedChildForm = IxsaBexMDIChildFormsUtil_GetNewApplicationSpecificForm(applicationSpecificFormName)
                If Not loadedChildForm Is Nothing Then
                    loadedChildForm.MdiParent = IxsaBexMDIParent
                    ' Name is set to the caller's spelling, which can differ in case from the
                    ' form's own name because the match above ignores case. For example,
                    ' "eventlogchildform" yields a window named "eventlogchildform", and later
                    ' lookups compare against that string.
                    loadedChildForm.Name = applicationSpecificFormName
                    loadedChildForm.Show()
                End If
            End If
        Catch ex As Exception
            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    '******************* Virtual Interface Helper Functions ************************

    ''' <summary>
    ''' Handles application specific window form instantiation w/form navigation parameter settings.
    ''' </summary>
    Friend Sub IxsaBexMDIChildFormsUtil_ApplicationSpecificChildWindow _
        (ByVal formNameString As String, _
         ByVal formNormalLocation As Point, _
         ByVal formNormalSize As Size, _
         ByVal formActualLocation As Point, _
         ByVal formWindowState As FormWindowState)

        ' Applies saved size, location and state to an existing or newly created view window when
        ' a project layout is restored.
        Dim loadedChildForm As Form = Nothing
        Dim applicationSpecificFormName As String = ""

        Try
            ' Get form name from string object
            applicationSpecificFormName = formNameString
            loadedChildForm = IxsaBexMDIChildFormsUtil_GetLoadedFormReference _
                (applicationSpecificFormName)
            ' For a window that is already open, the order is size, then location, then state,
            ' then Visible and Focus.
            If Not loadedChildForm Is Nothing Then
                ' Set normal size (only if form border style is based on the bit map layout (sizable) style.
                If formNormalSize.Width > 0 AndAlso _
                    formNormalSize.Height > 0 AndAlso _
                    loadedChildForm.FormBorderStyle = FormBorderStyle.Sizable Then

                    ' Size is applied only when both saved dimensions are positive and the window
                    ' is sizable. An entry with zero or reversed edges keeps the window's current
                    ' size.
                    loadedChildForm.Size = formNormalSize
                End If
                '  Seems better to have already location data set that is not form state specific.
                ' Set normal location
                loadedChildForm.Location = formNormalLocation
                '  After boot up condition, call form restore function that accounts for specific state data... 
                loadedChildForm.WindowState = formWindowState
                ' The window is shown and focused only after its geometry and state are set.
                loadedChildForm.Visible = True
                loadedChildForm.Focus()
            Else
                loadedChildForm = IxsaBexMDIChildFormsUtil_GetNewApplicationSpecificForm _
                    (applicationSpecificFormName)
                If Not loadedChildForm Is Nothing Then
                    loadedChildForm.MdiParent = IxsaBexMDIParent
                    loadedChildForm.Name = applicationSpecificFormName
                    ' Set normal size (only if form border style is based on the bit map layout (sizable) style.
                    If formNormalSize.Width > 0 AndAlso _
                        formNormalSize.Height > 0 AndAlso _
                        loadedChildForm.FormBorderStyle = FormBorderStyle.Sizable Then

                        ' The same size rule applies to a newly created window.
                        loadedChildForm.Size = formNormalSize

                    End If
                    '  Seems better to have already location data set that is not form state specific.
                    ' Set normal location
                    loadedChildForm.Location = formNormalLocation
                    ' After boot up condition, call form restore function that accounts for specific state data... 
                    loadedChildForm.WindowState = formWindowState
                    ' Show comes last, after name, parent, size, location and state are all set.
                    loadedChildForm.Show()
                End If
            End If
        Catch ex As Exception
            NetworkManagerCatchHandlerUtil.NetworkManagerCatchHandlerUtil_PostExceptionMessage(NetworkManagerCatchHandlerUtil.CatchHandlerTypeId.UNHANDLED_EXCEPTION, NetworkManagerCatchHandlerUtil.EventLogBrevityId.VERBOSE, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Restores a saved project layout. For each valid saved entry, a device window is matched to a
    ''' device by unique id and a view window by name. Afterwards, the entry marked as in focus is
    ''' activated. Entries whose device is not in the list are skipped without a message.
    ''' </summary>
    Friend Sub IxsaBexMDIChildFormsUtil_ProjectLoadOpenChildForms(ByVal projectData As Project_XML_Class, _
                                                                              ByVal nimDeviceList As NMIDeviceList)

        Dim formIdx As Integer

        ' An empty form list skips the loop entirely; invalid entries are skipped one by one.
        For formIdx = 0 To projectData.NetworkManagerForms.Count - 1
            '   Vaild defined device data form?
            If projectData.NetworkManagerForms.Item(formIdx).validTag Then
                Dim formName As String = projectData.NetworkManagerForms.Item(formIdx).formNameTag
                Dim deviceDetailsWindowFlag As Boolean = projectData.NetworkManagerForms.Item(formIdx).devDetailFormFlagTag
                Dim formNormalizedLocation As New Point(projectData.NetworkManagerForms.Item(formIdx).leftNormalizedTag, _
                                                        projectData.NetworkManagerForms.Item(formIdx).topNormalizedTag)
                ' Size is derived from the saved edges: left 100, right 700, top 50 and bottom 450
                ' give 600 by 400. Reversed edges give a negative dimension, which the size rule
                ' in the view path ignores.
                Dim formNormalizedSize As New Size(projectData.NetworkManagerForms.Item(formIdx).rightNormalizedTag - _
                                     projectData.NetworkManagerForms.Item(formIdx).leftNormalizedTag, _
                                     projectData.NetworkManagerForms.Item(formIdx).bottomNormalizedTag - _
                                     projectData.NetworkManagerForms.Item(formIdx).topNormalizedTag)
                ' The actual position is kept apart from the normalized one because the device
                ' path uses it for windows that are already open.
                Dim formActualLocation As New Point(projectData.NetworkManagerForms.Item(formIdx).formPosTag.X, _
                                    projectData.NetworkManagerForms.Item(formIdx).formPosTag.Y)
                ' The stored state is assigned straight to FormWindowState.
                Dim WindowState As Windows.Forms.FormWindowState = projectData.NetworkManagerForms.Item(formIdx).stateTag

                '  Include form position 
                If deviceDetailsWindowFlag Then
                    '  Substring length is unique id length; NOT device insertion location #... Example:
                    '  SW1_632FF338-D551-4D9A-831E-4A3E4F2D2BD0
                    Dim devUniqueIdStringFromFormName As String = formName.Substring(0, IxsaBexConstants.pro64UniqueIDStringLength)
                    ' The first pro64UniqueIDStringLength characters of the saved form name, 36
                    ' for a Guid in its default format, are compared with each device's
                    ' UniqueId.ToString. The name must be at least that long, or Substring throws,
                    ' and that exception is not caught in this sub.
                    For dataSourceDeviceIdx As Integer = 0 To nimDeviceList.Count - 1
                        ' Only the first matching device is used; with no match, the saved window
                        ' is not reopened.
                        If devUniqueIdStringFromFormName = nimDeviceList.Item(dataSourceDeviceIdx).UniqueId.ToString Then
                            IxsaBexMDIChildFormsUtil_OpenDeviceDetailsChildWindow( _
                                nimDeviceList.Item(dataSourceDeviceIdx), _
                                formNormalizedLocation, _
                                formNormalizedSize, _
                                formActualLocation, _
                                WindowState)
                            Exit For
                        End If
                    Next
                Else
                    '  Filter the network manager application forms from the device details windows. Device details windows are already 
                    '  opened at this point and only the Network Manager (NetworkManagerApplicationLogic) defined window forms will be 
                    '  relevant.
                    Dim applicationFormName As String = projectData.NetworkManagerForms.Item(formIdx).formNameTag
                    IxsaBexMDIChildFormsUtil_ApplicationSpecificChildWindow _
                        (applicationFormName, _
                             formNormalizedLocation, _
                             formNormalizedSize, _
                             formActualLocation, _
                             WindowState)
                End If
            End If
        Next

        ' This is an index into the saved form list, not into MdiChildren.
        Dim activeChildFormIdx As Integer = projectData.FormInFocusIdxTag

        '   In range?
        If activeChildFormIdx < projectData.NetworkManagerForms.Count Then
            ' Every visible child whose Name matches the saved focus entry is activated. This
            ' happens after all windows are open, so the focused one ends up in front.
            Dim formInFocusName As String = projectData.NetworkManagerForms.Item(activeChildFormIdx).formNameTag
            For Each mDIItem As Form In IxsaBexMDIParent.MdiChildren
                '   Visible forms only...
                If mDIItem.Visible AndAlso _
                    mDIItem.Name = formInFocusName Then

                    mDIItem.Activate()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Refresh data grids; for network overview and Single Device
    ''' Schedule pane groups, show current preset info (name, 
    ''' desc., author),  configuration status text &amp; LED Lamp(s)
    ''' (when available).
    ''' </summary>
    ''' <remarks>
    ''' Prerequisties:
    ''' Setup MDI application event handlers.
    ''' </remarks>
    Friend Sub IxsaBexMDIChildFormsUtil_RefreshChildFormDataGrids()
        ' Only visible children are refreshed. Device windows, including any class deriving from
        ' DevicePodChildForm, reload their default preset data, and the scene manager resets its
        ' grid; all other windows are left as they are.
        For Each mdiChildItem As Form In IxsaBexMDIParent.MdiChildren
            If mdiChildItem.Visible Then
                If TypeOf mdiChildItem Is DevicePodChildForm Then
                    Dim deviceChildForm As DevicePodChildForm = CType(mdiChildItem, DevicePodChildForm)
                    deviceChildForm.LoadDefaultPresetData()
                ElseIf TypeOf mdiChildItem Is SceneManagerChildForm Then
                    Dim sceneMgrChildForm As SceneManagerChildForm = CType(mdiChildItem, SceneManagerChildForm)
                    sceneMgrChildForm.InitializeSceneManagerDataGridViewDefaultSettings()
                End If
            End If
        Next
    End Sub

End Module
