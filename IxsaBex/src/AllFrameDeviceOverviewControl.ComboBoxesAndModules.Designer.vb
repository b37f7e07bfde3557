Partial Class AllFrameDeviceOverviewControl
    Inherits DeviceOverviewControl

#Region "Overview Panel"
    Friend WithEvents IOCardOverviewPanel As System.Windows.Forms.Panel
    Friend WithEvents IOCardsLabel As System.Windows.Forms.Label
    Friend WithEvents IOCardsUnderscore As System.Windows.Forms.Label
    Friend WithEvents outputModuleIDLabelA As System.Windows.Forms.Label
    Friend WithEvents outputModuleIDLabelB As System.Windows.Forms.Label
    Friend WithEvents outputModuleIDLabelC As System.Windows.Forms.Label
    Friend WithEvents outputModuleIDLabelE As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel17 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel18 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel19 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel20 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel21 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel22 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel23 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel24 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel17 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel18 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel19 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel20 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel21 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel22 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel23 As System.Windows.Forms.Label
    Friend WithEvents outputChannelStatusLabel24 As System.Windows.Forms.Label
    Friend WithEvents outputChannelIDLabel05 As System.Windows.Forms.Label
    Friend WithEvents outputModuleIDLabelF As System.Windows.Forms.Label
    Friend WithEvents outputModuleIDLabelD As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents inputModuleIDLabelB As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents inputModuleIDLabelA As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents inputModuleIDLabelC As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents inputModuleIDLabelF As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel21 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel22 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel23 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel24 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel21 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel22 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel23 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel24 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents inputModuleIDLabelE As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel17 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel18 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel19 As System.Windows.Forms.Label
    Friend WithEvents inputChannelIDLabel20 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel17 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel18 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel19 As System.Windows.Forms.Label
    Friend WithEvents inputChannelStatusLabel20 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents inputModuleIDLabelD As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents inputSlotRangeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents outputSlotRangeComboBox As System.Windows.Forms.ComboBox

#End Region

#Region "Component Inventory"
    Friend WithEvents cardInventoryPanelABC As System.Windows.Forms.Panel
    Friend WithEvents LabelModAType As System.Windows.Forms.Label
    Friend WithEvents LabelInvB As System.Windows.Forms.Label
    Friend WithEvents LabelInvA As System.Windows.Forms.Label
    Friend WithEvents LabelInvC As System.Windows.Forms.Label
    Friend WithEvents LabelModCType As System.Windows.Forms.Label
    Friend WithEvents LabelModBType As System.Windows.Forms.Label
    Friend WithEvents LabelInvF As System.Windows.Forms.Label
    Friend WithEvents LabelModFType As System.Windows.Forms.Label
    Friend WithEvents LabelModEType As System.Windows.Forms.Label
#End Region

End Class
