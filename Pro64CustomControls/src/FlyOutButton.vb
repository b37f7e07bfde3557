Imports System
Imports System.Windows.Forms

''' <summary>
''' A standard Button whose only change is that it never draws focus cues.
''' </summary>
Public Class FlyOutButton
    Inherits Button

#Region "Properties"

#Region "ShowFocusCues"

    ''' <summary>
    ''' Override to turn off Microsoft behavior that makes the control ignore a BackColor setting if it has the focus.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property ShowFocusCues() As Boolean
        Get
            ' This returns False in every state, so the focus rectangle is never drawn,
            ' whether focus came from the keyboard or the mouse.
            Return False
        End Get
    End Property

#End Region

#End Region
#Region "Methods"

#Region "New"
    ''' <summary>
    ''' Create a new instance of the Flyout button.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#End Region

#End Region

End Class
