''' <summary>
''' Modal message dialog whose three buttons, label and optional checkbox are built in code rather
''' than by the designer; it is normally created and shown through the shared ShowMB or ShowMBAsync
''' methods, which fill it in, lay it out and turn the button pressed into a DialogResult.
''' </summary>
Public Class NetworkManagerMessageBox
#Region "Data Members"
  ''' <summary>
  ''' Dialogs currently shown through ShowMB. Each is added just before ShowDialog and removed after
  ''' the examiner callback has run, so the list holds only dialogs that are open or about to be
  ''' disposed.
  ''' </summary>
  Protected Shared displayedMBs As New List(Of NetworkManagerMessageBox)()

  ''' <summary>
  ''' Button captions. setDialogResult maps a pressed button back to a result by comparing its Text
  ''' with these same strings, so a caption change here carries through both places.
  ''' </summary>
  Private Shared ReadOnly ABORT_STR As String = "Abort"
  Private Shared ReadOnly RETRY_STR As String = "Retry"
  Private Shared ReadOnly IGNORE_STR As String = "Ignore"
  Private Shared ReadOnly OK_STR As String = "OK"
  Private Shared ReadOnly CANCEL_STR As String = "Cancel"
  Private Shared ReadOnly YES_STR As String = "Yes"
  Private Shared ReadOnly NO_STR As String = "No"
  Private Shared ReadOnly WORK_OFFLINE_STR As String = "Work Offline"
  Private Shared ReadOnly UPDATE_FIRMWARE_STR As String = "Update Firmware"

  ''' <summary>
  ''' Margin, in pixels, on every control; ResizeDialog builds the whole layout from these margins.
  ''' </summary>
  Private Const DEFAULT_PAD As Integer = 10

  Private buttonsInUse As Byte

  ''' <summary>
  ''' Set only by NMMBButton_Click. ShowMB checks it after ShowDialog and reports DialogResult.None
  ''' for any close that did not come from one of the three buttons.
  ''' </summary>
  Private closeExpected As Boolean
#End Region

#Region "Controls"
  Private msgLabel As Label
  Private btn1 As Button
  Private btn2 As Button
  Private btn3 As Button
  Private disableCheckBox As CheckBox
#End Region

#Region "Accessors"
  ''' <summary>
  ''' Setting the text re-runs the layout, so the caller must set the button captions before this,
  ''' because ResizeDialog counts buttons by their Text.
  ''' </summary>
  Public Property DisplayedText() As String
    Get
      Return Me.msgLabel.Text
    End Get

    Set(ByVal value As String)
      Me.msgLabel.Text = value
      ResizeDialog()
    End Set
  End Property

  Public ReadOnly Property MessageLabel() As Label
    Get
      Return msgLabel
    End Get
  End Property

  Public ReadOnly Property Button1() As Button
    Get
      Return btn1
    End Get
  End Property

  Public ReadOnly Property Button2() As Button
    Get
      Return btn2
    End Get
  End Property

  Public ReadOnly Property Button3() As Button
    Get
      Return btn3
    End Get
  End Property

  ''' <summary>
  ''' True once a button click or first-letter shortcut has chosen a result.
  ''' </summary>
  Public ReadOnly Property NormalClose() As Boolean
    Get
      Return closeExpected
    End Get
  End Property

  Public Shared ReadOnly Property DisplayedMessageBoxes() As List(Of NetworkManagerMessageBox)
    Get
      Return displayedMBs
    End Get
  End Property

  ''' <summary>
  ''' Read this from the examiner callback, which runs after the dialog closes but before it is
  ''' disposed.
  ''' </summary>
  Public ReadOnly Property DisableFuturePrompts() As Boolean
    Get
      Return Me.disableCheckBox.Checked
    End Get
  End Property
#End Region

