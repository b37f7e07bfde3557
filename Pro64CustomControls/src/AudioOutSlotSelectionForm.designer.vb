Partial Class AudioOutSlotSelectionForm
  Inherits System.Windows.Forms.Form

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me._Slots = New System.Windows.Forms.GroupBox
    Me._NoneButtonPanel = New System.Windows.Forms.Panel
    Me.AudioOutSlotIdButtonNone = New Pro64CustomControls.AudioOutSlotIdButton
    Me._ScrollPanel = New Pro64CustomControls.AudioSlotIdButtonPanel
    Me._ButtonPanel = New System.Windows.Forms.Panel
    Me.AudioOutSlotIdButton63 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton62 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton61 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton60 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton59 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton58 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton57 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton56 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton55 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton54 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton53 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton52 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton51 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton50 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton49 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton48 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton47 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton46 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton45 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton44 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton43 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton42 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton41 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton40 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton39 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton38 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton37 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton36 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton35 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton34 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton33 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton32 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton31 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton30 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton29 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton28 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton27 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton26 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton25 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton24 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton23 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton22 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton21 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton20 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton19 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton18 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton17 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton16 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton15 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton14 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton13 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton12 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton11 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton10 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton9 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton8 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton7 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton6 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton5 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton4 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton3 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton2 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton1 = New Pro64CustomControls.AudioOutSlotIdButton
    Me.AudioOutSlotIdButton0 = New Pro64CustomControls.AudioOutSlotIdButton
    Me._Channel = New System.Windows.Forms.GroupBox
    Me._DeviceDescriptor = New System.Windows.Forms.Label
    Me._Slots.SuspendLayout()
    Me._NoneButtonPanel.SuspendLayout()
    Me._ScrollPanel.SuspendLayout()
    Me._ButtonPanel.SuspendLayout()
    Me._Channel.SuspendLayout()
    Me.SuspendLayout()
    '
    '_Slots
    '
    Me._Slots.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me._Slots.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me._Slots.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me._Slots.Controls.Add(Me._NoneButtonPanel)
    Me._Slots.Controls.Add(Me._ScrollPanel)
    Me._Slots.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._Slots.Location = New System.Drawing.Point(13, 54)
    Me._Slots.Name = "_Slots"
    Me._Slots.Size = New System.Drawing.Size(269, 358)
    Me._Slots.TabIndex = 4
    Me._Slots.TabStop = False
    Me._Slots.Text = "Sources"
    '
    '_NoneButtonPanel
    '
    Me._NoneButtonPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
    Me._NoneButtonPanel.Controls.Add(Me.AudioOutSlotIdButtonNone)
    Me._NoneButtonPanel.Location = New System.Drawing.Point(2, 15)
    Me._NoneButtonPanel.Name = "_NoneButtonPanel"
    Me._NoneButtonPanel.Size = New System.Drawing.Size(265, 21)
    Me._NoneButtonPanel.TabIndex = 2
    '
    'AudioOutSlotIdButtonNone
    '
    Me.AudioOutSlotIdButtonNone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButtonNone.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButtonNone.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButtonNone.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButtonNone.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButtonNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButtonNone.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButtonNone.Location = New System.Drawing.Point(1, 1)
    Me.AudioOutSlotIdButtonNone.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButtonNone.Name = "AudioOutSlotIdButtonNone"
    Me.AudioOutSlotIdButtonNone.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButtonNone.SlotId = CType(255, Byte)
    Me.AudioOutSlotIdButtonNone.SlotInUse = False
    Me.AudioOutSlotIdButtonNone.SourceChannelId = ""
    Me.AudioOutSlotIdButtonNone.SourceChannelLabel = ""
    Me.AudioOutSlotIdButtonNone.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButtonNone.TabIndex = 1
    Me.AudioOutSlotIdButtonNone.UseMnemonic = False
    Me.AudioOutSlotIdButtonNone.UseVisualStyleBackColor = False
    '
    '_ScrollPanel
    '
    Me._ScrollPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me._ScrollPanel.AutoScroll = True
    Me._ScrollPanel.Controls.Add(Me._ButtonPanel)
    Me._ScrollPanel.Location = New System.Drawing.Point(2, 35)
    Me._ScrollPanel.Name = "_ScrollPanel"
    Me._ScrollPanel.Size = New System.Drawing.Size(265, 321)
    Me._ScrollPanel.TabIndex = 0
    '
    '_ButtonPanel
    '
    Me._ButtonPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me._ButtonPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton63)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton62)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton61)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton60)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton59)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton58)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton57)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton56)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton55)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton54)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton53)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton52)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton51)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton50)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton49)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton48)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton47)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton46)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton45)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton44)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton43)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton42)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton41)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton40)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton39)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton38)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton37)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton36)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton35)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton34)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton33)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton32)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton31)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton30)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton29)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton28)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton27)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton26)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton25)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton24)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton23)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton22)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton21)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton20)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton19)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton18)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton17)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton16)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton15)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton14)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton13)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton12)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton11)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton10)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton9)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton8)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton7)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton6)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton5)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton4)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton3)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton2)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton1)
    Me._ButtonPanel.Controls.Add(Me.AudioOutSlotIdButton0)
    Me._ButtonPanel.Location = New System.Drawing.Point(0, 0)
    Me._ButtonPanel.Name = "_ButtonPanel"
    Me._ButtonPanel.Size = New System.Drawing.Size(265, 1281)
    Me._ButtonPanel.TabIndex = 8
    '
    'AudioOutSlotIdButton63
    '
    Me.AudioOutSlotIdButton63.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton63.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton63.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton63.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton63.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton63.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton63.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton63.Location = New System.Drawing.Point(1, 1261)
    Me.AudioOutSlotIdButton63.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton63.Name = "AudioOutSlotIdButton63"
    Me.AudioOutSlotIdButton63.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton63.SlotId = CType(63, Byte)
    Me.AudioOutSlotIdButton63.SlotInUse = False
    Me.AudioOutSlotIdButton63.SourceChannelId = ""
    Me.AudioOutSlotIdButton63.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton63.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton63.TabIndex = 65
    Me.AudioOutSlotIdButton63.UseMnemonic = False
    Me.AudioOutSlotIdButton63.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton62
    '
    Me.AudioOutSlotIdButton62.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton62.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton62.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton62.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton62.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton62.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton62.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton62.Location = New System.Drawing.Point(1, 1241)
    Me.AudioOutSlotIdButton62.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton62.Name = "AudioOutSlotIdButton62"
    Me.AudioOutSlotIdButton62.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton62.SlotId = CType(62, Byte)
    Me.AudioOutSlotIdButton62.SlotInUse = False
    Me.AudioOutSlotIdButton62.SourceChannelId = ""
    Me.AudioOutSlotIdButton62.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton62.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton62.TabIndex = 64
    Me.AudioOutSlotIdButton62.UseMnemonic = False
    Me.AudioOutSlotIdButton62.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton61
    '
    Me.AudioOutSlotIdButton61.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton61.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton61.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton61.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton61.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton61.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton61.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton61.Location = New System.Drawing.Point(1, 1221)
    Me.AudioOutSlotIdButton61.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton61.Name = "AudioOutSlotIdButton61"
    Me.AudioOutSlotIdButton61.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton61.SlotId = CType(61, Byte)
    Me.AudioOutSlotIdButton61.SlotInUse = False
    Me.AudioOutSlotIdButton61.SourceChannelId = ""
    Me.AudioOutSlotIdButton61.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton61.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton61.TabIndex = 63
    Me.AudioOutSlotIdButton61.UseMnemonic = False
    Me.AudioOutSlotIdButton61.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton60
    '
    Me.AudioOutSlotIdButton60.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton60.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton60.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton60.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton60.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton60.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton60.Location = New System.Drawing.Point(1, 1201)
    Me.AudioOutSlotIdButton60.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton60.Name = "AudioOutSlotIdButton60"
    Me.AudioOutSlotIdButton60.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton60.SlotId = CType(60, Byte)
    Me.AudioOutSlotIdButton60.SlotInUse = False
    Me.AudioOutSlotIdButton60.SourceChannelId = ""
    Me.AudioOutSlotIdButton60.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton60.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton60.TabIndex = 62
    Me.AudioOutSlotIdButton60.UseMnemonic = False
    Me.AudioOutSlotIdButton60.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton59
    '
    Me.AudioOutSlotIdButton59.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton59.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton59.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton59.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton59.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton59.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton59.Location = New System.Drawing.Point(1, 1181)
    Me.AudioOutSlotIdButton59.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton59.Name = "AudioOutSlotIdButton59"
    Me.AudioOutSlotIdButton59.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton59.SlotId = CType(59, Byte)
    Me.AudioOutSlotIdButton59.SlotInUse = False
    Me.AudioOutSlotIdButton59.SourceChannelId = ""
    Me.AudioOutSlotIdButton59.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton59.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton59.TabIndex = 61
    Me.AudioOutSlotIdButton59.UseMnemonic = False
    Me.AudioOutSlotIdButton59.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton58
    '
    Me.AudioOutSlotIdButton58.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton58.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton58.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton58.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton58.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton58.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton58.Location = New System.Drawing.Point(1, 1161)
    Me.AudioOutSlotIdButton58.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton58.Name = "AudioOutSlotIdButton58"
    Me.AudioOutSlotIdButton58.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton58.SlotId = CType(58, Byte)
    Me.AudioOutSlotIdButton58.SlotInUse = False
    Me.AudioOutSlotIdButton58.SourceChannelId = ""
    Me.AudioOutSlotIdButton58.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton58.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton58.TabIndex = 60
    Me.AudioOutSlotIdButton58.UseMnemonic = False
    Me.AudioOutSlotIdButton58.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton57
    '
    Me.AudioOutSlotIdButton57.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton57.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton57.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton57.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton57.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton57.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton57.Location = New System.Drawing.Point(1, 1141)
    Me.AudioOutSlotIdButton57.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton57.Name = "AudioOutSlotIdButton57"
    Me.AudioOutSlotIdButton57.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton57.SlotId = CType(57, Byte)
    Me.AudioOutSlotIdButton57.SlotInUse = False
    Me.AudioOutSlotIdButton57.SourceChannelId = ""
    Me.AudioOutSlotIdButton57.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton57.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton57.TabIndex = 59
    Me.AudioOutSlotIdButton57.UseMnemonic = False
    Me.AudioOutSlotIdButton57.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton56
    '
    Me.AudioOutSlotIdButton56.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton56.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton56.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton56.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton56.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton56.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton56.Location = New System.Drawing.Point(1, 1121)
    Me.AudioOutSlotIdButton56.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton56.Name = "AudioOutSlotIdButton56"
    Me.AudioOutSlotIdButton56.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton56.SlotId = CType(56, Byte)
    Me.AudioOutSlotIdButton56.SlotInUse = False
    Me.AudioOutSlotIdButton56.SourceChannelId = ""
    Me.AudioOutSlotIdButton56.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton56.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton56.TabIndex = 58
    Me.AudioOutSlotIdButton56.UseMnemonic = False
    Me.AudioOutSlotIdButton56.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton55
    '
    Me.AudioOutSlotIdButton55.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton55.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton55.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton55.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton55.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton55.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton55.Location = New System.Drawing.Point(1, 1101)
    Me.AudioOutSlotIdButton55.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton55.Name = "AudioOutSlotIdButton55"
    Me.AudioOutSlotIdButton55.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton55.SlotId = CType(55, Byte)
    Me.AudioOutSlotIdButton55.SlotInUse = False
    Me.AudioOutSlotIdButton55.SourceChannelId = ""
    Me.AudioOutSlotIdButton55.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton55.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton55.TabIndex = 57
    Me.AudioOutSlotIdButton55.UseMnemonic = False
    Me.AudioOutSlotIdButton55.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton54
    '
    Me.AudioOutSlotIdButton54.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton54.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton54.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton54.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton54.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton54.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton54.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton54.Location = New System.Drawing.Point(1, 1081)
    Me.AudioOutSlotIdButton54.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton54.Name = "AudioOutSlotIdButton54"
    Me.AudioOutSlotIdButton54.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton54.SlotId = CType(54, Byte)
    Me.AudioOutSlotIdButton54.SlotInUse = False
    Me.AudioOutSlotIdButton54.SourceChannelId = ""
    Me.AudioOutSlotIdButton54.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton54.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton54.TabIndex = 56
    Me.AudioOutSlotIdButton54.UseMnemonic = False
    Me.AudioOutSlotIdButton54.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton53
    '
    Me.AudioOutSlotIdButton53.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton53.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton53.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton53.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton53.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton53.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton53.Location = New System.Drawing.Point(1, 1061)
    Me.AudioOutSlotIdButton53.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton53.Name = "AudioOutSlotIdButton53"
    Me.AudioOutSlotIdButton53.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton53.SlotId = CType(53, Byte)
    Me.AudioOutSlotIdButton53.SlotInUse = False
    Me.AudioOutSlotIdButton53.SourceChannelId = ""
    Me.AudioOutSlotIdButton53.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton53.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton53.TabIndex = 55
    Me.AudioOutSlotIdButton53.UseMnemonic = False
    Me.AudioOutSlotIdButton53.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton52
    '
    Me.AudioOutSlotIdButton52.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton52.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton52.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton52.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton52.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton52.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton52.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton52.Location = New System.Drawing.Point(1, 1041)
    Me.AudioOutSlotIdButton52.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton52.Name = "AudioOutSlotIdButton52"
    Me.AudioOutSlotIdButton52.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton52.SlotId = CType(52, Byte)
    Me.AudioOutSlotIdButton52.SlotInUse = False
    Me.AudioOutSlotIdButton52.SourceChannelId = ""
    Me.AudioOutSlotIdButton52.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton52.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton52.TabIndex = 54
    Me.AudioOutSlotIdButton52.UseMnemonic = False
    Me.AudioOutSlotIdButton52.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton51
    '
    Me.AudioOutSlotIdButton51.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton51.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton51.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton51.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton51.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton51.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton51.Location = New System.Drawing.Point(1, 1021)
    Me.AudioOutSlotIdButton51.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton51.Name = "AudioOutSlotIdButton51"
    Me.AudioOutSlotIdButton51.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton51.SlotId = CType(51, Byte)
    Me.AudioOutSlotIdButton51.SlotInUse = False
    Me.AudioOutSlotIdButton51.SourceChannelId = ""
    Me.AudioOutSlotIdButton51.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton51.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton51.TabIndex = 53
    Me.AudioOutSlotIdButton51.UseMnemonic = False
    Me.AudioOutSlotIdButton51.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton50
    '
    Me.AudioOutSlotIdButton50.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton50.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton50.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton50.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton50.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton50.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton50.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton50.Location = New System.Drawing.Point(1, 1001)
    Me.AudioOutSlotIdButton50.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton50.Name = "AudioOutSlotIdButton50"
    Me.AudioOutSlotIdButton50.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton50.SlotId = CType(50, Byte)
    Me.AudioOutSlotIdButton50.SlotInUse = False
    Me.AudioOutSlotIdButton50.SourceChannelId = ""
    Me.AudioOutSlotIdButton50.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton50.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton50.TabIndex = 52
    Me.AudioOutSlotIdButton50.UseMnemonic = False
    Me.AudioOutSlotIdButton50.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton49
    '
    Me.AudioOutSlotIdButton49.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton49.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton49.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton49.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton49.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton49.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton49.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton49.Location = New System.Drawing.Point(1, 981)
    Me.AudioOutSlotIdButton49.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton49.Name = "AudioOutSlotIdButton49"
    Me.AudioOutSlotIdButton49.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton49.SlotId = CType(49, Byte)
    Me.AudioOutSlotIdButton49.SlotInUse = False
    Me.AudioOutSlotIdButton49.SourceChannelId = ""
    Me.AudioOutSlotIdButton49.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton49.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton49.TabIndex = 51
    Me.AudioOutSlotIdButton49.UseMnemonic = False
    Me.AudioOutSlotIdButton49.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton48
    '
    Me.AudioOutSlotIdButton48.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton48.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton48.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton48.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton48.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton48.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton48.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton48.Location = New System.Drawing.Point(1, 961)
    Me.AudioOutSlotIdButton48.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton48.Name = "AudioOutSlotIdButton48"
    Me.AudioOutSlotIdButton48.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton48.SlotId = CType(48, Byte)
    Me.AudioOutSlotIdButton48.SlotInUse = False
    Me.AudioOutSlotIdButton48.SourceChannelId = ""
    Me.AudioOutSlotIdButton48.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton48.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton48.TabIndex = 50
    Me.AudioOutSlotIdButton48.UseMnemonic = False
    Me.AudioOutSlotIdButton48.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton47
    '
    Me.AudioOutSlotIdButton47.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton47.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton47.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton47.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton47.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton47.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton47.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton47.Location = New System.Drawing.Point(1, 941)
    Me.AudioOutSlotIdButton47.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton47.Name = "AudioOutSlotIdButton47"
    Me.AudioOutSlotIdButton47.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton47.SlotId = CType(47, Byte)
    Me.AudioOutSlotIdButton47.SlotInUse = False
    Me.AudioOutSlotIdButton47.SourceChannelId = ""
    Me.AudioOutSlotIdButton47.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton47.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton47.TabIndex = 49
    Me.AudioOutSlotIdButton47.UseMnemonic = False
    Me.AudioOutSlotIdButton47.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton46
    '
    Me.AudioOutSlotIdButton46.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton46.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton46.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton46.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton46.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton46.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton46.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton46.Location = New System.Drawing.Point(1, 921)
    Me.AudioOutSlotIdButton46.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton46.Name = "AudioOutSlotIdButton46"
    Me.AudioOutSlotIdButton46.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton46.SlotId = CType(46, Byte)
    Me.AudioOutSlotIdButton46.SlotInUse = False
    Me.AudioOutSlotIdButton46.SourceChannelId = ""
    Me.AudioOutSlotIdButton46.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton46.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton46.TabIndex = 48
    Me.AudioOutSlotIdButton46.UseMnemonic = False
    Me.AudioOutSlotIdButton46.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton45
    '
    Me.AudioOutSlotIdButton45.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton45.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton45.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton45.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton45.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton45.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton45.Location = New System.Drawing.Point(1, 901)
    Me.AudioOutSlotIdButton45.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton45.Name = "AudioOutSlotIdButton45"
    Me.AudioOutSlotIdButton45.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton45.SlotId = CType(45, Byte)
    Me.AudioOutSlotIdButton45.SlotInUse = False
    Me.AudioOutSlotIdButton45.SourceChannelId = ""
    Me.AudioOutSlotIdButton45.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton45.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton45.TabIndex = 47
    Me.AudioOutSlotIdButton45.UseMnemonic = False
    Me.AudioOutSlotIdButton45.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton44
    '
    Me.AudioOutSlotIdButton44.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton44.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton44.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton44.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton44.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton44.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton44.Location = New System.Drawing.Point(1, 881)
    Me.AudioOutSlotIdButton44.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton44.Name = "AudioOutSlotIdButton44"
    Me.AudioOutSlotIdButton44.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton44.SlotId = CType(44, Byte)
    Me.AudioOutSlotIdButton44.SlotInUse = False
    Me.AudioOutSlotIdButton44.SourceChannelId = ""
    Me.AudioOutSlotIdButton44.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton44.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton44.TabIndex = 46
    Me.AudioOutSlotIdButton44.UseMnemonic = False
    Me.AudioOutSlotIdButton44.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton43
    '
    Me.AudioOutSlotIdButton43.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton43.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton43.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton43.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton43.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton43.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton43.Location = New System.Drawing.Point(1, 861)
    Me.AudioOutSlotIdButton43.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton43.Name = "AudioOutSlotIdButton43"
    Me.AudioOutSlotIdButton43.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton43.SlotId = CType(43, Byte)
    Me.AudioOutSlotIdButton43.SlotInUse = False
    Me.AudioOutSlotIdButton43.SourceChannelId = ""
    Me.AudioOutSlotIdButton43.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton43.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton43.TabIndex = 45
    Me.AudioOutSlotIdButton43.UseMnemonic = False
    Me.AudioOutSlotIdButton43.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton42
    '
    Me.AudioOutSlotIdButton42.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton42.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton42.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton42.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton42.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton42.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton42.Location = New System.Drawing.Point(1, 841)
    Me.AudioOutSlotIdButton42.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton42.Name = "AudioOutSlotIdButton42"
    Me.AudioOutSlotIdButton42.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton42.SlotId = CType(42, Byte)
    Me.AudioOutSlotIdButton42.SlotInUse = False
    Me.AudioOutSlotIdButton42.SourceChannelId = ""
    Me.AudioOutSlotIdButton42.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton42.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton42.TabIndex = 44
    Me.AudioOutSlotIdButton42.UseMnemonic = False
    Me.AudioOutSlotIdButton42.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton41
    '
    Me.AudioOutSlotIdButton41.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton41.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton41.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton41.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton41.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton41.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton41.Location = New System.Drawing.Point(1, 821)
    Me.AudioOutSlotIdButton41.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton41.Name = "AudioOutSlotIdButton41"
    Me.AudioOutSlotIdButton41.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton41.SlotId = CType(41, Byte)
    Me.AudioOutSlotIdButton41.SlotInUse = False
    Me.AudioOutSlotIdButton41.SourceChannelId = ""
    Me.AudioOutSlotIdButton41.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton41.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton41.TabIndex = 43
    Me.AudioOutSlotIdButton41.UseMnemonic = False
    Me.AudioOutSlotIdButton41.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton40
    '
    Me.AudioOutSlotIdButton40.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton40.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton40.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton40.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton40.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton40.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton40.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton40.Location = New System.Drawing.Point(1, 801)
    Me.AudioOutSlotIdButton40.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton40.Name = "AudioOutSlotIdButton40"
    Me.AudioOutSlotIdButton40.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton40.SlotId = CType(40, Byte)
    Me.AudioOutSlotIdButton40.SlotInUse = False
    Me.AudioOutSlotIdButton40.SourceChannelId = ""
    Me.AudioOutSlotIdButton40.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton40.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton40.TabIndex = 42
    Me.AudioOutSlotIdButton40.UseMnemonic = False
    Me.AudioOutSlotIdButton40.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton39
    '
    Me.AudioOutSlotIdButton39.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton39.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton39.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton39.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton39.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton39.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton39.Location = New System.Drawing.Point(1, 781)
    Me.AudioOutSlotIdButton39.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton39.Name = "AudioOutSlotIdButton39"
    Me.AudioOutSlotIdButton39.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton39.SlotId = CType(39, Byte)
    Me.AudioOutSlotIdButton39.SlotInUse = False
    Me.AudioOutSlotIdButton39.SourceChannelId = ""
    Me.AudioOutSlotIdButton39.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton39.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton39.TabIndex = 41
    Me.AudioOutSlotIdButton39.UseMnemonic = False
    Me.AudioOutSlotIdButton39.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton38
    '
    Me.AudioOutSlotIdButton38.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton38.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton38.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton38.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton38.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton38.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton38.Location = New System.Drawing.Point(1, 761)
    Me.AudioOutSlotIdButton38.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton38.Name = "AudioOutSlotIdButton38"
    Me.AudioOutSlotIdButton38.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton38.SlotId = CType(38, Byte)
    Me.AudioOutSlotIdButton38.SlotInUse = False
    Me.AudioOutSlotIdButton38.SourceChannelId = ""
    Me.AudioOutSlotIdButton38.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton38.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton38.TabIndex = 40
    Me.AudioOutSlotIdButton38.UseMnemonic = False
    Me.AudioOutSlotIdButton38.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton37
    '
    Me.AudioOutSlotIdButton37.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton37.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton37.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton37.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton37.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton37.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton37.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton37.Location = New System.Drawing.Point(1, 741)
    Me.AudioOutSlotIdButton37.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton37.Name = "AudioOutSlotIdButton37"
    Me.AudioOutSlotIdButton37.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton37.SlotId = CType(37, Byte)
    Me.AudioOutSlotIdButton37.SlotInUse = False
    Me.AudioOutSlotIdButton37.SourceChannelId = ""
    Me.AudioOutSlotIdButton37.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton37.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton37.TabIndex = 39
    Me.AudioOutSlotIdButton37.UseMnemonic = False
    Me.AudioOutSlotIdButton37.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton36
    '
    Me.AudioOutSlotIdButton36.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton36.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton36.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton36.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton36.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton36.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton36.Location = New System.Drawing.Point(1, 721)
    Me.AudioOutSlotIdButton36.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton36.Name = "AudioOutSlotIdButton36"
    Me.AudioOutSlotIdButton36.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton36.SlotId = CType(36, Byte)
    Me.AudioOutSlotIdButton36.SlotInUse = False
    Me.AudioOutSlotIdButton36.SourceChannelId = ""
    Me.AudioOutSlotIdButton36.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton36.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton36.TabIndex = 38
    Me.AudioOutSlotIdButton36.UseMnemonic = False
    Me.AudioOutSlotIdButton36.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton35
    '
    Me.AudioOutSlotIdButton35.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton35.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton35.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton35.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton35.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton35.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton35.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton35.Location = New System.Drawing.Point(1, 701)
    Me.AudioOutSlotIdButton35.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton35.Name = "AudioOutSlotIdButton35"
    Me.AudioOutSlotIdButton35.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton35.SlotId = CType(35, Byte)
    Me.AudioOutSlotIdButton35.SlotInUse = False
    Me.AudioOutSlotIdButton35.SourceChannelId = ""
    Me.AudioOutSlotIdButton35.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton35.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton35.TabIndex = 37
    Me.AudioOutSlotIdButton35.UseMnemonic = False
    Me.AudioOutSlotIdButton35.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton34
    '
    Me.AudioOutSlotIdButton34.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton34.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton34.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton34.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton34.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton34.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton34.Location = New System.Drawing.Point(1, 681)
    Me.AudioOutSlotIdButton34.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton34.Name = "AudioOutSlotIdButton34"
    Me.AudioOutSlotIdButton34.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton34.SlotId = CType(34, Byte)
    Me.AudioOutSlotIdButton34.SlotInUse = False
    Me.AudioOutSlotIdButton34.SourceChannelId = ""
    Me.AudioOutSlotIdButton34.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton34.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton34.TabIndex = 36
    Me.AudioOutSlotIdButton34.UseMnemonic = False
    Me.AudioOutSlotIdButton34.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton33
    '
    Me.AudioOutSlotIdButton33.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton33.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton33.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton33.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton33.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton33.Location = New System.Drawing.Point(1, 661)
    Me.AudioOutSlotIdButton33.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton33.Name = "AudioOutSlotIdButton33"
    Me.AudioOutSlotIdButton33.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton33.SlotId = CType(33, Byte)
    Me.AudioOutSlotIdButton33.SlotInUse = False
    Me.AudioOutSlotIdButton33.SourceChannelId = ""
    Me.AudioOutSlotIdButton33.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton33.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton33.TabIndex = 35
    Me.AudioOutSlotIdButton33.UseMnemonic = False
    Me.AudioOutSlotIdButton33.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton32
    '
    Me.AudioOutSlotIdButton32.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton32.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton32.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton32.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton32.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton32.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton32.Location = New System.Drawing.Point(1, 641)
    Me.AudioOutSlotIdButton32.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton32.Name = "AudioOutSlotIdButton32"
    Me.AudioOutSlotIdButton32.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton32.SlotId = CType(32, Byte)
    Me.AudioOutSlotIdButton32.SlotInUse = False
    Me.AudioOutSlotIdButton32.SourceChannelId = ""
    Me.AudioOutSlotIdButton32.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton32.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton32.TabIndex = 34
    Me.AudioOutSlotIdButton32.UseMnemonic = False
    Me.AudioOutSlotIdButton32.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton31
    '
    Me.AudioOutSlotIdButton31.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton31.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton31.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton31.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton31.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton31.Location = New System.Drawing.Point(1, 621)
    Me.AudioOutSlotIdButton31.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton31.Name = "AudioOutSlotIdButton31"
    Me.AudioOutSlotIdButton31.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton31.SlotId = CType(31, Byte)
    Me.AudioOutSlotIdButton31.SlotInUse = False
    Me.AudioOutSlotIdButton31.SourceChannelId = ""
    Me.AudioOutSlotIdButton31.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton31.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton31.TabIndex = 33
    Me.AudioOutSlotIdButton31.UseMnemonic = False
    Me.AudioOutSlotIdButton31.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton30
    '
    Me.AudioOutSlotIdButton30.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton30.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton30.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton30.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton30.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton30.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton30.Location = New System.Drawing.Point(1, 601)
    Me.AudioOutSlotIdButton30.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton30.Name = "AudioOutSlotIdButton30"
    Me.AudioOutSlotIdButton30.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton30.SlotId = CType(30, Byte)
    Me.AudioOutSlotIdButton30.SlotInUse = False
    Me.AudioOutSlotIdButton30.SourceChannelId = ""
    Me.AudioOutSlotIdButton30.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton30.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton30.TabIndex = 32
    Me.AudioOutSlotIdButton30.UseMnemonic = False
    Me.AudioOutSlotIdButton30.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton29
    '
    Me.AudioOutSlotIdButton29.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton29.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton29.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton29.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton29.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton29.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton29.Location = New System.Drawing.Point(1, 581)
    Me.AudioOutSlotIdButton29.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton29.Name = "AudioOutSlotIdButton29"
    Me.AudioOutSlotIdButton29.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton29.SlotId = CType(29, Byte)
    Me.AudioOutSlotIdButton29.SlotInUse = False
    Me.AudioOutSlotIdButton29.SourceChannelId = ""
    Me.AudioOutSlotIdButton29.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton29.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton29.TabIndex = 31
    Me.AudioOutSlotIdButton29.UseMnemonic = False
    Me.AudioOutSlotIdButton29.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton28
    '
    Me.AudioOutSlotIdButton28.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton28.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton28.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton28.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton28.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton28.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton28.Location = New System.Drawing.Point(1, 561)
    Me.AudioOutSlotIdButton28.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton28.Name = "AudioOutSlotIdButton28"
    Me.AudioOutSlotIdButton28.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton28.SlotId = CType(28, Byte)
    Me.AudioOutSlotIdButton28.SlotInUse = False
    Me.AudioOutSlotIdButton28.SourceChannelId = ""
    Me.AudioOutSlotIdButton28.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton28.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton28.TabIndex = 30
    Me.AudioOutSlotIdButton28.UseMnemonic = False
    Me.AudioOutSlotIdButton28.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton27
    '
    Me.AudioOutSlotIdButton27.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton27.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton27.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton27.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton27.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton27.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton27.Location = New System.Drawing.Point(1, 541)
    Me.AudioOutSlotIdButton27.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton27.Name = "AudioOutSlotIdButton27"
    Me.AudioOutSlotIdButton27.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton27.SlotId = CType(27, Byte)
    Me.AudioOutSlotIdButton27.SlotInUse = False
    Me.AudioOutSlotIdButton27.SourceChannelId = ""
    Me.AudioOutSlotIdButton27.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton27.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton27.TabIndex = 29
    Me.AudioOutSlotIdButton27.UseMnemonic = False
    Me.AudioOutSlotIdButton27.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton26
    '
    Me.AudioOutSlotIdButton26.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton26.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton26.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton26.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton26.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton26.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton26.Location = New System.Drawing.Point(1, 521)
    Me.AudioOutSlotIdButton26.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton26.Name = "AudioOutSlotIdButton26"
    Me.AudioOutSlotIdButton26.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton26.SlotId = CType(26, Byte)
    Me.AudioOutSlotIdButton26.SlotInUse = False
    Me.AudioOutSlotIdButton26.SourceChannelId = ""
    Me.AudioOutSlotIdButton26.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton26.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton26.TabIndex = 28
    Me.AudioOutSlotIdButton26.UseMnemonic = False
    Me.AudioOutSlotIdButton26.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton25
    '
    Me.AudioOutSlotIdButton25.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton25.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton25.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton25.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton25.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton25.Location = New System.Drawing.Point(1, 501)
    Me.AudioOutSlotIdButton25.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton25.Name = "AudioOutSlotIdButton25"
    Me.AudioOutSlotIdButton25.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton25.SlotId = CType(25, Byte)
    Me.AudioOutSlotIdButton25.SlotInUse = False
    Me.AudioOutSlotIdButton25.SourceChannelId = ""
    Me.AudioOutSlotIdButton25.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton25.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton25.TabIndex = 27
    Me.AudioOutSlotIdButton25.UseMnemonic = False
    Me.AudioOutSlotIdButton25.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton24
    '
    Me.AudioOutSlotIdButton24.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton24.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton24.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton24.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton24.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton24.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton24.Location = New System.Drawing.Point(1, 481)
    Me.AudioOutSlotIdButton24.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton24.Name = "AudioOutSlotIdButton24"
    Me.AudioOutSlotIdButton24.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton24.SlotId = CType(24, Byte)
    Me.AudioOutSlotIdButton24.SlotInUse = False
    Me.AudioOutSlotIdButton24.SourceChannelId = ""
    Me.AudioOutSlotIdButton24.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton24.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton24.TabIndex = 26
    Me.AudioOutSlotIdButton24.UseMnemonic = False
    Me.AudioOutSlotIdButton24.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton23
    '
    Me.AudioOutSlotIdButton23.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton23.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton23.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton23.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton23.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton23.Location = New System.Drawing.Point(1, 461)
    Me.AudioOutSlotIdButton23.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton23.Name = "AudioOutSlotIdButton23"
    Me.AudioOutSlotIdButton23.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton23.SlotId = CType(23, Byte)
    Me.AudioOutSlotIdButton23.SlotInUse = False
    Me.AudioOutSlotIdButton23.SourceChannelId = ""
    Me.AudioOutSlotIdButton23.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton23.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton23.TabIndex = 25
    Me.AudioOutSlotIdButton23.UseMnemonic = False
    Me.AudioOutSlotIdButton23.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton22
    '
    Me.AudioOutSlotIdButton22.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton22.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton22.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton22.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton22.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton22.Location = New System.Drawing.Point(1, 441)
    Me.AudioOutSlotIdButton22.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton22.Name = "AudioOutSlotIdButton22"
    Me.AudioOutSlotIdButton22.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton22.SlotId = CType(22, Byte)
    Me.AudioOutSlotIdButton22.SlotInUse = False
    Me.AudioOutSlotIdButton22.SourceChannelId = ""
    Me.AudioOutSlotIdButton22.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton22.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton22.TabIndex = 24
    Me.AudioOutSlotIdButton22.UseMnemonic = False
    Me.AudioOutSlotIdButton22.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton21
    '
    Me.AudioOutSlotIdButton21.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton21.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton21.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton21.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton21.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton21.Location = New System.Drawing.Point(1, 421)
    Me.AudioOutSlotIdButton21.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton21.Name = "AudioOutSlotIdButton21"
    Me.AudioOutSlotIdButton21.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton21.SlotId = CType(21, Byte)
    Me.AudioOutSlotIdButton21.SlotInUse = False
    Me.AudioOutSlotIdButton21.SourceChannelId = ""
    Me.AudioOutSlotIdButton21.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton21.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton21.TabIndex = 23
    Me.AudioOutSlotIdButton21.UseMnemonic = False
    Me.AudioOutSlotIdButton21.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton20
    '
    Me.AudioOutSlotIdButton20.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton20.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton20.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton20.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton20.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton20.Location = New System.Drawing.Point(1, 401)
    Me.AudioOutSlotIdButton20.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton20.Name = "AudioOutSlotIdButton20"
    Me.AudioOutSlotIdButton20.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton20.SlotId = CType(20, Byte)
    Me.AudioOutSlotIdButton20.SlotInUse = False
    Me.AudioOutSlotIdButton20.SourceChannelId = ""
    Me.AudioOutSlotIdButton20.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton20.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton20.TabIndex = 22
    Me.AudioOutSlotIdButton20.UseMnemonic = False
    Me.AudioOutSlotIdButton20.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton19
    '
    Me.AudioOutSlotIdButton19.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton19.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton19.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton19.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton19.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton19.Location = New System.Drawing.Point(1, 381)
    Me.AudioOutSlotIdButton19.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton19.Name = "AudioOutSlotIdButton19"
    Me.AudioOutSlotIdButton19.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton19.SlotId = CType(19, Byte)
    Me.AudioOutSlotIdButton19.SlotInUse = False
    Me.AudioOutSlotIdButton19.SourceChannelId = ""
    Me.AudioOutSlotIdButton19.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton19.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton19.TabIndex = 21
    Me.AudioOutSlotIdButton19.UseMnemonic = False
    Me.AudioOutSlotIdButton19.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton18
    '
    Me.AudioOutSlotIdButton18.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton18.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton18.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton18.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton18.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton18.Location = New System.Drawing.Point(1, 361)
    Me.AudioOutSlotIdButton18.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton18.Name = "AudioOutSlotIdButton18"
    Me.AudioOutSlotIdButton18.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton18.SlotId = CType(18, Byte)
    Me.AudioOutSlotIdButton18.SlotInUse = False
    Me.AudioOutSlotIdButton18.SourceChannelId = ""
    Me.AudioOutSlotIdButton18.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton18.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton18.TabIndex = 20
    Me.AudioOutSlotIdButton18.UseMnemonic = False
    Me.AudioOutSlotIdButton18.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton17
    '
    Me.AudioOutSlotIdButton17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton17.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton17.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton17.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton17.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton17.Location = New System.Drawing.Point(1, 341)
    Me.AudioOutSlotIdButton17.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton17.Name = "AudioOutSlotIdButton17"
    Me.AudioOutSlotIdButton17.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton17.SlotId = CType(17, Byte)
    Me.AudioOutSlotIdButton17.SlotInUse = False
    Me.AudioOutSlotIdButton17.SourceChannelId = ""
    Me.AudioOutSlotIdButton17.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton17.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton17.TabIndex = 19
    Me.AudioOutSlotIdButton17.UseMnemonic = False
    Me.AudioOutSlotIdButton17.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton16
    '
    Me.AudioOutSlotIdButton16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton16.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton16.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton16.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton16.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton16.Location = New System.Drawing.Point(1, 321)
    Me.AudioOutSlotIdButton16.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton16.Name = "AudioOutSlotIdButton16"
    Me.AudioOutSlotIdButton16.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton16.SlotId = CType(16, Byte)
    Me.AudioOutSlotIdButton16.SlotInUse = False
    Me.AudioOutSlotIdButton16.SourceChannelId = ""
    Me.AudioOutSlotIdButton16.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton16.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton16.TabIndex = 18
    Me.AudioOutSlotIdButton16.UseMnemonic = False
    Me.AudioOutSlotIdButton16.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton15
    '
    Me.AudioOutSlotIdButton15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton15.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton15.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton15.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton15.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton15.Location = New System.Drawing.Point(1, 301)
    Me.AudioOutSlotIdButton15.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton15.Name = "AudioOutSlotIdButton15"
    Me.AudioOutSlotIdButton15.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton15.SlotId = CType(15, Byte)
    Me.AudioOutSlotIdButton15.SlotInUse = False
    Me.AudioOutSlotIdButton15.SourceChannelId = ""
    Me.AudioOutSlotIdButton15.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton15.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton15.TabIndex = 17
    Me.AudioOutSlotIdButton15.UseMnemonic = False
    Me.AudioOutSlotIdButton15.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton14
    '
    Me.AudioOutSlotIdButton14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton14.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton14.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton14.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton14.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton14.Location = New System.Drawing.Point(1, 281)
    Me.AudioOutSlotIdButton14.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton14.Name = "AudioOutSlotIdButton14"
    Me.AudioOutSlotIdButton14.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton14.SlotId = CType(14, Byte)
    Me.AudioOutSlotIdButton14.SlotInUse = False
    Me.AudioOutSlotIdButton14.SourceChannelId = ""
    Me.AudioOutSlotIdButton14.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton14.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton14.TabIndex = 16
    Me.AudioOutSlotIdButton14.UseMnemonic = False
    Me.AudioOutSlotIdButton14.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton13
    '
    Me.AudioOutSlotIdButton13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton13.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton13.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton13.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton13.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton13.Location = New System.Drawing.Point(1, 261)
    Me.AudioOutSlotIdButton13.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton13.Name = "AudioOutSlotIdButton13"
    Me.AudioOutSlotIdButton13.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton13.SlotId = CType(13, Byte)
    Me.AudioOutSlotIdButton13.SlotInUse = False
    Me.AudioOutSlotIdButton13.SourceChannelId = ""
    Me.AudioOutSlotIdButton13.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton13.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton13.TabIndex = 15
    Me.AudioOutSlotIdButton13.UseMnemonic = False
    Me.AudioOutSlotIdButton13.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton12
    '
    Me.AudioOutSlotIdButton12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton12.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton12.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton12.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton12.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton12.Location = New System.Drawing.Point(1, 241)
    Me.AudioOutSlotIdButton12.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton12.Name = "AudioOutSlotIdButton12"
    Me.AudioOutSlotIdButton12.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton12.SlotId = CType(12, Byte)
    Me.AudioOutSlotIdButton12.SlotInUse = False
    Me.AudioOutSlotIdButton12.SourceChannelId = ""
    Me.AudioOutSlotIdButton12.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton12.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton12.TabIndex = 14
    Me.AudioOutSlotIdButton12.UseMnemonic = False
    Me.AudioOutSlotIdButton12.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton11
    '
    Me.AudioOutSlotIdButton11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton11.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton11.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton11.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton11.Location = New System.Drawing.Point(1, 221)
    Me.AudioOutSlotIdButton11.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton11.Name = "AudioOutSlotIdButton11"
    Me.AudioOutSlotIdButton11.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton11.SlotId = CType(11, Byte)
    Me.AudioOutSlotIdButton11.SlotInUse = False
    Me.AudioOutSlotIdButton11.SourceChannelId = ""
    Me.AudioOutSlotIdButton11.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton11.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton11.TabIndex = 13
    Me.AudioOutSlotIdButton11.UseMnemonic = False
    Me.AudioOutSlotIdButton11.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton10
    '
    Me.AudioOutSlotIdButton10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton10.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton10.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton10.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton10.Location = New System.Drawing.Point(1, 201)
    Me.AudioOutSlotIdButton10.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton10.Name = "AudioOutSlotIdButton10"
    Me.AudioOutSlotIdButton10.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton10.SlotId = CType(10, Byte)
    Me.AudioOutSlotIdButton10.SlotInUse = False
    Me.AudioOutSlotIdButton10.SourceChannelId = ""
    Me.AudioOutSlotIdButton10.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton10.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton10.TabIndex = 12
    Me.AudioOutSlotIdButton10.UseMnemonic = False
    Me.AudioOutSlotIdButton10.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton9
    '
    Me.AudioOutSlotIdButton9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton9.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton9.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton9.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton9.Location = New System.Drawing.Point(1, 181)
    Me.AudioOutSlotIdButton9.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton9.Name = "AudioOutSlotIdButton9"
    Me.AudioOutSlotIdButton9.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton9.SlotId = CType(9, Byte)
    Me.AudioOutSlotIdButton9.SlotInUse = False
    Me.AudioOutSlotIdButton9.SourceChannelId = ""
    Me.AudioOutSlotIdButton9.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton9.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton9.TabIndex = 11
    Me.AudioOutSlotIdButton9.UseMnemonic = False
    Me.AudioOutSlotIdButton9.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton8
    '
    Me.AudioOutSlotIdButton8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton8.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton8.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton8.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton8.Location = New System.Drawing.Point(1, 161)
    Me.AudioOutSlotIdButton8.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton8.Name = "AudioOutSlotIdButton8"
    Me.AudioOutSlotIdButton8.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton8.SlotId = CType(8, Byte)
    Me.AudioOutSlotIdButton8.SlotInUse = False
    Me.AudioOutSlotIdButton8.SourceChannelId = ""
    Me.AudioOutSlotIdButton8.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton8.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton8.TabIndex = 10
    Me.AudioOutSlotIdButton8.UseMnemonic = False
    Me.AudioOutSlotIdButton8.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton7
    '
    Me.AudioOutSlotIdButton7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton7.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton7.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton7.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton7.Location = New System.Drawing.Point(1, 141)
    Me.AudioOutSlotIdButton7.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton7.Name = "AudioOutSlotIdButton7"
    Me.AudioOutSlotIdButton7.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton7.SlotId = CType(7, Byte)
    Me.AudioOutSlotIdButton7.SlotInUse = False
    Me.AudioOutSlotIdButton7.SourceChannelId = ""
    Me.AudioOutSlotIdButton7.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton7.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton7.TabIndex = 9
    Me.AudioOutSlotIdButton7.UseMnemonic = False
    Me.AudioOutSlotIdButton7.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton6
    '
    Me.AudioOutSlotIdButton6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton6.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton6.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton6.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton6.Location = New System.Drawing.Point(1, 121)
    Me.AudioOutSlotIdButton6.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton6.Name = "AudioOutSlotIdButton6"
    Me.AudioOutSlotIdButton6.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton6.SlotId = CType(6, Byte)
    Me.AudioOutSlotIdButton6.SlotInUse = False
    Me.AudioOutSlotIdButton6.SourceChannelId = ""
    Me.AudioOutSlotIdButton6.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton6.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton6.TabIndex = 8
    Me.AudioOutSlotIdButton6.UseMnemonic = False
    Me.AudioOutSlotIdButton6.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton5
    '
    Me.AudioOutSlotIdButton5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton5.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton5.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton5.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton5.Location = New System.Drawing.Point(1, 101)
    Me.AudioOutSlotIdButton5.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton5.Name = "AudioOutSlotIdButton5"
    Me.AudioOutSlotIdButton5.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton5.SlotId = CType(5, Byte)
    Me.AudioOutSlotIdButton5.SlotInUse = False
    Me.AudioOutSlotIdButton5.SourceChannelId = ""
    Me.AudioOutSlotIdButton5.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton5.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton5.TabIndex = 7
    Me.AudioOutSlotIdButton5.UseMnemonic = False
    Me.AudioOutSlotIdButton5.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton4
    '
    Me.AudioOutSlotIdButton4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton4.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton4.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton4.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton4.Location = New System.Drawing.Point(1, 81)
    Me.AudioOutSlotIdButton4.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton4.Name = "AudioOutSlotIdButton4"
    Me.AudioOutSlotIdButton4.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton4.SlotId = CType(4, Byte)
    Me.AudioOutSlotIdButton4.SlotInUse = False
    Me.AudioOutSlotIdButton4.SourceChannelId = ""
    Me.AudioOutSlotIdButton4.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton4.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton4.TabIndex = 6
    Me.AudioOutSlotIdButton4.UseMnemonic = False
    Me.AudioOutSlotIdButton4.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton3
    '
    Me.AudioOutSlotIdButton3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton3.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton3.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton3.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton3.Location = New System.Drawing.Point(1, 61)
    Me.AudioOutSlotIdButton3.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton3.Name = "AudioOutSlotIdButton3"
    Me.AudioOutSlotIdButton3.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton3.SlotId = CType(3, Byte)
    Me.AudioOutSlotIdButton3.SlotInUse = False
    Me.AudioOutSlotIdButton3.SourceChannelId = ""
    Me.AudioOutSlotIdButton3.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton3.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton3.TabIndex = 5
    Me.AudioOutSlotIdButton3.UseMnemonic = False
    Me.AudioOutSlotIdButton3.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton2
    '
    Me.AudioOutSlotIdButton2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton2.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton2.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton2.Location = New System.Drawing.Point(1, 41)
    Me.AudioOutSlotIdButton2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton2.Name = "AudioOutSlotIdButton2"
    Me.AudioOutSlotIdButton2.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton2.SlotId = CType(2, Byte)
    Me.AudioOutSlotIdButton2.SlotInUse = False
    Me.AudioOutSlotIdButton2.SourceChannelId = ""
    Me.AudioOutSlotIdButton2.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton2.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton2.TabIndex = 4
    Me.AudioOutSlotIdButton2.UseMnemonic = False
    Me.AudioOutSlotIdButton2.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton1
    '
    Me.AudioOutSlotIdButton1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton1.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton1.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton1.Location = New System.Drawing.Point(1, 21)
    Me.AudioOutSlotIdButton1.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton1.Name = "AudioOutSlotIdButton1"
    Me.AudioOutSlotIdButton1.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton1.SlotId = CType(1, Byte)
    Me.AudioOutSlotIdButton1.SlotInUse = False
    Me.AudioOutSlotIdButton1.SourceChannelId = ""
    Me.AudioOutSlotIdButton1.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton1.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton1.TabIndex = 3
    Me.AudioOutSlotIdButton1.UseMnemonic = False
    Me.AudioOutSlotIdButton1.UseVisualStyleBackColor = False
    '
    'AudioOutSlotIdButton0
    '
    Me.AudioOutSlotIdButton0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.AudioOutSlotIdButton0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.AudioOutSlotIdButton0.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.AudioOutSlotIdButton0.FlatAppearance.BorderSize = 0
    Me.AudioOutSlotIdButton0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.AudioOutSlotIdButton0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.AudioOutSlotIdButton0.ForeColor = System.Drawing.Color.Black
    Me.AudioOutSlotIdButton0.Location = New System.Drawing.Point(1, 1)
    Me.AudioOutSlotIdButton0.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
    Me.AudioOutSlotIdButton0.Name = "AudioOutSlotIdButton0"
    Me.AudioOutSlotIdButton0.Size = New System.Drawing.Size(263, 19)
    Me.AudioOutSlotIdButton0.SlotId = CType(0, Byte)
    Me.AudioOutSlotIdButton0.SlotInUse = False
    Me.AudioOutSlotIdButton0.SourceChannelId = ""
    Me.AudioOutSlotIdButton0.SourceChannelLabel = ""
    Me.AudioOutSlotIdButton0.SourceDeviceLabel = ""
    Me.AudioOutSlotIdButton0.TabIndex = 2
    Me.AudioOutSlotIdButton0.UseMnemonic = False
    Me.AudioOutSlotIdButton0.UseVisualStyleBackColor = False
    '
    '_Channel
    '
    Me._Channel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me._Channel.Controls.Add(Me._DeviceDescriptor)
    Me._Channel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._Channel.Location = New System.Drawing.Point(13, 4)
    Me._Channel.Name = "_Channel"
    Me._Channel.Size = New System.Drawing.Size(269, 44)
    Me._Channel.TabIndex = 5
    Me._Channel.TabStop = False
    Me._Channel.Text = "Channel n"
    '
    '_DeviceDescriptor
    '
    Me._DeviceDescriptor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me._DeviceDescriptor.AutoEllipsis = True
    Me._DeviceDescriptor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me._DeviceDescriptor.Location = New System.Drawing.Point(6, 18)
    Me._DeviceDescriptor.Margin = New System.Windows.Forms.Padding(3)
    Me._DeviceDescriptor.Name = "_DeviceDescriptor"
    Me._DeviceDescriptor.Size = New System.Drawing.Size(253, 13)
    Me._DeviceDescriptor.TabIndex = 1
    Me._DeviceDescriptor.Text = "device"
    Me._DeviceDescriptor.UseMnemonic = False
    '
    'AudioOutSlotSelectionForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
    Me.ClientSize = New System.Drawing.Size(294, 424)
    Me.Controls.Add(Me._Channel)
    Me.Controls.Add(Me._Slots)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "AudioOutSlotSelectionForm"
    Me.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = " Select Source"
    Me._Slots.ResumeLayout(False)
    Me._NoneButtonPanel.ResumeLayout(False)
    Me._ScrollPanel.ResumeLayout(False)
    Me._ButtonPanel.ResumeLayout(False)
    Me._Channel.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
End Class
