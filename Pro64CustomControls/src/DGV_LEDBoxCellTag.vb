''' <summary>
''' Tag data for an LED box cell: channel id and stereo link glyph state.
''' </summary>
''' 
Public Class DGV_LEDBoxCellTag
  ''' <summary>
  ''' Both values are stored as given, with no validation. The constructor sets them, and either
  ''' can be changed later.
  ''' </summary>
  Private channelIdValue As Integer
  Private stereoLinkGlyphEnabledValue As Boolean

  ''' <summary>
  ''' Goes through the property setters, so a constructed tag holds exactly the two arguments.
  ''' </summary>
  Public Sub New(ByVal chanId As Integer, ByVal linkEnabled As Boolean)
    Me.ChannelId = chanId
    Me.StereoLinkGlyphEnabled = linkEnabled
  End Sub

  Public Property ChannelId() As Integer
    Get
      Return channelIdValue
    End Get
    Set(ByVal value As Integer)
      channelIdValue = value
    End Set
  End Property

  Public Property StereoLinkGlyphEnabled() As Boolean
    Get
      Return stereoLinkGlyphEnabledValue
    End Get
    Set(ByVal value As Boolean)
      stereoLinkGlyphEnabledValue = value
    End Set
  End Property
End Class
