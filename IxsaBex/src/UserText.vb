''' <summary>
''' Prompt and title texts shown to the user by more than one window.
''' </summary>
Module UserText

    ' Remote control group change confirmation
    Friend Const RemoteCtrlGroupChangeQuery As String = "Change the Remote Control Group?"
    Friend Const MicPreCtrlGroupChangeTitle As String = "Control Group"

End Module
