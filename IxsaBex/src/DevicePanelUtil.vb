''' <summary>
''' Shows or hides one panel in a left-to-right row of panels and moves the visible panels to its
''' right, so the row stays packed with 4-pixel gaps. showDevicePanel first pushes later visible
''' panels right by the panel's width plus 4. It then places the panel 4 pixels past the nearest
''' visible panel before it, and only then shows it. hideDevicePanel hides the panel and then pulls
''' the later visible panels back by the same amount. Index 0 and out-of-range indexes are ignored
''' by every routine, so the first panel never moves.
''' </summary>
Module DevicePanelUtil
    ' Reorganize the panel views to the right of the index of the panel to be added
    Private Sub shiftExistingVisiblePanelsRight(ByRef panelList As List(Of Panel), ByVal panelIndexInteger As Integer)
        Dim lastIndex As Integer = panelList.Count
        Dim iCtr As Integer

        ' Walks from the last panel down to the one just after the target; hidden panels keep
        ' their Left.
        If (panelIndexInteger > 0 And panelIndexInteger < panelList.Count) Then
            For iCtr = (lastIndex - 1) To panelIndexInteger + 1 Step -1
                With panelList
                    If .Item(iCtr).Visible Then
                        ' Example: adding a 332-wide panel at index 1 moves a visible panel at
                        ' index 2 from 217 to 217 + 332 + 4 = 553.
                        .Item(iCtr).Left += .Item(panelIndexInteger).Width
                        .Item(iCtr).Left += 4
                    End If
                End With
            Next iCtr
        End If
    End Sub

    ' Reorganize the panel views to the right of the index of the panel to be removed
    Private Sub shiftRemainingVisiblePanelsLeft(ByRef panelList As List(Of Panel), ByVal panelIndexInteger As Integer)
        Dim lastIndex As Integer = panelList.Count
        Dim iCtr As Integer

        If (panelIndexInteger > 0 And panelIndexInteger < panelList.Count) Then
            ' Undoes shiftExistingVisiblePanelsRight by the same width plus 4, so hiding a panel
            ' restores the positions its show produced.
            For iCtr = panelIndexInteger + 1 To (lastIndex - 1)
                With panelList
                    If .Item(iCtr).Visible Then
                        .Item(iCtr).Left -= .Item(panelIndexInteger).Width
                        .Item(iCtr).Left -= 4
                    End If
                End With
            Next iCtr
        End If
    End Sub

    Private Sub placePanel(ByRef panelList As List(Of Panel), ByVal panelIndexInteger As Integer)
        Dim iCtr As Integer
        If (panelIndexInteger > 0 And panelIndexInteger < panelList.Count) Then
            ' Searches left, down to index 0, for the nearest visible panel; if none is visible,
            ' the panel's Left stays as it was.
            For iCtr = (panelIndexInteger - 1) To 0 Step -1
                With panelList
                    If .Item(iCtr).Visible Then
                        .Item(panelIndexInteger).Left = .Item(iCtr).Right
                        .Item(panelIndexInteger).Left += 4
                        Exit For
                    End If
                End With
            Next iCtr
        End If
    End Sub

    Friend Sub showDevicePanel(ByRef panelList As List(Of Panel), ByVal panelIndexInteger As Integer)
        If (panelIndexInteger > 0 And panelIndexInteger < panelList.Count) Then
            shiftExistingVisiblePanelsRight(panelList, panelIndexInteger)
            placePanel(panelList, panelIndexInteger)
            ' The panel is made visible only after its neighbours and its own Left have been set.
            panelList.Item(panelIndexInteger).Visible = True
        End If
    End Sub

    Friend Sub hideDevicePanel(ByRef panelList As List(Of Panel), ByVal panelIndexInteger As Integer)
        ' hidePanel
        If (panelIndexInteger > 0 And panelIndexInteger < panelList.Count) Then
            ' Hidden before the shift; the shift still reads this panel's Width, which hiding does
            ' not change.
            panelList.Item(panelIndexInteger).Visible = False
            shiftRemainingVisiblePanelsLeft(panelList, panelIndexInteger)
        End If
    End Sub

End Module