#Region "Control Methods"
#Region "Constructor"
  ''' <summary>
  ''' The controls are created before InitializeComponent, and setting each Parent adds it to this
  ''' form's Controls. Only Button1 starts visible; ResizeDialog shows Button2 and Button3 when they
  ''' have captions.
  ''' </summary>
  Public Sub New()
    MyBase.New()

    Me.buttonsInUse = 0

    Me.closeExpected = False


    Me.msgLabel = New Label()
    Me.btn1 = New Button()
    Me.btn2 = New Button()
    Me.btn3 = New Button()
    disableCheckBox = New CheckBox()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add controls
    Me.btn1.Parent = Me
    Me.btn2.Parent = Me
    Me.btn3.Parent = Me
    Me.msgLabel.Parent = Me
    Me.disableCheckBox.Parent = Me

    Me.btn1.Visible = True
    Me.btn1.AutoSize = True
    Me.btn2.Visible = False
    Me.btn2.AutoSize = True
    Me.btn3.Visible = False
    Me.btn3.AutoSize = True
    Me.msgLabel.Visible = True
    Me.msgLabel.AutoSize = True
    Me.disableCheckBox.Visible = False
    Me.disableCheckBox.AutoSize = True

    Me.btn1.Margin = New Padding(DEFAULT_PAD)
    Me.btn2.Margin = New Padding(DEFAULT_PAD)
    Me.btn3.Margin = New Padding(DEFAULT_PAD)
    Me.msgLabel.Margin = New Padding(DEFAULT_PAD)
    Me.NMMBIcon.Margin = New Padding(DEFAULT_PAD)
    Me.disableCheckBox.Margin = New Padding(DEFAULT_PAD)

    ' Flat style
    Me.btn1.FlatStyle = FlatStyle.System
    Me.btn2.FlatStyle = FlatStyle.System
    Me.btn3.FlatStyle = FlatStyle.System

    ' Add event handlers
    AddHandler btn1.Click, AddressOf NMMBButton_Click
    AddHandler btn2.Click, AddressOf NMMBButton_Click
    AddHandler btn3.Click, AddressOf NMMBButton_Click
    AddHandler btn1.KeyPress, AddressOf NMMBButton_KeyPress
    AddHandler btn2.KeyPress, AddressOf NMMBButton_KeyPress
    AddHandler btn3.KeyPress, AddressOf NMMBButton_KeyPress

    ' Initial Checkbox status is false. (Defaults to unchecked.)
    disableCheckBox.Checked = False
  End Sub
#End Region

#Region "Public Methods"
  ''' <summary>
  ''' Blocks on ShowDialog until the dialog closes. The steps run in order: icon, captions, default
  ''' focus, text (which triggers layout), caption and checkbox, then show. The result is None
  ''' unless a button closed the dialog.
  ''' </summary>
  Public Shared Function ShowMB(ByVal parent As Form, _
                                 ByVal text As String, _
                                 ByVal caption As String, _
                                 ByVal buttons As NMMessageBoxButtons, _
                                 ByVal icon As NMMessageBoxIcon, _
                                 ByVal defaultButton As MessageBoxDefaultButton, _
                                 ByVal allowDisable As Boolean, _
                                 ByVal examinerCB As ExamineMBDelegate) As DialogResult
    ' A new form is built for each call and disposed before returning.
    Dim dialog As New NetworkManagerMessageBox()

    ' Add the correct image in the corner
    dialog.NMMBIcon.SizeMode = PictureBoxSizeMode.Normal
    ' NMMessageBoxIcon._Stop is shown with the system Shield icon. A value not listed leaves Image
    ' empty.
    Select Case (icon)
      Case NMMessageBoxIcon.Asterisk
        dialog.NMMBIcon.Image = SystemIcons.Asterisk.ToBitmap()
      Case NMMessageBoxIcon._Error
        dialog.NMMBIcon.Image = SystemIcons.[Error].ToBitmap()
      Case NMMessageBoxIcon.Exclamation
        dialog.NMMBIcon.Image = SystemIcons.Exclamation.ToBitmap()
      Case NMMessageBoxIcon.Hand
        dialog.NMMBIcon.Image = SystemIcons.Hand.ToBitmap()
      Case NMMessageBoxIcon.Information
        dialog.NMMBIcon.Image = SystemIcons.Information.ToBitmap()
      Case NMMessageBoxIcon.Question
        dialog.NMMBIcon.Image = SystemIcons.Question.ToBitmap()
      Case NMMessageBoxIcon._Stop
        dialog.NMMBIcon.Image = SystemIcons.Shield.ToBitmap()
      Case NMMessageBoxIcon.Warning
        dialog.NMMBIcon.Image = SystemIcons.Warning.ToBitmap()
    End Select
    ' With no image the icon shrinks to 0 by 0, so ResizeDialog still reserves only its two
    ' margins, 20 pixels, to the left of the label.
    If (dialog.NMMBIcon.Image IsNot Nothing) Then
      dialog.NMMBIcon.Size = dialog.NMMBIcon.Image.Size
      dialog.NMMBIcon.Location = New Point(dialog.NMMBIcon.Margin.Left, dialog.NMMBIcon.Margin.Top)
    Else
      dialog.NMMBIcon.Size = New Size(0, 0)
      dialog.NMMBIcon.Location = New Point(0, 0)
    End If

    ' Add the correct buttons
    Select Case buttons
      Case NMMessageBoxButtons.Abort_Retry_Ignore
        dialog.Button1.Text = ABORT_STR
        dialog.Button2.Text = RETRY_STR
        dialog.Button3.Text = IGNORE_STR
      Case NMMessageBoxButtons.OK
        dialog.Button1.Text = OK_STR
      Case NMMessageBoxButtons.OK_Cancel
        dialog.Button1.Text = OK_STR
        dialog.Button2.Text = CANCEL_STR
      Case NMMessageBoxButtons.OK_Workoffline
        dialog.Button1.Text = OK_STR
        dialog.Button2.Text = WORK_OFFLINE_STR
      Case NMMessageBoxButtons.Retry_Cancel
        dialog.Button1.Text = RETRY_STR
        dialog.Button2.Text = CANCEL_STR
      Case NMMessageBoxButtons.YesNo
        dialog.Button1.Text = YES_STR
        dialog.Button2.Text = NO_STR
      Case NMMessageBoxButtons.Yes_No_Cancel
        dialog.Button1.Text = YES_STR
        dialog.Button2.Text = NO_STR
        dialog.Button3.Text = CANCEL_STR
      Case NMMessageBoxButtons.UpdateFirmware_WorkOffline
        dialog.Button1.Text = UPDATE_FIRMWARE_STR
        dialog.Button2.Text = WORK_OFFLINE_STR
    End Select

    ' Gives keyboard focus to the chosen button, so Enter or Space presses it once the dialog is
    ' shown.
    Select Case defaultButton
      Case MessageBoxDefaultButton.Button1
        dialog.Button1.[Select]()
      Case MessageBoxDefaultButton.Button2
        dialog.Button2.[Select]()
      Case MessageBoxDefaultButton.Button3
        dialog.Button3.[Select]()
    End Select

    ' Assign the message text
    dialog.DisplayedText = text

    ' Assign the caption text
    If (Not String.IsNullOrEmpty(caption)) Then
      dialog.Text = caption
    Else
      ' Pad the text so that the form doesn't stay blank
      ' if no caption text is provided.
      dialog.Text = " "
    End If

    ' Adjust dialog size if necessary.
    If (allowDisable) Then
      ' Runs after ResizeDialog has sized the form, so the layout itself never accounts for the
      ' checkbox. The 20 extra pixels and the 30-pixel offset below the top of Button1 place the
      ' checkbox under the button row, centred on the form width.
      dialog.Size = New Size(dialog.Size.Width, dialog.Size.Height + 20)
      dialog.disableCheckBox.Text = "Disable this prompt?"
      dialog.disableCheckBox.Location = New Point((dialog.Width \ 2 - dialog.disableCheckBox.Width \ 2), dialog.Button1.Location.Y + 30)
      dialog.disableCheckBox.Visible = True
    End If ' Allow disable
    ' Added before ShowDialog, so other code can find the dialog in DisplayedMessageBoxes while it
    ' is open.
    DisplayedMessageBoxes.Add(dialog)

    ' Show the dialog
    dialog.Owner = parent
    ' Setting Owner lets CenterParent center the dialog on parent and keeps it above parent.
    Dim dialogResult As DialogResult = dialog.ShowDialog()
    If (Not dialog.NormalClose) Then
      dialogResult = DialogResult.None
    End If

    ' The callback sees the closed but not yet disposed dialog, for example to read
    ' DisableFuturePrompts.
    If (examinerCB IsNot Nothing) Then
      examinerCB(dialog)
    End If

    DisplayedMessageBoxes.Remove(dialog)

    If (dialog.NMMBIcon.Image IsNot Nothing) Then
      dialog.NMMBIcon.Image.Dispose()
    End If
    dialog.Dispose()

    Return dialogResult
  End Function


  ''' <summary>
  ''' This overload and those below fill in the remaining arguments: no disable checkbox and no
  ''' examiner callback. They also default to an OK button, the Information icon, an empty caption
  ''' and Button1 as the default button.
  ''' </summary>
  Public Shared Function ShowMB(ByVal parent As Form, _
                                ByVal text As String, _
                                ByVal caption As String, _
                                ByVal buttons As NMMessageBoxButtons, _
                                ByVal icon As NMMessageBoxIcon, _
                                ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
    Return ShowMB(parent, text, caption, buttons, icon, defaultButton, False, Nothing)
  End Function

  Public Shared Function ShowMB(ByRef parent As Form, _
                                 ByVal text As String) As DialogResult
    Return ShowMB(parent, text, "", NMMessageBoxButtons.OK, _
                  NMMessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
  End Function

  Public Shared Function ShowMB(ByRef parent As Form, _
                                 ByVal text As String, _
                                 ByVal caption As String) As DialogResult
    Return ShowMB(parent, text, caption, NMMessageBoxButtons.OK, _
                  NMMessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
  End Function

  Public Shared Function ShowMB(ByRef parent As Form, _
                                 ByVal text As String, _
                                 ByVal caption As String, _
                                 ByVal buttons As NMMessageBoxButtons, _
                                 ByVal icon As NMMessageBoxIcon) _
                                                              As DialogResult
    Return ShowMB(parent, text, caption, buttons, icon, MessageBoxDefaultButton.Button1)
  End Function
#End Region

#Region "Private Methods"
  ''' <summary>
  ''' Must match the full ShowMB overload exactly, because ShowMBAsync binds to that overload
  ''' through this delegate.
  ''' </summary>
  Public Delegate Function ShowMBDelegate(ByVal parent As Form, ByVal text As String, ByVal caption As String, ByVal buttons As NMMessageBoxButtons, ByVal icon As NMMessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton, ByVal allowDisable As Boolean, ByVal examinerCB As ExamineMBDelegate) As DialogResult
  Public Delegate Sub ExamineMBDelegate(ByVal mb As NetworkManagerMessageBox)

  ''' <summary>
  ''' Returns at once; BeginInvoke queues the full ShowMB on parent's UI thread, and its
  ''' DialogResult is discarded, so the examiner callback is the only way to learn the outcome.
  ''' parent must be a form whose window handle exists, since BeginInvoke needs one.
  ''' </summary>
  Public Shared Sub ShowMBAsync(ByVal parent As Form, _
                                ByVal text As String, _
                                ByVal caption As String, _
                                ByVal buttons As NMMessageBoxButtons, _
                                ByVal icon As NMMessageBoxIcon, _
                                ByVal defaultButton As MessageBoxDefaultButton, _
                                ByVal allowDisable As Boolean, _
                                ByVal examinerCB As ExamineMBDelegate)
    ' Eight slots, in the same order as the parameters of ShowMBDelegate, because BeginInvoke
    ' passes the array as positional arguments.
    Dim args(7) As Object
    args(0) = parent
    args(1) = text
    args(2) = caption
    args(3) = buttons
    args(4) = icon
    args(5) = defaultButton
    args(6) = allowDisable
    args(7) = examinerCB
    parent.BeginInvoke(New ShowMBDelegate(AddressOf ShowMB), args)
  End Sub


  ''' <summary>
  ''' These overloads forward to the full ShowMBAsync with the same defaults as the matching ShowMB
  ''' overloads.
  ''' </summary>
  Public Shared Sub ShowMBAsync(ByVal parent As Form, _
                                ByVal text As String, _
                                ByVal caption As String, _
                                ByVal buttons As NMMessageBoxButtons, _
                                ByVal icon As NMMessageBoxIcon, _
                                ByVal defaultButton As MessageBoxDefaultButton)
    ShowMBAsync(parent, text, caption, buttons, icon, defaultButton, False, Nothing)
  End Sub

  Public Shared Sub ShowMBAsync(ByRef parent As Form, _
                                ByVal text As String)
    ShowMBAsync(parent, text, "", NMMessageBoxButtons.OK, _
                  NMMessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
  End Sub

  Public Shared Sub ShowMBAsync(ByRef parent As Form, _
                                ByVal text As String, _
                                ByVal caption As String)
    ShowMBAsync(parent, text, caption, NMMessageBoxButtons.OK, _
                  NMMessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
  End Sub

  Public Shared Sub ShowMBAsync(ByRef parent As Form, _
                                ByVal text As String, _
                                ByVal caption As String, _
                                ByVal buttons As NMMessageBoxButtons, _
                                ByVal icon As NMMessageBoxIcon)
    ShowMBAsync(parent, text, caption, buttons, icon, MessageBoxDefaultButton.Button1)
  End Sub

  ''' <summary>
  ''' Work Offline maps to Cancel and Update Firmware maps to OK, so a caller tells those pairs
  ''' apart only by which buttons it requested. Setting a result other than None closes the modal
  ''' dialog, while an unknown caption gives None and leaves it open.
  ''' </summary>
  Private Sub setDialogResult(ByRef button As Button)
    ' Translate the ButtonText property to the corresponding
    ' DialogResult
    Select Case button.Text
      Case ABORT_STR
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort
      Case CANCEL_STR
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Case IGNORE_STR
        Me.DialogResult = System.Windows.Forms.DialogResult.Ignore
      Case NO_STR
        Me.DialogResult = System.Windows.Forms.DialogResult.No
      Case OK_STR
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
      Case RETRY_STR
        Me.DialogResult = System.Windows.Forms.DialogResult.Retry
      Case YES_STR
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
      Case WORK_OFFLINE_STR
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Case UPDATE_FIRMWARE_STR
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
      Case Else
        Me.DialogResult = System.Windows.Forms.DialogResult.None
    End Select
  End Sub

#Region "Contextual Resizing"
  ''' <summary>
  ''' Sizes the client area and places the controls from the measured sizes plus margins. Example
  ''' with two 75x23 buttons, a 32x32 icon and a 200x13 label: the buttons need 2*(10+75+10)=190,
  ''' and icon plus label need 52+220=272, so the width is 272. The height is max(52,33)+43=95.
  ''' </summary>
  Private Sub ResizeDialog()
    Dim numButtons As Integer = 1
    Dim buttonWidth As Integer = Button1.Width
    Dim buttonHeight As Integer
    Dim iconHeight As Integer
    Dim labelHeight As Integer
    Dim iconWidth As Integer
    Dim labelWidth As Integer
    Dim newHeight As Integer
    Dim newWidth As Integer

    ' Set desired button width to widest button.
    If (Button2.Text.Length <> 0) Then
      numButtons += 1
      If (Button2.Width > buttonWidth) Then buttonWidth = Button2.Width
    End If
    If (Button3.Text.Length <> 0) Then
      numButtons += 1
      If (Button3.Width > buttonWidth) Then buttonWidth = Button3.Width
    End If
    Button1.Width = buttonWidth
    Button2.Width = buttonWidth
    Button3.Width = buttonWidth

    ' Calculate desired height and width
    iconWidth = Me.NMMBIcon.Margin.Left + Me.NMMBIcon.Width + Me.NMMBIcon.Margin.Right
    labelWidth = Me.MessageLabel.Margin.Left + Me.MessageLabel.Width + Me.MessageLabel.Margin.Right
    buttonWidth = numButtons * (Me.Button1.Margin.Left + Me.Button1.Width + Me.Button1.Margin.Right)
    iconHeight = Me.NMMBIcon.Margin.Top + Me.NMMBIcon.Height + Me.NMMBIcon.Margin.Bottom
    labelHeight = Me.MessageLabel.Margin.Top + Me.MessageLabel.Height + Me.MessageLabel.Margin.Bottom
    buttonHeight = Me.Button1.Height + Me.Button1.Margin.Top + Me.Button1.Margin.Bottom

    newHeight = 0
    newWidth = 0

    ' The width is the larger of the icon-plus-label row and the button row; the height stacks the
    ' taller of icon and label above the button row.
    If (iconWidth + labelWidth > buttonWidth) Then
      newWidth = iconWidth + labelWidth
    Else
      newWidth = buttonWidth
    End If

    If (iconHeight > labelHeight) Then
      newHeight = iconHeight
    Else
      newHeight = labelHeight
    End If
    newHeight += buttonHeight

    Me.ClientSize = New Size(newWidth, newHeight)

    ' A label taller than the icon is anchored at the top margin; otherwise it is centred on the
    ' icon's height. In the example, y = 10+(16-6.5) = 19.5, which CInt rounds to 20, and x =
    ' 10+32+10+10 = 62.
    If (Me.MessageLabel.Height > Me.NMMBIcon.Height) Then
      Me.MessageLabel.Location = New Point(Me.NMMBIcon.Margin.Left + Me.NMMBIcon.Width + Me.NMMBIcon.Margin.Right + Me.MessageLabel.Margin.Left, _
                                           Me.MessageLabel.Margin.Top)
    Else
      Me.MessageLabel.Location = New Point(Me.NMMBIcon.Margin.Left + Me.NMMBIcon.Width + Me.NMMBIcon.Margin.Right + Me.MessageLabel.Margin.Left, _
                                           CInt(Me.MessageLabel.Margin.Top + ((Me.NMMBIcon.Height / 2) - (Me.MessageLabel.Height / 2))))
    End If

    ' These lines keep some weird form-resizing issue from happening
    Me.MessageLabel.Visible = True

    ' Calculate button locations
    Dim b1Loc As Point = New Point(0, 0)
    Dim b2Loc As Point = New Point(0, 0)
    Dim b3Loc As Point = New Point(0, 0)
    ' Every button sits one bottom margin above the form's bottom edge (95-23-10 = 62 in the
    ' example). Hidden buttons keep location (0, 0).
    Select Case numButtons
      Case 1
        b1Loc.X = CInt((newWidth / 2) - (Button1.Width / 2))
        b1Loc.Y = newHeight - (Button1.Height) - Me.Button1.Margin.Bottom

        Me.Button1.Visible = True
        Me.Button1.Location = b1Loc

      ' Two buttons straddle the centre line with a 20-pixel gap. In the example, Button1 is at
      ' 136-75-10 = 51 and Button2 is at 136+10 = 146.
      Case 2
        b1Loc.X = CInt(((newWidth / 2) - Button1.Width) - Me.Button1.Margin.Right)
        b1Loc.Y = newHeight - Button1.Height - Me.Button1.Margin.Bottom

        b2Loc.X = CInt((newWidth / 2) + Me.Button2.Margin.Left)
        b2Loc.Y = b1Loc.Y

        Me.Button1.Visible = True
        Me.Button1.Location = b1Loc

        Me.Button2.Visible = True
        Me.Button2.Location = b2Loc

      ' Button2 is centred, and Button1 and Button3 are placed on either side of it with the
      ' margins of adjoining buttons between them.
      Case 3
        b2Loc.X = CInt((newWidth / 2) - (Button1.Width / 2))
        b2Loc.Y = newHeight - Button1.Height - Me.Button1.Margin.Bottom

        b1Loc.X = b2Loc.X - Button1.Width - Me.Button1.Margin.Right - Me.Button2.Margin.Left
        b1Loc.Y = b2Loc.Y

        b3Loc.X = b2Loc.X + Button2.Width + Me.Button2.Margin.Right + Me.Button3.Margin.Left
        b3Loc.Y = b2Loc.Y

        Me.Button1.Visible = True
        Me.Button1.Location = b1Loc

        Me.Button2.Visible = True
        Me.Button2.Location = b2Loc

        Me.Button3.Visible = True
        Me.Button3.Location = b3Loc

    End Select

    Me.Refresh()
  End Sub
#End Region

#Region "Button Clicks"
  ''' <summary>
  ''' Shared by all three buttons and by the key shortcut. The flag is set before the result so that
  ''' ShowMB treats this close as a normal one.
  ''' </summary>
  Private Sub NMMBButton_Click(ByVal sender As Object, ByVal e As EventArgs)
    ' Enforce closure controls
    closeExpected = True

    setDialogResult(CType(sender, Button))
  End Sub

  ''' <summary>
  ''' Also handles the form's own KeyPress. It compares the key, ignoring case, with the first
  ''' letter of each visible caption, checking Button1, Button2 and Button3 in that order, so when
  ''' two captions share a first letter the earlier button wins.
  ''' </summary>
  Private Sub NMMBButton_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
    If (btn1.Visible AndAlso Char.ToLower(e.KeyChar) = Char.ToLower(btn1.Text(0))) Then
      NMMBButton_Click(btn1, Nothing)
      e.Handled = True
    ElseIf (btn2.Visible AndAlso Char.ToLower(e.KeyChar) = Char.ToLower(btn2.Text(0))) Then
      NMMBButton_Click(btn2, Nothing)
      e.Handled = True
    ElseIf (btn3.Visible AndAlso Char.ToLower(e.KeyChar) = Char.ToLower(btn3.Text(0))) Then
      NMMBButton_Click(btn3, Nothing)
      e.Handled = True
    End If
  End Sub
#End Region
#End Region
#End Region
End Class
