''' <summary>
''' Handles the child windows that exist once in the application and are reached through their
''' default instance in My.Forms.
''' </summary>
Module IxsaBexChildFormUtil

    ''' <summary>
    ''' The single-instance child windows this module can act on.
    ''' </summary>
    Friend Enum IxsaBexChildForms
        FirmwareUpdateChildForm
    End Enum

    ''' <summary>
    ''' Disposes the window's default instance, so the next use builds it anew. A window never
    ''' created is left alone, since setting the default instance to Nothing then does nothing.
    ''' </summary>
    Friend Sub DestroySingleMDIChildInstance(ByVal childForm As IxsaBexChildForms)
        Select Case childForm
            Case IxsaBexChildForms.FirmwareUpdateChildForm
                My.Forms.FirmwareUpdateChildForm = Nothing
        End Select
    End Sub

End Module
