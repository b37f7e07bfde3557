Imports System.ComponentModel
Imports Pro64AnetNim
Imports Pro64_A_Net_File_IO

''' <summary>
''' Keeps the Network Overview grid's sort column and sort direction in two module fields, moves
''' them to and from the project's XML object, and turns header sort requests into grid sorts.
''' Loading reads a direction and a property name from the project object and maps that name onto
''' one of the grid's columns, while saving writes the direction and the column's DataPropertyName
''' back. The Put routine converts the grid's SortOrder into the ListSortDirection kept here, and
''' the Get routines hand the stored pair to other code. The fields are private, so they change only
''' through the Put routine or a project load; a grid sort made by the request handler leaves them
''' as they were.
''' </summary>
Module NetworkOverviewSortUtil

    ''' <summary>
    ''' Important! Default values here differ from default values
    ''' set in Network_Manager class!
    ''' </summary>
    ''' <remarks></remarks>
    Private networkOverviewSortDirection As ListSortDirection = ListSortDirection.Ascending
    ''' <summary>
    ''' Initializing this field reads My.Forms.NetworkOverview1ChildForm, which creates the child
    ''' form's default instance if none exists yet. The device column is also the fallback that a
    ''' project load picks for any property name it does not recognize.
    ''' </summary>
    Private networkOverviewSortColumn As DataGridViewColumn = My.Forms.NetworkOverview1ChildForm.deviceNetworkOverview1Column

    '*******************************************************************************
    '* NetworkOverviewSortUtil_LoadSortParametersFromProjectFile
    '*
    '* Description: Restores the sort parameters from the NMP file on disk
    '*
    '* Parameters:
    '*      projectObject (In) - The project's XML object tree
    '*
    '*******************************************************************************
    Friend Sub NetworkOverviewSortUtil_LoadSortParametersFromProjectFile(ByVal projectObject As Project_XML_Class)

        ' The direction is taken from the project object as it is; only the column name goes
        ' through the matching below.
        networkOverviewSortDirection = projectObject.SortDirectionTag

        ' Both sides are upper-cased, so the match ignores case: a saved name of "userlabel" or
        ' "USERLABEL" selects the user label column. Any name other than the four listed,
        ' including the device column's own property name, lands in Case Else and gives the device
        ' column.
        Select Case projectObject.SortPropertyNameTag.ToUpper

            Case "LocationLabel".ToUpper
                networkOverviewSortColumn = My.Forms.NetworkOverview1ChildForm.locationNetworkOverview1Column

            Case "UserLabel".ToUpper
                networkOverviewSortColumn = My.Forms.NetworkOverview1ChildForm.userLabelNetworkOverview1Column

            Case "AudioInBaseSlot".ToUpper
                networkOverviewSortColumn = My.Forms.NetworkOverview1ChildForm.inputSlotRangeNetworkOverview1Column

            Case "AudioOutBaseSlot".ToUpper
                networkOverviewSortColumn = My.Forms.NetworkOverview1ChildForm.outputSlotRangeNetworkOverview1Column

            Case Else
                networkOverviewSortColumn = My.Forms.NetworkOverview1ChildForm.deviceNetworkOverview1Column

        End Select

    End Sub

    '*******************************************************************************
    '* NetworkOverviewSortUtil_SaveSortParametersToProjectFile
    '*
    '* Description: Transfers sort parameters into the XML object for later save
    '*
    '* Parameters:
    '*      projectObject - (In) The project's XML object tree
    '*
    '*******************************************************************************
    Friend Sub NetworkOverviewSortUtil_SaveSortParametersToProjectFile(ByVal projectObject As Project_XML_Class)

        projectObject.SortDirectionTag = networkOverviewSortDirection
        ' Only the column's DataPropertyName is saved, and loading maps it back through the Select
        ' Case in the load routine, so a column whose DataPropertyName is not one of the four
        ' names matched there reloads as the device column.
        projectObject.SortPropertyNameTag = networkOverviewSortColumn.DataPropertyName

    End Sub

    '*******************************************************************************
    '* NetworkOverviewSortUtil_GetCurrentNetworkOverviewSortColumn
    '*
    '* Description: Returns the column currently sorted
    '*
    '*******************************************************************************
    Friend Function NetworkOverviewSortUtil_GetCurrentNetworkOverviewSortColumn() As DataGridViewColumn

        Return networkOverviewSortColumn

    End Function

    '*******************************************************************************
    '* NetworkOverviewSortUtil_GetCurrentNetworkOverviewSortDirection
    '*
    '* Description: Returns the current direction that the displayed data is sorted
    '*
    '*******************************************************************************
    Friend Function NetworkOverviewSortUtil_GetCurrentNetworkOverviewSortDirection() As ListSortDirection

        Return networkOverviewSortDirection

    End Function

    '*******************************************************************************
    '* NetworkOverviewSortUtil_PutCurrentNetworkOverviewSortParameters
    '*
    '* Description: Updates the sort column and sort direction with the new values
    '*
    '* Parameters:
    '*              newSortColumn (In) - The NIM property on which the Network
    '*                  Overview data is sorted
    '*              newSortDirection (In) - The direction that the Network
    '*                  Overview property data is sorted
    '*******************************************************************************
    Friend Sub NetworkOverviewSortUtil_PutCurrentNetworkOverviewSortParameters(ByVal newSortColumn As DataGridViewColumn,
                                                                               ByVal newSortDirection As SortOrder)

        ' The column and the direction are stored independently of each other, so the order of
        ' these two calls has no effect on the stored result.
        NetworkOverviewSortUtil_PutCurrentNetworkOverviewSortColumn(newSortColumn)
        NetworkOverviewSortUtil_PutCurrentNetworkOverviewSortDirection(newSortDirection)

    End Sub

    '*******************************************************************************
    '* NetworkOverviewSortUtil_PutCurrentNetworkOverviewSortColumn
    '*
    '* Description: Updates the sort column with a new value
    '*
    '* Parameters:
    '*              newSortColumn (In) - The NIM property on which the Network
    '*                  Overview data is sorted
    '*******************************************************************************
    Private Sub NetworkOverviewSortUtil_PutCurrentNetworkOverviewSortColumn(ByVal newSortColumn As DataGridViewColumn)

        ' The column passed in is stored without any check; the save routine later reads
        ' DataPropertyName from whatever is stored here.
        networkOverviewSortColumn = newSortColumn

    End Sub

    '*******************************************************************************
    '* NetworkOverviewSortUtil_PutCurrentNetworkOverviewSortDirection
    '*
    '* Description: Updates the sort direction with a new value
    '*
    '* Parameters:
    '*              newSortDirection (In) - The direction that the Network
    '*                  Overview property data is sorted
    '*******************************************************************************
    Private Sub NetworkOverviewSortUtil_PutCurrentNetworkOverviewSortDirection(ByVal newSortDirection As SortOrder)

        ' Only SortOrder.Descending maps to Descending. Both Ascending and None map to Ascending,
        ' so a grid that shows no sort is recorded as ascending.
        Dim newDirectionType As ListSortDirection
        '
        'First convert the specified direction to a binding direction type
        '
        If newSortDirection = SortOrder.Descending Then
            newDirectionType = ListSortDirection.Descending
        Else
            newDirectionType = ListSortDirection.Ascending
        End If

        networkOverviewSortDirection = newDirectionType

    End Sub

    '*******************************************************************************
    '* NetworkOverviewSortUtil_HandleSortRequest
    '*
    '* Description: Determines whether a current sort exists and whether the specified
    '*              column is already being sorted and determines the sort direction
    '*              accordingly.  Sorts the column.
    '*
    '* Parameters:
    '*              columnIndex (In) - The column to sort
    '*
    '*******************************************************************************
    Friend Sub NetworkOverviewSortUtil_HandleSortRequest(ByVal columnIndex As Integer)

        Dim networkOverviewColumn As DataGridViewColumn
        Dim sortedColumn As DataGridViewColumn
        Dim sortingOccurring As Boolean
        Dim dominantSortDirection As SortOrder
        Dim newSortDirection As ListSortDirection
        '
        'Set up indicator of whether sorting is occurring
        '
        sortingOccurring = False
        '
        'Retrieve sort info for the grid view
        '
        dominantSortDirection = My.Forms.NetworkOverview1ChildForm.networkOverview1DataGridView.SortOrder
        ' SortOrder and SortedColumn describe the sort the grid currently shows, which can differ
        ' from the pair stored in this module; the decision below uses only the grid's values.
        sortedColumn = My.Forms.NetworkOverview1ChildForm.networkOverview1DataGridView.SortedColumn
        ' columnIndex is used directly as an index into the grid's Columns collection, so it must
        ' be a valid column index for that grid.
        networkOverviewColumn = My.Forms.NetworkOverview1ChildForm.networkOverview1DataGridView.Columns(columnIndex)

        With networkOverviewColumn
            '
            'Only add sort functionality if the Network Overview column is
            'specifically set up for programmatic sorting
            '
            If .SortMode = DataGridViewColumnSortMode.Programmatic Then
                '
                'Determine whether this column is already the one being sorted.
                'If it is already being sorted, reverse the sort direction.
                '
                If sortedColumn IsNot Nothing AndAlso .Index = sortedColumn.Index Then
                    sortingOccurring = True
                End If

                ' A repeat request on the sorted column flips the direction, and a request on
                ' another column keeps the grid's current direction. For example, with column 2
                ' sorted Ascending, clicking column 2 sorts it Descending, while clicking column 3
                ' sorts column 3 Ascending.
                If sortingOccurring Then
                    If dominantSortDirection = SortOrder.Ascending Then
                        newSortDirection = ListSortDirection.Descending
                    Else
                        newSortDirection = ListSortDirection.Ascending
                    End If
                Else
                    '
                    'If this is a new column sort request, implement the default
                    'sort direction
                    '
                    If dominantSortDirection = SortOrder.Ascending Then
                        newSortDirection = ListSortDirection.Ascending
                    Else
                        newSortDirection = ListSortDirection.Descending
                    End If
                End If
                '
                'Make the sort
                '
                My.Forms.NetworkOverview1ChildForm.networkOverview1DataGridView.Sort(networkOverviewColumn, newSortDirection)

            End If

        End With

    End Sub

End Module
