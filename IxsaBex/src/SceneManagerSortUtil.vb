Imports System.ComponentModel
Imports Pro64_A_Net_File_IO

Module SceneManagerSortUtil

#Region "Gather Class Variables from Form's Datagridview"

    ''' <summary>
    ''' Starts on the scene number column, so the number column is the sort target until the grid is
    ''' read or a project is loaded.
    ''' </summary>
    Private sceneManager_SortName As DataGridViewColumn = SceneManagerChildForm.sceneManagerNumberColumn

    Private sceneManager_SortDirection As ListSortDirection = ListSortDirection.Ascending
    'was Defaulted to the Ascending for ascending sort order

    Friend Function SceneManagerSortUtil_GetSortColumnFromGrid() As DataGridViewColumn

        Return SceneManagerChildForm.sceneManagerDataGridView.SortedColumn

    End Function
    Friend Function SceneManagerSortUtil_GetSortDirectionFromGrid() As SortOrder

        Return SceneManagerChildForm.sceneManagerDataGridView.SortOrder

    End Function
    Friend Function SceneManagerSortUtil_GetSortColumnFromRam() As DataGridViewColumn

        Return sceneManager_SortName

    End Function
    Friend Function SceneManagerSortUtil_GetSortDirectionFromRam() As ListSortDirection

        Return sceneManager_SortDirection

    End Function
    ''' <summary>
    ''' Copies the grid's current sort into the module fields, which the save routine writes out, so
    ''' call it before saving if the project should hold the user's latest sort.
    ''' </summary>
    Friend Sub SceneManagerSortUtil_GetSortParametersFromGrid()

        sceneManager_SortName = If(SceneManagerSortUtil_GetSortColumnFromGrid(), SceneManagerChildForm.sceneManagerNumberColumn)

        Select Case SceneManagerSortUtil_GetSortDirectionFromGrid()

            Case SortOrder.Ascending

                sceneManager_SortDirection = ListSortDirection.Ascending

            ' Also catches SortOrder.None, so a grid with no sort at all is recorded as
            ' Descending.
            Case Else

                sceneManager_SortDirection = ListSortDirection.Descending

        End Select

    End Sub

#End Region

#Region "Save and Load Sort Properties to a Project File"

    ''' <summary>
    ''' Stores the column's DataPropertyName rather than the column object, and the load routine
    ''' maps that name back to one of the form's columns.
    ''' </summary>
    Friend Sub SceneManagerSortUtil_SaveSortPropertiesToProjectFile(projectObject As Project_XML_Class)

        ' Just Save the Sort Name and Direction Properties in the Project XML
        projectObject.SceneSortPropertyNameTag = sceneManager_SortName.DataPropertyName
        projectObject.SceneSortDirectionTag = sceneManager_SortDirection

    End Sub
    ''' <summary>
    ''' Both sides of each match are upper-cased, so "scenenumber" and "SceneNumber" pick the same
    ''' column; appending an empty string turns a missing tag into an empty string, which falls
    ''' through to the number column.
    ''' </summary>
    Friend Sub SceneManagerSortUtil_LoadSortPropertiesFromProjectFile(projectObject As Project_XML_Class)

        ' Just Load the Sort Name and Direction Properies from the XML file
        Select Case (projectObject.SceneSortPropertyNameTag & "").ToUpper()

            Case "SceneNumber".ToUpper()

                sceneManager_SortName = SceneManagerChildForm.sceneManagerNumberColumn

            Case "SceneName".ToUpper()

                sceneManager_SortName = SceneManagerChildForm.sceneManagerSceneNameColumn

            Case Else

                sceneManager_SortName = SceneManagerChildForm.sceneManagerNumberColumn

        End Select

        ' Restores the direction exactly as the save routine stored it, as a ListSortDirection.
        sceneManager_SortDirection = projectObject.SceneSortDirectionTag

    End Sub

#End Region

    ''' <summary>
    ''' Sorts by the module fields, so the grid takes whichever sort was last read from the grid or
    ''' loaded from a project.
    ''' </summary>
    Friend Sub SceneManagerSortUtil_Sort(sortname As DataGridViewColumn, sortdir As ListSortDirection)

        SceneManagerChildForm.sceneManagerDataGridView.Sort(sceneManager_SortName, sceneManager_SortDirection)

    End Sub

End Module
