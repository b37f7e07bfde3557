Public NotInheritable Class aboutBox

    '
    ' Sets the dialog box's window title and populates the assembly information listbox.
    '
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Dim workingTitle As String

        'Set the title of the form.
        If My.Application.Info.Title <> "" Then
            workingTitle = My.Application.Info.Title
        Else
            ' An empty Title falls back to the assembly name with any extension stripped, so the
            ' caption always has a name after the fixed prefix.
            workingTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About Garvavik {0}", workingTitle)

        '
        ' Populate the textbox with those listed RELEVANT Assemblies - add the Network Manager and any assoc
        ' then those Project References, where we've identified there may be differences and thus issues to resolve
        ' between those and the ones associated with the Network Manager.
        '
        If True Then
            ' The order of this list is the display order: the executing assembly first, then the
            ' four library assemblies, then each library's associated assemblies in turn.
            Dim workingInfo As New List(Of System.Reflection.Assembly)

            ' Just add this one
            workingInfo.Add(System.Reflection.Assembly.GetExecutingAssembly())

            ' Add NIM, the File IO, the Custom Controls and the Utils themselves
            workingInfo.Add(Pro64AnetNim.DataInterface.NetworkManager.Info.AssemblyReference)
            workingInfo.Add(Pro64_A_Net_File_IO.Info.AssemblyReference)
            workingInfo.Add(Pro64CustomControls.Info.AssemblyReference)
            workingInfo.Add(Pro64ANetUtil.Info.AssemblyReference)

            ' Add NIM's Assoc's
            For Each assemblyReference As Reflection.Assembly In Pro64AnetNim.DataInterface.NetworkManager.Info.AssociatedAssemblies
                ' Skips an assembly already in the list, so one shared by several libraries
                ' appears once, at its first position; the same check follows for each later list.
                If Not workingInfo.Contains(assemblyReference) Then
                    workingInfo.Add(assemblyReference)
                End If
            Next

            ' Add those associated with the File IO
            For Each assemblyReference As Reflection.Assembly In Pro64_A_Net_File_IO.Info.AssociatedAssemblies
                If Not workingInfo.Contains(assemblyReference) Then
                    workingInfo.Add(assemblyReference)
                End If
            Next

            ' Add those associated with the Custom Controls
            For Each assemblyReference As Reflection.Assembly In Pro64CustomControls.Info.AssociatedAssemblies
                If Not workingInfo.Contains(assemblyReference) Then
                    workingInfo.Add(assemblyReference)
                End If
            Next

            ' Add those associated with the Utils
            For Each assemblyReference As Reflection.Assembly In Pro64ANetUtil.Info.AssociatedAssemblies
                If Not workingInfo.Contains(assemblyReference) Then
                    workingInfo.Add(assemblyReference)
                End If
            Next

            ' Fill the text box
            With Me.AssemblyInfoTextBox
                ' Only this first name has underscores turned into spaces. Each later entry is
                ' preceded by a single line break, so entries A, B and C give A, CRLF, CRLF, B,
                ' CRLF, C: a blank line only after the first.
                .Text = workingInfo(0).GetName().Name.Replace("_", " ") & ", v" & workingInfo(0).GetName().Version.ToString
                .Text &= Microsoft.VisualBasic.vbCrLf
                ' Start at 1 as this is the "base" and we want a blank line in between
                For assemblyIndex As Integer = 1 To workingInfo.Count - 1
                    ' Add a blank line after previous one
                    .Text &= Microsoft.VisualBasic.vbCrLf
                    ' Now make the line itself
                    .Text &= workingInfo(assemblyIndex).GetName().Name & ", v" & workingInfo(assemblyIndex).GetName().Version.ToString
                Next
            End With
        End If

        'Set the copyright info'
        If True Then
            Dim workingCopyrightStr As String
            workingCopyrightStr = My.Application.Info.Copyright
            workingCopyrightStr = workingCopyrightStr.Insert(workingCopyrightStr.ToUpper.IndexOf("All rights reserved.".ToUpper), vbCrLf)
            Me.LabelCopyright.Text = workingCopyrightStr
        End If

        'Set the copyright text color here as built what is hoped to f/out build issues 
        Me.LabelCopyright.ForeColor = IxsaBexConstants.aboutBoxCopyRightStringColor

        ' Called last so that handlers of the Load event see the caption, text box and label
        ' already filled.
        MyBase.OnLoad(e)
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' Closing ends the dialog; no DialogResult is set here.
        Me.Close()
    End Sub

End Class
