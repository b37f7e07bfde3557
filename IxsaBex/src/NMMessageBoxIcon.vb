''' <summary>
''' Each symbol has its own value here, unlike System.Windows.Forms.MessageBoxIcon, where Hand,
''' Error and Stop share one value, as do Asterisk with Information and Exclamation with Warning;
''' mapping to that enum must go member by member, and the three red-X members here all become the
''' same icon there. Error and Stop carry a leading underscore because both words are Visual Basic
''' keywords.
''' </summary>
Public Enum NMMessageBoxIcon

    ''' <summary>
    ''' The message box contains a symbol consisting of a lowercase letter i in
    '''             a circle.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    Asterisk = 0

    ''' <summary>
    ''' The message box contains a symbol consisting of a white X in a circle with
    '''             a red background.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    _Error = 1

    ''' <summary>
    ''' The message box contains a symbol consisting of an exclamation point in
    '''             a triangle with a yellow background.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    Exclamation = 2

    ''' <summary>
    ''' The message box contains a symbol consisting of a white X in a circle with
    '''             a red background.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    Hand = 3

    ''' <summary>
    ''' The message box contains a symbol consisting of a lowercase letter i in
    '''             a circle.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    Information = 4

    ''' <summary>
    ''' The message box contains a symbol consisting of a question mark in a circle.
    '''             The question mark message icon is no longer recommended because it does not
    '''             clearly represent a specific type of message and because the phrasing of a
    '''             message as a question could apply to any message type. In addition, users can
    '''             confuse the message symbol question mark with Help information. Therefore, do
    '''             not use this question mark message symbol in your message boxes. The system
    '''             continues to support its inclusion only for backward compatibility.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    Question = 5

    ''' <summary>
    ''' The message box contains a symbol consisting of a white X in a circle with
    '''             a red background.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    _Stop = 6

    ''' <summary>
    ''' The message box contains a symbol consisting of an exclamation point in
    '''             a triangle with a yellow background.
    ''' </summary>
    ''' <filterpriority>1</filterpriority>
    Warning = 7
    ''' <summary>
    ''' None sits last at 8, not 0 as in MessageBoxIcon, so an unassigned variable of this type is
    ''' Asterisk rather than None, and showing no icon must be asked for explicitly.
    ''' </summary>
    None = 8

End Enum
