''' <summary>
''' Project scene list
''' </summary>
''' <remarks></remarks>
Public Class Scene_List_Class

    Public Enum SceneListCompareSts As Byte
        IDENTICAL = 0
        DIFFERENT = 1
    End Enum

    'Directory
    Public Const DIRECTORY_NAME_PROJECT_SCENES As String = "Project Scenes"
    ''' <summary>
    ''' Marks a slot as holding no scene; VerifyAllProjectScenes and Compare test it by exact string
    ''' equality, spaces included, so editing it makes saved empty slots look like named scenes.
    ''' </summary>
    Public Const EMPTY_SCENE_NAME_STR As String = " - Empty - " 'must be same as Scene_Info_Class.EMPTY_SCENE_NAME_STR

    ''' <summary>
    ''' The loops below hard-code 0 To 98 instead of using this constant, so a change here needs
    ''' every loop changed too.
    ''' </summary>
    Public Const MAX_PROJECT_SCENE_NUM As Integer = 99

    ''' <summary>
    ''' Index 0 holds scene 1 and index 98 holds scene 99. The list starts empty, so Init must run
    ''' before any method that indexes it.
    ''' </summary>
    Private mProjScenes As New List(Of Scene_List_Entry_Class)

    Public Sub Init()

        If ProjScenes.Count > 0 Then
            ProjScenes.Clear()
        End If

        For i As Integer = 0 To 98
            ProjScenes.Add(New Scene_List_Entry_Class)

            ProjScenes(i).SceneName = EMPTY_SCENE_NAME_STR
            ProjScenes(i).SceneLockStatus = False
            ProjScenes(i).SceneValidStatus = False
            ProjScenes(i).SceneNotes = ""

        Next
    End Sub

    ''' <summary>
    ''' Copies the first min(count, 99) file entries into the existing entries by position. With 40
    ''' file entries, indexes 40 to 98 keep their old values, so call Init first for a clean start.
    ''' </summary>
    Public Sub TransferFromFileIO(ByVal p As Project_XML_Class)

        Dim projQty As Integer = p.Project_Scene_List.Count
        If projQty > MAX_PROJECT_SCENE_NUM Then
            projQty = MAX_PROJECT_SCENE_NUM
        End If

        For ctr As Integer = 0 To (projQty - 1)
            ' A failure at one index shows a message and continues with the next index.
            Try
                ProjScenes(ctr).SceneLockStatus = p.Project_Scene_List(ctr).SceneLockStatus
                ProjScenes(ctr).SceneName = p.Project_Scene_List(ctr).SceneName
                ProjScenes(ctr).SceneNotes = p.Project_Scene_List(ctr).SceneNotes
                ProjScenes(ctr).SceneValidStatus = p.Project_Scene_List(ctr).SceneValidStatus

            Catch ex As Exception
                MsgBox("Scene_List_Class.TransferFromFileIO Exception.  " & _
                       "REPORT THIS ERROR! ")
                Console.Write("Scene_List_Class.TransferFromFileIO Exception")

            End Try

        Next ctr

    End Sub

    ''' <summary>
    ''' Rebuilds the file list as 99 new copies, so a Compare against it right after finds 99
    ''' entries and no difference.
    ''' </summary>
    Public Sub TransferToFileIO(ByVal p As Project_XML_Class)

        If p.Project_Scene_List.Count > 0 Then
            p.Project_Scene_List.Clear()
        End If

        For i As Integer = 0 To 98
            Try
                p.Project_Scene_List.Add(New Scene_List_Entry_Class)

                p.Project_Scene_List(i).SceneLockStatus = ProjScenes(i).SceneLockStatus
                p.Project_Scene_List(i).SceneName = ProjScenes(i).SceneName
                p.Project_Scene_List(i).SceneNotes = ProjScenes(i).SceneNotes
                p.Project_Scene_List(i).SceneValidStatus = ProjScenes(i).SceneValidStatus

            Catch ex As Exception
                MsgBox("Scene_List_Class.TransferToFileIO Exception.  " & _
                       "REPORT THIS ERROR! ")
                Console.Write("Scene_List_Class.TransferToFileIO Exception")

            End Try


        Next
    End Sub

    ''' <summary>
    ''' For each number 1 to 99, takes the scene name from a file Scene_NN_&lt;name&gt;.nms in the
    ''' scene folder, loads that file and sets the valid flag. Returns the warning when any entry
    ''' was renamed or cleared, the directory error when the folder is missing, and success
    ''' otherwise, even if only validity changed.
    ''' </summary>
    Public Function VerifyAllProjectScenes(ByVal projPath As String) As ValidationStsType

        Dim sceneListSts As ValidationStsType = ValidationStsType.VALIDATION_SUCCESS
        Dim sceneXml As New Scene_XML_Class
        Dim sceneDir As String = IO.Path.Combine(projPath, DIRECTORY_NAME_PROJECT_SCENES)
        Dim i As Integer
        Dim sceneXmlFiles As System.IO.FileInfo()
        Dim sceneXmlEntry As System.IO.FileInfo
        Dim name As String
        Dim xmlFilename As String
        Dim sceneNum As String
        Dim filenameStartPos As Integer
        Dim filenameEndPos As Integer
        Dim projXmlSts As ValidationStsType

        If System.IO.Directory.Exists(sceneDir) Then

            Dim sceneXmlDirInfo As New System.IO.DirectoryInfo(sceneDir)
            sceneXmlFiles = sceneXmlDirInfo.GetFiles()

            'iterate through all project scenes and check whether a scene xml file exists and if so,
            'determine the scenes name 
            For sceneIdx As Integer = 0 To 98
                'default values
                name = EMPTY_SCENE_NAME_STR
                xmlFilename = ""
                ' Index 0 gives "1", padded to "01"; index 98 gives "99".
                sceneNum = (sceneIdx + 1).ToString

                If sceneIdx < 9 Then
                    'add leading zero for displaynames
                    sceneNum = "0" & sceneNum
                End If

                Try
                    'iterate through scene xml files under \Projects\<ProjectName>\Project Scenes\
                    For Each sceneXmlEntry In sceneXmlFiles
                        ' Only the prefix and the extension are checked, and the first matching
                        ' file that GetFiles returns wins.
                        If sceneXmlEntry.Name.StartsWith("Scene_" & sceneNum & _
                                                         "_") And _
                           sceneXmlEntry.Name.EndsWith(".nms") Then

                            ' For "Scene_05_Lobby.nms" (18 characters) the search from 6 skips the
                            ' underscore at 5 and finds the one at 8. So the start is 9, the end
                            ' is 18 - 4 = 14, and the name is Substring(9, 5) = "Lobby". Any later
                            ' underscores stay in the name.
                            xmlFilename = sceneXmlEntry.Name

                            'find the 2nd occurrence of the "_" separator
                            filenameStartPos = xmlFilename.IndexOf("_", 6) + 1
                            filenameEndPos = xmlFilename.Length - 4
                            '4 = length of ".nms"

                            name = xmlFilename.Substring(filenameStartPos, filenameEndPos - filenameStartPos)
                            GoTo FOUND_FILE    'stop ForEach loop if we found our scene file
                        End If
                    Next

                Catch ex As Exception
                    ' The exception propagates and the remaining numbers go unchecked; entries
                    ' already handled keep their changes.
                    System.Console.WriteLine("Scene_List_Class.VerifyAllProjectScenes EXCEPTION ")
                    Throw ex
                End Try

