Imports Pro64DeviceResources

Partial Class AudioOutSlotSelectionForm
    Inherits System.Windows.Forms.Form
    Implements IDeviceResources

    Friend WithEvents _Slots As System.Windows.Forms.GroupBox
    Friend WithEvents _Channel As System.Windows.Forms.GroupBox
    Friend WithEvents _DeviceDescriptor As System.Windows.Forms.Label
    Friend WithEvents AudioOutSlotIdButtonNone As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton0 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton1 As AudioOutSlotIdButton
    Friend WithEvents _ScrollPanel As AudioSlotIdButtonPanel
    Friend WithEvents _ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents AudioOutSlotIdButton3 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton2 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton4 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton12 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton11 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton10 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton9 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton8 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton7 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton6 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton5 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton18 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton17 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton16 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton15 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton14 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton13 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton24 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton23 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton22 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton21 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton20 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton19 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton31 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton30 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton29 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton28 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton27 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton26 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton25 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton35 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton34 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton33 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton32 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton49 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton48 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton47 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton46 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton45 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton44 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton43 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton42 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton41 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton40 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton39 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton38 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton37 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton36 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton63 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton62 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton61 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton60 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton59 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton58 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton57 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton56 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton55 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton54 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton53 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton52 As AudioOutSlotIdButton
    Friend WithEvents AudioOutSlotIdButton51 As AudioOutSlotIdButton
End Class