FOUND_FILE:
                ' Reached when no file matched, or when a file's name part is the placeholder
                ' itself. A named entry is then cleared, notes included, and counts as a
                ' difference. "Scene_05_.nms" gives an empty name, which is not the placeholder
                ' and takes the Else branch.
                If name = EMPTY_SCENE_NAME_STR Then
                    'project scene name should be empty
                    If Not ProjScenes(sceneIdx).SceneName = EMPTY_SCENE_NAME_STR Then
                        ProjScenes(sceneIdx).SceneName = EMPTY_SCENE_NAME_STR
                        ProjScenes(sceneIdx).SceneLockStatus = False
                        ProjScenes(sceneIdx).SceneValidStatus = False
                        ProjScenes(sceneIdx).SceneNotes = ""
                        sceneListSts = ValidationStsType.VALIDATION_WARNING_SCENES_DIFFER
                    End If
                Else
                    ' A new name resets the lock and valid flags but keeps the notes.
                    If Not ProjScenes(sceneIdx).SceneName = name Then
                        ProjScenes(sceneIdx).SceneName = name
                        ProjScenes(sceneIdx).SceneLockStatus = False
                        ProjScenes(sceneIdx).SceneValidStatus = False
                        sceneListSts = ValidationStsType.VALIDATION_WARNING_SCENES_DIFFER
                    End If
                    ' Runs for every matched file, so validity is refreshed on each call.
                    ' Exceptions here are not caught and end the scan.
                    sceneXml = sceneXml.LoadFromXml(Of Scene_XML_Class)(IO.Path.Combine(sceneDir, xmlFilename))
                    projXmlSts = sceneXml.ValidateScene(False)
                    ' Statuses below 10 set the flag and others clear it; the method's result is
                    ' unaffected.
                    If projXmlSts < 10 Then
                        ProjScenes(sceneIdx).SceneValidStatus = True
                    Else
                        ProjScenes(sceneIdx).SceneValidStatus = False
                    End If

                End If
            Next

        Else
            'Directory did not exist, so mark all valid scenes as invalid.
            For i = 0 To 98
                Me.ProjScenes(i).SceneName = EMPTY_SCENE_NAME_STR
                Me.ProjScenes(i).SceneLockStatus = False
                Me.ProjScenes(i).SceneValidStatus = False
                Me.ProjScenes(i).SceneNotes = ""
            Next
            sceneListSts = ValidationStsType.VALIDATION_ERROR_DIRECTORY_NOT_FOUND
        End If

        Return sceneListSts
    End Function

    ''' <summary>
    ''' Leaves the list untouched and returns the scene's raw validation status, not the below-10
    ''' flag used above.
    ''' </summary>
    Public Function VerifySingleProjectScene(ByVal scenePath As String) As ValidationStsType

        Dim sceneListSts As ValidationStsType = ValidationStsType.VALIDATION_SUCCESS
        Dim sceneXml As New Scene_XML_Class

        If System.IO.File.Exists(scenePath) Then
            sceneXml = sceneXml.LoadFromXml(Of Scene_XML_Class)(scenePath)
            sceneListSts = sceneXml.ValidateScene(False)
        Else
            sceneListSts = ValidationStsType.VALIDATION_ERROR_FILE_NOT_FOUND
        End If

        Return sceneListSts

    End Function

    ''' <summary>
    ''' A later VerifyAllProjectScenes sets these flags again from the files.
    ''' </summary>
    Public Sub InvalidateAllScenes()
        For i As Integer = 0 To 98
            ProjScenes(i).SceneValidStatus = False
        Next
    End Sub

    Public Sub LockAllScenes()
        For i As Integer = 0 To 98
            ProjScenes(i).SceneLockStatus = True
        Next
    End Sub

    Public Sub UnlockAllScenes()
        For i As Integer = 0 To 98
            ProjScenes(i).SceneLockStatus = False
        Next
    End Sub


    ''' <summary>
    ''' Unlike Init, this reuses the 99 existing entries, so they must already exist.
    ''' </summary>
    Public Sub ClearProjectSceneList()

        For i As Integer = 0 To 98
            Me.ProjScenes(i).SceneName = EMPTY_SCENE_NAME_STR
            Me.ProjScenes(i).SceneLockStatus = False
            Me.ProjScenes(i).SceneValidStatus = False
            Me.ProjScenes(i).SceneNotes = ""
        Next

    End Sub

    ''' <summary>
    ''' Returns DIFFERENT, after logging, unless the file list has exactly 99 entries. Otherwise it
    ''' stops at the first index where any of the four fields differ. VB string comparison treats
    ''' Nothing as "", so a missing note matches an empty one.
    ''' </summary>
    Public Function Compare(ByVal proj As Project_XML_Class) As FileIOCompareSts
        Dim sts As FileIOCompareSts
        Dim scenes As List(Of Scene_List_Entry_Class)
        Dim i As Integer
        'member variable specifying an entire list of scenes is being used as a property (scenes property);  this hasn't been done 
        'anywhere else in this project which is the convention.  

        scenes = proj.Project_Scene_List
        If scenes.Count <> MAX_PROJECT_SCENE_NUM Then
            'something wrong, so return DIFFERENT.
            FileIOUtil.FileIOUtilLogError("Scene List Compare size error.")
            sts = FileIOCompareSts.DIFFERENT
        Else
            sts = FileIOCompareSts.IDENTICAL
            i = 0
            While (sts = FileIOCompareSts.IDENTICAL And i < MAX_PROJECT_SCENE_NUM)
                If scenes(i).SceneName <> ProjScenes(i).SceneName Or _
                   scenes(i).SceneLockStatus <> ProjScenes(i).SceneLockStatus Or _
                   scenes(i).SceneValidStatus <> ProjScenes(i).SceneValidStatus Or _
                   scenes(i).SceneNotes <> ProjScenes(i).SceneNotes Then
                    sts = FileIOCompareSts.DIFFERENT
                End If
                i += 1
            End While
        End If

        scenes = Nothing
        Return sts

    End Function


#Region "Properties"

    ''' <summary>
    ''' The setter takes the list as given; since the loops index 0 to 98, it needs at least 99
    ''' entries.
    ''' </summary>
    Public Property ProjScenes() As List(Of Scene_List_Entry_Class)
        Get
            Return Me.mProjScenes
        End Get
        Set(ByVal value As List(Of Scene_List_Entry_Class))
            Me.mProjScenes = value
        End Set
    End Property


#End Region

End Class
